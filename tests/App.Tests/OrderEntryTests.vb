' Tests order entry from its validation rules up to the floating order window and the basket,
' multi-leg, slicing and exercise screens. Small builders either make cash and derivative order
' entries directly, or write a masters database from the schema script plus a few rows, log a
' trader in and open the order window on it. The tests drive controls, private fields, handlers
' and menu items through reflection. They then read back the validation message with its field
' code, or the name and value arrays that become the server request. Shared module flags, the main
' window and the masters connection are restored or disconnected in Finally blocks, so the next
' test starts clean.
Imports Xunit

''' <summary>
''' Order entry: the checks a cash or derivatives order passes before it is sent (lot, tick, price
''' band, order type and validity), the message it becomes, the two-step send, and the order window
''' that finds the scrip or contract the user types or picks.
''' </summary>
Public Class OrderEntryTests

    ''' <summary>A scrip made as the terminal makes it, by the name of its class.</summary>
    Private Shared Function Scrip(ByVal pstrClass As String, ByVal pintToken As Integer, ByVal pintLot As Integer, ByVal pintTick As Integer) As Object
        ' The scrip is made by class name and held as Object, so Token, lot and tick are set
        ' late-bound. The tick is in paise: 5 here shows up as "tick size 0.05" in the validation
        ' messages.
        Dim lobjScrip As Object = Utilities.IScripFactory.CreateInstance(pstrClass)
        lobjScrip.Token = pintToken
        lobjScrip.BoardLotQuantity = pintLot
        lobjScrip.TickSize = pintTick
        Return lobjScrip
    End Function

    ''' <summary>A buy of ALPHA on exchange 1, cash market: lot 1, tick 5 paise, last price 2450.</summary>
    Private Shared Function CashOrder(ByVal pstrVolume As String, ByVal pstrPrice As String) As OrderEntry.CashOrderEntry
        LoginTests.LogIn()
        ' The last price of 2450 is the reference that the protection band test measures 2700
        ' against. EOSESS validity is what the message later carries as "12" under PARAMORDERGTC.
        Dim lobjOrder As New OrderEntry.CashOrderEntry With {.Exchange = "1", .Market = "1", .Symbol = "ALPHA", .Series = "EQ",
            .SecurityInfo = Scrip("NSESecurity", 500325, 1, 5),
            .BuySellIndicator = Constants.General.BUY, .Volume = pstrVolume, .Price = pstrPrice, .LTP = "2450",
            .BookType = Constants.General.ORDER_TYPE_LIMIT, .OrderRetentionStatus = Constants.General.EOSESS, .BackOfficeId = "CLIENT1", .Mode = 1}
        ' The entry's own Token is what GetValues sends as OEToken, so it must match the scrip's
        ' 500325.
        lobjOrder.Token = 500325
        Return lobjOrder
    End Function

    ''' <summary>A sell of a future of lot 50 and tick 5 paise.</summary>
    Private Shared Function FutureOrder(ByVal pstrVolume As String, ByVal pstrPrice As String) As OrderEntry.DerivativesOrderEntry
        LoginTests.LogIn()
        ' The future has a board lot of 50, so the later checks take 100 (two lots) and refuse 75
        ' (one and a half lots). Market "2" is the derivatives market.
        Dim lobjOrder As New OrderEntry.DerivativesOrderEntry With {.Exchange = "1", .Market = "2", .Symbol = "ALPHA", .InstrumentName = "FUTSTK",
            .ContractInfo = Scrip("NSEContract", 800001, 50, 5),
            .BuySellIndicator = Constants.General.SELL, .Volume = pstrVolume, .Price = pstrPrice,
            .BookType = Constants.General.ORDER_TYPE_LIMIT, .BackOfficeId = "CLIENT1", .Mode = 1}
        lobjOrder.Token = 800001
        Return lobjOrder
    End Function

    ''' <summary>
    ''' Wraps ValidateOrder and ignores its Boolean result. An empty message means the order passed,
    ''' and pintField comes back holding the enumOrderEntryControls value of the field that failed.
    ''' </summary>
    Private Shared Function Check(ByVal pobjOrder As OrderEntry.CashOrderEntry, ByRef pintField As Integer) As String
        Dim lstrMessage As String = ""
        pobjOrder.ValidateOrder(lstrMessage, pintField)
        Return lstrMessage
    End Function

    <Fact>
    Public Sub AValidCashOrderPassesAndAWrongQuantityOrPriceIsRefusedAtItsField()
        Dim lintField As Integer
        ' 2450.05 is a whole number of 0.05 ticks (49001 of them), so nothing is reported.
        Assert.Equal("", Check(CashOrder("10", "2450.05"), lintField))
        ' A quantity of zero is refused, and the field code points the window back to the Volume
        ' box.
        Assert.Equal("Please enter a valid Quantity", Check(CashOrder("0", "2450"), lintField))
        Assert.Equal(OrderEntry.enumOrderEntryControls.Volume, CType(lintField, OrderEntry.enumOrderEntryControls))
        ' 2450.03 is not a multiple of 0.05, so it is refused at the Price field even though the
        ' quantity is valid.
        Assert.Contains("multiples of tick size 0.05", Check(CashOrder("10", "2450.03"), lintField))
        Assert.Equal(OrderEntry.enumOrderEntryControls.Price, CType(lintField, OrderEntry.enumOrderEntryControls))
        ' A zero price on a limit order is refused with its own message, apart from the tick
        ' check.
        Assert.Equal("Price should be greater than zero", Check(CashOrder("10", "0"), lintField))
    End Sub

    <Fact>
    Public Sub AFutureMustBeInLotsAndAMarketOrderTakesNoPrice()
        Dim lstrMessage As String = ""
        ' 75 is one and a half lots of 50, so it fails the lot rule. The field code is passed by
        ' value here because only the message is checked.
        Assert.False(FutureOrder("75", "100").ValidateOrder(lstrMessage, 0))
        Assert.Equal("Quantity should be in multiples of lot size 50", lstrMessage)
        ' An empty price is allowed once the book type is market: 100 is two whole lots, and no
        ' price rule applies.
        Dim lobjMarket As OrderEntry.DerivativesOrderEntry = FutureOrder("100", "")
        lobjMarket.BookType = Constants.General.ORDER_TYPE_MKT
        Assert.True(lobjMarket.ValidateOrder(lstrMessage, 0))
        ' A currency future's quantity is in lots, each worth the board lot at the price.
        Dim lobjCurrency As OrderEntry.DerivativesOrderEntry = FutureOrder("3", "100")
        lobjCurrency.Market = "4"
        ' OrderPrefSettings is indexed by the settings code, so the cap set here applies to this
        ' entry only.
        lobjCurrency.OrderPrefSettings(Constants.General.OrdSettingParamsCode.MaxOrderValue) = "10000"
        Assert.False(lobjCurrency.ValidateOrder(lstrMessage, 0))
        Assert.Equal("Order value 15000 is above the MAX order value 10000", lstrMessage)
    End Sub

    <Fact>
    Public Sub AStopLossNeedsATriggerOnTheRightSideOfItsPrice()
        Dim lintField As Integer
        Dim lobjOrder As OrderEntry.CashOrderEntry = CashOrder("10", "2450")
        ' Switching to stop loss makes the trigger price required: with none set, the first check
        ' is for a valid trigger.
        lobjOrder.BookType = Constants.General.ORDER_TYPE_SL
        Assert.Equal("Please enter a valid Trigger Price", Check(lobjOrder, lintField))
        lobjOrder.TriggerPrice = "2460"
        ' For a buy, a trigger of 2460 above the 2450 price is on the wrong side and is refused.
        Assert.Contains("less than or equal to Price for a Buy", Check(lobjOrder, lintField))
        lobjOrder.TriggerPrice = "2440"
        ' A trigger of 2440, below the buy price, is accepted, and the message is empty.
        Assert.Equal("", Check(lobjOrder, lintField))
    End Sub

    <Fact>
    Public Sub APriceOutsideTheProtectionBandAsksAndTheSettingsBoundTheQuantity()
        Dim lintField As Integer
        ' 2700 is about 10.2% above the 2450 last price (250 / 2450), beyond the 5% band set next.
        ' The plain check therefore reports PROT % with the PROTECTION_ERROR code instead of a
        ' field code.
        Dim lobjOrder As OrderEntry.CashOrderEntry = CashOrder("10", "2700")
        lobjOrder.ProtectionPercentage = "5"
        Assert.Contains("PROT %", Check(lobjOrder, lintField))
        Assert.Equal(OrderEntry.OrderEntryRules.PROTECTION_ERROR, lintField)
        Dim lstrMessage As String = ""
        ' With the three extra arguments all False, ValidateOrder returns True for the same
        ' out-of-band order, so the band refusal depends on these arguments.
        Assert.True(lobjOrder.ValidateOrder(lstrMessage, lintField, False, False, False))
        ' A maximum quantity of 5 against the order's 10 makes the plain check report MAX with
        ' MAX_MIN_QUANTITY_ERROR. True as the first extra argument then lets the same order pass.
        lobjOrder.OrderPrefSettings(Constants.General.OrdSettingParamsCode.MaxOrderQuantity) = "5"
        Assert.Contains("MAX", Check(lobjOrder, lintField))
        Assert.Equal(OrderEntry.OrderEntryRules.MAX_MIN_QUANTITY_ERROR, lintField)
        Assert.True(lobjOrder.ValidateOrder(lstrMessage, lintField, True, False, False))
    End Sub

    <Fact>
    Public Sub TheDisclosedQuantityLiesBetweenATenthAndTheWholeQuantity()
        ' 10 out of 100 is exactly the 10% floor, so it is accepted. 9 is below it, and 101
        ' exceeds the whole quantity.
        Assert.Equal("", OrderEntry.CashOrderEntry.ValidateDQ(100, 10))
        Assert.Equal("Disclosed Quantity should be at least 10% of Quantity", OrderEntry.CashOrderEntry.ValidateDQ(100, 9))
        Assert.Equal("Disclosed Quantity cannot be more than Quantity", OrderEntry.CashOrderEntry.ValidateDQ(100, 101))
    End Sub

    <Fact>
    Public Sub OrderTypesAndValiditiesTravelAsTheirIds()
        ' Validities and book types travel as ids. The name "eosess" maps to "12" and id "11" back
        ' to IOC. Book type RL goes out as "5", and "3" comes back as SL.
        Assert.Equal("12", OrderEntry.CashOrderEntry.GetRetentionTypeId("eosess"))
        Assert.Equal("IOC", OrderEntry.CashOrderEntry.GetRetentionTypeString("11"))
        Assert.Equal("5", OrderEntry.CashOrderEntry.GetBookTypeId(Constants.General.ORDER_TYPE_RL))
        Assert.Equal(Constants.General.ORDER_TYPE_SL, OrderEntry.CashOrderEntry.GetBookTypeString("3"))
    End Sub

    <Fact>
    Public Sub AnOrderBecomesTheFieldsTheServerTakes()
        Dim lobjOrder As OrderEntry.CashOrderEntry = CashOrder("10", "2450")
        lobjOrder.ProClientIndicator = True
        ' GetNames and GetValues are parallel arrays of the same length, and some names are empty.
        ' The loop skips the empty names, so the dictionary holds only real fields, each keyed
        ' once.
        Dim lstrNames() As String = lobjOrder.GetNames, lstrValues() As String = lobjOrder.GetValues
        Dim lobjMessage As New Dictionary(Of String, String)
        For i As Integer = 0 To lstrNames.Length - 1
            If Not String.IsNullOrEmpty(lstrNames(i)) Then lobjMessage(lstrNames(i)) = lstrValues(i)
        Next
        Assert.Equal("500325", lobjMessage("OEToken"))
        Assert.Equal("1", lobjMessage("OEDestination"))
        Assert.Equal("1", lobjMessage("OEBuySellIndicator"))
        Assert.Equal("10", lobjMessage("OEVolume"))
        Assert.Equal("2450", lobjMessage("OEPrice"))
        Assert.Equal("12", lobjMessage(Constants.OrderConstants.PARAMORDERGTC))
        ' ProClientIndicator True is sent as "2". The back office id sent is "BROKER", not the
        ' order's CLIENT1, so a pro order does not carry the client's id.
        Assert.Equal("2", lobjMessage("OEProClientIndicator"))
        Assert.Equal("BROKER", lobjMessage("USBackOfficeId"))
        ' A new order has no OEID field. Once the mode is ModifyOrderEntry, the order id appears
        ' at the position of "OEID" in the names.
        Assert.False(lobjMessage.ContainsKey("OEID"))
        lobjOrder.Mode = Constants.General.ModifyOrderEntry
        lobjOrder.OrderId = "7"
        Assert.Equal("7", lobjOrder.GetValues()(Array.IndexOf(lobjOrder.GetNames, "OEID")))
    End Sub

    <Fact>
    Public Sub WithControlOnOrderEntryTheFirstSaveOnlyValidatesAndARefusedOrderStaysToBeValidated()
        Dim lstrMessage As String = ""
        Dim lintCode As Integer
        Dim lobjWrong As OrderEntry.CashOrderEntry = CashOrder("0", "2450")
        ' Without control on order entry, a refused order reports its message and stays in
        ' ValidationRequired, so the next save validates it again.
        Assert.False(lobjWrong.SaveOrder(Nothing, lstrMessage, lintCode, False, False, False))
        Assert.Equal("Please enter a valid Quantity", lstrMessage)
        Assert.Equal(OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired, CType(lobjWrong.OrderEntryState, OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE))
        ' An empty price is refused at its field, not asked about as a price outside the band.
        Assert.False(CashOrder("10", "").SaveOrder(Nothing, lstrMessage, lintCode, False, False, False))
        Assert.Equal(OrderEntry.enumOrderEntryControls.Price, CType(lintCode, OrderEntry.enumOrderEntryControls))
        Dim lobjOrder As OrderEntry.CashOrderEntry = CashOrder("10", "2450")
        ' CONTROL_ON_ORDER_ENTRY is Shared. The Finally block resets it, or every later test would
        ' run in the two-step mode.
        OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = True
        Try
            ' A plain Object is passed as the window argument. It only needs to be something other
            ' than Nothing for the two-step path to be taken.
            Dim lobjWindow As New Object
            ' The first save with control on order entry only validates and moves the entry to
            ' SendForConfirmation. No listener is running yet, so nothing can have been sent.
            Assert.True(lobjOrder.SaveOrder(lobjWindow, lstrMessage, lintCode, False, False, False))
            Assert.Equal(OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation, CType(lobjOrder.OrderEntryState, OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE))
            ' An entry already sent, as a slice's, is validated again and sent at once for its next slice.
            lobjOrder.OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderSaved
            ' The transaction password is set before the send, because the request that the
            ' listener answers goes out at this step.
            modMDI.gstrTransactionPwd = "trader1trans"
            Dim lobjRequests As New List(Of String)
            Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed")
                Assert.True(lobjOrder.SaveOrder(lobjWindow, lstrMessage, lintCode, False, False, False))
            End Using
            Assert.Equal(OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderSaved, CType(lobjOrder.OrderEntryState, OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE))
        Finally
            OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = False
        End Try
    End Sub

    <Fact>
    Public Sub ABasketBecomesItsFirstOrderWithOneScripLineForEachFurtherOrder()
        Dim lobjBasket As New Dictionary(Of String, BasketOrderInfo)
        ' Each line holds symbol, name, scrip Id, token and quantity. The dictionary is keyed by
        ' symbol, so ALPHA is the first order and BETA the further line.
        For Each lobjLine As Object() In {New Object() {"ALPHA", "Alpha Ltd", 7, 500325, 10}, New Object() {"BETA", "Beta Ltd", 8, 500326, 25}}
            Dim lobjScrip As Object = Scrip("NSESecurity", lobjLine(3), 1, 5)
            lobjScrip.Id = lobjLine(2) : lobjScrip.Symbol = lobjLine(0) : lobjScrip.Series = "EQ" : lobjScrip.Name = lobjLine(1) : lobjScrip.ExchangeId = 1 : lobjScrip.MarketId = 1
            lobjBasket(lobjLine(0)) = New BasketOrderInfo With {.lintQty = lobjLine(4), .lobjIScript = lobjScrip}
        Next
        Using lobjForm As New frmAddBasketOrders
            ' GetValuesContract turns the whole basket into one order's values. The token slot
            ' holds the scrip's Id (7), not its exchange token 500325.
            Dim lstrValues() As String = lobjForm.GetValuesContract(lobjBasket, 1)
            Assert.Equal("7", lstrValues(frmAddBasketOrders.FNOBuySellParameters.Token))
            Assert.Equal("10", lstrValues(frmAddBasketOrders.FNOBuySellParameters.Volume))
            ' Before the side list is touched, the basket's side comes out as SELL_VALUE.
            Assert.Equal(CStr(Constants.General.SELL_VALUE), lstrValues(frmAddBasketOrders.FNOBuySellParameters.BuySellIndicator))
            ' Each further line is packed after the basket name slot as pipe-separated fields:
            ' symbol BETA, series EQ, quantity 25 and name Beta Ltd.
            Assert.Equal("BETA|EQ|25| |0|Beta Ltd|", lstrValues(frmAddBasketOrders.FNOBuySellParameters.BasketName + 1))
            ' BUY as the side list of the window spells it.
            Find(Of Windows.Forms.ComboBox)(lobjForm, "cboBuySell").Text = "BUY"
            ' Typing BUY in the side combo changes the buy/sell slot on the next call, so the
            ' values are read from the window's controls each time.
            Assert.Equal(CStr(Constants.General.BUY_VALUE), lobjForm.GetValuesContract(lobjBasket, 1)(frmAddBasketOrders.FNOBuySellParameters.BuySellIndicator))
        End Using
    End Sub

    ''' <summary>
    ''' A basket placed as Place Basket sends it, on the server stand-in, its ALPHA line taking what
    ''' is left of trader1's limit so that its BETA line (4, worth more than one ALPHA) is refused: Get
    ''' Summary lists it with its traded quantity; Square Off Basket lists its trade and sells it; Execute Residual Basket
    ''' then lists the refused line and places it under the basket, which has then traded both lines.
    ''' </summary>
    <Fact>
    Public Sub APlacedBasketIsSummedSquaredOffAndItsRefusedLineExecutedAsItsResidual()
        ' The key maps, screens, user screen fields and net position column list are copied into
        ' the runner's folder, so the main window and basket screens can load their layouts.
        Using lobjFolder As New RunnerFolder("KeyMap1.db", "KeyMap2.db", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"), lobjMDI As New frmMDI
            Dim lobjTimer As New Windows.Forms.Timer With {.Interval = 50}
            Try
                ' trader1 is logged in at the broker first, and the masters are downloaded, before
                ' the main window starts as that user.
                BrokerStandIn.LogIn("trader1")
                AdminTests.DownloadStandInsMasters()
                LoginTests.StartAs(lobjMDI, "trader1")
                ' The limit left, from the refusal of an order far above it.
                Dim lstrRefused As String = modMDI.GetDataFromServer("AddOrder", {"OEToken", "OEDestination", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"532540", "1", "1", "100000", "0", "", ""})
                ' The limit is the last word of the refusal's second field, after its last space.
                ' Dividing by the 2450 price and flooring gives the ALPHA quantity that uses up
                ' the limit. For example, a limit of 100000 gives 40, since 40 × 2450 = 98000 and
                ' 41 × 2450 = 100450.
                Dim lintAlpha As Integer = CInt(Math.Floor(CDec(lstrRefused.Split("|"c)(1).Substring(lstrRefused.Split("|"c)(1).LastIndexOf(" "c) + 1)) / 2450D))
                Dim lobjBasket As New Dictionary(Of String, BasketOrderInfo)
                ' ALPHA takes the quantity just worked out. The four BETA units then cost more
                ' than the fraction of 2450 left over, so that line must be refused.
                For Each lobjLine As Object() In {New Object() {500325L, lintAlpha}, New Object() {500112L, 4}}
                    lobjBasket(CStr(lobjLine(0))) = New BasketOrderInfo With {.lintQty = lobjLine(1), .lobjIScript = modMDI.gobjUtilityScript.GetScriptByToken(1, lobjLine(0), 1, True)}
                Next
                ' The Place Basket menu handler is private, so it is invoked through reflection.
                ' Exactly one frmAddBasketOrders child must then exist, or Single throws.
                GetType(frmMDI).GetMethod("mnu_PlaceBasketOrder_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Dim lobjPlace As frmAddBasketOrders = lobjMDI.MdiChildren.OfType(Of frmAddBasketOrders).Single
                Find(Of Windows.Forms.ComboBox)(lobjPlace, "cboBuySell").Text = "BUY"
                Dim lstrValues() As String = lobjPlace.GetValuesContract(lobjBasket, 1)
                lstrValues(frmAddBasketOrders.FNOBuySellParameters.BasketName) = "Limit basket"
                ' The basket is sent through the module's server call, using the place window's
                ' own field names. The answer names the exceeded limit because of the BETA line.
                Assert.Contains("exceeds the available limit", modMDI.GetDataFromServer("AddBasketOrder", lobjPlace.GetNamesContract(2, 1), lstrValues))
                Dim lobjSummary As InheritedList.InheritedVirtualListfast = Find(Of InheritedList.InheritedVirtualListfast)(lobjPlace, "lsvTrades")
                ' Get Summary's row of the basket named, once listed.
                Dim Summary As Func(Of String, Integer) = Function(pstrName)
                                                              lobjSummary.ClearObjects()
                                                              Find(Of Windows.Forms.Button)(lobjPlace, "btnGetSummary").PerformClick()
                                                              OFSTests.WaitFor(Function() lobjSummary.GetItemCount > 0)
                                                              Return Enumerable.Range(0, lobjSummary.GetItemCount).Last(Function(i) lobjSummary.GetItemAt(i, lobjSummary.GetColumnIndex("BasketName")) = pstrName)
                                                          End Function
                ' Reads TradedQty from the summary row of the basket named. Summary is run again
                ' each time, so the value is always fresh.
                Dim Traded As Func(Of String, String) = Function(pstrName) lobjSummary.GetItemAt(Summary(pstrName), lobjSummary.GetColumnIndex("TradedQty"))
                Assert.Equal(CStr(lintAlpha), Traded("Limit basket"))
                ' The detail screen, once listed, places its lines; Yes and OK to its messages.
                Dim lobjListed As New List(Of String)
                ' A 50 ms timer answers every modal dialog except the trade detail with Yes or OK.
                ' The detail screen is handled once its list has rows.
                AddHandler lobjTimer.Tick, Sub()
                                               Dim lobjDialog As Windows.Forms.Form = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).LastOrDefault(Function(f) f.Modal)
                                               Dim lobjDetail As frmBasketTradeDetail = TryCast(lobjDialog, frmBasketTradeDetail)
                                               If lobjDetail Is Nothing AndAlso lobjDialog IsNot Nothing Then
                                                   StartTests.Buttons(lobjDialog).First(Function(b) b.Text = "Yes" OrElse b.Text = "OK").PerformClick()
                                               ElseIf lobjDetail IsNot Nothing AndAlso lobjDetail.lsvTradeDetails.GetItemCount > 0 AndAlso lobjDetail.Tag Is Nothing Then
                                                   lobjDetail.Tag = "Placed"
                                                   lobjListed.Add(String.Join(" ", {"Symbol", "BuySell", "Qty"}.Select(Function(c) lobjDetail.lsvTradeDetails.GetItemAt(0, lobjDetail.lsvTradeDetails.GetColumnIndex(c)))))
                                                   ' The click is posted with BeginInvoke, so it runs
                                                   ' on the detail form's message loop after this tick
                                                   ' handler has returned, not inside it.
                                                   lobjDetail.BeginInvoke(New System.Action(Sub() Find(Of Windows.Forms.Button)(lobjDetail, "btnSquareOff").PerformClick()))
                                               End If
                                           End Sub
                lobjTimer.Start()
                ' The same basket row is checked before each button. Square Off opens a detail of
                ' the traded ALPHA line, and Execute Residual Basket opens one of the refused BETA
                ' line.
                For Each lstrButton As String In {"btnSquareOff", "btnResidualBasket"}
                    lobjSummary.CheckObject(lobjSummary.GetModelObject(Summary("Limit basket")))
                    Find(Of Windows.Forms.Button)(lobjPlace, lstrButton).PerformClick()
                Next
                ' Both details show BUY: the square off detail lists the ALPHA trade it sells, and
                ' the residual lists the BETA line it places.
                Assert.Equal({"ALPHA BUY " & lintAlpha, "BETA BUY 4"}, lobjListed)
                ' The square off is a basket of its own that sold the ALPHA line; the residual traded under the first.
                Assert.Equal(CStr(lintAlpha), Traded(""))
                Assert.Equal(CStr(lintAlpha + 4), Traded("Limit basket"))
            Finally
                lobjTimer.Stop()
                ' The basket screens are disposed before the main window's Using ends, and the
                ' module's main window reference is cleared, so no later test sees them.
                For Each lobjChild As Windows.Forms.Form In lobjMDI.MdiChildren
                    lobjChild.Dispose()
                Next
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The order window of a trader whose session has the exchanges and markets given
    ''' (CategoryExchgMkt), on a masters database of the rows given, with the symbol boxes open
    ''' for typing (the user setting) and the order settings loaded, as after the login; another
    ''' user's login fields (up to the categories) make it that user's.
    ''' </summary>
    Private Shared Function OrderWindow(ByVal pstrCategories As String, ByVal pstrMasters As String, ByVal pobjOrder As Func(Of OrderEntry.OrderInfo), Optional ByVal pstrUser As String = "1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|") As frmFloatingOrder
        ' New=True lets the SQLite provider create Masters.db in the startup folder. The schema
        ' script is read from the source tree, relative to the test binaries, and the given rows
        ' are appended after it.
        Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Windows.Forms.Application.StartupPath, "Masters.db") & ";New=True")
            lobjConnection.Open()
            Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & pstrMasters
                lobjCommand.ExecuteNonQuery()
            End Using
        End Using
        ' The login record is put together from the shared field list, the user's fields and the
        ' categories string. The categories decide which exchanges and markets the session offers.
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~" & pstrUser & pstrCategories & "|"))
        ' The order settings are loaded as after a login, and the symbol boxes are opened for
        ' typing, before the window is shown.
        modMDI.UpdateOrderSettings()
        modMDI.glbSymDisableInOrdEntry = False
        Dim lobjForm As New frmFloatingOrder
        lobjForm.Show()
        ' The order is built only after the login and masters are in place, because Future looks
        ' its contract up in the masters just written. Its side is forced to BUY.
        Dim lobjOrder As OrderEntry.OrderInfo = pobjOrder()
        lobjOrder.BuySellIndicator = Constants.General.BUY
        lobjForm.Addorder(New ArrayList From {lobjOrder})
        Return lobjForm
    End Function

    ''' <summary>
    ''' Searches nested controls and takes the first match. A missing name throws
    ''' IndexOutOfRangeException, and a wrong type throws InvalidCastException.
    ''' </summary>
    Private Shared Function Find(Of T As Windows.Forms.Control)(ByVal pobjForm As Windows.Forms.Control, ByVal pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True)(0), T)
    End Function

    Private Shared Function OrderOf(ByVal pobjForm As frmFloatingOrder) As OrderEntry.OrderInfo
        ' The window's first order comes from its buy-sell control, which returns the order being
        ' edited as entered so far.
        Return Find(Of OrderEntry.BuySellControl)(pobjForm, "ctlBuySellControl").GetOrdersInfo().Item(0)
    End Function

    <Fact>
    Public Sub ASymbolTypedInTheCashOrderWindowFindsItsScripFromTheExchangesSymbolList()
        ' The symbol-typing flag is module state that OrderWindow changes, so it is saved here and
        ' restored in Finally.
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1", "INSERT INTO Securities VALUES (1, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', 'A', 1);" &
                        "INSERT INTO Securities VALUES (2, 'BETA', 'EQ', 'BETA LTD', '', 500112, 0, 1, 0, 5, 0, '500112', 'BETA', 'A', 2);",
                        Function() New OrderEntry.CashOrderInfo With {.Exchange = "1", .Market = "1", .BackOfficeId = "CLIENT1"})
                    Dim lobjSymbol As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "txtSymbol")
                    ' The symbol combo is bound to a DataTable of the exchange's symbols, in
                    ' masters order: ALPHA, then BETA.
                    Assert.Equal({"ALPHA", "BETA"}, CType(lobjSymbol.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
                    ' Setting the text is enough for the window to find BETA. Its scrip code box
                    ' and the order's token both become 500112.
                    lobjSymbol.Text = "BETA"
                    Assert.Equal("500112", Find(Of Windows.Forms.TextBox)(lobjForm, "txtScripCode").Text)
                    Assert.Equal(500112L, OrderOf(lobjForm).Token)
                    ' The scrip code box, a basket and an order of the book find an equity by its token.
                    Assert.Equal("BETA", modMDI.gobjUtilityScript.GetScriptByToken(1, 500112, 1, False).Symbol)
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>With a disclosed share of 7% in the order settings, a quantity of 100 typed in the cash order window discloses 7.</summary>
    <Fact>
    Public Sub TheQuantityTypedInTheCashOrderWindowDisclosesTheShareOfTheSettings()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1", "INSERT INTO Securities VALUES (2, 'BETA', 'EQ', 'BETA LTD', '', 500112, 0, 1, 0, 5, 0, '500112', 'BETA', 'A', 2);",
                        Function() New OrderEntry.CashOrderInfo With {.Exchange = "1", .Market = "1", .BackOfficeId = "CLIENT1"})
                    Dim lobjRow As OrderEntry.BuySellCashControl = CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellCashControl)
                    ' The private entry behind the cash row is reached by reflection, so that its
                    ' disclosed-quantity percentage can be set to 7.
                    CType(GetType(OrderEntry.BuySellCashControl).GetField("mobjOrderEntry", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjRow), OrderEntry.CashOrderEntry).OrderPrefSettings(Constants.General.OrdSettingParamsCode.DQPercentage) = "7"
                    Dim lobjVolume As Windows.Forms.Control = Find(Of Windows.Forms.Control)(lobjForm, "txtVolume")
                    lobjVolume.Text = "100"
                    ' The key typed last is let go in the quantity box.
                    GetType(OrderEntry.BuySellCashControl).GetMethod("txtVolume_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjRow, {lobjVolume, New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.D0)})
                    Assert.Equal("7", Find(Of Windows.Forms.Control)(lobjForm, "txtDisclosedVolume").Text)
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>No to the question on a price outside the protection band sends nothing.</summary>
    <Fact>
    Public Sub NoToTheQuestionOnAPriceOutsideTheProtectionBandSendsNothing()
        ' Both close-on-submit and the symbol flag are module state, saved here to be restored in
        ' Finally.
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry, lblnCloseOnSubmit As Boolean = modMDI.gblnCloseOnSubmit
        Dim lobjTimer As New Windows.Forms.Timer With {.Interval = 50}
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1", "INSERT INTO Securities VALUES (2, 'BETA', 'EQ', 'BETA LTD', '', 500112, 0, 1, 0, 5, 0, '500112', 'BETA', 'A', 2);",
                        Function() New OrderEntry.CashOrderInfo With {.Exchange = "1", .Market = "1", .BackOfficeId = "CLIENT1"})
                    modMDI.gstrTransactionPwd = "trader1trans"
                    modMDI.gfrmMDIMain = New frmMDI
                    modMDI.gblnCloseOnSubmit = True
                    Dim lobjRow As OrderEntry.BuySellCashControl = CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellCashControl)
                    Find(Of Windows.Forms.ComboBox)(lobjForm, "txtSymbol").Text = "BETA"
                    Find(Of Windows.Forms.Control)(lobjForm, "txtVolume").Text = "10"
                    Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text = "2700"
                    Find(Of Windows.Forms.Control)(lobjForm, "txtProtPercent").Text = "5"
                    ' The last price is set on the private entry so the band is measured from
                    ' 2450. A price of 2700 at 5% is then outside it.
                    CType(GetType(OrderEntry.BuySellCashControl).GetField("mobjOrderEntry", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(lobjRow), OrderEntry.CashOrderEntry).LTP = "2450"
                    ' Every modal dialog that appears, including the band question, is answered
                    ' No.
                    AddHandler lobjTimer.Tick, Sub()
                                                   Dim lobjDialog As Windows.Forms.Form = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).LastOrDefault(Function(f) f.Modal)
                                                   If lobjDialog IsNot Nothing Then StartTests.Buttons(lobjDialog).First(Function(b) b.Text = "No").PerformClick()
                                               End Sub
                    lobjTimer.Start()
                    ' SaveOrder returns False because of the No. The window stays visible even
                    ' though close on submit is on, so the user can enter another price.
                    Assert.False(lobjRow.SaveOrder())
                    ' Not sent: the window stays open for another price, though it closes on submit.
                    Assert.True(lobjForm.Visible)
                End Using
            Finally
                lobjTimer.Stop()
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.gblnCloseOnSubmit = lblnCloseOnSubmit
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>A future has no strike: the masters keep -1 there, as the contract selector asks for it.</summary>
    <Fact>
    Public Sub AFutureChosenInTheDerivativesOrderWindowGivesTheOrderItsContract()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", "INSERT INTO Contracts VALUES (1, 500325, 'FUTSTK', 'ALPHA', 1830124800, '30 Dec 2027', -1, 'XX', 250, 5, 'ALPHA', 0, 0, 1, 1);",
                        Function() New OrderEntry.DerivativesOrderInfo With {.Exchange = "2", .Market = "2", .BackOfficeId = "CLIENT1"})
                    Dim lobjInstrument As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "cmbInstrumentName")
                    ' Choosing the instrument fills the symbol list. DoEvents lets that happen
                    ' before ALPHA is looked for in it.
                    lobjInstrument.SelectedIndex = lobjInstrument.Items.IndexOf("FUTSTK")
                    Windows.Forms.Application.DoEvents()
                    Dim lobjSymbol As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(lobjForm, "txtSymbol")
                    ' Picking ALPHA finds the contract by instrument, symbol and the -1 strike
                    ' stored for a future. Its expiry and token 500325 become the order's and
                    ' travel as OEToken.
                    lobjSymbol.SelectedIndex = lobjSymbol.FindStringExact("ALPHA")
                    Dim lobjOrder As OrderEntry.DerivativesOrderEntry = CType(OrderOf(lobjForm), OrderEntry.DerivativesOrderEntry)
                    Assert.Equal("30 Dec 2027", lobjOrder.ExpiryDate)
                    Assert.Equal(500325L, lobjOrder.Token)
                    Assert.Equal("500325", lobjOrder.GetValues()(Array.IndexOf(lobjOrder.GetNames(), "OEToken")))
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Two futures of the same expiry, ALPHA (token 500325) and BETA (token 500112), which Future
    ''' looks up on exchange 2, market 2.
    ''' </summary>
    Private Const FUTURES As String = "INSERT INTO Contracts VALUES (1, 500325, 'FUTSTK', 'ALPHA', 1830124800, '30 Dec 2027', -1, 'XX', 250, 5, 'ALPHA', 0, 0, 1, 1);" &
        "INSERT INTO Contracts VALUES (2, 500112, 'FUTSTK', 'BETA', 1830124800, '30 Dec 2027', -1, 'XX', 1500, 5, 'BETA', 0, 0, 2, 2);"

    ''' <summary>A buy of the future of the token on exchange 2, as a market watch row hands it on.</summary>
    Private Shared Function Future(ByVal plngToken As Long) As OrderEntry.DerivativesOrderInfo
        ' The contract comes from the masters on exchange 2, market 2. Its symbol, instrument,
        ' expiry, strike and option type are copied to the order, as a market watch row would pass
        ' them.
        Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilityScript.GetScriptByToken(2, plngToken, 2, False), Utilities.ContractBase)
        Return New OrderEntry.DerivativesOrderInfo With {.Exchange = "2", .Market = "2", .ContractInfo = lobjContract, .Symbol = lobjContract.Symbol, .InstrumentName = lobjContract.InstrumentName,
            .ExpiryDate = lobjContract.DisplayExpiryDate, .StrikePrice = lobjContract.StrikePrice, .OptionType = lobjContract.OptionType, .Token = plngToken,
            .BuySellIndicator = Constants.General.BUY, .BackOfficeId = "CLIENT1"}
    End Function

    ''' <summary>
    ''' Modify in the order book hands the order to the order window: it shows the order's own
    ''' price, which naming its contract would otherwise reset to 0, and after an equity's order
    ''' window the window of the next Modify keeps its height.
    ''' </summary>
    <Fact>
    Public Sub AnOrderOfTheBookOpensForModificationAtItsOwnPrice()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", FUTURES, Function() Future(500325))
                    Dim lobjOrder As OrderEntry.DerivativesOrderInfo = Future(500112)
                    ' BETA's order is edited with its own volume and price. Naming the contract
                    ' must not reset the 2390.00 price in the box or in the order.
                    lobjOrder.Volume = "1500"
                    lobjOrder.Price = "2390.00"
                    lobjForm.EditOrder(lobjOrder)
                    Assert.Equal("2390.00", Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text)
                    Assert.Equal("2390.00", OrderOf(lobjForm).Price)
                    ' The height after a modify is kept. A cash window is then opened and hidden,
                    ' and the next modify must come back at this height.
                    Dim lintHeight As Integer = lobjForm.Height
                    lobjForm.Hide()
                    lobjForm.Addorder(New ArrayList From {New OrderEntry.CashOrderInfo With {.Exchange = "1", .Market = "1", .BackOfficeId = "CLIENT1", .BuySellIndicator = Constants.General.BUY}})
                    lobjForm.Hide()
                    lobjForm.EditOrder(lobjOrder)
                    Assert.Equal(lintHeight, lobjForm.Height)
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The open order window takes the next scrip it is opened for: another future on the other
    ''' side, then an equity, which keeps the window at its height and takes an equity's width.
    ''' </summary>
    <Fact>
    Public Sub TheOpenOrderWindowTakesTheContractAndSideItIsOpenedForNext()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", FUTURES, Function() Future(500325))
                    Dim lobjSell As OrderEntry.DerivativesOrderInfo = Future(500112)
                    lobjSell.BuySellIndicator = Constants.General.SELL
                    lobjForm.Addorder(New ArrayList From {lobjSell})
                    ' The open window takes the next order's contract and side: BETA's token
                    ' 500112, its symbol and SELL.
                    Assert.Equal({"500112", "BETA", Constants.General.SELL}, {CStr(OrderOf(lobjForm).Token), CType(OrderOf(lobjForm), OrderEntry.DerivativesOrderEntry).Symbol, OrderOf(lobjForm).BuySellIndicator})
                    Dim lintHeight As Integer = lobjForm.Height
                    lobjForm.Addorder(New ArrayList From {New OrderEntry.CashOrderInfo With {.Exchange = "1", .Market = "1", .BackOfficeId = "CLIENT1", .BuySellIndicator = Constants.General.BUY}})
                    ' A cash order keeps the derivatives window's height but takes the cash
                    ' layout's width of 794.
                    Assert.Equal({lintHeight, 794}, {lobjForm.Height, lobjForm.Width})
                    lobjForm.Hide()
                    ' An empty derivatives order after the cash one must bring back a visible
                    ' futures row as the window's first control.
                    lobjForm.Addorder(New ArrayList From {New OrderEntry.DerivativesOrderInfo With {.Exchange = "2", .Market = "2", .BackOfficeId = "CLIENT1", .BuySellIndicator = Constants.General.SELL}})
                    Dim lobjRow As Windows.Forms.Control = Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0)
                    Assert.True(lobjRow.Visible AndAlso TypeOf lobjRow Is OrderEntry.BuySellFuturesControl, lobjRow.GetType.Name & " " & lobjRow.Visible)
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>An NCDEX future of board lot 10, as the masters carry it.</summary>
    Private Const SOYBEAN As String = "INSERT INTO NCDEXContracts (NCDID, NCDToken, NCDInstrumentName, NCDSymbol, NCDExpiryDate, NCDDisplayExpiryDate, NCDStrikePrice, NCDOptionType, NCDBoardLotQuantity, NCDTickSize, NCDName, NCDSequenceId) VALUES (410001, 410001, 'FUTCOM', 'SOYBEAN', 1829260800, '20 Dec 2027', -1, 'XX', 10, 100, 'SOYBEAN', 1);"

    ''' <summary>
    ''' A commodity of the market watch (an NCDEX future) opens the order on its contract and exchange, and a quantity not in whole lots is refused.
    ''' </summary>
    <Fact>
    Public Sub ACommodityOfTheWatchOpensTheOrderOnItsContractInWholeLots()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder(), lobjMDI As New frmMDI
            Try
                ' The order comes from the main window's handling of a watch key for token 410001
                ' on exchange 3, market 3, with a quantity of 15. This is the same call a watch
                ' selection makes.
                Using lobjForm As frmFloatingOrder = OrderWindow("2^3^3^5", SOYBEAN,
                        Function() CType(lobjMDI.GetCurrentlySelectedScript("410001^3^3", Constants.General.BUY_VALUE, 15)(0), OrderEntry.OrderInfo))
                    Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text = "4500"
                    Dim lobjOrder As OrderEntry.DerivativesOrderEntry = CType(OrderOf(lobjForm), OrderEntry.DerivativesOrderEntry)
                    Dim larrNames() As String = lobjOrder.GetNames(), larrValues() As String = lobjOrder.GetValues()
                    ' The request names carry the watch's token, exchange 3 as the destination and
                    ' the 15 passed in.
                    Assert.Equal({"410001", "3", "15"}, {larrValues(Array.IndexOf(larrNames, "OEToken")), larrValues(Array.IndexOf(larrNames, "OEDestination")), larrValues(Array.IndexOf(larrNames, "OEVolume"))})
                    Dim lstrMessage As String = ""
                    ' 15 is one and a half lots of the board lot of 10, so validation refuses it.
                    Assert.False(lobjOrder.ValidateOrder(lstrMessage, 0))
                    Assert.Equal("Quantity should be in multiples of lot size 10", lstrMessage)
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The NCDEX, NMCE and MCX contracts items open the contract screens of their exchanges; with
    ''' CRUDEOIL of MCX selected in the watch, Buy Order MCX opens CRUDEOIL and Sell Order NMCE an
    ''' empty order of its own exchange, each on its side.
    ''' </summary>
    <Fact>
    Public Sub TheCommodityContractsItemsOpenTheirExchangesContractScreens()
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Windows.Forms.Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & SOYBEAN &
                        "INSERT INTO MCXContracts VALUES (410003, 410003, 'FUTCOM', 0, 'CRUDEOIL', -1, 'XX', 1829088000, '18 Dec 2027', 'CRUDEOIL', '', '', 1, 100, 1, 1, 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            ' The session is given three commodity exchange categories, so each exchange's
            ' contract and order menu items have a market to open.
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|2^3^3^5,2^4^3^5,2^5^3^5|"))
            modMDI.UpdateOrderSettings()
            Using lobjMDI As New frmMDI, lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5}
                Try
                    For Each lobjItem As KeyValuePair(Of String, Type) In {New KeyValuePair(Of String, Type)("NCDEX", GetType(Search.frmContractNCDEX)), New KeyValuePair(Of String, Type)("NMCE", GetType(Search.frmContractNMCE)), New KeyValuePair(Of String, Type)("MCX", GetType(Search.frmContractMCX))}
                        ' Each contracts menu handler is private. After it runs, exactly one child
                        ' must exist, of the expected search form type, and it is disposed so the
                        ' next item's Single check sees only its own screen.
                        GetType(frmMDI).GetMethod("mnu_" & lobjItem.Key & "Contracts_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                        Assert.Equal(lobjItem.Value, lobjMDI.MdiChildren.Single().GetType())
                        lobjMDI.MdiChildren.Single().Dispose()
                    Next
                    lobjWatch.Show()
                    ' The watch is fed a record as from the server, so that it holds the CRUDEOIL
                    ' row to be picked up as the selected scrip.
                    lobjWatch.SetMessage(String.Join("~", "0||19", "5|7|MW5|1|3|7||7||||||^0^0||1|N|1||", "0||1|14", "43|8|0|0|Last Trade Price|||2|0|2|8|||",
                        "0||1|77", "61||5|3|410003||||6500" & New String("|"c, 69), "0||1|6", "8|5|3|410003|1|"))
                    ' The menu handlers read the selected scrip from the active market watch, so
                    ' it is set before they are invoked.
                    modMDI.gfrmActiveMarketWatch = lobjWatch
                    For Each lobjItem As String() In {({"BuyOrderMCX", "MCX", "Buy", "410003"}), ({"SellOrderNMCE", "NMCE", "Sell", "0"})}
                        GetType(frmMDI).GetMethod("mnu_" & lobjItem(0) & "_Clicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                        ' Buy Order MCX opens CRUDEOIL (410003) with a Buy button. Sell Order NMCE
                        ' has no scrip of its own exchange selected, so it opens an empty order
                        ' with token 0 and a Sell button.
                        Assert.Equal({lobjItem(1), lobjItem(2), lobjItem(3)}, {Find(Of Windows.Forms.Control)(modMDI.gfrmFloatingOrder, "cboExchange").Text, Find(Of Windows.Forms.Control)(modMDI.gfrmFloatingOrder, "btnSaveOrder").Text, CStr(OrderOf(modMDI.gfrmFloatingOrder).Token)})
                    Next
                Finally
                    modMDI.gfrmActiveMarketWatch = Nothing
                    ' Each menu item reuses the module's floating order window, so it is disposed
                    ' and cleared here.
                    If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                    modMDI.gfrmFloatingOrder = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A spread picked in the market watch (key id^exchange^200) opens the multi-leg window on its
    ''' two futures: the request carries the later future as the first leg in the order's own
    ''' fields, the nearer one under the same names ending in 2, and the spread as OESpreadToken.
    ''' A new order starts the second leg at its future's lot, as the first at the spread's.
    ''' </summary>
    <Fact>
    Public Sub ASpreadOpensOnItsTwoFuturesAndSendsTheSecondLegUnderNamesEndingIn2()
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Windows.Forms.Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                        "INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);" &
                        "INSERT INTO ZALVITROContracts VALUES (600003, 600003, 'FUTSTK', '', 'ALPHA', 1832544000, '27 Jan 2028', 'JAN', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA28JANFUT', '600003', 1, 1, 5, 2);" &
                        "INSERT INTO ZALVITROContracts VALUES (60000001, 60000001, 'FUTSTK', 'S', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECSPD', '60000001', 1, 1, 5, 3);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|1^1^1^1,1^1^2^2|"))
            Using lobjMDI As New frmMDI
                Try
                    modMDI.gfrmMDIMain = lobjMDI
                    ' The key's third part, 200, marks a spread. The window opens on the spread's
                    ' two futures.
                    lobjMDI.OpenMultiLegOrder(2, "60000001^1^200", Nothing)
                    modMDI.lobjMultiLegOrderEntryControl1.Rate = "10"
                    Dim larrNames() As String = modMDI.gobjfrmmultilegorderEntry.GetNamesContract()
                    Dim larrValues() As String = modMDI.gobjfrmmultilegorderEntry.GetValuesContract()
                    Dim lobjValue As Func(Of String, String) = Function(n) larrValues(Array.IndexOf(larrNames, n))
                    ' The later January future (600003) is the first leg, a buy of 250 at the rate
                    ' 10. The spread's token travels as OESpreadToken.
                    Assert.Equal({"60000001", "600003", "1", "250", "10"}, {lobjValue("OESpreadToken"), lobjValue("OEToken"), lobjValue("OEBuySellIndicator"), lobjValue("OEVolume"), lobjValue("OEPrice")})
                    ' The nearer December future (600001) is the second leg, under names ending in
                    ' 2. It is the opposite side (2), at its own lot of 250 and the same rate.
                    Assert.Equal({"600001", "2", "250", "10"}, {lobjValue("OEToken2"), lobjValue("OEBuySellIndicator2"), lobjValue("OEVolume2"), lobjValue("OEPrice2")})
                Finally
                    modMDI.gobjfrmmultilegorderEntry.Dispose()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' A two-leg order opened on a future of the watch lists the market's contracts by name in
    ''' each leg, another contract chosen there becomes the leg's, and Ctrl+Down in the leg's price
    ''' lowers it by four ticks.
    ''' </summary>
    <Fact>
    Public Sub ALegOfAMultiLegOrderListsTheContractsAndTakesTheOneChosen()
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Windows.Forms.Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                        "INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);" &
                        "INSERT INTO ZALVITROContracts VALUES (600002, 600002, 'FUTSTK', '', 'BETA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 1500, 0, 'BETA27DECFUT', '600002', 1, 1, 5, 2);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|1^1^1^1,1^1^2^2|"))
            Using lobjMDI As New frmMDI
                Try
                    modMDI.gfrmMDIMain = lobjMDI
                    lobjMDI.OpenMultiLegOrder(2, "600001^1^2", Nothing)
                    Dim lobjNames As Windows.Forms.ComboBox = Find(Of Windows.Forms.ComboBox)(modMDI.lobjMultiLegOrderEntryControl, "txtZALVITRODerScripId")
                    Dim lobjT As DataTable = TryCast(lobjNames.DataSource, DataTable)
                    ' The leg's combo lists the market's contracts by display name, in masters
                    ' order.
                    Assert.Equal({"ALPHA27DECFUT", "BETA27DECFUT"}, lobjNames.Items.Cast(Of Object).Select(Function(i) lobjNames.GetItemText(i)).ToArray())
                    ' Choosing the second name makes BETA's contract (600002) the leg's scrip.
                    lobjNames.SelectedIndex = 1
                    Assert.Equal(600002L, modMDI.lobjMultiLegOrderEntryControl.ScriptDetail.Token)
                    ' The legs' lots are the contracts' market lots: 1500 of each is whole lots of both.
                    For Each lobjLeg As MultiLegOrderEntryControl In {modMDI.lobjMultiLegOrderEntryControl, modMDI.lobjMultiLegOrderEntryControl1}
                        ' 1500 is six lots of 250 and one lot of 1500, so both legs are in whole
                        ' lots and the contract validation passes.
                        lobjLeg.Qty = "1500" : lobjLeg.Rate = "810"
                    Next
                    Assert.True(modMDI.gobjfrmmultilegorderEntry.ValidateOrderContract(""))
                    ' OnKeyDown is protected, so it is invoked by reflection with Ctrl+Down on the
                    ' rate box. Four ticks of 0.05 take 810 to 809.80.
                    GetType(Windows.Forms.Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Find(Of Windows.Forms.TextBox)(modMDI.lobjMultiLegOrderEntryControl, "txtrate"), {New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.Control Or Windows.Forms.Keys.Down)})
                    Assert.Equal("809.80", modMDI.lobjMultiLegOrderEntryControl.Rate)
                Finally
                    modMDI.gobjfrmmultilegorderEntry.Dispose()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The order slicing window's slices, each as CreateSlices takes it: 5% of the resting quantity
    ''' on the other side, cut down to whole board lots and to the maximum slice, the whole
    ''' remainder once the share covers it, and one board lot when the other side is empty.
    ''' </summary>
    <Fact>
    Public Sub AnOrderIsSlicedByAShareOfTheOtherSideInWholeLots()
        Dim lobjFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic
        ' PriceTypePrices is a private nested type. Only its total sell quantity is set, so the
        ' resting buys are left at their default.
        Dim lobjPrices As Object = Activator.CreateInstance(GetType(frmOrderSlicing).GetNestedType("PriceTypePrices", lobjFlags))
        lobjPrices.TOTAL_SELL_QTY = 12345
        ' The depth collection is Shared and keyed by the same token, exchange and market that the
        ' form's fields are set to below. The entry is removed in Finally so no other test sees
        ' it.
        Dim lobjBook As IDictionary = CType(GetType(frmOrderSlicing).GetProperty("DynamicMBPDataCollection", lobjFlags).GetValue(Nothing), IDictionary)
        lobjBook("500325^1^1") = lobjPrices
        Try
            Using lobjForm As New frmOrderSlicing
                Dim lobjSlices As Func(Of String, Long, Long, Long()) =
                    Function(pstrSide, plngQuantity, plngMaxSlice)
                        ' For each case the form's private fields are set: the token, ids, a board
                        ' lot of 100, the side, the quantity to slice and the maximum slice (0
                        ' means none).
                        For Each lobjField As Object() In {New Object() {"mlngToken", 500325L}, New Object() {"mintExchangeId", 1}, New Object() {"mintMarketId", 1}, New Object() {"mintBoardLotQty", 100},
                                                          New Object() {"mstrBuySellString", pstrSide}, New Object() {"mlngQuantityToSlice", plngQuantity}, New Object() {"mlngMaxSliceQty", plngMaxSlice}}
                            GetType(frmOrderSlicing).GetField(CStr(lobjField(0)), lobjFlags).SetValue(lobjForm, lobjField(1))
                        Next
                        ' Four successive calls show the slices, and a 0 after the last one shows
                        ' the quantity is used up.
                        Return Enumerable.Range(0, 4).Select(Function(i) CLng(GetType(frmOrderSlicing).GetMethod("GetSlicedQuantityFromMarket", lobjFlags).Invoke(lobjForm, Nothing))).ToArray()
                    End Function
                ' 5% of 12345 is 617, in lots of 100 600: 1500 goes as 600, 600 and the 300 left.
                Assert.Equal({600L, 600L, 300L, 0L}, lobjSlices(Constants.General.BUY, 1500, 0))
                ' With a maximum slice of 500, the 600 from the market share is cut to 500, so
                ' 1500 goes out as three slices of 500.
                Assert.Equal({500L, 500L, 500L, 0L}, lobjSlices(Constants.General.BUY, 1500, 500))
                ' No resting buys: a sell goes one lot at a time.
                Assert.Equal({100L, 100L, 100L, 0L}, lobjSlices(Constants.General.SELL, 300, 0))
            End Using
        Finally
            lobjBook.Remove("500325^1^1")
        End Try
    End Sub

    ''' <summary>
    ''' An order sent from the window of a new order closes it (close on submit), and the window
    ''' opened next sends its own order.
    ''' </summary>
    <Fact>
    Public Sub AfterAnOrderIsSentTheWindowOpenedNextSendsItsOwnOrder()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry, lblnCloseOnSubmit As Boolean = modMDI.gblnCloseOnSubmit
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", FUTURES, Function() Future(500325))
                    modMDI.gstrTransactionPwd = "trader1trans"
                    modMDI.gfrmMDIMain = New frmMDI
                    ' Its window made, as the running terminal's is: the answers write on its board through this thread.
                    Dim lobjHandle As IntPtr = modMDI.gfrmMDIMain.Handle
                    modMDI.gblnCloseOnSubmit = True
                    Dim lobjRequests As New List(Of String)
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|Order refused")
                        ' The same window sends two orders in turn. Each Addorder reopens the
                        ' window after close on submit has hidden it.
                        For Each lobjOrder As OrderEntry.DerivativesOrderInfo In {Future(500325), Future(500112)}
                            lobjForm.Addorder(New ArrayList From {lobjOrder})
                            Find(Of Windows.Forms.Control)(lobjForm, "txtVolume").Text = "1500"
                            Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text = "800"
                            Try
                                CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellFuturesControl).SaveOrder()
                            Catch ex As EntryPointNotFoundException
                                ' The focus moved back through user32 once the order is sent, missing under Mono.
                            End Try
                            ' After each send the window is hidden because close on submit is on.
                            Assert.False(lobjForm.Visible)
                        Next
                        ' Until both answers are handled: each refusal writes its line on the main window's message board.
                        For i As Integer = 1 To 300
                            If Find(Of Windows.Forms.Control)(modMDI.gfrmMDIMain, "txtBroadcast").Text.Split(ControlChars.Lf).Count(Function(l) l.Contains("Order refused")) = 2 Then Exit For
                            Windows.Forms.Application.DoEvents()
                            Threading.Thread.Sleep(100)
                        Next
                    End Using
                    Assert.Equal(2, lobjRequests.Count)
                    ' The first field of each request is the token. The tokens are sorted because
                    ' the test does not fix the order of the two requests, and each order must
                    ' have gone with its own contract.
                    Assert.Equal({"500112", "500325"}, lobjRequests.Select(Function(r) r.Split("&"c)(0).Split("="c)(1)).OrderBy(Function(t) t).ToArray())
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.gblnCloseOnSubmit = lblnCloseOnSubmit
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The exercise screen opened on the watch's option (the masters' only strike of its symbol)
    ''' sends that option and one lot.
    ''' </summary>
    <Fact>
    Public Sub TheExerciseScreenOpenedOnAnOptionSendsThatOption()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                ' The option row is the only strike of its symbol, with a lot of 250, added to the
                ' two futures.
                Using lobjOrderForm As frmFloatingOrder = OrderWindow("1^1^1^1,1^2^2^2", FUTURES & "INSERT INTO Contracts VALUES (3, 500401, 'OPTSTK', 'ALPHA', 1830124800, '30 Dec 2027', 250000, 'CE', 250, 5, 'ALPHA', 0, 0, 1, 3);",
                        Function() Future(500325))
                    Dim lobjRequests As New List(Of String)
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Exercise request added"), lobjForm As New frmExercise
                        lobjForm.Show()
                        ' Setting Token after Show is what fills the screen from the masters
                        ' option. The submit then sends it with the option type CE and one lot,
                        ' 250.
                        lobjForm.Token = 500401
                        Find(Of Windows.Forms.Button)(lobjForm, "btnSubmit").PerformClick()
                    End Using
                    Dim lstrRequest As String = lobjRequests.Single()
                    For Each lstrField As String In {"EXNSEToken=500401&", "EXOptionType=CE&", "EXQuantity=250&"}
                        Assert.Contains(lstrField, lstrRequest & "&")
                    Next
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The exercise list searched for Exercise and then for no type asks the second time for every type;
    ''' searched for an option type, it asks for that type.
    ''' </summary>
    <Fact>
    Public Sub TheExerciseListSearchedAgainWithNoTypeAsksForEveryType()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        ' The listener answers every request with an empty list. The list's opening request comes
        ' first, so the two searches are the second and third requests.
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db"), lobjServer As Net.HttpListener = Serve(lobjRequests, "0||0|0~~~~"), lobjList As New frmListExercise
            lobjList.Show()
            For Each lstrType As String In {"Exercise", ""}
                Find(Of Windows.Forms.ComboBox)(lobjList, "cboEXFlag").SelectedItem = lstrType
                lobjList.GetExerciseList()
            Next
            ' Searching for Exercise sends EXFlag=1. Searching again with no type must drop the
            ' flag rather than keep the previous one.
            Assert.Contains("EXFlag=1&", lobjRequests(1) & "&")
            Assert.DoesNotContain("EXFlag=1&", lobjRequests(2) & "&")
            ' A session with ZALVITRO options (and empty masters): the option type picked in the search control is sent with its name.
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Windows.Forms.Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql"))
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            ' An admin session with a ZALVITRO derivatives category is applied, over a masters
            ' database holding only the schema, so the search combos can offer ZALVITRO options.
            frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~7|abc123|Admin|One|BROKER|3|1|0|1|0|1|1|1|1|0|1|1^1^1^1,1^1^2^3|"))
            ' The combos are picked in order: exchange, market, segment, then option type. Each
            ' one fills the next.
            For Each lstrPick As String() In {({"cmbExchanges", "ZALVITRO"}), ({"cmbMarket", "Derivative"}), ({"cmbSegments", "Options"}), ({"cmbOptionType", "PE"})}
                Find(Of Windows.Forms.ComboBox)(lobjList, lstrPick(0)).SelectedItem = lstrPick(1)
            Next
            lobjList.GetExerciseList()
            modMDI.DisConnectSQLLiteMasters()
            ' The option type picked is sent under its name, optiontype=PE.
            Assert.Contains("optiontype=PE&", lobjRequests(3) & "&")
        End Using
    End Sub

    ''' <summary>
    ''' A ZALVITRO currency future of the market watch (key token^1^4) opens in the order window, takes
    ''' the quantity typed into it and is sent as its own contract, side, quantity and price.
    ''' </summary>
    <Fact>
    Public Sub ACurrencyFutureOfTheWatchTakesItsTypedQuantityAndIsSentAsItsContract()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                modMDI.gfrmMDIMain = New frmMDI
                Dim lobjHandle As IntPtr = modMDI.gfrmMDIMain.Handle
                ' The order comes from the main window for the watch key 420003^1^4, with quantity
                ' 0, so the quantity is typed afterwards.
                Using lobjForm As frmFloatingOrder = OrderWindow("1^1^4^2", "INSERT INTO ZALVITROCurrencyContracts VALUES (420003, 420003, 'FUTCUR', '', 'USDINR', 1829952000, '29 Dec 2027', 'DEC', -100, 'XX', 'XX', 0, 1000, 0, 'USDINR27DECFUT', '420003', 1, 1829952000, 25000, 1);",
                        Function() CType(modMDI.gfrmMDIMain.GetCurrentlySelectedScript("420003^1^4", Constants.General.BUY_VALUE, 0)(0), OrderEntry.OrderInfo))
                    modMDI.gstrTransactionPwd = "trader1trans"
                    Dim lobjRow As OrderEntry.BuySellFuturesControl = CType(Find(Of OrderEntry.BuySellControl)(lobjForm, "ctlBuySellControl").Controls(0), OrderEntry.BuySellFuturesControl)
                    Dim lobjVolume As Windows.Forms.Control = Find(Of Windows.Forms.Control)(lobjForm, "txtVolume")
                    lobjVolume.Text = "2"
                    ' The key typed last is let go in the quantity box.
                    GetType(OrderEntry.BuySellFuturesControl).GetMethod("txtVolume_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lobjRow, {lobjVolume, New Windows.Forms.KeyEventArgs(Windows.Forms.Keys.D2)})
                    Find(Of Windows.Forms.Control)(lobjForm, "txtPrice").Text = "83.25"
                    Dim lobjRequests As New List(Of String)
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "1|Order refused")
                        Try
                            lobjRow.SaveOrder()
                        Catch ex As EntryPointNotFoundException
                            ' The focus moved back through user32 once the order is sent, missing under Mono.
                        End Try
                        ' Until the answer is handled: the refusal is written on the main window's message board.
                        For i As Integer = 1 To 300
                            If Find(Of Windows.Forms.Control)(modMDI.gfrmMDIMain, "txtBroadcast").Text.Contains("Order refused") Then Exit For
                            Windows.Forms.Application.DoEvents()
                            Threading.Thread.Sleep(100)
                        Next
                    End Using
                    Dim lstrRequest As String = lobjRequests.Single() & "&"
                    ' The contract's own token, the buy side, the typed two lots and the price
                    ' 83.25 all travel unchanged.
                    For Each lstrField As String In {"OEToken=420003&", "OEBuySellIndicator=" & Constants.General.BUY_VALUE & "&", "OEVolume=2&", "OEPrice=83.25&"}
                        Assert.Contains(lstrField, lstrRequest)
                    Next
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.gfrmMDIMain = Nothing
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The NCDEX delivery screen opened on a future lists its symbol's warehouses and sends the
    ''' delivery (flag 3) of one lot at the warehouse chosen; opened for edit, it shows the stored
    ''' exercise type.
    ''' </summary>
    <Fact>
    Public Sub TheNCDEXDeliveryScreenSendsTheFuturesDeliveryAtTheWarehouseChosen()
        Dim lblnSymbolDisabled As Boolean = modMDI.glbSymDisableInOrdEntry
        Using lobjFolder As New RunnerFolder()
            Try
                Using lobjOrderForm As frmFloatingOrder = OrderWindow("2^3^3^5", SOYBEAN, Function() New OrderEntry.DerivativesOrderInfo With {.Exchange = "3", .Market = "3", .BackOfficeId = "CLIENT1"})
                    Dim lobjRequests As New List(Of String)
                    ' The first answer is the warehouse list for the symbol, and the second
                    ' answers the submitted delivery.
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1|5~WHID|WHSeries|WHSymbol|WHLocationName|WHDeleteFlag~~~~1|FUTCOM|SOYBEAN|INDORE|N", "0|Exercise request added"), lobjForm As New frmExerciseNCDEX
                        lobjForm.Show()
                        ' Delivery status is set before Token, so that setting the token lists
                        ' SOYBEAN's warehouses.
                        lobjForm.Status = Constants.General.ORDER_TYPE_DELIVERY
                        lobjForm.Token = 410001
                        Find(Of Windows.Forms.ComboBox)(lobjForm, "cboEXBuySellIndicator").Text = Constants.General.BUY
                        Find(Of Windows.Forms.ComboBox)(lobjForm, "cboEXWarehouse").SelectedIndex = 0
                        Find(Of Windows.Forms.Button)(lobjForm, "btnSubmit").PerformClick()
                    End Using
                    Assert.Contains("WHSymbol=SOYBEAN", lobjRequests(0))
                    ' The delivery goes as flag 3, with one board lot of 10, at the warehouse
                    ' INDORE picked from the list.
                    For Each lstrField As String In {"EXNSEToken=410001&", "EXFlag=3&", "EXQuantity=10&", "EXWarehouse=INDORE&"}
                        Assert.Contains(lstrField, lobjRequests(1) & "&")
                    Next
                    ' An exercise opened for edit, as its list opens it, shows the exercise type stored with it.
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||1|5~WHID|WHSeries|WHSymbol|WHLocationName|WHDeleteFlag~~~~1|FUTCOM|SOYBEAN|INDORE|N"), lobjForm As New frmExerciseNCDEX
                        lobjForm.Modify = True
                        ' The record given is as the exercise list hands it over for an edit. Its
                        ' stored exercise type must show up in the type combo when the screen
                        ' loads.
                        lobjForm.RecordHelper = New RecordSplitter.RecordHelper("0|~~EXID|EXFlag|EXExerciseType|EXQuantity~7|1|2|10")
                        lobjForm.Token = 410001
                        lobjForm.Show()
                        Assert.Equal(Constants.General.EXERCISE_TYPE_DONT, Find(Of Windows.Forms.ComboBox)(lobjForm, "cboEXExerciseType").Text)
                    End Using
                End Using
            Finally
                modMDI.glbSymDisableInOrdEntry = lblnSymbolDisabled
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub


End Class
