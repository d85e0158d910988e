' Computes a fair value and the Greeks for an option, for both a call and a put, from one set of
' inputs. The user picks a Black-Scholes or Cox-Rubinstein model, or infers volatility from an
' entered fair value. On load the form creates its pricing objects and may prefill inputs from the
' market watch's selected contract. Arrow keys in input boxes step values and press Calculate.
' btnCalculate_Click validates through ValidateParameters and CheckNumeric, reads inputs through
' the typed properties, runs the chosen model on separate call and put objects, then reads Greeks
' from the two BlackScholes objects and writes rounded results back through the properties.
Imports Utilities
Imports CommonDialog


Public Class frmCalculator
    ''' <summary>
    ''' Calls and puts use separate instances of each model, so each object keeps its own results.
    ''' After every calculation, the call Greeks are read from mobjBlackScholes and the put Greeks
    ''' from mobjBlackScholesForPut.
    ''' </summary>
    Private mobjBlackScholes, mobjBlackScholesForPut As BlackScholes
    Private mobjCoxRubinstein, mobjCoxRubinsteinForPut As CoxRubinstien
    Private mobjFutures As Futures
    Private mobjFormula As Formula
    ''' <summary>
    ''' Set at the start of btnCalculate_Click and cleared at its end. verifyAndCalculate checks it
    ''' and starts no calculation while it is set.
    ''' </summary>
    Private mblnCalculating As Boolean
    ''' <summary>
    ''' Step applied by Up/Down in the decimal input boxes, e.g. 2.5 becomes 2.75 on Up.
    ''' </summary>
    Private Const DECIMALINCREMENT_FACTOR As Double = 0.25
    ''' <summary>
    ''' Step applied by Up/Down in the whole-number boxes (days to expiry and steps).
    ''' </summary>
    Private Const INTINCREMENT_FACTOR As Int16 = 1

    Private Sub frmCalculator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjBlackScholes = New BlackScholes
        mobjBlackScholesForPut = New BlackScholes
        mobjCoxRubinstein = New CoxRubinstien
        mobjCoxRubinsteinForPut = New CoxRubinstien
        mobjFormula = New Formula

        ' Only the five decimal boxes get the shared numeric key filter. Days and steps are
        ' instead cleared by NumericTextBox_KeyUp when their text is not numeric.
        AddHandler txtUnderlyingPrice1.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtStrikePrice1.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtInterestRate1.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDividendYield1.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtVolatality1.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        Me.Label4.BackColor = Me.BackColor
        ' Runs after the pricing objects exist, so a prefilled contract can be priced at once.
        Call FetchInitalDataForContractFromMW()
    End Sub

    ''' <summary>
    ''' Prefills underlying price, strike and days to expiry, but only when the active market watch
    ''' has exactly one current key and that key resolves to an instrument whose name starts with
    ''' "OPT" in any case. Any exception is swallowed, so a bad key simply leaves the inputs as they
    ''' were.
    ''' </summary>
    Private Sub FetchInitalDataForContractFromMW()
        Try
            If gfrmActiveMarketWatch IsNot Nothing Then
                Dim strKeys() As String = gfrmActiveMarketWatch.MarketWatchHelper.getCurrentKeys()
                If strKeys.Length = 1 Then
                    ' The key is split on '^' into symbol, series and strike. Too few parts, or a
                    ' series or strike that Integer.Parse rejects, throws into the empty Catch.
                    Dim strQuote() As String = strKeys(0).Split("^"c)
                    Dim strSymbol As String = strQuote(0)
                    Dim strSeries As String = strQuote(1)
                    Dim strStrikePrice As String = strQuote(2)
                    Dim objScrips As Utilities.ContractBase
                    ' The contract is looked up through gobjUtilitySQLScript when either ZALRORO
                    ' flag is set, and otherwise through the business logic's script details.
                    If gblnZALROROSelf OrElse gblnZALROROAll Then
                        objScrips = gobjUtilitySQLScript.GetScript(Integer.Parse(strSeries), strSymbol, Integer.Parse(strStrikePrice))
                    Else
                        objScrips = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(strSeries), strSymbol, Integer.Parse(strStrikePrice))
                    End If
                    If objScrips IsNot Nothing Then
                        If objScrips.InstrumentName.ToUpper.StartsWith("OPT") Then
                            txtUnderlyingPrice1.Text = gfrmActiveMarketWatch.GetArbitragLTP(0, strKeys(0))
                            ' The stored strike is scaled by 0.01, e.g. 3000 is shown as 30.
                            txtStrikePrice1.Text = objScrips.StrikePrice * 0.01
                            ' TimeSpan.Days drops the fraction, so an expiry 10.7 days ahead shows
                            ' 10. An expiry already passed gives zero or a negative count.
                            txtMaturityDays1.Text = (Convert.ToDateTime(objScrips.DisplayExpiryDate) - Date.Now).Days
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Up adds 0.25 to the box, treating empty as 0, and reformats to four decimals with a leading
    ''' zero, e.g. 0.5 becomes 0.7500. It then presses Calculate. For the volatility box it presses
    ''' Calculate only when the new value is at least 1, the lower bound ValidateParameters sets on
    ''' volatility: 0.75 to 1.00 calculates, 0.5 to 0.75 does not.
    ''' </summary>
    Private Sub DecimalTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnderlyingPrice1.KeyDown, txtStrikePrice1.KeyDown, txtInterestRate1.KeyDown, txtDividendYield1.KeyDown, txtVolatality1.KeyDown
        Dim dblValue As Double = 0.0
        If e.KeyCode = Keys.Up Then
            If CType(sender, GUI.cmpTextbox).Text.Trim.Length = 0 Then
                dblValue = 0.0
            Else
                dblValue = CType(CType(sender, GUI.cmpTextbox).Text.Trim, Double)
            End If
            CType(sender, GUI.cmpTextbox).Text = FormatNumber(dblValue + DECIMALINCREMENT_FACTOR, 4, TriState.True)
            If CType(sender, GUI.cmpTextbox).Name = "txtVolatality1" Then
                If dblValue + DECIMALINCREMENT_FACTOR >= 1 Then
                    btnCalculate.PerformClick()
                End If
            Else : btnCalculate.PerformClick()
            End If
        ElseIf e.KeyCode = Keys.Down Then
            ' Down does nothing on an empty box.
            If CType(sender, GUI.cmpTextbox).Text.Trim.Length = 0 Then
                Exit Sub
            End If
            dblValue = CType(CType(sender, GUI.cmpTextbox).Text.Trim, Double)
            ' A zero value is left untouched, and Math.Max keeps results from going below 0, e.g.
            ' 0.1 becomes 0.0000.
            If dblValue <> 0.0 Then CType(sender, GUI.cmpTextbox).Text = FormatNumber(Math.Max(dblValue - DECIMALINCREMENT_FACTOR, 0.0), 4, TriState.True)
            If CType(sender, GUI.cmpTextbox).Name = "txtVolatality1" Then
                ' The same at-least-1 rule as Up, measured on the stepped value: 1.25 going down
                ' to 1.00 still calculates.
                If dblValue - DECIMALINCREMENT_FACTOR >= 1 Then
                    btnCalculate.PerformClick()
                End If
            Else : btnCalculate.PerformClick()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after every key release in the days and steps boxes, so any non-numeric text is wiped
    ''' at once.
    ''' </summary>
    Private Sub NumericTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaturityDays1.KeyUp, txtSteps1.KeyUp
        If Not IsNumeric(CType(sender, GUI.cmpTextbox).Text.Trim) Then
            CType(sender, GUI.cmpTextbox).Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Up and Down step whole-number boxes by 1 and always press Calculate afterwards. An empty box
    ''' counts as 0 on Up, giving 1.
    ''' </summary>
    Private Sub NumericTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaturityDays1.KeyDown, txtSteps1.KeyDown
        Dim intValue As Int16 = 0
        If e.KeyCode = Keys.Up Then
            If CType(sender, GUI.cmpTextbox).Text.Trim.Length = 0 Then
                intValue = 0
            Else
                ' The text is parsed as Int32 but held in an Int16, so only values within the
                ' Int16 range can be stepped.
                intValue = CType(CType(sender, GUI.cmpTextbox).Text.Trim, Int32)
            End If
            CType(sender, GUI.cmpTextbox).Text = CStr(CType(intValue + INTINCREMENT_FACTOR, Int16))
            btnCalculate.PerformClick()
        ElseIf e.KeyCode = Keys.Down Then
            If CType(sender, GUI.cmpTextbox).Text.Trim.Length = 0 Then
                Exit Sub
            End If
            intValue = CType(CType(sender, GUI.cmpTextbox).Text.Trim, Int32)
            ' Zero is not decremented, but Calculate is still pressed.
            If intValue <> 0 Then CType(sender, GUI.cmpTextbox).Text = CStr(CType(intValue - INTINCREMENT_FACTOR, Int16))
            btnCalculate.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Validates, then prices both a call and a put with identical inputs using the selected model,
    ''' in one of two modes. Forward mode uses the entered volatility to produce a price. Implied
    ''' mode uses the entered fair value to produce a volatility. The method ends by filling every
    ''' output box from the call and put objects.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        mblnCalculating = True
        Dim dblContractValueCall As Double
        Dim intDaysToExpiry, intDaysToExpiryForPut As Long
        Dim strMessage As String
        Dim dblDeltaCall, dblDeltaPut, dblVolatlity, dblGammaCall, dblGammaPut As Double
        Dim dblVegaCall, dbLVegaPut, dblRhoCall, dblRhoPut, dblStrikePrice As Double
        Dim dblDividendYield, dblDividendYieldForPut As Double
        Dim dblThetaCall, dblThetaPut As Double
        Dim dblInterestRate, dblInterestRateForPuts As Double
        Dim dblUnderlyingPrice, dblUnderlyingPriceForPut, dblStrikePricePut, dblVolatilityPuts As Double
        Dim intNumberOfSteps, intNumberOfStepsForPut As Integer
        Dim dblContractValueCallForImpliedVaolatality As Double
        ' On failure the message already names the field and focus has moved to it, so only the
        ' warning is shown here.
        strMessage = ValidateParameters()

        If Not strMessage.Equals("Success") Then
            MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Each input is read into separate call and put variables, so each pricer gets its own
        ' arguments even though the values are the same.
        dblUnderlyingPrice = Me.UnderlyingPrice
        dblUnderlyingPriceForPut = Me.UnderlyingPrice
        dblStrikePrice = Me.StrikePrice
        dblStrikePricePut = Me.StrikePrice
        dblInterestRate = Me.RiskFreeInterest
        dblInterestRateForPuts = Me.RiskFreeInterest
        dblVolatlity = Me.Volatility
        dblVolatilityPuts = Me.Volatility
        dblDividendYield = Me.DividendYield
        dblDividendYieldForPut = Me.DividendYield
        intDaysToExpiry = CType(Me.DaysToExpiry, Int64)
        intDaysToExpiryForPut = CType(Me.DaysToExpiry, Int64)
        ' Black-Scholes takes days and percentage rates and volatility unchanged. Compare the Cox
        ' branch below, which converts them to years and fractions.
        If optBlackScholes.Checked Then
            If Not Me.ImplyVolatility Then
                ' Only the call price is shown later. The put result is kept in
                ' dblContractValueCallForImpliedVaolatality and not displayed. The Greeks read
                ' after the branch come from whatever each BlackScholes object last computed.
                dblContractValueCall = mobjBlackScholes.CalculateOptionPrice("Call", getSelectedOptionType(), _
                                        dblUnderlyingPrice, dblStrikePrice, intDaysToExpiry, dblInterestRate, dblDividendYield, dblVolatlity)
                dblContractValueCallForImpliedVaolatality = mobjBlackScholesForPut.CalculateOptionPrice("Put", getSelectedOptionType(), _
                                        dblUnderlyingPriceForPut, dblStrikePricePut, intDaysToExpiryForPut, dblInterestRateForPuts, dblDividendYieldForPut, dblVolatilityPuts)
            Else
                ' The one entered fair value is the target price for both the call and the put
                ' volatility searches.
                dblContractValueCall = Me.ContractFairValue
                dblContractValueCallForImpliedVaolatality = Me.ContractFairValue
                ' A downward search runs first. A result of 0.0 means it failed, and only then is
                ' the upward search tried. Both models share the COX_ROSS delta and iteration
                ' constants.
                dblVolatlity = mobjBlackScholes.CalculateImpliedVolatalityDown("Call", getSelectedOptionType(), _
                                         dblUnderlyingPrice, dblStrikePrice, intDaysToExpiry, dblInterestRate, dblDividendYield, dblContractValueCall, _
                                         COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS)
                dblVolatilityPuts = mobjBlackScholesForPut.CalculateImpliedVolatalityDown("Put", getSelectedOptionType(), _
                                       dblUnderlyingPriceForPut, dblStrikePricePut, intDaysToExpiryForPut, dblInterestRateForPuts, dblDividendYieldForPut, dblContractValueCallForImpliedVaolatality, _
                                       COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS)
                If dblVolatlity = 0.0 Then
                    dblVolatlity = mobjBlackScholes.CalculateImpliedVolatalityUp("Call", getSelectedOptionType(), _
                                             dblUnderlyingPrice, dblStrikePrice, intDaysToExpiry, dblInterestRate, dblDividendYield, dblContractValueCall, _
                                             COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS)
                End If
                ' If both directions return 0.0 for the call, the calculation stops without
                ' touching any output.
                If dblVolatlity = 0.0 Then
                    MyMessage.Show("Cannot calculate Volatility for Contract Type Call", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                If dblVolatilityPuts = 0.0 Then
                    dblVolatilityPuts = mobjBlackScholesForPut.CalculateImpliedVolatalityUp("Put", getSelectedOptionType(), _
                                        dblUnderlyingPriceForPut, dblStrikePricePut, intDaysToExpiryForPut, dblInterestRateForPuts, dblDividendYieldForPut, dblContractValueCallForImpliedVaolatality, _
                                        COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS)
                End If
                If dblVolatilityPuts = 0.0 Then
                    MyMessage.Show("Cannot calculate Volatility for Contract Type Put", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
        Else
            ' Steps are used only by Cox-Rubinstein. ValidateParameters has already required 1 to
            ' 999 of them.
            intNumberOfSteps = CType(Me.NumberOfSteps, Int32)
            intNumberOfStepsForPut = CType(Me.NumberOfSteps, Int32)
            If Not Me.ImplyVolatility Then
                ' VB's / always yields Double, so time is a fraction of a year and rates are
                ' fractions. For example, 45 days becomes 0.1233 years and 30% volatility becomes
                ' 0.30.
                dblContractValueCall = mobjCoxRubinstein.CalculateOptionsPrice("Call", getSelectedOptionType(), _
                                        dblUnderlyingPrice, dblStrikePrice, intDaysToExpiry / 365, dblInterestRate / 100, _
                                        dblDividendYield / 100, dblVolatlity / 100, intNumberOfSteps)
                dblContractValueCallForImpliedVaolatality = mobjCoxRubinsteinForPut.CalculateOptionsPrice("Put", _
                                        getSelectedOptionType(), dblUnderlyingPriceForPut, dblStrikePricePut, intDaysToExpiryForPut / 365, _
                                        dblInterestRateForPuts / 100, dblDividendYieldForPut / 100, _
                                        dblVolatilityPuts / 100, intNumberOfStepsForPut)
            Else
                dblContractValueCall = Me.ContractFairValue
                dblContractValueCallForImpliedVaolatality = Me.ContractFairValue
                ' Same down-then-up fallback as the Black-Scholes branch, with 0.0 meaning no
                ' result.
                dblVolatlity = mobjCoxRubinstein.CalculateImpliedVolatalityDown("Call", getSelectedOptionType(), _
                          dblUnderlyingPrice, dblStrikePrice, intDaysToExpiry / 365, dblInterestRate / 100, _
                           dblDividendYield / 100, dblContractValueCall, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS, intNumberOfSteps)
                dblVolatilityPuts = mobjCoxRubinsteinForPut.CalculateImpliedVolatalityDown("Put", getSelectedOptionType(), _
                          dblUnderlyingPriceForPut, dblStrikePricePut, intDaysToExpiryForPut / 365, dblInterestRateForPuts / 100, _
                           dblDividendYieldForPut / 100, dblContractValueCallForImpliedVaolatality, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS, intNumberOfStepsForPut)
                If dblVolatlity = 0.0 Then
                    dblVolatlity = mobjCoxRubinstein.CalculateImpliedVolatalityUp("Call", getSelectedOptionType(), _
                         dblUnderlyingPrice, dblStrikePrice, intDaysToExpiry / 365, dblInterestRate / 100, _
                          dblDividendYield / 100, dblContractValueCall, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS, intNumberOfSteps)
                End If
                If dblVolatlity = 0.0 Then
                    MyMessage.Show("Cannot calculate Volatility for contract type call", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' The Cox volatility comes back as a fraction and is scaled to a percentage, e.g.
                ' 0.3 becomes 30. This matches the displayed value and the Black-Scholes Greek
                ' call below.
                dblVolatlity *= 100
                If dblVolatilityPuts = 0.0 Then
                    dblVolatilityPuts = mobjCoxRubinsteinForPut.CalculateImpliedVolatalityUp("Put", getSelectedOptionType(), _
                          dblUnderlyingPriceForPut, dblStrikePricePut, intDaysToExpiryForPut / 365, dblInterestRateForPuts / 100, _
                           dblDividendYieldForPut / 100, dblContractValueCallForImpliedVaolatality, COX_ROSS_IMPL_VOLATALITY_DELTA, COX_ROSS_IMPL_VOLATALITY_ITERATIONS, intNumberOfStepsForPut)
                End If
                If dblVolatilityPuts = 0.0 Then
                    MyMessage.Show("Cannot calculate Volatility for contract type Put", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                dblVolatilityPuts *= 100
            End If
            ' Cox-Rubinstein supplies only prices and implied volatility. Greeks are always
            ' computed by Black-Scholes using days and percentage inputs, like its own branch.
            mobjBlackScholes.CalculateGreeks("Call", getSelectedOptionType(), dblUnderlyingPrice, dblStrikePrice, intDaysToExpiry, dblInterestRate, dblDividendYield, dblVolatlity, -1, -1)
            mobjBlackScholesForPut.CalculateGreeks("Put", getSelectedOptionType(), dblUnderlyingPriceForPut, dblStrikePricePut, intDaysToExpiryForPut, dblInterestRateForPuts, dblDividendYieldForPut, dblVolatilityPuts, -1, -1)
        End If
        dblDeltaCall = mobjBlackScholes.GetDelta
        dblThetaCall = mobjBlackScholes.GetTheta
        dblVegaCall = mobjBlackScholes.GetVega
        dblGammaCall = mobjBlackScholes.GetGamma
        dblRhoCall = mobjBlackScholes.GetRho
        dblDeltaPut = mobjBlackScholesForPut.GetDelta
        dblThetaPut = mobjBlackScholesForPut.GetTheta
        dbLVegaPut = mobjBlackScholesForPut.GetVega
        dblGammaPut = mobjBlackScholesForPut.GetGamma
        dblRhoPut = mobjBlackScholesForPut.GetRho
        ' Prices and Greeks are rounded to four decimals and volatility to two. Only the call's
        ' fair value and volatility are displayed. The ContractFairValue setter drops a value that
        ' fails its range check.
        Me.ContractFairValue = Formula.RoundOff(dblContractValueCall, 4)
        Me.Volatility = Formula.RoundOff(dblVolatlity, 2)
        Me.Delta = Formula.RoundOff(dblDeltaCall, 4)
        Me.Theta = Formula.RoundOff(dblThetaCall, 4)
        Me.Gamma = Formula.RoundOff(dblGammaCall, 4)
        Me.Vega = Formula.RoundOff(dblVegaCall, 4)
        Me.Rho = Formula.RoundOff(dblRhoCall, 4)
        Me.DeltaPut = Formula.RoundOff(dblDeltaPut, 4)
        Me.ThetaPut = Formula.RoundOff(dblThetaPut, 4)
        Me.GammaPut = Formula.RoundOff(dblGammaPut, 4)
        Me.VegaPut = Formula.RoundOff(dbLVegaPut, 4)
        Me.RhoPut = Formula.RoundOff(dblRhoPut, 4)
        ' Cleared so later value changes can trigger a recalculation again.
        mblnCalculating = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Inputs are reset to 0 and outputs emptied. Every model and option-type choice is unchecked,
    ''' so Method and OptionType read -1 and validation asks for a method before the next
    ''' calculation.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtContractFairValue.Clear()
        txtUnderlyingPrice1.Text = 0
        txtStrikePrice1.Text = 0
        txtMaturityDays1.Text = 0
        txtInterestRate1.Text = 0
        txtDividendYield1.Text = 0
        txtVolatality1.Text = 0
        txtSteps1.Text = 0
        txtDelta.Clear()
        txtGamma.Clear()
        txtTheta.Clear()
        txtVega.Clear()
        txtRho.Clear()
        txtDeltaPut.Clear()
        txtGammaPut.Clear()
        txtThetaput.Clear()
        txtVegaPut.Clear()
        txtRhoPut.Clear()
        optBlackScholes.Checked = False
        optCox.Checked = False
        optEuropean.Checked = False
        optAmerican.Checked = False
        chkImpliedVolatality.Checked = False
    End Sub
    ''' <summary>
    ''' Runs whenever the Black-Scholes choice toggles, checked or unchecked, without testing
    ''' Checked. It disables the American choice and the steps box, which only Cox-Rubinstein uses.
    ''' </summary>
    Private Sub optScholes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBlackScholes.CheckedChanged
        optAmerican.Enabled = False
        txtSteps1.Enabled = False
    End Sub

    ''' <summary>
    ''' Also runs on both checking and unchecking of the Cox choice, and re-enables American and the
    ''' steps box.
    ''' </summary>
    Private Sub optCox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCox.CheckedChanged
        Me.optAmerican.Enabled = True
        Me.txtSteps1.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns "Success" or a message fragment meant to follow a field name. Empty text fails
    ''' unless pblnNullable is set, in which case it passes with no further checks. Trailing zeros
    ''' after the decimal point are ignored when counting decimals, so "1.2500" with a limit of 2
    ''' passes while "1.255" fails.
    ''' </summary>
    Public Shared Function CheckNumeric(ByVal pstrValue As String, ByVal pdblMaxValue As Double, ByVal pdblMinValue As Double, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
        Dim strReturnMessage As String
        Dim strDecimalPart As String
        Dim strValue As String
        Dim strTemp As String
        Dim intCounter As Integer

        strReturnMessage = "Success"
        pstrValue = pstrValue.Trim
        If pstrValue.Length = 0 Then
            If pblnNullable = False Then
                strReturnMessage = " cannot be blank."
            End If
        End If

        If strReturnMessage = "Success" And pstrValue.Length > 0 Then
            If Not IsNumeric(pstrValue) Then
                strReturnMessage = ": Please enter a valid numeric value."
            Else
                'check decimal values
                If pstrValue.IndexOf(".") >= 0 Then
                    strDecimalPart = pstrValue.Substring(pstrValue.IndexOf(".") + 1)
                    strTemp = strDecimalPart
                    ' Walks back from the last decimal digit, cutting each trailing "0" until a
                    ' non-zero digit appears.
                    For intCounter = strDecimalPart.Length - 1 To 0 Step -1
                        If strDecimalPart.Substring(intCounter, 1) = "0" Then
                            strTemp = strTemp.Substring(0, intCounter)
                        Else
                            Exit For
                        End If
                    Next
                    If strTemp.Length > pintNumberOfDecimals Then
                        strReturnMessage = " number of maximum decimal digits cannot exceed " & pintNumberOfDecimals
                    End If
                End If
            End If
        End If

        If strReturnMessage = "Success" And pstrValue.Length > 0 Then
            ' The string is compared with the Double bounds by VB's implicit numeric conversion.
            ' Both bounds are inclusive, so 0 passes a minimum of 0.
            strValue = CStr(Convert.ToDouble(pstrValue))
            If Not (strValue >= pdblMinValue And strValue <= pdblMaxValue) Then
                strReturnMessage = " must be less than " & pdblMaxValue & " and greater than " & pdblMinValue
            End If
        End If
        Return strReturnMessage
    End Function

    ''' <summary>
    ''' The setter allows blank text but silently ignores values outside 0 to 99999.99 or with more
    ''' than four significant decimals.
    ''' </summary>
    Public Property ContractFairValue() As String
        Get
            Return txtContractFairValue.Text
        End Get
        Set(ByVal strValue As String)
            If CheckNumeric(strValue, 99999.99, 0.0, 4, True).Equals("Success") Then
                txtContractFairValue.Text = strValue
            End If
        End Set
    End Property
    ''' <summary>
    ''' This and the following input getters convert the box text directly, so they expect text that
    ''' has already passed ValidateParameters.
    ''' </summary>
    Public Property UnderlyingPrice() As Decimal
        Get
            Return CType(txtUnderlyingPrice1.Text, Decimal)
        End Get
        Set(ByVal decValue As Decimal)
            txtUnderlyingPrice1.Text = CStr(decValue)
        End Set
    End Property
    Public Property StrikePrice() As Decimal
        Get
            Return CType(txtStrikePrice1.Text, Decimal)
        End Get
        Set(ByVal decValue As Decimal)
            txtStrikePrice1.Text = CStr(decValue)
        End Set
    End Property
    Public Property DaysToExpiry() As Decimal
        Get
            Return CType(txtMaturityDays1.Text, Decimal)
        End Get
        Set(ByVal decValue As Decimal)
            txtMaturityDays1.Text = CStr(decValue)
        End Set
    End Property
    Public Property RiskFreeInterest() As Decimal
        Get
            Return CType(txtInterestRate1.Text, Decimal)
        End Get
        Set(ByVal decValue As Decimal)
            txtInterestRate1.Text = CStr(decValue)
        End Set
    End Property
    Public Property DividendYield() As Decimal
        Get
            Return CType(txtDividendYield1.Text, Decimal)
        End Get
        Set(ByVal decValue As Decimal)
            txtDividendYield1.Text = CStr(decValue)
        End Set
    End Property
    Public Property Volatility() As Decimal
        Get
            Return CType(txtVolatality1.Text, Decimal)
        End Get
        Set(ByVal decValue As Decimal)
            txtVolatality1.Text = CStr(decValue)
        End Set
    End Property
    Public Property NumberOfSteps() As Decimal
        Get
            Return CType(txtSteps1.Text, Decimal)
        End Get
        Set(ByVal decValue As Decimal)
            txtSteps1.Text = CStr(decValue)
        End Set
    End Property
    ''' <summary>
    ''' Returns -1 when neither model is chosen, which ValidateParameters reports as a missing
    ''' method. Setting any other value unchecks both choices.
    ''' </summary>
    Public Property Method() As Integer
        Get
            If optBlackScholes.Checked Then
                Return BLACK_SCHOLES
            ElseIf optCox.Checked Then
                Return COX_ROSS
            Else
                Return -1
            End If
        End Get
        Set(ByVal enumValue As Integer)
            optBlackScholes.Checked = (enumValue = BLACK_SCHOLES)
            optCox.Checked = (enumValue = COX_ROSS)
        End Set
    End Property
    ''' <summary>
    ''' Returns -1 when neither option type is chosen. Cox validation requires a choice, and
    ''' Black-Scholes validation forces European.
    ''' </summary>
    Public Property OptionType() As Integer
        Get
            If optEuropean.Checked Then
                Return EURPOEAN
            ElseIf optAmerican.Checked Then
                Return AMERICAN
            Else
                Return -1
            End If
        End Get
        Set(ByVal enumValue As Integer)
            optEuropean.Checked = (enumValue = EURPOEAN)
            optAmerican.Checked = (enumValue = AMERICAN)
        End Set
    End Property
    Public Property ImplyVolatility() As Boolean
        Get
            Return chkImpliedVolatality.Checked
        End Get
        Set(ByVal blnValue As Boolean)
            chkImpliedVolatality.Checked = blnValue
        End Set
    End Property

    ''' <summary>
    ''' The output properties below are plain text pass-throughs. btnCalculate_Click passes them
    ''' rounded Doubles, which VB converts to String.
    ''' </summary>
    Public Property Delta() As String
        Get
            Return txtDelta.Text
        End Get
        Set(ByVal strValue As String)
            txtDelta.Text = strValue
        End Set
    End Property
    Public Property Gamma() As String
        Get
            Return txtGamma.Text
        End Get
        Set(ByVal strValue As String)
            txtGamma.Text = strValue
        End Set
    End Property
    Public Property Theta() As String
        Get
            Return txtTheta.Text
        End Get
        Set(ByVal strValue As String)
            txtTheta.Text = strValue
        End Set
    End Property
    Public Property Vega() As String
        Get
            Return txtVega.Text
        End Get
        Set(ByVal strValue As String)
            txtVega.Text = strValue
        End Set
    End Property
    Public Property Rho() As String
        Get
            Return txtRho.Text
        End Get
        Set(ByVal strValue As String)
            txtRho.Text = strValue
        End Set
    End Property
    Public Property DeltaPut() As String
        Get
            Return txtDeltaPut.Text
        End Get
        Set(ByVal strValue As String)
            txtDeltaPut.Text = strValue
        End Set
    End Property
    Public Property GammaPut() As String
        Get
            Return txtGammaPut.Text
        End Get
        Set(ByVal strValue As String)
            txtGammaPut.Text = strValue
        End Set
    End Property
    Public Property ThetaPut() As String
        Get
            Return txtThetaput.Text
        End Get
        Set(ByVal strValue As String)
            txtThetaput.Text = strValue
        End Set
    End Property
    Public Property VegaPut() As String
        Get
            Return txtVegaPut.Text
        End Get
        Set(ByVal strValue As String)
            txtVegaPut.Text = strValue
        End Set
    End Property
    Public Property RhoPut() As String
        Get
            Return txtRhoPut.Text
        End Get
        Set(ByVal strValue As String)
            txtRhoPut.Text = strValue
        End Set
    End Property

    ''' <summary>
    ''' Anything other than a checked Black-Scholes, including no choice at all, counts as
    ''' Cox-Rubinstein.
    ''' </summary>
    Public Function getSelectedCalculationModel() As Integer
        If optBlackScholes.Checked Then
            Return BLACK_SCHOLES
        Else
            Return COX_ROSS
        End If
    End Function

    ''' <summary>
    ''' European is returned unless American is checked, so with neither selected every pricer
    ''' receives EURPOEAN.
    ''' </summary>
    Public Function getSelectedOptionType() As Integer
        If optAmerican.Checked Then
            Return AMERICAN
        Else
            Return EURPOEAN
        End If
    End Function

    ''' <summary>
    ''' Enables the option-related groups and inputs. The steps box stays enabled only when
    ''' Black-Scholes is not selected.
    ''' </summary>
    Private Sub EnableForOptions()
        Me.grpOptionType.Enabled = True
        Me.grpCalculationModel.Enabled = True
        Me.txtSteps1.Enabled = True
        Me.chkImpliedVolatality.Enabled = True
        Me.txtStrikePrice1.Enabled = True
        Me.txtVolatality1.Enabled = True
        If Me.optBlackScholes.Checked Then
            Me.txtSteps1.Enabled = False
        Else
            Me.txtSteps1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first failure, focusing that box and
    ''' returning "&lt;field&gt; &lt;message&gt;". It returns "Success" when every check passes. The
    ''' required ranges are: prices 0 to 99999.99 with four decimals, rates 0 to 999.99, and days 0
    ''' to 999 whole.
    ''' </summary>
    Private Function ValidateParameters() As String
        Dim strReturnMessage As String
        Dim intOptionType As Integer
        Dim strMethod As String

        strReturnMessage = CheckNumeric(Me.txtUnderlyingPrice1.Text, 99999.99, 0.0, 4)
        If Not strReturnMessage.Equals("Success") Then
            Me.txtUnderlyingPrice1.Focus()
            Return "Underlying Price " & strReturnMessage
        End If
        strReturnMessage = CheckNumeric(Me.txtInterestRate1.Text, 999.99, 0.0, 4)
        If Not strReturnMessage.Equals("Success") Then
            Me.txtInterestRate1.Focus()
            Return "Risk Free Interest Rate " & strReturnMessage
        End If
        strReturnMessage = CheckNumeric(Me.txtDividendYield1.Text, 999.99, 0.0, 4)
        If Not strReturnMessage.Equals("Success") Then
            Me.txtDividendYield1.Focus()
            Return "Dividend Yield " & strReturnMessage
        End If
        strReturnMessage = CheckNumeric(Me.txtMaturityDays1.Text, 999, 0.0, 0)
        If Not strReturnMessage.Equals("Success") Then
            Me.txtMaturityDays1.Focus()
            Return "Days to Expiry " & strReturnMessage
        End If
        strReturnMessage = CheckNumeric(Me.txtStrikePrice1.Text, 99999.99, 0.0, 4)
        If Not strReturnMessage.Equals("Success") Then
            Me.txtStrikePrice1.Focus()
            Return "Strike Price " & strReturnMessage
        End If
        ' Method is converted to a string and back to a number. A negative value means no model
        ' was chosen.
        strMethod = CType(Method, String)
        If CDbl(strMethod) < 0 Then
            Me.optBlackScholes.Focus()
            Return "Please select the method to use to compute the Options Price"
        End If

        ' Implied mode checks the fair value, up to 999999, instead of volatility. Forward mode
        ' requires a volatility of 1 to 999.99.
        If chkImpliedVolatality.Checked Then
            strReturnMessage = CheckNumeric(Me.txtContractFairValue.Text, 999999, 0.0, 4)
            If Not strReturnMessage.Equals("Success") Then
                Me.txtContractFairValue.Focus()
                Return "Contract Fair Price " & strReturnMessage
            End If
        Else
            strReturnMessage = CheckNumeric(Me.txtVolatality1.Text, 999.99, 1.0, 4)
            If Not strReturnMessage.Equals("Success") Then
                Me.txtVolatality1.Focus()
                Return "Volatility " & strReturnMessage
            End If
        End If
        ' Cox-Rubinstein also needs an option type and 1 to 999 whole steps.
        If CDbl(strMethod) = COX_ROSS Then
            intOptionType = OptionType
            If intOptionType < 0 Then
                Return "Please select an Option Type to Process"
            End If
            strReturnMessage = CheckNumeric(Me.txtSteps1.Text, 999, 1.0, 0)
            If Not strReturnMessage.Equals("Success") Then
                Me.txtSteps1.Focus()
                Return "Number of steps " & strReturnMessage
            End If
        Else
            ' Black-Scholes validation has a side effect: it checks European and unchecks
            ' American.
            OptionType = EURPOEAN
        End If
        Return strReturnMessage
    End Function

    ''' <summary>
    ''' Loads a fixed sample input set: 29 underlying, 30 strike, 45 days, 5 interest, 2.5 dividend,
    ''' 30 volatility, 60 steps. It neither chooses a model nor calculates.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtDividendYield1.Text = "2.5"
        txtInterestRate1.Text = "5"
        txtMaturityDays1.Text = "45"
        txtSteps1.Text = "60"
        Me.txtStrikePrice1.Text = "30"
        Me.txtUnderlyingPrice1.Text = "29"
        Me.txtVolatality1.Text = "30"
    End Sub

    Private Sub cmbContractType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Each ValueChanged handler here forwards to verifyAndCalculate.
    ''' </summary>
    Private Sub txtSteps_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call verifyAndCalculate()
    End Sub

    Private Sub txtVolatality_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call verifyAndCalculate()
    End Sub

    Private Sub txtDividendYield_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call verifyAndCalculate()
    End Sub

    Private Sub txtInterestRate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call verifyAndCalculate()
    End Sub

    Private Sub txtMaturityDays_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call verifyAndCalculate()
    End Sub

    Private Sub txtUnderlyingPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call verifyAndCalculate()
    End Sub

    Private Sub txtStrikePrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call verifyAndCalculate()
    End Sub

    ''' <summary>
    ''' Presses Calculate only when no calculation is running and validation passes, so no warning
    ''' is shown on failure. ValidateParameters can still move focus, or force European under
    ''' Black-Scholes, as a side effect.
    ''' </summary>
    Private Sub verifyAndCalculate()
        Dim strMessage As String

        If Not mblnCalculating Then
            strMessage = ValidateParameters()
            If strMessage.Equals("Success") Then
                Me.btnCalculate.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form. Keys typed in child controls reach this handler only when the form's
    ''' KeyPreview is on.
    ''' </summary>
    Private Sub frmCalculator_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call Me.Close()
        End If
    End Sub

End Class
