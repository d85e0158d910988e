Imports System.Windows.Forms
Imports Constants
Imports Xunit

''' <summary>
''' A log out and the next login in the same terminal: nothing of the last user stays on the
''' screen, and the next user reads its own local store.
''' </summary>
Public Class LogOutNextUserTests

    Private Const ORDERS As String = "0||2|3~OEID|Symbol|Status~N|S|S~40|80|80~1|2|3~1|ALPHA|Pending~||"
    ''' <summary>A pending ZALVITRO order of ALPHA in the regular book, as the order book lists it, and the totals record.</summary>
    Private Const BOOK As String = "0||2|10~OEID|Exch|Market|OEToken|Book|Symbol|Buy/Sell|Qty|Pending Qty|Price~N|S|S|N|S|S|S|N|N|N~40|80|80|60|40|80|60|40|80|60~1|2|3|4|5|6|7|8|9|10" &
        "~1|ZALVITRO|Equity|500325|1|ALPHA|Buy|10|10|2400~|||||||10|10|"

    ''' <summary>
    ''' User 7 leaves an order book in a tab (it only hides on close), a message, and its layout
    ''' and alerts in use; after its log out the next user, 8, finds no tab and no message, and
    ''' its login reads 8's settings, layout (a book at 10, 10, 900 x 420) and alerts, not 7's.
    ''' </summary>
    <Fact>
    Public Sub TheNextUserFindsNoTabOrMessageOfTheLastAndItsOwnLayoutAndAlerts()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        If modMDI.gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
        modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
        Dim lobjLogin As Utilities.UtilitiesHelper.UtilityLoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserAlerts.db", General.DATABASE_USER_SCREEN_FIELDS & ".db"), lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), ORDERS), lobjMDI As New frmMDI
            Try
                ' User 8 saved its layout in an earlier session.
                Dim lobjStore As Finisar.SQLite.SQLiteConnection = Nothing
                UserWindowSettings.OpenTable(lobjStore, 8)
                Dim lobjSave As Finisar.SQLite.SQLiteCommand = lobjStore.CreateCommand
                lobjSave.CommandText = "INSERT INTO UserWindowSettings VALUES ('FRMLISTORDERS', 900, 420, 10, 10); INSERT INTO UserSettings VALUES ('SaveWindowLocationAndState', 'True')"
                lobjSave.ExecuteNonQuery()
                lobjStore.Close()
                ' User 7's session, its store open and its layout and alerts in use.
                UserSettings.OpenTable(modMDI.gobjSQLLiteUserScreenFieldsCon, 7)
                modMDI.gobjUserAlertController = New UserAlertsController()
                GUI.FormDetails.SaveWindowsLocationAndSize = True
                GUI.FormDetails.WindowsLocationAndSize = New Hashtable From {{"FRMLISTORDERS", New GUI.WindowLocationAndSize("FRMLISTORDERS", 300, 200, 700, 300)}}
                modMDI.gfrmMDIMain = lobjMDI
                modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
                GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
                LoginTests.ShowWithoutLogin(lobjMDI)
                Dim lobjBook As New frmListOrders With {.MdiParent = lobjMDI}
                lobjBook.Show()
                ' Until the book has listed the server's order: no answer comes after the log out.
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjList.GetItemCount = 0 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Dim lobjOrderWindow As New GUI.cmpForm With {.Name = "frmDeptOrderEntryPanel"}
                lobjMDI.AddOwnedForm(lobjOrderWindow)
                lobjOrderWindow.Show()
                lobjMDI.AddMessageToMessageBoard("Order Submitted")
                Dim lobjTabs As TabControl = CType(lobjMDI.Controls.Find("TabMenu", True)(0), TabControl)
                Assert.Equal("Order Book - GLOBAL", lobjTabs.TabPages(0).Text.Trim)
                lobjLogin.LoginDone = False
                lobjMDI.LogOut(LogOutType.LogOutExit, "", False)
                Assert.Equal(0, lobjTabs.TabCount)
                Assert.Equal("", lobjMDI.Controls.Find("txtBroadcast", True)(0).Text)
                ' The next user's login.
                lobjLogin.UserId = 8
                modMDI.GetUserSettings()
                Dim lobjLayout As GUI.WindowLocationAndSize = CType(GUI.FormDetails.WindowsLocationAndSize("FRMLISTORDERS"), GUI.WindowLocationAndSize)
                Assert.Equal(New Drawing.Rectangle(10, 10, 900, 420), New Drawing.Rectangle(lobjLayout.Location, lobjLayout.Size))
                Assert.True(IO.File.Exists(IO.Path.Combine(Application.StartupPath, "8", General.DATABASE_USER_ALERTS & ".db")))
            Finally
                lobjLogin.UserId = 7
                If modMDI.gobjUserAlertController IsNot Nothing Then modMDI.gobjUserAlertController.StopBroadcastPump = True
                modMDI.gobjUserAlertController = Nothing
                modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
                modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
                GUI.FormDetails.SaveWindowsLocationAndSize = False
                GUI.FormDetails.WindowsLocationAndSize = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gblnMDIClosing = False
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The log out of a main window shown without its start, the session not told (no server here).
    ''' </summary>
    Private Shared Sub LogOut(ByVal pobjMDI As frmMDI)
        Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.LoginDone = False
        pobjMDI.LogOut(LogOutType.LogOutExit, "", False)
    End Sub

    ''' <summary>
    ''' Top Gainers maximized, Most Active by Value maximized and closed, Gapping Up Today closed
    ''' (it only hides in its tab), Gapping Down Today open: the log out goes on to its end, with no
    ''' page left.
    ''' </summary>
    <Fact>
    Public Sub ALogOutAfterScreensMaximizedAndClosedGoesThrough()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, "0|0"), lobjMDI As New frmMDI
            modMDI.gfrmMDIMain = lobjMDI
            LoginTests.ShowWithoutLogin(lobjMDI)
            Try
                Dim lobjMenu As Action(Of String) = Sub(pstrItem) GetType(frmMDI).GetMethod("mnu_" & pstrItem & "_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                lobjMenu("TopGainers")
                lobjMDI.ActiveMdiChild.WindowState = FormWindowState.Maximized
                lobjMenu("MostActiveByValue")
                lobjMDI.ActiveMdiChild.WindowState = FormWindowState.Maximized
                lobjMDI.ActiveMdiChild.Close()
                lobjMenu("GappingUpToday")
                lobjMDI.ActiveMdiChild.Close()
                lobjMenu("GappingDownToday")
                ' Until the four lists have their answers, which come on threads of their own.
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjRequests.Count < 4 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Threading.Thread.Sleep(500)
                Dim lobjTabs As TabControl = CType(lobjMDI.Controls.Find("TabMenu", True)(0), TabControl)
                LogOut(lobjMDI)
                Assert.Equal(0, lobjTabs.TabCount)
                Assert.True(modMDI.gblnMDIClosing)
            Finally
                modMDI.gfrmMDIMain = Nothing
                modMDI.gblnMDIClosing = False
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Modify in the order book opens the order in a window that the book owns; the log out
    ''' disposes the book and that window with it: after it, F1 and the book's Modify open an
    ''' order window again.
    ''' </summary>
    <Fact>
    Public Sub OrderWindowsOpenAfterALogOutThatFollowsAModifyFromTheBook()
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), BOOK), lobjMDI As New frmMDI
            ScripChoicesTests.LogInOnMasters("1^1^1^1")
            modMDI.gblnZALROROSelf = False
            modMDI.UpdateOrderSettings()
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(1, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            modMDI.gfrmMDIMain = lobjMDI
            LoginTests.ShowWithoutLogin(lobjMDI)
            Try
                Dim lobjBook As New frmListOrders With {.MdiParent = lobjMDI}
                lobjBook.Show()
                lobjBook.RefreshForm(BOOK, "")
                lobjBook.EditOrder()
                Assert.True(modMDI.gfrmFloatingOrder.Visible)
                Assert.Same(lobjBook, modMDI.gfrmFloatingOrder.Owner)
                LogOut(lobjMDI)
                ' F1 opens a new buy, not the window left with the modification.
                lobjMDI.CMBuyOrder(Nothing)
                Assert.True(modMDI.gfrmFloatingOrder.Visible)
                Assert.NotEqual(2, CType(modMDI.gfrmFloatingOrder.Controls.Find("ctlBuySellControl", True)(0), OrderEntry.BuySellControl).GetOrdersInfo()(0).Mode)
                modMDI.gfrmFloatingOrder.Hide()
                lobjBook = New frmListOrders With {.MdiParent = lobjMDI}
                lobjBook.Show()
                lobjBook.RefreshForm(BOOK, "")
                lobjBook.EditOrder()
                Assert.True(modMDI.gfrmFloatingOrder.Visible)
                Assert.Same(lobjBook, modMDI.gfrmFloatingOrder.Owner)
            Finally
                For Each lobjOwned As Form In lobjMDI.OwnedForms
                    lobjOwned.Dispose()
                Next
                modMDI.gfrmFloatingOrder = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gblnMDIClosing = False
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Connection Settings saved from the login after a log out set the lock's interval: no lock
    ''' comes while nobody is logged in.
    ''' </summary>
    <Fact>
    Public Sub NoLockComesWhileNobodyIsLoggedIn()
        LoginTests.LogIn()
        Dim llngInterval As Long = modMDI.glngLockInterval
        Dim lintLocks As Integer = 0
        Dim lobjTimer As New Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lobjLock As frmLockTerminal In Application.OpenForms.OfType(Of frmLockTerminal)().ToList
                                           lintLocks += 1
                                           lobjLock.CloseExpilitly()
                                       Next
                                   End Sub
        Using lobjMDI As New frmMDI
            modMDI.gfrmMDIMain = lobjMDI
            LoginTests.ShowWithoutLogin(lobjMDI)
            Try
                Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.LoginDone = False
                modMDI.glngLockInterval = 200
                lobjMDI.SetLockTerminal()
                lobjTimer.Start()
                Dim ldteUntil As Date = Now.AddSeconds(1)
                While Now < ldteUntil
                    Application.DoEvents()
                End While
                Assert.Equal(0, lintLocks)
            Finally
                lobjTimer.Stop()
                modMDI.glngLockInterval = llngInterval
                modMDI.gfrmMDIMain = Nothing
                modMDI.gblnMDIClosing = False
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' With a lock time of a second, a key or a click every 300 ms keeps the terminal unlocked; it
    ''' locks a second after the last.
    ''' </summary>
    <Fact>
    Public Sub KeysAndClicksKeepTheTerminalUnlockedAndItLocksTheLockTimeAfterTheLast()
        Dim llngInterval As Long = modMDI.glngLockInterval
        Dim lintLocks As Integer = 0
        Dim ldteLocked As Date
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI, lobjTimer As New Timer With {.Interval = 50}
            AddHandler lobjTimer.Tick, Sub()
                                           For Each lobjLock As frmLockTerminal In Application.OpenForms.OfType(Of frmLockTerminal)().Where(Function(f) f.Visible).ToList
                                               If lintLocks = 0 Then ldteLocked = Now
                                               lintLocks += 1
                                               lobjLock.CloseExpilitly()
                                           Next
                                       End Sub
            Try
                LoginTests.StartAs(lobjMDI, "trader1")
                modMDI.glngLockInterval = 1000
                lobjMDI.SetLockTerminal()
                lobjTimer.Start()
                ' A key and a click in turn, queued as Mono's window system queues them (WM_KEYDOWN, WM_LBUTTONDOWN).
                Dim lobjMsg As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Msg")
                Dim lobjPost As Reflection.MethodInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(IntPtr), lobjMsg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
                Dim lintInput As Integer = 0
                Dim ldteUntil As Date = Now.AddSeconds(2.5)
                While Now < ldteUntil
                    lintInput += 1
                    lobjPost.Invoke(Nothing, {lobjMDI.Handle, [Enum].ToObject(lobjMsg, If(lintInput Mod 2 = 0, &H100, &H201)), CType(Keys.Scroll, IntPtr), IntPtr.Zero})
                    Dim ldteNext As Date = Now.AddMilliseconds(300)
                    While Now < ldteNext
                        Application.DoEvents()
                    End While
                End While
                Assert.Equal(0, lintLocks)
                Dim ldteLast As Date = Now
                While lintLocks = 0 AndAlso Now < ldteLast.AddSeconds(3)
                    Application.DoEvents()
                End While
                Assert.InRange((ldteLocked - ldteLast).TotalMilliseconds, 500, 1500)
            Finally
                lobjTimer.Stop()
                modMDI.glngLockInterval = llngInterval
                Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance.LoginDone = False
                lobjMDI.SetLockTerminal()
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The log out forgets the last user's transaction password: the next login's first order asks
    ''' for its own, and with the prompt closed it is not sent.
    ''' </summary>
    <Fact>
    Public Sub TheNextLoginsFirstOrderAsksForItsTransactionPassword()
        LoginTests.LogIn()
        modMDI.gstrTransactionPwd = "trader1trans"
        Dim lintPrompts As Integer = 0
        Dim lobjTimer As New Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lobjPrompt As frmLockTerminal In Application.OpenForms.OfType(Of frmLockTerminal)().ToList
                                           lintPrompts += 1
                                           lobjPrompt.Close()
                                       Next
                                   End Sub
        Using lobjMDI As New frmMDI
            modMDI.gfrmMDIMain = lobjMDI
            LoginTests.ShowWithoutLogin(lobjMDI)
            Try
                LogOut(lobjMDI)
                lobjTimer.Start()
                Assert.False(New OrderEntry.CashOrderEntry().ValidateTransactionPwd())
                Assert.Equal(1, lintPrompts)
            Finally
                lobjTimer.Stop()
                modMDI.gfrmMDIMain = Nothing
                modMDI.gblnMDIClosing = False
            End Try
        End Using
    End Sub

End Class
