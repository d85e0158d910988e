Imports System.Windows.Forms
Imports RecordSplitter
Imports Xunit

' The terminal's globals, singletons and settings file are shared: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LoginTests

    Private Const FIELDS As String = "UserId|LoginKeyValue|UserFirstName|UserLastName|UserBackOfficeId|UserType|AllowDownload|ZALROROAll|ZALROROSelf|Speculative|ProOrders|BrokerId|InstitutionalOrders|DownloadScripts|TransactionPassword|MTMADMIN|CategoryExchgMkt|DealerCertExpiry"

    ''' <summary>
    ''' The terminal's state after a good login of user 7, an administrator (type 3), in a session
    ''' whose exchanges are ZALVITRO (1) alone.
    ''' </summary>
    Friend Shared Function LogIn() As String
        Dim lintExchanges(7) As Integer
        lintExchanges(1) = 1
        Utilities.UtilitiesHelper.UtilityEMS.GetInstance.InitializeEMS(lintExchanges, New Integer(7, 9) {}, New Integer(7, 9, 6) {}, 9, 6, New Integer(7, 9, 3) {})
        Return frmLogin.ApplyLoginDetails(New RecordHelper("0|Login successful|1|18~" & FIELDS & "~S~1~1~7|abc123|Admin|One|BROKER|3|1|0|1|0|1|1|1|1|0|1||"))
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
    End Sub

    <Fact>
    Public Sub AFailedAnswerGivesTheServersMessage()
        Assert.Equal("Invalid Login Id or Password", frmLogin.ApplyLoginDetails(New RecordHelper("1|Invalid Login Id or Password|0")))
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
            GetType(frmMDI).GetMethod("AssignShortCuts", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
            Assert.False(lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F12)))
            Assert.True(lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F3)))
            Assert.True(lobjMDI.IsFormAlreadyOpen(GetType(frmListOrders), False, True, False))
            modMDI.gfrmMDIMain = Nothing
        End Using
    End Sub

End Class
