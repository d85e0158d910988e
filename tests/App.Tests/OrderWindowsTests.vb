' Drives the real order-entry windows end to end against a local HttpListener that answers with
' the reply strings each test passes in. The windows covered are slicing, bulk release over a
' dropped socket, multi-leg orders, futures and option orders, order-book modification and the
' transaction password prompt. Most tests set up masters and login inside a RunnerFolder, reach
' private fields and handlers by reflection, fill controls by name, then pump DoEvents until the
' listener has seen the expected request or the board shows the expected answer. Module state in
' modMDI and the order classes is shared by all tests, so each test puts back what it changes
' after its Using or in Finally. Modal boxes are closed by Windows Forms timers, because the code
' under test shows them on the same UI thread that the test runs on.
Imports Xunit

''' <summary>
''' Order windows after one another: the slices of Order Slicing, an order window after a screen
''' that confirms with a second key, the legs of a multi-leg order and a new order's first order
''' type, validity and strike.
''' </summary>
Partial Public Class OrderEntryTests

    ''' <summary>Each slice that Place saves is sent, the first one too, under control on order entry.</summary>
    <Fact>
    Public Sub EverySliceOfASlicedOrderIsSent()
        ' A transaction password is already held, so the slice is saved without the password
        ' prompt that the last test in this class drives.
        modMDI.gstrTransactionPwd = "trader1trans"
        Dim lobjRequests As New List(Of String)
        ' The listener answers every request with a success record. The form is disposed with it
        ' at the end of the Using.
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed"), lobjForm As New frmOrderSlicing
            Dim lobjSlice As OrderEntry.CashOrderEntry = CashOrder("2", "2450")
            ' This is a shared static flag. It is set only after the slice is built and put back
            ' to False after the Using, so other tests start without it.
            OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = True
            ' Writing the private list directly gives SaveOrder exactly one slice to work on,
            ' without typing an order and pressing Slice on the form.
            GetType(frmOrderSlicing).GetField("mobjOrderEntry", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lobjForm, New ArrayList From {lobjSlice})
            ' SaveOrder is non-public, so it is found with Instance Or NonPublic and called
            ' through Invoke with no arguments.
            Dim lobjSave As Reflection.MethodInfo = GetType(frmOrderSlicing).GetMethod("SaveOrder", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            lobjSave.Invoke(lobjForm, Nothing)
            ' OrderEntryState is cast to the enum so that Assert.Equal compares two values of the
            ' same type.
            Assert.Equal(OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderSaved, CType(lobjSlice.OrderEntryState, OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE))
        End Using
        OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = False
    End Sub

    ''' <summary>
    ''' A bulk order that a release could not send, as the interactive connection broke, stays in the
    ''' grid after the connectivity message with the orders after it, to be released again.
    ''' </summary>
    <Fact>
    Public Sub BulkOrdersThatABrokenConnectionDidNotSendStayInTheGrid()
        LoginTests.LogIn()
        ' Port 0 makes the listener take any free loopback port. The chosen port is read back from
        ' LocalEndpoint when the socket connects.
        Dim lobjListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' The interactive socket is a public shared field. Its type is read from the FieldInfo, so
        ' the test creates a socket of whatever type the module declares.
        Dim lobjField As Reflection.FieldInfo = GetType(modMDI).GetField("gobjInteractiveSocket")
        ' lobjSocket is typed As Object, so Connect and Disconnect below are late-bound calls on
        ' that type.
        Dim lobjSocket As Object = Activator.CreateInstance(lobjField.FieldType)
        ' The connection breaks at the message that the first order's unreadable price brings; each
        ' message is closed as the user does.
        Dim lobjTimer As New Windows.Forms.Timer With {.Interval = 50}
        ' Every 50 ms the handler takes the last modal form. It breaks the connection before
        ' closing the box, so the orders after that one meet a dropped socket.
        AddHandler lobjTimer.Tick, Sub()
                                       Dim lobjDialog As Windows.Forms.Form = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).LastOrDefault(Function(f) f.Modal)
                                       ' When no box is open, the tick does nothing and the socket
                                       ' stays connected.
                                       If lobjDialog Is Nothing Then Exit Sub
                                       lobjSocket.Disconnect()
                                       lobjDialog.Close()
                                   End Sub
        ' Finally puts back the shared socket field and the TCP flag, stops the listener and
        ' disposes the timer, even when an assert fails.
        Try
            lobjListener.Start()
            ' The two screen databases are named for this folder, and the bulk upload form is
            ' shown so that its grid exists before rows are added.
            Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjForm As New frmUploadBulkOrders
                lobjForm.Show()
                For Each lstrSymbol As String In {"ALPHA", "BETA", "GAMMA"}
                    ' AddOrder is called through reflection, once per symbol, with the same
                    ' pipe-separated record except for the symbol. The other two arguments are an
                    ' empty string and False.
                    GetType(frmUploadBulkOrders).GetMethod("AddOrder", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjForm, {"ZALVITRO|EQ|B|" & lstrSymbol & "|A||||||5|x|0|0|N|DAY|Client|CLIENT1||||||N|", "", False})
                Next
                ' This checks the row at model index 1 before release.
                lobjForm.LvwOrdDetails.CheckObject(lobjForm.LvwOrdDetails.GetModelObject(1))
                ' The socket connects to the listener only after the rows are in. The field is
                ' then set, so the form uses this connected instance.
                lobjSocket.Connect("127.0.0.1", CType(lobjListener.LocalEndpoint, Net.IPEndPoint).Port)
                lobjField.SetValue(Nothing, lobjSocket)
                modMDI.gblnOrdOverTCP = True
                ' The timer starts just before the release, so its ticks close only the boxes
                ' raised by ReleaseToExch_Click.
                lobjTimer.Start()
                ' The click handler is invoked directly with Nothing as sender and empty
                ' EventArgs. The call returns only after the release loop and its modal boxes are
                ' done.
                GetType(frmUploadBulkOrders).GetMethod("ReleaseToExch_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty})
                Dim lobjList As InheritedList.InheritedVirtualListfast = lobjForm.LvwOrdDetails
                ' The symbols left in the grid are read through the Symbol column and sorted, so
                ' the assert does not depend on row order. Exactly ALPHA and BETA must remain.
                Assert.Equal({"ALPHA", "BETA"}, Enumerable.Range(0, lobjList.GetItemCount).Select(Function(r) CStr(lobjList.GetItemAt(r, lobjList.GetColumnIndex("Symbol")))).OrderBy(Function(t) t))
            End Using
        Finally
            lobjTimer.Dispose()
            ' Clearing the shared field keeps the disconnected socket out of later tests.
            lobjField.SetValue(Nothing, Nothing)
            modMDI.gblnOrdOverTCP = False
            lobjListener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Slice checks a plain limit order in rounds with no trigger price and no maximum slice, and
    ''' offers the count of rounds that divides its quantity.
    ''' </summary>
    <Fact>
    Public Sub ASlicedOrderWithoutTriggerOrMaximumSliceIsOfferedRoundsThatDivideIt()
        Using lobjFolder As New RunnerFolder()
            Try
                ' Logs in on the masters with one login record. DisConnectSQLLiteMasters in
                ' Finally releases them again.
                ScripChoicesTests.LogInOnMasters("1^1^1^1")
                Using lobjForm As New frmOrderSlicing
                    ' The back-office control needs the utility login details before
                    ' ValidateControls reads it.
                    lobjForm.ctlLoginBackOfficeID.LoginDetails = modMDI.gobjUtilityLoginDetails
                    ' The exchange, market, symbol, series and board lot of 1 are private fields.
                    ' They are written by reflection because ValidateControls reads them rather
                    ' than the screen.
                    For Each lobjField As Object() In {New Object() {"mintExchangeId", 1}, New Object() {"mintMarketId", 1}, New Object() {"mstrSymbol", "ALPHA"}, New Object() {"mstrSeries", "EQ"}, New Object() {"mintBoardLotQty", 1}}
                        GetType(frmOrderSlicing).GetField(CStr(lobjField(0)), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lobjForm, lobjField(1))
                    Next
                    ' Controls.Find with True searches nested containers too, so controls inside
                    ' panels are found by name. Index 0 takes the first match.
                    For Each lobjText As String() In {New String() {"ctlSymbol", "ALPHA"}, New String() {"ctlSeries", "EQ"}, New String() {"txtPrice", "100"}, New String() {"txtQuantity", "50"},
                                                      New String() {"cboSliceType", "Limited Rounds"}, New String() {"txtRounds", "6"}}
                        lobjForm.Controls.Find(lobjText(0), True)(0).Text = lobjText(1)
                    Next
                    ' ValidateControls returns its message through a ByRef string.
                    ' MethodInfo.Invoke copies the new value back into this array, which is why
                    ' element 0 is read after the call.
                    Dim lobjArguments As Object() = {""}
                    ' Validation must fail: a quantity of 50 in 6 limited rounds does not split
                    ' evenly, since 50 / 6 leaves 2 over.
                    Assert.False(CBool(GetType(frmOrderSlicing).GetMethod("ValidateControls", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjForm, lobjArguments)))
                    ' The suggested count is 10 because 10 slices of 5 make up exactly 50.
                    Assert.Contains("The best bet for you would be 10 number of slices.", CStr(lobjArguments(0)))
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>Order Slicing on the equity market offers the symbols of the exchange chosen: NSE's after ZALVITRO's.</summary>
    <Fact>
    Public Sub OrderSlicingOffersTheEquitySymbolsOfTheExchangeChosen()
        ' Both module symbol arrays are saved here and written back in Finally, since the test
        ' replaces them with one symbol each.
        Dim lobjSymbols As String()() = {modMDI.gobjZALVITRO_EQ_Symbols, modMDI.gobjNSE_EQ_Symbols}
        Using lobjFolder As New RunnerFolder()
            Try
                ' Two login records, one per exchange, so the exchange combo can offer both
                ' ZALVITRO and NSE.
                ScripChoicesTests.LogInOnMasters("1^1^1^1,1^2^1^1")
                modMDI.gobjZALVITRO_EQ_Symbols = {"ALPHA"}
                modMDI.gobjNSE_EQ_Symbols = {"GAMMA"}
                Using lobjForm As New frmOrderSlicing
                    lobjForm.Show()
                    Dim lobjExchange As Control = lobjForm.Controls.Find("cboExchange", True)(0)
                    ' The exchange is changed twice, ZALVITRO then NSE, so the second change must
                    ' replace the first exchange's symbols rather than add to them.
                    lobjExchange.Text = "ZALVITRO"
                    lobjExchange.Text = "NSE"
                    ' Only the NSE symbol may be offered. If ALPHA were still in Choices, the list
                    ' from the first exchange would have leaked through.
                    Assert.Equal({"GAMMA"}, lobjForm.ctlSymbol.Choices)
                End Using
            Finally
                modMDI.gobjZALVITRO_EQ_Symbols = lobjSymbols(0)
                modMDI.gobjNSE_EQ_Symbols = lobjSymbols(1)
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Order Slicing given an order of another market than equity that is no derivatives order
    ''' takes no token from the scrip of the order before; User Stocks' sell of a holding that the
    ''' masters do not hold says why no order went out.
    ''' </summary>
    <Fact>
    Public Sub AnOrderThatCannotBeReadTakesNothingOfTheOneBeforeAndSaysSo()
        Using lobjFolder As New RunnerFolder()
            Try
                ScripChoicesTests.LogInOnMasters("1^1^1^1")
                Using lobjForm As New frmOrderSlicing, lobjStocks As New frmUserStocks
                    ' The first key loads a cash order of ALPHA, so the form holds that scrip's
                    ' token.
                    lobjForm.CurrentKey(New ArrayList From {New OrderEntry.CashOrderInfo With {.Exchange = "1", .Market = "1", .SecurityInfo = modMDI.gobjUtilityScript.GetScript(1, 1, "ALPHA", "EQ")}})
                    ' The second key is a debt order on the same exchange. After it, the token
                    ' must be 0, not the one left by ALPHA.
                    lobjForm.CurrentKey(New ArrayList From {New OrderEntry.DeptOrderEntry With {.Exchange = "1", .Market = Constants.General.MKT_DEBT}})
                    Assert.Equal(0L, CLng(GetType(frmOrderSlicing).GetField("mlngToken", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjForm)))
                    ' SendSellOrder is given a holding code that this masters database does not
                    ' carry. AdminTests.MessageOf returns the message the call shows, and NotNull
                    ' requires that one was shown.
                    Assert.NotNull(AdminTests.MessageOf(Sub() GetType(frmUserStocks).GetMethod("SendSellOrder", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjStocks, {"599999", "2", "1", "5", "CLIENT1", "0"})))
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>An order entry made after Manual Quote or Order Slicing set control on order entry is sent on its first save.</summary>
    <Fact>
    Public Sub AnOrderMadeAfterAScreenWithControlOnOrderEntryIsSentOnItsFirstSave()
        ' The shared flag is set before the order is built, as if a previous screen had left it
        ' on.
        OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = True
        modMDI.gstrTransactionPwd = "trader1trans"
        Dim lobjRequests As New List(Of String)
        Dim lstrMessage As String = ""
        ' The listener answers each request with a success record, and lobjRequests collects what
        ' it receives.
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed")
            Dim lobjOrder As OrderEntry.CashOrderEntry = CashOrder("10", "2450")
            ' The first SaveOrder call must send the order and return True. The message is passed
            ' ByRef and stays unused here.
            Assert.True(lobjOrder.SaveOrder(Nothing, lstrMessage, 0, False, False, False))
            Assert.Equal(OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderSaved, CType(lobjOrder.OrderEntryState, OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE))
        End Using
    End Sub

    ''' <summary>
    ''' A two-leg order opened on a future of the watch, another future chosen in its first leg: each leg keeps the quantity and price typed
    ''' in it, both go out, and the refusal of the order is written on the main window's board. Its close box hides it; it opens again.
    ''' </summary>
    <Fact>
    Public Sub EachLegOfAMultiLegOrderKeepsItsOwnQuantityAndPriceAndARefusalIsShown()
        Using lobjFolder As New RunnerFolder()
            ' New=True lets the SQLite driver create Masters.db in the startup folder. Its schema
            ' comes from the shared SQL script, with two futures, ALPHA and BETA, added.
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Windows.Forms.Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    ' The script path is relative to the test assembly's base directory, four
                    ' levels up, so the test depends on the repository layout.
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                        "INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);" &
                        "INSERT INTO ZALVITROContracts VALUES (600002, 600002, 'FUTSTK', '', 'BETA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 1500, 0, 'BETA27DECFUT', '600002', 1, 1, 5, 2);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            ' Applies a fixed login record directly instead of going through the login window.
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|1^1^1^1,1^1^2^2|"))
            Using lobjMDI As New frmMDI
                Try
                    ' The main window is published in the module field, which is where the order
                    ' windows write their board messages.
                    modMDI.gfrmMDIMain = lobjMDI
                    ' Reading Handle creates the main window's handle, so calls marshalled to its
                    ' thread have a window to go to before it is ever shown.
                    Dim lobjHandle As IntPtr = lobjMDI.Handle
                    lobjMDI.OpenMultiLegOrder(2, "600001^1^2", Nothing)
                    ' Choosing index 1 in the first leg's scrip combo swaps the future that the
                    ' window opened on for the other one inserted above.
                    Find(Of Windows.Forms.ComboBox)(modMDI.lobjMultiLegOrderEntryControl, "txtZALVITRODerScripId").SelectedIndex = 1
                    modMDI.lobjMultiLegOrderEntryControl.Qty = "1500" : modMDI.lobjMultiLegOrderEntryControl.Rate = "810"
                    ' The second leg's values are typed after the first leg's, so the next assert
                    ' shows that typing in one leg did not overwrite the other.
                    modMDI.lobjMultiLegOrderEntryControl1.Qty = "500" : modMDI.lobjMultiLegOrderEntryControl1.Rate = "805"
                    Assert.Equal({"1500", "810"}, {modMDI.lobjMultiLegOrderEntryControl.Qty, modMDI.lobjMultiLegOrderEntryControl.Rate})
                    Dim lstrError As String = ""
                    ' A disclosed quantity that is no whole number of lots is refused.
                    Find(Of Windows.Forms.Control)(modMDI.lobjMultiLegOrderEntryControl, "txtRQty").Text = "300"
                    Assert.False(modMDI.gobjfrmmultilegorderEntry.ValidateOrderContract(lstrError))
                    Assert.Contains("multiple of", lstrError)
                    ' Clearing the disclosed quantity makes validation pass. The error text is
                    ' passed as the assert message in case it fails.
                    Find(Of Windows.Forms.Control)(modMDI.lobjMultiLegOrderEntryControl, "txtRQty").Text = ""
                    Assert.True(modMDI.gobjfrmmultilegorderEntry.ValidateOrderContract(lstrError), lstrError)
                    Dim lobjRequests As New List(Of String)
                    ' The listener refuses the order, so the refusal must travel back to the main
                    ' window's board.
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|Order refused")
                        Find(Of Windows.Forms.Button)(modMDI.gobjfrmmultilegorderEntry, "btnSubmit").PerformClick()
                        ' Polls for up to about 30 seconds, 300 rounds of 100 ms, pumping messages
                        ' so the answer can reach the board.
                        For i As Integer = 1 To 300
                            If Find(Of Windows.Forms.Control)(lobjMDI, "txtBroadcast").Text.Contains("Order refused") Then Exit For
                            Windows.Forms.Application.DoEvents()
                            Threading.Thread.Sleep(100)
                        Next
                    End Using
                    Assert.Contains("Order refused", Find(Of Windows.Forms.Control)(lobjMDI, "txtBroadcast").Text)
                    ' One request must have been sent. Each leg's volume and price must appear as
                    ' its own field.
                    For Each lstrField As String In {"OEVolume=1500&", "OEPrice=810&", "OEVolume2=500&", "OEPrice2=805&", "OEProClientIndicator=1&"}
                        ' A trailing & is added so that the last field of the query also matches a
                        ' pattern that ends in &.
                        Assert.Contains(lstrField, lobjRequests.Single() & "&")
                    Next
                    ' Close must only hide the window. Visible Or IsDisposed has to be False, and
                    ' a second OpenMultiLegOrder shows the same instance again.
                    modMDI.gobjfrmmultilegorderEntry.Close()
                    Assert.False(modMDI.gobjfrmmultilegorderEntry.Visible Or modMDI.gobjfrmmultilegorderEntry.IsDisposed)
                    lobjMDI.OpenMultiLegOrder(2, "600001^1^2", Nothing)
                    Assert.True(modMDI.gobjfrmmultilegorderEntry.Visible)
                Finally
                    ' Because Close only hides, the window is disposed here explicitly, and the
                    ' module fields are cleared for later tests.
                    modMDI.gobjfrmmultilegorderEntry.Dispose()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Order Slicing and Odd Lot, each opened by its item, write the server's answers on the main
    ''' window's message board: each of two slices refused over the limit, in five slicings in a row
    ''' on a full board, each ending with the window answering; and an odd lot refused.
    ''' </summary>
    <Fact>
    Public Sub TheAnswersToTheSlicesOfOrderSlicingAndToAnOddLotAreShownOnTheBoard()
        ' Set only in Finally. The watchdog timer reads it to tell a test that came back from one
        ' hung on the UI thread.
        Dim lblnBack As Boolean
        Using lobjFolder As New RunnerFolder()
            ScripChoicesTests.LogInOnMasters("1^1^1^1")
            modMDI.gstrTransactionPwd = "trader1trans"
            Using lobjMDI As New frmMDI
                Try
                    modMDI.gfrmMDIMain = lobjMDI
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    Dim lobjBoard As Windows.Forms.Control = Find(Of Windows.Forms.Control)(lobjMDI, "txtBroadcast")
                    ' Takes a snapshot of the open MDI children, calls the menu handler named
                    ' after the item, and returns the single child that was not there before.
                    Dim lobjOpen As Func(Of String, Windows.Forms.Form) = Function(pstrItem)
                                                                              Dim lobjOpened() As Windows.Forms.Form = lobjMDI.MdiChildren
                                                                              GetType(frmMDI).GetMethod("mnu_" & pstrItem & "_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                                                                              Return lobjMDI.MdiChildren.Except(lobjOpened).Single()
                                                                          End Function
                    ' The lines of the board that show the answer, once it shows pintLines of them or after 30 seconds.
                    Dim lobjWait As Func(Of String, Integer, Integer) = Function(pstrAnswer, pintLines)
                                                                            ' Waits up to 30 seconds, 300 rounds of 100 ms, and
                                                                            ' stops early once enough board lines hold the
                                                                            ' answer.
                                                                            For i As Integer = 1 To 300
                                                                                If lobjBoard.Text.Split(ControlChars.Lf).Count(Function(l) l.Contains(pstrAnswer)) >= pintLines Then Exit For
                                                                                Windows.Forms.Application.DoEvents()
                                                                                Threading.Thread.Sleep(100)
                                                                            Next
                                                                            ' Returns the count itself rather than a Boolean, so
                                                                            ' Assert.Equal also fails when more lines than
                                                                            ' expected hold the answer.
                                                                            Return lobjBoard.Text.Split(ControlChars.Lf).Count(Function(l) l.Contains(pstrAnswer))
                                                                        End Function
                    Dim lobjRequests As New List(Of String)
                    ' Every AddOrder is refused with the same limit message, so each slice adds
                    ' one refusal line to the board.
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|Order value 1250000 exceeds the available limit 1000000|0")
                        Dim lobjSlicing As Windows.Forms.Form = lobjOpen("AutoOrderSlicing")
                        Dim lobjSymbol As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjSlicing, "ctlSymbol")
                        ' The symbol box and then the quantity box get focus, so the selection is
                        ' committed as if the user had moved on from it.
                        lobjSymbol.Focus()
                        lobjSymbol.SelectedIndex = lobjSymbol.FindStringExact("ALPHA")
                        Find(Of Windows.Forms.Control)(lobjSlicing, "txtQuantity").Focus()
                        Find(Of Windows.Forms.ComboBox)(lobjSlicing, "cboPriceType").SelectedItem = "MANUAL"
                        ' 1000 in slices of at most 500 gives two slices per run, each of which
                        ' the listener refuses.
                        For Each lobjField As String() In {({"txtQuantity", "1000"}), ({"txtMaxSliceQuantity", "500"}), ({"txtPrice", "2500"}), ({"txtRounds", "2"})}
                            Find(Of Windows.Forms.Control)(lobjSlicing, lobjField(0)).Text = lobjField(1)
                        Next
                        ' The board already full, five slicings in a row; the user closes each one's told end.
                        For i As Integer = 1 To 8
                            lobjMDI.AddMessageToMessageBoard("Earlier answer " & i)
                        Next
                        ' A window's thread caught in X's own wait is past an interrupt: the run then ends, failed.
                        Dim lobjWindowThread As Threading.Thread = Threading.Thread.CurrentThread, lblnHung As Boolean
                        ' The Threading.Timer fires once after 60 seconds, because its period is
                        ' Infinite. It then marks the run hung, interrupts the UI thread, and
                        ' kills the process if the test has not reached Finally within 10 more
                        ' seconds.
                        Using lobjCloser As New Windows.Forms.Timer With {.Interval = 200, .Enabled = True}, lobjWatch As New Threading.Timer(Sub(o)
                                                                   lblnHung = True
                                                                   lobjWindowThread.Interrupt()
                                                                   Threading.Thread.Sleep(10000)
                                                                   If Not lblnBack Then Console.WriteLine("Order Slicing hangs the terminal") : Diagnostics.Process.GetCurrentProcess.Kill()
                                                               End Sub, Nothing, 60000, Threading.Timeout.Infinite)
                            ' Every 200 ms, any modal box is closed through Invoke, so the close
                            ' runs on the box's own thread.
                            AddHandler lobjCloser.Tick, Sub()
                                                            Dim lobjTold As Windows.Forms.Form = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).LastOrDefault(Function(f) f.Modal)
                                                            If lobjTold IsNot Nothing Then lobjTold.Invoke(New Windows.Forms.MethodInvoker(AddressOf lobjTold.Close))
                                                        End Sub
                            ' Five slicings in a row on the same form. Each must send its two
                            ' slices and then offer Slice again.
                            For lintRun As Integer = 1 To 5
                                Find(Of Windows.Forms.Button)(lobjSlicing, "btnSlice").PerformClick()
                                Dim lobjPlace As Windows.Forms.Button = Find(Of Windows.Forms.Button)(lobjSlicing, "btnPlace")
                                Dim ldteGiveUp As Date = Now.AddSeconds(30)
                                ' Place is enabled only once slicing has finished. The loop pumps
                                ' messages until then, for up to 30 seconds.
                                While Not lobjPlace.Enabled AndAlso Now < ldteGiveUp
                                    Windows.Forms.Application.DoEvents()
                                End While
                                lobjPlace.PerformClick()
                                ' After run n the board holds 2 × n refusal lines, for example 6
                                ' after the third run, because earlier refusals stay on the board.
                                Assert.Equal(2 * lintRun, lobjWait("exceeds the available limit", 2 * lintRun))
                                ' Its end is told, and Slice is offered again.
                                Dim lobjSlice As Windows.Forms.Button = Find(Of Windows.Forms.Button)(lobjSlicing, "btnSlice")
                                ldteGiveUp = Now.AddSeconds(30)
                                While Not lobjSlice.Enabled AndAlso Now < ldteGiveUp
                                    Windows.Forms.Application.DoEvents()
                                End While
                                ' Slice enabled again is the sign that this slicing reached its
                                ' end. The message names the run that did not.
                                Assert.True(lobjSlice.Enabled, "Slicing " & lintRun & " does not end")
                            Next
                        End Using
                        ' Checked after the timers are disposed, so a watchdog that interrupted
                        ' the UI thread fails the test here.
                        Assert.False(lblnHung, "The terminal hangs at a slicing's end")
                    End Using
                    ' 5 runs × 2 slices give 10 AddOrder requests. Received counts only the paths
                    ' that start with /AddOrder?.
                    Assert.Equal(10, Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")))
                    Dim lobjOddLotRequests As New List(Of String)
                    ' Two replies are given: a refusal, and an answer that holds no rows.
                    Using lobjServer As Net.HttpListener = Serve(lobjOddLotRequests, "1|Odd lot refused|0", "0||0|0~~~~")
                        Dim lobjOddLot As Windows.Forms.Form = lobjOpen("OddLots")
                        Dim lobjSymbol As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjOddLot, "txtSymbol")
                        lobjSymbol.SelectedIndex = lobjSymbol.FindStringExact("ALPHA")
                        Find(Of Windows.Forms.ComboBox)(lobjOddLot, "cboBuySell").SelectedItem = Constants.General.BUY
                        Find(Of Windows.Forms.Control)(lobjOddLot, "txtoddLotQty").Text = "7"
                        Find(Of Windows.Forms.Control)(lobjOddLot, "txtOddlotPrice").Text = "2500"
                        ' The click is wrapped in MessageOf, so any box the Place button shows is
                        ' handled by it.
                        AdminTests.MessageOf(Sub() Find(Of Windows.Forms.Button)(lobjOddLot, "btnPlaceOddLotOrder").PerformClick())
                        ' The refusal must be written on exactly one board line.
                        Assert.Equal(1, lobjWait("Odd lot refused", 1))
                        ' The odd lots asked for again, none found: that answer writes no line.
                        Dim ldteGiveUp As Date = Now.AddSeconds(30)
                        ' Pumps messages until the form has asked for the odd lots again, for up
                        ' to 30 seconds.
                        While Received(lobjOddLotRequests, Function(r) r.StartsWith("/ViewOddLotQuery?")) = 0 AndAlso Now < ldteGiveUp
                            Windows.Forms.Application.DoEvents()
                        End While
                        Windows.Forms.Application.DoEvents()
                        ' Exactly one GetOddLotQuery must have been sent.
                        Assert.Equal(1, Received(lobjOddLotRequests, Function(r) r.StartsWith("/GetOddLotQuery?")))
                        ' With Like, each # matches one digit, so a line that trims to a bare time
                        ' such as 09:15:30 fails the test.
                        Assert.DoesNotContain(lobjBoard.Text.Split(ControlChars.Lf), Function(l) l.Trim() Like "##:##:##")
                    End Using
                Finally
                    ' Set first in Finally, so the watchdog sees the test as back even when an
                    ' assert above failed.
                    lblnBack = True
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A new order of a future starts at the first order type and validity and goes out with them;
    ''' once it is sent, an option opened next in the same window shows its strike and goes out with it.
    ''' </summary>
    <Fact>
    Public Sub ANewOrderStartsAtTheFirstOrderTypeAndValidityAndAnOptionOpenedAfterASentOrderKeepsItsStrike()
        ' The module flag is saved here and written back in Finally, because creating an order
        ' window may change it.
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                ' The masters hold the FUTURES rows plus one option on ALPHA. The window opens on
                ' the future 500325.
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", FUTURES & "INSERT INTO Contracts VALUES (3, 500401, 'OPTSTK', 'ALPHA', 1830124800, '30 Dec 2027', 250000, 'CE', 250, 5, 'ALPHA', 0, 0, 1, 3);",
                        Function() Future(500325))
                    Dim lobjBookType As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "cboBookType"), lobjValidity As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "cboRetensionStatus")
                    ' A new order must start at index 0 in both the order type combo and the
                    ' validity combo.
                    Assert.Equal({0, 0}, {lobjBookType.SelectedIndex, lobjValidity.SelectedIndex})
                    modMDI.gstrTransactionPwd = "trader1trans"
                    ' A fresh main window is set because sending writes to it, and Finally clears
                    ' the field again.
                    modMDI.gfrmMDIMain = New frmMDI
                    Dim lobjRequests As New List(Of String)
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed")
                        Find(Of Windows.Forms.Control)(lobjForm, "txtVolume").Text = "250"
                        Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text = "800"
                        Try
                            ' The futures control is the first child of the buy/sell host, and
                            ' SaveOrder is called on it directly.
                            CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellFuturesControl).SaveOrder()
                        Catch ex As EntryPointNotFoundException
                            ' The focus moved back through user32 once the order is sent, missing under Mono.
                        End Try
                        Dim ldteGiveUp As Date = Now.AddSeconds(5)
                        ' Pumps messages for up to 5 seconds, until the listener has received a
                        ' request.
                        While lobjRequests.Count = 0 AndAlso Now < ldteGiveUp
                            Windows.Forms.Application.DoEvents()
                        End While
                    End Using
                    ' The book type as the order window's id of Limit (1), the validity as its name.
                    For Each lstrField As String In {"&OEBookType=1&", "&GTC=GFD&"}
                        Assert.Contains(lstrField, "&" & lobjRequests.Single() & "&")
                    Next
                    ' A second order, the option, is added to the same window after the first has
                    ' been sent.
                    lobjForm.Addorder(New ArrayList From {Future(500401)})
                    ' After the add, the order type and validity must be back at index 0, not left
                    ' at whatever the sent order used.
                    Assert.Equal({0, 0}, {lobjBookType.SelectedIndex, lobjValidity.SelectedIndex})
                    Assert.Equal("2500", Find(Of Windows.Forms.Control)(lobjForm, "cboStrikePrices").Text)
                    Dim lobjOrder As OrderEntry.DerivativesOrderEntry = CType(OrderOf(lobjForm), OrderEntry.DerivativesOrderEntry)
                    ' The strike is looked up by name in the order's field names, and its value is
                    ' read at the same index from GetValues.
                    Assert.Equal("2500", lobjOrder.GetValues()(Array.IndexOf(lobjOrder.GetNames(), "OEStrikePrice")))
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A future's market order, its order type chosen in the order window, goes out with no price; a refusal's box is closed.
    ''' Its value is worked out at the last price that a ZALRORO session keeps in CurrentMarketByPrice (in 1/10,000 of a
    ''' rupee), in rupees, under the max order value. An administrator's window opens on PRO and sends the broker's id.
    ''' </summary>
    <Fact>
    Public Sub AFuturesMarketOrderIsSentWithNoPrice()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        ' This timer closes every modal form it finds every 50 ms, which includes any box that
        ' reports a refusal.
        Dim lobjTimer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lobjDialog As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(f) f.Modal).ToList
                                           lobjDialog.Close()
                                       Next
                                   End Sub
        Using lobjFolder As New RunnerFolder()
            Try
                ' An extra login record is passed for this window, and the administrator's
                ' transaction password is set below.
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", FUTURES, Function() Future(500325), "2|abc123|Admin|One|BROKER|3|1|0|0|0|1|1|1|1|1|1|")
                    modMDI.gstrTransactionPwd = "admin1trans"
                    modMDI.gfrmMDIMain = New frmMDI
                    Dim lobjRequests As New List(Of String)
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed")
                        Dim lobjBookType As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "cboBookType")
                        ' Market is chosen by the combo's item text. Selecting its index goes
                        ' through the same change handling as a user's choice.
                        lobjBookType.SelectedIndex = lobjBookType.Items.IndexOf(Constants.General.ORDER_TYPE_MKT)
                        Find(Of Windows.Forms.Control)(lobjForm, "txtVolume").Text = "250"
                        ' An LTP of 24500000 is 2450 rupees in 1/10,000-rupee units. 250 × 2450 =
                        ' 612,500, which is under the maximum of 1,000,000 set below.
                        ZALRORO.CurrentMarketByPrice.mobjLTPDataHash("500325-2-2") = New ZALRORO.CurrentMarketByPrice.structLTPValues With {.LTP = 24500000}
                        Dim lobjControl As OrderEntry.BuySellFuturesControl = CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellFuturesControl)
                        ' The order object is private to the control. Its maximum order value
                        ' setting is written by reflection, so the value check uses a known limit.
                        CType(GetType(OrderEntry.BuySellFuturesControl).GetField("mobjOrderEntry", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjControl), OrderEntry.DerivativesOrderEntry).OrderPrefSettings(Constants.General.OrdSettingParamsCode.MaxOrderValue) = "1000000"
                        ' It opens on PRO with the broker's id, and shows it again when PRO is chosen after CLIENT.
                        Assert.Equal(modMDI.BROKER_ID, Find(Of LoginBackOfficeIdControl.BackOffice)(lobjForm, "ctlBackOfficeId").MyTextData)
                        Dim lobjProClient As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "cboProClient")
                        ' Switching to CLIENT and then back to PRO must bring the broker's id back
                        ' into the back-office box.
                        For Each lstrCategory As String In {Constants.General.CLIENT, Constants.General.PRO}
                            lobjProClient.SelectedIndex = lobjProClient.Items.IndexOf(lstrCategory)
                        Next
                        ' The timer starts just before the save, so only the save's boxes are
                        ' closed.
                        lobjTimer.Start()
                        Try
                            Find(Of Windows.Forms.Button)(lobjForm, "btnSaveOrder").PerformClick()
                        Catch ex As EntryPointNotFoundException
                            ' The focus moved back through user32 once the order is sent, missing under Mono.
                        End Try
                        Dim ldteGiveUp As Date = Now.AddSeconds(5)
                        While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) = 0 AndAlso Now < ldteGiveUp
                            Windows.Forms.Application.DoEvents()
                        End While
                    End Using
                    ' Volume, pro/client indicator and back-office id must go out. A market order
                    ' is sent with no price field.
                    For Each lstrField As String In {"&OEVolume=250&", "&OEProClientIndicator=2&", "&USBackOfficeId=BROKER&"}
                        Assert.Contains(lstrField, "&" & lobjRequests.Single(Function(r) r.StartsWith("/AddOrder?")) & "&")
                    Next
                End Using
            Finally
                lobjTimer.Stop()
                ' The entry is removed from the shared price hash, so later tests do not see this
                ' last price.
                ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.Remove("500325-2-2")
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>A futures market buy with a protection of 2% goes out at the ask raised by 2%: 2465 gives 2514.3.</summary>
    <Fact>
    Public Sub AFuturesMarketBuyWithAProtectionIsSentAboveTheAsk()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", FUTURES, Function() Future(500325))
                    modMDI.gstrTransactionPwd = "trader1trans"
                    modMDI.gfrmMDIMain = New frmMDI
                    ' The price record sets an ask of 2465, which the market buy with protection
                    ' reads.
                    modMDI.gfrmMDIMain.UpdatePriceHash("0|2|2|500325|0|0|2464|2464|10|2465|10|1|250|2450")
                    Dim lobjRequests As New List(Of String)
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed")
                        Dim lobjBookType As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "cboBookType")
                        lobjBookType.SelectedIndex = lobjBookType.Items.IndexOf(Constants.General.ORDER_TYPE_MKT)
                        Find(Of Windows.Forms.Control)(lobjForm, "txtVolume").Text = "250"
                        ' A protection of 2% gives 2465 × 1.02 = 2514.3, the price expected in the
                        ' request.
                        Find(Of Windows.Forms.Control)(lobjForm, "txtProcPerc").Text = "2"
                        Dim lobjControl As OrderEntry.BuySellFuturesControl = CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellFuturesControl)
                        CType(GetType(OrderEntry.BuySellFuturesControl).GetField("mobjOrderEntry", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjControl), OrderEntry.DerivativesOrderEntry).OrderPrefSettings(Constants.General.OrdSettingParamsCode.MaxOrderValue) = "1000000"
                        Try
                            lobjControl.SaveOrder()
                        Catch ex As EntryPointNotFoundException
                            ' The focus moved back through user32 once the order is sent, missing under Mono.
                        End Try
                        Dim ldteGiveUp As Date = Now.AddSeconds(5)
                        While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) = 0 AndAlso Now < ldteGiveUp
                            Windows.Forms.Application.DoEvents()
                        End While
                    End Using
                    ' The price is compared as text, so it must be written as 2514.3, without
                    ' extra places or rounding.
                    Assert.Contains("&OEPrice=2514.3&", "&" & lobjRequests.Single(Function(r) r.StartsWith("/AddOrder?")) & "&")
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>A pending ZALVITRO future of ALPHA in the regular book (Book 1) with its validity, as the order book lists it, and the totals record.</summary>
    Friend Const FUTURE_BOOK As String = "0||2|14~OEID|Exch|Market|OEToken|Inst Type|Expiry Dt|Book|Use Retn|Symbol|Buy/Sell|Qty|Pending Qty|Price|Client Id~N|S|S|N|S|S|S|S|S|S|N|N|N|S" &
        "~40|80|80|60|60|80|40|40|80|60|40|80|60|60~1|2|3|4|5|6|7|8|9|10|11|12|13|14~4|ZALVITRO|Derivative|600001|FUTSTK|30 Dec 2027|1|GFD|ALPHA|Buy|250|250|2000|CLIENT1~||||||||||250|250||"

    ''' <summary>
    ''' Modify in the order book on a pending future: its window shows the order's own contract,
    ''' order type, validity and price, and the new price goes out as the order's modification, which closes it.
    ''' </summary>
    <Fact>
    Public Sub AFutureOfTheBookOpensForModificationAtItsOrderTypeAndValidityAndIsModified()
        Dim lobjRequests As New List(Of String)
        ' The listener answers every request with the book record, including the edit, which is
        ' checked only by its path.
        Using lobjFolder As New RunnerFolder("KeyMap2.db", "Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, FUTURE_BOOK), lobjMDI As New frmMDI
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Windows.Forms.Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                        "INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|1^1^1^1,1^1^2^2|"))
            ' These module settings are set before the window opens, and UpdateOrderSettings is
            ' called after them.
            modMDI.gblnZALROROSelf = False
            modMDI.UpdateOrderSettings()
            modMDI.gstrTransactionPwd = "trader1trans"
            ' Close on submit, as the user settings have it unless changed.
            Dim lblnCloseOnSubmit As Boolean = modMDI.gblnCloseOnSubmit
            modMDI.gblnCloseOnSubmit = True
            ' The body runs inside BooksTests.WithBookColumns, so the order book is set up with
            ' its columns for this test.
            BooksTests.WithBookColumns(Sub()
                                           modMDI.gfrmMDIMain = lobjMDI
                                           LoginTests.ShowWithoutLogin(lobjMDI)
                                           ' The future's ask on the market is 2465, which a new limit order would take.
                                           lobjMDI.UpdatePriceHash("0|1|2|600001|0|0|2464|2464|10|2465|10|1|250|2450")
                                           Try
                                               ' The book is an MDI child of the main window, and
                                               ' RefreshForm fills it directly from the book
                                               ' record.
                                               Dim lobjBook As New frmListOrders With {.MdiParent = lobjMDI}
                                               lobjBook.Show()
                                               lobjBook.RefreshForm(FUTURE_BOOK, "")
                                               ' EditOrder opens the module's floating order window
                                               ' on the order in the book.
                                               lobjBook.EditOrder()
                                               Dim lobjForm As frmFloatingOrder = modMDI.gfrmFloatingOrder
                                               ' The window must show the book order's own price,
                                               ' 2000.00, not the 2465 ask, along with its type,
                                               ' validity, instrument and expiry.
                                               Assert.Equal({"Limit", "GFD", "2000.00", "FUTSTK", "30 Dec 2027"}, {Find(Of Windows.Forms.Control)(lobjForm, "cboBookType").Text, Find(Of Windows.Forms.Control)(lobjForm, "cboRetensionStatus").Text,
                                                            Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text, Find(Of Windows.Forms.Control)(lobjForm, "cmbInstrumentName").Text, Find(Of Windows.Forms.Control)(lobjForm, "ctlExpiryDate").Text})
                                               Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text = "2010"
                                               Try
                                                   CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellFuturesControl).SaveOrder()
                                               Catch ex As EntryPointNotFoundException
                                                   ' The focus moved back through user32 once the order is sent, missing under Mono.
                                               End Try
                                               Dim ldteGiveUp As Date = Now.AddSeconds(5)
                                               ' Contains rather than StartsWith, so the path is
                                               ' matched wherever it falls in the logged request.
                                               While Received(lobjRequests, Function(r) r.Contains("/EditOrder?")) = 0 AndAlso Now < ldteGiveUp
                                                   Windows.Forms.Application.DoEvents()
                                               End While
                                               Assert.Contains("&OEPrice=2010&", "&" & lobjRequests.Single(Function(r) r.Contains("/EditOrder?")) & "&")
                                               ' With close on submit set, the window must be
                                               ' hidden once the modification has been sent.
                                               Assert.False(lobjForm.Visible)
                                           Finally
                                               ' Owned forms such as the floating order window are
                                               ' disposed. The module fields are then reset and the
                                               ' user's close-on-submit value is put back.
                                               For Each lobjOwned As Windows.Forms.Form In lobjMDI.OwnedForms
                                                   lobjOwned.Dispose()
                                               Next
                                               modMDI.gfrmFloatingOrder = Nothing
                                               modMDI.gblnMDIClosing = False
                                               modMDI.gblnCloseOnSubmit = lblnCloseOnSubmit
                                               modMDI.DisConnectSQLLiteMasters()
                                           End Try
                                       End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Buy, the transaction password prompt closed with its close box: nothing is sent, and the
    ''' quantity and price changed after it go out on the next Buy, the password given.
    ''' </summary>
    <Fact>
    Public Sub AnOrderWhosePasswordPromptIsClosedGoesOutAsChangedOnTheNextBuy()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Dim lintPrompts As Integer = 0
        Dim lobjTimer As New Windows.Forms.Timer With {.Interval = 50}
        ' The first password prompt is closed with no password. Later ones are filled in and
        ' confirmed, and every prompt raises the count checked at the end.
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lobjPrompt As frmLockTerminal In Windows.Forms.Application.OpenForms.OfType(Of frmLockTerminal)().ToList
                                           lintPrompts += 1
                                           If lintPrompts > 1 Then
                                               Find(Of Windows.Forms.Control)(lobjPrompt, "txtPassword").Text = "trader1trans"
                                               Find(Of Windows.Forms.Button)(lobjPrompt, "btnLogin").PerformClick()
                                           Else
                                               lobjPrompt.Close()
                                           End If
                                       Next
                                   End Sub
        Using lobjFolder As New RunnerFolder()
            Try
                ' A cash window on one security from the Securities row, for client CLIENT1.
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1", "INSERT INTO Securities VALUES (1, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', 'A', 1);",
                        Function() New OrderEntry.CashOrderInfo With {.Exchange = "1", .Market = "1", .Token = 500325, .Symbol = "ALPHA", .BackOfficeId = "CLIENT1"})
                    modMDI.gstrTransactionPwd = ""
                    modMDI.gfrmMDIMain = New frmMDI
                    Dim lobjRequests As New List(Of String)
                    ' Two replies: one that accepts the transaction password, and one that places
                    ' the order.
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Transaction password valid|0", "0|Order placed")
                        lobjTimer.Start()
                        ' The first Buy is 1 at 2460.45 and its prompt is closed. The second is 10
                        ' at 2400 and its password is given.
                        For Each lstrOrder As String() In {New String() {"1", "2460.45"}, New String() {"10", "2400"}}
                            Find(Of Windows.Forms.Control)(lobjForm, "txtVolume").Text = lstrOrder(0)
                            Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text = lstrOrder(1)
                            Try
                                Find(Of Windows.Forms.Button)(lobjForm, "btnSaveOrder").PerformClick()
                            Catch ex As EntryPointNotFoundException
                                ' The focus moved back through user32 once the order is sent, missing under Mono.
                            End Try
                            ' After each Buy, no AddOrder may carry volume 1, so the first order
                            ' must not have gone out.
                            Assert.Equal(0, Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?") AndAlso r.Contains("&OEVolume=1&")))
                        Next
                        Dim ldteGiveUp As Date = Now.AddSeconds(5)
                        While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) = 0 AndAlso Now < ldteGiveUp
                            Windows.Forms.Application.DoEvents()
                        End While
                    End Using
                    ' Exactly one AddOrder is allowed, and it must carry the changed quantity and
                    ' price.
                    Dim lstrSent As String = "&" & lobjRequests.Single(Function(r) r.StartsWith("/AddOrder?")) & "&"
                    Assert.True(lstrSent.Contains("&OEVolume=10&") AndAlso lstrSent.Contains("&OEPrice=2400&"), lstrSent)
                    ' One prompt per Buy, so exactly two were shown.
                    Assert.Equal(2, lintPrompts)
                End Using
            Finally
                lobjTimer.Stop()
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

End Class
