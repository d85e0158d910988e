' Drives a quote strategy entry form: it fills the controls from a chosen order, keeps the
' exchange, market and scrip lists in step as the user edits, and copies the controls into
' order-entry and strategy-detail objects. Values pass through form fields.
' PopulateVariablesFromControl copies the symbol and contract boxes into the mstr fields,
' PopulateScrip turns them into mobjScrip and mlngToken, and PopulateStrategyDetails and the
' Set…ValuesFromControl methods read them back. mintExchangeId and mintMarketId, set by the combo
' handlers, choose the lookup and the visible panel, so exchange and market must be set before a
' scrip is resolved. Shared helpers map frequency, pro/client and status codes to and from display
' text.
Imports OrderEntry
Imports GUI
Imports Infrastructure

Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Exchange id whose symbol or contract lists were last loaded into the scrip controls;
    ''' cboMarket_SelectedIndexChanged compares it with mintExchangeId so a new exchange reloads the
    ''' lists even when the market id is unchanged.
    ''' </summary>
    Private mintListsExchangeId As Integer

    Public Property IsManulaEntry() As Boolean
        Get
            Return mblnIsManualEntry
        End Get
        Set(ByVal value As Boolean)
            ' True fixes the strategy name to "Manual Entry" and hides the strategy panels and
            ' buttons; False shows them again and moves focus to the name box so it can be typed.
            mblnIsManualEntry = value
            If (mblnIsManualEntry = True) Then
                txtStrategyName.Text = "Manual Entry"
                txtStrategyName.Enabled = False
                AdujstControls(False)
            Else
                AdujstControls(True)
                txtStrategyName.Enabled = True
                txtStrategyName.Focus()
            End If

        End Set
    End Property
    Public WriteOnly Property Mode() As Short
        Set(ByVal pintQuoteEntryMode As Short)
            ' Kept in mintMode; PopulateStrategyDetails checks for 1 to decide where the user id
            ' comes from.
            mintMode = pintQuoteEntryMode
        End Set
    End Property

    Public WriteOnly Property StrategyDetails() As ZALRORO.StrategyDetails
        Set(ByVal pobjStrategyDetails As ZALRORO.StrategyDetails)
            mobjStrategyDetails = pobjStrategyDetails
        End Set
    End Property

    ''' <summary>
    ''' Only the first item of the list is used. An empty list or Nothing still clears the price and
    ''' quantity boxes, enables every control and button and sets the entry state, leaving the scrip
    ''' fields as they were. Any failure is logged with its stack trace and not rethrown, so
    ''' controls filled before the error keep their values.
    ''' </summary>
    Public Sub CurrentKey(ByVal pobjScripInfoHash As ArrayList)

        Try

            ClearControls()
            EnableDisableControls(True)
            EnableDisableButtons(True)

            If (Not pobjScripInfoHash Is Nothing AndAlso pobjScripInfoHash.Count > 0) Then
                Dim objScrip As OrderInfo = pobjScripInfoHash.Item(0)
                Dim strExchangeId As String = gobjUtilityEMS.GetExchangeId(objScrip.Exchange)
                Dim strMarketId As String = gobjUtilityEMS.GetMarketId(objScrip.Market)

                cboExchange.Text = objScrip.Exchange
                cboMarket.Text = objScrip.Market
                ' The order's Price goes to the buy price box and its TriggerPrice to the sell
                ' price box.
                txtBuyPrice.Text = objScrip.Price
                txtSellPrice.Text = objScrip.TriggerPrice
                'Fill in scrip box for Cash Market
                If (strMarketId = Constants.General.MKT_EQUITY_VALUE) Then
                    ' The equity branch treats the order as a CashOrderInfo and the other branch
                    ' as a DerivativesOrderInfo; the market id decides which cast is tried.
                    mobjScrip = CType(objScrip, CashOrderInfo).SecurityInfo
                    ctlSymbol.Text = CType(objScrip, CashOrderInfo).Symbol
                    txtSeries.Text = CType(objScrip, CashOrderInfo).Series
                    Dim strOrigPriceTick As String = CType(objScrip, CashOrderInfo).SecurityInfo.TickSize

                    pnlSecuritySearch.Visible = True
                    pnlContractSearch.Visible = False
                Else
                    Try
                        mobjScrip = CType(objScrip, DerivativesOrderInfo).ContractInfo
                        ctlContractSelector.SetExchangeMarket(strExchangeId, strMarketId, "")
                        ctlContractSelector.InstrumentName = CType(objScrip, DerivativesOrderInfo).InstrumentName
                        ctlContractSelector.Symbol = CType(objScrip, DerivativesOrderInfo).Symbol
                        ctlContractSelector.ExpiryDate = CType(objScrip, DerivativesOrderInfo).ExpiryDate
                        ' The strike is held scaled by 100 and is divided for display, e.g. 250000
                        ' becomes 2500.
                        ctlContractSelector.DisplayStrikePrice = (CDbl(CType(objScrip, DerivativesOrderInfo).StrikePrice) / 100)
                        ctlContractSelector.OptionType = CType(objScrip, DerivativesOrderInfo).OptionType
                    Catch ex As Exception When TypeOf objScrip Is DerivativesOrderInfo
                        Logger.WriteLog("Error while Populating Contracts in ManualQuote Entry." & ex.Message)

                    End Try
                    ' This runs after the inner Try. An entry that is no derivatives order has
                    ' gone on to the outer Catch, so the token of an earlier scrip is not read.
                    mlngToken = mobjScrip.Id

                    pnlSecuritySearch.Visible = False
                    pnlContractSearch.Visible = True

                End If
            End If

            lblConfirm.Visible = False
            ' Set after the controls are filled, including when the list was empty.
            mintOrderEntryState = 1

            ' When clients are retained, the back office id of the previous order is put back into
            ' the user control.
            If (RETAIN_CLIENT = True) Then
                chkRetainClient.Checked = True
                ctlUserControl.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If

        Catch objException As Exception
            Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. " & objException.Message)
            Logger.WriteLog("Error while Setting CurrentKey in Quote Entry. Stack Trace " & objException.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The tick comes from mobjScrip's TickSize and is scaled by market. Equity divides by 100 (5
    ''' gives 0.05), currency by 10,000,000 (25000 gives 0.0025), and every other market by 100.
    ''' mobjScrip must be a SecurityBase for equity and a ContractBase otherwise, or the CType
    ''' throws.
    ''' </summary>
    Private Function GetActualPriceTick(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrOrignalPriceTick As Integer) As Double
        Dim dblPriceTick As Double
        Dim lngPriceTick As Long

        If (pintMarketId = Constants.General.MKT_EQUITY_VALUE) Then
            lngPriceTick = CType(mobjScrip, Utilities.SecurityBase).TickSize
            dblPriceTick = (Double.Parse(lngPriceTick.ToString) / 100.0)
        ElseIf (pintMarketId = Constants.General.MKT_CURRENCY_VALUE) Then
            lngPriceTick = CType(mobjScrip, Utilities.ContractBase).TickSize
            dblPriceTick = (Double.Parse(lngPriceTick.ToString) / 10000000.0)

        Else
            lngPriceTick = CType(mobjScrip, Utilities.ContractBase).TickSize
            dblPriceTick = (Double.Parse(lngPriceTick.ToString) / 100.0)
        End If
        Return dblPriceTick
    End Function


    ''' <summary>
    ''' Hiding shrinks the form by the three panel heights plus 15 pixels; with panels of 100, 60
    ''' and 40 the height falls by 215. Showing does not change the height.
    ''' </summary>
    Private Sub AdujstControls(ByVal pblnVisible As Boolean)
        pnlScheme.Visible = pblnVisible
        pnlButtons.Visible = pblnVisible
        pnlSummary.Visible = pblnVisible
        If (pblnVisible = False) Then
            Me.Height = Me.Height - (pnlSummary.Height + pnlScheme.Height + pnlButtons.Height) - 15
        End If
        pnlName.Visible = pblnVisible
        btnPause.Visible = pblnVisible
        btnStop.Visible = pblnVisible
        btnSave.Visible = pblnVisible
    End Sub

    Private Sub ColorControls()
        Dim objControl As Control
        ' Only direct children of the form whose exact type is cmpPanel are matched; subclasses
        ' and panels nested in other containers are not visited.
        For Each objControl In Controls
            If objControl.GetType Is GetType(cmpPanel) Then
                Me.ColorPanels(objControl, Color.Green, Color.White)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Both skip flags are set before the colors are assigned.
    ''' </summary>
    Private Sub ColorPanels(ByVal pobjPanel As GUI.cmpPanel, ByVal pobjBackColor As Color, ByVal pobjForeColor As Color)
        pobjPanel.SkipBackColorOverride = True
        pobjPanel.SkipForeColorOverride = True
        pobjPanel.BackColor = pobjBackColor
        pobjPanel.ForeColor = pobjForeColor
    End Sub


    Public Sub SetFocusToQuantity()
        txtQuantity.Focus()
    End Sub


#Region "Control Changed Events"


    Private Sub cboFrequency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrequency.SelectedIndexChanged

        ' Trimmed, case-insensitive match. Limited Time enables only the duration box, Limited
        ' Rounds enables only the rounds box, and any other text, such as Unlimited, disables
        ' both.
        If cboFrequency.Text.Trim.ToUpper() = "Limited Time".ToUpper() Then
            txtRounds.Enabled = False
            txtDuration.Enabled = True
        ElseIf cboFrequency.Text.Trim.ToUpper() = "Limited Rounds".ToUpper() Then
            txtDuration.Enabled = False
            txtRounds.Enabled = True
        Else
            txtRounds.Enabled = False
            txtDuration.Enabled = False
        End If

    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        Dim cboJunk As System.Windows.Forms.ComboBox = Nothing
        ' Refills the market combo for the chosen exchange; the unused combo argument is passed as
        ' Nothing.
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, cboJunk, False)

        mintExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        ' The handler is called directly as well, because setting SelectedIndex to a value it
        ' already holds raises no SelectedIndexChanged. Without this call a new exchange with the
        ' same first market would not reload its lists.
        cboMarket.SelectedIndex = 0
        cboMarket_SelectedIndexChanged(cboMarket, EventArgs.Empty)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        Dim intThisMarketId As Integer

        intThisMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
        ' Reloading happens only when the market id or the exchange of the loaded lists changes.
        If (Not intThisMarketId = mintMarketId OrElse Not mintExchangeId = mintListsExchangeId) Then

            If (intThisMarketId = Constants.General.MKT_EQUITY_VALUE) Then

                pnlSecuritySearch.Visible = True
                pnlContractSearch.Visible = False
                ' Every exchange other than ZALVITRO gets the NSE symbol list.
                If (mintExchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
                    ctlSymbol.Choices = gobjZALVITRO_EQ_Symbols
                Else
                    ctlSymbol.Choices = gobjNSE_EQ_Symbols
                End If
            Else
                pnlSecuritySearch.Visible = False

                pnlContractSearch.Visible = True
                ' The contract selector is pointed at the new exchange and market first, and then
                ' its first instrument is selected.
                ctlContractSelector.SetExchangeMarket(mintExchangeId, intThisMarketId, "")
                ctlContractSelector.SelectFirstInstrumentName()
            End If
            ' Both ids are stored only after the lists are reloaded, so the next call skips
            ' reloading until either one changes.
            mintMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
            mintListsExchangeId = mintExchangeId
        End If
    End Sub

#End Region

    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        '' Enable Disable Order Entry Detail Panel
        txtStrategyName.Enabled = pblnEnable
        cboExchange.Enabled = pblnEnable

        cboMarket.Enabled = pblnEnable
        chkProClient.Enabled = pblnEnable
        chkRetainClient.Enabled = pblnEnable

        ctlUserControl.Enabled = pblnEnable
        txtQuantity.Enabled = pblnEnable
        txtBuyPrice.Enabled = pblnEnable
        txtSellPriceDiff.Enabled = pblnEnable
        txtSellPrice.Enabled = pblnEnable

        pnlScripSelector.Enabled = pblnEnable

        cboFrequency.Enabled = pblnEnable
        txtRounds.Enabled = pblnEnable
        txtDuration.Enabled = pblnEnable

    End Sub

    Private Sub EnableDisableButtons(ByVal pblnEnable As Boolean)
        btnStart.Enabled = pblnEnable
        btnPause.Enabled = pblnEnable
        btnStop.Enabled = pblnEnable
        btnSave.Enabled = pblnEnable
    End Sub

    Private Sub ctlSymbol_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlSymbol.LostFocus
        ' Each of the three LostFocus handlers resolves the scrip as soon as the user leaves a
        ' symbol, series or contract field, so mobjScrip and mlngToken follow the latest input.
        PopulateScrip()
    End Sub

    Private Sub txtSeries_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSeries.LostFocus
        PopulateScrip()
    End Sub

    Private Sub ctlContractSelector_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlContractSelector.LostFocus
        PopulateScrip()
    End Sub

    ''' <summary>
    ''' Fills the entry only when its Mode is 1; Mode 2 and other modes leave it unchanged. Symbol
    ''' and series come from the mstr fields, so PopulateVariablesFromControl must run first.
    ''' </summary>
    Private Sub SetCashValuesFromControl(ByRef pobjCashOrderEntry As CashOrderEntry, ByVal pstrPrice As String)

        If (pobjCashOrderEntry.Mode = 1) Then
            pobjCashOrderEntry.Exchange = cboExchange.Text
            pobjCashOrderEntry.Market = cboMarket.Text
            pobjCashOrderEntry.Symbol = mstrSymbol
            pobjCashOrderEntry.Series = mstrSeries
            pobjCashOrderEntry.Price = pstrPrice
            ' Volume, disclosed volume and remaining disclosed volume all take the same quantity
            ' text.
            pobjCashOrderEntry.Volume = txtQuantity.Text
            pobjCashOrderEntry.DisclosedVolume = txtQuantity.Text
            pobjCashOrderEntry.DisclosedVolumeRemaining = txtQuantity.Text
            pobjCashOrderEntry.ProClientIndicator = chkProClient.Checked
            pobjCashOrderEntry.OrderRetentionStatus = Constants.General.EOSESS
            pobjCashOrderEntry.InstitutionalClient = ""
            pobjCashOrderEntry.ParticipantCode = ""
            pobjCashOrderEntry.Delivery = False
            pobjCashOrderEntry.BackOfficeId = ctlUserControl.SubUserBackOfficeId
            pobjCashOrderEntry.UserId = txtUserID.Text
            pobjCashOrderEntry.ActualApproverId = gobjUtilityLoginDetails.UserId
            pobjCashOrderEntry.AdminUsId = ""
            pobjCashOrderEntry.BatchOrder = False
            pobjCashOrderEntry.ImmediateOrCancel = False

            pobjCashOrderEntry.OrderType = Constants.General.ORDER_TYPE_RL
            pobjCashOrderEntry.BookType = Constants.General.ORDER_TYPE_RL
        ElseIf (pobjCashOrderEntry.Mode = 2) Then

        End If


    End Sub

    ''' <summary>
    ''' Fills the entry only when its Mode is 1. Instrument and symbol come from the mstr fields,
    ''' while expiry, strike and option type are read straight from the contract selector, with the
    ''' strike as its display value.
    ''' </summary>
    Private Sub SetDerivativeValuesFromControl(ByRef pobjDerivativeOrderEntry As DerivativesOrderEntry, ByVal pstrPrice As String)

        If (pobjDerivativeOrderEntry.Mode = 1) Then
            pobjDerivativeOrderEntry.Exchange = cboExchange.Text
            pobjDerivativeOrderEntry.Market = cboMarket.Text

            pobjDerivativeOrderEntry.InstrumentName = mstrInstrumentName
            pobjDerivativeOrderEntry.Symbol = mstrSymbol
            pobjDerivativeOrderEntry.ExpiryDate = ctlContractSelector.ExpiryDate
            pobjDerivativeOrderEntry.StrikePrice = ctlContractSelector.DisplayStrikePrice
            pobjDerivativeOrderEntry.OptionType = ctlContractSelector.OptionType

            pobjDerivativeOrderEntry.Volume = txtQuantity.Text.Trim
            pobjDerivativeOrderEntry.DisclosedVolume = txtQuantity.Text.Trim

            pobjDerivativeOrderEntry.Price = pstrPrice
            pobjDerivativeOrderEntry.TriggerPrice = ""
            pobjDerivativeOrderEntry.BackOfficeId = ctlUserControl.SubUserBackOfficeId
            pobjDerivativeOrderEntry.UserId = txtUserID.Text

            ' Derivative and currency markets clear the retention status as well. Commodities keep
            ' whatever retention status the entry already has. Other markets clear none of the
            ' three in this block.
            If (pobjDerivativeOrderEntry.Market.Trim.ToUpper() = Constants.General.MKT_DERIVATIVE.ToUpper() OrElse pobjDerivativeOrderEntry.Market.Trim.ToUpper() = Constants.General.MKT_CURRENCY.ToUpper()) Then
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.OrderRetentionStatus = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            ElseIf pobjDerivativeOrderEntry.Market.Trim.ToUpper() = Constants.General.MKT_COMMODITIES.ToUpper() Then
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            End If


            pobjDerivativeOrderEntry.ProClientIndicator = chkProClient.Checked
            pobjDerivativeOrderEntry.ClientType = ""
            ' Good-till-cancel is cleared again here, so it ends up empty for every market.
            pobjDerivativeOrderEntry.GoodTillCancel = ""
            pobjDerivativeOrderEntry.OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE
            pobjDerivativeOrderEntry.UserRemarks = ""
            pobjDerivativeOrderEntry.ParticipantCode = ""
        ElseIf (pobjDerivativeOrderEntry.Mode = 2) Then

        End If


    End Sub

    Private Sub PopulateScrip()
        ' This call already looks up the scrip and sets mlngToken from it. The check below
        ' therefore passes whenever the scrip found belongs to the current exchange and market;
        ' otherwise the lookup is repeated with the same variables.
        PopulateVariablesFromControl(True)
        If mobjScrip IsNot Nothing AndAlso mobjScrip.ExchangeId = mintExchangeId AndAlso mobjScrip.MarketId = mintMarketId AndAlso mobjScrip.Id = mlngToken Then
            Return
        End If


        'Populate mobjScrip
        If mstrSymbol.Trim.Length > 0 Then
            ' Either ZALRORO flag routes the lookup through gobjUtilitySQLScript; otherwise
            ' gobjUtilityScript is used, with the same arguments.
            If (gblnZALROROAll = True OrElse gblnZALROROSelf = True) Then
                mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
            Else
                mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
            End If

        End If

        If (Not mobjScrip Is Nothing) Then
            mlngToken = mobjScrip.Id
        Else
            mlngToken = 0
        End If


    End Sub

    Private Sub PopulateVariablesFromControl(Optional ByVal pblnUpdateScripObject As Boolean = False)

        ' Clearing first keeps fields of the other market type empty; for example, series stays ""
        ' for a derivative contract.
        ClearVariables()

        ' The branch follows mintMarketId, the market whose lists were last loaded, rather than
        ' reading cboMarket again.
        If (mintMarketId = Constants.General.MKT_EQUITY_VALUE) Then
            mstrSymbol = ctlSymbol.Text.Trim.ToUpper
            mstrSeries = txtSeries.Text.Trim.ToUpper
        Else
            mstrSymbol = ctlContractSelector.Symbol
            mstrInstrumentName = ctlContractSelector.InstrumentName

            ' The selector's expiry text is kept in mstrStringExpiryDate, and mstrExpiryDate takes
            ' the value converted by GetLongExpiryDateForScript, which is what GetScript and the
            ' strategy details receive.
            mstrStringExpiryDate = ctlContractSelector.ExpiryDate
            If (gblnZALROROAll = True OrElse gblnZALROROSelf = True) Then
                mstrExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            Else
                mstrExpiryDate = gobjUtilityScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            End If
            ' The lookup uses the selector's actual strike, while SetDerivativeValuesFromControl
            ' uses the display strike.
            mstrStrikePrice = ctlContractSelector.ActualStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If

        If (pblnUpdateScripObject = True) Then

            'Populate mobjScrip
            If (Not mstrSymbol Is Nothing AndAlso mstrSymbol.Trim.Length > 0) Then
                If (gblnZALROROAll = True OrElse gblnZALROROSelf = True) Then
                    mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                Else
                    mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                End If

            End If

            If (Not mobjScrip Is Nothing) Then
                mlngToken = mobjScrip.Id
            Else
                mlngToken = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the quantity and price boxes are emptied; names, symbol and frequency fields keep their
    ''' values.
    ''' </summary>
    Private Sub ClearControls()
        txtQuantity.Text = ""
        txtBuyPrice.Text = ""
        txtSellPriceDiff.Text = ""
        txtSellPrice.Text = ""
    End Sub

    Private Sub ClearVariables()
        mstrSymbol = ""
        mstrSeries = ""
        mstrInstrumentName = ""
        mstrExpiryDate = ""
        mstrStrikePrice = ""
        mstrOptionType = ""
    End Sub

    ''' <summary>
    ''' Reads the mstr fields and mlngToken, so the scrip should already be resolved. New strategies
    ''' always start with status "I", which GetStatusString shows as InActive.
    ''' </summary>
    Private Sub PopulateStrategyDetails(ByRef pobjStrategyDetails As ZALRORO.StrategyDetails)
        pobjStrategyDetails.Strategy_Name = txtStrategyName.Text
        pobjStrategyDetails.Status = "I"
        pobjStrategyDetails.Pro_Cli = GetProClientIndicator(chkProClient.Checked)
        pobjStrategyDetails.User_For_Strategy = ctlUserControl.SubUserLoginId

        ' In mode 1 the user id comes from the user control and is also written to txtUserID,
        ' where SetCashValuesFromControl and SetDerivativeValuesFromControl read it. Other modes
        ' parse txtUserID, which must then hold a number.
        If mintMode = 1 Then
            pobjStrategyDetails.UserId = ctlUserControl.SubSelectedUserID
            txtUserID.Text = ctlUserControl.SubSelectedUserID
        Else
            pobjStrategyDetails.UserId = CLng(txtUserID.Text)
        End If
        pobjStrategyDetails.ExchangeId = mintExchangeId
        pobjStrategyDetails.ExchangeString = cboExchange.Text
        pobjStrategyDetails.MarketId = mintMarketId
        pobjStrategyDetails.MarketString = cboMarket.Text
        pobjStrategyDetails.Token = mlngToken
        pobjStrategyDetails.Symbol = mstrSymbol
        pobjStrategyDetails.Series = mstrSeries
        pobjStrategyDetails.Instrument = mstrInstrumentName
        pobjStrategyDetails.Expiry_Dt = mstrExpiryDate
        pobjStrategyDetails.Strike_prc = mstrStrikePrice
        pobjStrategyDetails.Option_type = mstrOptionType
        ' CDbl and CLng throw on empty or non-numeric text, so buy and sell price, duration,
        ' quantity and rounds must all hold numbers, even the box the frequency choice disabled.
        ' Only the price difference uses Val, which gives 0 for "abc" and 1.5 for "1.5x".
        pobjStrategyDetails.Buy_Price_lmt = CDbl(txtBuyPrice.Text.Trim)
        pobjStrategyDetails.Sell_Price_lmt = CDbl(txtSellPrice.Text)
        pobjStrategyDetails.Price_diff = Val(txtSellPriceDiff.Text)
        pobjStrategyDetails.Duration_In_Min = CDbl(txtDuration.Text.Trim)
        pobjStrategyDetails.Qty = CLng(txtQuantity.Text.Trim)
        pobjStrategyDetails.Frequency = GetFrequecyId(cboFrequency.Text.Trim)
        pobjStrategyDetails.No_of_Rounds = CLng(txtRounds.Text)
        pobjStrategyDetails.IsAutoUpdateQuote = chkAutoUpgradeQuote.Checked

    End Sub


    ''' <summary>
    ''' Trimmed, case-insensitive: Unlimited gives 1, Limited Time 2 and Limited Rounds 3. Any other
    ''' text reaches the end of the function and returns 0, the Short default.
    ''' </summary>
    Public Shared Function GetFrequecyId(ByVal pstrFrequencyText As String) As Short

        If pstrFrequencyText.Trim.ToUpper() = "Unlimited".ToUpper() Then
            Return 1
        ElseIf pstrFrequencyText.Trim.ToUpper() = "Limited Time".Trim.ToUpper() Then
            Return 2
        ElseIf pstrFrequencyText.Trim.ToUpper() = "Limited Rounds".Trim.ToUpper() Then

            Return 3
        End If

    End Function

    ''' <summary>
    ''' Reverse of GetFrequecyId: 1, 2 and 3 give the three combo texts, and any other id gives "".
    ''' </summary>
    Public Shared Function GetFrequecyString(ByVal pintFrequencyID As Integer) As String

        If (pintFrequencyID = 1) Then
            Return "Unlimited"
        ElseIf (pintFrequencyID = 2) Then
            Return "Limited Time"
        ElseIf (pintFrequencyID = 3) Then
            Return "Limited Rounds"

        End If
        Return ""

    End Function

    ''' <summary>
    ''' Checked means pro and gives 2; unchecked gives 1.
    ''' </summary>
    Public Shared Function GetProClientIndicator(ByVal pblnIsChecked As Boolean) As Short
        If pblnIsChecked = True Then
            Return 2
        Else
            ' if it is false then it is Client
            Return 1

        End If
    End Function

    ''' <summary>
    ''' Only 2 counts as pro, so 0 or any unexpected code is treated as client.
    ''' </summary>
    Public Shared Function IsProClient(ByVal pintProClientIndicator As Short) As Boolean
        If pintProClientIndicator = 2 Then
            Return True
        Else
            ' if it is false then it is Client
            Return False
        End If
    End Function

    ''' <summary>
    ''' Exact, case-sensitive match on I, P or R; any other indicator returns Nothing, the String
    ''' default.
    ''' </summary>
    Public Shared Function GetStatusString(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "I" Then
            Return "InActive"
        ElseIf pstrStatusIndicator = "P" Then
            Return "Paused"
        ElseIf pstrStatusIndicator = "R" Then
            Return "Running"

        End If

    End Function

    ''' <summary>
    ''' Reverse of GetStatusString, also case-sensitive; text other than the three names returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetStatusID(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "InActive" Then
            Return "I"
        ElseIf pstrStatusIndicator = "Paused" Then
            Return "P"
        ElseIf pstrStatusIndicator = "Running" Then
            Return "R"

        End If

    End Function



    ''' <summary>
    ''' The form is hidden as it closes; e.Cancel is left unchanged, so the close still goes ahead.
    ''' </summary>
    Private Sub frmQuoteOrderEntry_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Hide()
    End Sub

End Class
