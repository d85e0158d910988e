' Code-behind for a ribbon user control. It minimizes or restores the ribbon and collapses or
' restores its tabs, and it passes menu clicks to the host as events. It also keeps a single
' useful-link item checked, hides menu items from grant and deny lists, and moves keyboard focus
' to a ribbon group when a letter key arrives. The tab list in mlist is filled on the first hide
' or show toggle and reused on each later toggle.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Interop
Imports System.Windows.Media.Animation
Imports Microsoft.Windows.Controls.Ribbon
Imports System.ComponentModel
Imports System.Resources

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Variable"

    'Global variables declarations
    Public mlist As List(Of RibbonTab) = New List(Of RibbonTab)
    Public pstrPath As String = String.Empty
    Public struser As String = String.Empty

    Dim ContexMenuRemove As New RibbonContextMenu

    Dim marraylist As New ArrayList

    Dim mintHeaderlength As Integer = 35

#End Region

#Region "Controls"

#End Region

#Region "hide ribbon"

    Public Sub HideMenu_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Visible tabs are captured only while mlist is empty, normally on the first click. Any
        ' tab that was already collapsed at that moment is never restored by later toggles. If no
        ' tab is visible, the list stays empty and the snapshot is retried on the next click.
        If mlist.Count = 0 Then
            For Each item As RibbonTab In MyRibbon.Items
                If item.Visibility = Windows.Visibility.Visible Then
                    mlist.Add(item)
                End If
            Next
        End If

        Try

            ' This toggles on IsMinimized. A minimized ribbon is expanded and its captured tabs
            ' are shown, and an expanded ribbon is minimized and its tabs and application menu are
            ' collapsed.
            If MyRibbon.IsMinimized = True Then
                btnHideMenu.SmallImageSource = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("pack://application:,,,/WPFMyMenuUserControl;component/Images/Hide_new.png"))
                btnHideMenu.ToolTip = "Hide Menu"
                MyRibbon.IsMinimized = False
                MyRibbon.ApplicationMenu.Visibility = System.Windows.Visibility.Visible

                For Each item As RibbonTab In mlist
                    item.Visibility = Windows.Visibility.Visible
                Next

                ' The host receives the full ribbon height when the menu is restored. It receives
                ' only the application menu height when the menu is hidden, so it can resize
                ' around the control.
                RaiseEvent HideMenu_Click(MyRibbon.Height)
                ' The Quick Access tab is selected after restoring, so the ribbon always reopens
                ' on that tab.
                tabQuickAccess.IsSelected = True
            Else
                btnHideMenu.SmallImageSource = New System.Windows.Media.Imaging.BitmapImage(New System.Uri("pack://application:,,,/WPFMyMenuUserControl;component/Images/show.png"))
                btnHideMenu.ToolTip = "Show Menu"
                MyRibbon.IsMinimized = True

                MyRibbon.ApplicationMenu.Visibility = Windows.Visibility.Collapsed

                For Each item As RibbonTab In mlist
                    item.Visibility = Windows.Visibility.Collapsed
                Next

                RaiseEvent HideMenu_Click(MyRibbon.ApplicationMenu.Height)
            End If
        Catch ex As Exception
            ' Any exception during the toggle is shown to the user and not rethrown. The ribbon
            ' may then be left partly toggled.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

#Region "New Link"

    Public Sub NewLink_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The item's Header and Tag are forwarded to the host. A menu item without a Tag throws
        ' here, because ToString is called on Nothing.
        RaiseEvent HandleUsefullMenuClicks(CType(sender, RibbonApplicationMenuItem).Header.ToString, CType(sender, RibbonApplicationMenuItem).Tag.ToString)
    End Sub

#End Region

#Region "Our watchlist"
    Private Sub ActivateWindow_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' This forwards the item's Name rather than its Header, together with its Tag, so the host
        ' can identify the window to activate.
        RaiseEvent HandleWindowActivate(CType(sender, RibbonApplicationMenuItem).Name.ToString(), CType(sender, RibbonApplicationMenuItem).Tag.ToString())
    End Sub

#End Region

#Region "UnselectExtraitems"

    ''' <summary>
    ''' Checks the focused link and unchecks every other link, so at most one distinct header stays
    ''' checked. Any other item with the same header as the sender is left untouched.
    ''' </summary>
    Private Sub GotFocusLink(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        CType(sender, RibbonApplicationMenuItem).IsChecked = True

        Dim lngcounter As Integer = 0
        Dim lngMaxcounter As Integer = (mntUsefulLinks.Items.Count) - 1

        For lngcounter = 0 To lngMaxcounter

            ' Separators are skipped. Every other entry is cast to RibbonApplicationMenuItem, so
            ' any other item type in mntUsefulLinks throws InvalidCastException.
            If Not (mntUsefulLinks.Items(lngcounter).GetType() Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator)) AndAlso _
            Not (CType(mntUsefulLinks.Items(lngcounter), RibbonApplicationMenuItem).Header = CType(sender, RibbonApplicationMenuItem).Header) Then

                CType(mntUsefulLinks.Items(lngcounter), RibbonApplicationMenuItem).IsChecked = False

            End If

        Next

    End Sub

#End Region

#Region "HideCorporateInfoAnalysis"
    ''' <summary>
    ''' Passing False collapses the item. Passing True does nothing, so a collapsed item is not
    ''' shown again here.
    ''' </summary>
    Public Sub HideCorporateInfoAnalysis(ByVal pblnShow As Boolean)
        If Not pblnShow Then
            mntMarketReportCorporateInfoAnalysis.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
#End Region

#Region "Dynamic Menu"
    ''' <summary>
    ''' When both lists are filled, the deny list wins. For example, with grant (A) and deny (B),
    ''' only B is collapsed. When exactly one list is filled, that list is applied. When both are
    ''' empty, the visibility routine runs with the empty grant list.
    ''' </summary>
    Public Sub DynamicMenu(ByVal pobjDeniedHash As ArrayList, ByVal pobjGrantHash As ArrayList)
        If pobjGrantHash.Count = 0 And pobjDeniedHash.Count = 0 Then
            VisiblebasedonDynamic(pobjGrantHash)
        ElseIf Not pobjGrantHash.Count = 0 And Not pobjDeniedHash.Count = 0 Then
            CollapsedbasedonDynamic(pobjDeniedHash)
        Else
            If Not pobjGrantHash.Count = 0 Then
                VisiblebasedonDynamic(pobjGrantHash)
            ElseIf Not pobjDeniedHash.Count = 0 Then
                CollapsedbasedonDynamic(pobjDeniedHash)
            End If


        End If
    End Sub

    Public Sub SetFocusToRibbon()
        MyRibbon.Focus()
    End Sub

#End Region

#Region "Key Up"
    ''' <summary>
    ''' This takes a Windows Forms KeyEventArgs, not a WPF one. The ribbon is focused first, then M,
    ''' Q, F, V, S, A, E or T selects a group. Any other key only leaves the ribbon focused.
    ''' </summary>
    Public Sub MyRibbon_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim blnRibbonFocus As Boolean
        blnRibbonFocus = MyRibbon.IsFocused
        MyRibbon.Focus()
        If e.KeyCode = System.Windows.Forms.Keys.M Then
            ' Keyboard focus and logical focus within the element's scope are both set, and
            ' BringIntoView scrolls the target into sight.
            Keyboard.Focus(rAppMenu)
            FocusManager.SetFocusedElement(rAppMenu, rAppMenu)
            rAppMenu.BringIntoView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Q Then
            Keyboard.Focus(rgQuickAccess)
            FocusManager.SetFocusedElement(rgQuickAccess, rgQuickAccess)
            rgQuickAccess.BringIntoView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F Then
            Keyboard.Focus(rgFile)
            FocusManager.SetFocusedElement(rgFile, rgFile)
            rgFile.BringIntoView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.V Then
            Keyboard.Focus(rgView)
            FocusManager.SetFocusedElement(rgView, rgView)
            rgView.BringIntoView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.S Then
            Keyboard.Focus(rgAts)
            FocusManager.SetFocusedElement(rgAts, rgAts)
            rgAts.BringIntoView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.A Then
            Keyboard.Focus(rgAdmin)
            FocusManager.SetFocusedElement(rgAdmin, rgAdmin)
            rgAdmin.BringIntoView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.E Then
            Keyboard.Focus(rgEmployee)
            FocusManager.SetFocusedElement(rgEmployee, rgEmployee)
            rgEmployee.BringIntoView()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.T Then
            Keyboard.Focus(rgTools)
            FocusManager.SetFocusedElement(rgTools, rgTools)
            rgTools.BringIntoView()
        End If
    End Sub

    Public Sub Displaymenu()

    End Sub
    ''' <summary>
    ''' Handler for the remove entry in the context menu. It ignores its arguments and delegates the
    ''' removal to RemoveSelectedLink_onClicked.
    ''' </summary>
    Private Sub RemoveUsefulLinksbycontextmenu(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        RemoveSelectedLink_onClicked()
    End Sub
#End Region

End Class
