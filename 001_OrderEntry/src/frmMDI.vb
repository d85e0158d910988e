Imports System.Collections.Generic
Imports Infrastructure

''' <summary>
''' How LogOut ends the session.
''' </summary>
Public Enum LogOutType As Integer
    BeforeLogin = 1
    LogOutExit = 2
    LogOutShowLogin = 3
    OnPasswordCancel = 4
End Enum

''' <summary>
''' The terminal's main MDI window: it asks for the login, hosts the menu (UserControl1 in
''' ElementHost1) and opens every screen that a menu item or a mapped key names.
''' </summary>
Public Class frmMDI
    Implements IMessageFilter

#Region "Variables"
    Public LoginStarted As Boolean

    ''' <summary>
    ''' The queues of the terminal's feeds; the status screen shows their lengths.
    ''' </summary>
    Public mobjSync_MsgQueue As Queue = Queue.Synchronized(New Queue)
    Public mobjSync_InteractiveQueue As Queue = Queue.Synchronized(New Queue)
    Public mobjSync_DirectBCastQueue As Queue = Queue.Synchronized(New Queue)
    Public mobjSync_BroadcastMsgQueue As Queue = Queue.Synchronized(New Queue)
    Public mobjAdminMessages As Queue = Queue.Synchronized(New Queue)
    Public mstrRefreshData As Queue = Queue.Synchronized(New Queue)
    Public mstrNetPositionRefreshData As Queue = Queue.Synchronized(New Queue)
    Public mstrNetPositionInsertData As Queue = Queue.Synchronized(New Queue)
    Public mstrMTMToolbarRefreshData As Queue = Queue.Synchronized(New Queue)
    Public mstrMBPData As Queue = Queue.Synchronized(New Queue)
    Public mstrLTPData As Queue = Queue.Synchronized(New Queue)
    Public mstrInsertData As Queue = Queue.Synchronized(New Queue)

    Public Event RefreshTradeBookAfterPartialDownload()
    Public Event RefreshNetPositionBookAfterPartialDownload()
    Public Event RefreshActivityLogAfterPartialDownload()

    ''' <summary>
    ''' The last broadcast prices of each contract, by GetMBPFormatKey.
    ''' </summary>
    Private mobjPriceHash As New BroadCast.BroadCastMap("")
    ''' <summary>
    ''' The mapped keys (MenuDataAccess.AssignShortCuts), each with the name of its menu item's
    ''' event (MYMenuItem.Name): a key runs the handler of that event, mnu_ and the name.
    ''' </summary>
    Private mobjShortCuts As New Dictionary(Of Keys, String)
    ' The menu is held late-bound: a field of its WPF type would stop this window from loading
    ' where WPF is missing (Mono).
    Private ctlMenu As Object
    Private WithEvents tmrLock As New Timer
    Private mobjLogin As frmLogin
    Private mobjTabForms As New Dictionary(Of TabPage, Form)
    Private mobjKeyForm As Form
#End Region

#Region "Start, login and logout"
    Private Sub frmMDI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        gfrmMDIMain = Me
        Application.AddMessageFilter(Me)
        Me.Text = gstrMyTitle
        getCurrSettingsFile()
        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
        ReadColorSettingsInGlobalVars()
        HostMenu()
        AddHandler frmMultiLegMW.OnScriptsAdded, AddressOf MarketWatchScripsAdded
        Me.Show()
        ShowLogin()
    End Sub

    ''' <summary>
    ''' WPF does not load under Mono; the window then opens without the ribbon and the screens
    ''' stay reachable through the key map.
    ''' </summary>
    Private Sub HostMenu()
        Try
            CreateMenu()
        Catch ex As Exception
            ElementHost1.Visible = False
            Logger.WriteLog("frmMDI: the menu cannot be shown here. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ElementHost1 is the panel that holds the host, so that the window loads without WPF.
    ''' </summary>
    Private Sub CreateMenu()
        Dim lobjMenu As New WPFMyMenuUserControl.UserControl1
        ElementHost1.Controls.Add(New System.Windows.Forms.Integration.ElementHost With {.Dock = DockStyle.Fill, .Child = lobjMenu})
        ' Each menu event runs the handler of its name, the same handler a mapped key runs.
        For Each lobjEvent As Reflection.EventInfo In lobjMenu.GetType.GetEvents()
            Dim lobjHandler As Reflection.MethodInfo = GetType(frmMDI).GetMethod("mnu_" & lobjEvent.Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If lobjHandler IsNot Nothing Then
                lobjEvent.AddEventHandler(lobjMenu, [Delegate].CreateDelegate(lobjEvent.EventHandlerType, Me, lobjHandler))
            End If
        Next
        ctlMenu = lobjMenu
        ' The user's stored links become the menu's link items.
        For Each lstrLink As String In If(ReadUsefullLinks(UsefullLinksFile), New ArrayList)
            Dim larrLink() As String = lstrLink.Split("|"c)
            If larrLink.Length > 1 Then lobjMenu.AddUsefullLinks(larrLink(0), larrLink(1))
        Next
    End Sub

    Private Sub ShowLogin()
        gobjUtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        gobjUtilityLoginDetails.LoginDone = False
        gblnMDIClosing = False
        mobjLogin = New frmLogin
        mobjLogin.ShowDialog(Me)
        ' The login ends by hiding; Mono enables the forms that a dialog disabled (the screens left
        ' open by a logout too) only when it closes.
        Me.Enabled = True
        For Each lobjChild As Form In Me.MdiChildren
            lobjChild.Enabled = True
        Next
        ' Nor does it give the keys back to this window: after a logout they would still go to the
        ' logout's closed question.
        Me.Activate()
        If gobjUtilityLoginDetails Is Nothing OrElse Not gobjUtilityLoginDetails.LoginDone Then Exit Sub
        Me.Text = gstrMyTitle & " - " & gobjUtilityLoginDetails.UserLoginId
        AssignShortCuts()
        ' The user's key map: the screens find their columns of common names (totals) and the
        ' actions of their context menus through it.
        gobjKeyMapController = New KeyMaps.KeyMapController(gobjUtilityLoginDetails.UserId, gstrMyTitle)
        GUI.cmpForm.FormColumnHash = gobjKeyMapController.FormColumnHash
        GUI.cmpForm.FormsHash = gobjKeyMapController.FormHash
        ' The user's settings, order settings among them, from the store the login names.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            ' The SQL settings read some keys of the local store too, and the order settings are
            ' kept only there (UpdateOrderSettings), as GetUserSettings reads them.
            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            UpdateOrderSettings()
            GetUserSettingsSQL()
        Else
            GetUserSettings()
        End If
        ' The lists' colour rules of this user (Color Settings), as the user settings' Save sets them.
        InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, gblnZALROROAll OrElse gblnZALROROSelf)
        FasTradeListview.ObjectListView.ListColorController = InheritedList.InheritedList.ListColorController
        ListMarketWatches()
        ListIndices()
        FillIndicesPanel()
        SetLockTerminal()
        StartDirectBroadcast()
        DownloadNetPositions()
        StartTradeStream()
    End Sub

    ''' <summary>
    ''' The user's market watches saved at the server, which the market watch screens list and
    ''' count; the screens add the ones made in the session.
    ''' </summary>
    Private Sub ListMarketWatches()
        gobjMarketWatchColl = New ZALRORO.LocalMarketWatch.MarketWatchCollection
        ' The index market watches, which an index tile's menu and the indices board look in: none are listed.
        gobjIndexMarketWatchColl = New ZALRORO.LocalMarketWatch.MarketWatchCollection
        Dim lobjWatches As New RecordSplitter.RecordHelper(GetDataFromServer(Constants.MarketwatchConstants.URL_LIST_MARKET_WATCH, {Constants.MarketWatchBean.f_UsId, "", ""}, {CStr(gobjUtilityLoginDetails.UserId), "", ""}, False, Nothing, False, ""))
        If lobjWatches.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            For lintRecord As Integer = 5 To lobjWatches.numberOfRecords - 1
                gobjMarketWatchColl.Add(New ZALRORO.LocalMarketWatch.MarketWatch With {.Id = CInt(lobjWatches.getFieldByName(lintRecord, Constants.MarketWatchBean.f_Id, 1)),
                    .Name = lobjWatches.getFieldByName(lintRecord, Constants.MarketWatchBean.f_Name, 1), .Type = CInt(Val(lobjWatches.getFieldByName(lintRecord, Constants.MarketWatchBean.f_Type, 1)))})
            Next
        End If
        gintNumberOfMarketWatch = gobjMarketWatchColl.Count
    End Sub

    ''' <summary>
    ''' The indices of every exchange (source and segment 0) as the server lists them for the indices
    ''' window, by name and by id, for the index screens, alerts and charts.
    ''' </summary>
    Private Sub ListIndices()
        FillIndices(GetDataFromServer(Constants.MarketConstants.URL_LIST_INDICES, {Constants.MarketConstants.PARAMINDEXSEGMENT, Constants.MarketConstants.PARAMINDEXSOURCE}, {"0", "0"}, False, Nothing, False, ""))
    End Sub

    ''' <summary>
    ''' The list: record 0 the status and count, 1 the column names, the indices from 4.
    ''' </summary>
    Private Sub FillIndices(ByVal pstrAnswer As String)
        Dim lobjList As New RecordSplitter.RecordHelper(pstrAnswer)
        If lobjList.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then Exit Sub
        gobjUtilityScript.gobjIndicesByName = New Hashtable
        gobjUtilityScript.gobjIndicesById = New Hashtable
        For lintRecord As Integer = 4 To lobjList.numberOfRecords - 1
            Dim lobjIndex As New Utilities.UtilitiesHelper.Indices With {.Id = lobjList.getFieldByName(lintRecord, "Id", 1), .Source = lobjList.getFieldByName(lintRecord, "Source", 1),
                .Segment = lobjList.getFieldByName(lintRecord, "Segment", 1), .Name = lobjList.getFieldByName(lintRecord, "Name", 1), .Label = lobjList.getFieldByName(lintRecord, "Label", 1),
                .Value = lobjList.getFieldByName(lintRecord, "Value", 1), .ChangeValue = lobjList.getFieldByName(lintRecord, "Change", 1)}
            gobjUtilityScript.gobjIndicesByName(lobjIndex.Name.Trim.ToUpper) = lobjIndex
            gobjUtilityScript.gobjIndicesById(lobjIndex.Id) = lobjIndex
        Next
    End Sub

    Private Sub AssignShortCuts(Optional ByVal pblnIsFirstAttempt As Boolean = True)
        mobjShortCuts.Clear()
        Try
            Dim lobjMenuData As New MenuDataAccess(gobjUtilityLoginDetails.UserId)
            Dim lobjMenuColl As Hashtable = lobjMenuData.AssignShortCuts()
            Dim lobjMenuNames As Hashtable = lobjMenuData.GetMenuNames()
            For Each lobjEntry As DictionaryEntry In lobjMenuColl
                Dim lobjKey As Keys = ParseKeyCode(CStr(lobjEntry.Value))
                If lobjKey <> Keys.None AndAlso lobjMenuNames.ContainsKey(lobjEntry.Key) AndAlso Not mobjShortCuts.ContainsKey(lobjKey) Then mobjShortCuts.Add(lobjKey, CStr(lobjMenuNames(lobjEntry.Key)))
            Next
            If ctlMenu IsNot Nothing Then ctlMenu.AssignShortCut(lobjMenuColl, pblnIsFirstAttempt)
        Catch ex As Exception
            Logger.WriteLog("frmMDI AssignShortCuts : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A KeyCode of the key map names the modifiers, then the key: "F3" or "Shift ,F3".
    ''' </summary>
    Public Shared Function ParseKeyCode(ByVal pstrKeyCode As String) As Keys
        Dim lobjKey As Keys = Keys.None
        If String.IsNullOrEmpty(pstrKeyCode) Then Return Keys.None
        For Each lstrPart As String In pstrKeyCode.Split(","c, "+"c)
            Dim lstrName As String = lstrPart.Trim
            If lstrName.Length = 0 Then Continue For
            If lstrName.Equals("Ctrl", StringComparison.OrdinalIgnoreCase) Then lstrName = "Control"
            lobjKey = lobjKey Or CType([Enum].Parse(GetType(Keys), lstrName, True), Keys)
        Next
        Return lobjKey
    End Function

    ''' <summary>
    ''' Runs the menu handler mapped to the key; False when the key has none.
    ''' </summary>
    Public Function CallKeyMappedFunction(ByVal e As KeyEventArgs, Optional ByVal pobjActiveForm As Form = Nothing) As Boolean
        Dim lstrMenuName As String = Nothing
        If Not mobjShortCuts.TryGetValue(e.KeyData, lstrMenuName) Then Return False
        Dim lobjHandler As Reflection.MethodInfo = GetType(frmMDI).GetMethod("mnu_" & lstrMenuName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, Type.EmptyTypes, Nothing)
        If lobjHandler Is Nothing Then Return False
        ' The screen that handed the key or menu item, for the handlers that act on its row.
        mobjKeyForm = pobjActiveForm
        Try
            lobjHandler.Invoke(Me, Nothing)
        Finally
            mobjKeyForm = Nothing
        End Try
        e.Handled = True
        Return True
    End Function

    ''' <summary>
    ''' The scrip key (token^exchange id^market id) of the row selected in the book that handed the
    ''' key, else in the active market watch.
    ''' </summary>
    Private Function GetSelectedScripKey() As String
        If TypeOf mobjKeyForm Is frmListOrders OrElse TypeOf mobjKeyForm Is frmListTrades OrElse TypeOf mobjKeyForm Is frmListNetPosition Then Return CObj(mobjKeyForm).GetCurrentKey
        If gfrmActiveMarketWatch IsNot Nothing AndAlso Not gfrmActiveMarketWatch.IsDisposed Then Return gfrmActiveMarketWatch.ctlMarketWatchControl.GetCurrentKey
        Return ""
    End Function

    Public Sub frmMDI_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        CallKeyMappedFunction(e)
    End Sub

    ''' <summary>
    ''' Ends the session at the server, closes the screens and shows the login again, or ends
    ''' the program.
    ''' </summary>
    Public Sub LogOut(ByVal pintLogOutType As Integer, ByVal pstrMessage As String, ByVal pblnAsk As Boolean)
        If pblnAsk AndAlso MessageBox.Show(Me, "Do you want to log out?", gstrMyTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        tmrLock.Stop()
        EndSession()
        ' The next login gives its own transaction password.
        gstrTransactionPwd = ""
        ' A screen that cancels its close to be reused only hides: it goes too, so that no screen
        ' of this user stays for the next; the order windows and the scrip bar, one a session, hide.
        For Each lobjChild As Form In Me.MdiChildren
            lobjChild.Close()
            If Not lobjChild.IsDisposed Then lobjChild.Dispose()
        Next
        ' The order windows of the books' Modify are the books' own (frmListOrders.EditOrder): they
        ' go with the books, and the next Modify makes its own.
        For Each lobjOrderWindow As Form In {gfrmEQFloatingOrder, gfrmDERVFloatingOrder}
            If lobjOrderWindow IsNot Nothing Then lobjOrderWindow.Dispose()
        Next
        gfrmEQFloatingOrder = Nothing
        gfrmDERVFloatingOrder = Nothing
        ' A screen disposed raises no FormClosed, which takes its tab page: the pages go here, and
        ' this user's messages and window layout, as at the start (the login keeps a layout that
        ' holds a window; the windows that close from here on are not kept in it). The pages'
        ' screens are disposed: the page selected as the others go shows none of them.
        mobjTabForms.Clear()
        TabMenu.TabPages.Clear()
        TabMenu.Visible = False
        txtBroadcast.Clear()
        GUI.FormDetails.SaveWindowsLocationAndSize = False
        ' Nor are its alerts watched: the next login starts the alerts of its own store.
        If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
        gobjUserAlertController = Nothing
        For Each lobjOwned As Form In Me.OwnedForms
            If Not lobjOwned.Modal AndAlso lobjOwned IsNot mobjLogin Then lobjOwned.Close()
        Next
        gfrmPopupWinColl.Clear()
        gfrmSwitchPopupWinColl.Clear()
        ' Nor its orders kept in memory: the next session's books list what its own downloads and lines bring.
        gOrderMap.Clear()
        If pstrMessage.Length > 0 Then MessageBox.Show(Me, pstrMessage, gstrMyTitle)
        If pintLogOutType = LogOutType.LogOutShowLogin Then
            ShowLogin()
        Else
            gblnMDIClosing = True
            If mobjLogin IsNot Nothing Then mobjLogin.Close()
            ' Once the dialog that asked (the login, the lock) has ended: Mono ends a dialog through
            ' its owner's window.
            Me.BeginInvoke(New MethodInvoker(AddressOf Close))
        End If
    End Sub

    Private Sub EndSession()
        If gobjUtilityLoginDetails IsNot Nothing AndAlso gobjUtilityLoginDetails.LoginDone Then
            ' A ZALRORO session's running strategies end with it, marked inactive in its store.
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                Strategy.KillAllStratagies()
                OrderSlicingStrategy.KillAllStratagies()
            End If
            gobjUtilityLoginDetails.LoginDone = False
            Try
                GetDataFromServer("logout", New String(1) {}, New String(1) {})
            Catch ex As Exception
                Logger.WriteLog("frmMDI LogOut : " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub frmMDI_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The books cancel their own close to be reused (a child's cancel comes here as e.Cancel);
        ' the program still ends.
        e.Cancel = False
        gblnMDIClosing = True
        ' The alerts' broadcast pump and the net positions' MTM threads are foreground threads:
        ' each runs until told to stop.
        If gobjUserAlertController IsNot Nothing Then gobjUserAlertController.StopBroadcastPump = True
        For Each lobjNetPosition As frmListNetPosition In Application.OpenForms.OfType(Of frmListNetPosition)()
            lobjNetPosition.IsStopAutoupdateThread = True
        Next
        EndSession()
        EndStartedDirectBcastProcess()
    End Sub

    ''' <summary>
    ''' Locks the terminal after the idle time of the connection settings (never when 0), while
    ''' a user is logged in.
    ''' </summary>
    Public Sub SetLockTerminal()
        tmrLock.Stop()
        If glngLockInterval > 0 AndAlso gobjUtilityLoginDetails IsNot Nothing AndAlso gobjUtilityLoginDetails.LoginDone Then
            tmrLock.Interval = CInt(Math.Min(glngLockInterval, Integer.MaxValue))
            tmrLock.Start()
        End If
    End Sub

    ''' <summary>
    ''' A key or a click in any of the terminal's windows starts the idle time again.
    ''' </summary>
    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Const WM_KEYDOWN As Integer = &H100, WM_SYSKEYDOWN As Integer = &H104, WM_LBUTTONDOWN As Integer = &H201, WM_RBUTTONDOWN As Integer = &H204, WM_MBUTTONDOWN As Integer = &H207
        If tmrLock.Enabled AndAlso {WM_KEYDOWN, WM_SYSKEYDOWN, WM_LBUTTONDOWN, WM_RBUTTONDOWN, WM_MBUTTONDOWN}.Contains(m.Msg) Then tmrLock.Stop() : tmrLock.Start()
        Return False
    End Function

    Private Sub tmrLock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrLock.Tick
        LockTerminal()
    End Sub

    Private Sub LockTerminal()
        tmrLock.Stop()
        Using lobjLock As New frmLockTerminal()
            lobjLock.ShowDialog(Me)
        End Using
        If gobjUtilityLoginDetails IsNot Nothing AndAlso gobjUtilityLoginDetails.LoginDone Then SetLockTerminal()
    End Sub
#End Region

#Region "Screens"
    ''' <summary>
    ''' Shows the screen of that class name (modMDI.GetFormFromString), or the one already open.
    ''' </summary>
    Public Sub OpenScreen(ByVal pstrFormName As String)
        Dim lobjForm As Form = TryCast(GetFormFromString(pstrFormName), Form)
        If lobjForm Is Nothing Then Exit Sub
        If lobjForm.MdiParent Is Nothing AndAlso lobjForm.Owner Is Nothing Then lobjForm.MdiParent = Me
        ShowInFront(lobjForm)
        ' A web screen (a report, a site) goes to its address once it has loaded.
        Dim lobjOpenReport As Reflection.MethodInfo = lobjForm.GetType.GetMethod("OpenReport", Type.EmptyTypes)
        If lobjOpenReport IsNot Nothing Then lobjOpenReport.Invoke(lobjForm, Nothing)
    End Sub

    ''' <summary>
    ''' cmpForm.ShowTab calls this by name for a screen that opens in a tab: the screen gets a page
    ''' of TabMenu (Tag "1", which Ctrl+Shift+Tab looks for), selecting the page, or a click on
    ''' it when it is already selected, shows the screen, and the page goes when the screen closes.
    ''' </summary>
    Private Sub AddTabPage(ByVal sender As Object, ByVal pblShow As Boolean)
        Dim lobjForm As Form = CType(sender, Form)
        Dim lobjPage As New TabPage(lobjForm.Text) With {.Tag = "1"}
        mobjTabForms(lobjPage) = lobjForm
        TabMenu.TabPages.Add(lobjPage)
        TabMenu.Visible = True
        AddHandler lobjForm.TextChanged, Sub() lobjPage.Text = lobjForm.Text
        AddHandler lobjForm.Activated, Sub() TabMenu.SelectedTab = lobjPage
        AddHandler lobjForm.FormClosed, Sub()
                                            mobjTabForms.Remove(lobjPage)
                                            TabMenu.TabPages.Remove(lobjPage)
                                            TabMenu.Visible = TabMenu.TabCount > 0
                                        End Sub
    End Sub

    Private Sub TabMenu_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabMenu.SelectedIndexChanged, TabMenu.Click
        Dim lobjForm As Form = Nothing
        If TabMenu.SelectedTab IsNot Nothing AndAlso mobjTabForms.TryGetValue(TabMenu.SelectedTab, lobjForm) Then
            ShowInFront(lobjForm)
        End If
    End Sub

    ''' <summary>
    ''' Shows a screen in front, active. A book closed is only hidden: under Mono its Show makes it
    ''' the first child without raising its window, and BringToFront of the first child does
    ''' nothing, so SendToBack moves it first.
    ''' </summary>
    Private Sub ShowInFront(ByVal pobjForm As Form)
        Dim lblnHidden As Boolean = pobjForm.IsHandleCreated AndAlso Not pobjForm.Visible
        pobjForm.Show()
        If lblnHidden Then pobjForm.SendToBack() : LayOutLists(pobjForm)
        pobjForm.BringToFront()
        pobjForm.Activate()
    End Sub

    ''' <summary>
    ''' Mono does not restack the parts of a hidden screen: a list filled while its screen was hidden
    ''' keeps its rows' area over its column names. Laid out again once shown, its names are in front.
    ''' A list whose columns a screen reorders and resizes after filling it is laid out again too.
    ''' </summary>
    Friend Shared Sub LayOutLists(ByVal pobjParent As Control)
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is ListView Then CType(lobjControl, ListView).BeginUpdate() : CType(lobjControl, ListView).EndUpdate()
            LayOutLists(lobjControl)
        Next
    End Sub

    ''' <summary>
    ''' A screen closed or hidden over others: Windows activates the screen now in front, Mono's MDI
    ''' client not always, and a market watch draws only while it is active.
    ''' </summary>
    Private Sub frmMDI_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlAdded
        If TypeOf e.Control Is MdiClient Then AddHandler e.Control.ControlAdded, Sub(s, c) AddHandler CType(c.Control, Form).FormClosed, AddressOf MdiChildClosed
        ' A screen hidden raises no VisibleChanged (cmpForm), but lays out the MDI client.
        If TypeOf e.Control Is MdiClient Then AddHandler e.Control.Layout, Sub(s, l) If l.AffectedProperty = "Visible" AndAlso TypeOf l.AffectedComponent Is Form AndAlso Not CType(l.AffectedComponent, Form).Visible Then MdiChildClosed(s, Nothing)
    End Sub

    Private Sub MdiChildClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        If Me.ActiveMdiChild IsNot Nothing Then Me.ActiveMdiChild.Activate()
    End Sub

    Private Sub ShowOwnedScreen(ByVal pobjForm As Form)
        Me.AddOwnedForm(pobjForm)
        pobjForm.Show()
    End Sub

    Public Function IsFormAlreadyOpen(ByVal pobjType As Type, ByVal pblnActivate As Boolean, ByVal pblnClose As Boolean, ByVal pblnOwned As Boolean) As Boolean
        For Each lobjForm As Form In If(pblnOwned, Me.OwnedForms, Me.MdiChildren)
            If lobjForm.GetType Is pobjType Then
                If pblnClose Then
                    lobjForm.Close()
                ElseIf pblnActivate Then
                    lobjForm.Activate()
                End If
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub OpenOrderList(ByVal e As KeyEventArgs)
        OpenScreen("frmListOrders")
    End Sub

    Public Sub OpenTradeBook(ByVal e As KeyEventArgs)
        OpenScreen("frmListTrades")
    End Sub

    Public Sub OpenNetPosition(ByVal e As KeyEventArgs)
        OpenScreen("frmListNetPosition")
    End Sub

    Public Sub OpenUploadBulkOrders(ByVal e As KeyEventArgs)
        OpenScreen("frmUploadBulkOrders")
    End Sub

    Public Sub OpenUserSettings(ByVal e As KeyEventArgs, ByVal pblnShowConnection As Boolean)
        OpenScreen("frmUserSettings")
    End Sub

    Public Sub OpenRightLimits(ByVal e As KeyEventArgs, ByVal pstrUserName As String)
        OpenScreen("frmListRightLimits")
    End Sub

    ''' <summary>
    ''' The key mapping screen saves each key as it is assigned; the keys are read again when it
    ''' closes.
    ''' </summary>
    Public Sub OpenKeyMappings(ByVal e As KeyEventArgs)
        Dim lobjForm As New KeyMaps.frmFormMaster(gobjUtilityLoginDetails.UserId, gstrMyTitle, gobjKeyMapController)
        AddHandler lobjForm.FormClosed, Sub() AssignShortCuts(False)
        ShowOwnedScreen(lobjForm)
    End Sub

    ''' <summary>
    ''' The depth of the scrip selected in the book that asked, else in the active market watch.
    ''' </summary>
    Public Sub ShowMarketByPrice(ByVal e As KeyEventArgs)
        Dim lstrKey As String = GetSelectedScripKey()
        ShowMarketByPriceWindow(If(If(lstrKey, "").Split("^"c).Length < 3, "", GetMBPFormatKeyFrom_TEM_Key(lstrKey)))
    End Sub

    Public Sub ShowMarketByPrice(ByVal pintExchangeId As Integer, ByVal pstrMarket As String, ByVal pstrToken As String)
        ShowMarketByPriceWindow(GetMBPFormatKey(CStr(pintExchangeId), pstrMarket, pstrToken))
    End Sub

    ''' <summary>
    ''' The session's depth window (gfrmMarketByPrice, which the depth messages reach), showing
    ''' the scrip of an MBP key.
    ''' </summary>
    Private Sub ShowMarketByPriceWindow(ByVal pstrMBPKey As String)
        If gfrmMarketByPrice Is Nothing OrElse gfrmMarketByPrice.IsDisposed Then gfrmMarketByPrice = New frmMarketByPrice With {.MdiParent = Me}
        gfrmMarketByPrice.UpdateMBPUsingTokenString(pstrMBPKey, False, False, False)
        gfrmMarketByPrice.Show()
        gfrmMarketByPrice.Activate()
    End Sub

    Public Sub ShowBSEEGRAuctionMarketByPrice(ByVal e As KeyEventArgs)
        OpenScreen("frmBSEEGRAuctionMBP")
    End Sub

    Public Sub ShowMarketMovement(ByVal e As KeyEventArgs)
        OpenScreen("frmListMostActiveByVolume")
    End Sub

    ''' <summary>
    ''' The multi-leg order window, one for the session, with the four leg controls that
    ''' SetDefaultScript fills (leg one at pnlBase.Controls(4), leg four at (1)), opened on the scrip
    ''' selected in the active market watch with the legs asked for (1 a spread).
    ''' </summary>
    Public Sub OpenMultiLegOrder(ByVal pintNoOfLegs As Integer, ByVal pstrKey As String, ByVal e As KeyEventArgs)
        If gobjfrmmultilegorderEntry Is Nothing OrElse gobjfrmmultilegorderEntry.IsDisposed Then
            gobjfrmmultilegorderEntry = New frmMultilegOrderEntryPanel
            Me.AddOwnedForm(gobjfrmmultilegorderEntry)
            AddHandler gobjfrmmultilegorderEntry.OrderSent, AddressOf OrderSentShowBroadCastMsg
            lobjMultiLegOrderEntryControl3 = New MultiLegOrderEntryControl
            lobjMultiLegOrderEntryControl2 = New MultiLegOrderEntryControl
            lobjMultiLegOrderEntryControl1 = New MultiLegOrderEntryControl
            lobjMultiLegOrderEntryControl = New MultiLegOrderEntryControl
            gobjfrmmultilegorderEntry.pnlBase.Controls.AddRange({lobjMultiLegOrderEntryControl3, lobjMultiLegOrderEntryControl2, lobjMultiLegOrderEntryControl1, lobjMultiLegOrderEntryControl})
        End If
        If pstrKey = "" AndAlso gfrmActiveMarketWatch IsNot Nothing AndAlso Not gfrmActiveMarketWatch.IsDisposed Then pstrKey = gfrmActiveMarketWatch.ctlMarketWatchControl.GetCurrentKey
        gobjfrmmultilegorderEntry.Show()
        ' The leg type list: 1 a spread, 2 to 4 that many legs.
        gobjfrmmultilegorderEntry.cboLegType.SelectedIndex = pintNoOfLegs
        gobjfrmmultilegorderEntry.SetDefaultScript(GetCurrentlySelectedScript(If(pstrKey, ""), BUY_VALUE, 0))
        gobjfrmmultilegorderEntry.Activate()
    End Sub

    ''' <summary>
    ''' A new market watch is made in the maintain screen, as frmListMarketWatch's New does; its
    ''' save offers to open the watch (frmListMarketWatch.OpenMarketWatch).
    ''' </summary>
    Private Sub OpenNewMarketWatch()
        If gintNumberOfMarketWatch >= gintMaxNoOfMWsCreatable Then
            CommonDialog.MyMessage.Show("User cannot create more than " & gintMaxNoOfMWsCreatable & " MarketWatchs", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            Dim lobjMaintainMarketWatch As New frmMaintainArbritrageMarketWatch
            lobjMaintainMarketWatch.ShowDialog()
        End If
    End Sub

    Public Sub CMBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(BUY_VALUE, MKT_EQUITY_VALUE, MKT_EGR_VALUE, MKT_DEBT_VALUE)
    End Sub

    Public Sub CMSellOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(SELL_VALUE, MKT_EQUITY_VALUE, MKT_EGR_VALUE, MKT_DEBT_VALUE)
    End Sub

    Public Sub FNOBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(BUY_VALUE, MKT_DERIVATIVE_VALUE)
    End Sub

    Public Sub FNOSellOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(SELL_VALUE, MKT_DERIVATIVE_VALUE)
    End Sub

    Public Sub CommoditiesBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(BUY_VALUE, MKT_COMMODITIES_VALUE)
    End Sub

    Public Sub CommoditiesSellOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(SELL_VALUE, MKT_COMMODITIES_VALUE)
    End Sub

    Public Sub CurrencyBuyOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(BUY_VALUE, MKT_CURRENCY_VALUE)
    End Sub

    Public Sub CurrencySellOrder(ByVal e As KeyEventArgs)
        OpenOrderWindow(SELL_VALUE, MKT_CURRENCY_VALUE)
    End Sub

    ''' <summary>
    ''' Opens an order on the side given (1 buy, 2 sell) for the scrip selected in the book that asked,
    ''' else in the active market watch, when it is of one of the markets given: a debt scrip in the
    ''' debt panel, the others in the floating order window, as My Stocks opens its orders. Otherwise
    ''' an empty order of the first market given, cash for equity and derivatives for the rest, on the
    ''' exchange given (the commodity items name theirs), else the default exchange chosen in the
    ''' menu, else the segment's own. An item that names its exchange takes no scrip of another.
    ''' </summary>
    Private Sub OpenOrderWindow(ByVal pintBuySell As Integer, ByVal ParamArray pintMarkets() As Integer)
        OpenOrderWindow(pintBuySell, "", pintMarkets)
    End Sub

    Private Sub OpenOrderWindow(ByVal pintBuySell As Integer, ByVal pstrExchange As String, ByVal ParamArray pintMarkets() As Integer)
        Dim lstrKey As String = GetSelectedScripKey()
        Dim lobjOrders As ArrayList = GetCurrentlySelectedScript(If(lstrKey, ""), pintBuySell, 0)
        If lobjOrders.Count = 0 OrElse Array.IndexOf(pintMarkets, CType(lobjOrders(0), OrderEntry.OrderInfo).MarketID) < 0 OrElse
                (pstrExchange <> "" AndAlso CType(lobjOrders(0), OrderEntry.OrderInfo).ExchangeID <> CInt(gobjUtilityEMS.GetExchangeId(pstrExchange))) Then
            Dim lobjOrder As OrderEntry.OrderInfo
            If pintMarkets(0) = MKT_EQUITY_VALUE Then
                lobjOrder = New OrderEntry.CashOrderInfo With {.Exchange = If(gstrDefaultExchange <> "", gstrDefaultExchange, gstrCMExchange)}
            Else
                lobjOrder = New OrderEntry.DerivativesOrderInfo With {.Exchange = If(pstrExchange <> "", pstrExchange, If(gstrDefaultExchange <> "", gstrDefaultExchange, gstrFNOExchange))}
            End If
            lobjOrder.Market = CStr(pintMarkets(0))
            lobjOrder.BuySellIndicator = If(pintBuySell = SELL_VALUE, SELL, BUY)
            lobjOrder.BackOfficeId = gobjUtilityLoginDetails.UserBackOfficeId
            lobjOrders = New ArrayList From {lobjOrder}
        ElseIf CType(lobjOrders(0), OrderEntry.OrderInfo).MarketID = MKT_DEBT_VALUE Then
            Dim lobjScrip As OrderEntry.DerivativesOrderInfo = CType(lobjOrders(0), OrderEntry.DerivativesOrderInfo)
            OpenOrderEntry()
            gfrmDeptOrderEntry.AddOrder(New OrderEntry.DeptOrderEntry With {.DeptContract = TryCast(lobjScrip.ContractInfo, Utilities.BOND), .Exchange = lobjScrip.Exchange,
                                        .Market = lobjScrip.Market, .Token = lobjScrip.Token, .BuySellIndicator = lobjScrip.BuySellIndicator, .BackOfficeId = lobjScrip.BackOfficeId})
            Exit Sub
        End If
        If gfrmFloatingOrder Is Nothing OrElse gfrmFloatingOrder.IsDisposed Then
            gfrmFloatingOrder = New frmFloatingOrder()
            Me.AddOwnedForm(gfrmFloatingOrder)
            gfrmFloatingOrder.Show()
        End If
        gfrmFloatingOrder.Addorder(lobjOrders)
        gfrmFloatingOrder.Activate()
    End Sub

    ''' <summary>
    ''' The debt order entry window (frmDeptOrderEntryPanel), one for the session.
    ''' </summary>
    Private Sub OpenOrderEntry()
        If gfrmDeptOrderEntry Is Nothing OrElse gfrmDeptOrderEntry.IsDisposed Then
            gfrmDeptOrderEntry = New frmDeptOrderEntryPanel
            Me.AddOwnedForm(gfrmDeptOrderEntry)
            AddHandler gfrmDeptOrderEntry.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        End If
        gfrmDeptOrderEntry.Show()
        gfrmDeptOrderEntry.Activate()
    End Sub

    ''' <summary>
    ''' The order book opens a cash or derivatives order for modification in the fast order panel:
    ''' the panel becomes the order window in use, as the cached cash and derivatives windows do
    ''' for the book's other edits.
    ''' </summary>
    Public Sub EditFromListOrderForFastOrdEntry()
        gfrmFloatingOrder = gobjFastOrderPanel
    End Sub

    Public Sub setFocusToOrdFormParent()
        Me.Activate()
    End Sub

    Private Sub CloseActiveWindow()
        If Me.ActiveMdiChild IsNot Nothing Then Me.ActiveMdiChild.Close()
    End Sub

    ''' <summary>
    ''' Deletes the scrip selected in the active market watch, as the watch's Delete key does.
    ''' </summary>
    Private Sub DeleteScripFromMarketWatch()
        If gfrmActiveMarketWatch Is Nothing OrElse gfrmActiveMarketWatch.IsDisposed Then Exit Sub
        gfrmActiveMarketWatch.Activate()
        gfrmActiveMarketWatch.DeleteScrip()
        gfrmActiveMarketWatch.ctlMarketWatchControl.mlbnDeleteMultiple = False
    End Sub

    ''' <summary>
    ''' The scrip add bar of the active market watch, as the watch's Add Scrips opens it, on the
    ''' exchange and market given when they are.
    ''' </summary>
    Private Sub AddScripToMarketWatch(Optional ByVal pstrExchange As String = "", Optional ByVal pstrMarket As String = "")
        If gfrmActiveMarketWatch Is Nothing OrElse gfrmActiveMarketWatch.IsDisposed Then Exit Sub
        gfrmActiveMarketWatch.Activate()
        gfrmActiveMarketWatch.ShowAddScrip(True)
        If pstrExchange = "" OrElse gfrmScripAdd Is Nothing OrElse Not gfrmScripAdd.Visible Then Exit Sub
        Dim lobjBar As ScriptAddControl = CType(gfrmScripAdd.ctlScriptAdd.mobjScriptAddControlCollection.Item(0), ScriptAddControl)
        lobjBar.cboExchange.Text = pstrExchange
        If pstrMarket <> "" Then lobjBar.cboMarket.Text = pstrMarket
    End Sub

    Private Sub ActivateWindow(ByVal pstrWindowName As String, ByVal pstrHeader As String)
        For Each lobjForm As Form In Me.MdiChildren
            If lobjForm.Name = pstrWindowName OrElse lobjForm.Text = pstrHeader Then
                lobjForm.Activate()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub ApplyTheme(ByVal pstrTheme As String)
        If ctlMenu IsNot Nothing Then ctlMenu.setTheme(pstrTheme)
    End Sub

    Private Sub SetDefaultExchange(ByVal pstrExchange As String)
        gstrDefaultExchange = pstrExchange
    End Sub

    Private Sub ReconnectToServer()
        ReadSettingsInGlobalVars()
        ReconnectDirectBroadcast()
    End Sub

    Private Sub DisconnectFromServer()
        LogOut(LogOutType.LogOutShowLogin, "", False)
    End Sub

    ''' <summary>
    ''' Copies the rows of each table of the SQLite database pstrLocalDatabase (the user's copy, or
    ''' the shared file when pblnGlobal) into the table of that name in the SQL Server database
    ''' pstrExpressDatabase, opened on pobjConnection when closed. A table the server lacks is
    ''' skipped; a failure is logged, and shown too when pblnShowMessage.
    ''' </summary>
    Public Sub CopyDataBases(ByVal pstrExpressDatabase As String, ByVal pstrLocalDatabase As String, ByRef pobjConnection As SqlClient.SqlConnection, ByVal pblnGlobal As Boolean, ByVal pintUserId As Integer, ByVal pblnShowMessage As Boolean)
        Dim lobjLocal As Finisar.SQLite.SQLiteConnection = Nothing
        Try
            If pblnGlobal Then LocalDbUtility.OpenDatabase(lobjLocal, pstrLocalDatabase) Else LocalDbUtility.OpenUserSpecificDatabase(lobjLocal, pintUserId, pstrLocalDatabase)
            If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then Utilities.LocalDbUtilitySQL.OpenDatabase(pobjConnection, pstrExpressDatabase)
            Dim lobjTables As New DataTable
            Call New Finisar.SQLite.SQLiteDataAdapter("SELECT name FROM sqlite_master WHERE type = 'table'", lobjLocal).Fill(lobjTables)
            For Each lobjTable As DataRow In lobjTables.Rows
                Dim lstrTable As String = CStr(lobjTable(0))
                If Not Utilities.LocalDbUtilitySQL.DoesTableExist(lstrTable, pobjConnection) Then Continue For
                Dim lobjRows As New DataTable
                Call New Finisar.SQLite.SQLiteDataAdapter("SELECT * FROM [" & lstrTable & "]", lobjLocal).Fill(lobjRows)
                Using lobjCopy As New SqlClient.SqlBulkCopy(pobjConnection)
                    lobjCopy.DestinationTableName = "[" & lstrTable & "]"
                    lobjCopy.WriteToServer(lobjRows)
                End Using
            Next
        Catch ex As Exception
            Logger.WriteLog("frmMDI CopyDataBases : " & ex.Message)
            If pblnShowMessage Then MessageBox.Show(Me, ex.Message, gstrMyTitle)
        Finally
            If lobjLocal IsNot Nothing Then lobjLocal.Close()
        End Try
    End Sub
#End Region

#Region "Messages and prices"
    Public Sub AddMessageToMessageBoard(ByVal pstrMessage As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf AddMessageToMessageBoard), pstrMessage)
        Else
            txtBroadcast.AppendText(Now.ToString("HH:mm:ss") & " " & pstrMessage & Environment.NewLine)
        End If
    End Sub

    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' An answer with no text (the odd lots' query that lists them) writes no line.
        If pstrMessage <> "" Then AddMessageToMessageBoard(pstrMessage)
    End Sub

    ''' <summary>
    ''' A screen that fills the window (frmMasters, frmMultipleMW) calls this as it loads: the message
    ''' pane gives it its room while it is open and comes back when it closes, where a click into it
    ''' gives this window the keys again.
    ''' </summary>
    Public Sub ShowHideMsgPnl()
        ' The screen that is loading is the newest of the MDI children.
        Dim lobjScreen As Form = MdiChildren.LastOrDefault()
        If lobjScreen Is Nothing Then Exit Sub
        txtBroadcast.Visible = False
        AddHandler lobjScreen.FormClosed, Sub() txtBroadcast.Visible = True
    End Sub

    ''' <summary>The font of the index tiles in the indices panel, as the user settings choose it.</summary>
    Public WriteOnly Property SetIndicesFont() As Font
        Set(ByVal value As Font)
            pnlIndicesContainer.Font = value
            IndexInfoControl.IndicesFont = value
        End Set
    End Property

    ''' <summary>
    ''' Redraws the indices panel after the settings changed: it stays docked unless the user chose
    ''' floating indices (gblnFloatingIndices). The settings screen passes False for both flags.
    ''' </summary>
    Public Sub ShowFloatingIndicesPnl(ByVal pblnIsFloatingVisible As Boolean, ByVal pblnSingleLineBroadcast As Boolean)
        pnlIndicesContainer.Visible = Not gblnFloatingIndices OrElse pblnIsFloatingVisible
    End Sub

    Public Sub insertDataIntoTables(ByVal pstrData As String, ByVal pstrMessageCode As String)
        mstrInsertData.Enqueue(pstrMessageCode & "|" & pstrData)
    End Sub

    Public Sub addDataIntoNetPosInsertQue(ByVal pstrData As String)
        mstrNetPositionInsertData.Enqueue(pstrData)
    End Sub

    ''' <summary>
    ''' Keeps a broadcast record ("|"-separated, fields in BCAST_MAP order) as the contract's
    ''' latest prices; a blank field keeps the price before it.
    ''' </summary>
    Public Sub UpdatePriceHash(ByVal pstrMessage As String)
        Dim lstrFields() As String = pstrMessage.Split("|"c)
        If lstrFields.Length <= BCAST_MAP.ClosePrice Then Exit Sub
        mobjPriceHash.AddUpdate(CStr(GetMBPFormatKey(lstrFields(BCAST_MAP.Source), lstrFields(BCAST_MAP.Market), lstrFields(BCAST_MAP.Token))), New RecordSplitter.RecordHelper(pstrMessage))
    End Sub

    ''' <summary>The contract's latest prices; all 0 before its first broadcast.</summary>
    Private Function GetFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As BroadCast.BroadCastData
        Return If(mobjPriceHash.GetBroadCastObj(CStr(GetMBPFormatKey(pstrExchange, pstrMarket, pstrToken))), New BroadCast.BroadCastData)
    End Function

    ''' <summary>
    ''' The order for a scrip of a market watch key "code^exchange id^market id" (market 200 and
    ''' 400 are the spreads of markets 2 and 4), on the side given (1 buy, 2 sell), with the volume
    ''' given when it is above 0 and priced as GetCurrentlySelectedScriptPrice prices it. An unknown
    ''' scrip gives an empty list.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrKey As String, ByVal pintBuySell As Integer, ByVal plngVolume As Long, ByVal ParamArray pobjOptions() As Object) As ArrayList
        Dim lobjOrders As New ArrayList
        Dim lstrParts() As String = pstrKey.Split("^"c)
        If lstrParts.Length < 3 OrElse Not IsNumeric(lstrParts(0)) Then Return lobjOrders
        Dim lintMarket As Integer = CInt(lstrParts(2))
        Dim lobjScript As Utilities.IScript
        If lintMarket = 200 OrElse lintMarket = 400 Then
            lobjScript = gobjUtilityScript.GetScriptByTokenSpreads(CInt(lstrParts(1)), CLng(lstrParts(0)), lintMarket, "")
        Else
            lobjScript = gobjUtilityScript.GetScriptByToken(CInt(lstrParts(1)), CLng(lstrParts(0)), lintMarket)
        End If
        If lobjScript Is Nothing Then Return lobjOrders
        Dim lobjOrder As OrderEntry.OrderInfo
        If Not TypeOf lobjScript Is Utilities.ContractBase Then
            lobjOrder = New OrderEntry.CashOrderInfo With {.SecurityInfo = lobjScript, .Symbol = lobjScript.Symbol, .Series = lobjScript.Series}
        Else
            Dim lobjContract As Utilities.ContractBase = DirectCast(lobjScript, Utilities.ContractBase)
            lobjOrder = New OrderEntry.DerivativesOrderInfo With {.ContractInfo = lobjContract, .Symbol = lobjContract.Symbol, .InstrumentName = lobjContract.InstrumentName,
                                                                   .ExpiryDate = lobjContract.DisplayExpiryDate, .StrikePrice = lobjContract.StrikePrice, .OptionType = lobjContract.OptionType}
        End If
        lobjOrder.Exchange = lstrParts(1)
        lobjOrder.Market = CStr(If(lintMarket = 200, MKT_DERIVATIVE_VALUE, If(lintMarket = 400, MKT_CURRENCY_VALUE, lintMarket)))
        lobjOrder.Token = lobjScript.Token
        lobjOrder.BuySellIndicator = If(pintBuySell = SELL_VALUE, SELL, BUY)
        lobjOrder.BackOfficeId = gobjUtilityLoginDetails.UserBackOfficeId
        If plngVolume > 0 Then lobjOrder.Volume = CStr(plngVolume)
        lobjOrder.Price = GetCurrentlySelectedScriptPrice(pstrKey, pintBuySell)
        lobjOrders.Add(lobjOrder)
        Return lobjOrders
    End Function

    ''' <summary>
    ''' The price an order on a market watch key starts at: a buy the best offer, a sell the best
    ''' bid, and the last traded price while that side is empty; "" with no price known.
    ''' </summary>
    Public Function GetCurrentlySelectedScriptPrice(ByVal pstrKey As String, ByVal pintBuySell As Integer) As String
        Dim lstrParts() As String = pstrKey.Split("^"c)
        If lstrParts.Length < 3 Then Return ""
        Dim lstrMarket As String = CStr(If(lstrParts(2) = "200", MKT_DERIVATIVE_VALUE, If(lstrParts(2) = "400", MKT_CURRENCY_VALUE, Val(lstrParts(2)))))
        Dim ldblPrice As Double = If(pintBuySell = SELL_VALUE, GetBidPriceFromHash(lstrParts(0), lstrParts(1), lstrMarket), GetAskPriceFromHash(lstrParts(0), lstrParts(1), lstrMarket))
        If ldblPrice = 0 Then ldblPrice = GetLTPFromHash(lstrParts(0), lstrParts(1), lstrMarket)
        Return If(ldblPrice = 0, "", CStr(ldblPrice))
    End Function

    ''' <summary>
    ''' Opens an order on a market watch key (token^exchange id^market id) on the side given (1 buy,
    ''' 2 sell) in the floating order window, as My Stocks opens its square-off orders.
    ''' </summary>
    Public Sub PlaceOrderFromView(ByVal pintBuySell As Integer, ByVal pintMarketId As Integer, ByVal pstrKey As String, ByVal pblnIsEdit As Boolean)
        Dim lobjOrders As ArrayList = GetCurrentlySelectedScript(pstrKey, pintBuySell, 0)
        If lobjOrders.Count = 0 Then Exit Sub
        If gfrmFloatingOrder Is Nothing OrElse gfrmFloatingOrder.IsDisposed Then
            gfrmFloatingOrder = New frmFloatingOrder()
            Me.AddOwnedForm(gfrmFloatingOrder)
            gfrmFloatingOrder.Show()
        End If
        gfrmFloatingOrder.Addorder(lobjOrders)
        gfrmFloatingOrder.Activate()
    End Sub

    Public Function GetLTPFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Double
        Return GetFromHash(pstrToken, pstrExchange, pstrMarket).LTP
    End Function

    Public Function GetBidPriceFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Double
        Return GetFromHash(pstrToken, pstrExchange, pstrMarket).BidPrice
    End Function

    Public Function GetAskPriceFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Double
        Return GetFromHash(pstrToken, pstrExchange, pstrMarket).AskPrice
    End Function

    Public Function GetBidQtyFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Long
        Return GetFromHash(pstrToken, pstrExchange, pstrMarket).BidQty
    End Function

    Public Function GetAskQtyFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Long
        Return GetFromHash(pstrToken, pstrExchange, pstrMarket).AskQty
    End Function

    Public Function GetClosePriceFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As Double
        Return GetFromHash(pstrToken, pstrExchange, pstrMarket).ClosePrice
    End Function

    Public Function GetMultiplierFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As String
        Return CStr(GetFromHash(pstrToken, pstrExchange, pstrMarket).Numerator)
    End Function

    Public Function GetMktlotFromHash(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As String
        Return CStr(GetFromHash(pstrToken, pstrExchange, pstrMarket).MktLot)
    End Function

    ''' <summary>
    ''' Cuts, without rounding, to the given number of decimals: 12.349 to 2 gives "12.34".
    ''' </summary>
    Public Function TruncateNumber(ByVal pdblNumber As Double, ByVal pintDecimals As Integer) As String
        ' As a Decimal, so that a price such as 2460.45 (246044.99999999997 cents as a Double) keeps its last digit.
        Dim ldecFactor As Decimal = CDec(Math.Pow(10, pintDecimals))
        Return (Math.Truncate(CDec(pdblNumber) * ldecFactor) / ldecFactor).ToString("F" & pintDecimals)
    End Function

    ''' <summary>
    ''' The concise subscription message of each index in the indices panel, in the layout the
    ''' panel's own close sends (IndexInfoControl): id^source^segment^name.
    ''' </summary>
    Public Function GetConcizeIndexMessageString(ByVal pblnOpen As Boolean) As String()
        Dim lobjMessages As New List(Of String)
        For Each lobjControl As Control In pnlIndicesContainer.Controls
            If Not TypeOf lobjControl Is IndexInfoControl Then Continue For
            Dim lobjIndex As Utilities.UtilitiesHelper.Indices = CType(gobjUtilityScript.gobjIndicesByName(CType(lobjControl, IndexInfoControl).IndiceNameTag.Trim.ToUpper), Utilities.UtilitiesHelper.Indices)
            If lobjIndex IsNot Nothing Then lobjMessages.Add(If(pblnOpen, "OPENCONCISEINDEX|", "CLOSECONCISEINDEX|") & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityLoginDetails.LoginKeyValue & "|" & lobjIndex.Id & "^" & lobjIndex.Source & "^" & lobjIndex.Segment & "^" & lobjIndex.Name)
        Next
        Return lobjMessages.ToArray()
    End Function

    ''' <summary>
    ''' The message board's font, kept in a file of the start-up folder; reading it fills
    ''' changefontstring, which then wins over the stored setting.
    ''' </summary>
    Private Shared ReadOnly Property MsgBoardFontFile As String
        Get
            Return IO.Path.Combine(Application.StartupPath, "MsgBoardFont.txt")
        End Get
    End Property

    Public Shared Sub createMsgBoardFontFile(ByVal pstrFont As String)
        IO.File.WriteAllText(MsgBoardFontFile, pstrFont)
    End Sub

    Public Shared Sub readMsgBoardFontFileString()
        If IO.File.Exists(MsgBoardFontFile) Then changefontstring = IO.File.ReadAllText(MsgBoardFontFile).Trim
    End Sub

    ''' <summary>
    ''' Rebuilds gobjSortedIndicesByName: the names of the indices that gobjUtilityScript knows, sorted.
    ''' </summary>
    Public Sub RefreshIndicesCollection()
        gobjSortedIndicesByName = New ArrayList
        If gobjUtilityScript.gobjIndicesByName Is Nothing Then Exit Sub
        gobjSortedIndicesByName.AddRange(gobjUtilityScript.gobjIndicesByName.Keys)
        gobjSortedIndicesByName.Sort()
    End Sub

    ''' <summary>
    ''' Fills the indices panel with a tile of each index that the user's default indices name
    ''' (as GetIndicesByTag saves them), or of every index that the server lists while none are saved,
    ''' in the user's font as the user settings save it ("name,size,style"), else the default.
    ''' </summary>
    Public Sub FillIndicesPanel()
        Dim larrFont() As String = If(gobjIndicesFont, "").Split(","c)
        SetIndicesFont = If(larrFont.Length = 3, New Font(larrFont(0), CSng(larrFont(1)), CType(CInt(larrFont(2)), FontStyle)), CType(New FontConverter().ConvertFromInvariantString(Constants.General.INDICES_FONT), Font))
        pnlIndicesContainer.Controls.Clear()
        RefreshIndicesCollection()
        For Each lstrName As String In If(String.IsNullOrEmpty(gstrDefaultIndices), gobjSortedIndicesByName.ToArray, gstrDefaultIndices.Split("~"c))
            If gobjUtilityScript.gobjIndicesByName Is Nothing OrElse Not gobjUtilityScript.gobjIndicesByName.ContainsKey(lstrName.Trim.ToUpper) Then Continue For
            Dim lobjControl As New IndexInfoControl With {.IndiceNameTag = lstrName}
            pnlIndicesContainer.Controls.Add(lobjControl)
            lobjControl.UpdateIndexControl(Nothing)
        Next
        ShowFloatingIndicesPnl(False, False)
    End Sub

    ''' <summary>
    ''' The names of the indices in the indices panel, "~"-separated.
    ''' </summary>
    Public Function GetIndicesByTag() As String
        Dim lobjNames As New List(Of String)
        For Each lobjControl As Control In pnlIndicesContainer.Controls
            If TypeOf lobjControl Is IndexInfoControl Then lobjNames.Add(CType(lobjControl, IndexInfoControl).IndiceNameTag)
        Next
        Return String.Join("~", lobjNames.ToArray())
    End Function
#End Region

#Region "Menu events"
    Private Sub mnu_ProductHelp_Clicked()
        OpenScreen("frmDownloadProductHelp")
    End Sub

    Private Sub mnu_DealerTerminalHelp_Clicked()
        OpenScreen("frmDownloadProductHelp")
    End Sub

    Private Sub mnu_SIP_Clicked()
        OpenScreen("frmMFSIP")
    End Sub

    Private Sub mnu_ExchangeReport_Clicked()
        OpenScreen("frmExchangeAdminReport")
    End Sub

    Private Sub mnu_ExchangeLimit_Clicked()
        OpenScreen("frmExchangeLimit")
    End Sub

    Private Sub mnu_ContactUs_Clicked()
        OpenScreen("frmContactUs")
    End Sub

    Private Sub mnu_DP_Clicked()
        OpenScreen("frmDPAccount")
    End Sub

    Private Sub mnu_SpreadHelp_Clicked()
        OpenScreen("frmDownloadProductHelp")
    End Sub

    Private Sub mnu_DownloadClientMasters_Clicked()
        OpenScreen("frmDownloadClientMaster")
    End Sub

    Private Sub mnu_SyncToServer_Clicked()
        SaveSettings()
    End Sub

    Private Sub mnu_MTMUser_Clicked()
        OpenScreen("FrmMTMBlockedUser")
    End Sub

    Private Sub mnu_MyMarketWatch_Clicked()
        OpenScreen("frmListMarketWatch")
    End Sub

    Private Sub mnu_MyMarketWatchDef_Clicked()
        OpenScreen("frmListMarketWatch")
    End Sub

    Private Sub mnu_NewMarketWatch_Clicked()
        OpenNewMarketWatch()
    End Sub

    Private Sub mnu_MultipleMarketWatch_Clicked()
        OpenScreen("frmMultipleMW")
    End Sub

    Private Sub mnu_Myhome_Clicked()
        OpenScreen("frmMasters")
    End Sub

    Private Sub mnu_ManualQuoteEntry_Clicked()
        ' The item opens a manual entry: named so, without the strategy's panels and buttons; one
        ' already open (hidden once its quote is sent) is cleared for the next quote.
        If Not IsFormAlreadyOpen(GetType(frmQuoteOrderEntry), False, False, False) Then
            Dim lobjManualEntry As New frmQuoteOrderEntry With {.MdiParent = Me, .IsManulaEntry = True}
            AddHandler lobjManualEntry.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        End If
        OpenScreen("frmQuoteOrderEntry")
        CType(GetFormFromString("frmQuoteOrderEntry"), frmQuoteOrderEntry).CurrentKey(Nothing)
    End Sub

    Private Sub mnu_AutoQuoteEntry_Clicked()
        If Not IsFormAlreadyOpen(GetType(frmQuoteStrategies), False, False, False) Then
            Dim lobjStrategies As New frmQuoteStrategies With {.MdiParent = Me}
            AddHandler lobjStrategies.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        End If
        OpenScreen("frmQuoteStrategies")
    End Sub

    Private Sub mnu_AutoOrderSlicing_Clicked()
        If Not IsFormAlreadyOpen(GetType(frmOrderSlicing), False, False, False) Then
            Dim lobjSlicing As New frmOrderSlicing With {.MdiParent = Me}
            AddHandler lobjSlicing.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        End If
        OpenScreen("frmOrderSlicing")
    End Sub

    Friend Sub mnu_Buy_Clicked()
        OpenOrderWindow(BUY_VALUE, MKT_EQUITY_VALUE, MKT_EGR_VALUE, MKT_DEBT_VALUE, MKT_DERIVATIVE_VALUE, MKT_COMMODITIES_VALUE, MKT_CURRENCY_VALUE)
    End Sub

    Friend Sub mnu_Sell_Clicked()
        OpenOrderWindow(SELL_VALUE, MKT_EQUITY_VALUE, MKT_EGR_VALUE, MKT_DEBT_VALUE, MKT_DERIVATIVE_VALUE, MKT_COMMODITIES_VALUE, MKT_CURRENCY_VALUE)
    End Sub

    Private Sub mnu_Buy_FNOClicked()
        FNOBuyOrder(Nothing)
    End Sub

    Private Sub mnu_Sell_FNOClicked()
        FNOSellOrder(Nothing)
    End Sub

    Private Sub mnu_Buy_FastClicked()
        CMBuyOrder(Nothing)
    End Sub

    Private Sub mnu_Sell_FastClicked()
        CMSellOrder(Nothing)
    End Sub

    Private Sub mnu_Createbasket_Clicked()
        OpenScreen("frmListBasket")
    End Sub

    Private Sub mnu_PlaceBasketOrder_Clicked()
        OpenScreen("frmAddBasketOrders")
    End Sub

    Private Sub mnu_OddLots_Clicked()
        Dim lobjOddLot As New FrmOddLot With {.MdiParent = Me}
        AddHandler lobjOddLot.OrderSent, AddressOf OrderSentShowBroadCastMsg
        lobjOddLot.InitializeData()
        lobjOddLot.Show()
        lobjOddLot.Activate()
    End Sub

    Private Sub mnu_Add6A7A_Clicked()
        OpenScreen("frmModifyTrade")
    End Sub

    ''' <summary>The exercise of the option selected in the active market watch: its Token fills the screen, none refuses.</summary>
    Private Sub mnu_Exercise_Clicked()
        Dim lstrKey As String = ""
        If gfrmActiveMarketWatch IsNot Nothing AndAlso Not gfrmActiveMarketWatch.IsDisposed Then lstrKey = gfrmActiveMarketWatch.ctlMarketWatchControl.GetCurrentKey
        Dim lobjOrders As ArrayList = GetCurrentlySelectedScript(If(lstrKey, ""), BUY_VALUE, 0)
        Dim lobjExercise As New frmExercise With {.MdiParent = Me}
        ' Shown first: under Mono a contract selector's lists take a selection only once shown.
        lobjExercise.Show()
        lobjExercise.Token = If(lobjOrders.Count = 0, 0, CType(lobjOrders(0), OrderEntry.OrderInfo).Token)
        lobjExercise.Activate()
    End Sub

    ''' <summary>The exercise (an option) or delivery (a future) of the NCDEX contract selected in the active market watch; none refuses.</summary>
    Private Sub mnu_ExerciseDeliveryNCDEX_Clicked()
        Dim lstrKey As String = ""
        If gfrmActiveMarketWatch IsNot Nothing AndAlso Not gfrmActiveMarketWatch.IsDisposed Then lstrKey = gfrmActiveMarketWatch.ctlMarketWatchControl.GetCurrentKey
        Dim lobjOrders As ArrayList = GetCurrentlySelectedScript(If(lstrKey, ""), BUY_VALUE, 0)
        Dim lobjScrip As OrderEntry.DerivativesOrderInfo = If(lobjOrders.Count = 0, Nothing, TryCast(lobjOrders(0), OrderEntry.DerivativesOrderInfo))
        If lobjScrip IsNot Nothing AndAlso lobjScrip.ContractInfo.ExchangeId <> EX_NCDEX_VALUE Then lobjScrip = Nothing
        Dim lobjExercise As New frmExerciseNCDEX With {.MdiParent = Me}
        lobjExercise.Show()
        If lobjScrip IsNot Nothing Then lobjExercise.Status = If(lobjScrip.InstrumentName.StartsWith("OPT"), ORDER_TYPE_EXERCISE, ORDER_TYPE_DELIVERY)
        lobjExercise.Token = If(lobjScrip Is Nothing, 0, lobjScrip.Token)
        lobjExercise.Activate()
    End Sub

    Private Sub mnu_LatestReports_Clicked()
        OpenScreen("frmReportsClient")
    End Sub

    Private Sub mnu_AddScript_Clicked()
        AddScripToMarketWatch()
    End Sub

    Private Sub mnu_AddContract_Clicked()
        AddScripToMarketWatch()
    End Sub

    Private Sub mnu_AddZALVITROCurrencyContract_Clicked()
        AddScripToMarketWatch(EX_ZALVITRO, MKT_CURRENCY)
    End Sub

    Private Sub mnu_AddNSECurrencyContract_Clicked()
        AddScripToMarketWatch(EX_NSE, MKT_CURRENCY)
    End Sub

    Private Sub mnu_AddNCDEXContract_Clicked()
        AddScripToMarketWatch(EX_NCDEX)
    End Sub

    Private Sub mnu_AddNMCEContract_Clicked()
        AddScripToMarketWatch(EX_NMCE)
    End Sub

    Private Sub mnu_AddMCXContract_Clicked()
        AddScripToMarketWatch(EX_MCX)
    End Sub

    Private Sub mnu_AddGBOTContracts_Clicked()
        AddScripToMarketWatch()
    End Sub

    Private Sub mnu_DeleteScrip_Clicked()
        DeleteScripFromMarketWatch()
    End Sub

    Private Sub mnu_Minimize_Clicked()
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub mnu_NewAlert_Clicked()
        ' The alert window adds a new alert only in ADD_MODE; any other id loads that stored alert.
        Dim lobjAlert As New frmUserAlerts With {.UserAlertId = Constants.General.ADD_MODE, .MdiParent = Me}
        lobjAlert.Show()
    End Sub

    Private Sub mnu_Close_Clicked()
        CloseActiveWindow()
    End Sub

    Private Sub mnu_OpenAdminMessages_Clicked()
        OpenScreen("frmAdminMessages")
    End Sub

    Private Sub mnu_OpenAlertMessages_Clicked()
        OpenScreen("frmUserAlertMessages")
    End Sub

    Private Sub mnu_OpenBroadcastMessages_Clicked()
        OpenScreen("frmClientMessages")
    End Sub

    Private Sub mnu_ReConnect_Clicked()
        ReconnectToServer()
    End Sub

    Private Sub mnu_LogOut_Clicked()
        LogOut(LogOutType.LogOutShowLogin, "", True)
    End Sub

    Private Sub mnu_Exit_Clicked()
        Me.Close()
    End Sub

    Private Sub mnu_BuyOrderCM_Clicked()
        CMBuyOrder(Nothing)
    End Sub

    Private Sub mnu_SellOrderCM_Clicked()
        CMSellOrder(Nothing)
    End Sub

    Private Sub mnu_BuyOrderFNO_Clicked()
        FNOBuyOrder(Nothing)
    End Sub

    Private Sub mnu_SellOrderFNO_Clicked()
        FNOSellOrder(Nothing)
    End Sub

    Private Sub mnu_BuyOrderNMCE_Clicked()
        OpenOrderWindow(BUY_VALUE, EX_NMCE, MKT_COMMODITIES_VALUE)
    End Sub

    Private Sub mnu_SellOrderNMCE_Clicked()
        OpenOrderWindow(SELL_VALUE, EX_NMCE, MKT_COMMODITIES_VALUE)
    End Sub

    Private Sub mnu_BuyOrderMCX_Clicked()
        OpenOrderWindow(BUY_VALUE, EX_MCX, MKT_COMMODITIES_VALUE)
    End Sub

    Private Sub mnu_SellOrderMCX_Clicked()
        OpenOrderWindow(SELL_VALUE, EX_MCX, MKT_COMMODITIES_VALUE)
    End Sub

    Private Sub mnu_SpreadOrder_Clicked()
        OpenMultiLegOrder(1, "", Nothing)
    End Sub

    Private Sub mnu_TwoLeggedOrder_Clicked()
        OpenMultiLegOrder(2, "", Nothing)
    End Sub

    Private Sub mnu_ThreeLeggedOrder_Clicked()
        OpenMultiLegOrder(3, "", Nothing)
    End Sub

    Private Sub mnu_ButterflyOrder_Clicked()
        OpenMultiLegOrder(3, "", Nothing)
    End Sub

    Private Sub mnu_MyMargins_Clicked()
        OpenScreen("frmUserMarginDetail")
    End Sub

    Private Sub mnu_MyOrderBook_Clicked()
        OpenOrderList(Nothing)
    End Sub

    Private Sub mnu_MyTradeBook_Clicked()
        OpenTradeBook(Nothing)
    End Sub

    Private Sub mnu_MyNetPosition_Clicked()
        OpenNetPosition(Nothing)
    End Sub

    Private Sub mnu_MyTradeNetPosition_Clicked()
        OpenScreen("frmListNetPosition_TradeWise")
    End Sub

    Private Sub mnu_MyInstitutionalTrades_Clicked()
        OpenScreen("frmInstitutionalClients")
    End Sub

    Private Sub mnu_MySLBTrades_Clicked()
        OpenScreen("frmListSLBTrades")
    End Sub

    Private Sub mnu_MySLBOI_Clicked()
        OpenScreen("frmListSLBOI")
    End Sub

    Private Sub mnu_MySLBMktData_Clicked()
        OpenScreen("frmSLBMarketData")
    End Sub

    Private Sub mnu_MySLBOIData_Clicked()
        OpenScreen("frmListSLBOI")
    End Sub

    Private Sub mnu_MySLBNEWTRADEDWD_Clicked()
        If Not IsFormAlreadyOpen(GetType(frmEarlyRecallReturn), False, False, False) Then
            Dim lobjEarlyRecallReturn As New frmEarlyRecallReturn With {.MdiParent = Me}
            AddHandler lobjEarlyRecallReturn.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        End If
        OpenScreen("frmEarlyRecallReturn")
    End Sub

    Private Sub mnu_MyDP_Clicked()
        OpenScreen("frmDPAccount")
    End Sub

    Private Sub mnu_DPTransfer_Clicked()
        OpenScreen("frmDPTransfer")
    End Sub

    Private Sub mnu_ZALVITROAuctions_Clicked()
        OpenScreen("frmAuctionMBP")
    End Sub

    Private Sub mnu_NSEAuctions_Clicked()
        OpenScreen("frmNSEAuctionMarketWatch")
    End Sub

    Private Sub mnu_BSEEGRAuctions_Clicked()
        OpenScreen("frmListBSEEGRAuction")
    End Sub

    Private Sub mnu_ListExercise_Clicked()
        OpenScreen("frmListExercise")
    End Sub

    Private Sub mnu_BroadcastMessages_Clicked()
        OpenScreen("frmClientMessages")
    End Sub

    Private Sub mnu_AdminMessages_Clicked()
        OpenScreen("frmAdminMessages")
    End Sub

    Private Sub mnu_SecurityDetails_Clicked()
        OpenScreen("frmCorporateInfo")
    End Sub

    Private Sub mnu_ActivityLog_Clicked()
        OpenScreen("frmListActivityLog")
    End Sub

    Private Sub mnu_MessageLog_Clicked()
        OpenScreen("frmListOrderTradeMessages")
    End Sub

    Private Sub mnu_BhavCopy_Clicked()
        OpenScreen("frmBhavCopy")
    End Sub

    Private Sub mnu_DetailsSecurityContract_Clicked()
        OpenScreen("frmCorporateInfo")
    End Sub

    Private Sub mnu_Top20_Clicked()
        OpenScreen("frmListTopGainers")
    End Sub

    Private Sub mnu_MostActiveByVolume_Clicked()
        OpenScreen("frmListMostActiveByVolume")
    End Sub

    Private Sub mnu_MostActiveByValue_Clicked()
        OpenScreen("frmListMostActiveByValue")
    End Sub

    Private Sub mnu_TopGainers_Clicked()
        OpenScreen("frmListTopGainers")
    End Sub

    Private Sub mnu_TopLosers_Clicked()
        OpenScreen("frmListTopLosers")
    End Sub

    Private Sub mnu_MarketMovement_Clicked()
        ShowMarketMovement(Nothing)
    End Sub

    Private Sub mnu_IndicesByQuarter_Clicked()
        OpenScreen("frmListIndicesByQuarter")
    End Sub

    Private Sub mnu_MarketDepth_Clicked()
        ShowMarketByPrice(Nothing)
    End Sub

    Private Sub mnu_DownloadTouchLineScripts_Clicked()
        OpenScreen("frmDownloadTouchLineScripts")
    End Sub

    Private Sub mnu_AllOrdersandTradeMessages_Clicked()
        OpenScreen("frmListOrderTradeMessages")
    End Sub

    Private Sub mnu_NCDEXWarehouseDetails_Clicked()
        OpenScreen("frmWareHouseNCDEX")
    End Sub

    Private Sub mnu_NMCEWarehouseDetails_Clicked()
        OpenScreen("frmWareHouseNCDEX")
    End Sub

    Private Sub mnu_OptionsCalculator_Clicked()
        OpenScreen("frmOptionAid")
    End Sub

    Private Sub mnu_ClientReport_Clicked()
        OpenScreen("frmReportsClient")
    End Sub

    Private Sub mnu_ShowTradeTicker_Clicked()
        sbarTradeTicker.Visible = Not sbarTradeTicker.Visible
    End Sub

    Private Sub mnu_FixedDepositReport_Clicked()
        OpenScreen("frmReportOtherServices")
    End Sub

    Private Sub mnu_InsuranceReport_Clicked()
        OpenScreen("frmReportOtherServices")
    End Sub

    Private Sub mnu_ListFormula_Clicked()
        OpenScreen("frmListFormula")
    End Sub

    Private Sub mnu_ArbitragePortfolio_Clicked()
        Call New Portfolio.frmPortfolio(gobjGetDataForStocks) With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_Portfolio_Clicked()
        OpenScreen("frmMypf")
    End Sub

    Private Sub mnu_PortfolioMapping_Clicked()
        Call New Portfolio.frmPortfolioMapping(gobjGetDataForStocks) With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_UploadBulkOrder_Clicked()
        OpenUploadBulkOrders(Nothing)
    End Sub

    Private Sub mnu_SpotPrice_Clicked()
        OpenScreen("Portfolio.frmListSpotPrice")
    End Sub

    Private Sub mnu_SpanMargin_Clicked()
        OpenScreen("frmSpanMarginReport")
    End Sub

    Private Sub mnu_Users_Clicked()
        OpenScreen("frmUser")
    End Sub

    Private Sub mnu_ZALVITROSurveillance_Clicked()
        OpenScreen("frmExchangeAdminReportUSE")
    End Sub

    Private Sub mnu_Securities_Clicked()
        Call New Search.frmSecurity With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_Contracts_Clicked()
        Call New Search.frmContract With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_ZALVITROContracts_Clicked()
        Call New Search.frmContractZALVITRO With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_ZALVITROCurrencyContracts_Clicked()
        Dim lobjForm As New Search.frmContractZALVITROCurrency With {.MdiParent = Me, .Exchange = EX_ZALVITRO, .Is_USECurrency = "1"}
        lobjForm.Show()
    End Sub

    Private Sub mnu_NseCurrencyContracts_Clicked()
        Dim lobjForm As New Search.frmContractNseCurrency With {.MdiParent = Me}
        lobjForm.Show()
    End Sub

    Private Sub mnu_NCDEXContracts_Clicked()
        Call New Search.frmContractNCDEX With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_NMCEContracts_Clicked()
        Call New Search.frmContractNMCE With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_MCXContracts_Clicked()
        Call New Search.frmContractMCX With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_GBOTContracts_Clicked()
        Call New Search.frmContractDGCX With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_Messages_Clicked()
        OpenScreen("frmClientMessages")
    End Sub

    Private Sub mnu_Trades_Clicked()
        OpenTradeBook(Nothing)
    End Sub

    Private Sub mnu_Orders_Clicked()
        OpenOrderList(Nothing)
    End Sub

    Private Sub mnu_Logins_Clicked()
        OpenScreen("frmListLoginInfo")
    End Sub

    Private Sub mnu_Branch_Clicked()
        OpenScreen("frmListBrokers")
    End Sub

    Private Sub mnu_IPAddress_Clicked()
        OpenScreen("frmListIPAddress")
    End Sub

    Private Sub mnu_Limits_Clicked()
        OpenRightLimits(Nothing, "")
    End Sub

    Private Sub mnu_Margins_Clicked()
        OpenScreen("frmUserMarginDetail")
    End Sub

    Private Sub mnu_UserDeposit_Clicked()
        OpenScreen("frmListUserDeposit")
    End Sub

    Private Sub mnu_NewUserDeposit_Clicked()
        OpenScreen("frmNewListUserDeposit")
    End Sub

    Private Sub mnu_AddLimits_Clicked()
        OpenScreen("frmRightsLimits")
    End Sub

    Private Sub mnu_UserLevel_Clicked()
        OpenScreen("frmUser")
    End Sub

    Private Sub mnu_UserGroupLevel_Clicked()
        OpenScreen("frmGroupUsers")
    End Sub

    Private Sub mnu_SecurityLevel_Clicked()
        Call New Search.frmSecurityGroupDetails With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_TradingRights_Clicked()
        OpenScreen("frmListTradingRights")
    End Sub

    Private Sub mnu_MarketWatchTest_Clicked()
        OpenScreen("frmListMarketWatch")
    End Sub

    Private Sub mnu_ListLoginInfo_Clicked()
        OpenScreen("frmListLoginInfo")
    End Sub

    Private Sub mnu_UserPrefExch_Clicked()
        OpenScreen("frmUserPrefExch")
    End Sub

    Private Sub mnu_SendMessages_Clicked()
        OpenScreen("frmAdminMessages")
    End Sub

    Private Sub mnu_MarginSummary_Clicked()
        OpenScreen("frmAdminMarginSummary")
    End Sub

    Private Sub mnu_TurnOverSummary_Clicked()
        OpenScreen("frmAdminTurnoverSummary")
    End Sub

    Private Sub mnu_LimitsSummary_Clicked()
        OpenScreen("frmLimitsSummary")
    End Sub

    Private Sub mnu_UserExchangeIdentifier_Clicked()
        OpenScreen("frmUserExchangeIdentifier")
    End Sub

    Private Sub mnu_EmployeeUsers_Clicked()
        OpenScreen("frmEmployeeUsers")
    End Sub

    Private Sub mnu_RolesAndActions_Clicked()
        OpenScreen("frmUserRoles")
    End Sub

    Private Sub mnu_RolesAndUsers_Clicked()
        OpenScreen("frmRoleUsers")
    End Sub

    Private Sub mnu_DownloadBankTransaction_Clicked()
        OpenScreen("frmDownloadBankTransaction")
    End Sub

    Private Sub mnu_Profiles_Clicked()
        OpenScreen("frmProfile")
    End Sub

    ''' <summary>
    ''' The list of mark to market settings, whose Add and Edit open the mark to market screen: the
    ''' list and the screen are handed each other, and the list is refreshed when the screen saves.
    ''' </summary>
    Private Sub mnu_MarkToMarket_Clicked()
        Dim lobjList As frmListMTM = CType(GetFormFromString("frmListMTM"), frmListMTM)
        If lobjList.MdiParent Is Nothing Then
            Dim lobjEditor As New frmMarkToMarket With {.ListMarkToMarket = lobjList.ctlListMarkToMarket}
            lobjList.ctlListMarkToMarket.CalledForm = lobjEditor
            lobjList.ctlListMarkToMarket.MarkToMarket = lobjEditor.MarkToMarket
            lobjList.MdiParent = Me
        End If
        lobjList.Show()
        lobjList.Activate()
    End Sub

    Private Sub mnu_DownloadDepositTransactions_Clicked()
        OpenScreen("frmDownloadDepositTransaction")
    End Sub

    Private Sub mnu_DownloadUserPayoutTransaction_Clicked()
        OpenScreen("frmDownloadUserPayoutTransaction")
    End Sub

    Private Sub mnu_AddDMATAccountNumber_Clicked()
        OpenScreen("frmAddDMatAccountNumber")
    End Sub

    Private Sub mnu_AddUserBankDetails_Clicked()
        OpenScreen("frmUserBankDetails")
    End Sub

    ''' <summary>
    ''' The order book with its status at "Unsent Orders", listed from the server; its Cancel
    ''' then cancels the chosen unsent orders.
    ''' </summary>
    Private Sub mnu_CancelUnsentOrders_Clicked()
        OpenOrderList(Nothing)
        Dim lobjBook As frmListOrders = CType(GetFormFromString("frmListOrders"), frmListOrders)
        lobjBook.cboStatus.Text = "Unsent Orders"
        lobjBook.ListOrders(True, False, "", "", "", "", "", "", Nothing)
    End Sub

    Private Sub mnu_SecurityGroupDetails_Clicked()
        Call New Search.frmSecurityGroupDetails With {.MdiParent = Me}.Show()
    End Sub

    Private Sub mnu_UserAlertDetails_Clicked()
        OpenScreen("frmListUserAlerts")
    End Sub

    Private Sub mnu_Status_Clicked()
        OpenScreen("frmStatus")
    End Sub

    Private Sub mnu_AdminReport_Clicked()
        OpenScreen("frmReportsAdmin")
    End Sub

    Private Sub mnu_UserConfigurations_Clicked()
        OpenScreen("frmListUserConfiguration")
    End Sub

    Private Sub mnu_ViewClientMasters_Clicked()
        OpenScreen("frmClientMasters")
    End Sub

    Private Sub mnu_ErrorRectification_Clicked()
        OpenScreen("frmErrorRectification")
    End Sub

    Private Sub mnu_MaintainBankAccount_Clicked()
        OpenScreen("frmBankAccount")
    End Sub

    Private Sub mnu_MaintainDPAccount_Clicked()
        OpenScreen("frmDPAccount")
    End Sub

    Private Sub mnu_DownloadDPRelease_Clicked()
        OpenScreen("frmDownloadDPRelease")
    End Sub

    Private Sub mnu_DownloadPaymentRelease_Clicked()
        OpenScreen("frmDownloadPaymentRelease")
    End Sub

    Private Sub mnu_Employee_Clicked()
        OpenScreen("frmEmployeeUsers")
    End Sub

    ''' <summary>
    ''' A transfer (not a payout) from the user's deposit, as the deposit details open it.
    ''' </summary>
    Private Sub mnu_TransferFunds_Clicked()
        Dim lobjTransfer As New frmTransferDeposit With {.TransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER}
        lobjTransfer.ShowDialog(Me)
    End Sub

    Private Sub mnu_FontColorSetting_Clicked()
        OpenUserSettings(Nothing, False)
    End Sub

    Private Sub mnu_Charts_Clicked()
        OpenChartWindow()
    End Sub

    Private Sub mnu_NewsPlus_Clicked()
        OpenNewsWindow()
    End Sub

    Private Sub mnu_SetParameters_Clicked()
        OpenUserSettings(Nothing, False)
    End Sub

    Private Sub mnu_OpenKeyMap_Clicked()
        ShowOwnedScreen(New KeyMaps.frmListShortCutKeys(gobjUtilityLoginDetails.UserId))
    End Sub

    Private Sub mnu_ChangeTransactionPassword_Clicked()
        OpenScreen("frmChangeTransPwd")
    End Sub

    Private Sub mnu_ContractMarginFile_Clicked()
        OpenScreen("frmListContractMargin")
    End Sub

    Private Sub mnu_Settings_Clicked()
        OpenUserSettings(Nothing, False)
    End Sub

    Private Sub mnu_DefaultExchange_Clicked()
        OpenUserSettings(Nothing, False)
    End Sub

    Private Sub mnu_MyHistory_Clicked()
        OpenScreen("frmReportsClient")
    End Sub

    Private Sub mnu_MyPortFolio_Clicked()
        OpenScreen("frmReportPortFolio")
    End Sub

    Private Sub mnu_MyPayOut_Clicked()
        OpenScreen("frmReportPayOut")
    End Sub

    Private Sub mnu_ELRANIXFunds_Clicked()
        OpenScreen("frmELRANIXFunds")
    End Sub

    Private Sub mnu_ELRANIXStocks_Clicked()
        OpenScreen("frmELRANIXStocks")
    End Sub

    Private Sub mnu_DownloadOrders_Clicked()
        OpenOrderList(Nothing)
    End Sub

    Private Sub mnu_DownloadTrades_Clicked()
        OpenTradeBook(Nothing)
    End Sub

    Private Sub mnu_ChangePassword_Clicked()
        OpenScreen("frmChangePwd")
    End Sub

    Private Sub mnu_ChangeAuthenticationImage_Clicked()
        OpenScreen("frmChangeAuthenticationImage")
    End Sub

    Private Sub mnu_LockTerminal_Clicked()
        LockTerminal()
    End Sub

    Private Sub mnu_UserSettings_Clicked()
        OpenUserSettings(Nothing, False)
    End Sub

    Private Sub mnu_ExchangeStatus_Clicked()
        OpenScreen("frmExchangeErrorMessages")
    End Sub

    ''' <summary>The ZALRORO summary (gobjFrmZALROROSummary, one at a time), asked of the server each time it opens.</summary>
    Private Sub mnu_ZALROROSummary_Clicked()
        If gobjFrmZALROROSummary Is Nothing OrElse gobjFrmZALROROSummary.IsDisposed Then gobjFrmZALROROSummary = New ZALRORO.frmZALROROSummary With {.MdiParent = Me}
        ShowInFront(gobjFrmZALROROSummary)
    End Sub

    Private Sub mnu_OtherServices_Clicked()
        OpenScreen("frmReportOtherServices")
    End Sub

    ''' <summary>
    ''' The delta download of the masters (the rows past the local sequence ids), its banner at the
    ''' foot of this window until the server has answered. The download starts its own task from a
    ''' task of this window's scheduler, so it runs on this window's thread, where its questions show.
    ''' </summary>
    Private Sub mnu_DownloadMasters_Clicked()
        Dim lobjBanner As New frmZALRORODeltaDownloadStatus
        gfrmZALRORODeltaStatus = lobjBanner
        lobjBanner.Location = PointToScreen(New Point(0, ClientSize.Height - lobjBanner.Height))
        lobjBanner.Show(Me)
        lobjBanner.Refresh()
        Dim lobjDownloader As New Downloads.Downloader
        lobjDownloader.SetDownloadParameters(gstrFtpMastersFileName, gstrFtpScreensFileName, gstrFtpServer, gstrFtpPath, gstrFtpUserName, gstrFtpPassword,
            gstrHttpScriptFileLocation, gobjUtilityConnParameters.PROXYPASSWORD, gobjUtilityConnParameters.PROXYUSER)
        Dim lobjThisThread As Threading.Tasks.TaskScheduler = Threading.Tasks.TaskScheduler.FromCurrentSynchronizationContext()
        Threading.Tasks.Task.Factory.StartNew(Sub() lobjDownloader.DownloadScripts(gobjGetDataForStocks, True, False, Downloads.Downloader.DOWNLOAD_TYPE.Partial),
            Threading.CancellationToken.None, Threading.Tasks.TaskCreationOptions.None, lobjThisThread) _
            .ContinueWith(Sub(t) lobjBanner.Dispose(), lobjThisThread)
    End Sub

    Private Sub mnu_DownloadUpdates_Clicked()
        Shell(IO.Path.Combine(Application.StartupPath, DOWNLOAD_APP_EXE_NAME), AppWinStyle.NormalFocus)
    End Sub

    Private Sub mnu_KeyMapping_Clicked()
        OpenKeyMappings(Nothing)
    End Sub

    ''' <summary>
    ''' A link window is made for its address and title (OpenWebReport): the user's stored links
    ''' open as the menu's link items open them.
    ''' </summary>
    Private Sub mnu_UsefullLinks_Clicked()
        Dim lobjLinks As ArrayList = ReadUsefullLinks(UsefullLinksFile)
        If lobjLinks Is Nothing Then Exit Sub
        For Each lstrLink As String In lobjLinks
            Dim larrLink() As String = lstrLink.Split("|"c)
            If larrLink.Length > 1 Then mnu_HandleUsefullMenuClicks(larrLink(0), larrLink(1))
        Next
    End Sub

    Private Sub mnu_CorporateInformation_Clicked()
        OpenScreen("frmCorporateInfo")
    End Sub

    Private Sub mnu_AddNewLink_Clicked()
        Dim lobjForm As New frmAddingUsefullLink With {.MdiParent = Me}
        AddHandler lobjForm.LinkAdded, Sub(pstrLinkName, pstrLinkURL) If ctlMenu IsNot Nothing Then ctlMenu.AddUsefullLinks(pstrLinkName, pstrLinkURL)
        lobjForm.Show()
    End Sub

    ''' <summary>
    ''' The menu hands on the links that remain, one "name|address" a line: they replace the file.
    ''' </summary>
    Private Sub mnu_RemoveSelectedLink_Clicked(ByVal lstrStringBuilder As String)
        WriteLinkToFile(UsefullLinksFile, lstrStringBuilder, False)
    End Sub

    Private Sub mnu_TileHorizontal_Clicked()
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub mnu_TileVertical_Clicked()
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub mnu_Cascade_Clicked()
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub mnu_SaveLayout_Clicked()
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Reads the layout that Save Layout stored (the one the login reads) and puts each open
    ''' window where it has that window.
    ''' </summary>
    Private Sub mnu_LoadLayout_Clicked()
        If Not GUI.FormDetails.SaveWindowsLocationAndSize Then Exit Sub
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            GUI.FormDetails.WindowsLocationAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
        Else
            GUI.FormDetails.WindowsLocationAndSize = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        End If
        For Each lobjForm As GUI.cmpForm In Me.MdiChildren.OfType(Of GUI.cmpForm)()
            lobjForm.SetFormDetails()
        Next
    End Sub

    Private Sub mnu_Help_Clicked()
        OpenScreen("frmDownloadProductHelp")
    End Sub

    Private Sub mnu_About_Clicked()
        OpenScreen("frmContactUs")
    End Sub

    Private Sub mnu_NewReleaseChanges_Clicked()
        OpenScreen("frmNewReleaseChanges")
    End Sub

    Private Sub mnu_Feedback_Clicked()
        OpenScreen("frmFeedBack")
    End Sub

    Private Sub mnu_TellAFriend_Clicked()
        OpenScreen("frmTellAFriend")
    End Sub

    Private Sub mnu_ReleaseNote_Clicked()
        OpenScreen("frmNewReleaseChanges")
    End Sub

    Private Sub mnu_OrderTradeSummary_Clicked()
        OpenScreen("frmOrdTrdSummary")
    End Sub

    Private Sub mnu_OrderExecutionSummary_Clicked()
        OpenScreen("frmOrdTrdSummary")
    End Sub

    Private Sub mnu_OFSOrderBulkModificationBook_Clicked()
        OpenScreen("frmOFSBulkOrderModificationBook")
    End Sub

    Private Sub mnu_MyPaymentsBook_Clicked()
        OpenScreen("frmListBankTransactions")
    End Sub

    Private Sub mnu_UserRiskPreferences_Clicked()
        OpenScreen("frmListRiskPreferences")
    End Sub

    Private Sub mnu_HandleUsefullMenuClicks(ByVal lstrLinkName As String, ByVal lstrUrlToOpen As String)
        OpenWebReport(lstrUrlToOpen, lstrLinkName)
    End Sub

    Private Sub mnu_HandleWindowActivate(ByVal lstrWindowName As String, ByVal lstrHeader As String)
        ActivateWindow(lstrWindowName, lstrHeader)
    End Sub

    Private Sub mnu_HideMenu_Click(ByVal Height As Integer)
        ElementHost1.Height = Height
    End Sub

    Private Sub mnu_MutualFund_Clicked()
        OpenScreen("frmMutualFundPlatform")
    End Sub

    ''' <summary>The offer for sale screen (gfrmOFS, one at a time), whose refused bids show on the message board.</summary>
    Private Sub mnu_OFS_Clicked()
        If gfrmOFS Is Nothing Then
            gfrmOFS = New frmOFS With {.MdiParent = Me}
            AddHandler gfrmOFS.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        End If
        gfrmOFS.Show()
        gfrmOFS.Activate()
    End Sub

    Private Sub mnu_ExchangeTime_Clicked()
        OpenScreen("frmExchangeTime")
    End Sub

    Private Sub mnu_SingleSingOn_Clicked()
        OpenScreen("frmSingleSignOn")
    End Sub

    ''' <summary>
    ''' Exports the active window's shown lists through the export screen: one list as its second,
    ''' which the screen then takes first; of two, the screen puts the one of ControlIndex 1 first.
    ''' </summary>
    Private Sub mnu_ExportToExcel_Clicked()
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim lobjLists As New List(Of Control)
        FindShownLists(Me.ActiveMdiChild, lobjLists)
        If lobjLists.Count = 0 Then
            ' A market watch draws its rows itself; its own Export As CSV writes them.
            If TypeOf Me.ActiveMdiChild Is frmMultiLegMW Then CType(Me.ActiveMdiChild, frmMultiLegMW).mntExportAsCSV_Click(Nothing, EventArgs.Empty)
            Exit Sub
        End If
        ExportData.frmExport.ListViewCtl2 = lobjLists(0)
        ExportData.frmExport.ListViewCtl1 = If(lobjLists.Count > 1, lobjLists(1), Nothing)
        ExportData.frmExport.UserName = gobjUtilityLoginDetails.UserLoginId
        ExportData.frmExport.FormName = Me.ActiveMdiChild.Text
        ShowOwnedScreen(New ExportData.frmExport)
    End Sub

    Private Shared Sub FindShownLists(ByVal pobjParent As Control, ByVal pobjLists As List(Of Control))
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is InheritedList.InheritedList OrElse TypeOf lobjControl Is InheritedList.InheritedVirtualListfast Then
                If lobjControl.Visible Then pobjLists.Add(lobjControl)
            Else
                FindShownLists(lobjControl, pobjLists)
            End If
        Next
    End Sub

    Private Sub mnu_DisConnect_Clicked()
        DisconnectFromServer()
    End Sub

    ''' <summary>
    ''' The exchange's chart of the scrip selected in the active market watch, as the watch's own
    ''' chart item opens it.
    ''' </summary>
    Private Sub mnu_ZALVITROCharts_Clicked()
        Dim lobjCharts As New frmZALVITROCharts With {.MdiParent = Me}
        Dim lstrKey As String = ""
        If gfrmActiveMarketWatch IsNot Nothing AndAlso Not gfrmActiveMarketWatch.IsDisposed Then lstrKey = gfrmActiveMarketWatch.ctlMarketWatchControl.GetCurrentKey
        Dim larrKey() As String = If(lstrKey, "").Split("^"c)
        If larrKey.Length >= 3 Then
            Dim lobjSecurity As Utilities.SecurityBase = TryCast(gobjUtilityScript.GetScript(larrKey(1), larrKey(0), larrKey(2)), Utilities.SecurityBase)
            If lobjSecurity IsNot Nothing Then lobjCharts.Symbol = lobjSecurity.Symbol : lobjCharts.ScripCode = CStr(lobjSecurity.Token)
        End If
        lobjCharts.Show()
        lobjCharts.OpenReport()
    End Sub

    Private Sub mnu_WelcomeLetter_Clicked()
        OpenScreen("frmReportsClient")
    End Sub

    Private Sub mnu_IndicesBoard_Clicked()
        OpenScreen("frmIndices")
        ' The board is the indices window that the index broadcast and its chart menu look for.
        gobjfrmIndices = CType(GetFormFromString("frmIndices"), frmIndices)
    End Sub

    Private Sub mnu_AuctionMbp_Clicked()
        OpenScreen("frmAuctionMBP")
    End Sub

    Private Sub mnu_ActionWatch_Clicked()
        OpenScreen("frmListMostActiveByVolume")
    End Sub

    Private Sub mnu_CorporateInfoAnalysis_Clicked()
        OpenScreen("frmCorporateAnalysis")
    End Sub

    Private Sub mnu_GappingUpToday_Clicked()
        OpenGappingList("UP", "Gapping Up Today")
    End Sub

    Private Sub mnu_GappingDownToday_Clicked()
        OpenGappingList("DOWN", "Gapping Down Today")
    End Sub

    ''' <summary>
    ''' The gapping up and down lists are one screen that posts its side: each side keeps its own window.
    ''' </summary>
    Private Sub OpenGappingList(ByVal pstrAction As String, ByVal pstrTitle As String)
        Dim lfrmList As frmListGappingUpToday = MdiChildren.OfType(Of frmListGappingUpToday).FirstOrDefault(Function(f) f.GapAction = pstrAction)
        If lfrmList Is Nothing Then lfrmList = New frmListGappingUpToday With {.GapAction = pstrAction, .MyText = pstrTitle, .MdiParent = Me}
        lfrmList.Show()
        lfrmList.Activate()
    End Sub

    Private Sub mnu_BullishBarReversal_Clicked()
        OpenScreen("frmBullish")
    End Sub

    Private Sub mnu_BearishBarReversal_Clicked()
        OpenScreen("frmBearish")
    End Sub

    Private Sub mnu_MarketStatistics_Clicked()
        OpenScreen("frmListTopGainers")
    End Sub

    Private Sub mnu_New52WeekHighLow_Clicked()
        OpenScreen("frmNew52HidhlowReport")
    End Sub

    Private Sub mnu_StockLoosingMomentum_Clicked()
        OpenScreen("frmListStocksLoosingMomentum")
    End Sub

    Private Sub mnu_StockGainingMomentum_Clicked()
        OpenScreen("frmListStocksGainingMomentum")
    End Sub

    Private Sub mnu_ApplyTheme_Clicked(ByVal lstrString As String)
        ApplyTheme(lstrString)
    End Sub

    Private Sub mnu_MultiLegOrder_Clicked()
        OpenMultiLegOrder(2, "", Nothing)
    End Sub

    Private Sub mnu_ZALVITROStarMF_Clicked()
        OpenScreen("frmStarMF")
    End Sub

    Private Sub mnu_NSE_Clicked()
        SetDefaultExchange(Constants.General.EX_NSE)
    End Sub

    Private Sub mnu_ZALVITRO_Clicked()
        SetDefaultExchange(Constants.General.EX_ZALVITRO)
    End Sub

    Private Sub mnu_NCDEX_Clicked()
        SetDefaultExchange(Constants.General.EX_NCDEX)
    End Sub

    Private Sub mnu_NMCE_Clicked()
        SetDefaultExchange(Constants.General.EX_NMCE)
    End Sub

    Private Sub mnu_MCX_Clicked()
        SetDefaultExchange(Constants.General.EX_MCX)
    End Sub

    Private Sub mnu_GBOT_Clicked()
        SetDefaultExchange("GBOT")
    End Sub

#End Region

End Class
