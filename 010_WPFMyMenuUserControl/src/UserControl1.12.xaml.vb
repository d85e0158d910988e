' Shows or collapses entries of the application menu and their matching ribbon controls according
' to a list of permitted integer ids. Each menu entry carries its id in Uid. When that id is in
' the list the entry becomes Visible, and otherwise Collapsed. The ribbon control whose Name
' equals the entry's Name, with "mnt" swapped for "tab" or "rmi", is given the same state. The
' method first walks rAppMenu against the tabs of MyRibbon, then walks each named submenu against
' one ribbon group, so menu and ribbon stay in step after a single call. Only the direct items of
' each named menu are examined; deeper entries keep whatever visibility they already had.
Imports RibbonControlsLibrary
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Media.Media3D
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl


    ''' <summary>
    ''' Every item that does not match is collapsed. Passing an empty list therefore hides every
    ''' examined menu entry and its ribbon twin. A Nothing list fails at the Sort call before any
    ''' visibility changes. The list must hold boxed Integer values: ArrayList.Contains compares
    ''' with Equals, so a Long 7 or the string "7" never matches the Integer 7 produced from a Uid.
    ''' </summary>
    Public Sub VisiblebasedonDynamic(ByVal pstrid As ArrayList)
        ' Sorts the caller's own list in place, so the caller sees its order changed after the
        ' call. Sort needs mutually comparable elements; a list mixing Integer and String entries
        ' throws InvalidOperationException here.
        pstrid.Sort()
        ' Starting index for the first pass; with 0 every item of rAppMenu is visited.
        Dim pn As Integer = 0
        ' First pass: the direct items of the application menu, paired with the tabs held in
        ' MyRibbon.Items.
        For pIndex As Integer = pn To rAppMenu.Items.Count - 1
            ' Items is untyped, so each item must be a Control; any other object in the collection
            ' throws InvalidCastException at this assignment.
            Dim pmnt As Control = rAppMenu.Items(pIndex)
            ' AndAlso short-circuits, so CInt only runs on a non-blank Uid. CInt converts the
            ' string and rounds fractions to the nearest even integer: Uid "12" gives 12 and "2.5"
            ' gives 2. A non-numeric Uid such as "A1" throws InvalidCastException and ends the
            ' whole method, leaving the items already processed in their new state.
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                ' Replace swaps every occurrence of "mnt", so an item named mntOrderEntry maps to
                ' tabOrderEntry; a name without "mnt" maps to itself.
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "tab")
                For I As Integer = 0 To MyRibbon.Items.Count - 1
                    Dim pct As Control = MyRibbon.Items(I)
                    ' Tab names are compared case-insensitively in this pass only, so mntReports
                    ' still finds a tab named TabReports, because both sides become TABREPORTS.
                    If pct.Name.ToUpper = pCtrlname.ToUpper Then
                        pct.Visibility = Windows.Visibility.Visible
                        ' Only the first tab with a matching name is changed. If no tab matches,
                        ' only the menu item changes.
                        Exit For
                    End If
                Next
            Else
                ' Reached both for a blank Uid and for an id missing from the list.
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "tab")
                ' A menu item whose Name is empty is left untouched, and no tab is collapsed for
                ' it. Only this first pass has this guard; every later pass collapses unnamed
                ' items as well.
                If String.IsNullOrEmpty(pCtrlname.Trim) = False Then
                    ' Collapsed rather than Hidden, so the entry gives up its layout space and the
                    ' remaining entries close the gap. A tab whose name matches no menu item is
                    ' never touched by this method.
                    pmnt.Visibility = Windows.Visibility.Collapsed
                    For I As Integer = 0 To MyRibbon.Items.Count - 1
                        Dim pct As Control = MyRibbon.Items(I)
                        If pct.Name.ToUpper = pCtrlname.ToUpper Then
                            pct.Visibility = Windows.Visibility.Collapsed
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
        ' From here on, each pass handles the direct items of one submenu and pairs them with the
        ' controls of one ribbon group, using the "rmi" prefix. In this pass mntFile's items are
        ' paired with rgFile.
        For pIndex As Integer = 0 To mntFile.Items.Count - 1
            Dim pmnt As Control = mntFile.Items(pIndex)
            ' Example with pstrid holding 3 and 7: an item with Uid "7" is shown along with its
            ' ribbon twin. Items with Uid "4" or an empty Uid are collapsed along with theirs.
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                ' mntFileExit, for example, becomes rmiFileExit, and that exact string must be the
                ' ribbon control's Name.
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgFile.Items.Count - 1
                    Dim pct As Control = rgFile.Items(I)
                    ' A plain = on strings is case-sensitive under Option Compare Binary, so
                    ' rmiFileExit would not find a control named RmiFileExit, unlike the tab match
                    ' in the first pass.
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                ' Unlike the first pass, an item is collapsed here even when its Name is empty. An
                ' empty Name maps to an empty target, which can only match a ribbon control that
                ' also has no name.
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgFile.Items.Count - 1
                    Dim pct As Control = rgFile.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
   
        ' Each pass only reads pstrid and touches its own menu and group, so the final state does
        ' not depend on pass order, as long as no two menu items map to the same ribbon name.
        For pIndex As Integer = 0 To mntOrderEntry.Items.Count - 1
            Dim pmnt As Control = mntOrderEntry.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgOrderEntry.Items.Count - 1
                    Dim pct As Control = rgOrderEntry.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgOrderEntry.Items.Count - 1
                    Dim pct As Control = rgOrderEntry.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        
        ' mntView's items are paired with rgView. rgView is searched again later for
        ' mntViewWareHouseDetails and mntViewDownload, so this one ribbon group receives items
        ' from three menus.
        For pIndex As Integer = 0 To mntView.Items.Count - 1
            Dim pmnt As Control = mntView.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgView.Items.Count - 1
                    Dim pct As Control = rgView.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgView.Items.Count - 1
                    Dim pct As Control = rgView.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next

        ' mntMarketEyeAuctionDetails shares the rgMarketEye group with the mntMarketEye pass
        ' below.
        For pIndex As Integer = 0 To mntMarketEyeAuctionDetails.Items.Count - 1
            Dim pmnt As Control = mntMarketEyeAuctionDetails.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketEye.Items.Count - 1
                    Dim pct As Control = rgMarketEye.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketEye.Items.Count - 1
                    Dim pct As Control = rgMarketEye.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntFileMessagelog's items are looked up in rgFile, the same group used for mntFile and
        ' mntFileChangePassword.
        For pIndex As Integer = 0 To mntFileMessagelog.Items.Count - 1
            Dim pmnt As Control = mntFileMessagelog.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgFile.Items.Count - 1
                    Dim pct As Control = rgFile.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgFile.Items.Count - 1
                    Dim pct As Control = rgFile.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' The second pass into rgMarketEye; its items are matched independently of the auction
        ' details pass above.
        For pIndex As Integer = 0 To mntMarketEye.Items.Count - 1
            Dim pmnt As Control = mntMarketEye.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketEye.Items.Count - 1
                    Dim pct As Control = rgMarketEye.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketEye.Items.Count - 1
                    Dim pct As Control = rgMarketEye.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntMarketReport is paired with its own group, rgMarketReport.
        For pIndex As Integer = 0 To mntMarketReport.Items.Count - 1
            Dim pmnt As Control = mntMarketReport.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketReport.Items.Count - 1
                    Dim pct As Control = rgMarketReport.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketReport.Items.Count - 1
                    Dim pct As Control = rgMarketReport.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Warehouse detail items are looked up in rgView, beside the items from mntView.
        For pIndex As Integer = 0 To mntViewWareHouseDetails.Items.Count - 1
            Dim pmnt As Control = mntViewWareHouseDetails.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgView.Items.Count - 1
                    Dim pct As Control = rgView.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgView.Items.Count - 1
                    Dim pct As Control = rgView.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntATS is paired with rgAts. Only the group field names differ in case; the item names
        ' are still compared case-sensitively after the prefix swap.
        For pIndex As Integer = 0 To mntATS.Items.Count - 1
            Dim pmnt As Control = mntATS.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAts.Items.Count - 1
                    Dim pct As Control = rgAts.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAts.Items.Count - 1
                    Dim pct As Control = rgAts.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntEmployee is paired with rgEmployee; an employee item without a Uid is always
        ' collapsed.
        For pIndex As Integer = 0 To mntEmployee.Items.Count - 1
            Dim pmnt As Control = mntEmployee.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgEmployee.Items.Count - 1
                    Dim pct As Control = rgEmployee.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgEmployee.Items.Count - 1
                    Dim pct As Control = rgEmployee.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntAdmin, mntAdminSurveillance and mntAdminDownloadReports all map into rgAdmin, so
        ' rgAdmin is scanned three times.
        For pIndex As Integer = 0 To mntAdmin.Items.Count - 1
            Dim pmnt As Control = mntAdmin.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim pct As Control = rgAdmin.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim pct As Control = rgAdmin.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Surveillance items are matched by name within rgAdmin; a missing twin leaves only the
        ' menu item changed.
        For pIndex As Integer = 0 To mntAdminSurveillance.Items.Count - 1
            Dim pmnt As Control = mntAdminSurveillance.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim pct As Control = rgAdmin.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim pct As Control = rgAdmin.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next

        ' Download report items are matched by name within rgAdmin as well.
        For pIndex As Integer = 0 To mntAdminDownloadReports.Items.Count - 1
            Dim pmnt As Control = mntAdminDownloadReports.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim pct As Control = rgAdmin.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgAdmin.Items.Count - 1
                    Dim pct As Control = rgAdmin.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' mntTools is paired with rgTools.
        For pIndex As Integer = 0 To mntTools.Items.Count - 1
            Dim pmnt As Control = mntTools.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgTools.Items.Count - 1
                    Dim pct As Control = rgTools.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgTools.Items.Count - 1
                    Dim pct As Control = rgTools.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        
        ' mntMarketAnalytics is paired with rgMarketAnalytics.
        For pIndex As Integer = 0 To mntMarketAnalytics.Items.Count - 1
            Dim pmnt As Control = mntMarketAnalytics.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketAnalytics.Items.Count - 1
                    Dim pct As Control = rgMarketAnalytics.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMarketAnalytics.Items.Count - 1
                    Dim pct As Control = rgMarketAnalytics.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next

        ' mntMutualFund is paired with rgMutualFund.
        For pIndex As Integer = 0 To mntMutualFund.Items.Count - 1
            Dim pmnt As Control = mntMutualFund.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMutualFund.Items.Count - 1
                    Dim pct As Control = rgMutualFund.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgMutualFund.Items.Count - 1
                    Dim pct As Control = rgMutualFund.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next
        ' Change-password items are matched within rgFile, the third menu searched against that
        ' group.
        For pIndex As Integer = 0 To mntFileChangePassword.Items.Count - 1
            Dim pmnt As Control = mntFileChangePassword.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgFile.Items.Count - 1
                    Dim pct As Control = rgFile.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgFile.Items.Count - 1
                    Dim pct As Control = rgFile.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next

        ' Download items are matched within rgView, the third menu searched against that group.
        For pIndex As Integer = 0 To mntViewDownload.Items.Count - 1
            Dim pmnt As Control = mntViewDownload.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgView.Items.Count - 1
                    Dim pct As Control = rgView.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Visible
                        Exit For
                    End If
                Next
            Else
                pmnt.Visibility = Windows.Visibility.Collapsed
                Dim pCtrlname As String = pmnt.Name.Replace("mnt", "rmi")
                For I As Integer = 0 To rgView.Items.Count - 1
                    Dim pct As Control = rgView.Items(I)
                    If pct.Name = pCtrlname Then
                        pct.Visibility = Windows.Visibility.Collapsed
                        Exit For
                    End If
                Next
            End If
        Next


        ' mntUsefulLinks has no ribbon group, so only its own items are shown or collapsed. The
        ' same Uid rule applies, including the InvalidCastException for a non-numeric Uid.
        For pIndex As Integer = 0 To mntUsefulLinks.Items.Count - 1
            Dim pmnt As Control = mntUsefulLinks.Items(pIndex)
            If String.IsNullOrWhiteSpace(pmnt.Uid) = False AndAlso pstrid.Contains(CInt(pmnt.Uid)) = True Then
                pmnt.Visibility = Windows.Visibility.Visible
            Else
                ' An item without a Uid is always collapsed here, whatever pstrid holds.
                pmnt.Visibility = Windows.Visibility.Collapsed
            End If
        Next

    End Sub
End Class
