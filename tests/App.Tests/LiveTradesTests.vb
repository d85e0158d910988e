Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Trades that reach the open books by themselves, through the main window's broadcast connection.
''' </summary>
Public Class LiveTradesTests

    ''' <summary>
    ''' Trade stream lines (as the server stand-in's broadcast connection sends them: the trade's id
    ''' at 2, exchange id 3, its number at 8, quantity 9, price in paise 10, order number 11, side 41
    ''' (1 buy), value 43, lot 44) come to the main window while the trade book is open and not
    ''' listed: the first lists the server's book (that trade), the second is listed after it,
    ''' without a Refresh, as the server's list shows a trade (exchange's name, price in rupees,
    ''' BUY), and counted as a buy.
    ''' </summary>
    <Fact>
    Public Sub ATradeOfTheStreamIsListedInTheOpenTradeBook()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Const TRADES As String = "0||2|12~TRID|Trd No.|Ord. No|Exch|Market|Symbol|Inst Type|Buy/Sell|Qty|Price|Value|MarketLot~N|S|S|S|S|S|S|S|N|N|N|N~40|80|80|80|80|80|60|60|40|60|60|40~1|2|3|4|5|6|7|8|9|10|11|12" &
            "~1|2000000001|1000000001|ZALVITRO|Equity|ALPHA|EQUITY|BUY|1|2450|2450|1~||||||||1||2450|"
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), TRADES), lobjMDI As New frmMDI, lobjBook As New frmListTrades
            BooksTests.WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                GetType(frmMDI).GetField("mobjTradeTickerController", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lobjMDI, New TradeTickerController(Nothing))
                lobjBook.Show()
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Dim larrTrade() As String = Enumerable.Repeat("", 46).ToArray
                larrTrade(0) = "52" : larrTrade(1) = "2222" : larrTrade(3) = "1" : larrTrade(4) = "1" : larrTrade(5) = "500325" : larrTrade(31) = "7" : larrTrade(32) = "CLIENT1" : larrTrade(36) = "ALPHA" : larrTrade(41) = "1" : larrTrade(44) = "1"
                For Each larrValues As String() In {New String() {"1", "2000000001", "1", "245000", "1000000001", "2450"}, New String() {"2", "2000000002", "7", "246045", "1000000002", "17223.15"}}
                    For lintField As Integer = 0 To 5
                        larrTrade({2, 8, 9, 10, 11, 43}(lintField)) = larrValues(lintField)
                    Next
                    GetType(frmMDI).GetMethod("BroadcastServerMessageReceived", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {String.Join("|", larrTrade)})
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    While lobjList.GetItemCount < CInt(larrValues(0)) AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                Next
                Assert.Equal(2, lobjList.GetItemCount)
                Dim lobjNew As Object = Enumerable.Range(0, 2).Select(Function(i) lobjList.GetModelObject(i)).Single(Function(o) lobjList.GetValueOfObjectAt(o, lobjList.GetColumnIndex("TRID")) = "2")
                Assert.Equal({"2000000002", "1000000002", "ZALVITRO", "BUY", "7", "2460.45", "17223.15", "TBQ=8"}, {"Trd No.", "Ord. No", "Exch", "Buy/Sell", "Qty", "Price", "Value"}.Select(Function(c) lobjList.GetValueOfObjectAt(lobjNew, lobjList.GetColumnIndex(c))).Concat({lobjBook.sbarTotalBuy.Text}).ToArray)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' A net position line (82, as the server stand-in's broadcast connection sends it before the
    ''' trade: user 4, client 5, token 7, segment 8, intraday buy quantity and value 17 and 18, in
    ''' 1/10000 of a rupee) comes to the main window while the net position lists that position:
    ''' its row shows the new quantity and value without a Refresh, and stays one row.
    ''' </summary>
    <Fact>
    Public Sub ANetPositionOfTheStreamChangesTheOpenNetPositionsRow()
        Const POSITIONS As String = "0||2|23~SELECT|USERID|Dealer Id|Client|EXCH|MKT|Token|Symbol|Series|B. Qty|B. Val|S. Qty.|S. Val|B/F Qty|C/F Qty|C/F Av Pr|CMP|P/L|M2M|Intra/CNC|Intra/CNC Flag|Unique Identifier|CMP Identifier" &
            "~N|N|S|S|N|N|N|S|S|N|N|N|N|N|N|N|N|N|N|S|S|S|S~64|64|88|72|48|40|64|64|64|64|64|72|64|72|72|88|56|56|56|88|128|208|128~1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23" &
            "~600011|7|trader1|BROKER|1|2|600011|ALPHA|FUT|3|7350|0|0|0|3|2450|2450|0|0|INTRA|N|600011^1^2^2^7^N^trader1|600011^1^2~|||||||||3|7350|0|0|||||0|0||||"
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        ' A trader's net position lists nothing as it loads (an administrator's asks the server then).
        modMDI.gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI, lobjPositions As New frmListNetPosition
            BooksTests.WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                lobjPositions.Show()
                lobjPositions.RefreshForm(POSITIONS, "")
                Dim larrPosition() As String = Enumerable.Repeat("0", 76).ToArray
                larrPosition(0) = "82" : larrPosition(3) = "1" : larrPosition(4) = "7" : larrPosition(5) = "BROKER" : larrPosition(6) = "2" : larrPosition(7) = "600011" : larrPosition(8) = "2" : larrPosition(47) = "2"
                larrPosition(17) = "5" : larrPosition(18) = "122500000" : larrPosition(49) = "ALPHA" : larrPosition(54) = "1" : larrPosition(58) = "trader1"
                GetType(frmMDI).GetMethod("BroadcastServerMessageReceived", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {String.Join("|", larrPosition)})
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjPositions.Controls.Find("ctlInheritedList_NetPosition", True)(0), InheritedList.InheritedVirtualListfast)
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjList.GetItemAt(0, lobjList.GetColumnIndex("B. Qty")) <> "5" AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Assert.Equal({"1", "5", "12250", "5"}, {CStr(lobjList.GetItemCount), lobjList.GetItemAt(0, lobjList.GetColumnIndex("B. Qty")), lobjList.GetItemAt(0, lobjList.GetColumnIndex("B. Val")), lobjList.GetItemAt(0, lobjList.GetColumnIndex("C/F Qty"))})
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' A net position line of a position that was 100 short at the start of the day (sold at 100)
    ''' whose sells now count 150 (50 more at 120) against 20 bought at 110: today's P/L (field 74)
    ''' matches today's sells only, (120 - 110) * 20.
    ''' </summary>
    <Fact>
    Public Sub ANetPositionLineOfAShortStartOfDayMatchesTodaysSellsOnly()
        LoginTests.LogIn()
        ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt("7", "1", "1", "600099", 0, 0, 100000000, 100, "trader1", "N")
        Dim larrPosition() As String = Enumerable.Repeat("0", 76).ToArray
        larrPosition(0) = "82" : larrPosition(3) = "1" : larrPosition(4) = "7" : larrPosition(6) = "1" : larrPosition(7) = "600099" : larrPosition(8) = "2" : larrPosition(47) = "1"
        larrPosition(17) = "20" : larrPosition(18) = "22000000" : larrPosition(19) = "150" : larrPosition(20) = "160000000" : larrPosition(54) = "1" : larrPosition(58) = "trader1"
        Dim lintRecords As Short = 0
        Using lobjPositions As New frmListNetPosition
            Assert.Equal(200, CDbl(lobjPositions.ReCalculateValues(String.Join("|", larrPosition), False, lintRecords).getField(0, 74)))
        End Using
    End Sub

    ''' <summary>
    ''' self1's My Home, its net position and trade book in the layout, is open while the main
    ''' window's broadcast connection is on the server stand-in: a trade of the user's (an order at
    ''' market) is fetched into the local store (on the SQL Server Express stand-in) and listed in
    ''' the page's trade book once, as it is stored, with no second row made from the trade stream's
    ''' line; the page's Refresh lists the equity ALPHA's position from the store once, with the
    ''' server's buy quantity and value.
    ''' </summary>
    <Fact>
    Public Sub ASelfUsersTradeIsListedOnceInMyHomesTradeBook()
        WithSelfTradeStream(Sub(lobjMDI)
                                Dim lstrFolder As String = IO.Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId))
                                IO.Directory.CreateDirectory(lstrFolder)
                                IO.File.WriteAllLines(IO.Path.Combine(lstrFolder, "MyHomePageFormsSeq.txt"), {"", "Net Position,Trade Book,,,"})
                                lobjMDI.OpenScreen("frmMasters")
                                Dim lobjPage As frmMasters = lobjMDI.MdiChildren.OfType(Of frmMasters).Single
                                Dim lobjBook As frmListTrades = CType(lobjPage.Controls.Find("frmListTrades", True).Single, frmListTrades)
                                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                                Dim lobjAnswer As New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "2", "0", "", ""}))
                                Dim lstrOrderNumber As String = lobjAnswer.getFieldByName(5, "OEOrderNumber", 1)
                                Dim Rows As Func(Of Integer) = Function() Enumerable.Range(0, lobjList.GetItemCount).Count(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ord. No")) = lstrOrderNumber)
                                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                While Rows() = 0 AndAlso Now < ldteGiveUp
                                    Application.DoEvents()
                                End While
                                ' The trade stream's line comes to the page with the download's relisting.
                                WaitForTheTickersTrade(lobjMDI)
                                Assert.Equal(1, Rows())
                                Dim lstrExpected As String = ServersAlphaPosition()
                                CType(lobjPage.Controls.Find("btnRefresh", True).Single, Button).PerformClick()
                                Assert.Equal({lstrExpected}, AlphaPositions(CType(lobjPage.Controls.Find("frmListNetPosition", True).Single, frmListNetPosition).ctlInheritedList))
                            End Sub)
    End Sub

    ''' <summary>
    ''' self1's pending orders, fetched into the local store as the order stream announces them, are
    ''' listed in My Home's order book, which lists the page's account from the rows it keeps in memory.
    ''' </summary>
    <Fact>
    Public Sub ASelfUsersPendingOrdersAreListedInMyHomesOrderBook()
        WithSelfTradeStream(Sub(lobjMDI)
                                Dim lobjNumbers As New List(Of String), lobjOrder As RecordSplitter.RecordHelper = Nothing
                                For Each lstrPrice As String In {"1000", "1100"}
                                    lobjOrder = New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "2", lstrPrice, "", ""}))
                                    lobjNumbers.Add(lobjOrder.getFieldByName(5, "OEOrderNumber", 1))
                                Next
                                WaitUntilStored(CLng(lobjOrder.getFieldByName(5, "OEID", 1)))
                                Dim lstrFolder As String = IO.Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId))
                                IO.Directory.CreateDirectory(lstrFolder)
                                IO.File.WriteAllLines(IO.Path.Combine(lstrFolder, "MyHomePageFormsSeq.txt"), {"", ",,Order Book,,"})
                                lobjMDI.OpenScreen("frmMasters")
                                Dim lobjBook As frmListOrders = CType(lobjMDI.MdiChildren.OfType(Of frmMasters).Single.Controls.Find("frmListOrders", True).Single, frmListOrders)
                                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                                Dim lobjListed = Enumerable.Range(0, lobjList.GetItemCount).Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ex. Order No")))
                                Assert.Empty(lobjNumbers.Except(lobjListed))
                            End Sub)
    End Sub

    ''' <summary>
    ''' self1's net position, opened by its key, is open on the broadcast connection: after a market
    ''' buy of 3 ALPHA the margin positions are fetched into the local store and the book lists the
    ''' equity ALPHA once, with the buy quantity and value of the server's net position, under its
    ''' drawn column names (in the order of the user's netpositioncollist.txt), and its status bar
    ''' counts the rows and sums their buy quantity; a market watch line's price of ALPHA (61: exchange
    ''' 2, market 3, token 4, last price 8) is its CMP, with C/F Av Pr the bought value over the
    ''' quantity and M2M (CMP - C/F Av Pr) x C/F Qty less P/L, in rupees. Its Net MTM+PL is the sum
    ''' of its rows' M2M and P/L, and with Refresh MTM on it follows a depth line of ALPHA.
    ''' </summary>
    <Fact>
    Public Sub ASelfUsersTradeIsListedInItsNetPosition()
        WithSelfTradeStream(Sub(lobjMDI)
                                Try
                                    IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId)))
                                    lobjMDI.OpenScreen("frmListNetPosition")
                                    Dim lobjList As InheritedList.InheritedVirtualListfast = lobjMDI.MdiChildren.OfType(Of frmListNetPosition).Single.ctlInheritedList
                                    GetType(frmMDI).GetMethod("RouteDirectBroadcastMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {"61|09:15:30|1|1|500325|||1200|2460.50" & New String("|"c, 27)})
                                    modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "3", "0", "", ""})
                                    Dim lstrExpected As String = ServersAlphaPosition()
                                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                    While Not AlphaPositions(lobjList).Contains(lstrExpected) AndAlso Now < ldteGiveUp
                                        Application.DoEvents()
                                    End While
                                    Assert.Equal({lstrExpected}, AlphaPositions(lobjList))
                                    Dim lintRow As Integer = Enumerable.Range(0, lobjList.GetItemCount).Single(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Symbol")) = "ALPHA" AndAlso lobjList.GetItemAt(i, lobjList.GetColumnIndex("MKT")) = "1")
                                    Dim Cell As Func(Of String, Double) = Function(pstrColumn) CDbl(lobjList.GetItemAt(lintRow, lobjList.GetColumnIndex(pstrColumn)))
                                    Assert.Equal({2460.5, Math.Round(Cell("B. Val") / Cell("B. Qty"), 2), Math.Round((2460.5 - Cell("C/F Av Pr")) * Cell("C/F Qty") - Cell("P/L"), 2)}, {Cell("CMP"), Math.Round(Cell("C/F Av Pr"), 2), Cell("M2M")})
                                    Assert.True(AdminTests.DrawsItsColumnNames(lobjList))
                                    Dim lobjStrip As StatusStrip = CType(lobjMDI.MdiChildren.OfType(Of frmListNetPosition).Single.Controls.Find("sbarStatusStrip", True)(0), StatusStrip)
                                    Dim ldblBought As Double = Enumerable.Range(0, lobjList.GetItemCount).Sum(Function(i) CDbl(lobjList.GetItemAt(i, lobjList.GetColumnIndex("B. Qty"))))
                                    Assert.Equal({"Tot. Recs. =" & lobjList.GetItemCount, "Buy Qty =" & ldblBought}, {lobjStrip.Items("sbarTotal").Text, lobjStrip.Items("sbpBQ").Text})
                                    Dim NetMTMPL As Func(Of String) = Function() "Net MTM+PL = " & FormatNumber(Enumerable.Range(0, lobjList.GetItemCount).Sum(Function(i) CDbl(lobjList.GetItemAt(i, lobjList.GetColumnIndex("M2M"))) + CDbl(lobjList.GetItemAt(i, lobjList.GetColumnIndex("P/L")))), 2)
                                    Assert.Equal(NetMTMPL(), lobjStrip.Items("sbpNetMTM").Text)
                                    ' Turned on only now: on at a refresh, the list would ask the server's feed for ALPHA's depth, whose moves could come before the lines above are read.
                                    modMDI.gblnRefreshMTM = True
                                    GetType(frmMDI).GetMethod("RouteDirectBroadcastMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {"60|09:15:31|1|1|500325||500325|1200|2475.00" & New String("|"c, 48)})
                                    OFSTests.WaitFor(Function() Cell("CMP") = 2475)
                                    Application.DoEvents()
                                    Assert.Equal(NetMTMPL(), lobjStrip.Items("sbpNetMTM").Text)
                                Finally
                                    modMDI.gblnRefreshMTM = False
                                End Try
                            End Sub)
    End Sub

    ''' <summary>
    ''' self1's positions are in the local store (its trade's margin positions fetched there) when
    ''' the login ends: F6, first shown after it, lists them, the equity ALPHA once with the server's
    ''' buy quantity and value, under its drawn column names, with no Refresh.
    ''' </summary>
    <Fact>
    Public Sub ASelfUsersNetPositionListsItsStoredPositionsWhenFirstShownAfterTheLogin()
        WithSelfTradeStream(Sub(lobjMDI)
                                IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId)))
                                modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "3", "0", "", ""})
                                modMDI.DownloadZALROROMarginPositions()
                                ' The trade stream's line of the trade is spent before the login's end.
                                WaitForTheTickersTrade(lobjMDI)
                                GetType(frmMDI).GetMethod("DownloadNetPositions", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                                lobjMDI.OpenScreen("frmListNetPosition")
                                Dim lobjList As InheritedList.InheritedVirtualListfast = lobjMDI.MdiChildren.OfType(Of frmListNetPosition).Single.ctlInheritedList
                                Assert.Equal({ServersAlphaPosition()}, AlphaPositions(lobjList))
                                Assert.True(AdminTests.DrawsItsColumnNames(lobjList))
                            End Sub)
    End Sub

    ''' <summary>
    ''' The server sends the session's orders and trades from the moment it has read the broadcast
    ''' connection's heartbeat: a depth asked for on the connection comes back from then on.
    ''' </summary>
    Friend Shared Sub WaitUntilTheTradeStreamServes()
        Dim lblnServed As Boolean
        Dim Served As SocketConnection.SocketHelper.MessageReceivedEventHandler = Sub(pstrLine) lblnServed = True
        Dim lstrDepth As String = "|" & modMDI.gobjUtilityLoginDetails.UserId & "|" & Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.LoginKeyValue & "|500325^1^1~"
        AddHandler modMDI.gobjReceiveSocket.MessageReceived, Served
        modMDI.gobjReceiveSocket.send("OPENMBP" & lstrDepth, True)
        OFSTests.WaitFor(Function() lblnServed)
        modMDI.gobjReceiveSocket.send("CLOSEMBP" & lstrDepth, True)
        RemoveHandler modMDI.gobjReceiveSocket.MessageReceived, Served
    End Sub

    ''' <summary>
    ''' self1 logged in, with the masters beside the program (which the login connects; My Home's
    ''' symbols come from them) and its local store on the SQL Server Express stand-in, and the main
    ''' window shown with its broadcast connection on the server stand-in; closes all after.
    ''' </summary>
    Friend Shared Sub WithSelfTradeStream(ByVal pobjAction As Action(Of frmMDI))
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql"))
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("self1")))
            modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            modMDI.OpenSQLExpressConnections()
            SelfBooksTests.StoreCurrencyContract()
            BooksTests.WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                Dim larrServer() As String = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER.Split(":"c)
                modMDI.gstrBroadcastServerIP = larrServer(0) & ":" & (CInt(larrServer(1)) + 1)
                GetType(frmMDI).GetMethod("StartTradeStream", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Try
                    WaitUntilTheTradeStreamServes()
                    pobjAction(lobjMDI)
                Finally
                    OrderEntryTests.EndSQLExpressSession()
                    modMDI.gobjReceiveSocket.Disconnect()
                    modMDI.gobjReceiveSocket = Nothing
                    For Each lobjChild As Form In lobjMDI.MdiChildren
                        lobjChild.Close()
                        lobjChild.Dispose()
                    Next
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Waits, 10 s at most, until the local store holds the user's orders up to OEID plngId, as the
    ''' order stream's lines have them fetched there.
    ''' </summary>
    Friend Shared Sub WaitUntilStored(ByVal plngId As Long)
        OFSTests.WaitFor(Function()
                             SyncLock modMDI.gobjTransactionConn
                                 Return ZALRORO.Order.GetMAXId(modMDI.gobjTransactionConn) >= plngId
                             End SyncLock
                         End Function)
    End Sub

    ''' <summary>
    ''' Waits, 10 s at most, until the main window's trade stream has spent a trade's line: its trade
    ''' ticker shows the trade, after the line's downloads and the books' relisting.
    ''' </summary>
    Private Shared Sub WaitForTheTickersTrade(ByVal pobjMDI As frmMDI)
        Dim lobjTicker As StatusStrip = CType(pobjMDI.Controls("sbarTradeTicker"), StatusStrip)
        OFSTests.WaitFor(Function() lobjTicker.Items.Count > 0)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The equity ALPHA's buy quantity and value in the server's net position, as "quantity|value".
    ''' </summary>
    Private Shared Function ServersAlphaPosition() As String
        Dim lobjServer As New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("ListNetPosition", {"", ""}, {"", ""}))
        Dim lintRow As Integer = Enumerable.Range(5, lobjServer.numberOfRecords - 5).Single(Function(r) lobjServer.getFieldByName(r, "Symbol", 1) = "ALPHA" AndAlso lobjServer.getFieldByName(r, "MKT", 1) = "1")
        Return CDbl(lobjServer.getFieldByName(lintRow, "B. Qty", 1)) & "|" & CDbl(lobjServer.getFieldByName(lintRow, "B. Val", 1))
    End Function

    ''' <summary>
    ''' The equity ALPHA rows of a net position list, each as "quantity|value".
    ''' </summary>
    Private Shared Function AlphaPositions(ByVal pobjList As InheritedList.InheritedVirtualListfast) As String()
        Return Enumerable.Range(0, pobjList.GetItemCount).Where(Function(i) pobjList.GetItemAt(i, pobjList.GetColumnIndex("Symbol")) = "ALPHA" AndAlso pobjList.GetItemAt(i, pobjList.GetColumnIndex("MKT")) = "1").Select(Function(i) CDbl(pobjList.GetItemAt(i, pobjList.GetColumnIndex("B. Qty"))) & "|" & CDbl(pobjList.GetItemAt(i, pobjList.GetColumnIndex("B. Val")))).ToArray
    End Function

End Class
