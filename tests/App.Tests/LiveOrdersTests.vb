Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Order confirmations that reach the open order book and Activity Log by themselves, through the
''' main window's broadcast connection.
''' </summary>
Public Class LiveOrdersTests

    ''' <summary>
    ''' The user's order book (F3), listing one order, is open while the main window's broadcast
    ''' connection is on the server stand-in: an order of the user's placed and then modified on the
    ''' server is listed in the book, and then shows its new price, and a resting buy shows its fill
    ''' (nothing pending), without a Refresh. self1's books read its local store (on the SQL Server
    ''' Express stand-in), which the order is fetched into.
    ''' </summary>
    <Theory>
    <InlineData("trader1")>
    <InlineData("self1")>
    Public Sub AnOrderPlacedAndModifiedIsListedInTheOpenOrderBook(ByVal pstrUser As String)
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn(pstrUser)))
        modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Dim Place As Func(Of String, String, RecordSplitter.RecordHelper) = Function(pstrSide, pstrPrice) New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", pstrSide, "5", pstrPrice, "", ""}))
        Dim lobjListed As RecordSplitter.RecordHelper = Place("2", "99000")
        If modMDI.gblnZALROROSelf Then modMDI.OpenSQLExpressConnections() : SelfBooksTests.StoreCurrencyContract() : modMDI.DownloadZALROROOrders()
        WithLiveOrderBook(Sub(lobjBook, lobjList, Listed)
                              Listed(Function() lobjList.GetItemCount > 0)
                              Dim lintBefore As Integer = lobjList.GetItemCount
                              Dim lobjAnswer As RecordSplitter.RecordHelper = Place("2", "99000")
                              Dim lstrOrderNumber As String = lobjAnswer.getFieldByName(5, "OEOrderNumber", 1)
                              Dim Row As Func(Of Integer) = Function() Enumerable.Range(0, lobjList.GetItemCount).Where(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ex. Order No")) = lstrOrderNumber).DefaultIfEmpty(-1).First
                              Assert.True(Listed(Function() Row() >= 0), "The new order is not listed")
                              Assert.Equal(lintBefore + 1, lobjList.GetItemCount)
                              ' The order listed at the opening (self1's from its store) shows its status by name, as a live one.
                              Dim lstrListed As String = lobjListed.getFieldByName(5, "OEOrderNumber", 1)
                              Assert.Equal("Pending", Enumerable.Range(0, lobjList.GetItemCount).Where(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ex. Order No")) = lstrListed).Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Status"))).FirstOrDefault)
                              modMDI.gobjGetDataForStocks.GetDataFromServer("EditOrder", {"OEID", "OEPrice", "", ""}, {lobjAnswer.getFieldByName(5, "OEID", 1), "99100", "", ""})
                              Assert.True(Listed(Function() Row() >= 0 AndAlso CDec(lobjList.GetItemAt(Row(), lobjList.GetColumnIndex("Price"))) = 99100), "The modified price is not listed")
                              Assert.Equal(lintBefore + 1, lobjList.GetItemCount)
                              Dim lstrSell As String = lstrOrderNumber
                              ' A buy far below the market rests, listed open; made a market order, it trades at the last price.
                              lobjAnswer = Place("1", "100")
                              lstrOrderNumber = lobjAnswer.getFieldByName(5, "OEOrderNumber", 1)
                              Assert.True(Listed(Function() Row() >= 0), "The resting buy is not listed")
                              modMDI.gobjGetDataForStocks.GetDataFromServer("EditOrder", {"OEID", "OEPrice", "", ""}, {lobjAnswer.getFieldByName(5, "OEID", 1), "0", "", ""})
                              Assert.True(Listed(Function() Row() >= 0 AndAlso CDec(lobjList.GetItemAt(Row(), lobjList.GetColumnIndex("Pending Qty"))) = 0), "The trade is not listed")
                              Assert.Equal(lintBefore + 2, lobjList.GetItemCount)
                              modMDI.gobjGetDataForStocks.GetDataFromServer("DeleteOrder", {"OEOrderNumber", "", ""}, {lstrSell & "," & lobjListed.getFieldByName(5, "OEOrderNumber", 1), "", ""})
                          End Sub)
    End Sub

    ''' <summary>
    ''' The book's status bar counts and totals its rows (Tot.Ords, Tot.Qty, Tot.Pen.Qty) as live
    ''' lines change them: trader1's book, listing orders and sorted by a Refresh, lists a new resting
    ''' buy where its order id sorts it, and then its larger quantity; self1's, on a new store, is
    ''' empty when that buy arrives, and lists it alone, with no totals row. My Home's order book,
    ''' open beside it and given the same lines, totals its own rows alike.
    ''' </summary>
    <Theory>
    <InlineData("trader1")>
    <InlineData("self1")>
    Public Sub TheOpenOrderBooksTotalsAreThoseOfItsRows(ByVal pstrUser As String)
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn(pstrUser)))
        modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Dim Place As Func(Of String, RecordSplitter.RecordHelper) = Function(pstrQty) New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", pstrQty, "100", "", ""}))
        Dim lobjListed As RecordSplitter.RecordHelper = Place("2")
        If modMDI.gblnZALROROSelf Then
            modMDI.OpenSQLExpressConnections()
            SelfBooksTests.StoreCurrencyContract()
            modMDI.gobjTransactionConn = Nothing
            Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(modMDI.gobjTransactionConn, "LiveOrders" & Now.Ticks, ""))
            modMDI.gobjOrdTransactionConn = modMDI.gobjTransactionConn
            ZALRORO.Order.OpenTable(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, "", True)
        End If
        WithLiveOrderBook(Sub(lobjBook, lobjList, Listed)
                              Dim lobjRefresh As Button = CType(lobjBook.Controls.Find("cmdFind", True)(0), Button)
                              ' Refresh is enabled again once the load's answer is listed; a click focuses it, as a mouse's does.
                              Listed(Function() lobjRefresh.Enabled)
                              lobjRefresh.Focus()
                              lobjRefresh.PerformClick()
                              Listed(Function() lobjRefresh.Enabled)
                              ' My Home, its order book alone in the layout, is open beside it: each book totals its own rows.
                              Dim lstrFolder As String = IO.Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId))
                              IO.Directory.CreateDirectory(lstrFolder)
                              IO.File.WriteAllLines(IO.Path.Combine(lstrFolder, "MyHomePageFormsSeq.txt"), {"", "Order Book,,,,"})
                              MarketWatchMenuTests.WriteMasters("")
                              modMDI.ConnectToSQLLiteMasters()
                              CType(lobjBook.MdiParent, frmMDI).OpenScreen("frmMasters")
                              Dim lobjHome As frmListOrders = CType(lobjBook.MdiParent.MdiChildren.OfType(Of frmMasters).Single.Controls.Find("frmListOrders", True).Single, frmListOrders)
                              ' Its load's answer (Refresh off until it is listed), made before the new order and listed after its line, would drop it.
                              Listed(Function() CType(lobjHome.Controls.Find("cmdFind", True)(0), Button).Enabled)
                              Dim lobjAnswer As RecordSplitter.RecordHelper = Place("4")
                              Dim Check As Action(Of Decimal) = Sub(pdecQty)
                                                                    For Each lobjShown As frmListOrders In {lobjBook, lobjHome}
                                                                        Dim lobjRows As InheritedList.InheritedVirtualListfast = CType(lobjShown.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                                                                        Dim lobjStrip As StatusStrip = CType(lobjShown.Controls.Find("sbarStatusStrip", True)(0), StatusStrip)
                                                                        Dim Shown As Func(Of Decimal()) = Function() {"Tot.Ords", "Tot.Qty", "Tot.Pen.Qty"}.Select(Function(p) CDec("0" & (lobjStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).FirstOrDefault(Function(t) t.StartsWith(p)) & "").Split("="c).Last.Trim)).ToArray
                                                                        Dim Sum As Func(Of String, Decimal) = Function(pstrColumn) Enumerable.Range(0, lobjRows.GetItemCount).Sum(Function(i) CDec("0" & lobjRows.GetItemAt(i, lobjRows.GetColumnIndex(pstrColumn))))
                                                                        Dim Rows As Func(Of Decimal()) = Function() {lobjRows.GetItemCount, Sum("Qty"), Sum("Pending Qty")}
                                                                        Assert.True(Listed(Function() Enumerable.Range(0, lobjRows.GetItemCount).Any(Function(i) lobjRows.GetItemAt(i, lobjRows.GetColumnIndex("Ex. Order No")) = lobjAnswer.getFieldByName(5, "OEOrderNumber", 1) AndAlso CDec(lobjRows.GetItemAt(i, lobjRows.GetColumnIndex("Qty"))) = pdecQty)), "The order's quantity is not listed")
                                                                        Listed(Function() Shown().SequenceEqual(Rows()))
                                                                        Assert.Equal(Rows(), Shown())
                                                                    Next
                                                                End Sub
                              Check(4)
                              modMDI.gobjGetDataForStocks.GetDataFromServer("EditOrder", {"OEID", "OEVolume", "", ""}, {lobjAnswer.getFieldByName(5, "OEID", 1), "6", "", ""})
                              Check(6)
                              modMDI.gobjGetDataForStocks.GetDataFromServer("DeleteOrder", {"OEOrderNumber", "", ""}, {lobjAnswer.getFieldByName(5, "OEOrderNumber", 1) & "," & lobjListed.getFieldByName(5, "OEOrderNumber", 1), "", ""})
                          End Sub)
    End Sub

    ''' <summary>
    ''' The Activity Log, opened by the main window beside the live order book and listing an order,
    ''' lists the order and trade lines of market buys of an equity, a future, a currency future and
    ''' an option, and a currency future's resting buy, as the server lists them after its Refresh:
    ''' the exchange, market and segment (the trade's from its instrument) by name, BUY, the price in
    ''' rupees with two decimals (the currency market's as the server gives it), and the back-office
    ''' id as the User.
    ''' </summary>
    <Fact>
    Public Sub TheActivityLogsLiveRowsReadAsAfterARefresh()
        ' The log's search panel reads the masters, which the login connects.
        Using lobjMasters As New RunnerFolder()
            ScripChoicesTests.LogInOnMasters("1^1^1^1")
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
            modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
            Dim Place As Func(Of String, String, String, String) = Function(pstrToken, pstrVolume, pstrPrice) New RecordSplitter.RecordHelper(modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {pstrToken, "1", "1", pstrVolume, pstrPrice, "", ""})).getFieldByName(5, "OEOrderNumber", 1)
            Dim lstrListed As String = Place("500325", "3", "100"), lstrFuture As String = ""
            Try
                WithLiveOrderBook(Sub(lobjBook, lobjOrders, Listed)
                                      modMDI.gfrmMDIMain.OpenScreen("frmListActivityLog")
                                      Dim lobjLog As frmListActivityLog = modMDI.gfrmMDIMain.MdiChildren.OfType(Of frmListActivityLog).Single
                                      Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjLog.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                                      Dim lobjRefresh As Button = CType(lobjLog.Controls.Find("btnFind", True)(0), Button)
                                      Listed(Function() lobjRefresh.Enabled AndAlso lobjList.GetItemCount > 0)
                                      Dim lstrOrderNumber As String = Place("500325", "3", "0")
                                      lstrFuture = Place("420003", "1", "80")
                                      ' Market buys of ALPHA FUT, NSE USDINR FUT and NSE ALPHA 2500 CE.
                                      Dim larrOrders() As String = {lstrOrderNumber, lstrFuture, Place("600011", "250", "0"), Place("420001", "1", "0"), Place("500401", "250", "0")}
                                      Dim Rows As Func(Of String()) = Function() Enumerable.Range(0, lobjList.GetItemCount).Where(Function(i) larrOrders.Contains(lobjList.GetItemAt(i, lobjList.GetColumnIndex("Order No")))).Select(Function(i) String.Join("|", Enumerable.Range(0, lobjList.Columns.Count).Select(Function(c) (lobjList.GetItemAt(i, c) & "").Trim))).OrderBy(Function(r) r).ToArray
                                      Assert.True(Listed(Function() Rows().Length = 9), "The orders' and trades' lines are not listed")
                                      Dim larrLive() As String = Rows()
                                      lobjRefresh.PerformClick()
                                      Listed(Function() lobjRefresh.Enabled)
                                      Assert.Equal(Rows(), larrLive)
                                  End Sub)
            Finally
                modMDI.gobjGetDataForStocks.GetDataFromServer("DeleteOrder", {"OEOrderNumber", "", ""}, {lstrListed & "," & lstrFuture, "", ""})
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Shows the main window with its broadcast connection on the server stand-in, opens the user's
    ''' order book (F3) in it and hands the book, its list and a wait (up to 10 seconds for a
    ''' condition, which it answers) on; closes all after.
    ''' </summary>
    Private Shared Sub WithLiveOrderBook(ByVal pobjAction As Action(Of frmListOrders, InheritedList.InheritedVirtualListfast, Func(Of Func(Of Boolean), Boolean)))
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI
            BooksTests.WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                ' The broadcast connection is on the stand-in's port beside its HTTP one, as the README's ports file sets it.
                Dim larrServer() As String = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER.Split(":"c)
                modMDI.gstrBroadcastServerIP = larrServer(0) & ":" & (CInt(larrServer(1)) + 1)
                GetType(frmMDI).GetMethod("StartTradeStream", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Try
                    LiveTradesTests.WaitUntilTheTradeStreamServes()
                    lobjMDI.OpenScreen("frmListOrders")
                    Dim lobjBook As frmListOrders = lobjMDI.MdiChildren.OfType(Of frmListOrders).Single
                    pobjAction(lobjBook, CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast),
                               Function(pobjDone)
                                   Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                   While Not pobjDone() AndAlso Now < ldteGiveUp
                                       Application.DoEvents()
                                   End While
                                   Return pobjDone()
                               End Function)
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
    ''' The Activity Log, open and empty, lists again from the server on an order's line; the next
    ''' line comes while the main window's thread is still busy and the new list waits for it: the
    ''' terminal goes on (the log's lock is not waited for on that thread) and the log lists the
    ''' server's row and then the next line's.
    ''' </summary>
    <Fact>
    Public Sub ALineThatComesWhileTheEmptyActivityLogListsAgainIsListedWithoutAHang()
        Const HEADER As String = "~Time|Activity|Exchange|Order No|Account~SLA|SLA|SLA|SRN|SLA~176|136|80|96|72~1|2|3|4|5"
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, "0||0|5" & HEADER, "0||1|5" & HEADER & "~10:00:01|Ord.Conf.|ZALVITRO|1000000001|CLIENT1"), lobjMDI As New frmMDI
            ScripChoicesTests.LogInOnMasters("1^1^1^1")
            modMDI.gblnZALROROSelf = False
            Try
                BooksTests.WithBookColumns(Sub()
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    modMDI.gfrmMDIMain = lobjMDI
                    lobjMDI.OpenScreen("frmListActivityLog")
                    Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjMDI.MdiChildren.OfType(Of frmListActivityLog).Single.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                    Dim Wait As Func(Of Func(Of Boolean), Boolean) = Function(pobjDone)
                                                                         Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                                                         While Not pobjDone() AndAlso Now < ldteGiveUp
                                                                             Application.DoEvents()
                                                                         End While
                                                                         Return pobjDone()
                                                                     End Function
                    Dim Lists As Func(Of Integer) = Function() TestServer.Received(lobjRequests, Function(r) r.StartsWith(Constants.OrderConstants.URL_LIST_ACTIVITYLOG))
                    Wait(Function() Lists() = 1 AndAlso lobjList.Columns.Count = 5)
                    Dim Arrive As Action(Of String) = Sub(pstrOrderNumber)
                                                          Dim larrLine() As String = Enumerable.Repeat("", 72).ToArray
                                                          larrLine(0) = "50" : larrLine(1) = "2073" : larrLine(3) = "ZALVITRO" : larrLine(4) = "Equity" : larrLine(5) = "500325" : larrLine(8) = pstrOrderNumber
                                                          larrLine(29) = "1" : larrLine(53) = "CLIENT1" : larrLine(55) = "ALPHA" : larrLine(67) = "10:00:02"
                                                          GetType(frmMDI).GetMethod("OrderStreamArrived", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {String.Join("|", larrLine), False})
                                                      End Sub
                    Arrive("1000000001")
                    Assert.True(Wait(Function() Lists() = 2), "The empty log does not list again")
                    ' The window's thread is busy with other screens while the answer comes.
                    Threading.Thread.Sleep(1000)
                    Dim lobjWindowThread As Threading.Thread = Threading.Thread.CurrentThread, lblnHung As Boolean
                    Using lobjWatch As New Threading.Timer(Sub(o)
                                                               lblnHung = True
                                                               lobjWindowThread.Interrupt()
                                                           End Sub, Nothing, 10000, Threading.Timeout.Infinite)
                        Arrive("1000000002")
                    End Using
                    Dim lblnListed As Boolean = Wait(Function() lobjList.GetItemCount = 2)
                    Assert.False(lblnHung, "The terminal hangs at the next line")
                    Assert.True(lblnListed, "The log does not list both orders")
                    Assert.Equal({"1000000002", "1000000001"}, Enumerable.Range(0, 2).Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Order No"))).ToArray)
                End Sub)
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

End Class
