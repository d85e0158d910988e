' Lets the user pick an option contract, subscribes this window to its live broadcast feed and
' feeds the incoming prices into the option calculations and charts. Load fills the exchange and
' market combos and the default rates. The combo handlers set up ContractSelector1. btnGo_Click
' checks the choice, finds the contract, drops the old subscription and opens a new one keyed by
' CurrentTokenString. MessageArrived matches each broadcast record against the three token
' strings, updates the price labels and inputs, then recalculates. Manual mode, either the radio
' button or the third tab, stops live updates.
#Region "Imports"
Imports InheritedList
Imports SocketConnection.FastType
Imports MyColorConfiguration.UserColorConfiguration
Imports Utilities.UtilitiesHelper
Imports MultiLegMW
Imports Utilities
Imports Constants
Imports Constants.General
Imports RecordSplitter
Imports CommonDialog
Imports SignalStrength.cmpSignalStrength
Imports Infrastructure
Imports System.Threading
#End Region

Partial Public Class frmOptionAid
    Inherits GUI.cmpForm

    Private WithEvents crtNormalDistribution As System.Windows.Forms.DataVisualization.Charting.Chart

    ''' <summary>
    ''' Shared by every instance and sent as the fourth field of each Open and Remove message.
    ''' </summary>
    Private Shared mobjTempMWId As String = "-999"
    ''' <summary>
    ''' Holds this window's option token as "Id^ExchangeId^MarketId". The next Go click uses it to
    ''' remove the old subscription. MessageArrived matches incoming records against it.
    ''' </summary>
    Public CurrentTokenString As String = ""
    ''' <summary>
    ''' Same "Id^ExchangeId^MarketId" format as CurrentTokenString; a matching record updates the
    ''' future price label.
    ''' </summary>
    Public CurrentFAOTokenString As String = ""
    ''' <summary>
    ''' A matching record updates the cash price label.
    ''' </summary>
    Public CurrentEQTokenString As String = ""


    ''' <summary>
    ''' IsManualChecked is set from the selected tab because MessageArrived ignores broadcasts while
    ''' it is True.
    ''' </summary>
    Private Sub frmOptionAid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        ' Must be set before any SendOpenBCastMessage call, which reads the user id and login key
        ' from it.
        mobjGetDataForStocks = gobjGetDataForStocks
        nudDivRate.Value = MarketWatchHelper.mintDividentRate
        nudExpDivident.Value = MarketWatchHelper.mintDividentRate
        nudIntRate.Value = MarketWatchHelper.mintIntrestRate
        nudExpIntRate.Value = MarketWatchHelper.mintIntrestRate

        ' Real-time mode passes False to EnableDisableControl, any other mode passes True.
        If rdoRealTime.Checked = True Then
            Call EnableDisableControl(False)
        Else
            Call EnableDisableControl(True)
        End If

        If tbpMain.SelectedTab IsNot Nothing AndAlso tbpMain.SelectedTab.Text = TabPage3.Text Then
            IsManualChecked = True
        Else
            IsManualChecked = False
        End If

        Try
            IsLoaded = False
        Catch ex As Exception
            Logger.WriteLog("Error While Loading Chart : " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Escape closes the window and moves focus to another popup. Enter runs Go unless the Go flag
    ''' is set.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Escape Then

            Me.Close()
            If Not gblnFreezeBooks Then
                If Not gfrmSwitchPopupWinColl Is Nothing Then
                    gfrmSwitchPopupWinColl.Remove(Me)
                    ShiftBetweenPopupWindowsOnEscape(True)
                End If
            Else
                ShiftBetweenPopupWindows(True)
            End If

            ' The form is already closing, so Escape is not passed on to the base class.
            Return False
        End If
        If keyData = Keys.Enter Then

            ' btnGo_Click sets this flag, so the Enter after any Go click only clears it, and the
            ' Enter after that clicks Go again.
            If Not mblnIsBtnClicked Then

                btnGo.PerformClick()
                cboExchange.Focus()
            Else
                mblnIsBtnClicked = False
            End If

        End If

        ' Enter, after the check above, also goes on to the base class.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Only a non-equity market on one of the four listed exchanges shows the selector and loads
    ''' its expiry dates. OnExchangesChanged runs for every exchange.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        If cboMarket.Text.Trim.ToUpper <> MKT_EQUITY.Trim.ToUpper Then
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE _
                OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE _
                OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE _
                OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE _
            Then

                ContractSelector1.Visible = True
                ContractSelector1.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboExchange.Text), gobjUtilityEMS.GetMarketId(cboMarket.Text), "")
                ContractSelector1.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(cboExchange), "")

            End If
        End If

        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Repeats the selector setup of the exchange handler, but does not call OnExchangesChanged.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        If cboMarket.Text.Trim.ToUpper <> MKT_EQUITY.Trim.ToUpper Then
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE _
            OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE _
            OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE _
            OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE _
            Then

                ContractSelector1.Visible = True
                ContractSelector1.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboExchange.Text), gobjUtilityEMS.GetMarketId(cboMarket.Text), "")
                ContractSelector1.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(gobjUtilityEMS.GetExchangeId(cboExchange), "")

            End If

        End If


    End Sub

    ''' <summary>
    ''' Flow: check the combination, find the contract, fill the strike and expiry fields, then swap
    ''' the feed subscription. Equity markets and other exchanges pass the check but do nothing.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click

        mblnIsBtnClicked = True

        Dim ExchangeId As Integer
        Dim objContract As Utilities.ContractBase
        Dim strExchangeText As String
        Dim strMarketText As String
        Dim fMarketID As String
        Dim strActivationMessage As String = "ALL"
        Dim strValidate As String = ""

        ExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        strExchangeText = cboExchange.Text.Trim.ToUpper
        strMarketText = cboMarket.Text.Trim.ToUpper


        ' A non-empty result is the error text. It is shown and nothing is subscribed.
        strValidate = gobjUtilityEMS.ValidEMSCombination(strExchangeText, strActivationMessage, strMarketText)

        If strValidate <> "" Then

            CommonDialog.MyMessage.Show(strValidate, gstrMyTitle, Me.Text, CustomDialogIcons.Error)

        Else
            If cboMarket.Text.Trim.ToUpper <> MKT_EQUITY.Trim.ToUpper Then
                If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE _
                    OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE _
                    OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE _
                    OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE _
                 Then

                    Dim strStrikePrice As String

                    ' The selector's display strike is turned into the strike form used for this
                    ' market before the contract lookup.
                    strStrikePrice = UtilityScript.GetActualStrikePrice(ContractSelector1.DisplayStrikePrice, gobjUtilityEMS.GetMarketId(strMarketText))

                    objContract = gobjUtilityScript.GetScript(ExchangeId, gobjUtilityEMS.GetMarketId(strMarketText), ContractSelector1.Symbol, ContractSelector1.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(ExchangeId, ContractSelector1.ExpiryDate, ContractSelector1.MarketId), strStrikePrice, ContractSelector1.OptionType, ContractSelector1.ShowNameInSymbol)

                    fMarketID = gobjUtilityEMS.GetMarketId(strMarketText)

                    ' A missing contract or a token of zero or less stops here, and the current
                    ' subscription stays active.
                    If objContract Is Nothing OrElse objContract.Token <= 0 Then
                        CommonDialog.MyMessage.Show("Not a valid Contract.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        Return
                    Else
                        If ContractSelector1.ExpiryDate IsNot Nothing Then
                            txtExpDays.Text = MultiLegMW.CalculatorUtils.CalculateDay(ContractSelector1.ExpiryDate)
                            txtExpDayToExpire.Text = txtExpDays.Text
                        End If
                        txtStrikePrice.Text = ContractSelector1.DisplayStrikePrice.ToString
                        txtExpStrikePrice.Text = txtStrikePrice.Text
                        mobjContract = objContract

                        ClearOutputValue()

                        ' The old subscription is removed before the token is overwritten. On the
                        ' first Go, CurrentTokenString is still "", so the Remove carries an empty
                        ' token.
                        Call SendOpenBCastMessage(False, CurrentTokenString)

                        Dim fTokenString As String = ""

                        ' For example, contract Id 12345 on exchange 1, market 2 gives
                        ' "12345^1^2", the key MessageArrived rebuilds from each record.
                        fTokenString = objContract.Id.ToString & "^" & gobjUtilityEMS.GetExchangeId(strExchangeText) & "^" & gobjUtilityEMS.GetMarketId(strMarketText)

                        ' Set before the Open is sent, so the first record that arrives already
                        ' matches.
                        CurrentTokenString = fTokenString

                        Call SendOpenBCastMessage(True, fTokenString)

                        SendOpenBCastForEQFAOScript(objContract)

                    End If

                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds "Open|user|loginkey|-999|token" when IsOpenBcast is True and "Remove|…" otherwise,
    ''' with the same fields in the same order.
    ''' </summary>
    Private Sub SendOpenBCastMessage(ByVal IsOpenBcast As Boolean, ByVal pstrTokenString As String)

        Dim strMessage As String = ""

        If IsOpenBcast Then
            strMessage = "Open|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & _
                         "|" & mobjTempMWId & "|" & pstrTokenString
        Else
            strMessage = "Remove|" & mobjGetDataForStocks.UserId & "|" & mobjGetDataForStocks.ConnectionParameters.LoginKeyValue & _
                      "|" & mobjTempMWId & "|" & pstrTokenString


        End If

        SendMessagesOverSocket(strMessage)

    End Sub


    'updating from Broadcast
    Public Sub MessageArrived(ByVal pstrMessage As String)
        ' Broadcasts arrive off the UI thread. The call is queued with BeginInvoke and dropped if
        ' the form is disposed or has no handle yet.
        If Me.InvokeRequired Then
            If Not Me.IsDisposed AndAlso Me.IsHandleCreated Then
                Me.BeginInvoke(New Action(Of String)(AddressOf MessageArrived), pstrMessage)
            End If
            Return
        End If
        ' Turns off cross-thread checks for every control in the process, not just this form.
        Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

        ' In manual mode, chosen by the radio button or the third tab, no record is read and no
        ' input is overwritten.
        If Not rdoManual.Checked AndAlso Not IsManualChecked Then
            Try

                Dim Rec() As String
                Dim objRecordHelper As RecordHelper

                objRecordHelper = New RecordHelper(pstrMessage)

                ' Only the first record of the message is used.
                Rec = objRecordHelper.getRecord(0)

                ' The key is rebuilt from fields 4, 2 and 3 in the same Id^Exchange^Market order.
                ' Field 8 is the price read as the last traded price.
                If Not String.IsNullOrEmpty(CurrentFAOTokenString) AndAlso CurrentFAOTokenString = (Rec(4) + "^" + Rec(2) + "^" + Rec(3)) Then
                    If Rec(8).ToString() <> "" Then ' if the price is not empty then update
                        UpdateRuntimeLabelValue(lblDispFuturePrice, CDec(Rec(8)))
                    End If
                End If

                If Not String.IsNullOrEmpty(CurrentEQTokenString) AndAlso CurrentEQTokenString = (Rec(4) + "^" + Rec(2) + "^" + Rec(3)) Then
                    If Rec(8).ToString() <> "" Then ' if the price is not empty then update
                        UpdateRuntimeLabelValue(lblDispCashPrice, CDec(Rec(8)))
                    End If
                End If

                ' The asset price is read back from a label on every message, even when the record
                ' matched no token. Label text that is not numeric makes CDbl throw, and the outer
                ' Catch logs it.
                If rdoFutures.Checked Then
                    nudAssetPrice.Value = CDbl(lblDispFuturePrice.Text)
                    nudExpPrice.Value = nudAssetPrice.Value
                Else
                    nudAssetPrice.Value = CDbl(lblDispCashPrice.Text)
                    nudExpPrice.Value = nudAssetPrice.Value
                End If

                ' Field 16 is the bid, 19 the ask and 8 the last price. These are kept between
                ' messages, so an empty field keeps the previous value.
                If Not String.IsNullOrEmpty(CurrentTokenString) AndAlso CurrentTokenString = (Rec(4) + "^" + Rec(2) + "^" + Rec(3)) Then
                    If Rec(16).ToString() <> "" Then
                        ldblBidPrice = CDbl(Rec(16).ToString)
                    End If

                    If Rec(19).ToString() <> "" Then
                        ldblAskPrice = CDbl(Rec(19).ToString)
                    End If

                    If Rec(8).ToString() <> "" Then
                        ldblLtpPrice = CDbl(Rec(8).ToString)
                        mdblOptionPrice = ldblLtpPrice
                    End If
                End If
                ' Calculations run for every message not in manual mode, using the stored bid, ask
                ' and last prices even when this record was for another script.
                Try
                    CalculateAskBidPriceAndDisplay(ldblBidPrice, ldblAskPrice)

                    CalculateOutPutValuesAndDisplay(ldblLtpPrice, False)

                    ' Each message starts two new background threads to refresh the fair-value and
                    ' delta chart data.
                    Dim objUpdateFairValueChartData As New Threading.Thread(AddressOf UpdateFairValueChartData)
                    objUpdateFairValueChartData.IsBackground = True
                    objUpdateFairValueChartData.Start()

                    Dim objUpdateDeltaValueChartData As New Threading.Thread(AddressOf UpdateDeltaValueChartData)
                    objUpdateDeltaValueChartData.IsBackground = True
                    objUpdateDeltaValueChartData.Start()

                Catch ex As Exception
                    Logger.WriteLog("Error In Calculation" + ex.StackTrace)
                    Logger.WriteLog("Error In Calculation" + ex.Message)
                End Try

            Catch ex As Exception
                Logger.WriteLog("Error frmoptionAid MessageArrived" + ex.StackTrace)
                Logger.WriteLog("Error frmoptionAid MessageArrived" + ex.Message)
            End Try
        End If

    End Sub


End Class
