' Hides or shows menu entries and their paired ribbon controls based on a list of integer ids. An
' entry is collapsed when its Uid is in the list and made visible otherwise. A single method first
' walks the top-level application menu, then a fixed sequence of submenu groups. For each entry it
' derives a partner control name by rewriting the entry's Name, then searches one ribbon tab
' collection or ribbon group for that name and gives the match the same visibility. Because
' unlisted entries are reset to Visible on every call, each call rebuilds the whole state from the
' list instead of adding to earlier results, and it also sorts the caller's list in place.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class UserControl1
    Inherits UserControl

#Region "CollapsedbasedonDynamic function"

    ''' <summary>
    ''' pstrid holds the ids to hide. ArrayList.Contains compares with Equals against a boxed
    ''' Integer from CInt, so only Integer elements can match: a String "12" or a Long 12 in the
    ''' list never matches a Uid of "12". Any item that is not a Control throws InvalidCastException
    ''' at its DirectCast. So does a non-blank Uid that CInt cannot convert. Either exception stops
    ''' the method and leaves the visibility changes already made in place.
    ''' </summary>
    Public Sub CollapsedbasedonDynamic(pstrid As ArrayList)

        ' Sort reorders the caller's own list, not a copy. It throws InvalidOperationException
        ' when the elements cannot be compared with each other, for example a mix of Integer and
        ' String. Contains still scans every element, so the order does not change which entries
        ' match.
        pstrid.Sort()

        ' refvalue only fixes the first loop's start index at zero, so every top-level entry from
        ' index 0 to Count - 1 is visited; an empty menu skips the loop entirely.
        Dim refvalue As Integer = 0

        ' First pass: top-level entries of the application menu, each paired with a tab of the
        ' ribbon. Only these direct items are visited here; their nested submenu items are handled
        ' by the group passes further down.
        For i As Integer = refvalue To rAppMenu.Items.Count() - 1

            ' Items come back typed as Object, so each use below casts to Control to reach Uid,
            ' Name and Visibility. A Nothing item would fail with NullReferenceException on the
            ' first property access.
            Dim menuItem As Object = rAppMenu.Items.Item(i)

            ' AndAlso short-circuits, so a Uid that is Nothing, empty or whitespace counts as not
            ' listed and never reaches CInt. For example, with the list {5, 12}, Uid "12"
            ' collapses the entry, while Uid "" and Uid "7" both fall to the Else branch and are
            ' shown.
            If Not String.IsNullOrWhiteSpace(DirectCast(menuItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(menuItem, Control).Uid)) Then

                ' Collapsed removes the entry from layout entirely, unlike Hidden, which would
                ' keep its space.
                DirectCast(menuItem, Control).Visibility = Visibility.Collapsed
                ' The partner tab name is the entry name with every "mnt" replaced by "tab", so
                ' "mntView" becomes "tabView". Replace is case-sensitive, so a name such as
                ' "MntView" is left unchanged and can only match a tab with that same text.
                Dim levelidx As String = DirectCast(menuItem, Control).Name.Replace("mnt", "tab")

                ' Linear search over the ribbon's items. If no tab carries the derived name, the
                ' menu entry stays collapsed and nothing else changes.
                For r As Integer = 0 To MyRibbon.Items.Count() - 1
                    Dim tabItem As Object = MyRibbon.Items.Item(r)
                    ' Both sides are upper-cased, so this top-level comparison ignores case. The
                    ' submenu passes below compare names without ToUpper.
                    If DirectCast(tabItem, Control).Name.ToUpper() = levelidx.ToUpper() Then
                        DirectCast(tabItem, Control).Visibility = Visibility.Collapsed
                        ' Exit For stops at the first match, so at most one tab per entry changes
                        ' even if several tabs share a name.
                        Exit For
                    End If
                Next

            Else

                ' Same "mnt" to "tab" rewrite as the collapse branch, applied to entries whose Uid
                ' is blank or not in the list.
                Dim levelidx As String = DirectCast(menuItem, Control).Name.Replace("mnt", "tab")

                ' Unlike the collapse branch, an entry with an empty Name is skipped here: it is
                ' neither shown nor searched for. In the collapse branch, an unnamed listed entry
                ' derives "" and would collapse the first tab whose Name is also empty.
                If Not String.IsNullOrEmpty(levelidx.Trim()) Then

                    ' Showing every unlisted entry is what makes the method idempotent and
                    ' reversible. If an id is dropped from the list between calls, its entry and
                    ' tab come back on the next call.
                    DirectCast(menuItem, Control).Visibility = Visibility.Visible

                    ' Same tab search as the collapse branch, but it sets Visible on the first tab
                    ' whose name matches ignoring case.
                    For r As Integer = 0 To MyRibbon.Items.Count() - 1
                        Dim tabItem As Object = MyRibbon.Items.Item(r)
                        If DirectCast(tabItem, Control).Name.ToUpper() = levelidx.ToUpper() Then
                            DirectCast(tabItem, Control).Visibility = Visibility.Visible
                            Exit For
                        End If
                    Next

                End If
            End If

        Next

        ' From here on, each pass pairs the direct items of one submenu group with buttons in one
        ' ribbon group. This one pairs the File submenu with rgFile.
        For j As Integer = 0 To mntFile.Items.Count() - 1

            ' Only direct items of the group are visited; anything nested deeper inside an item is
            ' not checked by this pass.
            Dim groupItem As Object = mntFile.Items.Item(j)

            ' Same blank-then-listed Uid test as the top level, with the same CInt and
            ' Integer-matching behaviour.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                ' The button name is the item name with every "mnt" replaced by "rmi", so an item
                ' named "mntFileOpen" looks for a button named "rmiFileOpen".
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgFile.Items.Count() - 1
                    Dim buttonItem As Object = rgFile.Items.Item(r)
                    ' Compared with = and no ToUpper, so under the default Option Compare Binary a
                    ' button named "RmiFileOpen" does not match "rmiFileOpen".
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        ' Only the first button with the derived name is collapsed.
                        Exit For
                    End If
                Next
            Else
                ' This visible branch has no empty-name guard, unlike the top level. An unnamed
                ' item is shown and searched for as "", so it can reveal an unnamed button in the
                ' group.
                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                ' Same search, setting Visible on the first button whose name matches exactly.
                For r As Integer = 0 To rgFile.Items.Count() - 1
                    Dim buttonItem As Object = rgFile.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If

        Next

        ' Order Entry submenu paired with the rgOrderEntry ribbon group, using the same
        ' collapse-or-show rule and "mnt" to "rmi" rewrite.
        For jk As Integer = 0 To mntOrderEntry.Items.Count() - 1

            Dim groupItem As Object = mntOrderEntry.Items.Item(jk)

            ' A listed Uid collapses both the item and its rgOrderEntry button; any other Uid
            ' shows both.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgOrderEntry.Items.Count() - 1
                    Dim buttonItem As Object = rgOrderEntry.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgOrderEntry.Items.Count() - 1
                    Dim buttonItem As Object = rgOrderEntry.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' View submenu paired with rgView. The warehouse details and download passes below target
        ' the same ribbon group.
        For k As Integer = 0 To mntView.Items.Count() - 1

            Dim groupItem As Object = mntView.Items.Item(k)

            ' For example, with the list {3}, an item with Uid "3" named "mntViewTrades" collapses
            ' itself and the rgView button "rmiViewTrades"; the other items in this submenu are
            ' shown.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgView.Items.Count() - 1
                    Dim buttonItem As Object = rgView.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgView.Items.Count() - 1
                    Dim buttonItem As Object = rgView.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Market Eye auction details submenu paired with rgMarketEye, a ribbon group shared with
        ' the mntMarketEye pass that runs later.
        For p As Integer = 0 To mntMarketEyeAuctionDetails.Items.Count() - 1

            Dim groupItem As Object = mntMarketEyeAuctionDetails.Items.Item(p)

            ' Same Uid test; a matching button in rgMarketEye follows its menu item's visibility.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketEye.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketEye.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketEye.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketEye.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Message log submenu, also paired with rgFile. If two submenu items anywhere derive the
        ' same button name, whichever pass runs later decides that button's final visibility.
        For l As Integer = 0 To mntFileMessagelog.Items.Count() - 1

            Dim groupItem As Object = mntFileMessagelog.Items.Item(l)

            ' Same Uid test as the File pass; only this submenu's own Uids decide its items.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                ' The button search restarts at the first rgFile item for every menu item, so each
                ' pass costs about items times buttons comparisons.
                For r As Integer = 0 To rgFile.Items.Count() - 1
                    Dim buttonItem As Object = rgFile.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgFile.Items.Count() - 1
                    Dim buttonItem As Object = rgFile.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If

        Next

        ' Market Eye submenu paired with rgMarketEye. It runs after the auction details pass, so
        ' it wins on any shared button name.
        For m As Integer = 0 To mntMarketEye.Items.Count() - 1

            Dim groupItem As Object = mntMarketEye.Items.Item(m)

            ' Same Uid test; listed ids collapse both the item and its button.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketEye.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketEye.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketEye.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketEye.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Warehouse details submenu paired with rgView, the second pass that writes to that group.
        For q As Integer = 0 To mntViewWareHouseDetails.Items.Count() - 1

            Dim groupItem As Object = mntViewWareHouseDetails.Items.Item(q)

            ' Same Uid test and rewrite; a button name matched by both this and the View pass ends
            ' with this pass's result unless the download pass overrides it.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgView.Items.Count() - 1
                    Dim buttonItem As Object = rgView.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgView.Items.Count() - 1
                    Dim buttonItem As Object = rgView.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' ATS submenu paired with rgAts; note the ribbon group name differs in case from the
        ' submenu name, which does not matter because the two are referenced directly, not by
        ' string.
        For n As Integer = 0 To mntATS.Items.Count() - 1

            Dim groupItem As Object = mntATS.Items.Item(n)

            ' Same Uid test; a matching rgAts button mirrors the item's visibility.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAts.Items.Count() - 1
                    Dim buttonItem As Object = rgAts.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAts.Items.Count() - 1
                    Dim buttonItem As Object = rgAts.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Employee submenu paired with rgEmployee.
        For o As Integer = 0 To mntEmployee.Items.Count() - 1

            Dim groupItem As Object = mntEmployee.Items.Item(o)

            ' Same collapse-or-show rule, with matching done by exact "rmi" name within rgEmployee
            ' only.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgEmployee.Items.Count() - 1
                    Dim buttonItem As Object = rgEmployee.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgEmployee.Items.Count() - 1
                    Dim buttonItem As Object = rgEmployee.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Admin submenu paired with rgAdmin. Reusing i as the counter is legal because each For
        ' declares its own block-scoped variable.
        For i As Integer = 0 To mntAdmin.Items.Count() - 1

            Dim groupItem As Object = mntAdmin.Items.Item(i)

            ' Same Uid test as every other pass.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAdmin.Items.Count() - 1
                    Dim buttonItem As Object = rgAdmin.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAdmin.Items.Count() - 1
                    Dim buttonItem As Object = rgAdmin.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Admin surveillance submenu, the second pass over rgAdmin.
        For i As Integer = 0 To mntAdminSurveillance.Items.Count() - 1

            Dim groupItem As Object = mntAdminSurveillance.Items.Item(i)

            ' Same Uid test; shared button names in rgAdmin resolve to the last pass that touches
            ' them.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAdmin.Items.Count() - 1
                    Dim buttonItem As Object = rgAdmin.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAdmin.Items.Count() - 1
                    Dim buttonItem As Object = rgAdmin.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Admin download reports submenu, the third and final pass over rgAdmin.
        For i As Integer = 0 To mntAdminDownloadReports.Items.Count() - 1

            Dim groupItem As Object = mntAdminDownloadReports.Items.Item(i)

            ' Same Uid test; this pass has the last word on any rgAdmin button name it derives.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAdmin.Items.Count() - 1
                    Dim buttonItem As Object = rgAdmin.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgAdmin.Items.Count() - 1
                    Dim buttonItem As Object = rgAdmin.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Tools submenu paired with rgTools.
        For i As Integer = 0 To mntTools.Items.Count() - 1

            Dim groupItem As Object = mntTools.Items.Item(i)

            ' For example, with the list {5, 12} sorted to {5, 12}, an item with Uid "5" named
            ' "mntToolsCalc" collapses along with button "rmiToolsCalc". An item with Uid "6" is
            ' shown along with its button.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgTools.Items.Count() - 1
                    Dim buttonItem As Object = rgTools.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgTools.Items.Count() - 1
                    Dim buttonItem As Object = rgTools.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Fund transfer submenu paired with rgFundTrans.
        For i As Integer = 0 To mntFundTrans.Items.Count() - 1

            Dim groupItem As Object = mntFundTrans.Items.Item(i)

            ' Same Uid test; an item with no matching button still changes its own visibility.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgFundTrans.Items.Count() - 1
                    Dim buttonItem As Object = rgFundTrans.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgFundTrans.Items.Count() - 1
                    Dim buttonItem As Object = rgFundTrans.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Mutual fund submenu paired with rgMutualFund.
        For i As Integer = 0 To mntMutualFund.Items.Count() - 1

            Dim groupItem As Object = mntMutualFund.Items.Item(i)

            ' Same Uid test and exact-name button match.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMutualFund.Items.Count() - 1
                    Dim buttonItem As Object = rgMutualFund.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMutualFund.Items.Count() - 1
                    Dim buttonItem As Object = rgMutualFund.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Market report submenu paired with rgMarketReport.
        For i As Integer = 0 To mntMarketReport.Items.Count() - 1

            Dim groupItem As Object = mntMarketReport.Items.Item(i)

            ' Same Uid test; a non-numeric, non-blank Uid here throws, and the later passes then
            ' do not run.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketReport.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketReport.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketReport.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketReport.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Market analytics submenu paired with rgMarketAnalytics.
        For i As Integer = 0 To mntMarketAnalytics.Items.Count() - 1

            Dim groupItem As Object = mntMarketAnalytics.Items.Item(i)

            ' Same Uid test as the other passes.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketAnalytics.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketAnalytics.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgMarketAnalytics.Items.Count() - 1
                    Dim buttonItem As Object = rgMarketAnalytics.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Change password submenu, the third pass over rgFile after the File and message log
        ' passes, so it decides any button name it shares with them.
        For j As Integer = 0 To mntFileChangePassword.Items.Count() - 1

            Dim groupItem As Object = mntFileChangePassword.Items.Item(j)

            ' Same Uid test; listed ids hide both the item and its rgFile button.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then
                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")
                For r As Integer = 0 To rgFile.Items.Count() - 1
                    Dim buttonItem As Object = rgFile.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next
            Else
                DirectCast(groupItem, Control).Visibility = Visibility.Visible

                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgFile.Items.Count() - 1
                    Dim buttonItem As Object = rgFile.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next
            End If
        Next

        ' Download submenu paired with rgView. It is the last pass over that group, so its result
        ' stands for any shared button name.
        For i As Integer = 0 To mntViewDownload.Items.Count() - 1

            Dim groupItem As Object = mntViewDownload.Items.Item(i)

            ' Same Uid test and "mnt" to "rmi" rewrite within rgView.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgView.Items.Count() - 1
                    Dim buttonItem As Object = rgView.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Collapsed
                        Exit For
                    End If
                Next

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
                Dim levelidx As String = DirectCast(groupItem, Control).Name.Replace("mnt", "rmi")

                For r As Integer = 0 To rgView.Items.Count() - 1
                    Dim buttonItem As Object = rgView.Items.Item(r)
                    If DirectCast(buttonItem, Control).Name = levelidx Then
                        DirectCast(buttonItem, Control).Visibility = Visibility.Visible
                        Exit For
                    End If
                Next

            End If

        Next

        ' Final pass: Useful Links items have no ribbon counterpart, so only their own visibility
        ' changes.
        For i As Integer = 0 To mntUsefulLinks.Items.Count() - 1

            Dim groupItem As Object = mntUsefulLinks.Items.Item(i)

            ' Same blank-then-listed Uid test: a listed id collapses the item, and a blank or
            ' unlisted Uid makes it visible.
            If Not String.IsNullOrWhiteSpace(DirectCast(groupItem, Control).Uid) AndAlso pstrid.Contains(CInt(DirectCast(groupItem, Control).Uid)) Then

                DirectCast(groupItem, Control).Visibility = Visibility.Collapsed

            Else

                DirectCast(groupItem, Control).Visibility = Visibility.Visible
            End If
        Next

    End Sub

#End Region

End Class
