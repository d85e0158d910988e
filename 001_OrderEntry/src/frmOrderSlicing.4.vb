' Validates and saves a sliced order, where one order is split into several slice entries held in
' mobjOrderEntry and each entry is saved as its own order. ValidateControls checks the form's
' inputs in a fixed order and returns the first problem it finds. For a "Limited Rounds" slice
' type it also searches for a round count that divides the quantity. SaveOrder saves every slice,
' then sets the form's state, controls and messages from the save results.
' GetCurrentlySelectedScript builds order info for the current scrip, and GetPriceWithPriceFactor
' moves each later slice's price by a fixed step; all of them read shared form fields such as
' mobjScrip, mstrBuySellString and the market id.
Imports Constants.General
Imports Utilities
Imports CommonDialog

Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

    ''DETAILS TO BE ENTERED AGAINST THE SLICE

#Region "Save Functions"

    ''' <summary>
    ''' Saves the slices in list order, then uses the last save's state, return code and message to
    ''' decide what the form shows. Cash entries and derivatives entries have different SaveOrder
    ''' signatures, so each item is cast by its runtime type.
    ''' </summary>
    Private Sub SaveOrder()

        ' Holds the result of the most recent SaveOrder call, so after the loops it reflects only
        ' the last slice tried.
        Dim lblnFlag As Boolean
        ' Set once the user has answered the maximum-quantity prompt, whatever the answer, and it
        ' stops the closing message box from showing.
        Dim lblnShowAdjustedQtyMsg As Boolean

        ' All slice saves share this message and return code, and each call overwrites them, so
        ' the checks below see only the latest call's values.
        Dim lstrErrorMessage As String = String.Empty
        Dim lintRetVal As Integer = 0
        Dim lintCtr As Integer

        ' Any item whose type is not exactly CashOrderEntry goes to the derivatives branch, so a
        ' subclass of the cash type would be cast as derivatives.
        For lintCtr = 0 To mobjOrderEntry.Count - 1
            If mobjOrderEntry.Item(lintCtr).GetType() Is GetType(OrderEntry.CashOrderEntry) Then
                lblnFlag = CType(mobjOrderEntry.Item(lintCtr), OrderEntry.CashOrderEntry).SaveOrder(Parent, lstrErrorMessage, lintRetVal, True, True, False)
                ' Place confirms the slices: one that stops for confirmation is sent at once.
                If lblnFlag AndAlso CType(mobjOrderEntry.Item(lintCtr), OrderEntry.CashOrderEntry).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then lblnFlag = CType(mobjOrderEntry.Item(lintCtr), OrderEntry.CashOrderEntry).SaveOrder(Parent, lstrErrorMessage, lintRetVal, True, True, False)
                ' After the loop this holds the state of the last slice processed: either the one
                ' that failed or the final one.
                mintOrderEntryState = CType(mobjOrderEntry.Item(lintCtr), OrderEntry.CashOrderEntry).OrderEntryState
            Else
                ' The derivatives SaveOrder takes one more Boolean than the cash one. It also
                ' repeats the call at once when the slice stops for confirmation.
                lblnFlag = CType(mobjOrderEntry.Item(lintCtr), OrderEntry.DerivativesOrderEntry).SaveOrder(Parent, lstrErrorMessage, lintRetVal, True, True, True, False)
                If lblnFlag AndAlso CType(mobjOrderEntry.Item(lintCtr), OrderEntry.DerivativesOrderEntry).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation Then lblnFlag = CType(mobjOrderEntry.Item(lintCtr), OrderEntry.DerivativesOrderEntry).SaveOrder(Parent, lstrErrorMessage, lintRetVal, True, True, True, False)
                mintOrderEntryState = CType(mobjOrderEntry.Item(lintCtr), OrderEntry.DerivativesOrderEntry).OrderEntryState
            End If

            ' The first failed slice ends the loop. Slices after it are not attempted, and slices
            ' saved before it stay saved.
            If lblnFlag = False Then Exit For
        Next

        ' The order counts as entered only when the last processed slice reached OrderSaved.
        If mintOrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderSaved Then
            mblnOrderEntered = True
        End If

        ' Return code 9 together with a message containing "MAX" in any letter case leads to a
        ' prompt. Other codes fall through to the ordinary message display.
        If lintRetVal = 9 AndAlso txtQuantity.Text.Length > 0 Then
            If Not lstrErrorMessage Is Nothing AndAlso lstrErrorMessage.Length > 0 AndAlso UCase(lstrErrorMessage).IndexOf("MAX") >= 0 Then
                ' On Yes every slice is saved again with no early exit, so a failing slice does
                ' not stop the rest and lblnFlag ends as the last slice's result.
                If MyMessage.Show(lstrErrorMessage & vbCrLf & " Do you want to proceed ?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Error) = CustomDialogResults.Yes Then

                    Dim lintSliceCnt As Integer
                    For lintSliceCnt = 0 To mobjOrderEntry.Count - 1
                        If mobjOrderEntry.Item(lintSliceCnt).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                            lblnFlag = CType(mobjOrderEntry.Item(lintSliceCnt), OrderEntry.CashOrderEntry).SaveOrder(Parent, lstrErrorMessage, lintRetVal, True, True, False)
                        Else
                            lblnFlag = CType(mobjOrderEntry.Item(lintSliceCnt), OrderEntry.DerivativesOrderEntry).SaveOrder(Parent, lstrErrorMessage, lintRetVal, True, True, True, False)
                        End If
                    Next

                    lblnShowAdjustedQtyMsg = True
                Else
                    lblnShowAdjustedQtyMsg = True
                End If
            End If
        End If

        ' When retain-client is on and the first slice is being added, a ticked box stores that
        ' slice's back-office id if none is stored yet. An unticked box clears the stored id.
        If RETAIN_CLIENT Then
            If mobjOrderEntry(0).Mode = MODES.Add Then
                If chkRetainClient.Checked Then
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER = "" Then
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = CType(mobjOrderEntry(0), OrderEntry.OrderInfo).BackOfficeId
                    End If
                Else
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                End If
            End If
        End If

        ' Only the first slice's state is read here. A non-bulk order awaiting confirmation in add
        ' mode disables the controls, and edit mode leaves them as they are.
        If lblnFlag AndAlso mobjOrderEntry(0).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation AndAlso mobjOrderEntry(0).UsedForBulkOrders = False Then
            If mobjOrderEntry(0).Mode = MODES.Edit Then
            Else
                EnableDisableControls(False)
            End If
        Else
            ' A failed save that needs validation re-enables the controls in add mode, so the user
            ' can correct the input and try again.
            If lblnFlag = False AndAlso mobjOrderEntry(0).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
                If mobjOrderEntry(0).Mode = MODES.Edit Then
                Else
                    EnableDisableControls(True)
                End If
            End If
        End If

        If lblnShowAdjustedQtyMsg = False AndAlso Not lstrErrorMessage Is Nothing AndAlso lstrErrorMessage.Length > 0 Then 'If action is agreed to place adjusted qty then you should NOT show any errors/message as message - as "ADJUSTED MSGS is true"
            ' Return code 0 shows the message as information, and any other code shows it as an
            ' error.
            If lintRetVal = 0 Then
                MyMessage.Show(lstrErrorMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                MyMessage.Show(lstrErrorMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Returns a one-item ArrayList holding a cash order info for the equity market, or a
    ''' derivatives order info for any other market. The contract details come from mobjScrip, and
    ''' side, order type and trigger price come from the form's fields.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, _
   ByVal pintExchangeId As Integer _
    , ByVal pintMarketId As Integer _
    , ByVal pstrInstrumentName As String _
    , ByVal pstrExpiryDate As String _
    , ByVal pstrStrikePrice As String _
    , ByVal pstrOptionType As String _
    , ByVal pstrSymbol As String _
    , ByVal pstrSeries As String) As System.Collections.ArrayList

        Dim lobjOrderEntry1 As OrderEntry.OrderInfo

        Dim larrOrderEntry As New ArrayList

        ' Cash orders are built with Delivery set to False, and their symbol, series and token are
        ' read back from the scrip just assigned as SecurityInfo.
        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then

            lobjOrderEntry1 = New OrderEntry.CashOrderInfo
            CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).Delivery = False

            CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo = mobjScrip

            CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).BuySellIndicator = mstrBuySellString
            CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).Symbol = CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo.Symbol
            CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).Series = CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo.Series

            CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).Token = CType(lobjOrderEntry1, OrderEntry.CashOrderInfo).SecurityInfo.Id

        Else

            ' Derivatives orders take symbol, instrument, expiry, strike, option type and token
            ' from the scrip assigned as ContractInfo.
            lobjOrderEntry1 = New OrderEntry.DerivativesOrderInfo

            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo = mobjScrip

            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).BuySellIndicator = mstrBuySellString
            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).Symbol = CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.Symbol
            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).InstrumentName = CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.InstrumentName

            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ExpiryDate = CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.ExpiryDate
            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).StrikePrice = CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.StrikePrice
            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).OptionType = CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.OptionType

            CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).Token = CType(lobjOrderEntry1, OrderEntry.DerivativesOrderInfo).ContractInfo.Id

        End If


        ' LoginId and BackOfficeId both take the same argument. Token is set again from
        ' mobjScrip.Id, the same object assigned above, so it holds the same id.
        lobjOrderEntry1.LoginId = pstrBackOfficeId
        lobjOrderEntry1.BackOfficeId = pstrBackOfficeId
        lobjOrderEntry1.Exchange = pintExchangeId
        lobjOrderEntry1.Market = pintMarketId
        lobjOrderEntry1.Token = mobjScrip.Id
        lobjOrderEntry1.OrderType = mstrOrderType
        lobjOrderEntry1.TriggerPrice = mdecTriggerPrice
        larrOrderEntry.Add(lobjOrderEntry1)

        Return larrOrderEntry

    End Function

    ''' <summary>
    ''' Returns False with a message in pstrMessage at the first failed check and usually focuses
    ''' the matching control; returns True only when every check passes.
    ''' </summary>
    Private Function ValidateControls(ByRef pstrMessage As String) As Boolean

        Dim lintTriggerPriceInTicks As Long
        Dim lintPriceInTicks As Long
        Dim lobjScript As IScript

        ' The order of checks is: login id, scrip fields (symbol and series for equity, contract
        ' selector fields otherwise), scrip lookup, price, quantity, trigger price, price factor,
        ' then slice type.
        If ctlLoginBackOfficeID.SubUserBackOfficeId.Trim.Length = 0 Then
            pstrMessage = "Mandatory Parameter : Login ID cant be blank. "
            Return False
        End If
        If mintMarketId = MKT_EQUITY_VALUE Then
            If String.IsNullOrWhiteSpace(ctlSymbol.Text) Then
                pstrMessage = "Mandatory Parameter : Symbol cant be blank. "
                ctlSymbol.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(ctlSeries.Text) Then
                pstrMessage = "Mandatory Parameter : Series cant be blank. "
                ctlSeries.Focus()
                Return False
            End If
        Else
            If String.IsNullOrWhiteSpace(ctlContractSelector.Symbol) Then
                pstrMessage = "Mandatory Parameter : Symbol cant be blank. "
                ctlInheritedList.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(ctlContractSelector.InstrumentName) Then
                pstrMessage = "Mandatory Parameter : InstrumentName cant be blank. "
                ctlInheritedList.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(ctlContractSelector.ExpiryDate) Then
                pstrMessage = "Mandatory Parameter : ExpiryDate cant be blank. "
                ctlInheritedList.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(ctlContractSelector.DisplayStrikePrice) Then
                pstrMessage = "Mandatory Parameter : StikePrice cant be blank. "
                ctlInheritedList.Focus()
                Return False
            End If

        End If

        ' With either ZALRORO flag set, the scrip is checked through the SQL script utility;
        ' otherwise it is checked through gobjUtilityScript.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            If gobjUtilitySQLScript.ValidateScript(mintExchangeId, mintMarketId, _
                        mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, _
                        mstrSymbol, mstrSeries) = False Then
                pstrMessage = "Invalid Scrip."
                Return False
            End If
        Else
            If gobjUtilityScript.ValidateScript(mintExchangeId, mintMarketId, _
                       mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, _
                       mstrSymbol, mstrSeries, ) = False Then
                pstrMessage = "Invalid Scrip."
                Return False
            End If
        End If


        If String.IsNullOrWhiteSpace(txtPrice.Text) Then
            pstrMessage = "Madatory Parameter : Price can not be blank. "
            txtQuantity.Focus()
            Return False
        Else
            If Not String.IsNullOrWhiteSpace(txtQuantity.Text) Then
                ' The quantity text is converted with CLng, so a quantity of zero is refused here
                ' before the board-lot checks.
                If CLng(txtQuantity.Text) = 0 Then
                    pstrMessage = "Madatory Parameter : Quantity To Slice should be Greater than 0. "
                    txtQuantity.Focus()
                    Return False
                End If

                lobjScript = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, _
                            mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)

                ' A board lot of 0 skips both multiple checks. Example: board lot 50 and quantity
                ' 120 gives 120 Mod 50 = 20, so it is refused.
                Dim larrBoardlotQty As Long = lobjScript.BoardLotQuantity
                If larrBoardlotQty <> 0 AndAlso CLng(txtQuantity.Text) Mod larrBoardlotQty <> 0 Then
                    pstrMessage = "Please enter a valid Qty which should be a multiple of " & larrBoardlotQty
                    txtQuantity.Focus()
                    Return False
                End If

                ' A blank or zero maximum slice quantity means no cap, and the rounds search below
                ' reads it the same way.
                If Not String.IsNullOrWhiteSpace(txtMaxSliceQuantity.Text) Then
                    If CLng(txtMaxSliceQuantity.Text) <> 0 Then
                        If larrBoardlotQty <> 0 AndAlso CLng(txtMaxSliceQuantity.Text) Mod larrBoardlotQty <> 0 Then
                            pstrMessage = "Please enter a valid MaxQty which should be a multiple of " & larrBoardlotQty
                            txtMaxSliceQuantity.Focus()
                            Return False
                        End If
                    End If
                End If

            Else
                pstrMessage = "Madatory Parameter : Quantity can not be blank. "
                txtQuantity.Focus()
                Return False
            End If
            ' Stop-loss orders need a trigger price that ValidatePrice accepts, with at most 2
            ' decimals, between 0 and 9999999999. Any result other than "Success" in any case is
            ' shown as the error.
            If cboOrderType.Text = ORDER_TYPE_SL Then
                Dim lstrResult As String
                lstrResult = Utilities.UtilityValidateChar.ValidatePrice(txtTriggerPrice.Text, 9999999999.0#, 0.0#, 2, True)

                If lstrResult.Trim.ToUpper <> "Success".ToUpper Then
                    txtTriggerPrice.Focus()
                    pstrMessage = lstrResult
                    Return False
                End If
            ElseIf gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> EX_ZALVITRO_VALUE AndAlso Not String.IsNullOrWhiteSpace(txtTriggerPrice.Text) AndAlso CDec(txtTriggerPrice.Text) <> 0 Then
                ' Prices are compared as Long values scaled by 100, so two decimal places count
                ' and finer digits are rounded away. Example: 100.50 becomes 10050. This branch
                ' runs only for order types other than stop loss on exchanges other than ZALVITRO,
                ' and only when a non-zero trigger is entered.
                lintTriggerPriceInTicks = txtTriggerPrice.Text * 100

                ' A trigger that comes to zero ticks or less is refused, and a price of zero skips the comparison.
                ' A buy needs the trigger at or below the price, and a sell at or above it.
                If lintTriggerPriceInTicks > 0 Then
                    lintPriceInTicks = txtPrice.Text * 100

                    If lintPriceInTicks <> 0 Then
                        ' Example: a buy at price 100.00 with trigger 100.50 gives 10050 > 10000,
                        ' so it is refused. A sell with the same numbers passes.
                        If mstrBuySellString = BUY Then
                            If lintTriggerPriceInTicks > lintPriceInTicks Then
                                pstrMessage = "The Trigger Price should be less than the Price."
                                txtTriggerPrice.Focus()
                                Return False
                            End If
                        Else
                            If lintTriggerPriceInTicks < lintPriceInTicks Then
                                pstrMessage = "The Trigger Price should be greater than the Price."
                                txtTriggerPrice.Focus()
                                Return False
                            End If

                        End If
                    End If
                Else
                    pstrMessage = "Please enter a valid Price and Trigger Price"
                    txtTriggerPrice.Focus()
                    Return False

                End If
            End If


            ' For manual pricing with a non-zero price, the price factor must be a whole multiple
            ' of the tick. Example: tick 0.05 and factor 0.12 gives remainder 0.02, so it is
            ' refused.
            If cboPriceType.Text = "MANUAL" Then
                If Not String.IsNullOrWhiteSpace(txtPrice.Text) AndAlso CDec(txtPrice.Text) <> 0 Then
                    If Not String.IsNullOrWhiteSpace(txtPriceTick.Text) AndAlso mdecPriceTick <> 0 Then
                        If CDec(txtPriceTick.Text) Mod mdecPriceTick <> 0 Then
                            pstrMessage = "Price Factor Should be in multiple of TickSize " & mdecPriceTick
                            txtPriceTick.Focus()
                            Return False
                        End If
                    End If
                Else
                    ' A blank or zero price is treated as a market order, where only a blank or
                    ' "0" price factor is accepted.
                    If Not String.IsNullOrWhiteSpace(txtPriceTick.Text) AndAlso txtPriceTick.Text <> "0" Then
                        pstrMessage = "You are not allowed to enter Price Factor for MarketOrders"
                        txtPriceTick.Focus()
                        Return False
                    End If
                End If
            End If


            ' Slice type names are compared without regard to case or surrounding spaces. Limited
            ' Time compares the full picker values and needs the start strictly before the end.
            If cboSliceType.Text.Trim.ToUpper = "Limited Time".Trim.ToUpper AndAlso dtpStartTime.Value >= dtpEndTime.Value Then
                pstrMessage = "Madatory Parameter : End Time Should be greated the Start Time. "
                cboSliceType.Focus()
                Return False
            ElseIf cboSliceType.Text.Trim.ToUpper = "Limited Rounds".Trim.ToUpper Then
                ' The accepted round count is above 0 and below 100000.
                If CDbl(txtRounds.Text) <= 0 Then
                    pstrMessage = "Madatory Parameter : Number of Rounds should be Greater than 0. "
                    cboSliceType.Focus()
                    Return False
                ElseIf CDbl(txtRounds.Text) >= 100000 Then
                    pstrMessage = "Madatory Parameter : Number of Rounds can not be greater than 100000. "
                    cboSliceType.Focus()
                    Return False
                Else
                    'txtRounds.Text --> Number of rounds
                    'txtQuantity.Text --> Total qty to split into rounds.

                    Dim lngNoOfRounds As Long
                    Dim lngSliceQty As Long
                    Dim lngRemainingQty As Decimal
                    Dim lvarMaxRoundAllowed As Boolean
                    Dim lblnMaxSliceSatisfied As Boolean

                    ' Long "/" Long gives a Double that is rounded back to Long. Example: quantity
                    ' 100 over 3 rounds gives 33.33, so the slice is 33.
                    lngNoOfRounds = CLng(txtRounds.Text)
                    lngSliceQty = CLng(txtQuantity.Text) / lngNoOfRounds

                    'Scenario: Quantity is 50 and max slice quanity is 10. 
                    'In this case number of rounds defaulted would be 51, and this would be an infinite loop as 50/51 =0 so quantity will never finish 
                    'Hence by default the number of rounds should be 6.
                    If Not String.IsNullOrWhiteSpace(txtMaxSliceQuantity.Text) AndAlso CLng(txtMaxSliceQuantity.Text) <> 0 Then
                        ' With a cap set, rounds rise until the slice fits. Example: quantity 100,
                        ' 2 rounds, cap 30: 50 becomes 33 at 3 rounds and 25 at 4, so 4 rounds are
                        ' used.
                        If lngSliceQty > CLng(txtMaxSliceQuantity.Text) Then
                            lblnMaxSliceSatisfied = True
                            Do While (lngSliceQty > CLng(txtMaxSliceQuantity.Text))
                                lngNoOfRounds = lngNoOfRounds + 1
                                lngSliceQty = CLng(txtQuantity.Text) / lngNoOfRounds
                            Loop
                        End If
                    End If

                    ' The remainder below is measured as a percentage of mintBoardLotQty, which
                    ' decides whether the search for an exact divisor goes up or down.
                    lngRemainingQty = CLng(txtQuantity.Text) Mod lngNoOfRounds
                    ' Half a board lot or more searches upward. Example: quantity 1000, 3 rounds,
                    ' board lot 1: remainder 1 gives 100, and 4 rounds divide evenly.
                    If 100 * lngRemainingQty / mintBoardLotQty >= 50 Then 'It has already come to an integral point and still half and above distribute the remaining amount of shares
                        Do While lngRemainingQty <> 0
                            lngNoOfRounds += 1
                            lngRemainingQty = CLng(txtQuantity.Text) Mod lngNoOfRounds
                        Loop
                    Else
                        ' Otherwise the search goes downward. Example: quantity 1000, 3 rounds,
                        ' board lot 50: 2 is below 50, and 2 rounds divide evenly. Reaching 1
                        ' round always ends the loop, because any quantity Mod 1 is 0.
                        Do While lngRemainingQty <> 0
                            If Not lvarMaxRoundAllowed Then
                                lngNoOfRounds -= 1
                                lngSliceQty = CLng(txtQuantity.Text) / lngNoOfRounds

                                ' Undoes the reduction for as long as the slice would exceed the
                                ' maximum slice quantity, when one is set.
                                Do While Not String.IsNullOrWhiteSpace(txtMaxSliceQuantity.Text) AndAlso CLng(txtMaxSliceQuantity.Text) <> 0 AndAlso lngSliceQty > CLng(txtMaxSliceQuantity.Text)
                                    ' Once going down would break the cap, the flag makes every
                                    ' later pass search upward.
                                    lvarMaxRoundAllowed = True
                                    lngNoOfRounds += 1
                                    lngSliceQty = CLng(txtQuantity.Text) / lngNoOfRounds
                                Loop
                            Else
                                lngNoOfRounds += 1
                            End If

                            lngRemainingQty = CLng(txtQuantity.Text) Mod lngNoOfRounds
                        Loop
                    End If

                    ' Passing depends only on the typed round count dividing the quantity. The
                    ' computed count is used only as the suggestion in the message.
                    If CLng(txtQuantity.Text) Mod CLng(txtRounds.Text) > 0 Then

                        If Not lblnMaxSliceSatisfied Then
                            pstrMessage = "Since Order Slices should be a multiple of  BoardLot, hence " & txtRounds.Text & " is not a valid value." & vbCrLf & " The best bet for you would be " & lngNoOfRounds & " number of slices."
                        Else
                            pstrMessage = "Since Order Slices should be a multiple of  BoardLot and Max Slice Qty is mentioned as " & txtMaxSliceQuantity.Text & ", hence " & txtRounds.Text & " is not a valid value." & vbCrLf & " The best bet for you would be " & lngNoOfRounds & " number of slices."
                        End If

                        txtRounds.Focus()
                        Return False
                    End If
                End If
            ElseIf cboSliceType.Text.Trim.ToUpper = "Unlimited".Trim.ToUpper Then

            End If

            Return True
        End If


    End Function

    ''' <summary>
    ''' Gives the price for a slice by its 1-based count. With manual pricing the first slice uses
    ''' GetPrice and each later slice moves one price factor from the previous price; other price
    ''' types always use GetPrice.
    ''' </summary>
    Private Function GetPriceWithPriceFactor(ByVal plngCount As Long, ByVal pstrPreviousPrice As String) As Double

        If mstrPriceType = "MANUAL" Then
            If plngCount = 1 Then
                Return GetPrice()
            Else
                ' Buys step the price down and sells step it up. Example: a buy with previous
                ' price 100.00 and factor 0.50 gives 99.50.
                If mstrBuySellString = BUY Then
                    Return CDec(pstrPreviousPrice) - mdecPriceFactor
                Else
                    Return CDec(pstrPreviousPrice) + mdecPriceFactor
                End If
            End If
        Else
            Return GetPrice()
        End If
    End Function

End Class
