Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Positions, margins and limits as the screens read the server's answers: the limits summary's
''' record, the net positions' closing totals, my margins, deposit transfers, mark to market and the
''' trade modification right.
''' </summary>
Public Class MarginsTests

    Private Shared Sub Click(ByVal pobjForm As Form, ByVal pstrHandler As String)
        pobjForm.GetType.GetMethod(pstrHandler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pobjForm, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Refresh for a client asks for the summary (MPDETAILS N) and puts its figures on the labels:
    ''' buy intraday trades in field 3, margin used in 11, margin available in 23, MTM in 25. The
    ''' server stand-in's dealer1 bought only on earlier days: with Exchange ALL, none of it is
    ''' intraday, all of it is used. An open long uses its exact value: trader1's NSE USDINR 83.5 CE
    ''' (lot 1000) bought at 0.4525, 0.4550 and 0.4550 and sold at 0.4500 adds its bought less its sold
    ''' value, with Exchange ALL and with NSE / Currency, where a buy and a sell at market of NSE
    ''' EPSILON (equity) and of ZALVITRO USDINR 83.5 CE add nothing.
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
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("dealer1")))
        Using lobjForm As New frmLimitsSummary
            lobjForm.Show()
            CType(lobjForm.Controls.Find("ctlBackOfficeId", True)(0), LoginBackOfficeIdControl.BackOffice).SetTxtBackOfficeId = "CLIENT3"
            CType(lobjForm.Controls.Find("cboExchange", True)(0), ComboBox).SelectedIndex = 0
            Click(lobjForm, "btnRefresh_Click")
            Assert.Equal({"0", "634000"}, {"lblBuyIntraDayTradesDisplay", "lblMarginUsedDisplay"}.Select(Function(n) lobjForm.Controls.Find(n, True)(0).Text).ToArray)
        End Using
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
        Using lobjForm As New frmLimitsSummary
            lobjForm.Show()
            CType(lobjForm.Controls.Find("ctlBackOfficeId", True)(0), LoginBackOfficeIdControl.BackOffice).SetTxtBackOfficeId = "CLIENT1"
            ' Buy Intra Day Trades and Margin Used of the exchange and market chosen (the first items are ALL).
            Dim Figures As Func(Of String, String, Decimal()) = Function(pstrExchange, pstrMarket)
                                                                   For Each larrChoice As String() In {({"cboExchange", pstrExchange}), ({"cboMarket", pstrMarket})}
                                                                       Dim lobjBox As ComboBox = CType(lobjForm.Controls.Find(larrChoice(0), True)(0), ComboBox)
                                                                       lobjBox.SelectedIndex = Math.Max(0, lobjBox.FindStringExact(larrChoice(1)))
                                                                   Next
                                                                   Click(lobjForm, "btnRefresh_Click")
                                                                   Return {"lblBuyIntraDayTradesDisplay", "lblMarginUsedDisplay"}.Select(Function(n) CDec(lobjForm.Controls.Find(n, True)(0).Text)).ToArray
                                                               End Function
            Dim larrAll() As Decimal = Figures("", ""), larrCurrency() As Decimal = Figures("NSE", "Currency")
            For Each larrOrder As String() In {({"420002", "2", "4", "1", "0.4525"}), ({"420002", "2", "4", "1", "0.4550"}), ({"420002", "2", "4", "1", "0.4550"}), ({"420002", "2", "4", "2", "0.4500"}),
                                                ({"700101", "2", "1", "1", "0"}), ({"700101", "2", "1", "2", "0"}), ({"420004", "1", "4", "1", "0"}), ({"420004", "1", "4", "2", "0"})}
                DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {larrOrder(0), larrOrder(1), larrOrder(2), larrOrder(3), "1", larrOrder(4), "", ""})
            Next
            Assert.Equal(452.5D + 455 + 455 - 450, Figures("", "")(1) - larrAll(1))
            Assert.Equal({452.5D + 455 + 455, 452.5D + 455 + 455 - 450}, Figures("NSE", "Currency").Zip(larrCurrency, Function(a, b) a - b).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' The net position's totals come from the server's closing record, labelled Total in its
    ''' second field: buy and sell value, and the net value of the two. A currency's C/F Av Pr and
    ''' CMP on the server stand-in keep their fourth decimal.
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
            BooksTests.WithBookColumns(Sub()
                lobjPositions.Show()
                Assert.Null(AdminTests.MessageOf(Sub() lobjPositions.RefreshForm(POSITIONS, "")))
                Assert.Equal("Net Value =30,910.00", CType(GetType(frmListNetPosition).GetProperty("sbpNetValue", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(lobjPositions), ToolStripItem).Text)
                ' The server stand-in's answer, as Refresh asks it: trader1's NSE USDINR 83.5 CE (lot 1000) bought
                ' twice at 0.4525 and sold at 0.4475, its average and its CMP to their fourth decimal.
                BrokerStandIn.LogIn("trader1")
                For Each larrOrder As String() In {({"1", "0.4525"}), ({"1", "0.4525"}), ({"2", "0.4475"})}
                    DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"420002", "2", "4", larrOrder(0), "1", larrOrder(1), "", ""})
                Next
                Assert.Null(AdminTests.MessageOf(Sub() lobjPositions.RefreshForm(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("ListNetPosition", {"", ""}, {"", ""}), "")))
                Dim lobjList As InheritedList.InheritedVirtualListfast = lobjPositions.ctlInheritedList
                Dim lintRow As Integer = Enumerable.Range(0, lobjList.GetItemCount).Single(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Token")) = "420002" AndAlso lobjList.GetItemAt(i, lobjList.GetColumnIndex("Client")) = "CLIENT1")
                Dim Cell As Func(Of String, Decimal) = Function(pstrColumn) CDec(lobjList.GetItemAt(lintRow, lobjList.GetColumnIndex(pstrColumn)))
                Assert.Equal({Math.Round((Cell("B. Val") - Cell("S. Val")) / Cell("C/F Qty") / 1000, 4), 0.4475D}, {Cell("C/F Av Pr"), Cell("CMP")})
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' admin1's margin summary, opened by its item and listed by its Auto Refresh, is open while the
    ''' main window's broadcast connection is on the server stand-in: a market buy of trader1's, from
    ''' trader1's own session, changes each of trader1's two limit rows (all exchanges, and the
    ''' NSE derivative one admin1 adds) to its own row of the server's new figures without a Refresh.
    ''' </summary>
    <Fact>
    Public Sub TheAdministratorsMarginSummaryFollowsAClientsTrade()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI, lobjWeb As New Net.WebClient
            Dim lstrLimit As String = ""
            Try
                Dim lstrTraderKey As String = New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")).getFieldByName(5, "LoginKeyValue", 1)
                LoginTests.StartAs(lobjMDI, "admin1")
                lstrLimit = New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("AddRightLimit", {"USLOGINID", "USBackOfficeId", "RLUSID", "RLExchange", "RLMarket", "RLLimit", "", ""}, {"trader1", "CLIENT1", "", "1", "2", "500000", "", ""})).getFieldByName(5, "RLID", 1)
                Dim larrServer() As String = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER.Split(":"c)
                modMDI.gstrBroadcastServerIP = larrServer(0) & ":" & (CInt(larrServer(1)) + 1)
                GetType(frmMDI).GetMethod("StartTradeStream", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                GetType(frmMDI).GetMethod("mnu_MarginSummary_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Dim lobjSummary As frmAdminMarginSummary = lobjMDI.MdiChildren.OfType(Of frmAdminMarginSummary).Single
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjSummary.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                CType(lobjSummary.Controls.Find("chkAutoRefresh", True)(0), CheckBox).Checked = True
                Dim Figures As Func(Of String) = Function() String.Join(";", Enumerable.Range(0, lobjList.GetItemCount).Where(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("USERID")) = "1").Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Exchange")) & "|" & lobjList.GetItemAt(i, lobjList.GetColumnIndex("Market")) & "|" & CDec(lobjList.GetItemAt(i, lobjList.GetColumnIndex("Used"))) & "|" & CDec(lobjList.GetItemAt(i, lobjList.GetColumnIndex("Available")))))
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While Figures().Split(";"c).Length < 2 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Dim lstrBefore As String = Figures()
                lobjWeb.UploadString("http://" & Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER & "/AddOrder", "OEToken=500325&OESource=1&OEMarket=1&OEBuySellIndicator=1&OEVolume=3&OEPrice=0&LoginKey=" & lstrTraderKey)
                Dim lobjServer As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer(Constants.RmsConstants.URL_MARGIN_SUMMARY, {"USBackOfficeId", "", ""}, {"CLIENT1", "", ""}))
                Dim lstrServer As String = String.Join(";", Enumerable.Range(5, lobjServer.numberOfRecords - 5).Select(Function(r) lobjServer.getFieldByName(r, "Exchange", 1) & "|" & lobjServer.getFieldByName(r, "Market", 1) & "|" & CDec(lobjServer.getFieldByName(r, "Used", 1)) & "|" & CDec(lobjServer.getFieldByName(r, "Available", 1))))
                Assert.NotEqual(lstrBefore, lstrServer)
                ldteGiveUp = Now.AddSeconds(15)
                While Figures() <> lstrServer AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                ' The answer's rows are applied on a worker thread under the form's lock: taken, it
                ' waits for the last of them.
                SyncLock lobjSummary
                    Assert.Equal(lstrServer, Figures())
                End SyncLock
            Finally
                modMDI.GetDataFromServer("DeleteRightLimit", {"RLID", "", ""}, {lstrLimit, "", ""})
                If modMDI.gobjReceiveSocket IsNot Nothing Then modMDI.gobjReceiveSocket.Disconnect()
                modMDI.gobjReceiveSocket = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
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

    ''' <summary>
    ''' MTM Blocked Users, on the server stand-in: trader1, with the MTM cut-off flag (USFlags bit 25),
    ''' loses 15000 on its GAMMA trades worth 48000; a 50% setting does not list it, a 0.1% one does (the
    ''' value counts trader1's other ZALVITRO equity trades too, such as a placed basket's), with
    ''' the back office id, exchange, market and USID that SquareOff sends. Its next order is refused,
    ''' SquareOff closes its position, and UnBlock (the row's id) lets it trade again.
    ''' </summary>
    <Fact>
    Public Sub MtmBlockedUsersListsAUserPastItsCutOffUntilUnblocked()
        Dim lstrTrader As String = New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")).getFieldByName(5, "LoginKeyValue", 1)
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("admin1")))
        Dim lstrServer As String = "http://" & Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER & "/AddOrder"
        Dim lstrSetting As String = ""
        Using lobjWeb As New Net.WebClient, lobjForm As New FrmMTMBlockedUser
            Dim Order As Func(Of String, String, String) = Function(pstrOrder, pstrKey) lobjWeb.UploadString(lstrServer, pstrOrder & "&LoginKey=" & pstrKey)
            Dim lobjList As InheritedList.InheritedList = CType(lobjForm.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedList)
            ' The list as the answer to the last request fills it (the form's opening asks too).
            Dim List As Func(Of String, Integer) = Function(pstrHandler)
                                                       lobjList.Clear()
                                                       If pstrHandler Is Nothing Then lobjForm.Show() Else Click(lobjForm, pstrHandler)
                                                       Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                                       While lobjList.Columns.Count = 0 AndAlso Now < ldteGiveUp
                                                           Application.DoEvents()
                                                       End While
                                                       Return lobjList.Items.Count
                                                   End Function
            Try
                modMDI.GetDataFromServer("EditUser", {"USID", "USFlags", "", ""}, {"1", "33554432", "", ""})
                lstrSetting = New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("AddMTMPercentage", {"USBackOfficeId", "MTMPExchangeId", "MTMPMarketId", "MTMPCutOffPercent", "MTMPWarningCategory", "", ""}, {"CLIENT1", "1", "1", "500000", "0", "", ""})).getField(0, 1).Split(" "c)(4)
                Order("OEToken=532540&OESource=1&OEMarket=1&OEBuySellIndicator=1&OEVolume=10&OEPrice=4500", lstrTrader)
                Order("OEToken=532540&OESource=1&OEMarket=1&OEBuySellIndicator=2&OEVolume=1&OEPrice=3000", lstrTrader)
                Assert.Equal(0, List(Nothing))
                modMDI.GetDataFromServer("EditMTMPercentage", {"MTMPID", "MTMPCutOffPercent", "", ""}, {lstrSetting, "1000", "", ""})
                Assert.Equal(1, List("btnBlockedUsers_Click"))
                Dim lobjRow As ListViewItem = lobjList.Items(0)
                Assert.Equal({"CLIENT1", "ZALVITRO", "Equity", "1"}, {lobjRow.SubItems(2).Text, lobjRow.SubItems(6).Text, lobjRow.SubItems(7).Text, lobjRow.SubItems(8).Text})
                Assert.StartsWith("1|Trading is blocked", Order("OEToken=500325&OESource=1&OEMarket=1&OEBuySellIndicator=1&OEVolume=1&OEPrice=0", lstrTrader))
                lobjRow.Checked = True
                Click(lobjForm, "btnSquareOff_Click")
                Dim lobjPositions As New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("ListNetPosition", {"USID", "", ""}, {"1", "", ""}))
                Assert.Equal("0", Enumerable.Range(5, lobjPositions.numberOfRecords - 5).Where(Function(r) lobjPositions.getFieldByName(r, "Symbol", 1) = "GAMMA").Select(Function(r) lobjPositions.getFieldByName(r, "C/F Qty", 1)).Single)
                Assert.StartsWith("0|", modMDI.GetDataFromServer("DeleteMtmTradingRight", {"TRGID", "", ""}, {lobjRow.SubItems(1).Text, "", ""}))
                Assert.StartsWith("0|", Order("OEToken=532540&OESource=1&OEMarket=1&OEBuySellIndicator=1&OEVolume=1&OEPrice=3980.75", lstrTrader))
                Assert.Equal(0, List("btnBlockedUsers_Click"))
            Finally
                modMDI.GetDataFromServer("EditUser", {"USID", "USFlags", "", ""}, {"1", "0", "", ""})
                modMDI.GetDataFromServer("DeleteMTMPercentage", {"MTMPID", "", ""}, {lstrSetting, "", ""})
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The trade-wise net position lists a row a trade and takes its totals from the closing record,
    ''' labelled Total in its fourth field. On the server stand-in, a currency trade's average and
    ''' CMP keep their fourth decimal: trader1's NSE USDINR 83.5 CE bought at 0.4525.
    ''' </summary>
    <Fact>
    Public Sub TheTradeWiseNetPositionShowsTheTotalsOfTheServersClosingRecord()
        Const TRADES As String = "0||3|26~Token|Exchange|Mkt|Client|Symbol|Intra/CNC|Trd No.|B. Qty|Av B. Pr|Buy Value|S. Qty.|Av S. Pr|Sell Value|Day Net Qty|Day Net Av Pr|Day Net Value|C/F Qty|C/F Av Pr|C/F Val|CMP|Day M2M|M2M|UserId|Dealer Id|CMP Identifier|Unique Identifier" &
            "~S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S|S~64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64|64~1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23|24|25|26" &
            "~500325|1|1|CLIENT1|ALPHA|INTRA|2000000001|10|2450|24500|0||0|10|2450|24500|10|2450|24500|2460|100|100|1|trader1|500325^1^1|1" &
            "~500325|1|1|CLIENT1|ALPHA|INTRA|2000000002|0||0|4|2470|9880|-4|2470|-9880|-4|2470|-9880|2460|40|40|1|trader1|500325^1^1|2" &
            "~|||Total||||10||24500|4||9880|||14620|||||140|140||||"
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI, lobjPositions As New frmListNetPosition_TradeWise
            modMDI.gfrmMDIMain = lobjMDI
            Try
                lobjPositions.Show()
                GetType(frmListNetPosition_TradeWise).GetMethod("RefreshForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjPositions, {TRADES, ""})
                Assert.Equal(2, CType(lobjPositions.Controls.Find("ctlInheritedList_TradeWise", True)(0), InheritedList.InheritedVirtualListfast).GetItemCount)
                Assert.Equal("Sell Value =9,880.00", CType(GetType(frmListNetPosition_TradeWise).GetProperty("sbpSV", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(lobjPositions), ToolStripItem).Text)
                BrokerStandIn.LogIn("trader1")
                DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"420002", "2", "4", "1", "1", "0.4525", "", ""})
                GetType(frmListNetPosition_TradeWise).GetMethod("RefreshForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjPositions, {DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("ListTradeNetPosition", {"", ""}, {"", ""}), ""})
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjPositions.Controls.Find("ctlInheritedList_TradeWise", True)(0), InheritedList.InheritedVirtualListfast)
                Dim lintRow As Integer = Enumerable.Range(0, lobjList.GetItemCount).Last(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Token")) = "420002")
                Assert.Equal({0.4525D, 0.4525D}, {"C/F Av Pr", "CMP"}.Select(Function(c) CDec(lobjList.GetItemAt(lintRow, lobjList.GetColumnIndex(c)))).ToArray)
            Finally
                modMDI.gfrmMDIMain = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' My margins splits the server's answer into the client's deposits and the margin rows, and a
    ''' deposit's key picks the margin rows of its client.
    ''' </summary>
    <Fact>
    Public Sub MyMarginsListsTheDepositsAndTheMarginsOfTheirClient()
        Const MARGINS As String = "0||1|8~Account|Identifier|Key|Exchange|Market|Deposit|Margin Used|Free Balance~S|S|S|S|S|S|S|S~64|64|64|64|64|64|64|64~1|2|3|4|5|6|7|8" &
            "~CLIENT1|YY|CLIENT1^trader1|1|1|600000|30910|569090" &
            "~0||3|10~Key|EXCH|MKT|Symbol|Series|C/F Qty|C/F Av Pr|CMP|M2M|Margin~S|S|S|S|S|S|S|S|S|S~64|64|64|64|64|64|64|64|64|64~1|2|3|4|5|6|7|8|9|10" &
            "~CLIENT1^trader1^|1|1|ALPHA|EQ|6|2450|2450|0|14700~CLIENT1^trader1^|1|1|BETA|EQ|20|810.5|810.5|0|16210~CLIENT3^dealer1^|2|2|ALPHA|FUT|250|2440|2450|2500|610000"
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI, lobjMargins As New frmUserMarginDetail
            modMDI.gfrmMDIMain = lobjMDI
            Try
                lobjMargins.Show()
                GetType(frmUserMarginDetail).GetMethod("RefreshForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMargins, {MARGINS})
                Assert.Equal(1, CType(lobjMargins.Controls.Find("lvwDepositDetails", True)(0), ListView).Items.Count)
                GetType(frmUserMarginDetail).GetMethod("FetchMarginDetails", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMargins, {"YY", "CLIENT1^trader1"})
                Assert.Equal(2, CType(lobjMargins.Controls.Find("lvwMarginDetails", True)(0), ListView).Items.Count)
            Finally
                modMDI.gfrmMDIMain = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Transfer Funds shows the deposit's free balance and the deposits it may go to, and sends the
    ''' amount with the chosen deposit's category, exchange, market and segment.
    ''' </summary>
    <Fact>
    Public Sub TransferFundsSendsTheAmountToTheChosenDeposit()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|~549590~1|2|2|2|NSE Derivative", "0|100000 transferred to NSE Derivative|0"),
              lobjForm As New frmTransferDeposit With {.TransactionType = Constants.UserConstants.TRANSACTION_TYPE_TRANSFER}
            lobjForm.Show()
            Assert.Equal("549590", lobjForm.Controls.Find("txtMaxAmount", True)(0).Text)
            Dim lobjTo As ComboBox = CType(lobjForm.Controls.Find("cboTransferTo", True)(0), ComboBox)
            Assert.Equal("NSE Derivative", lobjTo.Items(0))
            lobjTo.SelectedIndex = 0
            lobjForm.Controls.Find("txtTransferAmount", True)(0).Text = "100000"
            AdminTests.MessageOf(Sub() Click(lobjForm, "btnTransfer_Click"))
            Assert.Contains("userdeposittransferamount=100000&userdeposittocategory=1&userdeposittoexchange=2&userdeposittomarket=2&userdeposittosegment=2", lobjRequests.Last)
        End Using
    End Sub

    ''' <summary>
    ''' Trade modification is for a user whose USFlags (record 3 of the user's details) hold bit
    ''' 0x20000000, and for no other.
    ''' </summary>
    <Fact>
    Public Sub TradeModificationNeedsTheUsersRightBit()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|~1|~USID|USLOGINID|USFlags~3|dealer1|536870912", "0|~1|~USID|USLOGINID|USFlags~1|trader1|268435456"), lobjBook As New frmListTrades
            Dim lobjCheck As MethodInfo = GetType(frmListTrades).GetMethod("CheckAuthorityOfUser", BindingFlags.Instance Or BindingFlags.NonPublic)
            Assert.True(CBool(lobjCheck.Invoke(lobjBook, Nothing)))
            Assert.False(CBool(lobjCheck.Invoke(lobjBook, Nothing)))
        End Using
    End Sub

End Class
