Imports System.Windows.Forms
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' Market data screens: the depth window fed by a broadcast depth message, and the option
''' pricing rules of the option aid on values worked out by hand.
''' </summary>
Public Class MarketDataTests

    <Fact>
    Public Sub ADepthMessageOfTheShownScripFillsTheSummaryAndFiveLevels()
        ' ZALVITRO is exchange 1 in the terminal's list; the key of "1||500112||ZALVITRO" is
        ' 500112^1^1, the exchange, market and token fields of the depth message.
        LoginTests.LogIn()
        Using lobjMBP As New frmMarketByPrice
            lobjMBP.UpdateMBPUsingTokenString("1||500112||ZALVITRO", False, False, False)
            Dim lstrMessage As String = "60|10:15:00|1|1|500112||500112|12000|251.50|+|2.00|0.80|10|10:14:59|250.75"
            For lintLevel As Integer = 1 To 5
                lstrMessage &= "|" & (100 * lintLevel) & "|" & (251.5 - lintLevel).ToString("0.00") & "|" & lintLevel
            Next
            For lintLevel As Integer = 1 To 5
                lstrMessage &= "|" & (200 * lintLevel) & "|" & (251.5 + lintLevel).ToString("0.00") & "|" & (lintLevel + 1)
            Next
            lstrMessage &= "|5000|6000|249.00|252.00|248.50|249.50||40|3018000.00||275.00|225.00"
            lobjMBP.MessageArrived(lstrMessage)
            ' Another scrip's depth is not shown.
            lobjMBP.MessageArrived(lstrMessage.Replace("|500112|", "|500113|").Replace("251.50", "999.00"))

            Assert.True(lobjMBP.Is_ScripPresent(1, 1, 500112))
            Assert.Equal("251.50", lobjMBP.Fields(frmMarketByPrice.MBPField.LastTradePrice).DisplayValue)
            Assert.Equal("12000", lobjMBP.Fields(frmMarketByPrice.MBPField.Volume).DisplayValue)
            Assert.Equal("6000", lobjMBP.Fields(frmMarketByPrice.MBPField.TotalSellQuantity).DisplayValue)
            Dim lobjDepth As ListView = CType(lobjMBP.Controls("lvwDepth"), ListView)
            Assert.Equal({"1", "100", "250.50", "252.50", "200", "2"}, lobjDepth.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)
            Assert.Equal({"5", "500", "246.50", "256.50", "1000", "6"}, lobjDepth.Items(4).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' A watch as the server lists it (one column, the last price at 8, and the scrip ALPHA,
    ''' 500325^1^1) names its scrip to the receiver with the scrip's feed token, the receiver's
    ''' market watch line then moves its price, and the depth window opens on its scrip.
    ''' </summary>
    <Fact>
    Public Sub AWatchsScripIsOpenedAtTheReceiverAndItsPriceMovesWithTheLines()
        Dim lstrWatch As String = String.Join("~", "0||19", "5|7|MW5|1|3|7||7||||||^0^0||1|N|1||", "0||1|14", "43|8|0|0|Last Trade Price|||2|0|2|8|||",
            "0||1|77", "61||1|1|500325||||2450" & New String("|"c, 69), "0||1|6", "8|1|1|500325|1|")
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & _
                        "INSERT INTO Securities VALUES (1, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', '', 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            LoginTests.LogIn()
            Dim lobjListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            lobjListener.Start()
            modMDI.gstrDirectBroadcastIP = "127.0.0.1"
            modMDI.gstrDirectBroadcastPort = CStr(CType(lobjListener.LocalEndpoint, Net.IPEndPoint).Port)
            modMDI.gblnDirectBroadcastConfigured = True
            Try
                Using lobjMDI As New frmMDI, lobjWatch As New frmMultiLegMW
                    GetType(frmMDI).GetMethod("ConnectDirectBroadcast", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                    Using lobjReceiver As Net.Sockets.TcpClient = lobjListener.AcceptTcpClient(), lobjLines As New IO.StreamReader(lobjReceiver.GetStream())
                        lobjReceiver.ReceiveTimeout = 5000
                        Assert.Equal("CONNECT|7|abc123", lobjLines.ReadLine())
                        ' A scrip of the standard feed alone sends no header-only request to the receiver.
                        modMDI.SendMessagesOverSocket("OPEN|7|abc123|5|500325^2^2")
                        lobjWatch.MarketWatchId = 5
                        lobjWatch.Show()
                        lobjWatch.SetMessage(lstrWatch)
                        lobjWatch.SendOpenBroadcastMsg()
                        Assert.Equal("OPEN|7|abc123|5|500325^1^1^500325", lobjLines.ReadLine())

                        modMDI.gfrmMarketWatch.Add(lobjWatch)
                        Dim lbytLine() As Byte = Text.Encoding.ASCII.GetBytes("61||1|1|500325||||2460.5" & New String("|"c, 69) & vbLf)
                        lobjReceiver.GetStream().Write(lbytLine, 0, lbytLine.Length)
                        Dim ldteGiveUp As Date = Now.AddSeconds(5)
                        While lobjWatch.ctlMarketWatchControl.GetCellData(0, 0) <> "2460.5" AndAlso Now < ldteGiveUp
                            Application.DoEvents()
                        End While
                        Assert.Equal("2460.5", lobjWatch.ctlMarketWatchControl.GetCellData(0, 0))

                        ' F5 shows the depth of the watch's selected scrip.
                        modMDI.gfrmActiveMarketWatch = lobjWatch
                        lobjMDI.ShowMarketByPrice(New KeyEventArgs(Keys.F5))
                        Assert.True(modMDI.gfrmMarketByPrice.Is_ScripPresent(1, 1, 500325))
                        modMDI.gfrmMarketByPrice.Close()
                    End Using
                End Using
            Finally
                modMDI.gfrmMarketWatch.Clear()
                modMDI.gblnDirectBroadcastConfigured = False
                If modMDI.gobjReceiveDirectBroadcastSocket IsNot Nothing Then modMDI.gobjReceiveDirectBroadcastSocket.Disconnect()
                lobjListener.Stop()
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TopGainersListTheScripsOfTheServersAnswer()
        Dim lstrAnswer As String = "0||2|3~TGSymbol|TGLastTradePrice|TGPercentageChangeInPrice~S|N|N~5|7|4~1|2|3~ALPHA|2450|2.08~GAMMA|3980.75|2.07"
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjGainers As New frmListTopGainers
            GetType(frmListTopGainers).GetMethod("DisplayData", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjGainers, {lstrAnswer})
            Assert.Equal(2, CType(lobjGainers.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast).GetItemCount())
        End Using
    End Sub

    ''' <summary>
    ''' A list screen's answer comes on the thread that sent its request and is listed on the screen's
    ''' own thread, which paints the list: while that thread is held, nothing is listed; once it runs
    ''' again, the rows are.
    ''' </summary>
    <Theory>
    <InlineData(GetType(frmListMostActiveByVolume))>
    <InlineData(GetType(frmListMostActiveByValue))>
    <InlineData(GetType(frmListTopGainers))>
    <InlineData(GetType(frmListTopLosers))>
    <InlineData(GetType(frmListGappingUpToday))>
    Public Sub AListsAnswerIsListedOnTheScreensOwnThread(ByVal pobjScreen As Type)
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, "0||2|3~TGSymbol|TGLastTradePrice|TGPercentageChangeInPrice~S|N|N~5|7|4~1|2|3~ALPHA|2450|2.08~GAMMA|3980.75|2.07"), lobjList As Form = CType(Activator.CreateInstance(pobjScreen), Form)
            lobjList.Show()
            Dim lobjRows As InheritedList.InheritedVirtualListfast = CType(lobjList.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
            Dim ldteGiveUp As Date = Now.AddSeconds(10)
            While Received(lobjRequests, Function(r) True) = 0 AndAlso Now < ldteGiveUp
                Threading.Thread.Sleep(10)
            End While
            Threading.Thread.Sleep(1000)
            Dim lintListedMeanwhile As Integer = lobjRows.GetItemCount()
            ldteGiveUp = Now.AddSeconds(10)
            While lobjRows.GetItemCount() = 0 AndAlso Now < ldteGiveUp
                Application.DoEvents()
            End While
            Assert.Equal({0, 2}, {lintListedMeanwhile, lobjRows.GetItemCount()})
        End Using
    End Sub

    ''' <summary>
    ''' A list screen's request as it loads asks for the number of rows that its Top box shows, 20.
    ''' </summary>
    <Fact>
    Public Sub AListScreensFirstRequestAsksForTheTopItShows()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, "0||0|0~~~~"), lobjList As New frmListTopGainers
            lobjList.Show()
            Dim ldteGiveUp As Date = Now.AddSeconds(10)
            While Received(lobjRequests, Function(r) True) = 0 AndAlso Now < ldteGiveUp
                Threading.Thread.Sleep(10)
            End While
            Assert.Equal("20", lobjList.Controls.Find("CboTop", True)(0).Text)
            Assert.Contains("Top=20&", Uri.UnescapeDataString(lobjRequests(0)))
        End Using
    End Sub

    ''' <summary>
    ''' A list screen's price band boxes step down by a tick and stop at 0: Down on 0 leaves 0.
    ''' </summary>
    <Fact>
    Public Sub APriceBandBoxSteppedDownFromZeroStaysZero()
        LoginTests.LogIn()
        For Each lobjScreen As Type In {GetType(frmListMostActiveByValue), GetType(frmListTopLosers), GetType(frmListTopGainers)}
            Using lobjList As Form = CType(Activator.CreateInstance(lobjScreen), Form)
                For Each lstrBox As String In {"tbhigh", "tbLow"}
                    Dim lobjBox As Control = lobjList.Controls.Find(lstrBox, True)(0)
                    lobjBox.Text = "0"
                    lobjScreen.GetMethod(lstrBox & "_KeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjList, {lobjBox, New KeyEventArgs(Keys.Down)})
                    Assert.Equal("0", lobjBox.Text)
                Next
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Most Active by Volume, opened by its item on the server stand-in, lists of ZALVITRO's equities
    ''' traded today (ALPHA at 2450, BETA at 810.5, GAMMA at 3980.75) only those whose last price lies
    ''' within the price band it posts: 500 to 1000 is BETA alone. Its volume and value are the sums of
    ''' the day's trade rows: a buy and a sell of 2 are two trades. A currency's prices are listed to
    ''' their fourth decimal.
    ''' </summary>
    <Fact>
    Public Sub MostActiveByVolumeSumsTheDaysTradesAndListsOnlyTheScripsWithinItsPriceBand()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db")
            AdminTests.OnStandInsMastersAsAdmin(Sub(lobjMDI)
                    For Each lstrToken As String In {"500325", "500112", "532540"}
                        DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {lstrToken, "1", "2", "1", "0", "", ""})
                    Next
                    AdminTests.MessageOf(Sub() GetType(frmMDI).GetMethod("mnu_MostActiveByVolume_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing))
                    Dim lobjList As Form = lobjMDI.MdiChildren.Single()
                    Dim lobjRows As InheritedList.InheritedVirtualListfast = CType(lobjList.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                    Dim Listed As Func(Of Integer, String()) = Function(pintCount)
                                                                   Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                                                   While lobjRows.GetItemCount() <> pintCount AndAlso Now < ldteGiveUp
                                                                       Application.DoEvents()
                                                                   End While
                                                                   Dim lintSymbol As Integer = Array.IndexOf(lobjRows.GetColumnHeaders(), "MVOSymbol")
                                                                   Return Enumerable.Range(0, lobjRows.GetItemCount()).Select(Function(i) lobjRows.GetItemAt(i, lintSymbol)).ToArray()
                                                               End Function
                    ' The screen lists every exchange's as it loads: that answer comes first, not after the Find's.
                    Dim ldteLoaded As Date = Now.AddSeconds(10)
                    While lobjRows.GetItemCount() = 0 AndAlso Now < ldteLoaded
                        Application.DoEvents()
                    End While
                    Dim Box As Func(Of String, Control) = Function(n) lobjList.Controls.Find(n, True)(0)
                    CType(Box("cboExchange"), ComboBox).SelectedIndex = CType(Box("cboExchange"), ComboBox).FindStringExact(Constants.General.EX_ZALVITRO)
                    CType(Box("cboMarket"), ComboBox).SelectedIndex = CType(Box("cboMarket"), ComboBox).FindStringExact("Equity")
                    CType(Box("btnFind"), Button).PerformClick()
                    Assert.Equal({"ALPHA", "BETA", "GAMMA"}, Listed(3).OrderBy(Function(s) s))
                    ' A buy and a sell of 2 ALPHA at market, each filled at its last price, add 4 to its volume and 4 times that price to its value.
                    Dim ALPHA As Func(Of String, Decimal) = Function(c) CDec(lobjRows.GetItemAt(Array.IndexOf(Listed(3), "ALPHA"), Array.IndexOf(lobjRows.GetColumnHeaders(), "MVO" & c)))
                    Dim ldecBefore() As Decimal = {ALPHA("VolumeTradedToday"), ALPHA("ValueTradedToday")}
                    For Each lstrSide As String In {"1", "2"}
                        DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", lstrSide, "2", "0", "", ""})
                    Next
                    CType(Box("btnFind"), Button).PerformClick()
                    Dim ldteCounted As Date = Now.AddSeconds(10)
                    ' An earlier Find's answer, sent while the orders went in, can come first: the answer that counts both is waited for.
                    While ALPHA("VolumeTradedToday") <> ldecBefore(0) + 4 AndAlso Now < ldteCounted
                        Application.DoEvents()
                    End While
                    Assert.Equal({ldecBefore(0) + 4, ldecBefore(1) + 4 * ALPHA("LastTradePrice")}, {ALPHA("VolumeTradedToday"), ALPHA("ValueTradedToday")})
                    Box("tbLow").Text = "500"
                    Box("tbhigh").Text = "1000"
                    CType(Box("btnFind"), Button).PerformClick()
                    Assert.Equal({"BETA"}, Listed(1))
                    ' A currency's prices are listed to their fourth decimal: NSE USDINR bought at 83.2750 and sold at 83.2475.
                    For Each larrOrder As String() In {({"1", "83.2750"}), ({"2", "83.2475"})}
                        DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"420001", "2", "4", larrOrder(0), "1", larrOrder(1), "", ""})
                    Next
                    CType(Box("cboExchange"), ComboBox).SelectedIndex = CType(Box("cboExchange"), ComboBox).FindStringExact("NSE")
                    CType(Box("cboMarket"), ComboBox).SelectedIndex = CType(Box("cboMarket"), ComboBox).FindStringExact("Currency")
                    Box("tbLow").Text = ""
                    Box("tbhigh").Text = ""
                    CType(Box("btnFind"), Button).PerformClick()
                    Dim USDINR As Func(Of String, String) = Function(c) Enumerable.Range(0, lobjRows.GetItemCount()).Where(Function(i) lobjRows.GetItemAt(i, Array.IndexOf(lobjRows.GetColumnHeaders(), "MVOToken")) = "420001").Select(Function(i) lobjRows.GetItemAt(i, Array.IndexOf(lobjRows.GetColumnHeaders(), "MVO" & c))).FirstOrDefault()
                    Dim ldteFound As Date = Now.AddSeconds(10)
                    While USDINR("LastTradePrice") Is Nothing AndAlso Now < ldteFound
                        Application.DoEvents()
                    End While
                    Assert.Equal({"83.2475", "83.2750", "83.2475"}, {"LastTradePrice", "HighPrice", "LowPrice"}.Select(USDINR).ToArray())
                End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The orders (token, exchange, market, side, price and, if given, volume, else 1) placed in the session.
    ''' </summary>
    Private Shared Sub Place(ByVal parrOrders()() As String)
        For Each larrOrder As String() In parrOrders
            DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {larrOrder(0), larrOrder(1), larrOrder(2), larrOrder(3), If(larrOrder.Length > 5, larrOrder(5), "1"), larrOrder(4), "", ""})
        Next
    End Sub

    ''' <summary>
    ''' pobjTest in trader1's main window, started as the program starts on the server stand-in after
    ''' trader1's orders went in.
    ''' </summary>
    Private Shared Sub AsTraderAfterOrders(ByVal parrOrders()() As String, ByVal pobjTest As Action(Of frmMDI))
        ' The watches are saved in the user's screen fields database, opened anew in this test's folder.
        If modMDI.gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then modMDI.gobjSQLLiteUserScreenFieldsCon.Close()
        modMDI.gobjSQLLiteUserScreenFieldsCon = Nothing
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Try
                BrokerStandIn.LogIn("trader1")
                AdminTests.DownloadStandInsMasters()
                Place(parrOrders)
                LoginTests.StartAs(lobjMDI, "trader1")
                pobjTest(lobjMDI)
            Finally
                For Each lobjChild As Form In lobjMDI.MdiChildren
                    lobjChild.Dispose()
                Next
                modMDI.gfrmMarketWatch.Clear()
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                GUI.cmpForm.FormsHash = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The tokens of the watch's rows, once it holds parrTokens or 10 seconds have passed.
    ''' </summary>
    Private Shared Function Held(ByVal pobjWatch As frmMultiLegMW, ByVal parrTokens() As String) As HashSet(Of String)
        Dim ldteGiveUp As Date = Now.AddSeconds(10)
        Do
            Dim lobjHeld As New HashSet(Of String)(Enumerable.Range(0, pobjWatch.ctlMarketWatchControl.MaxRow).Select(Function(i) CStr(pobjWatch.ctlMarketWatchControl.GetRowInfo(i).Tokens(0))))
            If lobjHeld.IsSupersetOf(parrTokens) OrElse Now >= ldteGiveUp Then Return lobjHeld
            Application.DoEvents()
        Loop
    End Function

    ''' <summary>
    ''' Each statistics screen with a Create Market Watch button, opened by its item in the trader's
    ''' main window on the server stand-in, with trades that fill its list (BETA bought over its
    ''' previous high and sold under its previous close is a bearish bar reversal): a row selected,
    ''' the button opens a watch of the scrips that the list holds.
    ''' </summary>
    <Fact>
    Public Sub CreateMarketWatchOpensAWatchOfTheListsScripsOnEachStatisticsScreen()
        AsTraderAfterOrders({({"500325", "1", "1", "1", "0"}), ({"500112", "1", "1", "1", "835"}), ({"500112", "1", "1", "2", "815"})}, Sub(lobjMDI)
                For Each lstrItem As String In {"MostActiveByVolume", "MostActiveByValue", "TopGainers", "TopLosers", "GappingUpToday", "BullishBarReversal", "BearishBarReversal"}
                    Dim lobjOpen() As Form = lobjMDI.MdiChildren
                    AdminTests.MessageOf(Sub() GetType(frmMDI).GetMethod("mnu_" & lstrItem & "_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing))
                    Dim lobjList As Form = lobjMDI.MdiChildren.Except(lobjOpen).Single()
                    Dim lobjRows As InheritedList.InheritedVirtualListfast = CType(lobjList.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    While lobjRows.Items.Count = 0 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Dim lintToken As Integer = Array.FindIndex(lobjRows.GetColumnHeaders(), Function(h) h.EndsWith("Token"))
                    Dim larrListed() As String = Enumerable.Range(0, lobjRows.GetItemCount()).Select(Function(i) CStr(CInt(lobjRows.GetItemAt(i, lintToken)))).ToArray()
                    Assert.NotEmpty(larrListed)
                    ' Top Gainers and Losers read a row's segment with no instrument name, which leaves out the
                    ' currency rows: their watches hold the equity that this test bought or sold.
                    Dim larrHeld() As String = If(lstrItem = "TopGainers", {"500325"}, If(lstrItem = "TopLosers", {"500112"}, larrListed))
                    lobjRows.Items(0).Selected = True
                    lobjOpen = lobjMDI.MdiChildren
                    Dim lstrMessage As String = AdminTests.MessageOf(Sub() CType(lobjList.Controls.Find("btnCreateMW", True)(0), Button).PerformClick())
                    Dim lobjWatch As frmMultiLegMW = lobjMDI.MdiChildren.Except(lobjOpen).OfType(Of frmMultiLegMW).SingleOrDefault()
                    Assert.True(lobjWatch IsNot Nothing, lstrItem & ": " & lstrMessage)
                    Dim lobjHeld As HashSet(Of String) = Held(lobjWatch, larrHeld)
                    Assert.Subset(lobjHeld, New HashSet(Of String)(larrHeld))
                    Assert.Subset(New HashSet(Of String)(larrListed), lobjHeld)
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' My Market Watch's predefined watches, each by its button on the PreDefined tab of the screen
    ''' that the trader's item opens, for All: after buys over the previous close of an NSE equity, a
    ''' currency option, an MCX future and an NSE stock option, and sells under it of another equity and
    ''' commodity future, each watch holds its list's scrips of every market (the most active all six,
    ''' the gainers the four bought, the losers the two sold). It puts the last prices back, so that the
    ''' other tests' orders fill as before.
    ''' </summary>
    <Fact>
    Public Sub EachPredefinedWatchHoldsTheScripsOfItsListInEveryMarket()
        Dim larrOrders()() As String = {({"700101", "2", "1", "1", "1260"}), ({"420004", "1", "4", "1", "0.46"}), ({"410003", "5", "3", "1", "6550"}),
                                        ({"500401", "2", "2", "1", "63", "250"}), ({"532540", "1", "1", "2", "3850"}), ({"410002", "4", "3", "2", "51500"})}
        AsTraderAfterOrders(larrOrders, Sub(lobjMDI)
                For Each larrButton As String() In {({"btnActiveByVol", "0", "6"}), ({"btnActiveByVal", "0", "6"}), ({"btnTopGainers", "0", "4"}), ({"btnTopLosers", "4", "2"})}
                    GetType(frmMDI).GetMethod("mnu_MyMarketWatch_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                    Dim lobjList As frmListMarketWatch = Application.OpenForms.OfType(Of frmListMarketWatch)().Last()
                    CType(lobjList.Controls.Find("tbMarketwatch", True)(0), TabControl).SelectedTab = CType(lobjList.Controls.Find("tapPredefine", True)(0), TabPage)
                    ' The screen opens on the user's default exchange: All is chosen.
                    Dim lobjExchange As ComboBox = CType(lobjList.Controls.Find("cboExchange", True)(0), ComboBox)
                    lobjExchange.SelectedIndex = lobjExchange.FindStringExact("All")
                    Dim lobjOpen() As Form = lobjMDI.MdiChildren
                    Dim lstrMessage As String = AdminTests.MessageOf(Sub() CType(lobjList.Controls.Find(larrButton(0), True)(0), Button).PerformClick())
                    Dim lobjWatch As frmMultiLegMW = lobjMDI.MdiChildren.Except(lobjOpen).OfType(Of frmMultiLegMW).SingleOrDefault()
                    Dim larrListed() As String = larrOrders.Skip(CInt(larrButton(1))).Take(CInt(larrButton(2))).Select(Function(o) o(0)).ToArray()
                    Assert.True(lobjWatch IsNot Nothing, larrButton(0) & ": " & lstrMessage)
                    Assert.Subset(Held(lobjWatch, larrListed), New HashSet(Of String)(larrListed))
                    ' Each contract's row shows its instrument name, place 39 of its message.
                    For Each lstrKey As String In Enumerable.Range(0, lobjWatch.ctlMarketWatchControl.MaxRow).Select(Function(i) lobjWatch.ctlMarketWatchControl.GetRowInfo(i).KeysTEM(0)).Where(Function(k) Not k.EndsWith("^1"))
                        Assert.NotEmpty(CType(lobjWatch.MarketWatchHelper.MW_Datahash(lstrKey), MultiLegMW.MWRef).MWDataArray(39).Value)
                    Next
                Next
                ' The other tests' orders find the last prices of the stand-in's start again.
                Place({({"700101", "2", "1", "2", "1250"}), ({"420004", "1", "4", "2", "0.45"}), ({"410003", "5", "3", "2", "6500"}), ({"500401", "2", "2", "2", "62.5", "250"}), ({"532540", "1", "1", "1", "3980.75"}), ({"410002", "4", "3", "1", "52000"})})
            End Sub)
    End Sub

    ''' <summary>
    ''' The 52 week screen puts each answer in its own list, and a failure's message in the note of
    ''' that list.
    ''' </summary>
    <Fact>
    Public Sub New52WeekHighsAndLowsGoToTheirOwnListsAndFailuresToTheirNotes()
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjReport As New frmNew52HidhlowReport
            Dim lenmFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            GetType(frmNew52HidhlowReport).GetMethod("DisplayDataHigh", lenmFlags).Invoke(lobjReport, {"0||1|2~HLSymbol|HLLastTradePrice~S|N~5|7~1|2~ALPHA|2450"})
            GetType(frmNew52HidhlowReport).GetMethod("DisplayDataLow", lenmFlags).Invoke(lobjReport, {"1|No new lows|0"})
            Assert.Equal(1, CType(lobjReport.Controls.Find("ctlInheritedListViewHigh", True)(0), InheritedList.InheritedVirtualListfast).GetItemCount())
            Assert.Equal(0, CType(lobjReport.Controls.Find("ctlInheritedListViewLow", True)(0), InheritedList.InheritedVirtualListfast).GetItemCount())
            Assert.Equal("No new lows", lobjReport.Controls.Find("lblNoteLow", True)(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' S = K = 100, r = 5 %, no dividend, volatility 20 %, 365 days: d1 = 0.35, d2 = 0.15,
    ''' call = 100 N(0.35) - 100 e^-0.05 N(0.15) = 10.45, put = 95.12 N(-0.15) - 100 N(-0.35) = 5.57.
    ''' </summary>
    <Fact>
    Public Sub BlackScholesPricesCallAndPutByHand()
        Dim lobjPricer As New BlackScholes
        Assert.Equal(10.45, lobjPricer.CalculateOptionPrice("Call", EURPOEAN, 100, 100, 365, 5, 0, 20), 2)
        Assert.Equal(5.57, lobjPricer.CalculateOptionPrice("Put", EURPOEAN, 100, 100, 365, 5, 0, 20), 2)
    End Sub

    ''' <summary>
    ''' S = 100, K = 110, one year in two steps, volatility 0.2, rate 0.1: u = e^(0.2 √0.5) = 1.1519,
    ''' d = 0.8681, p = (e^0.05 - d) / (u - d) = 0.6454. The European put rolls back to 8.08; the
    ''' American put is worth exercising at once, 110 - 100 = 10.
    ''' </summary>
    <Fact>
    Public Sub CoxRubinsteinPricesEuropeanAndAmericanPutsByHand()
        Dim lobjPricer As New CoxRubinstien
        Assert.Equal(8.08, lobjPricer.CalculateOptionsPrice("Put", EURPOEAN, 100, 110, 1, 0.1, 0, 0.2, 2), 2)
        Assert.Equal(10.0, lobjPricer.CalculateOptionsPrice("Put", AMERICAN, 100, 110, 1, 0.1, 0, 0.2, 2), 2)
        Assert.Equal(8.55, lobjPricer.CalculateOptionsPrice("Call", EURPOEAN, 100, 110, 1, 0.1, 0, 0.2, 2), 2)
    End Sub

End Class
