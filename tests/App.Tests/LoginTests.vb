Imports System.Windows.Forms
Imports RecordSplitter
Imports Xunit

Public Class LoginTests

    Private Const FIELDS As String = "UserId|LoginKeyValue|UserFirstName|UserLastName|UserBackOfficeId|UserType|AllowDownload|ZALROROAll|ZALROROSelf|Speculative|ProOrders|BrokerId|InstitutionalOrders|DownloadScripts|TransactionPassword|MTMADMIN|CategoryExchgMkt|DealerCertExpiry"

    <Fact>
    Public Sub AGoodAnswerFillsTheLoginDetailsInEnumOrder()
        Dim lstrAnswer As String = "0|Login successful|1|18~" & FIELDS & "~S~1~1~7|abc123|Admin|One|BROKER|A|1|0|1|0|1|1|1|1|0|1||"
        Assert.Equal("", frmLogin.ApplyLoginDetails(New RecordHelper(lstrAnswer)))
        Dim lobjDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        Assert.Equal(7, lobjDetails.UserId)
        Assert.Equal("abc123", lobjDetails.LoginKeyValue)
        Assert.Equal("BROKER", lobjDetails.UserBackOfficeId)
        Assert.Equal("A", lobjDetails.UserType)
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

    <Fact>
    Public Sub TheKeyMapsKeyCodeNamesModifiersAndKey()
        Assert.Equal(Keys.F3, frmMDI.ParseKeyCode("F3"))
        Assert.Equal(Keys.Shift Or Keys.F3, frmMDI.ParseKeyCode("Shift ,F3"))
        Assert.Equal(Keys.Control Or Keys.Alt Or Keys.N, frmMDI.ParseKeyCode("Control, Alt ,N"))
    End Sub

End Class
