Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The session of a ZALRORO user (the test login sets ZALROROSelf), whose masters and stores are on
''' the local SQL Server Express: its stand-in, which tests/run.sh starts on 127.0.0.1.
''' </summary>
Public Class SelfSessionTests

    ''' <summary>
    ''' The scrip bar of a market watch checks the equity chosen in it on the SQL masters and takes
    ''' its token; a symbol the masters lack is refused.
    ''' </summary>
    <Fact>
    Public Sub TheScripBarTakesTheEquityChosenInItFromTheSQLMasters()
        LoginTests.LogIn()
        Dim lobjMasters As SqlClient.SqlConnection = Nothing
        Dim lobjOldMasters As IDbConnection = Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection
        Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(lobjMasters, "SelfSession" & Now.Ticks, ""))
        Try
            Using lobjCommand As SqlClient.SqlCommand = lobjMasters.CreateCommand()
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                    "INSERT INTO Securities VALUES (500325, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', 'A', 1);"
                lobjCommand.ExecuteNonQuery()
            End Using
            Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection = lobjMasters
            modMDI.gobjUtilitySQLScript = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
            ' The symbol lists of the exchanges, made anew at each login (InitializeUtilityScrip).
            Utilities.UtilitiesHelper.UtilityScript.GetInstance.DTEXMKTINSTNMwise = New DataSet
            Using lobjBar As New ScriptAddControl
                lobjBar.PopulateControls()
                lobjBar.SetDefaultExchange()
                lobjBar.SetDefaultMarket()
                Dim lobjSelector As Object = lobjBar.Controls.Find("ctlEQContractSelector", True)(0)
                Dim lstrError As String = ""
                lobjSelector.Symbol = "ALPHA"
                Assert.True(lobjBar.ValidateValues(lstrError), lstrError)
                Assert.Equal(500325L, lobjBar.Token)
                lobjSelector.Symbol = "OMEGA"
                Assert.False(lobjBar.ValidateValues(lstrError))
                Assert.Equal("Invalid Symbol.", lstrError)
            End Using
        Finally
            Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection = lobjOldMasters
            lobjMasters.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A trade of the session reaches the user's own store: the trades after the newest stored one
    ''' are fetched (DeltaDownloadTrades from TRID 0, then from the stored 5) and kept with their
    ''' message, which the trade book and the message log read.
    ''' </summary>
    <Fact>
    Public Sub TheSessionsTradesAreFetchedIntoTheLocalStoreWithTheirMessages()
        Dim lstrTrade As String = "51|5|1|1|1|0|0|500325|||EQUITY|ALPHA|EQ|||||1797343665|AL|2222|0|7|BROKER|2000000005|1|2|250000|1000000005|1||2|0|0|0|2|15-Dec-2026 14:07:45|0||||7|admin1|15-12-2026 14:07:45|7|admin1|15-12-2026 14:07:45|||||1||||"
        DownloadTwice(Sub() ZALRORO.Trade.OpenTable(modMDI.gobjTransactionConn, 7, True), AddressOf modMDI.DownloadZALROROTrades,
            Sub(lobjRequests, lobjCommand)
                Assert.StartsWith("/DeltaDownloadTrades?TRID=0&", lobjRequests(0))
                Assert.StartsWith("/DeltaDownloadTrades?TRID=5&", lobjRequests(1))
                lobjCommand.CommandText = "SELECT TRNumber, TRSymbol, TRVolume FROM Trades"
                Using lobjReader As SqlClient.SqlDataReader = lobjCommand.ExecuteReader()
                    Assert.True(lobjReader.Read())
                    Assert.Equal("2000000005|ALPHA|2", lobjReader(0).ToString & "|" & lobjReader(1).ToString & "|" & lobjReader(2).ToString)
                    Assert.False(lobjReader.Read())
                End Using
                lobjCommand.CommandText = "SELECT OTMUSBackOfficeId, OTMMessage FROM OrderTradeMessages WHERE OTMRowState > 0"
                Using lobjReader As SqlClient.SqlDataReader = lobjCommand.ExecuteReader()
                    Assert.True(lobjReader.Read())
                    Assert.Equal("BROKER", lobjReader(0).ToString)
                    Assert.Contains("TRADE CONFIRMATION  BUY  SCRIP: ALPHA - EQ QTY: 2 AT PRICE : 2500", lobjReader(1).ToString)
                    Assert.Contains("ORD NO. : 1000000005 PLACED AT 15-DEC-2026 14:07:45 TRADED", lobjReader(1).ToString)
                End Using
            End Sub, "0|1 trades|1~" & lstrTrade, "0|0 trades|0")
    End Sub

    ''' <summary>
    ''' An order of the session reaches the user's own store: the orders after the newest stored one
    ''' are fetched (DeltaDownloadOrders from OEID 0, then from the stored 3) and kept, field n in
    ''' column n, with its message, so the order book's ids name it and the message log reads it.
    ''' </summary>
    <Fact>
    Public Sub TheSessionsOrdersAreFetchedIntoTheLocalStore()
        Dim larrOrder() As String = Enumerable.Repeat("", 80).ToArray()
        larrOrder(0) = "50" : larrOrder(1) = "3" : larrOrder(2) = "1" : larrOrder(3) = "1" : larrOrder(4) = "1" : larrOrder(7) = "500325" : larrOrder(11) = "ALPHA"
        larrOrder(18) = "2073" : larrOrder(19) = "0" : larrOrder(20) = "7" : larrOrder(21) = "self1" : larrOrder(22) = "CLIENT4" : larrOrder(24) = "1000000003" : larrOrder(26) = "1"
        larrOrder(27) = "2" : larrOrder(28) = "2" : larrOrder(32) = "0" : larrOrder(33) = "240000" : larrOrder(40) = "1797343665" : larrOrder(68) = "7" : larrOrder(69) = "self1" : larrOrder(70) = "15-12-2026 14:07:45" : larrOrder(78) = "1"
        DownloadTwice(Sub() ZALRORO.Order.OpenTable(modMDI.gobjTransactionConn, 7, "", True), AddressOf modMDI.DownloadZALROROOrders,
            Sub(lobjRequests, lobjCommand)
                Assert.StartsWith("/DeltaDownloadOrders?OEID=0&", lobjRequests(0))
                Assert.StartsWith("/DeltaDownloadOrders?OEID=3&", lobjRequests(1))
                Assert.Equal("3", ZALRORO.Order.GetOrderIdsToBeDisplayed(modMDI.gobjTransactionConn))
                lobjCommand.CommandText = "SELECT OEOrderNumber, OESymbol, OEVolumeRemaining, OEPrice, OECreatedAt FROM Orders"
                Using lobjReader As SqlClient.SqlDataReader = lobjCommand.ExecuteReader()
                    Assert.True(lobjReader.Read())
                    Assert.Equal("1000000003|ALPHA|2|240000", lobjReader(0).ToString & "|" & lobjReader(1).ToString & "|" & lobjReader(2).ToString & "|" & lobjReader(3).ToString)
                    Assert.Equal(New Date(2026, 12, 15, 14, 7, 45), lobjReader.GetDateTime(4))
                    Assert.False(lobjReader.Read())
                End Using
                lobjCommand.CommandText = "SELECT OTMMessage FROM OrderTradeMessages"
                Assert.Contains("ORDER CONFIRMATION: BUY: ZALVITRO ORD NO: 1000000003", CStr(lobjCommand.ExecuteScalar()))
            End Sub, "0|1 orders|1~" & String.Join("|", larrOrder), "0|0 orders|0")
    End Sub

    ''' <summary>
    ''' self1's order, listed in My Home's order book, is cancelled; after a Log Out and self1's
    ''' next login (the login window's answer as LoginTests.StartAs gives it), My Home's order book
    ''' lists the new session's orders alone, as after a fresh start: not that order, and totals
    ''' that are the sum of its rows.
    ''' </summary>
    <Fact>
    Public Sub MyHomesOrderBookAfterALogOutAndANewLoginListsNoOrderOfTheLastSession()
        LiveTradesTests.WithSelfTradeStream(Sub(lobjMDI)
                                                IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId)))
                                                IO.File.WriteAllLines(IO.Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId), "MyHomePageFormsSeq.txt"), {"", ",,Order Book,,"})
                                                Dim lobjOrder As RecordSplitter.RecordHelper = PlaceOrder()
                                                Dim lstrNumber As String = lobjOrder.getFieldByName(5, "OEOrderNumber", 1)
                                                lobjMDI.OpenScreen("frmMasters")
                                                modMDI.gobjGetDataForStocks.GetDataFromServer("DeleteOrder", {"OEID", "", ""}, {lobjOrder.getFieldByName(5, "OEID", 1), "", ""})
                                                ' The cancelled order comes under a new OEID.
                                                LiveTradesTests.WaitUntilStored(CLng(lobjOrder.getFieldByName(5, "OEID", 1)) + 1)
                                                Using lobjTimer As New Timer With {.Interval = 50}
                                                    AddHandler lobjTimer.Tick, Sub()
                                                                                   For Each lobjLogin As frmLogin In Application.OpenForms.OfType(Of frmLogin)().Where(Function(f) f.Visible).ToArray()
                                                                                       frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("self1")))
                                                                                       modMDI.OpenSQLExpressConnections()
                                                                                       lobjLogin.Hide()
                                                                                   Next
                                                                               End Sub
                                                    lobjTimer.Start()
                                                    lobjMDI.LogOut(LogOutType.LogOutShowLogin, "", False)
                                                End Using
                                                lobjMDI.OpenScreen("frmMasters")
                                                Dim lobjBook As frmListOrders = CType(lobjMDI.MdiChildren.OfType(Of frmMasters).Single.Controls.Find("frmListOrders", True).Single, frmListOrders)
                                                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                                                Dim lobjRows = Enumerable.Range(0, lobjList.GetItemCount)
                                                Assert.DoesNotContain(lstrNumber, lobjRows.Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ex. Order No"))))
                                                Assert.Equal(lobjRows.Sum(Function(i) CInt(lobjList.GetItemAt(i, lobjList.GetColumnIndex("Qty")))), CInt(lobjBook.GetValue(KeyMaps.KeyMapConstants.TOTALQTY)))
                                            End Sub)
    End Sub

    ''' <summary>
    ''' self1's order, fetched into the local store as the order stream announces it, is listed by
    ''' the order book (F3) with its Entry Date Time as a date and time: the server's, as the
    ''' order's message reads it.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBookListsAStoredOrdersEntryDateTimeAsADateAndTime()
        LiveTradesTests.WithSelfTradeStream(Sub(lobjMDI)
                                                Dim lobjOrder As RecordSplitter.RecordHelper = PlaceOrder()
                                                lobjMDI.OpenScreen("frmListOrders")
                                                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjMDI.MdiChildren.OfType(Of frmListOrders).Single.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                                                Dim lintRow As Integer = Enumerable.Range(0, lobjList.GetItemCount).Single(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ex. Order No")) = lobjOrder.getFieldByName(5, "OEOrderNumber", 1))
                                                Assert.Equal(Date.ParseExact(lobjOrder.getFieldByName(5, "OEEntryDateTime", 1), "dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture).ToString, lobjList.GetItemAt(lintRow, lobjList.GetColumnIndex("Entry Date Time")))
                                            End Sub)
    End Sub

    ''' <summary>
    ''' A pending buy of 2 ALPHA at 1000 placed at the server, waited for until its line has it
    ''' fetched into the store; the server's answer, the order in record 5.
    ''' </summary>
    Private Shared Function PlaceOrder() As RecordSplitter.RecordHelper
        PlaceOrder = New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "2", "1000", "", ""}))
        LiveTradesTests.WaitUntilStored(CLng(PlaceOrder.getFieldByName(5, "OEID", 1)))
    End Function

    ''' <summary>
    ''' The test user's session on a new transaction database of the stand-in, its tables made by
    ''' pobjOpen and the message log's: pobjDownload runs twice against a server giving the answers,
    ''' then pobjCheck reads the requests and the database.
    ''' </summary>
    Private Shared Sub DownloadTwice(ByVal pobjOpen As System.Action, ByVal pobjDownload As System.Action, ByVal pobjCheck As System.Action(Of List(Of String), SqlClient.SqlCommand), ByVal ParamArray parrAnswers() As String)
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Dim lobjOldConnection As SqlClient.SqlConnection = modMDI.gobjTransactionConn
        modMDI.gobjTransactionConn = Nothing
        modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, parrAnswers)
            DataForStocks.GetDataForStocks.GetInstance.InitializeGetDataForStock(Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance, Nothing)
            Try
                Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(modMDI.gobjTransactionConn, "SelfSession" & Now.Ticks, ""))
                pobjOpen()
                ZALRORO.OrderTradeMessage.OpenTable(modMDI.gobjTransactionConn, 7, "", True)
                pobjDownload()
                pobjDownload()
                Assert.Equal(2, lobjRequests.Count)
                Using lobjCommand As SqlClient.SqlCommand = modMDI.gobjTransactionConn.CreateCommand()
                    pobjCheck(lobjRequests, lobjCommand)
                End Using
            Finally
                modMDI.gobjTransactionConn.Close()
                modMDI.gobjTransactionConn = lobjOldConnection
            End Try
        End Using
    End Sub

End Class
