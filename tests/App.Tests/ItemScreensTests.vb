Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Menu items whose screens stand in other parts, opened by their items and run on the server
''' stand-in: the arbitrage portfolios and their mapping (006), the security groups (025), the NCDEX
''' warehouses; and the defaults that My Market Watch and Users keep at the server.
''' </summary>
Public Class ItemScreensTests

    ''' <summary>The screen that the item opens (a message it shows on opening is closed).</summary>
    Private Shared Function Item(ByVal pobjMDI As frmMDI, ByVal pstrItem As String) As Form
        If Not pobjMDI.Visible Then LoginTests.ShowWithoutLogin(pobjMDI)
        Dim lintOpen As Integer = pobjMDI.MdiChildren.Length
        AdminTests.MessageOf(Sub() GetType(frmMDI).GetMethod("mnu_" & pstrItem & "_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pobjMDI, Nothing))
        Return pobjMDI.MdiChildren.Except(pobjMDI.MdiChildren.Take(lintOpen)).Single()
    End Function

    ''' <summary>The message that the button's click shows, or Nothing.</summary>
    Private Shared Function Press(ByVal pobjForm As Form, ByVal pstrButton As String) As String
        Return AdminTests.MessageOf(Sub() pobjForm.GetType().GetMethod(pstrButton & "_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pobjForm, {Nothing, EventArgs.Empty}))
    End Function

    Private Shared Function Find(Of T As Control)(ByVal pobjForm As Form, ByVal pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True)(0), T)
    End Function

    ''' <summary>
    ''' My Home opens the home page with the books of the user's layout inside its panels.
    ''' </summary>
    <Fact>
    Public Sub MyHomeShowsTheBooksInsideTheHomePage()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI
            ' The login connects the masters beside the program, whose symbols the page offers.
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql"))
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
            ' The user's layout leaves out User Stocks, whose Load wants a key map context menu that the
            ' main window's start alone could give.
            IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "1"))
            IO.File.WriteAllLines(IO.Path.Combine(Application.StartupPath, "1", "MyHomePageFormsSeq.txt"), {"", "Net Position,Trade Book,Order Book,,User Margin"})
            modMDI.gfrmMDIMain = lobjMDI
            Try
                Dim lobjHome As Form = Item(lobjMDI, "Myhome")
                Assert.IsType(Of frmMasters)(lobjHome)
                Dim lobjBooks() As Form = {"frmListNetPosition", "frmListTrades", "frmListOrders", "frmUserMarginDetail"}.Select(Function(n) CType(lobjHome.Controls.Find(n, True).Single(), Form)).ToArray()
                ' The books list on threads of their own that hold their book's lock while they wait for
                ' this thread: they end before the page goes.
                For lintPass As Integer = 1 To 100
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Next
                For Each lobjBook As Form In lobjBooks
                    While Not Threading.Monitor.TryEnter(lobjBook)
                        Application.DoEvents()
                    End While
                    Threading.Monitor.Exit(lobjBook)
                Next
                Assert.All(lobjBooks, Sub(f) Assert.True(f.Visible AndAlso f.Dock = DockStyle.Fill))
            Finally
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' My Home's User Stocks lists the client's holdings after two delivery buys, and My Margins
    ''' beside it lists its rows (the holdings' chart, which Mono's charting half builds, stopped
    ''' the page's refresh before); a depth line of a holding moves its CMP and P/L, and the page's
    ''' Refresh lists the holdings again after it (its totals row emptied the next load); its Sell button opens the sell of the checked holding for its Net
    ''' Available; its Sell in ZALVITRO At Market asks for a checked stock, then sells the checked
    ''' one's quantity at market, not the selected row's, which the server holds no more.
    ''' </summary>
    <Fact>
    Public Sub MyHomesUserStocksListsTheHoldingsAndSellsACheckedOneAtMarket()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Try
                BrokerStandIn.LogIn("trader1")
                AdminTests.DownloadStandInsMasters()
                LoginTests.StartAs(lobjMDI, "trader1")
                For Each lstrToken As String In {"500325", "500112"}
                    modMDI.GetDataFromServer("AddOrder", {"OEToken", "OEDestination", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {lstrToken, "1", "1", "5", "0", "", ""})
                Next
                ' The user's layout: User Stocks and My Margins.
                IO.File.WriteAllLines(IO.Path.Combine(Application.StartupPath, "1", "MyHomePageFormsSeq.txt"), {"", ",,,User Stocks,User Margin"})
                Dim lobjHome As Form = Item(lobjMDI, "Myhome")
                Dim lobjStocks As frmUserStocks = CType(lobjHome.Controls.Find("frmUserStocks", True).Single(), frmUserStocks)
                Dim lobjList As InheritedList.InheritedVirtualListfast = lobjStocks.ctlInheritedList
                Dim Holding As Func(Of String, Integer) = Function(pstrSymbol) Enumerable.Range(0, lobjList.GetItemCount).Where(Function(i) lobjList.GetItem(i).SubItems(lobjList.GetColumnIndex("Stock Name")).Text = pstrSymbol).DefaultIfEmpty(-1).Single()
                Assert.True(Holding("ALPHA") >= 0 AndAlso Holding("BETA") >= 0)
                Dim lobjMargins As ListView = Find(Of ListView)(lobjHome, "lvwMarginDetails")
                Dim ldteListed As Date = Now.AddSeconds(10)
                While lobjMargins.Items.Count = 0 AndAlso Now < ldteListed
                    Application.DoEvents()
                End While
                Assert.NotEmpty(lobjMargins.Items)
                ' A depth line of a holding moves its CMP and P/L, and the totals row's P/L; My Home's
                ' Refresh then lists the holdings again, whose next line moves them as well.
                Dim Cell As Func(Of Integer, String, Decimal) = Function(i, c) CDec(lobjList.GetItem(i).SubItems(lobjList.GetColumnIndex(c)).Text)
                For Each ldecMove As Decimal In {7.5D, 2.5D}
                    Dim ldecCMP As Decimal = Cell(Holding("ALPHA"), "CMP") + ldecMove
                    GetType(frmMDI).GetMethod("RouteDirectBroadcastMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {"60|09:15:30|1|1|500325||500325|1200|" & ldecCMP.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & New String("|"c, 48)})
                    Assert.Equal({ldecCMP, (ldecCMP - Cell(Holding("ALPHA"), "Bought Price")) * Cell(Holding("ALPHA"), "Net Available")}, {Cell(Holding("ALPHA"), "CMP"), Cell(Holding("ALPHA"), "P/L")})
                    Assert.Equal(Enumerable.Range(0, lobjList.GetItemCount - 1).Sum(Function(i) Cell(i, "P/L")), Cell(lobjList.GetItemCount - 1, "P/L"))
                    Assert.Null(Press(lobjHome, "btnRefresh"))
                    Assert.True(Holding("ALPHA") >= 0 AndAlso Holding("BETA") >= 0)
                Next
                lobjList.CheckObject(lobjList.GetModelObject(Holding("BETA")))
                Assert.Null(AdminTests.MessageOf(Sub() lobjStocks.btnSquareOff.PerformClick()))
                Assert.Equal({"BETA", CStr(lobjList.GetItemAt(Holding("BETA"), lobjList.GetColumnIndex("Net Available")))}, {"txtSymbol", "txtVolume"}.Select(Function(n) modMDI.gfrmFloatingOrder.Controls.Find(n, True)(0).Text))
                lobjList.UncheckObject(lobjList.GetModelObject(Holding("BETA")))
                Dim lobjSell As ToolStripItem = lobjStocks.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Sell in ZALVITRO At Market")
                Assert.Contains("Please select a Stock to Sell", AdminTests.MessageOf(Sub() lobjSell.PerformClick()))
                ' As the user checks a row and clicks another one: the checked one is sold.
                lobjList.CheckObject(lobjList.GetModelObject(Holding("ALPHA")))
                lobjList.SelectedIndices.Add(Holding("BETA"))
                lobjSell.PerformClick()
                Dim lstrHoldings As String = ""
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While (lstrHoldings = "" OrElse lstrHoldings.Contains("ALPHA")) AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                    lstrHoldings = modMDI.GetDataFromServer(Constants.UserConstants.URL_LIST_USER_STOCKS, {"USBackOfficeId", "", ""}, {"CLIENT1", "", ""})
                End While
                Assert.Contains("BETA", lstrHoldings)
                Assert.DoesNotContain("ALPHA", lstrHoldings)
            Finally
                If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                modMDI.gfrmFloatingOrder = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' User Stocks' Close ends the depths that its holdings opened: its CloseMBP carries each key
    ''' as the OPENMBP did, token^exchange id^market.
    ''' </summary>
    <Fact>
    Public Sub UserStocksCloseEndsTheDepthsItsHoldingsOpened()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        modMDI.gblnConnectOnHTTP = True
        Try
            Using lobjServer As Net.HttpListener = Serve(lobjRequests, ""), lobjStocks As New frmUserStocks
                GetType(frmUserStocks).GetMethod("SendOpenMsgForNewRecord", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjStocks, {"500325^1^1", "", ""})
                GetType(frmUserStocks).GetMethod("btnClose_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjStocks, {Nothing, EventArgs.Empty})
                Dim lstrSent As String = String.Join(" ", lobjRequests.Select(AddressOf Uri.UnescapeDataString))
                Assert.Contains("OPENMBP|7|abc123|500325^1^1~", lstrSent)
                Assert.Contains("CloseMBP|7|abc123|500325^1^1~", lstrSent)
            End Using
        Finally
            modMDI.gblnConnectOnHTTP = False
        End Try
    End Sub

    ''' <summary>
    ''' In an all-users ZALRORO session (ZALROROAll without ZALROROSelf) the scrips are on the SQL
    ''' Server Express masters: My Home's User Stocks' Sell opens the sell of a checked holding that
    ''' only those masters hold, for its Net Available, with no "Security Not found.".
    ''' </summary>
    <Fact>
    Public Sub MyHomesUserStocksSellsAHoldingOfTheSQLMastersInAnAllUsersSession()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Dim lobjMasters As SqlClient.SqlConnection = Nothing
            Dim lobjOldMasters As IDbConnection = Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection
            Dim lblnAll As Boolean, lblnSelf As Boolean
            Try
                BrokerStandIn.LogIn("trader1")
                ' The masters beside the program hold no scrip.
                MarketWatchMenuTests.WriteMasters("")
                LoginTests.StartAs(lobjMDI, "trader1")
                modMDI.GetDataFromServer("AddOrder", {"OEToken", "OEDestination", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "5", "0", "", ""})
                lblnAll = modMDI.gblnZALROROAll : lblnSelf = modMDI.gblnZALROROSelf
                modMDI.gblnZALROROAll = True
                modMDI.gblnZALROROSelf = False
                Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(lobjMasters, "AllUsers" & Now.Ticks, ""))
                Using lobjCommand As SqlClient.SqlCommand = lobjMasters.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                        "INSERT INTO Securities VALUES (500325, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', 'A', 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
                Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection = lobjMasters
                modMDI.gobjUtilitySQLScript = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
                IO.File.WriteAllLines(IO.Path.Combine(Application.StartupPath, "1", "MyHomePageFormsSeq.txt"), {"", ",,,User Stocks,"})
                Dim lobjStocks As frmUserStocks = CType(Item(lobjMDI, "Myhome").Controls.Find("frmUserStocks", True).Single(), frmUserStocks)
                Dim lobjList As InheritedList.InheritedVirtualListfast = lobjStocks.ctlInheritedList
                Dim lintAlpha As Integer = Enumerable.Range(0, lobjList.GetItemCount).Single(Function(i) lobjList.GetItem(i).SubItems(lobjList.GetColumnIndex("Stock Name")).Text = "ALPHA")
                lobjList.CheckObject(lobjList.GetModelObject(lintAlpha))
                Assert.Null(AdminTests.MessageOf(Sub() lobjStocks.btnSquareOff.PerformClick()))
                Assert.Equal({"ALPHA", CStr(lobjList.GetItemAt(lintAlpha, lobjList.GetColumnIndex("Net Available")))}, {"txtSymbol", "txtVolume"}.Select(Function(n) modMDI.gfrmFloatingOrder.Controls.Find(n, True)(0).Text))
            Finally
                modMDI.gblnZALROROAll = lblnAll
                modMDI.gblnZALROROSelf = lblnSelf
                Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection = lobjOldMasters
                If lobjMasters IsNot Nothing Then lobjMasters.Close()
                If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                modMDI.gfrmFloatingOrder = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A trader's My Home lists the net positions that the trader's trades made before the login
    ''' hold on the server, with their quantities and values: the main window downloads them after
    ''' the login into the positions that the page lists (before, it listed Total=0). A commodity's
    ''' trade after it (SOYBEAN, lot 10) comes by the broadcast connection's position line and is
    ''' listed at the server's C/F Av Pr.
    ''' </summary>
    <Fact>
    Public Sub MyHomesNetPositionListsTheTradersPositionsAfterTheLogin()
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Try
                BrokerStandIn.LogIn("trader1")
                AdminTests.DownloadStandInsMasters()
                DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "3", "0", "", ""})
                Dim lobjServer As New RecordSplitter.RecordHelper(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("ListNetPosition", {"", ""}, {"", ""}))
                LoginTests.StartAs(lobjMDI, "trader1")
                ' A click on the book's tab, the only one and so already selected, shows the hidden
                ' book that downloaded them, under its column names.
                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI.TabMenu, {EventArgs.Empty})
                Dim lobjShown As frmListNetPosition = lobjMDI.MdiChildren.OfType(Of frmListNetPosition).Single()
                Assert.True(lobjShown.Visible AndAlso AdminTests.DrawsItsColumnNames(lobjShown.ctlInheritedList))
                lobjShown.Hide()
                IO.File.WriteAllLines(IO.Path.Combine(Application.StartupPath, "1", "MyHomePageFormsSeq.txt"), {"", "Net Position,,,,"})
                Dim lobjBook As frmListNetPosition = CType(Item(lobjMDI, "Myhome").Controls.Find("frmListNetPosition", True).Single(), frmListNetPosition)
                Dim lobjList As InheritedList.InheritedVirtualListfast = lobjBook.ctlInheritedList
                ' The server's totals record is its last; the page's rows add up to it.
                Dim Listed As Func(Of String, Decimal) = Function(pstrColumn) Enumerable.Range(0, lobjList.GetItemCount).Sum(Function(i) CDec(Val(lobjList.GetItemAt(i, lobjList.GetColumnIndex(pstrColumn)))))
                Assert.True(CDec(lobjServer.getFieldByName(lobjServer.numberOfRecords - 1, "B. Qty", 1)) > 0)
                Assert.Equal({lobjServer.getFieldByName(lobjServer.numberOfRecords - 1, "B. Qty", 1), lobjServer.getFieldByName(lobjServer.numberOfRecords - 1, "B. Val", 1)}.Select(Function(v) CDec(v)).ToArray, {Listed("B. Qty"), Listed("B. Val")})
                Dim larrServer() As String = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER.Split(":"c)
                modMDI.gstrBroadcastServerIP = larrServer(0) & ":" & (CInt(larrServer(1)) + 1)
                GetType(frmMDI).GetMethod("StartTradeStream", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                LiveTradesTests.WaitUntilTheTradeStreamServes()
                modMDI.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"410001", "3", "1", "10", "0", "", ""})
                lobjServer = New RecordSplitter.RecordHelper(modMDI.GetDataFromServer("ListNetPosition", {"", ""}, {"", ""}))
                Dim lintServer As Integer = Enumerable.Range(5, lobjServer.numberOfRecords - 5).Single(Function(r) lobjServer.getFieldByName(r, "Symbol", 1) = "SOYBEAN")
                Dim Soybean As Func(Of String, String) = Function(pstrColumn) Enumerable.Range(0, lobjList.GetItemCount).Where(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Symbol")) = "SOYBEAN").Select(Function(i) CStr(lobjList.GetItemAt(i, lobjList.GetColumnIndex(pstrColumn)))).DefaultIfEmpty("").Single()
                OFSTests.WaitFor(Function() Val(Soybean("B. Qty")) = CDec(lobjServer.getFieldByName(lintServer, "B. Qty", 1)))
                Assert.Equal(CDec(lobjServer.getFieldByName(lintServer, "C/F Av Pr", 1)), Math.Round(CDec(Soybean("C/F Av Pr")), 2))
                ' F6 shows the book that downloaded them, listing them.
                lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F6))
                Assert.True(lobjMDI.MdiChildren.OfType(Of frmListNetPosition).Single().ctlInheritedList.GetItemCount > 0)
            Finally
                If modMDI.gobjReceiveSocket IsNot Nothing Then modMDI.gobjReceiveSocket.Disconnect()
                modMDI.gobjReceiveSocket = Nothing
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Arbitrage Portfolio: a portfolio added there takes a line, listed under the lines' columns
    ''' (none was kept before), whose weightage an edit changes on the server.
    ''' </summary>
    <Fact>
    Public Sub ArbitragePortfolioAddsAPortfolioWhoseLineIsEdited()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
        Using lobjMDI As New frmMDI
            Dim lobjForm As Form = Item(lobjMDI, "ArbitragePortfolio")
            Assert.IsType(Of Portfolio.frmPortfolio)(lobjForm)
            Press(lobjForm, "btnAddPortfolio")
            Find(Of TextBox)(lobjForm, "txtName").Text = "Banks" & Environment.TickCount
            Assert.Contains("Successfully added", Press(lobjForm, "btnSavePortfolio"))
            Dim lobjPortfolios As ComboBox = Find(Of ComboBox)(lobjForm, "cboPortfolios")
            lobjPortfolios.SelectedIndex = lobjPortfolios.Items.Count - 1
            Find(Of TextBox)(lobjForm, "txtSymbolIndex").Text = "ALPHA"
            Find(Of TextBox)(lobjForm, "txtWeightage").Text = "60"
            Press(lobjForm, "btnAddRecord")
            Dim lobjLines As ListView = Find(Of ListView)(lobjForm, "lstPortfolioDetails")
            Dim Cells As Func(Of String()) = Function() {"APDSymbolIndex", "APDWeightage"}.Select(Function(c) lobjLines.Items(lobjLines.Items.Count - 1).SubItems(lobjLines.Columns.Cast(Of ColumnHeader).First(Function(h) h.Text = c).Index).Text).ToArray()
            Assert.Equal({"ALPHA", "60"}, Cells())

            lobjLines.Items(lobjLines.Items.Count - 1).Selected = True
            Press(lobjForm, "btnEditRecord")
            Find(Of TextBox)(lobjForm, "txtWeightage").Text = "40"
            Press(lobjForm, "btnEditRecord")
            Press(lobjForm, "btnFatchPortfolioDetails")
            Assert.Equal(1, lobjLines.Items.Count)
            Assert.Equal({"ALPHA", "40"}, Cells())
            ' The line goes, so that the next opening finds none kept.
            Call New Portfolio.ArbitragePortfolioDetails(CInt(lobjLines.Items(0).Text)).Delete("")
        End Using
    End Sub

    ''' <summary>
    ''' Portfolio Mapping lists the portfolios kept on the server and fetches the lines of the two
    ''' chosen, each with its future's lot.
    ''' </summary>
    <Fact>
    Public Sub PortfolioMappingFetchesTheLinesOfTheTwoPortfoliosChosen()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
        Dim lobjIndex As New Portfolio.ArbitragePortfolio("Index" & Environment.TickCount, 1), lobjStocks As New Portfolio.ArbitragePortfolio("Stocks" & Environment.TickCount, 1)
        lobjIndex.Add()
        lobjStocks.Add()
        Dim larrLines() As RecordSplitter.RecordHelper = {New Portfolio.ArbitragePortfolioDetails(lobjIndex.ID, 2, 0, 0, 0, 0, 0, "ALPHA", "EQ", 100, 0, 1).Add(),
                                                          New Portfolio.ArbitragePortfolioDetails(lobjStocks.ID, 1, 0, 0, 0, 0, 0, "BETA", "EQ", 100, 0, 1).Add()}
        Using lobjMDI As New frmMDI
            Dim lobjForm As Form = Item(lobjMDI, "PortfolioMapping")
            Assert.IsType(Of Portfolio.frmPortfolioMapping)(lobjForm)
            For Each lobjChoice As KeyValuePair(Of String, Portfolio.ArbitragePortfolio) In {New KeyValuePair(Of String, Portfolio.ArbitragePortfolio)("cboPortfolios1", lobjIndex), New KeyValuePair(Of String, Portfolio.ArbitragePortfolio)("cboPortfolios2", lobjStocks)}
                Dim lobjPortfolios As ComboBox = Find(Of ComboBox)(lobjForm, lobjChoice.Key)
                lobjPortfolios.SelectedItem = lobjPortfolios.Items.Cast(Of Portfolio.ArbitragePortfolio).Single(Function(p) p.ID = lobjChoice.Value.ID)
            Next
            Assert.Null(Press(lobjForm, "btnFetchPortfolioDetails"))
            Dim Line As Func(Of String, String()) = Function(n) Find(Of ListView)(lobjForm, n).Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Where(Function(s, i) i = 0 OrElse i = 6).Select(Function(s) s.Text).ToArray()
            Assert.Equal({"ALPHA", "250"}, Line("lstPortfolio1"))
            Assert.Equal({"BETA", "1500"}, Line("lstPortfolio2"))
        End Using
        ' The lines go, so that Arbitrage Portfolio opens on none kept.
        For Each lobjLine As RecordSplitter.RecordHelper In larrLines
            Call New Portfolio.ArbitragePortfolioDetails(CInt(lobjLine.getFieldByName(5, "APDID", 1))).Delete("")
        Next
    End Sub

    ''' <summary>
    ''' Security Group Details (and Security Level) add a group with two securities found in its
    ''' market, and the group found again lists them; one removed there by ">" (Yes to its question)
    ''' and the group saved, the group found again lists only the other.
    ''' </summary>
    <Fact>
    Public Sub SecurityGroupDetailsAddsAGroupThatListsItsSecurity()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("admin1")))
        Using lobjMDI As New frmMDI
            Using lobjLevel As Form = Item(lobjMDI, "SecurityLevel")
                Assert.IsType(Of Search.frmSecurityGroupDetails)(lobjLevel)
            End Using
            Dim lobjForm As Form = Item(lobjMDI, "SecurityGroupDetails")
            Assert.IsType(Of Search.frmSecurityGroupDetails)(lobjForm)
            Dim lstrName As String = "Blue" & Environment.TickCount
            Press(lobjForm, "btnAddSecurityGroup")
            Find(Of TextBox)(lobjForm, "txtSGName").Text = lstrName
            Dim lobjMarket As ComboBox = Find(Of ComboBox)(lobjForm, "cboMarket")
            lobjMarket.SelectedIndex = lobjMarket.FindStringExact("Equity")
            For Each lstrSymbol As String In {"ALPHA", "BETA"}
                Find(Of TextBox)(lobjForm, "txtSelectSecurityName").Text = lstrSymbol
                Press(lobjForm, "btnFindSecurities")
                Find(Of ListView)(lobjForm, "lvwSecurities").Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = lstrSymbol).Selected = True
                Press(lobjForm, "btnAssignSelectedSecurities")
            Next
            Assert.Contains("Security group added", Press(lobjForm, "btnSaveSecurityGroupDetails"))

            Dim lobjAssigned As ListBox = Find(Of ListBox)(lobjForm, "lbxAssignedSecurities")
            Dim Listed As Func(Of String()) = Function()
                                                  Find(Of TextBox)(lobjForm, "txtSecurityGroupName").Text = lstrName
                                                  Press(lobjForm, "btnFindSecurityGroups")
                                                  Find(Of ListView)(lobjForm, "lvwSecurityGroup").Items(0).Selected = True
                                                  Press(lobjForm, "btnGetSecurityGroupDetails")
                                                  Return lobjAssigned.Items.Cast(Of Object).Select(Function(s) CStr(CallByName(s, "Symbol", CallType.Get))).OrderBy(Function(s) s).ToArray()
                                              End Function
            Assert.Equal({"ALPHA", "BETA"}, Listed())
            Press(lobjForm, "btnEditSecurityGroup")
            lobjAssigned.SelectedIndex = lobjAssigned.Items.Cast(Of Object).ToList().FindIndex(Function(s) CStr(CallByName(s, "Symbol", CallType.Get)) = "ALPHA")
            Dim lobjAnswered As New List(Of String)
            Using lobjAnswering As Timer = OrderEntryTests.Answering(lobjAnswered)
                Find(Of Button)(lobjForm, "btnRemSelectedSecurities").PerformClick()
            End Using
            Assert.Contains("Do you really want to remove Selected Securities?", lobjAnswered.Single())
            Press(lobjForm, "btnSaveSecurityGroupDetails")
            Assert.Equal({"BETA"}, Listed())
            ' Found again, the group shows no securities, so it can't be edited until its details are.
            Press(lobjForm, "btnFindSecurityGroups")
            Assert.False(Find(Of Button)(lobjForm, "btnEditSecurityGroup").Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' NCDEX Warehouse Details finds a symbol's warehouse, listed under its location and symbol,
    ''' whose id, location, symbol and series the row chosen shows, each in its own box.
    ''' </summary>
    <Fact>
    Public Sub NCDEXWarehouseDetailsFindsTheWarehousesOfASymbol()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
        Using lobjMDI As New frmMDI
            Try
                modMDI.gfrmMDIMain = lobjMDI
                Dim lobjForm As Form = Item(lobjMDI, "NCDEXWarehouseDetails")
                Find(Of TextBox)(lobjForm, "txtSearchBySymbol").Text = "SOYBEAN"
                Assert.Null(Press(lobjForm, "btnFind"))
                Dim lobjRow As ListViewItem = Find(Of ListView)(lobjForm, "ctlInheritedList").Items.Cast(Of ListViewItem).Single()
                Assert.Equal({"INDORE", "SOYBEAN"}, {lobjRow.SubItems(1).Text, lobjRow.SubItems(3).Text})
                lobjRow.Selected = True
                Assert.Equal({"1", "INDORE", "SOYBEAN", "FUTCOM"}, {"txtWarehouseID", "txtLocationName", "txtSymbol", "txtSeries"}.Select(Function(n) Find(Of TextBox)(lobjForm, n).Text))
            Finally
                modMDI.gfrmMDIMain = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The screen that the item opens, which stands beside the main window.
    ''' </summary>
    Private Shared Function Screen(Of T As Form)(ByVal pobjMDI As frmMDI, ByVal pstrItem As String) As T
        GetType(frmMDI).GetMethod("mnu_" & pstrItem & "_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(pobjMDI, Nothing)
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>
    ''' My Market Watch's Set Default keeps the chosen watch as admin1's default (its box ticked for
    ''' that watch when the screen opens again), and the Users screen's Set Default MarketWatch on
    ''' trader1 gives trader1 a copy of it with its scrip, listed at trader1's next login; passwords
    ''' retyped on that screen's Edit of trader1 are the ones a login then needs.
    ''' </summary>
    <Fact>
    Public Sub ADefaultMarketWatchIsKeptAndGivenToAUser()
        AdminTests.OnStandInsMastersAsAdmin(Sub(lobjMDI)
                Dim lobjServer As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
                Dim lstrId As String = New RecordSplitter.RecordHelper(lobjServer.GetDataFromServer("AddArbitrageMarketWatch", {"MWName", "MWNoOfLegs", "MWType", "MWFFieldId0", "", ""}, {"Desk Watch", "1", "1", "37", "", ""})).getField(1, 0)
                lobjServer.GetDataFromServer("AddArbitrageMarketWatchTokens", {"MWTMWID0", "MWTEXID0", "MWTSegmentId0", "MWTToken0", "", ""}, {lstrId, "1", "1", "500325", "", ""})
                Dim ListWatches As Action(Of frmMDI) = Sub(m) GetType(frmMDI).GetMethod("ListMarketWatches", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(m, Nothing)
                ListWatches(lobjMDI)
                Dim Choose As Func(Of frmListMarketWatch) = Function()
                                                                Dim lobjList As frmListMarketWatch = Screen(Of frmListMarketWatch)(lobjMDI, "MyMarketWatch")
                                                                Dim lobjWatches As ComboBox = Find(Of ComboBox)(lobjList, "cmbMarketWatch")
                                                                lobjWatches.SelectedIndex = lobjWatches.FindStringExact("Desk Watch")
                                                                Return lobjList
                                                            End Function
                Using lobjList As frmListMarketWatch = Choose()
                    Find(Of CheckBox)(lobjList, "chkSetDefault").Checked = True
                    Assert.Contains("MarketWatch Desk Watch set as your default MarketWatch", Press(lobjList, "btnSaveDefaultMW"))
                End Using
                Using lobjList As frmListMarketWatch = Choose()
                    Assert.True(Find(Of CheckBox)(lobjList, "chkSetDefault").Checked)
                End Using

                Using lobjUser As frmUser = Screen(Of frmUser)(lobjMDI, "Users")
                    Press(lobjUser, "btnFind")
                    Find(Of ListView)(lobjUser, "lstUsers").Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = "trader1").Selected = True
                    Press(lobjUser, "btnGetSelectedUser")
                    Assert.Contains("Default MarketWatch given to trader1: Desk Watch", Press(lobjUser, "btnSetDefaultMW"))
                    ' Passwords retyped on Edit are stored: the next login needs the new ones.
                    Try
                        Press(lobjUser, "btnEditUser")
                        For Each larrBox As String() In {({"txtUSPassword", "trader1new"}), ({"txtUSMobilePassword", "trader1mobile"}), ({"txtUSTransactionPassword", "trader1newtrans"}), ({"txtUSFIELD4", "ABCDE1234F"})}
                            Find(Of TextBox)(lobjUser, larrBox(0)).Text = larrBox(1)
                        Next
                        Assert.Contains("User saved", Press(lobjUser, "btnSaveUser"))
                        Dim LogIn As Func(Of String, String, String) = Function(p, t) lobjServer.GetDataFromServer("LoginServlet", {"loginid", "password", "transactionpassword", "", ""}, {"trader1", p, t, "", ""})
                        Assert.Equal("1|Invalid Login Id or Password", LogIn("trader1pass", "trader1trans"))
                        Assert.StartsWith("0|Login successful", LogIn("trader1new", "trader1newtrans"))
                    Finally
                        lobjServer.GetDataFromServer("EditUser", {"USID", "USPassword", "USTransactionPassword", "", ""}, {"1", "trader1pass", "trader1trans", "", ""})
                    End Try
                End Using
                frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
                ListWatches(lobjMDI)
                Dim lobjCopy As ZALRORO.LocalMarketWatch.MarketWatch = modMDI.gobjMarketWatchColl.Cast(Of ZALRORO.LocalMarketWatch.MarketWatch).Single(Function(w) w.Name = "Desk Watch")
                Assert.Contains("500325^1^1", lobjServer.GetDataFromServer("ListArbitrageMarketWatch", {"MWID", "", ""}, {CStr(lobjCopy.Id), "", ""}))
            End Sub)
    End Sub

    ''' <summary>
    ''' IP Addresses lists the ranges of the user whose back office id or login id is typed: a
    ''' range of dealer1 for dealer1, none for a back office id that no user has.
    ''' </summary>
    <Fact>
    Public Sub TheIPListShowsTheRangesOfTheUserTyped()
        AdminTests.OnStandInsMastersAsAdmin(Sub(lobjMDI)
                Dim lobjServer As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
                Dim lstrId As String = New RecordSplitter.RecordHelper(lobjServer.GetDataFromServer("AddIPAddress", {"IAID", "IABRID", "IAUSID", "IAAddressFrom", "IAAddressTo", "IAAllow", "", ""}, {"", "1", "3", "10.0.0.1", "10.0.0.9", "1", "", ""})).getField(1, 0)
                Try
                    Using lobjList As frmListIPAddress = Screen(Of frmListIPAddress)(lobjMDI, "IPAddress")
                        Dim lobjRows As ListView = Find(Of ListView)(lobjList, "ctlInheritedList")
                        For Each larrCase As String() In {({"ZZZ9", ""}), ({"dealer1", "10.0.0.1"})}
                            Find(Of TextBox)(lobjList, "txtBackOfficeId").Text = larrCase(0)
                            Press(lobjList, "cmdFind")
                            Dim lintFrom As Integer = lobjRows.Columns.Cast(Of ColumnHeader).Single(Function(c) c.Text = "IAAddressFrom").Index
                            Assert.Equal(larrCase(1), String.Join(",", lobjRows.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(lintFrom).Text)))
                        Next
                    End Using
                Finally
                    lobjServer.GetDataFromServer("DeleteIPAddress", {"IAID", "", ""}, {lstrId, "", ""})
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Users' Set MTM Admin refuses a login id that no user has and makes trader1 the MTM admin,
    ''' whom the Users screen of a user who is no administrator then shows.
    ''' </summary>
    <Fact>
    Public Sub TheMTMAdminSetOnUsersIsShownToAUserWhoIsNoAdministrator()
        AdminTests.OnStandInsMastersAsAdmin(Sub(lobjMDI)
                Using lobjUser As frmUser = Screen(Of frmUser)(lobjMDI, "Users")
                    For Each larrLogin As String() In {({"nobody", "User nobody not found"}), ({"trader1", "MTM Admin set Successfully"})}
                        Find(Of TextBox)(lobjUser, "txtMTMUser").Text = larrLogin(0)
                        Assert.Contains(larrLogin(1), Press(lobjUser, "btnSetMTMAdmin"))
                    Next
                End Using
                frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
                Using lobjUser As frmUser = Screen(Of frmUser)(lobjMDI, "Users")
                    Assert.Equal("trader1", Find(Of TextBox)(lobjUser, "txtMTMUser").Text)
                End Using
            End Sub)
    End Sub

    ''' <summary>
    ''' ZALRORO Summary, reached by a login without ZALRORO too, opens titled and lists the user's
    ''' trades a row per exchange and market; opened again after trades of an equity and of a currency
    ''' future, its rows count them with their values as the trade book gives them (lots x lot x price),
    ''' and its Close closes it.
    ''' </summary>
    <Fact>
    Public Sub ZALROROSummaryListsTheNewTradesByExchangeAndMarket()
        AdminTests.OnStandInsMastersAsAdmin(Sub(lobjMDI)
                Dim Summary As Func(Of Dictionary(Of String, Decimal())) = Function()
                                                                              Dim lobjSummary As Form = Item(lobjMDI, "ZALROROSummary")
                                                                              Assert.Equal("ZALRORO Summary", lobjSummary.Text)
                                                                              Dim lobjRows = Find(Of ListView)(lobjSummary, "ctlInheritedList").Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.SubItems(0).Text & "|" & i.SubItems(1).Text, Function(i) Enumerable.Range(2, 7).Select(Function(c) CDec(Val(i.SubItems(c).Text))).ToArray())
                                                                              Press(lobjSummary, "btnClose")
                                                                              Assert.True(lobjSummary.IsDisposed)
                                                                              Return lobjRows
                                                                          End Function
                Dim lobjBefore As Dictionary(Of String, Decimal()) = Summary()
                For Each larrOrder As String() In {({"700101", "1", "2", "1250"}), ({"420001", "4", "3", "83.25"})}
                    DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {larrOrder(0), "2", larrOrder(1), "1", larrOrder(2), larrOrder(3), "", ""})
                Next
                Dim lobjAfter As Dictionary(Of String, Decimal()) = Summary()
                Dim Added As Func(Of String, Decimal()) = Function(k) lobjAfter(k).Select(Function(v, c) v - If(lobjBefore.ContainsKey(k), lobjBefore(k)(c), 0D)).ToArray()
                Assert.Equal({1D, 1D, 2D, 2500D, 0D, 0D, 2D}, Added("NSE|Equity"))
                Assert.Equal({1D, 1D, 3D, 249750D, 0D, 0D, 3D}, Added("NSE|Currency"))
            End Sub)
    End Sub

End Class
