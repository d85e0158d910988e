' Steps the futures order form's trigger price up or down by the contract's tick size when arrow
' keys are pressed in the price box. It then rounds and pads the result to the market's decimal
' format. The handler first makes sure mobjOrderEntry.ContractInfo matches the symbol in
' ctlContractSelector. When it does not, the handler reloads it through SetScriptInfoDetails,
' copying the selector fields first in bulk-order mode. It then derives a tick from
' ContractInfo.TickSize, scaled by market and exchange, applies a one-tick step or, with Ctrl, a
' four-tick step, and decides whether a zero or negative result is kept or reset before snapping
' and padding the text. Market and exchange ids are looked up through mobjBusinessLogic.EMS at
' every check, and any exception ends the handler with no message.
Imports OrderEntry.Enumerators
Imports Utilities
Imports Utilities.Utility
Imports OrderEntry.Base
Imports Infrastructure.Interfaces
Imports Infrastructure.Delegates
Imports Constants
Imports Models
Imports OrderEntry.DerivativesOrderEntry

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase : Implements IBuySellControl

#Region "Global Declarations"

#End Region

        ''' <summary>
        ''' Only Up and Down change the price. Other keys still go through the contract refresh and
        ''' the parse, but they leave the text alone apart from the Handled marking below. The box
        ''' text is both input and output: each stage rewrites it and the next stage re-parses it
        ''' with CDbl, so text that is not numeric makes that CDbl throw into the empty Catch.
        ''' </summary>
        Private Sub txtTriggerPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTriggerPrice.KeyDown

            Try
                ' Every stepping branch requires dblTickSize > 0, so a TickSize of zero or less
                ' turns arrow stepping off entirely.
                Dim dblTickSize As Double = 0
                Dim dblCurrentPrice As Double = 0
                Dim blnNegative As Boolean = False
                Dim blnNeedToDecrease As Boolean = False
                Dim blnNeedToIncrease As Boolean = False
                Dim strProductDescription As String = ""

                ' The sender is cast instead of naming txtTriggerPrice, so the body works on
                ' whatever TextBox raised the event. A sender that is not a TextBox throws into
                ' the Catch.
                Dim txtPriceTextBox As TextBox = CType(sender, TextBox)

                ' The cached ContractInfo is reused only when it exists and its symbol equals the
                ' selector's, ignoring case and outer spaces. Otherwise the Else branch rebuilds
                ' it.
                If Me.mobjOrderEntry.ContractInfo IsNot Nothing AndAlso Me.mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = Me.ctlContractSelector.Symbol.Trim.ToUpper Then
                    ' Spread contracts have the plus and minus keys marked as handled on both the
                    ' cached and the reloaded path.
                    If Me.mobjOrderEntry.ContractInfo.IsSpreadContract AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                        e.Handled = True
                    End If
                    ' Backspace is marked handled only on this cached path, not after a reload.
                    If e.KeyCode = Keys.Back Then
                        e.Handled = True
                    End If
                    If mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                        ' The raw TickSize is scaled by market. Currency divides by 10,000,000,
                        ' ZALVITRO/NSE commodities by 10,000, and everything else by 100. For example,
                        ' a TickSize of 5 outside those markets steps by 0.05.
                        dblTickSize = Double.Parse(Me.mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000
                        strProductDescription = Me.mobjOrderEntry.ContractInfo.InstrumentName
                        ' blnNeedToIncrease is set only here, for currency contracts on the cached
                        ' path, and never in the reload branch. It lets a price of exactly one
                        ' tick move on Ctrl+Down and keeps negative results instead of resetting
                        ' them.
                        blnNeedToIncrease = True
                    ElseIf ((mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE) OrElse (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE)) AndAlso mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                        dblTickSize = Double.Parse(Me.mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000
                    Else
                        dblTickSize = Double.Parse(Me.mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
                    End If

                Else

                    ' In bulk-order mode the selector's fields are copied into mobjOrderEntry
                    ' first, so SetScriptInfoDetails loads the contract now chosen. Token is set
                    ' to -1, and the volume resets to 1 only when the symbol changed.
                    If Me.mobjOrderEntry.UsedForBulkOrders() Then
                        mobjOrderEntry.InstrumentName = Me.ctlContractSelector.InstrumentName
                        mobjOrderEntry.Exchange = CType(Me.cboExchange, ComboBox).Text

                        If Not mobjOrderEntry.Symbol = ctlContractSelector.Symbol Then
                            txtVolume.Text = "1"
                        End If
                        mobjOrderEntry.Symbol = ctlContractSelector.Symbol
                        mobjOrderEntry.Token = -1
                        mobjOrderEntry.Market = ctlContractSelector.MarketId
                        mobjOrderEntry.ExpiryDate = ctlContractSelector.ExpiryDate
                        mobjOrderEntry.StrikePrice = ctlContractSelector.DisplayStrikePrice
                        mobjOrderEntry.OptionType = ctlContractSelector.OptionType
                    End If

                    ' If the reload finds no contract, the handler returns and the box text is not
                    ' touched.
                    Me.mobjOrderEntry.SetScriptInfoDetails()
                    If Me.mobjOrderEntry.ContractInfo Is Nothing Then
                        Exit Sub
                    End If

                    If Me.mobjOrderEntry.ContractInfo.IsSpreadContract AndAlso (e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add) Then
                        e.Handled = True
                    End If
                    ' Same market scaling as the cached path, but currency contracts here do not
                    ' set blnNeedToIncrease, so they get the floor and reset rules of other
                    ' markets.
                    If mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                        dblTickSize = Double.Parse(Me.mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000
                    ElseIf ((mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE) OrElse (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE)) AndAlso mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                        dblTickSize = Double.Parse(Me.mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000
                    Else
                        dblTickSize = Double.Parse(Me.mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
                    End If
                End If

                ' Empty text and a lone slash count as zero, so an arrow press starts stepping
                ' from 0. Any other text that is not numeric makes CDbl throw, and the Catch
                ' leaves the box as it was.
                If txtPriceTextBox.Text.Trim.Length = 0 OrElse txtPriceTextBox.Text.Trim = "/" Then
                    dblCurrentPrice = 0
                Else
                    dblCurrentPrice = CDbl(txtPriceTextBox.Text)
                End If

                If Not (Math.Abs(dblCurrentPrice) = dblCurrentPrice) Then
                    blnNegative = True
                End If

                '(+) [Volume Button Control]
                If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    ' A price of exactly one tick is left unchanged unless blnNeedToIncrease is
                    ' set.
                    If dblCurrentPrice <> dblTickSize OrElse blnNeedToIncrease Then
                        ' Symbols longer than six characters may reach zero or go below it.
                        ' Shorter ones move only if the result stays above zero, so 0.15 with a
                        ' 0.05 tick stays 0.15.
                        If ctlContractSelector.Symbol.Length > 6 Then
                            ' Assigning a Double to Text converts implicitly, so trailing zeros
                            ' are dropped until the padding step restores them.
                            txtPriceTextBox.Text = dblCurrentPrice - (dblTickSize * 4)
                        ElseIf dblCurrentPrice - (dblTickSize * 4) > 0 Then
                            txtPriceTextBox.Text = dblCurrentPrice - (dblTickSize * 4)
                        End If
                        blnNeedToDecrease = True
                    End If
                    ' Without blnNeedToIncrease, a negative result is replaced by one tick. For
                    ' example, 0.10 minus four 0.05 ticks gives -0.10, which becomes 0.05.
                    If Not blnNeedToIncrease AndAlso (CDbl(txtPriceTextBox.Text.Trim) < 0) Then
                        txtPriceTextBox.Text = dblTickSize
                    End If
                ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    ' Ctrl+Up adds four ticks with no upper bound. Setting blnNeedToDecrease lets
                    ' the tick-snapping and padding branches below run on the result.
                    txtPriceTextBox.Text = dblCurrentPrice + (dblTickSize * 4)
                    blnNeedToDecrease = True

                    ' {-} [Volume Button Control]

                ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                    ' To allow negative value entry for ZALVITRO currency derivative market
                    If mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_DERIVATIVE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso ctlContractSelector.Symbol.EndsWith("CFS", StringComparison.Ordinal) Then
                        ' For ZALVITRO derivative symbols ending in CFS, the price drops one tick
                        ' with no floor, but only for symbols longer than six characters.
                        ' blnNeedToDecrease stays false here, so the formatting falls to the later
                        ' two-decimal branch.
                        If ctlContractSelector.Symbol.Length > 6 Then
                            txtPriceTextBox.Text = CStr(dblCurrentPrice - (dblTickSize))
                        End If
                    Else
                        If dblCurrentPrice <> dblTickSize OrElse dblCurrentPrice = dblTickSize OrElse blnNeedToIncrease OrElse Me.mobjOrderEntry.ContractInfo.IsSpreadContract Then
                            ' Long symbols drop one tick freely. Shorter ones stop at zero unless
                            ' the contract's NegativeFlag is "2", which lets the value go
                            ' negative.
                            If ctlContractSelector.Symbol.Length > 6 Then
                                txtPriceTextBox.Text = dblCurrentPrice - (dblTickSize)
                                ' for Currency contracts - if strike(Spot) Price is 1100, 0 shd be allowed and Negative values shd be allowed
                            Else
                                If dblCurrentPrice - (dblTickSize) >= 0 Then
                                    txtPriceTextBox.Text = CStr(dblCurrentPrice - (dblTickSize))
                                ElseIf Not Me.mobjOrderEntry.ContractInfo Is Nothing AndAlso Not Me.mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing AndAlso Me.mobjOrderEntry.ContractInfo.NegativeFlag = "2" Then
                                    txtPriceTextBox.Text = dblCurrentPrice - (dblTickSize)
                                End If
                            End If
                            ' When the step leaves the box empty or at exactly zero on a contract
                            ' that is not a spread, zero is rewritten in the market's format.
                            ' Currency gets 0.0000; markets other than commodities, and MCX or
                            ' NCDEX commodities, get 0.00; other commodities get a bare 0.
                            If txtPriceTextBox.Text.Trim.Length = 0 OrElse (IsNumeric(txtPriceTextBox.Text.Trim) AndAlso CDbl(txtPriceTextBox.Text.Trim) = 0 AndAlso Not Me.mobjOrderEntry.ContractInfo.IsSpreadContract) Then
                                If (txtPriceTextBox.Text.Trim.Length = 0 OrElse (IsNumeric(txtPriceTextBox.Text.Trim) AndAlso CDbl(txtPriceTextBox.Text.Trim) = 0)) OrElse (IsNumeric(txtPriceTextBox.Text.Trim) AndAlso CDbl(txtPriceTextBox.Text.Trim) < 0 AndAlso Not (Not Me.mobjOrderEntry.ContractInfo Is Nothing AndAlso Not Me.mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing AndAlso Me.mobjOrderEntry.ContractInfo.NegativeFlag = "2")) Then
                                    If (mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
                                        txtPriceTextBox.Text = "0.0000"
                                    ElseIf (Not mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                                        txtPriceTextBox.Text = "0.00"
                                    ElseIf (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_NCDEX_VALUE) Then
                                        txtPriceTextBox.Text = "0.00"
                                    Else
                                        txtPriceTextBox.Text = "0"
                                    End If
                                End If
                            End If
                            blnNeedToDecrease = True
                        Else
                            If ((mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) AndAlso (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE)) Then
                                txtPriceTextBox.Text = CStr(dblCurrentPrice - (dblTickSize))
                                blnNeedToDecrease = True
                            End If
                        End If
                    End If
                    ' A negative result is reset to a formatted zero unless the currency flag is
                    ' set, the symbol is a ZALVITRO "CFS" derivative, the contract is a spread, or
                    ' NegativeFlag is "2".
                    If Not blnNeedToIncrease AndAlso (CDbl(txtPriceTextBox.Text.Trim) < 0) Then
                        If mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_DERIVATIVE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso ctlContractSelector.Symbol.EndsWith("CFS", StringComparison.Ordinal) Then
                        Else

                            If Not Me.mobjOrderEntry.ContractInfo.IsSpreadContract Then

                                If (txtPriceTextBox.Text.Trim.Length = 0 OrElse (IsNumeric(txtPriceTextBox.Text.Trim) AndAlso CDbl(txtPriceTextBox.Text.Trim) = 0)) OrElse Me.mobjOrderEntry.ContractInfo Is Nothing OrElse Me.mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing OrElse Me.mobjOrderEntry.ContractInfo.NegativeFlag <> "2" Then
                                    If (mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
                                        txtPriceTextBox.Text = "0.0000"
                                    ElseIf Not mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                                        txtPriceTextBox.Text = "0.00"
                                    ElseIf (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_NCDEX_VALUE) Then
                                        txtPriceTextBox.Text = "0.00"
                                    Else
                                        txtPriceTextBox.Text = "0"
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                    ' Plain Up adds one tick with no upper bound.
                    txtPriceTextBox.Text = dblCurrentPrice + (dblTickSize)
                    blnNeedToDecrease = True
                End If
                ' Rounding the prices to upper or lower based on UP or Down arrow.
                If Not String.IsNullOrWhiteSpace(txtPriceTextBox.Text) Then
                    ' Currency prices are snapped to the nearest multiple of the tick, with halves
                    ' rounded away from zero, then rounded to four places and padded to four
                    ' decimals. For example, a 0.0025 tick and 83.2512 give 33300.48 ticks, which
                    ' rounds to 33300 ticks or 83.25, shown as 83.2500.
                    If CDbl(txtPriceTextBox.Text.Trim) <> CDbl(0) AndAlso blnNeedToDecrease AndAlso (mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
                        txtPriceTextBox.Text = Math.Round(CDbl(Math.Round(CDbl(txtPriceTextBox.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize), 4)
                        ' The padding splits on a period, so it relies on the Double-to-String
                        ' conversion using a period as the decimal separator. Each check re-reads
                        ' the grown text, so only one pad takes effect.
                        If txtPriceTextBox.Text.IndexOf(".") > 0 Then
                            If txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 3 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + "0"
                            End If
                            If txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 2 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + "00"
                            End If
                            If txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 1 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + "000"
                            End If
                        Else
                            txtPriceTextBox.Text = txtPriceTextBox.Text & ".0000"
                        End If
                    ElseIf CDbl(txtPriceTextBox.Text.Trim) <> CDbl(0) AndAlso blnNeedToDecrease AndAlso ((mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE) OrElse (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE) AndAlso mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                        If txtPriceTextBox.Text.IndexOf(".") > 0 Then

                            ' Text that already has at least DecimalLocator decimals is left
                            ' alone. For example, 23.4 with DecimalLocator 3 becomes 23.400, while
                            ' 23.437 with DecimalLocator 2 stays as it is.
                            If txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 1 Then
                                If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + "0" ' Currently 23.4
                                ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + "00" ' Currently 23.4
                                ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + "000" ' Currently 23.4
                                End If
                            ElseIf txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 2 Then
                                If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + "0" ' Currently 23.43
                                ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + "00" ' Currently 23.43
                                End If
                            ElseIf txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 3 Then
                                If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + "0" ' Currently 23.437
                                End If
                            End If
                        Else
                            ' A whole number gains DecimalLocator zeros, so 24 with locator 2
                            ' becomes 24.00. A locator outside 1 to 4 leaves it bare.
                            If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".0"
                            ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".00"
                            ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".000"
                            ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".0000"
                            End If
                        End If

                    ElseIf ((e.KeyCode = Keys.Up) OrElse (e.KeyCode = Keys.Down)) AndAlso ((mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE) OrElse (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_NSE_VALUE)) AndAlso mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                        If CDbl(txtPriceTextBox.Text.Trim) <> CDbl(0) Then
                            txtPriceTextBox.Text = Math.Round(CDbl(Math.Round(CDbl(txtPriceTextBox.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize), 2)
                            If txtPriceTextBox.Text.IndexOf(".") > 0 Then
                                If txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 1 Then
                                    If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                        txtPriceTextBox.Text = txtPriceTextBox.Text + "0" ' Currently 23.4
                                    ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                        txtPriceTextBox.Text = txtPriceTextBox.Text + "00" ' Currently 23.4
                                    ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                        txtPriceTextBox.Text = txtPriceTextBox.Text + "000" ' Currently 23.4
                                    End If
                                ElseIf txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 2 Then
                                    If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                        txtPriceTextBox.Text = txtPriceTextBox.Text + "0" ' Currently 23.43
                                    ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                        txtPriceTextBox.Text = txtPriceTextBox.Text + "00" ' Currently 23.43
                                    End If
                                ElseIf txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 3 Then
                                    If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                        txtPriceTextBox.Text = txtPriceTextBox.Text + "0" ' Currently 23.437

                                    End If
                                End If
                            Else
                                If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + ".0"
                                ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + ".00"
                                ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + ".000"
                                ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                    txtPriceTextBox.Text = txtPriceTextBox.Text + ".0000"
                                End If
                            End If

                        ElseIf CDbl(txtPriceTextBox.Text.Trim) = CDbl(0) Then
                            If Me.mobjOrderEntry.ContractInfo.DecimalLocator = 1 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".0"
                            ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 2 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".00"
                            ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 3 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".000"
                            ElseIf Me.mobjOrderEntry.ContractInfo.DecimalLocator = 4 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + ".0000"
                            End If
                        End If
                    ElseIf CDbl(txtPriceTextBox.Text.Trim) <> CDbl(0) AndAlso ((e.KeyCode = Keys.Up) OrElse (e.KeyCode = Keys.Down)) Then
                        txtPriceTextBox.Text = Math.Round(CDbl(Math.Round(CDbl(txtPriceTextBox.Text) / dblTickSize, MidpointRounding.AwayFromZero) * dblTickSize), 2)
                        If txtPriceTextBox.Text.IndexOf(".") > 0 Then
                            If txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 1 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + "0"
                            End If
                            If txtPriceTextBox.Text.Trim.Split(CChar("."))(1).Length = 0 Then
                                txtPriceTextBox.Text = txtPriceTextBox.Text + "00"

                            End If
                        Else
                            txtPriceTextBox.Text = txtPriceTextBox.Text + ".00"
                        End If

                    ElseIf txtPriceTextBox.Text.Trim.Length = 0 OrElse (IsNumeric(txtPriceTextBox.Text.Trim) AndAlso CDbl(txtPriceTextBox.Text.Trim) <= 0) Then
                        If (e.KeyCode = Keys.Up) Then
                            If (txtPriceTextBox.Text.Trim.Length = 0 OrElse (IsNumeric(txtPriceTextBox.Text.Trim) AndAlso CDbl(txtPriceTextBox.Text.Trim) = 0)) OrElse Me.mobjOrderEntry.ContractInfo Is Nothing OrElse Me.mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing OrElse Me.mobjOrderEntry.ContractInfo.NegativeFlag <> "2" Then
                                If (mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE) Then
                                    txtPriceTextBox.Text = "0.0000"
                                ElseIf (Not mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                                    txtPriceTextBox.Text = "0.00"
                                ElseIf (mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange) = Constants.General.EX_NCDEX_VALUE) Then
                                    txtPriceTextBox.Text = "0.00"
                                Else
                                    txtPriceTextBox.Text = "0"
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

    End Class

End Namespace
