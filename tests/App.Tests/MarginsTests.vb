Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Margins and limits: the limits summary shows the server's one record of figures on its labels.
''' </summary>
Public Class MarginsTests

    Private Shared Sub Click(ByVal pobjForm As Form, ByVal pstrHandler As String)
        pobjForm.GetType.GetMethod(pstrHandler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pobjForm, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Refresh for a client asks for the summary (MPDETAILS N) and puts its figures on the labels:
    ''' buy intraday trades in field 3, margin used in 11, margin available in 23, MTM in 25.
    ''' </summary>
    <Fact>
    Public Sub TheLimitsSummaryShowsTheFiguresOfItsClient()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1|24500|0|9800|0|19500|0|6300|0|34200|40510|14700|25800|60100|0|34300|0|25800|0|0|0|1000000|965800|0"), lobjForm As New frmLimitsSummary
            lobjForm.Show()
            CType(lobjForm.Controls.Find("ctlBackOfficeId", True)(0), LoginBackOfficeIdControl.BackOffice).SetTxtBackOfficeId = "CLIENT1"
            Click(lobjForm, "btnRefresh_Click")
            Assert.Contains("MPDETAILS=N", lobjRequests(0))
            Assert.Equal("24500", lobjForm.Controls.Find("lblBuyIntraDayTradesDisplay", True)(0).Text)
            Assert.Equal("34200", lobjForm.Controls.Find("lblMarginUsedDisplay", True)(0).Text)
            Assert.Equal("1000000", lobjForm.Controls.Find("lblMarginAvailableDisplay", True)(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' The net position's totals come from the server's closing record, labelled Total in its
    ''' second field: buy and sell value, and the net value of the two.
    ''' </summary>
    <Fact>
    Public Sub TheNetPositionShowsTheTotalsOfTheServersClosingRecord()
        Const POSITIONS As String = "0||3|24~SELECT|USERID|Dealer Id|Client|EXCH|MKT|Token|Symbol|Series|B. Qty|B. Val|S. Qty.|S. Val|B/F Qty|C/F Qty|C/F Av Pr|CMP|P/L|M2M|Intra/CNC|Intra/CNC Flag|Unique Identifier|CMP Identifier|M2M+PL" &
            "~N|N|S|S|N|N|N|S|S|N|N|N|N|N|N|N|N|N|N|S|S|S|S|N~64|64|88|72|48|40|64|64|64|64|64|72|64|72|72|88|56|56|56|88|128|208|128|64~1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23|24" &
            "~500325|1|trader1|CLIENT1|1|1|500325|ALPHA|EQ|10|24500|4|9800|0|6|2450|2460|0|60|INTRA|N|500325^1^1^1^CLIENT1^N^1|500325^1^1|60" &
            "~500112|1|trader1|CLIENT1|1|1|500112|BETA|EQ|20|16210|0|0|0|20|810.5|810.5|0|0|INTRA|N|500112^1^1^1^CLIENT1^N^1|500112^1^1|0" &
            "~|Total||||||||30|40710|4|9800|||||0|60|||||60"
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI, lobjPositions As New frmListNetPosition
            modMDI.gfrmMDIMain = lobjMDI
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            Try
                lobjPositions.Show()
                Assert.Null(AdminTests.MessageOf(Sub() lobjPositions.RefreshForm(POSITIONS, "")))
                Assert.Equal("Net Value =30,910.00", CType(GetType(frmListNetPosition).GetProperty("sbpNetValue", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(lobjPositions), ToolStripItem).Text)
            Finally
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Mark to market opens with the list its control needs, and the user picked in its search fills
    ''' both the back office id and the login id.
    ''' </summary>
    <Fact>
    Public Sub MarkToMarketTakesTheUserPickedInItsSearch()
        LoginTests.LogIn()
        Using lobjForm As New frmMarkToMarket With {.ListMarkToMarket = New UserConfiguration.ListMarkToMarket}
            lobjForm.Show()
            Dim lobjUsers As New Collection
            lobjUsers.Add(New Search.SearchedUser With {.Id = 3, .LoginId = "dealer1", .BackOfficeId = "CLIENT3"}, "dealer1")
            GetType(UserConfiguration.MarkToMarket).GetMethod("ReceiveSelectedUser", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm.MarkToMarket, {Nothing, New Search.UserSearchEventArgs(lobjUsers)})
            Assert.Equal("CLIENT3", lobjForm.MarkToMarket.Controls.Find("txtBackOfficeID", True)(0).Text)
            Assert.Equal("dealer1", lobjForm.MarkToMarket.Controls.Find("txtLoginID", True)(0).Text)
        End Using
    End Sub

End Class
