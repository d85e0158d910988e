' Code-behind for an order-slicing form that splits a parent quantity into smaller child orders
' priced from the market-by-price (MBP) book. Prices and book quantities for each scrip live in
' the shared DynamicMBPDataCollection, keyed "token^exchange^market". MessageReceived keeps that
' collection current from socket messages, and GetPrice fills any gap with a server request.
' GetSlicedQuantityFromMarket then reads the same entry to size each slice and deducts it from the
' remaining quantity. The place and slice buttons run StartProcess on an STA thread, and
' ControlKeyDown sends keyboard shortcuts to Start, SaveOrder or the MDI parent.
Imports System.Threading
Imports System.Windows.Forms.Control
Imports System.Runtime.InteropServices
Imports CommonDialog
Imports Infrastructure

Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm


#Region "Private functions"

    'In this Function we find the 1st price in market by (ASK,LTP or Last Tradded Price.

    Private Function GetPrice() As Double
        ' strPrice is reused as scratch for each field read from the response, so each assignment
        ' below tests only the field just read.
        Dim strPrice As String = ""
        Dim objPriceTypePrice As PriceTypePrices = Nothing
        ' TryGetValue leaves objPriceTypePrice as Nothing when the key is absent, and the next
        ' test treats that the same as a cached entry whose TOKEN is still 0.
        DynamicMBPDataCollection.TryGetValue(mlngToken & "^" & mintExchangeId & "^" & mintMarketId, objPriceTypePrice)

        ' A server fetch happens only on a cache miss; a live entry that MessageReceived keeps
        ' updating is used as is.
        If objPriceTypePrice Is Nothing OrElse objPriceTypePrice.TOKEN = 0 Then
            objPriceTypePrice = New PriceTypePrices()
            With objPriceTypePrice
                .EXCHANGE_ID = CShort(mintExchangeId)
                .MARKET_ID = CShort(mintMarketId)
                .TOKEN = mlngToken

                ' The arrays have seven slots but only the first three pairs are filled for the
                ' GetMarketByPrice request.
                Dim mstrFieldName(6) As String
                Dim mstrFieldValue(6) As String

                mstrFieldName(0) = "marketbypricesegment"
                mstrFieldValue(0) = mintMarketId
                mstrFieldName(1) = "marketbypricesource"
                mstrFieldValue(1) = mintExchangeId
                mstrFieldName(2) = "marketbypricetoken"
                mstrFieldValue(2) = mlngToken

                Dim strResponse As String = GetDataFromServer("GetMarketByPrice", mstrFieldName, mstrFieldValue, False, Nothing, False, "")
                Dim objResp As New RecordSplitter.RecordHelper(strResponse)

                ' On a failed response the new entry keeps only its exchange, market and token,
                ' and it is still stored below.
                If objResp.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                    ' In this response the prices sit in record 5; field 14 is LTP, 22 and 37 are
                    ' best buy and sell price, 21 and 36 are best buy and sell quantity, and 51
                    ' and 52 are total buy and sell quantity.
                    strPrice = objResp.getField(5, 14)
                    If Not String.IsNullOrWhiteSpace(strPrice) Then
                        objPriceTypePrice.LTP = strPrice
                    End If

                    strPrice = objResp.getField(5, 22)
                    If Not String.IsNullOrWhiteSpace(strPrice) Then
                        objPriceTypePrice.BEST_BUY_PRICE = strPrice
                    End If

                    strPrice = objResp.getField(5, 37)
                    If Not String.IsNullOrWhiteSpace(strPrice) Then
                        objPriceTypePrice.BEST_SELL_PRICE = strPrice
                    End If

                    strPrice = objResp.getField(5, 21)
                    If Not String.IsNullOrWhiteSpace(strPrice) Then
                        objPriceTypePrice.BEST_BUY_QTY = strPrice
                    End If

                    strPrice = objResp.getField(5, 36)
                    If Not String.IsNullOrWhiteSpace(strPrice) Then
                        objPriceTypePrice.BEST_SELL_QTY = strPrice
                    End If

                    strPrice = objResp.getField(5, 51)
                    If Not String.IsNullOrWhiteSpace(strPrice) Then
                        objPriceTypePrice.TOTAL_BUY_QTY = strPrice
                    End If
                    strPrice = objResp.getField(5, 52)
                    If Not String.IsNullOrWhiteSpace(strPrice) Then
                        objPriceTypePrice.TOTAL_SELL_QTY = strPrice
                    End If

                End If
            End With
        End If

        ' The entry is added when the key is absent. If the key already holds an entry with
        ' TOKEN 0, it is replaced by the prices just fetched.
        If Not DynamicMBPDataCollection.ContainsKey(mlngToken & "^" & mintExchangeId & "^" & mintMarketId) Then
            ' Storing the entry here is what lets GetSlicedQuantityFromMarket index the collection
            ' directly, so GetPrice must run before it for the same scrip.
            DynamicMBPDataCollection.Add(mlngToken & "^" & mintExchangeId & "^" & mintMarketId, objPriceTypePrice)
        Else
            DynamicMBPDataCollection(mlngToken & "^" & mintExchangeId & "^" & mintMarketId) = objPriceTypePrice
        End If

        ' If mstrPriceType matches none of the branches, the function returns the Double default
        ' of 0.
        If objPriceTypePrice IsNot Nothing Then
            If mstrPriceType = "ASK" Then
                GetPrice = objPriceTypePrice.BEST_SELL_PRICE
            ElseIf mstrPriceType = "BID" Then
                GetPrice = objPriceTypePrice.BEST_BUY_PRICE
            ElseIf mstrPriceType = "LTP" Then
                GetPrice = objPriceTypePrice.LTP
            ElseIf mstrPriceType = "MANUAL" Then
                GetPrice = mdecPrice
            ElseIf mstrPriceType = "MID" Then
                ' Both sides must be strictly positive for a mid. Example: bid 0 and ask 101 match
                ' none of the next two tests, so the result falls through to LTP.
                If objPriceTypePrice.BEST_SELL_PRICE > 0 AndAlso objPriceTypePrice.BEST_BUY_PRICE > 0 Then
                    GetPrice = ((CDbl(objPriceTypePrice.BEST_SELL_PRICE) + CDbl(objPriceTypePrice.BEST_BUY_PRICE)) / 2)
                    ' The mid is moved onto the tick grid, and mdecPriceTick must be non-zero.
                    ' Example: bid 100.00, ask 100.15, tick 0.05 gives mid 100.075 and tail 0.025,
                    ' which is 50%, so the result is 100.05 + 0.05 = 100.10. A mid of 100.06 has a
                    ' 20% tail and gives 100.05.
                    Dim tickTail As Decimal = CDec(GetPrice Mod mdecPriceTick)
                    ' tickTail is expressed as a percentage of one tick so it can be compared with
                    ' the halfway point of 50.
                    Dim convertedPercentage = (tickTail * 100) / mdecPriceTick
                    'If the tickTail percentage is >= 0.5 Of Tick.
                    If convertedPercentage >= 50 Then
                        'Substract tickTail from price.
                        GetPrice -= tickTail
                        'Add tick to price.
                        GetPrice += mdecPriceTick
                    Else
                        'Substract tickTail from price.
                        GetPrice -= tickTail
                    End If
                ElseIf objPriceTypePrice.BEST_SELL_PRICE > 0 AndAlso objPriceTypePrice.BEST_BUY_PRICE < 0 Then
                    'Buy Best Price not found, take the Best Sell Price.
                    GetPrice = objPriceTypePrice.BEST_SELL_PRICE
                ElseIf objPriceTypePrice.BEST_SELL_PRICE < 0 AndAlso objPriceTypePrice.BEST_BUY_PRICE > 0 Then
                    'Sell Best Price not found, take the Best Buy Price.
                    GetPrice = objPriceTypePrice.BEST_BUY_PRICE
                Else
                    'Best Buy And Sell prices not found, consider LTP.
                    GetPrice = objPriceTypePrice.LTP
                End If
            End If
        End If

    End Function

    'In this Function we find total Pending Quantity(ASK or BID)in Market.
    'or we take the Board Lot Quantity.
    Private Function GetSlicedQuantityFromMarket() As Long
        ' The result is the size of the next slice, and the method also shrinks
        ' mlngQuantityToSlice by that amount, so each call uses up part of the remaining quantity.
        Dim lngQty As Long
        Dim objPriceTypePrice As PriceTypePrices
        ' The indexer throws KeyNotFoundException when the key is absent, which is why GetPrice
        ' must have stored the entry first.
        objPriceTypePrice = DynamicMBPDataCollection(mlngToken & "^" & mintExchangeId & "^" & mintMarketId)
        ' A buy slice is sized from the opposite side's total sell quantity, and a sell slice from
        ' the total buy quantity. An empty opposite side falls back to a single board lot.
        If mstrBuySellString = Constants.General.BUY Then
            If objPriceTypePrice.TOTAL_SELL_QTY = 0 Then
                lngQty = mintBoardLotQty
            Else
                ' The product is a Double stored into a Long, so VB rounds it. Example: 1234 sell
                ' quantity at 10% gives 123.4, which becomes 123.
                lngQty = objPriceTypePrice.TOTAL_SELL_QTY * mintQtySlicingPercentage / 100
            End If
            If lngQty < mlngQuantityToSlice Then
                ' The quantity is rounded down to whole board lots. Example: 123 with lot 50 and
                ' 1000 remaining leaves 100. A figure below one lot, such as 30, becomes 0. A
                ' board lot of 0 makes Mod throw DivideByZeroException.
                If lngQty Mod mintBoardLotQty > 0 Then
                    If mlngQuantityToSlice - (lngQty - (lngQty Mod mintBoardLotQty)) >= 0 Then
                        lngQty = lngQty - (lngQty Mod mintBoardLotQty)
                    Else
                        lngQty = 0
                    End If
                End If
            Else
                ' When the market-based figure reaches the remainder, the whole remainder goes in
                ' this slice, so the last slice need not be a board-lot multiple.
                lngQty = mlngQuantityToSlice
            End If
        Else
            If objPriceTypePrice.TOTAL_BUY_QTY = 0 Then
                lngQty = mintBoardLotQty
            Else
                lngQty = objPriceTypePrice.TOTAL_BUY_QTY * mintQtySlicingPercentage / 100
            End If
            If lngQty < mlngQuantityToSlice Then
                If lngQty Mod mintBoardLotQty > 0 Then
                    If mlngQuantityToSlice - (lngQty - (lngQty Mod mintBoardLotQty)) >= 0 Then
                        lngQty = lngQty - (lngQty Mod mintBoardLotQty)
                    Else
                        lngQty = 0
                    End If

                End If
            Else
                lngQty = mlngQuantityToSlice
            End If
        End If

        'This If clause is to check the value of MaxSliceQty and if the Total Market Quantity is greater than
        'Maximum Slice Quantity then the total value of quantity in a single order will be the value of MaxSliceQty.
        If mlngMaxSliceQty <> 0 AndAlso mlngMaxSliceQty < lngQty Then
            ' A MaxSliceQty of 0 means no cap is applied.
            lngQty = mlngMaxSliceQty
        End If
        mlngQuantityToSlice = mlngQuantityToSlice - lngQty
        GetSlicedQuantityFromMarket = lngQty
    End Function


    'In this Function we will find the duration between Start Time and End Time Choosen by user in minutes.

    Private Function GetDurationInMinutes() As Int32
        ' DateDiff returns a negative number when the end time is earlier than the start time, and
        ' CInt narrows its Long result.
        GetDurationInMinutes = CInt(DateDiff(DateInterval.Minute, dtpStartTime.Value, dtpEndTime.Value))
    End Function

#End Region

#Region "Control Events"
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked = True Then
            ' A pro order is booked under the broker's own ID, so the field is locked to that
            ' value.
            ctlLoginBackOfficeID.SetTxtBackOfficeId = BROKER_ID
            ctlLoginBackOfficeID.Enabled = False
        Else
            ctlLoginBackOfficeID.SetTxtBackOfficeId = gobjUtilityLoginDetails.UserBackOfficeId
            ' The comparison is trimmed and upper-cased on the control's side only, so BROKER_ID
            ' must already be upper case for it to match.
            If ctlLoginBackOfficeID.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID _
            OrElse ctlLoginBackOfficeID.Text.Trim.ToUpper = BROKER_ID Then
                ctlLoginBackOfficeID.SetTxtBackOfficeId = ""
            End If

            ctlLoginBackOfficeID.Enabled = True
            ctlLoginBackOfficeID.ResetControlDisplay = True
        End If

    End Sub

    Private Sub frmQuoteOrderEntry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Hide keeps the form and its slicing state alive, unlike Close.
        If e.KeyData = Keys.Escape Then Me.Hide()
    End Sub


    ''' <summary>
    ''' The handler serves both quantity boxes and steps their value by one board lot per arrow key.
    ''' </summary>
    Private Sub txtQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuantity.KeyDown, txtMaxSliceQuantity.KeyDown
        Try
            If mobjScrip Is Nothing = False Then
                Dim intDefaultIncrement As Long
                intDefaultIncrement = 0
                Dim txt As TextBox
                txt = CType(sender, TextBox)
                intDefaultIncrement = mobjScrip.BoardLotQuantity

                If e.KeyCode = Keys.Down Then
                    ' Down stops at one lot. Example: with lot 50, 100 becomes 50 and then stays
                    ' 50. A value of 30 becomes -20 and is then reset to 50.
                    If CInt(txt.Text) <> intDefaultIncrement Then

                        txt.Text = CStr(CInt(txt.Text) - intDefaultIncrement)
                    End If
                    If CInt(txt.Text) < 0 Then
                        txt.Text = intDefaultIncrement
                    End If
                ElseIf e.KeyCode = Keys.Up Then
                    txt.Text = CStr(CInt(txt.Text) + intDefaultIncrement)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtQuantity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantity.GotFocus
        PopulateScrip()

    End Sub

    Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus, txtTriggerPrice.GotFocus
        PopulateScrip()
        Dim objTextBox As TextBox = CType(sender, TextBox)
        ' For the currency market the trailing gintHighlightedDecInMBPMW characters of a price
        ' longer than five characters are pre-selected, so typing replaces only those digits.
        If mintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
            If objTextBox.Text.Length > 5 Then
                If objTextBox.Text.Length > 5 AndAlso gintHighlightedDecInMBPMW > 0 AndAlso objTextBox.Text.Length >= gintHighlightedDecInMBPMW Then
                    objTextBox.Select(objTextBox.Text.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW)
                Else
                    objTextBox.Focus()
                End If
            Else
                objTextBox.Focus()
            End If
        Else
            objTextBox.Focus()
        End If

    End Sub

    Private Sub lobjtxtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown, txtTriggerPrice.KeyDown
        Dim dblPrice As Double
        Dim dblIncrement As Double = 0
        Dim txt As TextBox
        txt = CType(sender, TextBox)
        Try
            If mobjScrip Is Nothing = False Then
                If mintMarketId = Constants.General.MKT_CURRENCY_VALUE Then
                    ' TickSize is held as an integer that is scaled down: by 10,000,000 for
                    ' currency and by 100 otherwise. Example: a tick of 5 on a non-currency market
                    ' gives 0.05.
                    dblIncrement = Double.Parse(mobjScrip.TickSize.ToString) / 10000000.0
                Else
                    dblIncrement = Double.Parse(mobjScrip.TickSize.ToString) / 100.0
                End If

                ' A blank box or a lone "/" counts as price 0, so Up starts from one tick.
                If txt.Text.Trim.Length = 0 OrElse txt.Text.Trim = "/" Then
                    dblPrice = 0
                Else
                    dblPrice = CDbl(txt.Text)
                End If
                If dblIncrement > 0 AndAlso e.KeyCode = Keys.Down Then

                    ' As with quantities, Down does not go below one tick, and any negative result
                    ' is clamped to "0".
                    If dblPrice <> dblIncrement Then

                        txt.Text = CStr(dblPrice - dblIncrement)
                    End If
                    If CDbl(txt.Text) < 0 Then
                        txt.Text = "0"
                    End If
                ElseIf dblIncrement > 0 AndAlso e.KeyCode = Keys.Up Then
                    txt.Text = CStr(dblPrice + dblIncrement)
                ElseIf e.KeyCode = Keys.Delete Then
                    ' Delete is suppressed only while a scrip is loaded; without one, the whole
                    ' block is skipped.
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in lobjtxtPrice.keydown:" & ex.Message)
            Logger.WriteLog(" Value of TickSize " & CStr(dblIncrement))
        End Try
    End Sub
#End Region

#Region "Custom Functions"

    Private Sub OrderSentToServer(ByVal pstrMessage As String, _
                                  ByVal pstrBuySellIndicator As String)

        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)

    End Sub

    ''' <summary>
    ''' The method walks the control tree recursively so every nested control sends its KeyDown to
    ''' ControlKeyDown. Each call adds another subscription, so running it twice on the same
    ''' controls makes ControlKeyDown fire twice per key.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)

        For Each ctrl As Control In pobjControls
            AddHandler ctrl.KeyDown, AddressOf ControlKeyDown
            If ctrl.Controls.Count > 0 Then
                SetKeyDownControl(ctrl.Controls)
            End If
        Next

    End Sub

    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' With default keys, Enter starts validation and Ctrl confirms, each only in the matching
        ' entry state. With custom keys, both configured names must be non-blank and are compared
        ' with the KeyCode's enum name.
        If gblnCustomOrderEntryKeys = False Then
            If (e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.ControlKey) Then
                If (e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Return) AndAlso mintOrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
                    Start()
                ElseIf e.KeyCode = Keys.ControlKey AndAlso mintOrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation AndAlso CONTROL_ON_ORDER_ENTRY = True Then
                    Call SaveOrder()
                End If
            End If
        Else
            If gstrOrderKey1.Trim.Length > 0 AndAlso gstrOrderKey2.Trim.Length > 0 Then
                If e.KeyCode.ToString = gstrOrderKey1 AndAlso mintOrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
                    mintOrderPuncedCount = mintOrderPuncedCount + 1
                    Logger.WriteLog("Order Punced Count " & mintOrderPuncedCount)
                    Start()
                ElseIf e.KeyCode.ToString = gstrOrderKey2 AndAlso mintOrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then
                    mintOrderPuncedCount = mintOrderPuncedCount + 1
                    Logger.WriteLog("Order Punced Count " & mintOrderPuncedCount)
                    Call SaveOrder()
                End If
            End If
        End If

        ' This second block runs for every key, after any Start or SaveOrder above. Escape hides
        ' the form, Ctrl+Tab goes to the order parent, and other keys except Delete are passed on
        ' to the MDI main handler.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
            If e.KeyCode = Keys.Escape Then
                Me.Visible = False
                ' The active popup window gets focus first; if an MDI child is active it gets
                ' focus afterwards, so that child ends up focused.
                If gfrmPopupWinColl Is Nothing = False Then
                    Dim frm As GUI.cmpForm
                    frm = CType(gfrmPopupWinColl(gstrActivePopupWin), GUI.cmpForm)
                    If Not (frm Is Nothing) AndAlso frm.Visible = True Then
                        Dim mHwnd As IntPtr
                        mHwnd = frm.Handle
                        Putfocus(CType(mHwnd.ToInt64, IntPtr))
                    End If
                End If
                If gfrmMDIMain.ActiveMdiChild Is Nothing = False Then
                    Dim mHwnd As IntPtr
                    mHwnd = gfrmMDIMain.ActiveMdiChild.Handle
                    Putfocus(CType(mHwnd.ToInt64, IntPtr))
                End If
            End If

        ElseIf e.Control = True AndAlso e.KeyCode = Keys.Tab Then
            gfrmMDIMain.setFocusToOrdFormParent()
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub


#End Region

#Region "Quote Entry Logic Function"

    ''' <summary>
    ''' A slicing placed in a ZALRORO session is kept as a strategy (Process); its details carry its
    ''' rounds and its minutes from start to end (PopulateStrategyDetails).
    ''' </summary>
    Private Function AutoQuoteEntry() As Boolean
        ' Process is called with its defaults of 0 rounds and 0 duration.
        Return Process()
    End Function

    ''' <summary>
    ''' Saves the strategy of the slicing with the quote strategies of the session's local SQL
    ''' Server; False, with the message shown, when it is not kept (one a scrip, as those are): the
    ''' slices go either way.
    ''' </summary>
    Private Function Process(Optional ByVal plngNoOfRounds As Long = 0, Optional ByVal plngDuration As Double = 0) As Boolean
        Dim lobjStrategyDetails As New ZALRORO.OrderSlicingDetails
        Dim lstrStrategyErrors As String = String.Empty
        Dim llngStrategyId As Long
        PopulateStrategyDetails(lobjStrategyDetails)
        ' The quote-entry connection is shared, so the lock stops slicing threads and other
        ' callers from using it at the same time.
        SyncLock gobjQuoteEntryConn
            ZALRORO.AutoQuoteOrder.SaveStrategyToDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, lobjStrategyDetails, lstrStrategyErrors, llngStrategyId)
        End SyncLock
        ' Errors come back through the ByRef string rather than an exception; any non-blank text
        ' counts as a failure.
        If lstrStrategyErrors.Trim.Length > 0 Then
            MyMessage.Show(lstrStrategyErrors, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Return False
        End If
        Return True
    End Function

#End Region

#Region "MBP Socket Response by Slice"
    ''' <summary>
    ''' Runs for each incoming socket message and updates the cache that GetPrice and
    ''' GetSlicedQuantityFromMarket read. Any parse failure is logged and dropped.
    ''' </summary>
    Public Shared Sub MessageReceived(ByVal pstrMBPMessage As String)
        Try
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrMBPMessage)
            If objRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
                Dim strKey As Text.StringBuilder
                strKey = New Text.StringBuilder

                ' The key is built from fields 4, 2 and 3 in token, exchange, market order,
                ' matching the key GetPrice uses, so both paths hit the same entry.
                strKey.Append(objRecordHelper.getField(0, 4))
                strKey.Append("^")
                strKey.Append(objRecordHelper.getField(0, 2))
                strKey.Append("^")
                strKey.Append(objRecordHelper.getField(0, 3))

                ' Only tokens registered in TokenColl are cached, and other MBP messages are
                ' ignored.
                If TokenColl.Contains(strKey.ToString) Then
                    Dim objPriceTypePrice As PriceTypePrices
                    If Not DynamicMBPDataCollection.ContainsKey(strKey.ToString) Then
                        objPriceTypePrice = New PriceTypePrices()
                        DynamicMBPDataCollection.Add(strKey.ToString, objPriceTypePrice)
                    Else
                        ' The existing object is updated in place, so any reader holding the same
                        ' entry sees the new prices.
                        objPriceTypePrice = DynamicMBPDataCollection.Item(strKey.ToString)
                    End If

                    With objPriceTypePrice
                        .EXCHANGE_ID = CShort(objRecordHelper.getField(0, 2))
                        .MARKET_ID = CShort(objRecordHelper.getField(0, 3))
                        .TOKEN = CLng(objRecordHelper.getField(0, 4))

                        ' In socket messages the fields are in record 0 at positions that differ
                        ' from the server response in GetPrice. A blank field keeps the last known
                        ' value.
                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 8)) Then
                            .LTP = CDec(objRecordHelper.getField(0, 8))
                        End If

                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 16)) Then
                            .BEST_BUY_PRICE = CDec(objRecordHelper.getField(0, 16))
                        End If

                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 31)) Then
                            .BEST_SELL_PRICE = CDec(objRecordHelper.getField(0, 31))
                        End If

                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 15)) Then
                            .BEST_BUY_QTY = CLng(objRecordHelper.getField(0, 15))
                        End If

                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 30)) Then
                            .BEST_SELL_QTY = CLng(objRecordHelper.getField(0, 30))
                        End If

                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 45)) Then
                            .TOTAL_BUY_QTY = CLng(objRecordHelper.getField(0, 45))
                        End If

                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 46)) Then
                            .TOTAL_SELL_QTY = CLng(objRecordHelper.getField(0, 46))
                        End If


                    End With

                ElseIf objRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM Then
                    If CDbl(objRecordHelper.getField(0, 1)) = Constants.StockConstants.ORDER_ENTRY_CONFIRMATION Then

                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in OrderSlicing Message Received" & ex.Message)
        End Try

    End Sub
#End Region

#Region "Message Sending Functions"
    Private Sub SendMBPOpenCloseMessage(ByVal pblnOpen As Boolean, ByVal pstrTokenString As String)
        Dim strMBPMessage As String
        ' pblnOpen is passed through to the message builder, tagged as coming from quote entry,
        ' and the result goes straight to the socket.
        strMBPMessage = GetMBPMessageString(MBPMessageCalledFrom.QuoteEntry, pblnOpen, pstrTokenString)
        SendMessagesOverSocket(strMBPMessage)
    End Sub
#End Region


    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlace.Click

        ' StartProcess receives the slice type and "True". The Slice button passes "False" in the
        ' same position.
        Dim arrstrParmeter(1) As String
        arrstrParmeter(0) = mstrSliceType
        arrstrParmeter(1) = CStr(True)


        Try
            mobjThread = New Thread(AddressOf StartProcess)
            mobjThread.Name = "OrderSlicing" & mlngToken & "^" & mstrExchangeString & "^" & mstrMarketString
            ' The worker runs in a single-threaded apartment, which COM-based or UI-style code on
            ' that thread requires.
            mobjThread.SetApartmentState(ApartmentState.STA)
            ' The strategy is saved synchronously before the thread starts. A False result from
            ' AutoQuoteEntry only shows its message and does not stop the slicing.
            If gblnZALROROSelf OrElse gblnZALROROAll Then AutoQuoteEntry()
            mobjThread.Start(arrstrParmeter)

            ' The buttons are switched only after Start succeeds, so a failure leaves the form
            ' ready to retry.
            pnlSlicingIndicator.Visible = True

            btnPlace.Enabled = False
            btnRefresh.Enabled = False
            btnSlice.Enabled = False
            btnStop.Enabled = True

        Catch objAggregateException As AggregateException
            For intLoopCounter As Integer = 0 To objAggregateException.InnerExceptions.Count - 1
                CommonDialog.MyMessage.Show(objAggregateException.InnerExceptions(intLoopCounter).Message, "Slicing Failed", "", CustomDialogIcons.Error)
            Next
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", "", CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub btnSlice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlice.Click

        ' Unlike Place, this path validates and loads the form's values first, and it neither
        ' saves a strategy nor changes the button states.
        Dim retValue As String = String.Empty
        If Me.ValidateControls(retValue) Then
            PopulateVariablesFromControl(True)

            Dim arrstrParmeter(1) As String
            arrstrParmeter(0) = mstrSliceType
            arrstrParmeter(1) = CStr(False)

            Try
                mobjThread = New Thread(AddressOf StartProcess)
                mobjThread.Name = "OrderSlicing" & mlngToken & "^" & mstrExchangeString & "^" & mstrMarketString
                mobjThread.SetApartmentState(ApartmentState.STA)
                mobjThread.Start(arrstrParmeter)

            Catch objAggregateException As AggregateException
                For intLoopCounter As Integer = 0 To objAggregateException.InnerExceptions.Count - 1
                    CommonDialog.MyMessage.Show(objAggregateException.InnerExceptions(intLoopCounter).Message, "Slicing Failed", "", CustomDialogIcons.Error)
                Next
            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, "", "", CustomDialogIcons.Error)
            End Try
        Else
            CommonDialog.MyMessage.Show(retValue, "Order Validation Failed.", gstrMyTitle, CustomDialogIcons.Error)
        End If

    End Sub
End Class
