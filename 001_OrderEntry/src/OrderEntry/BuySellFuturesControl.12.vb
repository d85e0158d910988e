' Steps and formats the futures order price as the user presses keys in the price box, and selects
' all the text in the volume and disclosed-volume boxes when they take focus. The price handler
' first checks that the order's stored contract matches the symbol in the contract selector. When
' it does not, it refreshes the contract through SetScriptInfoDetails. It then derives a tick size
' from the contract's TickSize, using a divisor chosen by market and exchange. Up and Down move
' the price by one tick, or by four with Control, with market-specific limits on going below zero,
' and a final pass snaps and pads the text to the decimals the market or contract uses.
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits OrderEntry.BuySellControlBase
    Implements IBuySellControl

#Region " Private Declarations "
#End Region

#Region "Events"
    ''' <summary>
    ''' Works in three stages: find the contract and tick size, apply at most one step for the key,
    ''' then reformat the box text. Nothing here marks Up or Down as handled, so the TextBox still
    ''' receives those keys after the text is rewritten.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown
        ' The empty Catch means any exception ends the handler quietly, for example when CDbl
        ' meets non-numeric text. Whatever was already written to the box, or to e.Handled, stays
        ' as it was.
        Try
            Dim dblTickSize As Double = 0
            Dim dblPrice As Double = 0
            Dim blnInvalid As Boolean = False
            ' Set only when the stored contract already matched and the market is currency. It
            ' lets Control+Down step even when the price equals one tick, and it skips the reset
            ' to one tick after Control+Down. In the plain Down branch it picks "0.0000" as the
            ' zero string.
            Dim blnPriceAttained As Boolean = False
            Dim blnPrevInvalid As Boolean = False
            Dim strInstrumentname As String = ""
            Dim txt As TextBox = CType(sender, TextBox)

            'Regardless of ctlcontractselector.SelectedData check if the symbol is different 
            'Then when symbolchanged comes in just performdecimalvalidation 
            'try to reduce the casting operation
            If Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = ctlContractSelector.Symbol.Trim.ToUpper Then
                ' This is the path where the stored contract matches the selector symbol, compared
                ' trimmed and case-insensitively. Here e.Handled is set for plus and minus on
                ' spread contracts, for Back on every contract, and for plus and minus on
                ' commodity contracts whose NegativeFlag is "2". The reload path below repeats
                ' only the spread rule.
                If mobjOrderEntry.ContractInfo.IsSpreadContract AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                    e.Handled = True
                End If
                If e.KeyCode = Keys.Back Then
                    e.Handled = True
                End If
                'Condition for SX - WPL - Options: "-" and "+" are restricted only for Futures
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso Not mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2" AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                    e.Handled = True
                End If

                ' TickSize is parsed through its string form and scaled by market. Currency
                ' divides by 10,000,000, so 25000 gives 0.0025. Every case not named here divides
                ' by 100, so 5 gives 0.05.
                If mobjBusinessLogic.EMS.GetMarketId((mobjOrderEntry.Market)) = Constants.General.MKT_CURRENCY_VALUE Then
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000.0
                    strInstrumentname = mobjOrderEntry.ContractInfo.InstrumentName
                    blnPriceAttained = True
                ElseIf (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                    ' ZALVITRO and NSE commodities divide by 10,000, so 100 gives 0.01.
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000.0
                Else
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100.0
                End If
            Else
                ' Reached when no contract is stored or its symbol differs from the selector's.
                ' For bulk orders the selector's values are copied into the order before the
                ' contract details are reloaded.
                If mobjOrderEntry.UsedForBulkOrders Then
                    'we need to set the instrumentname ,exchange,symbol, tokn,market,expirdate, strikeprice ,option type
                    'Price value entered for currency is not saved after it is entered for the first time
                    mobjOrderEntry.InstrumentName = ctlContractSelector.InstrumentName
                    mobjOrderEntry.Exchange = cboExchange.Text
                    ' The symbols are compared exactly here, and volume returns to 1 only when
                    ' they differ. A reload for the same symbol therefore keeps the typed
                    ' quantity.
                    If mobjOrderEntry.Symbol <> ctlContractSelector.Symbol Then
                        txtVolume.Text = "1"
                    End If
                    mobjOrderEntry.Symbol = ctlContractSelector.Symbol
                    mobjOrderEntry.Token = -1
                    mobjOrderEntry.Market = ctlContractSelector.MarketId
                    mobjOrderEntry.ExpiryDate = ctlContractSelector.ExpiryDate
                    mobjOrderEntry.StrikePrice = ctlContractSelector.DisplayStrikePrice
                    mobjOrderEntry.OptionType = ctlContractSelector.OptionType
                End If

                ' Runs for single and bulk orders alike whenever the stored contract did not
                ' match. Only bulk orders copy the selector values before this call.
                mobjOrderEntry.SetScriptInfoDetails()

                ' If the reload still yields no contract there is no tick size to step by, so the
                ' key press is ignored.
                If mobjOrderEntry.ContractInfo Is Nothing Then
                    Exit Sub
                End If
                If mobjOrderEntry.ContractInfo.IsSpreadContract AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                    e.Handled = True
                End If
                ' Uses the same divisors as the matching path, but blnPriceAttained stays False
                ' here even for currency. After a reload, the currency allowances for Control+Down
                ' and the "0.0000" reset in the Down branch therefore do not apply.
                If mobjBusinessLogic.EMS.GetMarketId((mobjOrderEntry.Market)) = Constants.General.MKT_CURRENCY_VALUE Then
                    dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000.0
                Else
                    If (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                        dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000.0
                    Else
                        dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100.0
                    End If
                End If
            End If

            ' An empty box or a lone "/" counts as price 0. Any other text goes through CDbl,
            ' which throws on non-numbers and so ends the handler.
            If txt.Text.Trim().Length = 0 OrElse txt.Text.Trim() = "/" Then
                dblPrice = 0
            Else
                dblPrice = CDbl(txt.Text)
            End If

            If Math.Abs(dblPrice) <> dblPrice Then
                blnInvalid = True
            End If
            ' Control+Down steps by four ticks. Modifiers must equal Control exactly, so
            ' Control+Shift+Down falls through to the plain Down branch and steps by one tick.
            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                ' The step is skipped when the price is exactly one tick, unless blnPriceAttained
                ' is set. For symbols of six characters or fewer the step runs only if the result
                ' stays above zero. With tick 0.05 and price 0.15 the box keeps 0.15, since 0.15 -
                ' 0.20 is negative.
                If dblPrice <> dblTickSize OrElse blnPriceAttained = True Then
                    'The price will go to negative number only if CFS option selected
                    If ctlContractSelector.Symbol.Length > 6 Then
                        txt.Text = dblPrice - (dblTickSize * 4)
                    ElseIf dblPrice - dblTickSize * 4 > 0 Then
                        txt.Text = dblPrice - (dblTickSize * 4)
                    End If
                    ' blnPrevInvalid marks that a step wrote the box. The currency and the ZALVITRO or
                    ' NSE commodity padding below run only when it is set.
                    blnPrevInvalid = True
                End If
                ' When a longer symbol drove the price below zero, the box is set to one tick
                ' instead, unless blnPriceAttained is set. With tick 0.05, 0.10 becomes 0.05
                ' rather than -0.10.
                If blnPriceAttained = False AndAlso CDbl(txt.Text.Trim) < 0 Then
                    txt.Text = dblTickSize
                End If
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                ' Control+Up adds four ticks with no upper limit, so 100 with tick 0.25 gives 101
                ' before formatting.
                txt.Text = dblPrice + (dblTickSize * 4)
                blnPrevInvalid = True
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then

                'In case of CFS, the price won't decrease to a negative number.
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_DERIVATIVE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso ctlContractSelector.Symbol.EndsWith("CFS", StringComparison.Ordinal) Then
                    ' For ZALVITRO derivative symbols ending in CFS, a plain Down steps only when the
                    ' symbol is longer than six characters, and a negative result is not reset.
                    If ctlContractSelector.Symbol.Length > 6 Then
                        txt.Text = dblPrice - (dblTickSize)
                    End If
                ElseIf dblPrice <> dblTickSize OrElse dblPrice = dblTickSize OrElse blnPriceAttained OrElse mobjOrderEntry.ContractInfo.IsSpreadContract Then
                    ' The test above holds for any price, since a price either equals the tick or
                    ' does not. Every Down that is not a ZALVITRO derivative CFS symbol therefore
                    ' steps one tick here, whatever the symbol length.
                    If ctlContractSelector.Symbol.Length > 6 Then
                        txt.Text = dblPrice - (dblTickSize)
                    Else
                        txt.Text = dblPrice - (dblTickSize)
                    End If
                    ' After the step, an empty box, or a result at or below zero on a non-spread
                    ' contract, is reset to a zero string. A negative result is kept when
                    ' NegativeFlag is "2". The zero string is "0.0000" when blnPriceAttained is
                    ' set, "0.00" outside commodities and on MCX or NCDEX, and "0" on other
                    ' commodity exchanges.
                    If txt.Text.Trim.Length = 0 OrElse (IsNumeric(txt.Text.Trim) AndAlso CDbl(txt.Text.Trim) <= 0 AndAlso Not mobjOrderEntry.ContractInfo.IsSpreadContract) Then
                        If txt.Text.Trim.Length = 0 OrElse (IsNumeric(txt.Text.Trim) AndAlso CDbl(txt.Text.Trim) = 0) OrElse (IsNumeric(txt.Text.Trim) AndAlso CDbl(txt.Text.Trim) < 0 AndAlso (mobjOrderEntry.ContractInfo Is Nothing OrElse mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing OrElse mobjOrderEntry.ContractInfo.NegativeFlag <> "2")) Then
                            'The following changes are required to handle tickdirection for the token 631843(MCX-M.S. G&A Ext-08Dec2011)
                            If blnPriceAttained Then
                                txt.Text = "0.0000"
                            ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) <> Constants.General.MKT_COMMODITIES_VALUE Then
                                txt.Text = "0.00"
                            Else
                                If mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NCDEX_VALUE Then
                                    txt.Text = "0.00"
                                Else
                                    txt.Text = "0"
                                End If
                            End If
                        End If
                    End If
                    blnPrevInvalid = True
                ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE Then
                    txt.Text = dblPrice - (dblTickSize)
                    blnPrevInvalid = True
                End If
                'If control is updated in bulk update form or is focus is updated from code behind do not set the values 
                'if price is valid (that is  not '/') set the price focus
                If blnPriceAttained = False AndAlso IsNumeric(txt.Text.Trim) AndAlso CDbl(txt.Text.Trim) < 0 Then
                    If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_DERIVATIVE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso ctlContractSelector.Symbol.EndsWith("CFS", StringComparison.Ordinal) Then
                        '\\ Nothing to do here.
                    ElseIf mobjOrderEntry.ContractInfo.IsSpreadContract = False Then
                        If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso Not mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2" Then
                            '\\ Nothing to do here.
                        Else
                            'The following changes are required to handle tickdirection for the token 631843(MCX-M.S. G&A Ext-08Dec2011)
                            If blnPriceAttained Then
                                txt.Text = "0.0000"
                            ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) <> Constants.General.MKT_COMMODITIES_VALUE Then
                                txt.Text = "0.00"
                            Else
                                If mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NCDEX_VALUE Then
                                    'Orders from watchlist and quote has decimal precision enabled
                                    txt.Text = "0.00"
                                Else
                                    txt.Text = "0"
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                ' Plain Up adds one tick with no upper limit, so 10.5 with tick 0.25 gives 10.75.
                txt.Text = dblPrice + (dblTickSize)
                blnPrevInvalid = True
            End If
            ' In the formatting pass below, only the first matching rule rewrites the text. Blank
            ' text is left unchanged.
            If Not String.IsNullOrWhiteSpace(txt.Text) Then
                If CDbl(txt.Text.Trim) <> 0 AndAlso blnPrevInvalid AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                    ' Currency prices are snapped to the tick grid at four places. With tick
                    ' 0.0025, 74.1234 is 29649.36 ticks, which rounds to 29649 and gives 74.1225.
                    txt.Text = Math.Round(Math.Round(CDbl(txt.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize, 4)
                    ' Because a 3-digit fraction is padded first, then a 2-digit one, then a
                    ' 1-digit one, each pad brings the fraction to four digits and no later check
                    ' matches again. A whole number gets ".0000".
                    If txt.Text.IndexOf(".") > 0 Then
                        If txt.Text.Trim.Split(CType(".", Char))(1).Length = 3 Then
                            txt.Text = txt.Text & "0"
                        End If
                        If txt.Text.Trim.Split(CType(".", Char))(1).Length = 2 Then
                            txt.Text = txt.Text & "00"
                        End If
                        If txt.Text.Trim.Split(CType(".", Char))(1).Length = 1 Then
                            txt.Text = txt.Text & "000"
                        End If
                    Else
                        ' txtPrice is the box this handler serves, so this appends to the same
                        ' text as txt.
                        txt.Text = txtPrice.Text & ".0000"
                    End If
                ElseIf CDbl(txt.Text.Trim) <> 0 AndAlso blnPrevInvalid AndAlso (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE)) Then
                    ' On ZALVITRO in any market, and on NSE commodities, a stepped nonzero price
                    ' is padded but not snapped. Zeros are added up to DecimalLocator digits, so
                    ' with DecimalLocator 3, 101.5 becomes 101.500 and 101 becomes 101.000. A
                    ' fraction already that long, or a DecimalLocator outside 1 to 4, leaves the
                    ' text alone.
                    If txt.Text.IndexOf(".") > 0 Then
                        If txt.Text.Trim.Split(CType(".", Char))(1).Length = 1 Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txt.Text = txt.Text & "0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txt.Text = txt.Text & "00"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txt.Text = txt.Text & "000"
                            End If
                        ElseIf txt.Text.Trim.Split(CType(".", Char))(1).Length = 2 Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txt.Text = txt.Text & "0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txt.Text = txt.Text & "00"
                            End If
                        ElseIf txt.Text.Trim.Split(CType(".", Char))(1).Length = 3 Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txt.Text = txt.Text & "0"
                            End If
                        End If
                    Else
                        If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                            txt.Text = txt.Text & ".0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                            txt.Text = txt.Text & ".00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                            txt.Text = txt.Text & ".000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                            txt.Text = txt.Text & ".0000"
                        End If
                    End If
                ElseIf (e.KeyCode = System.Windows.Forms.Keys.Up OrElse e.KeyCode = System.Windows.Forms.Keys.Down) AndAlso (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                    ' Reached for ZALVITRO or NSE commodities when no step wrote the box or the
                    ' price is zero. Here a nonzero price is snapped as well as padded.
                    If CDbl(txt.Text.Trim) <> 0 Then
                        ' Up and Down alike snap the price to the tick grid at two places; with tick
                        ' 0.05, 101.07 gives 101.05.
                        txt.Text = Math.Round(Math.Round(CDbl(txt.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize, 2)
                        If txt.Text.IndexOf(".") > 0 Then
                            If txt.Text.Trim.Split(CType(".", Char))(1).Length = 1 Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                    txt.Text = txt.Text & "0"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txt.Text = txt.Text & "00"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txt.Text = txt.Text & "000"
                                End If
                            ElseIf txt.Text.Trim.Split(CType(".", Char))(1).Length = 2 Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txt.Text = txt.Text & "0"
                                ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txt.Text = txt.Text & "00"
                                End If
                            ElseIf txt.Text.Trim.Split(CType(".", Char))(1).Length = 3 Then
                                If mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txt.Text = txt.Text & "0"
                                End If
                            End If
                        Else
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txt.Text = txt.Text & ".0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txt.Text = txt.Text & ".00"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txt.Text = txt.Text & ".000"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txt.Text = txt.Text & ".0000"
                            End If
                        End If
                    Else
                        ' A zero price gets DecimalLocator zeros after a new decimal point, so "0"
                        ' becomes "0.00" with DecimalLocator 2.
                        If CDbl(txt.Text.Trim) = 0 Then
                            If mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txt.Text = txt.Text & ".0"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txt.Text = txt.Text & ".00"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txt.Text = txt.Text & ".000"
                            ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txt.Text = txt.Text & ".0000"
                            End If
                        End If
                    End If
                ElseIf CDbl(txt.Text.Trim) <> 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                    ' Other markets snap any nonzero Up or Down result to two places and pad it to
                    ' two decimals. With tick 0.10, 250.37 is 2503.7 ticks, which rounds to 2504,
                    ' giving 250.4, shown as 250.40.
                    txt.Text = Math.Round(Math.Round(CDbl(txt.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize, 2)
                    If txt.Text.IndexOf(".") > 0 Then
                        If txt.Text.Trim.Split(CType(".", Char))(1).Length = 1 Then
                            txt.Text = txt.Text & "0"
                        End If
                        If txt.Text.Trim.Split(CType(".", Char))(1).Length = 0 Then
                            txt.Text = txt.Text & "00"
                        End If
                    Else
                        txt.Text = txt.Text & ".00"
                    End If
                ElseIf e.KeyCode = Keys.Up Then
                    'if symbol is changed from say CASHFLOW to BASESCIENCES, backspaced and price incremented, 
                    'the new value was append to old value
                    If txt.Text.Trim.Length = 0 OrElse (IsNumeric(txt.Text.Trim) AndAlso CDbl(txt.Text.Trim) <= 0) Then
                        ' Only Up on a zero price reaches here, since nonzero Up was handled
                        ' above. The zero is rewritten as "0.0000" in currency, "0.00" outside
                        ' commodities and on MCX or NCDEX, and "0" on other commodity exchanges.
                        If txt.Text.Trim.Length = 0 OrElse (IsNumeric(txt.Text.Trim) AndAlso CDbl(txt.Text.Trim) = 0) OrElse (IsNumeric(txt.Text.Trim) AndAlso CDbl(txt.Text.Trim) < 0 AndAlso (mobjOrderEntry.ContractInfo Is Nothing OrElse mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing OrElse mobjOrderEntry.ContractInfo.NegativeFlag <> "2")) Then
                            'The following changes are required to handle tickdirection for the token 631843(MCX-M.S. G&A Ext-08Dec2011)
                            If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                                txt.Text = "0.0000"
                            ElseIf mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) <> Constants.General.MKT_COMMODITIES_VALUE Then
                                txt.Text = "0.00"
                            Else
                                If mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NCDEX_VALUE Then
                                    txt.Text = "0.00"
                                Else
                                    txt.Text = "0"
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selecting all on focus makes the first typed digits replace the old quantity instead of
    ''' adding to it.
    ''' </summary>
    Private Sub txtVolume_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtVolume.GotFocus
        'Selecting all and unselecting all
        txtVolume.SelectAll()
    End Sub
    ''' <summary>
    ''' The disclosed volume box uses the same select-all rule, so typing replaces its previous
    ''' value.
    ''' </summary>
    Private Sub txtDisclosedVolume_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtDisclosedVolume.GotFocus
        'Selecting all and unselecting all
        txtDisclosedVolume.SelectAll()
    End Sub
#End Region
End Class
End Namespace
