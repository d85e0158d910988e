' Draws option sensitivity charts and a normal-distribution forecast of the underlying price on
' the option aid form. UpdateDeltaValueChartData fills an OptionCalculator from the strike,
' expiry, volatility and the MarketWatchHelper rates, then asks CalculatorUtils for call and put
' values of the greek picked by the radio buttons. Opening the expectation tab first seeds the
' volatility and targets from an implied volatility based on the form's mdblOptionPrice field,
' then runs btnExpCalculate_Click with Nothing as sender. That run gets densities and
' probabilities from Excel's NormDist, fills the standard-deviation and probability boxes, and
' binds three chart series. Each NumericUpDown and TrackBar pair mirrors the other through their
' ValueChanged events.
Imports GUI.MyTable
Imports System.Windows.Forms.DataVisualization.Charting
Imports GUI.ZedGraph
Imports MultiLegMW
Imports Infrastructure

Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

#Region " Delta Chart Data Update "
    ''' <summary>
    ''' Evaluates the chosen greek at seven spot prices from 6% below to 6% above the asset price,
    ''' in 2% steps. The spot prices go to both charts as X values, with call values on one chart
    ''' and put values on the other.
    ''' </summary>
    Private Sub UpdateDeltaValueChartData()

        Try
            ' Index bounds of 6 give seven slots, one per spot price.
            Dim intQtyArray(6) As Integer
            Dim dblBulOneArray(6) As Double
            Dim dblBulTwoArray(6) As Double
            Dim intAssetStart As Integer = -6
            Dim intAssetPrice As Integer = nudAssetPrice.Value
            Dim intBinomialQty As Integer
            Dim mobjOptionCalc As New OptionCalculator

            ' StrikePrice and TimeToExpiry take the raw text boxes. Text that can't be converted
            ' throws to the Catch at the end, which only logs, so both charts keep their old
            ' points.
            mobjOptionCalc.StrikePrice = txtStrikePrice.Text
            mobjOptionCalc.DividentYield = MarketWatchHelper.mintDividentRate
            mobjOptionCalc.IntrestRate = MarketWatchHelper.mintIntrestRate
            mobjOptionCalc.TimeToExpiry = txtExpDays.Text
            mobjOptionCalc.Volatility = Convert.ToDouble(nudVolatility.Value)

            For i = 0 To 6

                ' With an asset price of 250, pass 0 gives 250 + 250 × (-6/100) = 235, and the
                ' series runs 235, 240, 245, 250, 255, 260, 265. CInt rounds halves to even, so
                ' non-whole results are rounded.
                intBinomialQty = CInt(intAssetPrice + (intAssetPrice * ((intAssetStart) / 100)))

                intQtyArray(i) = intBinomialQty
                mobjOptionCalc.SpotPrice = intBinomialQty
                ' If no radio button is checked, both Y arrays stay at their default zeros and
                ' both charts draw a flat line at 0.
                If rdoDelta.Checked Then
                    dblBulOneArray(i) = CalculatorUtils.CallDelta(mobjOptionCalc)
                    dblBulTwoArray(i) = CalculatorUtils.PutDelta(mobjOptionCalc)
                ElseIf rdoGamma.Checked Then
                    dblBulOneArray(i) = CalculatorUtils.CallGamma(mobjOptionCalc)
                    dblBulTwoArray(i) = CalculatorUtils.PutGamma(mobjOptionCalc)
                ElseIf rdoVega.Checked Then
                    dblBulOneArray(i) = CalculatorUtils.CallVega(mobjOptionCalc)
                    dblBulTwoArray(i) = CalculatorUtils.PutVega(mobjOptionCalc)
                ElseIf rdoTheta.Checked Then
                    dblBulOneArray(i) = CalculatorUtils.CallTheta(mobjOptionCalc)
                    dblBulTwoArray(i) = CalculatorUtils.PutTheta(mobjOptionCalc)
                ElseIf rdoRho.Checked Then
                    dblBulOneArray(i) = CalculatorUtils.CallRho(mobjOptionCalc)
                    dblBulTwoArray(i) = CalculatorUtils.PutRho(mobjOptionCalc)
                End If

                intAssetStart = intAssetStart + 2
            Next
            ' The charts are bound only when both named series are found, so the call and put
            ' charts are always updated together.
            If crtCallDelta.Series.Item("seriesCallDelta") IsNot Nothing AndAlso crtPutDelta.Series.Item("seriesPutDelta") IsNot Nothing Then

                crtCallDelta.Series.Item("seriesCallDelta").Points.DataBindXY(intQtyArray, dblBulOneArray)
                crtPutDelta.Series.Item("seriesPutDelta").Points.DataBindXY(intQtyArray, dblBulTwoArray)
            End If

        Catch ex As Exception

            ' Failures are only logged, with message and stack trace. The user sees no dialog.
            Logger.WriteLog("Error While updateDeltaValueChartData : " & ex.Message)
            Logger.WriteLog("Error While UpdateDeltaValueChartData : " & ex.StackTrace)
        End Try

    End Sub
#End Region


#Region " Radio Button Event "
    ''' <summary>
    ''' Sets the two chart captions to match the checked greek, then may recompute the chart data.
    ''' </summary>
    Private Sub rdoDelta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    rdoDelta.CheckedChanged, rdoGamma.CheckedChanged, rdoVega.CheckedChanged, rdoTheta.CheckedChanged

        If rdoDelta.Checked Then
            lblChartCallDelta.Text = "Delta (Call)"
            lblChartPutDelta.Text = "Delta (Put)"

        ElseIf rdoGamma.Checked Then
            lblChartCallDelta.Text = "Gamma (Call)"
            lblChartPutDelta.Text = "Gamma (Put)"

        ElseIf rdoVega.Checked Then
            lblChartCallDelta.Text = "Vega (Call)"
            lblChartPutDelta.Text = "Vega (Put)"

        ElseIf rdoTheta.Checked Then
            lblChartCallDelta.Text = "Theta (Call)"
            lblChartPutDelta.Text = "Theta (Put)"

        ElseIf rdoRho.Checked Then
            lblChartCallDelta.Text = "Rho (Call)"
            lblChartPutDelta.Text = "Rho (Put)"

        End If
        ' Chart data is recomputed here only while IsLoaded is False. Otherwise only the captions
        ' change.
        If Not IsLoaded Then
            UpdateDeltaValueChartData()
        End If


    End Sub
#End Region

#Region "Expectation And DayToExpire TabControl Selection Changed Event "
    ''' <summary>
    ''' The expectation tab is found by comparing captions with TabPage3's text, not by object
    ''' identity.
    ''' </summary>
    Private Sub tbpMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbpMain.SelectedIndexChanged
        Try

            If tbpMain.SelectedTab IsNot Nothing AndAlso tbpMain.SelectedTab.Text = TabPage3.Text Then
                ' Target values must be seeded before the calculation below runs, because the
                ' calculation reads nudExpVolatility and both target boxes.
                SetTargetValueBasedOnNewStandardDeviation()

                ' IsManualChecked is True only while the matched tab is the selected one.
                ' Exceptions in this handler are swallowed without logging.
                IsManualChecked = True
                ' Nothing as sender marks this run, which skips invalid input without a message.
                btnExpCalculate_Click(Nothing, Nothing)

            Else
                IsManualChecked = False
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Get Divident First Click"

    Private Sub llblDivident_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblDivident.LinkClicked
        ' NSE contracts are looked up by Symbol, while ZALVITRO, NCDEX and MCX use Name. Other
        ' exchanges make no request.
        If ContractSelector1.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
            GetDividentYeild(ContractSelector1.CurrentContract.Name)
        ElseIf ContractSelector1.ExchangeId = Constants.General.EX_NSE_VALUE Then
            GetDividentYeild(ContractSelector1.CurrentContract.Symbol)
        ElseIf ContractSelector1.ExchangeId = Constants.General.EX_NCDEX_VALUE Then
            GetDividentYeild(ContractSelector1.CurrentContract.Name)
        ElseIf ContractSelector1.ExchangeId = Constants.General.EX_MCX_VALUE Then
            GetDividentYeild(ContractSelector1.CurrentContract.Name)
        End If

    End Sub
    ''' <summary>
    ''' Sends one key, "Symbol", with the trimmed contract identifier to the "GetDividentYield"
    ''' request. Field (0,0) of the first response record decides the outcome: a value above 0 is
    ''' treated as an error, and the dialog shows field (0,1). Zero or below is written to
    ''' nudDivRate as the dividend rate. Nothing here catches exceptions, so a Nothing symbol, a
    ''' non-numeric field or a rate outside nudDivRate's Minimum to Maximum throws up to the link
    ''' click handler.
    ''' </summary>
    Private Sub GetDividentYeild(ByVal pstrSymbol As String)
        Dim strKey(2) As String
        Dim strValue(2) As String
        Dim strResponse As String
        Dim objrecRecord As RecordSplitter.RecordHelper
        strKey(0) = "Symbol"
        strValue(0) = pstrSymbol.Trim()

        strResponse = GetDataFromServer("GetDividentYield", strKey, strValue, False, Nothing, False, "")

        objrecRecord = New RecordSplitter.RecordHelper(strResponse)
        If CInt(objrecRecord.getField(0, 0)) > 0 Then
            CommonDialog.MyMessage.Show(objrecRecord.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
        Else
            nudDivRate.Value = CDec(objrecRecord.getField(0, 0))
        End If


    End Sub
#End Region

#Region "Label Control Value Update"
    ''' <summary>
    ''' Colours a label by the direction of change, then shows the new value. MediumPurple means the
    ''' new value is lower and OrangeRed means it is higher. An equal value keeps the current
    ''' colour. An empty or non-numeric current text skips colouring and only sets the text. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub UpdateRuntimeLabelValue(ByRef pobjLabel As Label, ByVal pdecNewValue As Decimal)
        Try

            ' check the current value of the label with that of the new value
            If Not String.IsNullOrWhiteSpace(pobjLabel.Text) AndAlso IsNumeric(pobjLabel.Text) Then
                If CDec(pobjLabel.Text) > pdecNewValue Then
                    pobjLabel.ForeColor = Color.MediumPurple

                ElseIf CDec(pobjLabel.Text) < pdecNewValue Then
                    pobjLabel.ForeColor = Color.OrangeRed

                End If

            End If

            ' The check compares text, not numbers. A label showing "10.50" with a new value of
            ' 10.5 still gets rewritten to "10.5", while its colour stays because the values are
            ' equal.
            If pobjLabel.Text <> CStr(pdecNewValue) Then

                pobjLabel.Text = pdecNewValue
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Calulation of Expectation Probability"
    ''' <summary>
    ''' Models the future price as normal, with mean equal to the spot price and a standard
    ''' deviation scaled from volatility and days to expiry. It then fills seven bands from -3 to +3
    ''' SD, the probabilities of ending below the first target, above the second target or between
    ''' them, and three 41-point chart series.
    ''' </summary>
    Private Sub btnExpCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpCalculate.Click
        Dim mstrMyMessage As String = ""

        Dim mdblSpotPrice As Double
        Dim mdblStDeviation As Double
        Dim mdblFirstTarget As Double
        Dim mdblSecTarget As Double
        Dim mintStdOneLow As Integer = -4
        Dim mintStdOneUp As Integer = 4

        Dim marrColNormal(40) As Double
        Dim marrColXNormalDis(40) As Double
        Dim marrColYNormalDis(40) As Double
        Dim marrColXDownArea(40) As Double
        Dim marrColYDownArea(40) As Double
        Dim marrColXUpArea(40) As Double
        Dim marrColYUpArea(40) As Double
        ' The Excel application is created through COM interop at declaration, outside the Try
        ' blocks. If Excel can't be started, the exception leaves this method. Every NormDist
        ' value below goes through this instance.
        Dim mexcApp As New Microsoft.Office.Interop.Excel.Application
        Dim intArrayCount As Integer

        Try

            ' The checks run in order, and only the first failing field's message is kept.
            If nudExpPrice.Value <= 0 Then

                mstrMyMessage = "Invalid Price Enter Valid Price! "

            ElseIf nudExpVolatility.Value <= 0 Then
                mstrMyMessage = "Invalid volatility Enter Valid Price! "
            ElseIf nudExpFirstTarget.Value <= 0 Then
                mstrMyMessage = "Invalid FirstTarget Value Enter Valid Price! "
            ElseIf nudExpSecondTarget.Value <= 0 Then
                mstrMyMessage = "Invalid SecondTarget Value Enter Valid Price! "
            End If
            ' Invalid input is not calculated. The message is shown for the button's click, not for
            ' the run that opening the tab starts.
            If mstrMyMessage <> "" Then
                If sender IsNot Nothing Then CommonDialog.MyMessage.Show(mstrMyMessage, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Error)
                Exit Sub
            End If

            Try
                mdblSpotPrice = Convert.ToDouble(nudExpPrice.Value)
                ' SD = spot × vol/100 × √(days/365). With spot 100, volatility 20 and 365 days, SD
                ' = 100 × 0.2 × 1 = 20. Days text that can't be converted throws to the inner
                ' Catch, which swallows it silently and leaves all outputs unchanged.
                mdblStDeviation = mdblSpotPrice * Convert.ToDouble(nudExpVolatility.Value / 100) * Math.Sqrt(Convert.ToDouble(txtExpDayToExpire.Text) / 365)
                ' Zero days give an SD of 0, which Excel's NormDist rejects, so 1 is used instead.
                If mdblStDeviation = 0 Then
                    mdblStDeviation = 1
                End If
                mdblFirstTarget = Convert.ToDouble(nudExpFirstTarget.Value)
                mdblSecTarget = Convert.ToDouble(nudExpSecondTarget.Value)

                marrColNormal(0) = mintStdOneLow
                marrColXNormalDis(0) = marrColNormal(0) * mdblStDeviation + mdblSpotPrice
                ' With False as the last argument, NormDist returns the density (the curve
                ' height), not the cumulative probability.
                marrColYNormalDis(0) = mexcApp.WorksheetFunction.NormDist(marrColXNormalDis(0), mdblSpotPrice, mdblStDeviation, False)

                marrColXDownArea(0) = mintStdOneLow * mdblStDeviation + mdblSpotPrice
                marrColYDownArea(0) = mexcApp.WorksheetFunction.NormDist(marrColXDownArea(0), mdblSpotPrice, mdblStDeviation, False)

                marrColXUpArea(0) = mintStdOneUp * mdblStDeviation + mdblSpotPrice
                marrColYUpArea(0) = mexcApp.WorksheetFunction.NormDist(marrColXUpArea(0), mdblSpotPrice, mdblStDeviation, False)


                ' The bell curve takes steps of (4 - (-4))/40 = 0.2 SD. With spot 100 and SD 20,
                ' its X values run 20, 24, …, 180.
                For intArrayCount = 1 To marrColNormal.Length - 1
                    marrColNormal(intArrayCount) = ((mintStdOneUp - mintStdOneLow) / 40) + marrColNormal(intArrayCount - 1)
                    marrColXNormalDis(intArrayCount) = marrColNormal(intArrayCount) * mdblStDeviation + mdblSpotPrice
                    marrColYNormalDis(intArrayCount) = mexcApp.WorksheetFunction.NormDist(marrColXNormalDis(intArrayCount), mdblSpotPrice, mdblStDeviation, False)

                    ' The lower tail starts at spot - 4 SD and moves toward the first target in 40
                    ' equal steps measured from element 0. With a start of 20 and a target of 90,
                    ' the step is 1.75 and element 40 is exactly 90.
                    marrColXDownArea(intArrayCount) = ((mdblFirstTarget - marrColXDownArea(0)) / 40) + marrColXDownArea(intArrayCount - 1)
                    marrColYDownArea(intArrayCount) = mexcApp.WorksheetFunction.NormDist(marrColXDownArea(intArrayCount), mdblSpotPrice, mdblStDeviation, False)
                    ' The upper tail starts at spot + 4 SD and moves toward the second target. The
                    ' step is negative when the target lies below that start: 180 to 110 gives
                    ' -1.75 per step, ending at 110.
                    marrColXUpArea(intArrayCount) = marrColXUpArea(intArrayCount - 1) + ((mdblSecTarget - marrColXUpArea(0)) / 40)
                    marrColYUpArea(intArrayCount) = mexcApp.WorksheetFunction.NormDist(marrColXUpArea(intArrayCount), mdblSpotPrice, mdblStDeviation, False)
                Next

                'Set The Value fo Label
                Try

                    txtExpMinusThreeSD.Text = (-3 * mdblStDeviation + mdblSpotPrice).ToString("0.00")
                    txtExpMinusTwoSD.Text = (-2 * mdblStDeviation + mdblSpotPrice).ToString("0.00")
                    txtExpMinusOneSD.Text = (-1 * mdblStDeviation + mdblSpotPrice).ToString("0.00")
                    txtExpZeroSD.Text = (0 * mdblStDeviation + mdblSpotPrice).ToString("0.00")
                    txtExpOneSD.Text = (1 * mdblStDeviation + mdblSpotPrice).ToString("0.00")
                    txtExpTwoSD.Text = (2 * mdblStDeviation + mdblSpotPrice).ToString("0.00")
                    txtExpThreeSD.Text = (3 * mdblStDeviation + mdblSpotPrice).ToString("0.00")

                    lblExpProbLessthen.Text = "Probability : Price  < " & nudExpFirstTarget.Value.ToString("0.00")
                    ' With True, NormDist returns P(price < target). With spot 100, SD 20 and a
                    ' first target of 90, this is N(-0.5), shown as 30.85.
                    txtExpProbPriceLessThen.Text = (mexcApp.WorksheetFunction.NormDist(Convert.ToDouble(nudExpFirstTarget.Value), mdblSpotPrice, mdblStDeviation, True) * 100).ToString("0.00")

                    lblExpProbPriceGreterThen.Text = "Probability : Price  > " & nudExpSecondTarget.Value.ToString("0.00")
                    ' The upper tail is 1 - P(price ≤ second target). With a second target of 110
                    ' and the same inputs, this is also 30.85.
                    txtExpProbPriceGretarThen.Text = ((1 - mexcApp.WorksheetFunction.NormDist(Convert.ToDouble(nudExpSecondTarget.Value), mdblSpotPrice, mdblStDeviation, True)) * 100).ToString("0.00")

                    lblExpProbPriceBetween.Text = "Probability Price will be Between" & vbCrLf & "   " & _
                    nudExpFirstTarget.Value.ToString("0.00") & " And " & nudExpSecondTarget.Value.ToString("0.00")
                    ' The middle band is 100 minus both tails, so it works from the two-decimal
                    ' texts and carries their rounding. The example gives 100 - 61.70 = 38.30.
                    txtExpProbPriceBetween.Text = 100 - (Convert.ToDouble(txtExpProbPriceLessThen.Text) + Convert.ToDouble(txtExpProbPriceGretarThen.Text))
                Catch ex As Exception
                    Logger.WriteLog("Error While setTextBox Value : " & ex.Message)
                End Try

                'chart normal distribution
                ShowNormalDistributoinChart(marrColXNormalDis, marrColYNormalDis, marrColXDownArea, marrColYDownArea, marrColXUpArea, marrColYUpArea)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Set Target Value Closer To Expectation Values "
    ''' <summary>
    ''' Backs out an implied volatility from the form's mdblOptionPrice field and puts the targets
    ''' one SD either side of nudExpPrice. A single Catch covers every step, so a failed step
    ''' silently leaves all later controls unchanged.
    ''' </summary>
    Private Sub SetTargetValueBasedOnNewStandardDeviation()
        Try
            Dim mdblStDevition As Double
            Dim mdblActualVolatilityValue As Double
            Dim objOption As New OptionCalculator

            objOption.SpotPrice = Convert.ToDouble(nudAssetPrice.Value)
            objOption.StrikePrice = txtStrikePrice.Text
            objOption.DividentYield = MarketWatchHelper.mintDividentRate
            objOption.IntrestRate = MarketWatchHelper.mintIntrestRate
            objOption.TimeToExpiry = txtExpDays.Text

            ' Setting a NumericUpDown value outside its Minimum to Maximum throws, which skips the
            ' rest of this method.
            nudExpOptionPrice.Value = Convert.ToDecimal(mdblOptionPrice)
            objOption.ActualValue = mdblOptionPrice

            ' Any option type text containing an uppercase "C" is priced as a call. Every other
            ' value is priced as a put.
            If ContractSelector1.OptionType.Contains("C") Then 'Call Option
                mdblActualVolatilityValue = Convert.ToDouble(CalculatorUtils.CallVolatility(objOption))
            Else
                mdblActualVolatilityValue = Convert.ToDouble(CalculatorUtils.PutVolatility(objOption))
            End If

            ' This assignment raises nudExpVolatility.ValueChanged, which moves the matching track
            ' bar as well.
            nudExpVolatility.Value = Convert.ToDecimal(mdblActualVolatilityValue)

            ' Here the square root is taken of objOption.TimeToExpiry, which is set from
            ' txtExpDays. Unlike btnExpCalculate_Click, the value is not divided by 365.
            mdblStDevition = (nudExpPrice.Value * (mdblActualVolatilityValue / 100)) * Math.Sqrt(objOption.TimeToExpiry)

            nudExpFirstTarget.Value = Convert.ToDecimal(nudExpPrice.Value - mdblStDevition)
            nudExpSecondTarget.Value = Convert.ToDecimal(nudExpPrice.Value + mdblStDevition)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Targets one SD either side of nudExpOptionPrice, not the spot price. Days text is parsed
    ''' with Convert.ToInt32, so text like "30.5" throws, and the throw is swallowed. With an option
    ''' price of 50, volatility 20 and 365 days, SD = 10 and the targets become 40 and 60.
    ''' </summary>
    Private Sub SetTargetValueBasedOnVolChange()
        Try
            Dim mdblStd As Double = Convert.ToDouble(nudExpOptionPrice.Value * (nudExpVolatility.Value / 100)) * Math.Sqrt(Convert.ToInt32(txtExpDayToExpire.Text) / 365)

            nudExpFirstTarget.Value = Convert.ToDecimal(nudExpOptionPrice.Value - mdblStd)
            nudExpSecondTarget.Value = Convert.ToDecimal(nudExpOptionPrice.Value + mdblStd)

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Numeric updown and Track Bar change "
    ''' <summary>
    ''' Each NumericUpDown and TrackBar pair updates the other. The loop stops because ValueChanged
    ''' fires only on a real change. The track bar holds whole numbers (Convert.ToInt32 rounds
    ''' halves to even, so 12.5 gives 12), so it writes back only when moved to another whole
    ''' number, and a decimal such as 12.7 stays. A value outside the bar's range throws, and these
    ''' handlers do not catch it.
    ''' </summary>
    Private Sub nudExpPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpPrice.ValueChanged
        tkbExpPrice.Value = Convert.ToInt32(nudExpPrice.Value)
    End Sub

    Private Sub tkbExpPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpPrice.ValueChanged
        If tkbExpPrice.Value <> Convert.ToInt32(nudExpPrice.Value) Then nudExpPrice.Value = tkbExpPrice.Value
    End Sub
    Private Sub nudExpIntRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpIntRate.ValueChanged
        tkbExpIntRate.Value = Convert.ToInt32(nudExpIntRate.Value)
    End Sub

    Private Sub tkbExpIntRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpIntRate.ValueChanged
        If tkbExpIntRate.Value <> Convert.ToInt32(nudExpIntRate.Value) Then nudExpIntRate.Value = tkbExpIntRate.Value
    End Sub

    Private Sub nudExpDivident_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpDivident.ValueChanged
        tkbExpDivident.Value = Convert.ToInt32(nudExpDivident.Value)
    End Sub

    Private Sub tkbExpDivident_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpDivident.ValueChanged
        If tkbExpDivident.Value <> Convert.ToInt32(nudExpDivident.Value) Then nudExpDivident.Value = tkbExpDivident.Value
    End Sub

    Private Sub nudExpVolatility_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpVolatility.ValueChanged
        tkbExpVolatility.Value = Convert.ToInt32(nudExpVolatility.Value)
    End Sub

    Private Sub tkbExpVolatility_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpVolatility.ValueChanged
        If tkbExpVolatility.Value <> Convert.ToInt32(nudExpVolatility.Value) Then nudExpVolatility.Value = tkbExpVolatility.Value
    End Sub

    Private Sub nudExpFirstTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpFirstTarget.ValueChanged
        tkbExpFirstTarget.Value = Convert.ToInt32(nudExpFirstTarget.Value)
    End Sub

    Private Sub tkbExpFirstTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpFirstTarget.ValueChanged
        If tkbExpFirstTarget.Value <> Convert.ToInt32(nudExpFirstTarget.Value) Then nudExpFirstTarget.Value = tkbExpFirstTarget.Value
    End Sub

    Private Sub nudExpSecondTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpSecondTarget.ValueChanged
        tkbExpSecondTarget.Value = Convert.ToInt32(nudExpSecondTarget.Value)
    End Sub

    Private Sub tkbExpSecondTarget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpSecondTarget.ValueChanged
        If tkbExpSecondTarget.Value <> Convert.ToInt32(nudExpSecondTarget.Value) Then nudExpSecondTarget.Value = tkbExpSecondTarget.Value
    End Sub

    Private Sub nudExpOptionPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpOptionPrice.ValueChanged
        tkbExpOptionPrice.Value = Convert.ToInt32(nudExpOptionPrice.Value)
    End Sub

    Private Sub tkbExpOptionPrice_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpOptionPrice.ValueChanged
        If tkbExpOptionPrice.Value <> Convert.ToInt32(nudExpOptionPrice.Value) Then nudExpOptionPrice.Value = tkbExpOptionPrice.Value
    End Sub


    Private Sub nudExpOptionPriceGoal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExpOptionPriceGoal.ValueChanged
        tkbExpOptionPriceGoal.Value = Convert.ToInt32(nudExpOptionPriceGoal.Value)
    End Sub

    Private Sub tkbExpOptionPriceGoal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbExpOptionPriceGoal.ValueChanged
        If tkbExpOptionPriceGoal.Value <> Convert.ToInt32(nudExpOptionPriceGoal.Value) Then nudExpOptionPriceGoal.Value = tkbExpOptionPriceGoal.Value
    End Sub

#End Region
    ''' <summary>
    ''' Binds each of the three series separately by name, so one missing series does not stop the
    ''' others. The X and Y arrays passed in must have equal lengths; btnExpCalculate_Click passes
    ''' 41 points per series.
    ''' </summary>
    Private Sub ShowNormalDistributoinChart(ByVal xValues() As Double, ByVal yNDValues() As Double, _
                                            ByVal xDownArea() As Double, ByVal yDownArea() As Double, _
                                            ByVal xUpArea() As Double, ByVal yUpArea() As Double)
        Try

            If Not crtNormalDistribution.Series.Item("seriesNormalDistribution") Is Nothing Then
                ' DataBindXY takes its Y values as an array of IEnumerable, one per Y value of a
                ' point. Wrapping the Double array gives each point a single Y value.
                crtNormalDistribution.Series.Item("seriesNormalDistribution").Points.DataBindXY(xValues, New System.Collections.IEnumerable() {yNDValues})
            End If

            If Not crtNormalDistribution.Series.Item("seriesDownArea") Is Nothing Then
                crtNormalDistribution.Series.Item("seriesDownArea").Points.DataBindXY(xDownArea, New System.Collections.IEnumerable() {yDownArea})
            End If
            If Not crtNormalDistribution.Series.Item("seriesUpArea") Is Nothing Then
                crtNormalDistribution.Series.Item("seriesUpArea").Points.DataBindXY(xUpArea, New System.Collections.IEnumerable() {yUpArea})
            End If
        Catch ex As Exception
            Logger.WriteLog("Error While Load NormalDistribution : " & ex.Message)
            Logger.WriteLog("Error While Load NormalDistribution : " & ex.StackTrace)
        End Try

    End Sub
End Class
