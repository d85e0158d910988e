' Computes option fair values, implied volatility and Greeks for the contract shown on the form,
' and keeps its input boxes, trackbars and charts in step. setExchangeMarket takes a contract key
' split on '^' and moves the broadcast subscription from the previous token to the new one. It
' also subscribes the related equity or futures script, then fills the contract selector,
' expiry-day and strike boxes and caps the price fields at the last listed strike. The Calculate
' button clears the outputs, prices with the entered volatility and plots fair value against spot
' at seven points from -6% to +6%. The Manual/RealTime radios decide whether the rate inputs are
' editable and where CalculateOutPutValuesAndDisplay takes rates from, while Stock/Futures decide
' which underlying script is subscribed. With Option Strict off, Decimal box values flow into
' Double and Integer members by implicit conversion.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Utilities
Imports Constants
Imports MultiLegMW
Imports Infrastructure

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

#Region "UserDefine Function"

    ''' <summary>
    ''' Fills the fair value and Greek boxes for both call and put from one volatility. When
    ''' pblnIsVolbase is False, pdblActualPrice is taken as the option's market price and the
    ''' implied volatility is solved from it, using the call or put formula by
    ''' ContractSelector1.OptionType. When True, the price is ignored and the volatility box is used
    ''' as it stands. Any exception stops the update at that point and leaves later boxes unchanged.
    ''' </summary>
    Private Sub CalculateOutPutValuesAndDisplay(ByVal pdblActualPrice As Double, Optional ByVal pblnIsVolbase As Boolean = False)

        Try

            Dim lobjCalculator As New OptionCalculator()

            lobjCalculator.SpotPrice = nudAssetPrice.Value
            lobjCalculator.StrikePrice = CDbl(txtStrikePrice.Text)

            ' Manual mode uses the rate and dividend boxes; RealTime uses the shared
            ' MarketWatchHelper values.
            If rdoManual.Checked Then
                lobjCalculator.IntrestRate = nudIntRate.Value
                lobjCalculator.DividentYield = nudDivRate.Value
            Else
                lobjCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
                lobjCalculator.DividentYield = MarketWatchHelper.mintDividentRate
            End If

            ' Days to expiry are recomputed here from the selector's expiry date rather than read
            ' from txtExpDays.
            lobjCalculator.TimeToExpiry = CalculatorUtils.CalculateDay(ContractSelector1.ExpiryDate)

            If pblnIsVolbase = False Then
                lobjCalculator.ActualValue = pdblActualPrice
                If ContractSelector1.OptionType.Contains("C") = True Then
                    ' Writing the solved volatility into the box also moves its trackbar through
                    ' the mirroring handler, and a value outside the box's Minimum..Maximum throws
                    ' into the Catch before anything is shown.
                    nudVolatility.Value = CalculatorUtils.CallVolatility(lobjCalculator)
                Else
                    nudVolatility.Value = CalculatorUtils.PutVolatility(lobjCalculator)
                End If
            End If

            ' Read back from the box so the Greeks use exactly the value the user now sees,
            ' whichever branch ran.
            lobjCalculator.Volatility = nudVolatility.Value

            ' Prices are shown to two decimals and Greeks to four.
            UpdateRuntimeLabelValue(txtCallFairValue, CalculatorUtils.CallPrice(lobjCalculator).ToString("0.00"))
            UpdateRuntimeLabelValue(txtPutFairValue, CalculatorUtils.PutPrice(lobjCalculator).ToString("0.00"))

            UpdateRuntimeLabelValue(txtCallDelta, CalculatorUtils.CallDelta(lobjCalculator).ToString("0.0000"))
            UpdateRuntimeLabelValue(txtPutDelta, CalculatorUtils.PutDelta(lobjCalculator).ToString("0.0000"))

            UpdateRuntimeLabelValue(txtCallGamma, CalculatorUtils.CallGamma(lobjCalculator).ToString("0.0000"))
            UpdateRuntimeLabelValue(txtPutGamma, CalculatorUtils.PutGamma(lobjCalculator).ToString("0.0000"))

            UpdateRuntimeLabelValue(txtCallVega, CalculatorUtils.CallVega(lobjCalculator).ToString("0.0000"))
            UpdateRuntimeLabelValue(txtPutVega, CalculatorUtils.PutVega(lobjCalculator).ToString("0.0000"))

            UpdateRuntimeLabelValue(txtCallTheta, CalculatorUtils.CallTheta(lobjCalculator).ToString("0.0000"))
            UpdateRuntimeLabelValue(txtPutTheta, CalculatorUtils.PutTheta(lobjCalculator).ToString("0.0000"))

            UpdateRuntimeLabelValue(txtCallRho, CalculatorUtils.CallRho(lobjCalculator).ToString("0.0000"))
            UpdateRuntimeLabelValue(txtPutRho, CalculatorUtils.PutRho(lobjCalculator).ToString("0.0000"))

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Solves one implied volatility from the bid price and another from the ask, then reprices
    ''' call and put at each. Each label therefore reads "bid / ask", for example "12.40 / 12.95".
    ''' Rates always come from MarketWatchHelper here, whatever the Manual setting, and time to
    ''' expiry is parsed from txtExpDays, so that box must already hold a number.
    ''' </summary>
    Private Sub CalculateAskBidPriceAndDisplay(ByVal pdblBidlPrice As Double, ByVal pdblAsklPrice As Double)
        Try

            Dim lobjCalculator As New OptionCalculator()
            Dim ldblBidVolatility As Double
            Dim ldblAskVolatility As Double

            lobjCalculator.SpotPrice = nudAssetPrice.Value
            lobjCalculator.StrikePrice = CDbl(txtStrikePrice.Text)
            lobjCalculator.DividentYield = MarketWatchHelper.mintDividentRate
            lobjCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
            lobjCalculator.TimeToExpiry = CDbl(txtExpDays.Text)
            lobjCalculator.ActualValue = pdblBidlPrice

            ldblBidVolatility = 0
            If ContractSelector1.OptionType.Contains("C") = True Then
                ldblBidVolatility = CalculatorUtils.CallVolatility(lobjCalculator)
            Else
                ldblBidVolatility = CalculatorUtils.PutVolatility(lobjCalculator)
            End If

            lobjCalculator.Volatility = ldblBidVolatility

            ' The bid half and separator are written first; the ask half is appended below once
            ' the second volatility is known.
            lblDispCallBidAsk.Text = CalculatorUtils.CallPrice(lobjCalculator).ToString("0.00") & " / "
            lblDispPutBidAsk.Text = CalculatorUtils.PutPrice(lobjCalculator).ToString("0.00") & " / "

            ' The same calculator is reused, so only the target price changes between the two
            ' solves.
            lobjCalculator.ActualValue = pdblAsklPrice

            ldblAskVolatility = 0
            If ContractSelector1.OptionType.Contains("C") = True Then
                ldblAskVolatility = CalculatorUtils.CallVolatility(lobjCalculator)
            Else
                ldblAskVolatility = CalculatorUtils.PutVolatility(lobjCalculator)
            End If

            lobjCalculator.Volatility = ldblAskVolatility
            lblDispCallBidAsk.Text += CalculatorUtils.CallPrice(lobjCalculator).ToString("0.00")
            lblDispPutBidAsk.Text += CalculatorUtils.PutPrice(lobjCalculator).ToString("0.00")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets every output to zero text, with the bid/ask labels keeping their "x / y" layout.
    ''' </summary>
    Private Sub ClearOutputValue()
        lblDispCallBidAsk.Text = "0 / 0"
        lblDispPutBidAsk.Text = "0 / 0"

        txtCallFairValue.Text = "0.00"
        txtPutFairValue.Text = "0.00"

        txtCallDelta.Text = "0.00"
        txtPutDelta.Text = "0.00"

        txtCallGamma.Text = "0.00"
        txtPutGamma.Text = "0.00"

        txtCallVega.Text = "0.00"
        txtPutVega.Text = "0.00"

        txtCallTheta.Text = "0.00"
        txtPutTheta.Text = "0.00"

        txtCallRho.Text = "0.00"
        txtPutRho.Text = "0.00"
    End Sub


#End Region

#Region "NUMERIC UP DOWN VALUE CHANGE"
    ''' <summary>
    ''' Each numeric box and its trackbar mirror each other. The loop stops because assigning an
    ''' equal value raises no ValueChanged. The trackbar holds the box's value rounded, so it writes
    ''' back only when moved to another whole number, and a fraction such as 23.47 stays.
    ''' </summary>
    Private Sub nudIntRate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudIntRate.ValueChanged
        tkbIntRate.Value = nudIntRate.Value
    End Sub
    Private Sub tkbIntRate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbIntRate.ValueChanged
        If tkbIntRate.Value <> CInt(nudIntRate.Value) Then nudIntRate.Value = tkbIntRate.Value
    End Sub

    Private Sub nudDivRate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDivRate.ValueChanged
        tkbDivRate.Value = nudDivRate.Value
    End Sub
    Private Sub tkbDivRate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbDivRate.ValueChanged
        If tkbDivRate.Value <> CInt(nudDivRate.Value) Then nudDivRate.Value = tkbDivRate.Value
    End Sub

    Private Sub nudAssetPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAssetPrice.ValueChanged
        tkbAssetPrice.Value = nudAssetPrice.Value
    End Sub
    Private Sub tkbAssetPrice_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbAssetPrice.ValueChanged
        If tkbAssetPrice.Value <> CInt(nudAssetPrice.Value) Then nudAssetPrice.Value = tkbAssetPrice.Value
    End Sub

    Private Sub nudVolatility_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudVolatility.ValueChanged
        tkbVolatility.Value = nudVolatility.Value
    End Sub

    Private Sub tbkVolatility_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbVolatility.ValueChanged
        If tkbVolatility.Value <> CInt(nudVolatility.Value) Then nudVolatility.Value = tkbVolatility.Value
    End Sub


#End Region

    ''' <summary>
    ''' pstrKey is expected as Id^ExchangeId^MarketId, the same layout SendOpenBCastForEQFAOScript
    ''' builds; a key with fewer than three parts throws and is logged. A blank key changes nothing
    ''' but still moves focus to the exchange box.
    ''' </summary>
    Public Sub setExchangeMarket(ByVal pstrKey As String, ByVal pobjContract As ContractBase)

        Try
            If pstrKey.Trim.Length > 0 Then
                mobjContract = pobjContract
                Dim larrSplit() As String
                larrSplit = pstrKey.Split("^"c)
                cboExchange.SelectedItem = gobjUtilityEMS.GetExchangeString(larrSplit(1))
                cboMarket.SelectedItem = gobjUtilityEMS.GetMarketString(larrSplit(2))
                ' The old token must be closed while CurrentTokenString still holds it; after the
                ' overwrite below, the old subscription could no longer be addressed.
                Me.SendOpenBCastMessage(False, CurrentTokenString)
                SendOpenBCastForEQFAOScript(pobjContract)
                CurrentTokenString = pstrKey
                Me.SendOpenBCastMessage(True, pstrKey)
                DisplayContractValue(pobjContract)
            End If

            cboExchange.Focus()
        Catch ex As Exception
            Logger.WriteLog("Error While setExchangeMarket : " & ex.Message)
            Logger.WriteLog("Error While setExchangeMarket : " & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Subscribes the underlying of the option, either the equity script in Stock mode or the
    ''' matching futures script otherwise. Each branch closes its previously stored token before
    ''' opening the new one. If the lookup finds nothing, the old subscription is closed and the
    ''' stored token string keeps its old value. A Nothing contract does nothing.
    ''' </summary>
    Private Sub SendOpenBCastForEQFAOScript(ByVal pobjContract As ContractBase)
        Dim lobjSecurity As SecurityBase
        Dim lstrSeries As String
        Dim lstrSymbol As String
        Dim lobjInstrument As ContractBase
        Try
            If pobjContract IsNot Nothing Then
                If rdoStock.Checked Then
                    ' SYMBOL and SERIES are read through GetValue with empty defaults; an empty
                    ' series falls back to "EQ".
                    lstrSymbol = GetValue("SYMBOL", "")
                    lstrSeries = GetValue("SERIES", "")
                    If String.IsNullOrEmpty(lstrSeries) Then
                        lstrSeries = "EQ"
                    End If
                    ' ZALVITRO scripts are looked up by contract name; other exchanges by symbol.
                    If pobjContract.ExchangeId = General.EX_ZALVITRO_VALUE Then
                        lobjSecurity = gobjUtilityScript.GetScript(pobjContract.ExchangeId, General.MKT_EQUITY_VALUE, pobjContract.Name, lstrSeries)
                    Else
                        lobjSecurity = gobjUtilityScript.GetScript(pobjContract.ExchangeId, General.MKT_EQUITY_VALUE, pobjContract.Symbol, lstrSeries)
                    End If
                    Me.SendOpenBCastMessage(False, CurrentEQTokenString)
                    If (lobjSecurity IsNot Nothing) Then
                        CurrentEQTokenString = lobjSecurity.Id & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
                        Me.SendOpenBCastMessage(True, CurrentEQTokenString)
                    End If
                Else
                    ' The futures script is found by turning the option's instrument name into the
                    ' futures one through a plain text replace (e.g. "OPTX" becomes "FUTX"), with
                    ' the same expiry.
                    If pobjContract.ExchangeId = General.EX_ZALVITRO_VALUE Then
                        lobjInstrument = gobjUtilityScript.GetScript(pobjContract.ExchangeId, General.MKT_DERIVATIVE_VALUE, pobjContract.Name.ToString(), pobjContract.InstrumentName.Replace("OPT", "FUT").ToString(), pobjContract.ExpiryDate.ToString(), "", "XX", True)
                    Else
                        lobjInstrument = gobjUtilityScript.GetScript(pobjContract.ExchangeId, General.MKT_DERIVATIVE_VALUE, pobjContract.Symbol, pobjContract.InstrumentName.Replace("OPT", "FUT").ToString(), pobjContract.ExpiryDate.ToString(), "", "XX")
                    End If
                    Me.SendOpenBCastMessage(False, CurrentFAOTokenString)
                    If (lobjInstrument IsNot Nothing) Then
                        CurrentFAOTokenString = lobjInstrument.Id & "^" & lobjInstrument.ExchangeId & "^" & lobjInstrument.MarketId
                        Me.SendOpenBCastMessage(True, CurrentFAOTokenString)
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Erorr While SendOpenBCastForEQFAOScript : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the contract into ContractSelector1 and mirrors days-to-expiry and strike into both
    ''' the calculator boxes and the expiry-tab boxes. It then sizes the price controls from the
    ''' strike list. OptionType is set after the strike so that later calculations read the option
    ''' type from this contract.
    ''' </summary>
    Private Sub DisplayContractValue(ByVal pobjContract As ContractBase)

        Try
            ContractSelector1.SetExchangeMarket(pobjContract.ExchangeId, pobjContract.MarketId, "")
            ContractSelector1.InstrumentName = pobjContract.InstrumentName
            ContractSelector1.Symbol = pobjContract.Symbol
            ContractSelector1.ExpiryDate = pobjContract.DisplayExpiryDate
            ContractSelector1.DisplayStrikePrice = pobjContract.DisplayStrikePrice.ToString()

            ' Expiry days are only refreshed when the selector has an expiry date; otherwise the
            ' previous text stays.
            If ContractSelector1.ExpiryDate Is Nothing = False Then
                txtExpDays.Text = CalculatorUtils.CalculateDay(ContractSelector1.ExpiryDate)
                txtExpDayToExpire.Text = txtExpDays.Text
            End If

            txtStrikePrice.Text = ContractSelector1.DisplayStrikePrice.ToString()
            txtExpStrikePrice.Text = txtStrikePrice.Text

            ContractSelector1.OptionType = pobjContract.OptionType

            Dim arrMaxStrike() As String
            ' ZALVITRO strikes are looked up by contract name with the trailing flag set, matching
            ' the script lookups elsewhere in this form.
            If ContractSelector1.ExchangeId = General.EX_ZALVITRO_VALUE Then
                arrMaxStrike = gobjUtilityScript.GetStrikePrices(pobjContract.ExchangeId, pobjContract.Name, pobjContract.InstrumentName, pobjContract.ExpiryDate, pobjContract.MarketId, True)
            Else
                arrMaxStrike = gobjUtilityScript.GetStrikePrices(pobjContract.ExchangeId, pobjContract.Symbol, pobjContract.InstrumentName, pobjContract.ExpiryDate, pobjContract.MarketId, False)
            End If

            ' The last entry of the returned list is used as the cap. CLng rounds a fractional
            ' strike to the nearest even integer on .5, e.g. "2450.5" gives 2450. An empty list
            ' leaves the maxima unchanged.
            If arrMaxStrike.Length > 0 Then
                SetMaxValuesForThePriceFields(CLng(arrMaxStrike(arrMaxStrike.Length - 1)))
            End If

        Catch ex As Exception

            Logger.WriteLog("Error While Setting ContractSeletor Value : " & ex.Message)
            Logger.WriteLog("Error While Setting ContractSeletor Value : " & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Gives six box/trackbar pairs the same maximum, with CInt because trackbars hold Integer
    ''' values. A current value above the new maximum is pulled down to it, which fires the
    ''' mirroring ValueChanged handlers.
    ''' </summary>
    Private Sub SetMaxValuesForThePriceFields(ByVal plngMaxStrikePrice As Long)
        plngMaxStrikePrice = plngMaxStrikePrice
        nudAssetPrice.Maximum = plngMaxStrikePrice
        tkbAssetPrice.Maximum = CInt(plngMaxStrikePrice)
        nudExpPrice.Maximum = plngMaxStrikePrice
        tkbExpPrice.Maximum = CInt(plngMaxStrikePrice)
        nudExpFirstTarget.Maximum = plngMaxStrikePrice
        tkbExpFirstTarget.Maximum = CInt(plngMaxStrikePrice)
        nudExpSecondTarget.Maximum = plngMaxStrikePrice
        tkbExpSecondTarget.Maximum = CInt(plngMaxStrikePrice)
        nudExpOptionPrice.Maximum = plngMaxStrikePrice
        tkbExpOptionPrice.Maximum = CInt(plngMaxStrikePrice)
        nudExpOptionPriceGoal.Maximum = plngMaxStrikePrice
        tkbExpOptionPriceGoal.Maximum = CInt(plngMaxStrikePrice)
    End Sub

    ''' <summary>
    ''' The four rate and price inputs and the Calculate button are locked or unlocked together.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal IsEnable As Boolean)
        nudAssetPrice.Enabled = IsEnable
        tkbAssetPrice.Enabled = IsEnable

        nudIntRate.Enabled = IsEnable
        tkbIntRate.Enabled = IsEnable

        nudDivRate.Enabled = IsEnable
        tkbDivRate.Enabled = IsEnable

        nudVolatility.Enabled = IsEnable
        tkbVolatility.Enabled = IsEnable

        btnCalulate.Enabled = IsEnable
    End Sub

    ''' <summary>
    ''' Bound to both radios, so each switch fires it twice. Because it reads rdoRealTime rather
    ''' than the sender, both calls reach the same state, recorded in IsManualChecked.
    ''' </summary>
    Private Sub rdoRealTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoManual.CheckedChanged, rdoRealTime.CheckedChanged
        If rdoRealTime.Checked() Then
            EnableDisableControl(False)
            IsManualChecked = False
        Else
            EnableDisableControl(True)
            IsManualChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Requires non-empty strike and expiry-day text before calculating. Either one empty gives the
    ''' same message and no calculation.
    ''' </summary>
    Private Sub btnCalulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalulate.Click
        Dim lstrVal As String = ""

        If txtStrikePrice.Text <> "" OrElse txtStrikePrice.Text.Length > 0 Then
        Else
            lstrVal = "Select Valid Contract...."
        End If
        If txtExpDays.Text <> "" OrElse txtExpDays.Text.Length > 0 Then
        Else
            lstrVal = "Select Valid Contract...."
        End If

        ' The asset price is shown in the futures or cash label according to the underlying
        ' choice, and the box is set again from that label's text.
        If rdoFutures.Checked Then
            lblDispFuturePrice.Text = nudAssetPrice.Value.ToString()
            nudAssetPrice.Value = CDbl(lblDispFuturePrice.Text)
        Else
            lblDispCashPrice.Text = nudAssetPrice.Value.ToString()
            nudAssetPrice.Value = CDbl(lblDispCashPrice.Text)
        End If

        If lstrVal = "" Then
            Try

                ClearOutputValue()
                ' The price argument is 0 because the True flag makes the calculation use the
                ' volatility box instead of solving one.
                Call CalculateOutPutValuesAndDisplay(0, True)

                UpdateFairValueChartData()
                UpdateDeltaValueChartData()

            Catch ex As Exception
                Logger.WriteLog("Error In Calculation" & ex.StackTrace)
                Logger.WriteLog("Error In Calculation" & ex.Message)
            End Try
        Else
            MsgBox("Error while calculate : " & lstrVal)
        End If

    End Sub

    ''' <summary>
    ''' Closes the main contract subscription and clears the shared form reference, but only while
    ''' that reference is still set.
    ''' </summary>
    Private Sub frmOptionAid_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If (gfrmOptionAid IsNot Nothing) Then
            Me.SendOpenBCastMessage(False, CurrentTokenString)
            gfrmOptionAid = Nothing
        End If
    End Sub

    Private Sub frmOptionAid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyValue = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Bound to both underlying radios. Stale outputs are cleared, and the script subscription is
    ''' switched to match the stored contract.
    ''' </summary>
    Private Sub rdoStock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFutures.CheckedChanged, rdoStock.CheckedChanged
        ClearOutputValue()
        SendOpenBCastForEQFAOScript(mobjContract)
    End Sub


#Region "Fair value Chart"

    ''' <summary>
    ''' Rebuilds each fair value chart with one area and one series. The series names must match
    ''' those UpdateFairValueChartData looks up.
    ''' </summary>
    Private Sub ShowFairValueChart()
        Try
            ClearChartArea(crtCallFairValue)
            ClearChartArea(crtPutFairValue)

            crtCallFairValue.ChartAreas.Add("CallFairvalue")
            crtPutFairValue.ChartAreas.Add("PutFairvalue")

            Dim lseriesCallFairValue As New Series
            lseriesCallFairValue.Name = "seriesCallFairValue"
            lseriesCallFairValue.ChartArea = "CallFairvalue"
            crtCallFairValue.Series.Add(lseriesCallFairValue)

            Dim lseriesPutFairValue As New Series
            lseriesPutFairValue.Name = "seriesPutFairValue"
            lseriesPutFairValue.ChartArea = "PutFairvalue"
            crtPutFairValue.Series.Add(lseriesPutFairValue)


        Catch ex As Exception
            Logger.WriteLog("Error While Load FairValueChart : " & ex.Message)
            Logger.WriteLog("Error While Load FairValueChart : " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Plots call and put fair value at seven spot prices from -6% to +6% of the asset price in 2%
    ''' steps, holding strike, rates, expiry days and volatility fixed. Rates come from
    ''' MarketWatchHelper regardless of Manual mode.
    ''' </summary>
    Private Sub UpdateFairValueChartData()

        Try
            Dim larrxCoordinate(6) As Integer
            Dim larrCallyCoordinate(6) As Double
            Dim larPutyCoordinate(6) As Double

            Dim lintPercentage As Integer = -6
            Dim lintSpotPrice As Integer

            ' The spot is held as an Integer, so a fractional asset price is rounded before the
            ' percentages are applied.
            lintSpotPrice = nudAssetPrice.Value
            Dim lobjCalculator As OptionCalculator
            lobjCalculator = New OptionCalculator()
            lobjCalculator.StrikePrice = CDbl(txtStrikePrice.Text)
            lobjCalculator.DividentYield = MarketWatchHelper.mintDividentRate
            lobjCalculator.IntrestRate = MarketWatchHelper.mintIntrestRate
            lobjCalculator.TimeToExpiry = CDbl(txtExpDays.Text)
            lobjCalculator.Volatility = nudVolatility.Value

            For lintCount As Integer = 0 To 6
                Dim lintAssetPrice As Integer
                ' The / operator gives a fractional result, so the step is exact before CInt
                ' rounds it; spot 1000 gives 940, 960, 980, 1000, 1020, 1040, 1060, and spot 1234
                ' at -6% gives 1159.96, shown as 1160.
                lintAssetPrice = CInt(lintSpotPrice + lintSpotPrice * (lintPercentage / 100))
                larrxCoordinate(lintCount) = lintAssetPrice
                lobjCalculator.SpotPrice = lintAssetPrice
                larrCallyCoordinate(lintCount) = CalculatorUtils.CallPrice(lobjCalculator)
                larPutyCoordinate(lintCount) = CalculatorUtils.PutPrice(lobjCalculator)
                lintPercentage += 2
            Next


            If crtCallFairValue.Series("seriesCallFairValue") IsNot Nothing AndAlso crtPutFairValue.Series("seriesPutFairValue") IsNot Nothing Then
                ' Both charts bind the same x array, so call and put curves share one spot axis.
                crtCallFairValue.Series("seriesCallFairValue").Points.DataBindXY(larrxCoordinate, larrCallyCoordinate)
                crtPutFairValue.Series("seriesPutFairValue").Points.DataBindXY(larrxCoordinate, larPutyCoordinate)
            End If


        Catch ex As Exception
            Logger.WriteLog("Error While UpdateFairValueChartData : " & ex.Message)
            Logger.WriteLog("Error While UpdateFairValueChartData : " & ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Delta value chart"
    ''' <summary>
    ''' Sets up the call and put delta charts the same way as the fair value charts, with areas
    ''' CallDelta/PutDelta and series seriesCallDelta/seriesPutDelta.
    ''' </summary>
    Private Sub ShowDeltaValueChart()
        Try
            ClearChartArea(crtCallDelta)
            ClearChartArea(crtPutDelta)

            crtCallDelta.ChartAreas.Add("CallDelta")
            crtPutDelta.ChartAreas.Add("PutDelta")

            Dim lseriesCallDelta As New Series
            lseriesCallDelta.Name = "seriesCallDelta"
            lseriesCallDelta.ChartArea = "CallDelta"
            crtCallDelta.Series.Add(lseriesCallDelta)

            Dim lseriesPutDelta As New Series
            lseriesPutDelta.Name = "seriesPutDelta"
            lseriesPutDelta.ChartArea = "PutDelta"
            crtPutDelta.Series.Add(lseriesPutDelta)

        Catch ex As Exception
            Logger.WriteLog("Error While Load DeltaValueChart : " & ex.Message)
            Logger.WriteLog("Error While Load DeltaValueChart : " & ex.StackTrace)
        End Try
    End Sub
#End Region


End Class
