Imports RecordSplitter
Imports Xunit

''' <summary>
''' The order and trade books of a ZALRORO user (the test login sets ZALROROSelf), read by their
''' screens (LocalDb.ScreenSQL) from the user's transaction database on the SQL Server Express
''' stand-in, which tests/run.sh starts on 127.0.0.1.
''' </summary>
Public Class SelfBooksTests

    ''' <summary>
    ''' The book's screen lists three stored orders, ids and prices in paise as the session keeps
    ''' them (a currency one's in 1/10000 rupee, its volume in lots), with their exchange, market and
    ''' side by name, prices and values in rupees (a currency one's lots x its contract's lot x price),
    ''' and ends in a totals row under the columns it sums.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBooksScreenNamesTheStoredIdsAndTotalsItsRows()
        LoginTests.LogIn()
        Dim lobjConnection As SqlClient.SqlConnection = StoreWithTwoOrders()
        Try
            Using lobjCommand As SqlClient.SqlCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "INSERT INTO Orders (OEID, OESource, OEMarket, OESegment, OEToken, OEInstrumentType, OESymbol, OESeries, OEBuySellIndicator, OEVolume, OEVolumeRemaining, OEPrice, OETransactionCode, OEErrorCode, OEUSID, OEOrderNumber, OEROWSTATE) VALUES " &
                    "(3, 1, 4, 2, 420003, 'FUTCUR', 'USDINR', 'FUT', 1, 2, 2, 832500, 2073, 0, 7, 13, 1)"
                lobjCommand.ExecuteNonQuery()
            End Using
            Dim lobjScreen As New LocalDb.ScreenSQL(7, CInt(Constants.ScreenConstants.SCREEN_LIST_ORDER), Nothing, Nothing)
            AddHandler lobjScreen.GetDatabaseConnection, Sub(ByRef pobjConnection As SqlClient.SqlConnection, pintScreenId As Integer) pobjConnection = lobjConnection
            lobjScreen.ProcessHeaderData("", Nothing)
            Dim lobjBook As New RecordHelper(lobjScreen.FullData)
            Dim larrColumns() As String = {"Exch", "Market", "Buy/Sell", "Qty", "Pending Qty", "Price", "Value"}
            Dim lobjRows = Enumerable.Range(5, 4).Select(Function(r) String.Join("|", larrColumns.Select(Function(c) lobjBook.getFieldByName(r, c, 1))))
            Assert.Equal({"ZALVITRO|Equity|BUY|2|2|2300.00|4600.00", "ZALVITRO|Equity|SELL|3|1|2310.50|6931.50", "ZALVITRO|Currency|BUY|2|2|83.25|166500.00", "|||7|5||178031.5"}, lobjRows.ToArray)
        Finally
            lobjConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The order book lists the stored orders without the totals row and totals them; its Cancel
    ''' sends the chosen order to the server by id and fetches the orders after it into the store.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBookListsTheStoredOrdersWithTheirTotalsAndCancelsOne()
        LoginTests.LogIn()
        ' No message pane: the main window is not loaded; no order settings of the user's.
        modMDI.gblnShowOrderSent = False
        modMDI.gstrOrdSettings = New Hashtable From {{"1|1|1", Enumerable.Repeat(" ", 31).ToArray}, {"1|1|2", Enumerable.Repeat(" ", 31).ToArray}}
        Dim lobjRequests As New List(Of String)
        Dim lobjOldConnections() As SqlClient.SqlConnection = {modMDI.gobjTransactionConn, modMDI.gobjOrdTransactionConn}
        modMDI.gobjTransactionConn = StoreWithTwoOrders()
        modMDI.gobjOrdTransactionConn = modMDI.gobjTransactionConn
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, "0|Cancelled 11|0", "0|0 orders|0"), lobjMDI As New frmMDI, lobjBook As New frmListOrders
            modMDI.gfrmMDIMain = lobjMDI
            modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance, Nothing)
            Try
                BooksTests.WithBookColumns(Sub()
                    lobjBook.Show()
                    lobjBook.ListOrders(True, False, "", "", "", "", "", "", Nothing)
                    Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                    Assert.Equal(2, lobjList.GetItemCount)
                    Assert.Equal({5, 3}, {CInt(lobjBook.GetValue(KeyMaps.KeyMapConstants.TOTALQTY)), CInt(lobjBook.GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY))})
                    lobjList.SetFocusNSelection(0, True)
                    AdminTests.MessageOf(Sub() lobjBook.CancelOrderNew(False))
                    Assert.Equal(2, lobjRequests.Count)
                    Assert.StartsWith("/DeleteOrder?", lobjRequests(0))
                    Assert.Contains("oeid=" & lobjList.GetItemAt(0, lobjList.GetColumnIndex("OEID")) & "&", lobjRequests(0).ToLower)
                    Assert.StartsWith("/DeltaDownloadOrders?OEID=2&", lobjRequests(1))
                End Sub)
            Finally
                modMDI.gobjTransactionConn.Close()
                modMDI.gobjTransactionConn = lobjOldConnections(0)
                modMDI.gobjOrdTransactionConn = lobjOldConnections(1)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The trade book lists a stored trade by name, its price in rupees, without the totals row,
    ''' and draws its buy and sell totals.
    ''' </summary>
    <Fact>
    Public Sub TheTradeBookListsTheStoredTradeWithoutTheTotalsRow()
        LoginTests.LogIn()
        Dim lobjOldConnection As SqlClient.SqlConnection = modMDI.gobjTransactionConn
        Dim lobjConnection As SqlClient.SqlConnection = Nothing
        Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(lobjConnection, "SelfBooks" & Now.Ticks, ""))
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI
            Try
                StoreTrade(lobjConnection)
                ' The main window is shown without its start (the login); the book opens as its key opens it.
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
                GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
                lobjMDI.OpenScreen("frmListTrades")
                Dim lobjBook As frmListTrades = lobjMDI.MdiChildren.OfType(Of frmListTrades).Single
                modMDI.gobjTransactionConn = lobjConnection
                lobjBook.FindTrade()
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Assert.Equal(1, lobjList.GetItemCount)
                Assert.Equal({"ZALVITRO", "Equity", "BUY", "2500"}, {"Exch", "Market", "Buy/Sell", "Price"}.Select(Function(c) lobjList.GetValueOfObjectAt(lobjList.GetModelObject(0), lobjList.GetColumnIndex(c))).ToArray)
                Assert.Equal({"TBQ = 4", "TBV = 10000", "BAP = " & FormatNumber(2500, 2), "TTV = 10000"}, {lobjBook.sbarTotalBuy.Text, lobjBook.sbarTotalBuyValue.Text, lobjBook.sbpBuyAvgPrc.Text, CType(GetType(frmListTrades).GetProperty("sbpValue", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjBook), Windows.Forms.ToolStripStatusLabel).Text})
            Finally
                For Each lobjChild As Windows.Forms.Form In lobjMDI.MdiChildren
                    lobjChild.Close()
                Next
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                lobjConnection.Close()
                modMDI.gobjTransactionConn = lobjOldConnection
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A trade of the session in a ZALVITRO future (the server stand-in's ALPHA future, bought at its
    ''' last price) is fetched into the store as the trade stream's announcement fetches it, and the
    ''' trade book, opened by its key, lists it under the segment Futures with its date and time: the
    ''' server's, as the order book reads its orders' (SelfSessionTests). So is a trade in an NSE
    ''' option, whose time the terminal counts from 1980, not from 1970.
    ''' </summary>
    <Fact>
    Public Sub TheSessionsFutureTradeIsListedAsAFuture()
        LoginTests.LogIn()
        BrokerStandIn.LogIn("self1")
        modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Dim lobjOrders() As RecordHelper = {({"600011", "1", "2450"}), ({"500401", "2", "63"})}.Select(Function(c) New RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OEDestination", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {c(0), c(1), "2", "1", "250", c(2), "", ""}))).ToArray
        Dim lobjOldConnection As SqlClient.SqlConnection = modMDI.gobjTransactionConn
        modMDI.gobjTransactionConn = Nothing
        Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(modMDI.gobjTransactionConn, "SelfBooks" & Now.Ticks, ""))
        StoreCurrencyContract()
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI
            Try
                ZALRORO.Trade.OpenTable(modMDI.gobjTransactionConn, 7, True)
                ZALRORO.OrderTradeMessage.OpenTable(modMDI.gobjTransactionConn, 7, "", True)
                modMDI.DownloadZALROROTrades()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
                GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
                lobjMDI.OpenScreen("frmListTrades")
                Dim lobjBook As frmListTrades = lobjMDI.MdiChildren.OfType(Of frmListTrades).Single
                lobjBook.FindTrade()
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                ' Other tests of the run may have traded for self1 the same day.
                Dim lintRows() As Integer = lobjOrders.Select(Function(o) Enumerable.Range(0, lobjList.GetItemCount).Single(Function(r) lobjList.GetItemAt(r, lobjList.GetColumnIndex("Ord. No")) = o.getFieldByName(5, "OEOrderNumber", 1))).ToArray
                Assert.Equal("ALPHA|Futures", String.Join("|", {"Symbol", "Segment"}.Select(Function(c) lobjList.GetValueOfObjectAt(lobjList.GetModelObject(lintRows(0)), lobjList.GetColumnIndex(c)))))
                ' Each order is filled as it is placed: its trade's time is its entry time, or the next second.
                For lintOrder As Integer = 0 To 1
                    Dim ldtmEntered As Date = Date.ParseExact(lobjOrders(lintOrder).getFieldByName(5, "OEEntryDateTime", 1), "dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                    Assert.InRange(Date.Parse(lobjList.GetItemAt(lintRows(lintOrder), lobjList.GetColumnIndex("Time"))), ldtmEntered, ldtmEntered.AddSeconds(1))
                Next
            Finally
                For Each lobjChild As Windows.Forms.Form In lobjMDI.MdiChildren
                    lobjChild.Close()
                Next
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                modMDI.gobjTransactionConn.Close()
                modMDI.gobjTransactionConn = lobjOldConnection
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' With its executed orders shown, the order book lists the stored trade once, without the
    ''' totals record, and counts and totals it from that record.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBooksExecutedOrdersListTheStoredTradeAndItsTotals()
        LoginTests.LogIn()
        Dim lobjOldConnections() As SqlClient.SqlConnection = {modMDI.gobjTransactionConn, modMDI.gobjOrdTransactionConn, modMDI.gobjTrdTransactionConn}
        modMDI.gobjTransactionConn = StoreWithTwoOrders()
        StoreTrade(modMDI.gobjTransactionConn)
        modMDI.gobjOrdTransactionConn = modMDI.gobjTransactionConn
        modMDI.gobjTrdTransactionConn = modMDI.gobjTransactionConn
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI, lobjBook As New frmListOrders
            modMDI.gfrmMDIMain = lobjMDI
            Try
                BooksTests.WithBookColumns(Sub()
                    lobjBook.Show()
                    lobjBook.showCombinedBook(True)
                    lobjBook.ListOrders(True, False, "", "", "", "", "", "", Nothing)
                    Assert.Equal(1, CType(lobjBook.Controls.Find("ctlTradeInheritedListview", True)(0), InheritedList.InheritedVirtualListfast).GetItemCount)
                    Dim larrTexts() As String = CType(lobjBook.Controls.Find("sbarStatusStrip", True)(0), Windows.Forms.StatusStrip).Items.Cast(Of Windows.Forms.ToolStripItem).Select(Function(i) i.Text).ToArray
                    Assert.Contains("Tot. No. of Trades = 1", larrTexts)
                    Assert.Contains("Tot.Trd.Val.=10000", larrTexts)
                End Sub)
            Finally
                modMDI.gobjTransactionConn.Close()
                modMDI.gobjTransactionConn = lobjOldConnections(0)
                modMDI.gobjOrdTransactionConn = lobjOldConnections(1)
                modMDI.gobjTrdTransactionConn = lobjOldConnections(2)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The stand-in's Trades of the user, as the session stores them: a buy of 4 ALPHA at 2500.00.
    ''' </summary>
    Private Shared Sub StoreTrade(ByVal pobjConnection As SqlClient.SqlConnection)
        StoreCurrencyContract()
        ZALRORO.Trade.OpenTable(pobjConnection, 7, True)
        Using lobjCommand As SqlClient.SqlCommand = pobjConnection.CreateCommand()
            lobjCommand.CommandText = "INSERT INTO Trades (TRID, TRSource, TRMarket, TRSegment, TRNSEToken, TRBSEToken, TRToken, TRSymbol, TRLogTime, TRAlphaChar, TRTransactionCode, TRErrorCode, TRUSID, TRUSBackOfficeId, TRNumber, TRBuySellIndicator, TRVolume, TRPrice, TROrderNumber, TRBrokerId, " &
                "TROrginalVolume, TROriginalDisclosedVolume, TRRemainingVolume, TRDisclosedVolumeRemaining, TRVolumeFilledToday, TRTradeTime, TRCounterOrderNumber, TRCreatedBy, TRCreatedByLoginId, TRROWSTATE) VALUES " &
                "(1, 1, 1, 1, 0, 0, 500325, 'ALPHA', 0, 'AL', 2222, 0, 7, 'BROKER', 21, 1, 4, 250000, 11, 'BROKER', 4, 0, 0, 0, 4, 0, 0, 7, 'admin1', 1)"
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' A new transaction database of the stand-in whose Orders hold two pending orders of ALPHA on
    ''' ZALVITRO's equity market, as the session stores them: a buy of 2 at 2300.00 and a sell of 3,
    ''' 1 pending, at 2310.50.
    ''' </summary>
    Private Shared Function StoreWithTwoOrders() As SqlClient.SqlConnection
        Dim lobjConnection As SqlClient.SqlConnection = Nothing
        StoreCurrencyContract()
        Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(lobjConnection, "SelfBooks" & Now.Ticks, ""))
        ZALRORO.Order.OpenTable(lobjConnection, 7, "", True)
        Using lobjCommand As SqlClient.SqlCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = "INSERT INTO Orders (OEID, OESource, OEMarket, OESegment, OEToken, OESymbol, OESeries, OEBuySellIndicator, OEVolume, OEVolumeRemaining, OEPrice, OETransactionCode, OEErrorCode, OEUSID, OEOrderNumber, OEROWSTATE) VALUES " &
                "(1, 1, 1, 1, 500325, 'ALPHA', 'EQ', 1, 2, 2, 230000, 2073, 0, 7, 11, 1), (2, 1, 1, 1, 500325, 'ALPHA', 'EQ', 2, 3, 1, 231050, 2073, 0, 7, 12, 1)"
            lobjCommand.ExecuteNonQuery()
        End Using
        Return lobjConnection
    End Function

    ''' <summary>
    ''' The stand-in's masters (Masters_Express), whose currency contracts the books' screens read a
    ''' lot from: their tables, as the masters download makes them, with the ZALVITRO USDINR future of lot 1000.
    ''' </summary>
    Friend Shared Sub StoreCurrencyContract()
        Dim lobjConnection As SqlClient.SqlConnection = Nothing
        Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(lobjConnection, "Masters_Express", ""))
        Try
            Using lobjCommand As SqlClient.SqlCommand = lobjConnection.CreateCommand()
                For Each lobjTable As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")), "CREATE TABLE (\w+CurrencyContracts) \([^;]*;")
                    lobjCommand.CommandText = "SELECT COUNT(*) FROM sysobjects WHERE name = '" & lobjTable.Groups(1).Value & "'"
                    If CInt(lobjCommand.ExecuteScalar()) > 0 Then Continue For
                    lobjCommand.CommandText = lobjTable.Value
                    lobjCommand.ExecuteNonQuery()
                Next
                lobjCommand.CommandText = "DELETE FROM ZALVITROCurrencyContracts WHERE BCCToken = 420003"
                lobjCommand.ExecuteNonQuery()
                lobjCommand.CommandText = "INSERT INTO ZALVITROCurrencyContracts (BCCToken, BCCInstrumentType, BCCAssetCode, BCCMarketLot) VALUES (420003, 'FUTCUR', 'USDINR', 1000)"
                lobjCommand.ExecuteNonQuery()
            End Using
        Finally
            lobjConnection.Close()
        End Try
    End Sub

End Class
