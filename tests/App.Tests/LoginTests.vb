Imports System.Windows.Forms
Imports RecordSplitter
Imports Xunit

' The terminal's globals, singletons and settings file are shared: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LoginTests

    Friend Const FIELDS As String = "UserId|LoginKeyValue|UserFirstName|UserLastName|UserBackOfficeId|UserType|AllowDownload|ZALROROAll|ZALROROSelf|Speculative|ProOrders|BrokerId|InstitutionalOrders|DownloadScripts|TransactionPassword|MTMADMIN|CategoryExchgMkt|DealerCertExpiry"

    ''' <summary>
    ''' The program's start (MainProcess) hands what the window thread leaves unhandled to the
    ''' terminal's handler, which logs it; the tests' windows, shown without that start, do the same.
    ''' </summary>
    Shared Sub New()
        AddHandler Application.ThreadException, AddressOf modMDI.UnHandledException
    End Sub

    ''' <summary>
    ''' The terminal's state after a good login of user 7, an administrator (type 3), in a session
    ''' whose exchanges are ZALVITRO (1) alone: securities (1) on its equity market and segment (1).
    ''' </summary>
    ''' <summary>
    ''' The main window shown, for its active window, without its start (the login).
    ''' </summary>
    Friend Shared Sub ShowWithoutLogin(ByVal pobjMDI As frmMDI)
        GetType(Form).GetEvent("Load").RemoveEventHandler(pobjMDI, [Delegate].CreateDelegate(GetType(EventHandler), pobjMDI, "frmMDI_Load"))
        pobjMDI.Show()
    End Sub

    ''' <summary>
    ''' The main window's start as the program runs it: its Load asks for the login, which the
    ''' user's good login on the server stand-in answers (the dialog's input left out).
    ''' </summary>
    Friend Shared Sub StartAs(ByVal pobjMDI As frmMDI, ByVal pstrUser As String)
        modMDI.gNetPosMap.Clear()
        Using lobjTimer As New Timer With {.Interval = 50}
            AddHandler lobjTimer.Tick, Sub()
                                           For Each lobjLogin As frmLogin In Application.OpenForms.OfType(Of frmLogin)().Where(Function(f) f.Visible).ToArray()
                                               frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn(pstrUser)))
                                               lobjLogin.Hide()
                                           Next
                                       End Sub
            lobjTimer.Start()
            pobjMDI.Show()
        End Using
        ' A trader's start downloads the net positions in a hidden net position book, whose answer
        ' writes them from "Total" on: it lands before the test goes on (and ends the window).
        Dim ldteGiveUp As Date = Now.AddSeconds(10)
        While pobjMDI.MdiChildren.OfType(Of frmListNetPosition).Any AndAlso Not modMDI.gNetPosMap.ContainsKey("Total") AndAlso Now < ldteGiveUp
            Application.DoEvents()
        End While
    End Sub

    Friend Shared Function LogIn() As String
        ' The session's main window is open, as its start (frmMDI_Load) leaves it, whichever an earlier test closed.
        modMDI.gblnMDIClosing = False
        Return frmLogin.ApplyLoginDetails(New RecordHelper("0|Login successful|1|18~" & FIELDS & "~S~1~1~7|abc123|Admin|One|BROKER|3|1|0|1|0|1|1|1|1|0|1|1^1^1^1|"))
    End Function

    <Fact>
    Public Sub AGoodAnswerFillsTheLoginDetailsInEnumOrder()
        Assert.Equal("", LogIn())
        Dim lobjDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        Assert.Equal(7, lobjDetails.UserId)
        Assert.Equal("abc123", lobjDetails.LoginKeyValue)
        Assert.Equal("BROKER", lobjDetails.UserBackOfficeId)
        Assert.Equal("3", lobjDetails.UserType)
        Assert.True(lobjDetails.LoginDone)
        Assert.True(lobjDetails.InstitutionalClient)
        Assert.True(modMDI.gblnZALROROSelf)
        Assert.False(modMDI.gblnZALROROAll)
        Assert.Equal("abc123", Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.LoginKeyValue)
        ' The session's exchanges come with the answer: ZALVITRO is one of them, NSE (2) is not.
        Assert.Equal("ZALVITRO", Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeString("1"))
        Assert.Equal("", Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeString("2"))
    End Sub

    <Fact>
    Public Sub AFailedAnswerGivesTheServersMessage()
        Assert.Equal("Invalid Login Id or Password", frmLogin.ApplyLoginDetails(New RecordHelper("1|Invalid Login Id or Password|0")))
    End Sub

    ''' <summary>
    ''' A login id kept from the last login brings back the authentication image kept with it.
    ''' </summary>
    <Fact>
    Public Sub TheRetainedLoginShowsItsKeptAuthenticationImage()
        Dim lstrImage As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(modMDI.LAST_LOGGED_USER_FILE, {"trader1", lstrImage})
        Try
            Using lobjLogin As New frmLogin
                lobjLogin.Show()
                Assert.Equal("trader1", lobjLogin.Controls.Find("txtUserId", True)(0).Text)
                Assert.Equal(lstrImage, CType(lobjLogin.Controls.Find("picAuthenticationImage", True)(0), PictureBox).ImageLocation)
                modMDI.gblnMDIClosing = True
            End Using
        Finally
            IO.File.Delete(modMDI.LAST_LOGGED_USER_FILE)
            IO.File.Delete(lstrImage)
            modMDI.gblnRetainLastLoginInfo = False
            modMDI.gstr2FAFileName = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The shipped key map gives F3 to MyOrderBook_Clicked: the key opens the order book as its
    ''' menu item does, and a key the map does not name runs nothing.
    ''' </summary>
    <Fact>
    Public Sub AMappedKeyRunsTheHandlerOfItsMenuItem()
        LogIn()
        ' The user's key map is copied from the template beside the running program.
        Using lobjFolder As New RunnerFolder("KeyMap2.db"), lobjMDI As New frmMDI
            ' As the window's Load does, before the login.
            modMDI.gfrmMDIMain = lobjMDI
            GetType(frmMDI).GetMethod("AssignShortCuts", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, {True})
            Assert.False(lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F11)))
            Assert.True(lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F3)))
            Assert.True(lobjMDI.IsFormAlreadyOpen(GetType(frmListOrders), False, True, False))
            modMDI.gfrmMDIMain = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' F12 of the shipped key map opens the key mapping screen; a key assigned there to the order
    ''' book opens the order book once the screen is closed.
    ''' </summary>
    <Fact>
    Public Sub AKeyAssignedInTheKeyMappingScreenRunsItsMenuItem()
        LogIn()
        Using lobjFolder As New RunnerFolder("KeyMap2.db"), lobjMDI As New frmMDI
            modMDI.gfrmMDIMain = lobjMDI
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GetType(frmMDI).GetMethod("AssignShortCuts", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, {True})
            Assert.True(lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F12)))
            Dim lobjScreen As Form = lobjMDI.OwnedForms.Single(Function(f) TypeOf f Is KeyMaps.frmFormMaster)
            ' As the user picks the main window and its order book action, presses Ctrl+B and assigns it.
            Dim lobjForms As ListBox = CType(lobjScreen.Controls.Find("lstFormMaster", True)(0), ListBox)
            lobjForms.SelectedItem = lobjForms.Items.Cast(Of KeyMaps.FormMaster).Single(Function(f) f.Name = "frmMDI")
            Dim lobjActions As ListBox = CType(lobjScreen.Controls.Find("lstFormKeyMapping", True)(0), ListBox)
            lobjActions.SelectedItem = lobjActions.Items.Cast(Of KeyMaps.FormKeyMapping).Single(Function(m) m.MenuID = 68)
            Dim lobjNewKey As Control = lobjScreen.Controls.Find("txtNewShortcutKey", True)(0)
            lobjNewKey.Text = "Control ,B"
            lobjNewKey.Tag = Keys.Control Or Keys.B
            Dim lobjAssign As Button = CType(lobjScreen.Controls.Find("btnAssign", True)(0), Button)
            lobjAssign.Enabled = True
            lobjAssign.PerformClick()
            lobjScreen.Close()
            Assert.False(lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F3)))
            Assert.True(lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.Control Or Keys.B)))
            Assert.True(lobjMDI.IsFormAlreadyOpen(GetType(frmListOrders), False, True, False))
            modMDI.gobjKeyMapController.CloseAllDatabases()
            modMDI.gobjKeyMapController = Nothing
            modMDI.gfrmMDIMain = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' The login connects the masters database beside the program: its scrips are found through
    ''' the business logic that the screens and the chart share.
    ''' </summary>
    <Fact>
    Public Sub TheLoginConnectsTheMasters()
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & _
                        "INSERT INTO Securities VALUES (10, 'ACC', 'EQ', 'ACC LIMITED', 'INE012A01025', 500410, 22, 1, 1, 5, 5, 'ACC', 'ACC LTD', 'A', 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            LogIn()
            Assert.Equal(22L, CType(modMDI.gobjBusinessLogic.ScriptDetails.GetScript(2, 1, "ACC", "EQ"), Utilities.SecurityBase).Token)
            modMDI.DisConnectSQLLiteMasters()
        End Using
    End Sub

End Class
