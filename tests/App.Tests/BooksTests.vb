Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Books and positions: the partial square-off of a net position hands on the quantity the user
''' chose, never more than the carried quantity, and a cancel as -1; a position conversion offers
''' the open quantity of the row's product and no more.
''' </summary>
Public Class BooksTests

    Private Shared Function SquareOffWith(ByVal pintNetQty As Integer, ByVal pstrQty As String, ByVal pstrButton As String) As Integer
        Dim lintSelected As Integer = Integer.MinValue
        Using lobjForm As New frmPartialSquareOffQtyForm(pintNetQty)
            AddHandler lobjForm.QtySelected, Sub(pintQty) lintSelected = pintQty
            lobjForm.Show()
            lobjForm.Controls.Find("txtQty", True)(0).Text = pstrQty
            If pstrButton Is Nothing Then
                lobjForm.Close()
            Else
                AdminTests.MessageOf(Sub() lobjForm.GetType.GetMethod(pstrButton & "_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty}))
            End If
            Application.DoEvents()
        End Using
        Return lintSelected
    End Function

    ''' <summary>
    ''' Runs pobjAction with the books' columns from user 7's key map, as a login sets them, and
    ''' takes them and the main window away after.
    ''' </summary>
    Friend Shared Sub WithBookColumns(ByVal pobjAction As System.Action)
        modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
        GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
        Try
            pobjAction()
        Finally
            modMDI.gfrmMDIMain = Nothing
            modMDI.gobjKeyMapController = Nothing
            GUI.cmpForm.FormColumnHash = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' An order book answer: two orders under the book's column names, then the totals record
    ''' that the book reads apart (header field 2 counts it).
    ''' </summary>
    Private Const ORDERS As String = "0||3|10~OEID|Exch|Market|Symbol|Buy/Sell|Qty|Pending Qty|Price|Value|Status~N|S|S|S|S|N|N|N|N|S~40|80|80|80|60|40|80|60|60|80~1|2|3|4|5|6|7|8|9|10" &
        "~1|ZALVITRO|Equity|ALPHA|Buy|10|10|2400|24000|Pending~2|ZALVITRO|Equity|BETA|Sell|2|0|800|1600|Traded~|||||12|10||25600|"

    ''' <summary>
    ''' The order book opens with its status filters, lists the server's orders without the totals
    ''' record, finds its columns by the key map's common names, and asks for the chosen status.
    ''' </summary>
    <Fact>
    Public Sub TheOrderBookListsTheServersOrdersAndAsksForTheChosenStatus()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(New List(Of String), ORDERS), lobjBook As New frmListOrders
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            lobjBook.Show()
            lobjBook.RefreshForm(ORDERS, "")
            Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
            Assert.Equal(2, lobjList.GetItemCount)
            Assert.Equal("Traded", lobjList.GetValueOfObjectAt(lobjList.GetModelObject(1), lobjList.GetColumnIndex("Status")))
            Assert.Equal(12, CInt(lobjBook.GetValue(KeyMaps.KeyMapConstants.TOTALQTY)))
            Dim lobjStatus As ComboBox = CType(lobjBook.Controls.Find("cboStatus", True)(0), ComboBox)
            Assert.Equal({"All", "Pending", "Traded", "Cancelled", "Unsent Orders"}, lobjStatus.Items.Cast(Of String).ToArray)
            lobjStatus.SelectedIndex = 1
            GetType(frmListOrders).GetMethod("SetValueParametersFromControl", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjBook, {"", "", "", "", ""})
            Dim larrNames() As String = CType(GetType(frmListOrders).GetField("mstrNameParameters", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjBook), String())
            Dim larrValues() As String = CType(GetType(frmListOrders).GetField("mstrValueParameters", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjBook), String())
            Assert.Equal("1", larrValues(Array.IndexOf(larrNames, "OEStatus")))
            modMDI.gobjKeyMapController = Nothing
            GUI.cmpForm.FormColumnHash = Nothing
        End Using
    End Sub

    ''' <summary>
    ''' A server answer that comes on another thread while the book is still being shown (its load
    ''' has asked, the window's creation has not returned) is listed on the book's own thread, not
    ''' on the answering one beside the showing.
    ''' </summary>
    <Fact>
    Public Sub AnAnswerThatComesWhileTheBookIsShownIsListedOnTheBooksThread()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(New List(Of String), ORDERS), lobjMDI As New frmMDI, lobjBook As New frmListOrders
            WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                lobjBook.MdiParent = lobjMDI
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Dim lintListedMeanwhile As Integer = -1
                AddHandler lobjBook.Load, Sub()
                                              Dim lobjAnswer As New Threading.Thread(Sub() lobjBook.RefreshForm(ORDERS, ""))
                                              lobjAnswer.Start()
                                              lobjAnswer.Join()
                                              lintListedMeanwhile = lobjList.GetItemCount
                                          End Sub
                lobjBook.Show()
                Assert.Equal(0, lintListedMeanwhile)
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjList.GetItemCount = 0 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Assert.Equal(2, lobjList.GetItemCount)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The answer to the trade book's Refresh comes on the thread that sent it and is listed on the
    ''' book's own thread, which paints the list: while that thread is held, nothing is listed; once
    ''' it runs again, the server's trades are (the stand-in's dealer1 has two).
    ''' </summary>
    <Fact>
    Public Sub ATradeBookRefreshIsListedOnTheBooksOwnThread()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("dealer1")))
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI, lobjBook As New frmListTrades
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                                lobjBook.Show()
                                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                                lobjBook.FindTrades(True, False, "", "", "", "", "", Nothing)
                                Threading.Thread.Sleep(1500)
                                Dim lintListedMeanwhile As Integer = lobjList.GetItemCount
                                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                ' Refresh is enabled again once the answer has been listed.
                                While Not lobjBook.Controls.Find("cmdFind", True)(0).Enabled AndAlso Now < ldteGiveUp
                                    Application.DoEvents()
                                End While
                                Assert.Equal({0, 2}, {lintListedMeanwhile, lobjList.GetItemCount})
                            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Export To Excel exports the active window's list: the order book's two orders reach both
    ''' the Excel and the Word stand-ins' files under its caption, header first.
    ''' </summary>
    <Fact>
    Public Sub ExportToExcelWritesTheActiveBooksOrdersToExcelAndWord()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(New List(Of String), ORDERS), lobjMDI As New frmMDI, lobjBook As New frmListOrders
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            Dim lstrFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "Export_" & Guid.NewGuid.ToString("N"))
            Try
                ' The main window is shown, for its active window, without its start (the login).
                LoginTests.ShowWithoutLogin(lobjMDI)
                lobjBook.MdiParent = lobjMDI
                lobjBook.Show()
                lobjBook.RefreshForm(ORDERS, "")
                lobjBook.Text = IO.Path.GetFileName(lstrFile)
                For Each lstrTarget As String In {"rbExcel", "rbWord"}
                    GetType(frmMDI).GetMethod("mnu_ExportToExcel_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                    Dim lobjExport As Form = lobjMDI.OwnedForms.Single(Function(f) TypeOf f Is ExportData.frmExport)
                    CType(lobjExport.Controls.Find(lstrTarget, True)(0), RadioButton).Checked = True
                    CType(lobjExport.Controls.Find("btnExport", True)(0), Button).PerformClick()
                    Dim ldtmEnd As Date = Date.Now.AddSeconds(20)
                    While Not lobjExport.IsDisposed AndAlso Date.Now < ldtmEnd
                        Application.DoEvents()
                        Threading.Thread.Sleep(10)
                    End While
                Next
                Dim larrSheet() As String = IO.File.ReadAllLines(lstrFile & ".csv")
                Assert.Equal({"OEID,Exch,Market,Symbol,Buy/Sell,Qty,Pending Qty,Price,Value,Status", "1,ZALVITRO,Equity,ALPHA,Buy,10,10,2400,24000,Pending", "2,ZALVITRO,Equity,BETA,Sell,2,0,800,1600,Traded"}, larrSheet.Skip(1).Select(Function(l) l.TrimEnd(","c)).ToArray)
                Dim larrDocument() As String = IO.File.ReadAllLines(lstrFile & ".txt")
                Assert.Equal({"OEID", "1", "2"}, larrDocument.Skip(2).Select(Function(l) l.Split(ControlChars.Tab)(0)).ToArray)
                Assert.Equal("BETA", larrDocument(4).Split(ControlChars.Tab)(3))
            Finally
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
                IO.File.Delete(lstrFile & ".csv")
                IO.File.Delete(lstrFile & ".txt")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The book's unsent orders are asked of the server, and its Cancel hands the chosen order's id
    ''' to the server as an unsent order's cancel.
    ''' </summary>
    <Fact>
    Public Sub TheUnsentOrdersAreListedAndTheChosenOneCancelled()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        ' No message pane: the main window is not loaded; no order settings of the user's.
        modMDI.gblnShowOrderSent = False
        modMDI.gstrOrdSettings = New Hashtable From {{"1|1|1", Enumerable.Repeat(" ", 31).ToArray}, {"1|1|2", Enumerable.Repeat(" ", 31).ToArray}}
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, ORDERS, ORDERS, "0|Cancelled 1000000001|0", ORDERS), lobjMDI As New frmMDI, lobjBook As New frmListOrders
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjBook.Show()
                ' As Cancel Unsent Orders of the main window leaves it.
                lobjBook.cboStatus.Text = "Unsent Orders"
                lobjBook.ListOrders(True, False, "", "", "", "", "", "", Nothing)
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Dim ldteGiveUp As Date = Now.AddSeconds(5)
                While (lobjList.GetItemCount < 2 OrElse Received(lobjRequests, Function(r) r.StartsWith("/ManageUnSentOrders?") AndAlso r.Contains("whattodo=listunsent")) = 0) AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                lobjList.SetFocusNSelection(0, True)
                AdminTests.MessageOf(Sub() lobjBook.CancelOrderNew(False))
                Assert.Contains("oeid=1&whattodo=cancelunsent", lobjRequests.Last)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' With the list's check boxes shown, Release releases the checked order, not the selected one,
    ''' and takes that order's row off the book once the server has released it.
    ''' </summary>
    <Fact>
    Public Sub ReleaseTakesTheCheckedOrderOffTheBook()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Dim lobjRequests As New List(Of String)
        Dim lobjTimer As New Timer With {.Interval = 50}
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, ORDERS, "0|Released"), lobjMDI As New frmMDI, lobjBook As New frmListOrders
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjBook.Show()
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Dim ldteGiveUp As Date = Now.AddSeconds(5)
                While lobjList.GetItemCount < 2 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                lobjList.SetFocusNSelection(0, True)
                lobjList.CheckBoxes = True
                lobjList.Items(1).Checked = True
                ' Yes to the question, as the user clicks it.
                AddHandler lobjTimer.Tick, Sub()
                                               Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                               If lobjDialog IsNot Nothing Then StartTests.Buttons(lobjDialog).First(Function(b) b.Text = "Yes" OrElse b.Text = "OK").PerformClick()
                                           End Sub
                lobjTimer.Start()
                GetType(frmListOrders).GetMethod("btnRelease_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjBook, {Nothing, EventArgs.Empty})
                lobjTimer.Stop()
                Assert.Contains("OEID=2", lobjRequests.Last)
                Assert.Equal({"1"}, Enumerable.Range(0, lobjList.GetItemCount).Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("OEID"))).ToArray)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The position conversion of an intraday row offers what the server counts open in that
    ''' product (record 1: intraday long and short, CNC long and short), to CNC, and refuses to
    ''' convert more than is open; a position brought forward (record 2) is offered in its own panel
    ''' and converted by it.
    ''' </summary>
    <Fact>
    Public Sub PositionConversionOffersTheOpenQuantityAndRefusesMore()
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
            Try
                Using lobjForm As New frmPositionConversion("500325", "1", "1", "7", "500325^1^1^1^CLIENT1^N^7", False)
                    ' Submit before the quantities have come is refused with a message.
                    Assert.NotNull(AdminTests.MessageOf(Sub() GetType(frmPositionConversion).GetMethod("btnSubmit_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty})))
                    GetType(frmPositionConversion).GetMethod("PreEditChangeMarginResponse", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {"0|~3|0|0|0"})
                    Assert.Equal("3", lobjForm.Controls.Find("lblBuyQtyVal", True)(0).Text)
                    Assert.Equal("Intraday", lobjForm.Controls.Find("lblBuyPositionValue", True)(0).Text)
                    Assert.False(lobjForm.Controls.Find("txtSellQty", True)(0).Enabled)
                    lobjForm.Controls.Find("txtBuyQty", True)(0).Text = "5"
                    ' The refusal is a message, and the request that would disable Submit is not sent.
                    Assert.NotNull(AdminTests.MessageOf(Sub() GetType(frmPositionConversion).GetMethod("btnSubmit_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty})))
                    Assert.True(lobjForm.Controls.Find("btnSubmit", True)(0).Enabled)
                End Using
                ' The server stand-in's dealer1 bought 10 ALPHA on an earlier day: its intraday row's
                ' brought-forward panel offers them, and their conversion makes them CNC.
                frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("dealer1")))
                Using lobjForm As New frmPositionConversion("500325", "1", "1", "3", "500325^1^1^1^3^N^dealer1", False)
                    lobjForm.Show()
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    While lobjForm.Controls.Find("lblbuyqtyVal1", True)(0).Text <> "10" AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Equal({"10", "Intraday"}, {lobjForm.Controls.Find("lblbuyqtyVal1", True)(0).Text, lobjForm.Controls.Find("lblbuypositionvalue1", True)(0).Text})
                    Assert.Null(AdminTests.MessageOf(Sub()
                                                         CType(lobjForm.Controls.Find("btnBFSubmit", True)(0), Button).PerformClick()
                                                         While lobjForm.Visible AndAlso Now < ldteGiveUp.AddSeconds(5)
                                                             Application.DoEvents()
                                                         End While
                                                     End Sub))
                End Using
                Dim PreEdit As Func(Of String, RecordSplitter.RecordHelper) = Function(pstrCnc) New RecordSplitter.RecordHelper(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("PreEditChangeMarginForDelivery", {"OEToken", "OEDestination", "OEMarket", "MarginToDelivery", "", ""}, {"500325", "1", "1", pstrCnc, "", ""}))
                Assert.Equal({2, 3}, {PreEdit("N").records.Length, PreEdit("Y").records.Length})
                Assert.Equal("10", PreEdit("Y").getField(2, 1))
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' One checked row of the net position, as the server lists it, opens the position conversion
    ''' of that row.
    ''' </summary>
    <Fact>
    Public Sub ACheckedNetPositionRowOpensItsConversion()
        Const POSITIONS As String = "0||2|23~SELECT|USERID|Dealer Id|Client|EXCH|MKT|Token|Symbol|Series|B. Qty|B. Val|S. Qty.|S. Val|B/F Qty|C/F Qty|C/F Av Pr|CMP|P/L|M2M|Intra/CNC|Intra/CNC Flag|Unique Identifier|CMP Identifier" &
            "~N|N|S|S|N|N|N|S|S|N|N|N|N|N|N|N|N|N|N|S|S|S|S~64|64|88|72|48|40|64|64|64|64|64|72|64|72|72|88|56|56|56|88|128|208|128~1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23" &
            "~500325|7|admin|CLIENT1|1|1|500325|ALPHA|EQ|3|7350|0|0|0|3|2450|2460|0|30|INTRA|N|500325^1^1^1^CLIENT1^N^7|500325^1^1~|||||||||3|7350|0|0|||||0|30||||"
        LoginTests.LogIn()
        ' Positions from the server, not from the local store.
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI, lobjPositions As New frmListNetPosition
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjPositions.Show()
                Assert.Null(AdminTests.MessageOf(Sub() lobjPositions.RefreshForm(POSITIONS, "")))
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjPositions.Controls.Find("ctlInheritedList_NetPosition", True)(0), InheritedList.InheritedVirtualListfast)
                lobjList.CheckObject(lobjList.GetModelObject(0))
                ' The dialog that opens is the conversion of the checked row; it and the message of
                ' its request to the absent server are closed once that answer has come.
                Dim lblnOpened As Boolean = False
                Dim lobjTimer As New Timer With {.Interval = 1000}
                AddHandler lobjTimer.Tick, Sub()
                                               For Each lobjDialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).Reverse.ToList
                                                   lblnOpened = lblnOpened OrElse TypeOf lobjDialog Is frmPositionConversion
                                                   lobjDialog.Close()
                                               Next
                                           End Sub
                lobjTimer.Start()
                GetType(frmListNetPosition).GetMethod("MarkForDeliveryOrIntradayNew", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjPositions, {Nothing, EventArgs.Empty})
                lobjTimer.Stop()
                Assert.True(lblnOpened)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' With Refresh MTM on, the net position subscribes the depth of its rows' scrips, and a depth
    ''' line of the scrip moves the row's CMP and its M2M: long 3 at 2450, now 2470.
    ''' </summary>
    <Fact>
    Public Sub ADepthLineMovesTheNetPositionsCMPAndM2M()
        Const POSITIONS As String = "0||2|25~SELECT|USERID|Dealer Id|Client|EXCH|MKT|Token|Symbol|Series|B. Qty|B. Val|S. Qty.|S. Val|B/F Qty|C/F Qty|C/F Av Pr|CMP|P/L|M2M|Intra/CNC|Intra/CNC Flag|Unique Identifier|CMP Identifier|M2M+PL|Exchange" &
            "~N|N|S|S|N|N|N|S|S|N|N|N|N|N|N|N|N|N|N|S|S|S|S|N|S~64|64|88|72|48|40|64|64|64|64|64|72|64|72|72|88|56|56|56|88|128|208|128|56|72~1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23|24|25" &
            "~500325|7|admin|CLIENT1|1|1|500325|ALPHA|EQ|3|7350|0|0|0|3|2450|2450|0|0|INTRA|N|500325^1^1^1^CLIENT1^N^7|500325^1^1|0|ZALVITRO~|||||||||3|7350|0|0|||||0|0|||||0|"
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        modMDI.gblnRefreshMTM = True
        ' The server answers these positions too: a refresh that the screen asks for itself does not empty it.
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjServer As Net.HttpListener = Serve(New List(Of String), POSITIONS), lobjMDI As New frmMDI, lobjPositions As New frmListNetPosition
            modMDI.gfrmMDIMain = lobjMDI
            modMDI.gobjKeyMapController = New KeyMaps.KeyMapController(7, "Trading")
            GUI.cmpForm.FormColumnHash = modMDI.gobjKeyMapController.FormColumnHash
            Try
                lobjPositions.Show()
                ' That refresh (its Load's, ManualRefresh until it is listed) lands first: it lists the rows again
                ' from the server's CMP, and on a busy machine its answer could come after the depth line.
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjPositions.ManualRefresh AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                lobjPositions.RefreshForm(POSITIONS, "")
                GetType(frmMDI).GetMethod("RouteDirectBroadcastMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {"60|09:15:30|1|1|500325||500325|1200|2470.00" & New String("|"c, 48)})
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjPositions.Controls.Find("ctlInheritedList_NetPosition", True)(0), InheritedList.InheritedVirtualListfast)
                ldteGiveUp = Now.AddSeconds(10)
                While lobjList.GetItemAt(0, lobjList.GetColumnIndex("CMP")) <> "2470.00" AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Assert.Equal({"2470.00", FormatNumber(60, 2)}, {lobjList.GetItemAt(0, lobjList.GetColumnIndex("CMP")), lobjList.GetItemAt(0, lobjList.GetColumnIndex("M2M"))})
            Finally
                lobjPositions.IsStopAutoupdateThread = True
                modMDI.gblnRefreshMTM = False
                modMDI.gfrmMDIMain = Nothing
                modMDI.gobjKeyMapController = Nothing
                GUI.cmpForm.FormColumnHash = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The order trade summary's Refresh lists the server's answer, which comes on the answer's
    ''' own thread, and counts its orders without the totals row.
    ''' </summary>
    <Fact>
    Public Sub TheOrderTradeSummaryListsTheServersAnswerOnRefresh()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(New List(Of String), "0||2|4~Symbol|Buy/Sell|EXECUTED QTY|PENDING QTY~S|S|N|N~80|60|60|60~1|2|3|4~ALPHA|Buy|4|6~||4|6"), lobjMDI As New frmMDI, lobjSummary As New frmOrdTrdSummary
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjSummary.Show()
                lobjSummary.ListOrdTrdSummary(True, False)
                Dim lobjList As InheritedList.InheritedList = CType(lobjSummary.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedList)
                Dim ldteGiveUp As Date = Now.AddSeconds(5)
                While lobjList.Items.Count < 2 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Assert.Equal("ALPHA", lobjList.Items(0).SubItems(0).Text)
                Assert.Equal("Tot. No. of Orders = 1", CType(GetType(GUI.cmpForm).GetProperty("sbarTotal", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjSummary), ToolStripStatusLabel).Text)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' On a ZALRORO user's own store the order trade summary's Find queries by the symbol typed
    ''' since it opened.
    ''' </summary>
    <Fact>
    Public Sub TheOrderTradeSummaryFindsInTheStoreByTheSymbolTyped()
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI, lobjSummary As New frmOrdTrdSummary
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjSummary.OpenOrdTrdSummary(Nothing)
                Dim lobjSearch As Object = lobjSummary.Controls.Find("ctlSearchControl", True)(0)
                lobjSearch.SelectedSymbol = "ALPHA"
                GetType(frmOrdTrdSummary).GetMethod("cmdFind_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjSummary, {Nothing, EventArgs.Empty})
                Assert.Contains("LIKE 'ALPHA%'", lobjSummary.GetWhereClauseForZALRORO())
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The trade book, opened by its key, lists the server's trades and draws their buy and sell
    ''' totals: its first Refresh lists a currency future's trades, their prices to the fourth
    ''' decimal and their quantity in lots (ZALVITRO USDINR's of 1000: two bought and one sold at
    ''' 83.2650 by trader1); the next lists the stand-in's dealer1's two (an NSE future of ALPHA, 250
    ''' bought at 2440, and 10 ALPHA bought at 2400 on an earlier day, each with its id and its
    ''' order's number).
    ''' </summary>
    <Fact>
    Public Sub TheTradeBookTotalsTheServersTrades()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("dealer1")))
        BrokerStandIn.LogIn("trader1")
        For Each lstrSide As String In {"1", "1", "2"}
            DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"420003", "1", lstrSide, "1", "83.2650", "", ""})
        Next
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI
            WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                lobjMDI.OpenScreen("frmListTrades")
                Dim lobjBook As frmListTrades = lobjMDI.MdiChildren.OfType(Of frmListTrades).Single
                Try
                    lobjBook.RefreshForm(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, {"token", "", ""}, {"420003", "", ""}))
                    Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                    Assert.Equal({"83.265"}, Enumerable.Range(0, lobjList.GetItemCount).Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Price"))).Distinct.ToArray)
                    Assert.Equal({"NQ =1000", "BAP = " & FormatNumber(83.265, 4), "SAP = " & FormatNumber(83.265, 4)}, {lobjBook.sbarNetQty.Text, lobjBook.sbpBuyAvgPrc.Text, lobjBook.sbpSellAvgPrc.Text})
                    BrokerStandIn.LogIn("dealer1")
                    lobjBook.RefreshForm(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, {"", ""}, {"", ""}))
                    Assert.Equal({"1|1000000001", "2|1000000002"}, Enumerable.Range(0, lobjList.GetItemCount).Select(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("TRID")) & "|" & lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ord. No"))).OrderBy(Function(t) t).ToArray)
                    Assert.Equal({"TBQ = 260", "TBV = 634000", "TSQ = 0", "NQ =260", "BAP = " & FormatNumber(634000 / 260, 2), "TTV = 634000"}, {lobjBook.sbarTotalBuy.Text, lobjBook.sbarTotalBuyValue.Text, lobjBook.sbarTotalSell.Text, lobjBook.sbarNetQty.Text, lobjBook.sbpBuyAvgPrc.Text, CType(GetType(frmListTrades).GetProperty("sbpValue", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjBook), ToolStripStatusLabel).Text})
                Finally
                    lobjBook.Close()
                    lobjBook.Dispose()
                End Try
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' admin1's INSTITUTION order for the seed's NSE equity trades and waits for approval: the
    ''' Institutional Trade Book's Refresh lists its trade under Pending Approval; once its row is
    ''' ticked and Approve Trade sent, the trade is listed under Approved and no longer as pending.
    ''' </summary>
    <Fact>
    Public Sub TheInstitutionalTradeBookListsAnInstitutionTradeUntilItIsApproved()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("admin1")))
        Dim lstrOrder As String = New RecordSplitter.RecordHelper(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OEDestination", "OEMarket", "OEBuySellIndicator", "OEVolume", "OEPrice", "USBackOfficeId", "OEIntuitionalClient", "OESettlor", "", ""},
            {"700101", "2", "1", "1", "10", "0", "CLIENT1", "INSTITUTION", "", "", ""})).getFieldByName(5, "OEOrderNumber", 1)
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI, lobjBook As New frmInstitutionalClients
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjBook.Show()
                Dim lobjList As ListView = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), ListView)
                Dim lobjRefresh As Control = lobjBook.Controls.Find("cmdFind", True)(0)
                ' The rows of the order's trade that Refresh lists, once the answer has been listed.
                Dim lobjListed As Func(Of ListViewItem()) = Function()
                                                               CType(lobjRefresh, Button).PerformClick()
                                                               Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                                               Do
                                                                   Application.DoEvents()
                                                               Loop While Not lobjRefresh.Enabled AndAlso Now < ldteGiveUp
                                                               Return lobjList.Items.Cast(Of ListViewItem).Where(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(s) s.Text = lstrOrder)).ToArray
                                                           End Function
                Dim lobjPending() As ListViewItem = lobjListed()
                Assert.Single(lobjPending)
                lobjPending(0).Checked = True
                CType(lobjBook.Controls.Find("btnAllowTrade", True)(0), Button).PerformClick()
                Assert.Empty(lobjListed())
                CType(lobjBook.Controls.Find("cboPermission", True)(0), ComboBox).SelectedIndex = 1
                Assert.Equal(lobjPending(0).Text, Assert.Single(lobjListed()).Text)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The trade book cuts each price to two decimals without losing its last one: a trade at
    ''' 2460.45 (246044.99999999997 hundredths as a Double) is listed at 2460.45.
    ''' </summary>
    <Fact>
    Public Sub TheTradeBookListsAPriceToItsLastDecimal()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Const TRADES As String = "0||2|7~TRID|Exch|Market|Symbol|Buy/Sell|Qty|Price~N|S|S|S|S|N|N~40|80|80|80|60|40|60~1|2|3|4|5|6|7~1|ZALVITRO|Equity|ALPHA|BUY|1|2460.45~|||||1|"
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(New List(Of String), TRADES), lobjMDI As New frmMDI, lobjBook As New frmListTrades
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjBook.Show()
                lobjBook.RefreshForm(TRADES)
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Assert.Equal("2460.45", lobjList.GetValueOfObjectAt(lobjList.GetModelObject(0), lobjList.GetColumnIndex("Price")))
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' A trade book listed without its Market column still opens the chosen trade for
    ''' modification: the server is asked for that trade.
    ''' </summary>
    <Fact>
    Public Sub ATradeBookWithoutItsMarketColumnOpensTheChosenTradeForModification()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Const TRADES As String = "0||1|6~TRID|Exch|Symbol|Buy/Sell|Qty|Price~N|S|S|S|N|N~40|80|80|60|40|60~1|2|3|4|5|6~7|ZALVITRO|ALPHA|BUY|1|2460~||||1|"
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, "0|~1|~USID|USLOGINID|USFlags~3|dealer1|536870912"), lobjMDI As New frmMDI, lobjBook As New frmListTrades
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjBook.Show()
                lobjBook.RefreshForm(TRADES)
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                lobjList.SelectedIndices.Add(0)
                AdminTests.MessageOf(Sub() CType(lobjBook.Controls.Find("btnModify", True)(0), Button).PerformClick())
                Assert.Equal(1, Received(lobjRequests, Function(r) r.Contains("tradeid=7")))
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' A self user's trade book, empty, lists its first trade with a totals row of that trade's
    ''' quantity and value; each trade after it adds its own to that row once.
    ''' </summary>
    <Fact>
    Public Sub ASelfUsersTradeBookAddsEachNewTradeToItsTotalsRowOnce()
        LoginTests.LogIn()
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI, lobjBook As New frmListTrades
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjBook.Show()
                modMDI.gblnZALROROSelf = True
                Try
                    For Each lstrTrade As String In {"1|2000000001|ZALVITRO|Equity|EQUITY|BUY|10|24500|1", "2|2000000002|ZALVITRO|Equity|EQUITY|BUY|3|7350|1"}
                        GetType(frmListTrades).GetMethod("addTrdEntry", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjBook, {"0||1|9|0~TRID|Trd No.|Exch|Market|Inst Type|Buy/Sell|Qty|Value|MarketLot~N|S|S|S|S|S|N|N|N~40|80|80|80|60|60|40|60|40~1|2|3|4|5|6|7|8|9~" & lstrTrade, Nothing})
                    Next
                    Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                    Assert.Equal({"13", "31850"}, {"Qty", "Value"}.Select(Function(c) lobjList.GetItemAt(lobjList.GetItemCount - 1, lobjList.GetColumnIndex(c))).ToArray)
                Finally
                    modMDI.gblnZALROROSelf = False
                End Try
            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PartialSquareOffOfAShortPositionHandsOnTheChosenQuantity()
        ' A net position of -300 may be closed by up to 300; 300 itself is allowed.
        Assert.Equal(100, SquareOffWith(-300, "100", "btnOK"))
        Assert.Equal(300, SquareOffWith(-300, "300", "btnOK"))
    End Sub

    <Fact>
    Public Sub CancellingThePartialSquareOffReportsMinusOne()
        Assert.Equal(-1, SquareOffWith(300, "50", "btnCancel"))
        ' Closing the window, not by OK, is a cancel too, within or over the carried quantity.
        Assert.Equal(-1, SquareOffWith(300, "50", Nothing))
        Assert.Equal(-1, SquareOffWith(300, "500", Nothing))
    End Sub

    ''' <summary>
    ''' A trade modification of a net position over the maximum shown is refused: OK keeps the
    ''' dialog open with the maximum and reports nothing, and closing it then reports -1.
    ''' </summary>
    <Fact>
    Public Sub ATradeModificationOverTheMaximumIsRefused()
        Dim lobjReported As New List(Of Integer)
        Using lobjForm As New frmTradeModificationNetPosition(100, CStr(Constants.General.ORDER_TYPE_INTRADAY_VALUE))
            AddHandler lobjForm.TradeModication, Sub(pobjModification) lobjReported.Add(pobjModification.ModifiedQty)
            lobjForm.Show()
            lobjForm.Controls.Find("txtQty", True)(0).Text = "500"
            Assert.Contains("100", AdminTests.MessageOf(Sub() lobjForm.GetType.GetMethod("btnOK_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty})))
            Assert.True(lobjForm.Visible)
            Assert.Empty(lobjReported)
            lobjForm.Close()
            Assert.Equal({-1}, lobjReported)
        End Using
    End Sub

    ''' <summary>
    ''' A trade modification whose dialog is closed by its close box, not by OK, is a cancel: it
    ''' reports -1, not the quantity typed.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheTradeModificationWithoutOKReportsMinusOne()
        Dim lobjReported As New List(Of Integer)
        Using lobjForm As New frmTradeModificationNetPosition(100, CStr(Constants.General.ORDER_TYPE_INTRADAY_VALUE))
            AddHandler lobjForm.TradeModication, Sub(pobjModification) lobjReported.Add(pobjModification.ModifiedQty)
            lobjForm.Show()
            lobjForm.Controls.Find("txtQty", True)(0).Text = "50"
            lobjForm.Close()
            Assert.Equal({-1}, lobjReported)
        End Using
    End Sub

    ''' <summary>
    ''' The partial square-off of a checked net position row asks the server to close the chosen
    ''' quantity of that row, with its transaction code.
    ''' </summary>
    <Fact>
    Public Sub APartialSquareOffOfACheckedNetPositionRowSendsItsTransactionCode()
        Const POSITIONS As String = "0||2|23~SELECT|USERID|Dealer Id|Client|EXCH|MKT|Token|Symbol|Series|B. Qty|B. Val|S. Qty.|S. Val|B/F Qty|C/F Qty|C/F Av Pr|CMP|P/L|M2M|Intra/CNC|Intra/CNC Flag|Unique Identifier|CMP Identifier" &
            "~N|N|S|S|N|N|N|S|S|N|N|N|N|N|N|N|N|N|N|S|S|S|S~64|64|88|72|48|40|64|64|64|64|64|72|64|72|72|88|56|56|56|88|128|208|128~1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19|20|21|22|23" &
            "~500325|7|admin|CLIENT1|1|1|500325|ALPHA|EQ|3|7350|0|0|0|3|2450|2460|0|30|INTRA|N|500325^1^1^1^CLIENT1^N^7|500325^1^1~|||||||||3|7350|0|0|||||0|30||||"
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        modMDI.gblnDisableConfirmationPopUp = True
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjServer As Net.HttpListener = Serve(lobjRequests, POSITIONS), lobjMDI As New frmMDI, lobjPositions As New frmListNetPosition
            modMDI.gfrmMDIMain = lobjMDI
            WithBookColumns(Sub()
                lobjPositions.Show()
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjPositions.ManualRefresh AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                lobjPositions.RefreshForm(POSITIONS, "")
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjPositions.Controls.Find("ctlInheritedList_NetPosition", True)(0), InheritedList.InheritedVirtualListfast)
                lobjList.CheckObject(lobjList.GetModelObject(0))
                ' The quantity dialog that opens gets 2 and its OK.
                Dim lobjTimer As New Timer With {.Interval = 500}
                AddHandler lobjTimer.Tick, Sub()
                                               For Each lobjDialog As frmPartialSquareOffQtyForm In Application.OpenForms.OfType(Of frmPartialSquareOffQtyForm).ToList
                                                   lobjDialog.Controls.Find("txtQty", True)(0).Text = "2"
                                                   lobjDialog.GetType.GetMethod("btnOK_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjDialog, {Nothing, EventArgs.Empty})
                                               Next
                                           End Sub
                lobjTimer.Start()
                Try
                    GetType(frmListNetPosition).GetMethod("btnPartialSquareOff_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjPositions, {Nothing, EventArgs.Empty})
                Finally
                    lobjTimer.Stop()
                    modMDI.gblnDisableConfirmationPopUp = False
                End Try
                Dim lstrSent As String
                SyncLock lobjRequests
                    lstrSent = Uri.UnescapeDataString(lobjRequests.Single(Function(r) r.StartsWith("/PartialSquareOff?")))
                End SyncLock
                Assert.Contains("OEToken0=500325", lstrSent)
                Assert.Contains("OEQTY0=2", lstrSent)
                Assert.Contains("OETransactionCode0=2000", lstrSent)
            End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' The payments book and the OFS bulk modification book open with their status filters, ask the
    ''' server for their rows at once, and dock their filter panel beside the list, clear of Refresh.
    ''' </summary>
    <Fact>
    Public Sub ThePaymentsAndOFSBooksListOnOpeningWithTheirFiltersBesideRefresh()
        LoginTests.LogIn()
        modMDI.gblnZALROROSelf = False
        Dim lobjRequests As New List(Of String)
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, "0||0|0~~~~")
            For Each lobjBook As Form In {New frmListBankTransactions, New frmOFSBulkOrderModificationBook}
                Using lobjBook
                    Dim lintAsked As Integer = lobjRequests.Count
                    lobjBook.Show()
                    Application.DoEvents()
                    Dim lobjFilters As Control = lobjBook.Controls.Find("pnlSearch", True)(0), lobjRefresh As Control = lobjBook.Controls.Find("cmdFind", True)(0)
                    Assert.False(lobjFilters.RectangleToScreen(lobjFilters.ClientRectangle).IntersectsWith(lobjRefresh.RectangleToScreen(lobjRefresh.ClientRectangle)))
                    Assert.Equal("All", lobjBook.Controls.Find("cboStatus", True)(0).Text)
                    ' The answer is shown on the book's own thread: the book stays open a while after it.
                    Dim ldtmUntil As Date = Now.AddSeconds(10)
                    While lobjRequests.Count = lintAsked AndAlso Now < ldtmUntil
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    End While
                    For lintPass As Integer = 1 To 25
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    Next
                End Using
            Next
            Assert.StartsWith("/ListBankTransactions?", lobjRequests(0))
            Assert.StartsWith("/ListBulkOrders_OFS?", lobjRequests(1))
        End Using
    End Sub

    ''' <summary>
    ''' The trade book's From and To, opened by F8 and refreshed, list only the trades of the times
    ''' between them, both included, and either alone bounds its own side: trader1's three trades on
    ''' the server stand-in, placed a second apart, and a ZALRORO user's three in its store on the
    ''' SQL Server Express stand-in (the day from there too), at 10:00, 11:00 and 12:00 as the book
    ''' shows them: ZALVITRO's stored from 1970 and shown 5 h 30 min on, NSE's (the second) from 1980.
    ''' </summary>
    <Fact>
    Public Sub TheTradeBooksFromAndToListOnlyTheTradesBetweenThem()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
        Dim larrOrders(2) As String
        For lintTrade As Integer = 0 To 2
            Threading.Thread.Sleep(1100)
            larrOrders(lintTrade) = New RecordSplitter.RecordHelper(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "1", "1", "1", "0", "", ""})).getFieldByName(5, "OEOrderNumber", 1)
        Next
        Dim lobjTrades As New RecordSplitter.RecordHelper(DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, {"", ""}, {"", ""}))
        Dim lintMiddle As Integer = Enumerable.Range(5, lobjTrades.numberOfRecords - 5).Single(Function(r) lobjTrades.getFieldByName(r, "Ord. No", 1) = larrOrders(1))
        Dim ltsMiddle As TimeSpan = Date.ParseExact(lobjTrades.getFieldByName(lintMiddle, "Time", 1), "dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture).TimeOfDay
        ListsOnlyTheTradesBetween(larrOrders, ltsMiddle, ltsMiddle)

        LoginTests.LogIn()
        Dim lobjOldConnection As SqlClient.SqlConnection = modMDI.gobjTransactionConn, lobjConnection As SqlClient.SqlConnection = Nothing
        Assert.True(Utilities.LocalDbUtilitySQL.OpenDatabase(lobjConnection, "SelfBooks" & Now.Ticks, ""))
        SelfBooksTests.StoreCurrencyContract()
        modMDI.gobjTransactionConn = lobjConnection
        Try
            ZALRORO.Trade.OpenTable(lobjConnection, 7, True)
            Dim ldtmDay As Date = Date.Parse(modMDI.getformattedDate(), Globalization.CultureInfo.InvariantCulture)
            Using lobjCommand As SqlClient.SqlCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "INSERT INTO Trades (TRID, TRSource, TRMarket, TRSegment, TRNSEToken, TRBSEToken, TRToken, TRSymbol, TRLogTime, TRAlphaChar, TRTransactionCode, TRErrorCode, TRUSID, TRUSBackOfficeId, TRNumber, TRBuySellIndicator, TRVolume, TRPrice, TROrderNumber, TRBrokerId, " &
                    "TROrginalVolume, TROriginalDisclosedVolume, TRRemainingVolume, TRDisclosedVolumeRemaining, TRVolumeFilledToday, TRTradeTime, TRCounterOrderNumber, TRCreatedBy, TRCreatedByLoginId, TRROWSTATE) VALUES " &
                    String.Join(", ", {1, 2, 3}.Select(Function(i) String.Format("({0}, {1}, 1, 1, 0, 0, 500325, 'ALPHA', 0, 'AL', 2222, 0, 7, 'BROKER', 2{0}, 1, 4, 250000, 1{0}, 'BROKER', 4, 0, 0, 0, 4, {2}, 0, 7, 'admin1', 1)",
                        i, If(i = 2, 2, 1), CLng((ldtmDay.AddHours(9 + i) - If(i = 2, #1/1/1980#, #1/1/1970#)).TotalSeconds) - If(i = 2, 0, 19800))))
                lobjCommand.ExecuteNonQuery()
            End Using
            ListsOnlyTheTradesBetween({"11", "12", "13"}, New TimeSpan(10, 30, 0), New TimeSpan(11, 30, 0))
        Finally
            lobjConnection.Close()
            modMDI.gobjTransactionConn = lobjOldConnection
        End Try
    End Sub

    ''' <summary>
    ''' Of three trades (by order number) in time order, the trade book, opened by F8 in the
    ''' logged-in user's main window, lists the second from ptsFrom to ptsTo, the last two from
    ''' ptsFrom alone and the first two to ptsTo alone, each on Refresh.
    ''' </summary>
    Private Shared Sub ListsOnlyTheTradesBetween(ByVal parrOrders() As String, ByVal ptsFrom As TimeSpan, ByVal ptsTo As TimeSpan)
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjMDI As New frmMDI
            WithBookColumns(Sub()
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                ' The user's keys, as the window's Load gives them after the login.
                GetType(frmMDI).GetMethod("AssignShortCuts", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {True})
                lobjMDI.CallKeyMappedFunction(New KeyEventArgs(Keys.F8))
                Dim lobjBook As frmListTrades = lobjMDI.MdiChildren.OfType(Of frmListTrades).Single
                Dim lobjList As InheritedList.InheritedVirtualListfast = CType(lobjBook.Controls.Find("ctlInheritedList", True)(0), InheritedList.InheritedVirtualListfast)
                Dim Listed As Func(Of Boolean, Boolean, String()) = Function(pblnFrom, pblnTo)
                    For Each lobjBound As Object() In {New Object() {"dtpTradeTime", ptsFrom, pblnFrom}, New Object() {"dtpToTradeTime", ptsTo, pblnTo}}
                        Dim lobjPicker As DateTimePicker = CType(lobjBook.Controls.Find(CStr(lobjBound(0)), True)(0), DateTimePicker)
                        lobjPicker.Value = Today + CType(lobjBound(1), TimeSpan)
                        lobjPicker.Checked = CBool(lobjBound(2))
                    Next
                    Dim lobjRefresh As Button = CType(lobjBook.Controls.Find("cmdFind", True)(0), Button)
                    lobjRefresh.PerformClick()
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    While Not lobjRefresh.Enabled AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Return parrOrders.Where(Function(o) Enumerable.Range(0, lobjList.GetItemCount).Any(Function(i) lobjList.GetItemAt(i, lobjList.GetColumnIndex("Ord. No")) = o)).ToArray
                End Function
                Try
                    Assert.Equal({parrOrders(1)}, Listed(True, True))
                    Assert.Equal(parrOrders.Skip(1).ToArray, Listed(True, False))
                    Assert.Equal(parrOrders.Take(2).ToArray, Listed(False, True))
                Finally
                    lobjBook.Close()
                End Try
            End Sub)
        End Using
    End Sub

End Class
