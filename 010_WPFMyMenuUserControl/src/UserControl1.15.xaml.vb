' Rewrites the Header text of ribbon application menu items so each one shows a keyboard shortcut.
' The shortcuts come from a Hashtable whose keys are matched against item Uid values and whose
' values hold the key combination. AssignShortCut is the only method: for each entry it walks a
' fixed sequence of menu containers declared elsewhere in the partial class, scans each item by
' item and edits matching headers in place, so the visible captions are the only state it changes.
' Its Boolean chooses between appending to the current header and replacing everything after the
' first "(". Any exception ends the whole pass and is only written to the log.
Imports Utilities
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Collections
Imports Microsoft.Windows.Controls.Ribbon
Imports Microsoft.Windows.Controls
Imports Constants
Imports Infrastructure.CommonGUI

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Changes For Window Navigation Details"

#Region "Method:AssignShortCut"
    ''' <summary>
    ''' This method creates short cut menu.
    ''' </summary>
    Public Sub AssignShortCut(ByVal pobjMenuColl As Hashtable, ByVal pblnIsFirstAttemp As Boolean)
        ' Every step runs inside this one Try. The first item that cannot be cast, or an entry
        ' whose Value is Nothing, throws and skips all entries not yet processed. Headers already
        ' changed keep their new text, and because Hashtable order is not defined, which headers
        ' those are cannot be predicted.
        Try
            ' A Nothing collection leaves every header untouched and logs nothing. An empty
            ' Hashtable reaches the loops below but changes nothing.
            If pobjMenuColl Is Nothing Then
                Return
            End If

            ' True appends a formatted shortcut to each matched header. False cuts each matched
            ' header back to its caption, before the first "(", and appends the new one, formatted
            ' the same way.
            ' The True pass adds to whatever text is already there, so running it twice gives
            ' "Open(Ctrl+F5)(Ctrl+F5)".
            If pblnIsFirstAttemp = True Then

                ' The outer loop runs once per shortcut entry and the inner loops once per menu
                ' item, so the cost grows with the number of entries times the total number of
                ' items across all the menus scanned.
                For Each lobjMenu As DictionaryEntry In pobjMenuColl
                    ' An empty menu gives "For 0 To -1", which runs no iterations. Items is read
                    ' by index on each pass. Headers are edited but no items are added or removed,
                    ' so the count stays steady for the whole loop.
                    For lintItem = 0 To mntFile.Items.Count - 1
                        ' Items holds whatever the menu was given, so the element is kept as
                        ' Object and cast only where a member is needed.
                        Dim lobjMenuItemF As Object = mntFile.Items(lintItem)
                        ' Matching is an exact, case-sensitive string compare of the key's
                        ' ToString with the item's Uid. Every item is cast to Control before the
                        ' compare, so an element of Items that is not a control throws
                        ' InvalidCastException and ends the pass through the Catch.
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' Value "Ctrl , F5" becomes "Ctrl + F5" after the comma swap, "(Ctrl +
                            ' F5)" after wrapping, then "(Ctrl+F5)" once spaces are dropped, so a
                            ' header "Open" becomes "Open(Ctrl+F5)". Only space characters are
                            ' removed, not tabs. A matched item that is not a
                            ' RibbonApplicationMenuItem throws here. String.Format renders a
                            ' Nothing header as empty, giving just "(Ctrl+F5)".
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                            ' Exit For leaves only this menu's item loop. The same entry still
                            ' goes on to check every remaining menu, but within mntFile only the
                            ' first item carrying the Uid is changed.
                            Exit For
                        End If
                    Next
                    ' Same scan as above, applied to mntOrderEntry, including the early exit after
                    ' its first match.
                    For lintItem = 0 To mntOrderEntry.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntOrderEntry.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                            Exit For
                        End If
                    Next
                    ' From this menu on the first branch has no Exit For. Every item in the menu
                    ' whose Uid equals the key gets the shortcut appended, so two items sharing
                    ' one Uid would both be changed.
                    For lintItem = 0 To mntView.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntView.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    ' Each menu loop is independent of the others. A Uid found in an earlier menu
                    ' does not stop the scan here, so a Uid present in several menus is decorated
                    ' in each of them.
                    For lintItem = 0 To mntMarketEyeAuctionDetails.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketEyeAuctionDetails.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntFileMessagelog.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntFileMessagelog.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    ' Within one entry the menu order does not change the result here. Each match
                    ' only appends to its own header, and no update reads another item's header.
                    For lintItem = 0 To mntMarketEye.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketEye.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntViewWareHouseDetails.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntViewWareHouseDetails.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntATS.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntATS.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntEmployee.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntEmployee.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    ' Keys are unique within a Hashtable, but the comparison uses ToString. Two
                    ' distinct keys such as the integer 5 and the string "5" would both match an
                    ' item with Uid "5" and append two shortcuts, in Hashtable order.
                    For lintItem = 0 To mntAdmin.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntAdmin.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntAdminSurveillance.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntAdminSurveillance.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    ' The edited headers belong to the live controls, so the new text shows as
                    ' soon as the assignment runs. No separate refresh call is made.
                    For lintItem = 0 To mntAdminDownloadReports.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntAdminDownloadReports.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntTools.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntTools.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntFileChangePassword.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntFileChangePassword.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    ' Header is a WPF dependency property, so this method must run on the thread
                    ' that owns these controls. A call from another thread throws on the first
                    ' match, and the Catch only logs it.
                    For lintItem = 0 To mntMarketAnalytics.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketAnalytics.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    ' mntMarketReport and mntMutualFund are visited in both branches.
                    For lintItem = 0 To mntMarketReport.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketReport.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' In this branch Value.ToString is evaluated only when an item
                            ' matches. An entry whose Value is Nothing therefore throws at its
                            ' first matching item, after any earlier entries have already been
                            ' applied.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntMutualFund.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMutualFund.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    For lintItem = 0 To mntViewDownload.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntViewDownload.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                    ' This is the last menu of the append pass. After it the outer loop moves to
                    ' the next entry, so each entry sees the menus in the same sequence.
                    For lintItem = 0 To mntUsefulLinks.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntUsefulLinks.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header, ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty))
                        End If
                    Next
                Next
            Else

                ' The caller (frmMDI, when the key map closes) passes the key map's own values, so
                ' each is formatted as in the first branch.
                For Each lobjMenu As DictionaryEntry In pobjMenuColl
                    ' The shortcut text is built once per entry, before any menu is scanned. An
                    ' entry whose Value is Nothing therefore throws here even when no item carries
                    ' its key, unlike the first branch, which formats only on a match.
                    Dim lstrShortCut As String = ("(" + lobjMenu.Value.ToString.Replace(",", "+") + ")").Replace(" ", String.Empty)
                    ' The traversal is the same as in the first branch: every menu for each entry,
                    ' with Exit For in the first two menus only.
                    For lintItem = 0 To mntFile.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntFile.Items(lintItem)
                        ' Split on "(" keeps everything before the first opening parenthesis. A
                        ' caption that itself contains one, such as "Report (Daily)(Ctrl+R)", is
                        ' cut to "Report " and becomes "Report (Ctrl+R)". Header.ToString throws
                        ' on a Nothing header, which the first branch tolerates.
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' Example: the header "Open(Ctrl+F5)" and the value "Alt ,O" give
                            ' "Open(Alt+O)"; a header with no shortcut yet keeps its whole caption.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                            ' Only the first mntFile item with this Uid is rewritten, and the
                            ' entry still continues to the other menus.
                            Exit For
                        End If
                    Next
                    For lintItem = 0 To mntOrderEntry.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntOrderEntry.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' Unlike the append path, this rewrite can be repeated. Running it
                            ' twice with the same value gives the same header, because the old
                            ' shortcut is dropped before the new one is added.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                            Exit For
                        End If
                    Next
                    ' No Exit For from here on. Every matching item in the remaining menus is
                    ' cut back to its caption and given the new value.
                    For lintItem = 0 To mntView.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntView.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' Everything after the first "(" is discarded, whichever call added
                            ' it. Text appended twice by the first branch,
                            ' "Open(Ctrl+F5)(Ctrl+F5)", also collapses to "Open" plus the new
                            ' shortcut.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntMarketEyeAuctionDetails.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketEyeAuctionDetails.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntFileMessagelog.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntFileMessagelog.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntMarketEye.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketEye.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' An item whose Uid is not a key in the Hashtable keeps its existing
                            ' shortcut text. Passing a partial map therefore changes only the
                            ' items it names.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntViewWareHouseDetails.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntViewWareHouseDetails.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntATS.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntATS.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    ' An item whose Uid repeats in several menus receives the same new shortcut in
                    ' each one, since no match ends the current entry early.
                    For lintItem = 0 To mntEmployee.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntEmployee.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntAdmin.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntAdmin.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntAdminSurveillance.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntAdminSurveillance.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntAdminDownloadReports.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntAdminDownloadReports.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntTools.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntTools.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' The cast to RibbonApplicationMenuItem happens only on a match. A
                            ' menu may hold other control types without error as long as none of
                            ' them has a Uid equal to a key.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntFileChangePassword.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntFileChangePassword.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntMarketAnalytics.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketAnalytics.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntMarketReport.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMarketReport.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntMutualFund.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntMutualFund.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' Each assignment stores a new String in Header. Split works on the
                            ' header's ToString, so any non-string content is reduced to its
                            ' string form before being cut.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntViewDownload.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntViewDownload.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                    For lintItem = 0 To mntUsefulLinks.Items.Count - 1
                        Dim lobjMenuItemF As Object = mntUsefulLinks.Items(lintItem)
                        If lobjMenu.Key.ToString = CType(lobjMenuItemF, System.Windows.Controls.Control).Uid.ToString Then
                            ' This is the final menu of the replace pass. With it the current
                            ' entry is finished, and the next Hashtable entry starts again from
                            ' mntFile.
                            CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header = String.Format("{0}{1}", CType(lobjMenuItemF, Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.Split("("c)(0), lstrShortCut)
                        End If
                    Next
                Next

            End If


        Catch ex As Exception
            ' The log records only ex.Message, not which entry or menu failed. The exception is
            ' not rethrown, so the caller gets no sign that the headers may be only partly
            ' updated.
            Infrastructure.Logger.WriteLog("Error In Assign SortCut To Menu : " & ex.Message)
        End Try
    End Sub
#End Region
#End Region
End Class
