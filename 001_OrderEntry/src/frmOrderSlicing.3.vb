' Reads the order-slicing inputs from the form's controls into module-level variables and resolves
' the selected scrip through one of two lookup utilities, picked by the ZALRORO flags. Once a
' scrip is resolved, it builds one order-entry object per order info for that scrip.
' PopulateVariablesFromControl always calls ClearVariables before reloading, so every read starts
' from reset state. When a scrip is resolved it then builds the order entries and opens
' market-by-price data under a token^exchange^market key. PopulateStrategyDetails copies the same
' variables into a strategy record, and shared helpers map frequency, pro/client and status values
' between text and codes.
Imports Constants.General
Imports Infrastructure.Delegates
Imports CommonDialog
Imports System.Threading

Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

#Region "Controls"

#End Region

#Region "Variables"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Fills a derivatives entry from the controls. The price comes from the caller, which passes
    ''' the order info's own price. The trigger price is left blank here, while the order info
    ''' handed to the entry's constructor already carries mdecTriggerPrice. The order type is always
    ''' the limit value.
    ''' </summary>
    Private Sub SetDerivativeValuesFromControl(ByRef pobjDerivativeOrderEntry As OrderEntry.DerivativesOrderEntry, ByVal pstrPrice As String)
        With pobjDerivativeOrderEntry
            .Exchange = cboExchange.Text
            .Market = cboMarket.Text
            .InstrumentName = mstrInstrumentName
            .Symbol = mstrSymbol
            .ExpiryDate = ctlContractSelector.ExpiryDate
            .StrikePrice = ctlContractSelector.DisplayStrikePrice
            .OptionType = ctlContractSelector.OptionType
            ' Volume and disclosed volume both take the full quantity text, so the whole quantity
            ' is disclosed.
            .Volume = txtQuantity.Text.Trim()
            .DisclosedVolume = txtQuantity.Text.Trim()
            .Price = pstrPrice
            .TriggerPrice = ""
            .BackOfficeId = ctlLoginBackOfficeID.SubUserBackOfficeId
            .UserId = CStr(ctlLoginBackOfficeID.SubSelectedUserID)

            ' Markets are compared trimmed and case-insensitively. Derivative and currency markets
            ' clear retention as well as the good-till fields; commodities keep retention status.
            ' GoodTillCancel is cleared again below for every market.
            If .Market.Trim().ToUpper() = MKT_DERIVATIVE.ToUpper OrElse .Market.Trim().ToUpper = MKT_CURRENCY.ToUpper Then
                .GoodTillCancel = ""
                .OrderRetentionStatus = ""
                .GoodTillDate = ""
            ElseIf .Market.Trim().ToUpper = MKT_COMMODITIES.ToUpper Then
                .GoodTillCancel = ""
                .GoodTillDate = ""
            End If

            .ProClientIndicator = chkProClient.Checked
            .ClientType = ""
            .GoodTillCancel = ""
            .OrderType = ORDER_TYPE_LIMIT_VALUE
            .UserRemarks = ""
            .ParticipantCode = ""
        End With

    End Sub

    'PopulateScrip
    Private Sub PopulateScrip()
        ' PopulateVariablesFromControl calls ClearVariables, so on return mobjScrip is Nothing and
        ' the token is 0, and the lookup below runs.
        PopulateVariablesFromControl()

        ' A cached scrip is reused only if its exchange, market and id all match the current
        ' selection; any mismatch or a missing scrip triggers a fresh lookup.
        If mobjScrip Is Nothing OrElse mobjScrip.ExchangeId <> mintExchangeId OrElse mobjScrip.MarketId <> mintMarketId OrElse mobjScrip.Id <> mlngToken Then

            ' A blank symbol skips the lookup, so mobjScrip stays Nothing and the else branch
            ' below zeroes the token, tick and lot.
            If mstrSymbol.Trim().Length > 0 Then

                ' Either ZALRORO flag sends the lookup to gobjUtilitySQLScript; otherwise
                ' gobjUtilityScript is used, with the same arguments.
                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                Else
                    mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                End If
            End If

            If Not mobjScrip Is Nothing Then
                mlngToken = mobjScrip.Id
                mdecPriceTick = GetActualPriceTick(mintExchangeId, mintMarketId)
                ' The board lot is read through SecurityBase for equity and through ContractBase
                ' for every other market.
                If mintMarketId = MKT_EQUITY_VALUE Then
                    mintBoardLotQty = CType(mobjScrip, Utilities.SecurityBase).BoardLotQuantity
                Else
                    mintBoardLotQty = CType(mobjScrip, Utilities.ContractBase).BoardLotQuantity
                End If
            Else
                ' With no scrip, token, tick and board lot all fall back to 0.
                mlngToken = 0
                mdecPriceTick = 0
                mintBoardLotQty = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets all state, then reloads it from the controls. Only when pblnUpdateScripObject is True
    ''' does it resolve the scrip itself. It always makes sure a price entry exists for the key.
    ''' Only with a resolved scrip does it build order entries and open market-by-price data.
    ''' </summary>
    Private Sub PopulateVariablesFromControl(Optional ByVal pblnUpdateScripObject As Boolean = False)

        ClearVariables()

        ' Equity takes the symbol and series boxes in upper case. Other markets take the contract
        ' selector's fields and convert its displayed expiry into the long form with the utility
        ' chosen by the ZALRORO flags. Both forms are kept: mstrStringExpiryDate as shown,
        ' mstrExpiryDate for lookups.
        If mintMarketId = MKT_EQUITY_VALUE Then
            mstrSymbol = ctlSymbol.Text.Trim.ToUpper
            mstrSeries = ctlSeries.Text.Trim.ToUpper
        Else
            mstrSymbol = ctlContractSelector.Symbol
            mstrInstrumentName = ctlContractSelector.InstrumentName
            mstrStringExpiryDate = ctlContractSelector.ExpiryDate
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                mstrExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            Else
                mstrExpiryDate = gobjUtilityScript.GetLongExpiryDateForScript(mintExchangeId, mstrStringExpiryDate, mintMarketId)
            End If
            ' The actual strike is kept for lookups, while SetDerivativeValuesFromControl puts the
            ' display strike on the entry.
            mstrStrikePrice = ctlContractSelector.ActualStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If
        mstrLoginID = ctlLoginBackOfficeID.SubUserBackOfficeId
        mblnProClient = chkProClient.Checked

        mstrBuySellString = cboBuySell.Text
        mstrSliceType = cboSliceType.Text
        ' The text is converted implicitly to Long. A blank box leaves the quantity at 0 from
        ' ClearVariables.
        If Not String.IsNullOrWhiteSpace(txtQuantity.Text) Then
            mlngQuantityToSlice = txtQuantity.Text
        End If

        ' Converted implicitly to Long like the quantity; a blank box keeps the 0 set by
        ' ClearVariables.
        If Not String.IsNullOrWhiteSpace(txtMaxSliceQuantity.Text) Then
            mlngMaxSliceQty = txtMaxSliceQuantity.Text
        End If

        mstrPriceType = cboPriceType.Text
        mstrOrderType = cboOrderType.Text

        If Not String.IsNullOrWhiteSpace(txtTriggerPrice.Text) Then
            ' A blank trigger box keeps the 0 set by ClearVariables.
            mdecTriggerPrice = CDbl(txtTriggerPrice.Text)
        End If

        If Not String.IsNullOrWhiteSpace(txtPrice.Text) Then
            mdecPrice = CDbl(txtPrice.Text)
        Else
            ' For a numeric field, Nothing is its default value 0, the same value ClearVariables
            ' leaves.
            mdecPrice = Nothing
        End If

        If Not String.IsNullOrWhiteSpace(txtPriceTick.Text) Then
            ' The typed price tick becomes mdecPriceFactor, which the strategy stores as
            ' Price_diff; mdecPriceTick is the separate tick taken from the scrip.
            mdecPriceFactor = CDbl(txtPriceTick.Text)
        Else
            mdecPriceFactor = Nothing
        End If

        ' Start and end times are read whatever the slice type, even when the time panel is
        ' hidden.
        mobjStartTime = dtpStartTime.Value
        mobjEndTime = dtpEndTime.Value
        mlngSliceIntervalInSeconds = GetSliceInterval()

        ' Rounds are set explicitly to 0 when blank because ClearVariables does not reset
        ' mlngRounds.
        If Not String.IsNullOrWhiteSpace(txtRounds.Text) Then
            mlngRounds = txtRounds.Text
        Else
            mlngRounds = 0
        End If

        If pblnUpdateScripObject = True Then

            ' No cache check is needed here, since ClearVariables has already dropped mobjScrip.
            If Not mstrSymbol Is Nothing AndAlso mstrSymbol.Trim().Length > 0 Then

                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    mobjScrip = gobjUtilitySQLScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                Else
                    mobjScrip = gobjUtilityScript.GetScript(mintExchangeId, mintMarketId, mstrSymbol, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSeries)
                End If
            End If

            If Not mobjScrip Is Nothing Then
                mlngToken = mobjScrip.Id
                mdecPriceTick = GetActualPriceTick(mintExchangeId, mintMarketId)
                ' The board lot is read straight from mobjScrip, without the per-market cast used
                ' in PopulateScrip.
                mintBoardLotQty = mobjScrip.BoardLotQuantity
            Else
                mlngToken = 0
                mdecPriceTick = 0
                mintBoardLotQty = 0
            End If

        End If

        ' For example, token 12345 on exchange 1 and market 2 gives "12345^1^2". Without a
        ' resolved scrip the token part is 0.
        mstrKey = mlngToken & "^" & mintExchangeId & "^" & mintMarketId

        ' The price holder for a key is created on first sight and reused on later calls, never
        ' replaced here.
        If Not DynamicMBPDataCollection.ContainsKey(mstrKey) Then
            DynamicMBPDataCollection.Add(mstrKey, New PriceTypePrices())
        End If

        ' Only a resolved scrip gets order entries and an open message. The key is first converted
        ' into the market-by-price format by modMDI.
        If Not mobjScrip Is Nothing Then
            InitializeOrderEntryObject()

            SendMBPOpenCloseMessage(True, modMDI.GetMBPFormatKeyFrom_TEM_Key(mstrKey))

        End If

    End Sub

    ''' <summary>
    ''' Adds hours times 3600, minutes times 60 and seconds, each only when positive. For example, 1
    ''' h, 2 min and 5 s give 3600 + 120 + 5 = 3725.
    ''' </summary>
    Private Function GetSliceInterval() As Long
        Dim lngSliceIntervalInSeconds As Long
        If numIntervalHour.Value > 0 Then
            lngSliceIntervalInSeconds = Convert.ToInt64(numIntervalHour.Value * 3600)
        End If

        If numIntervalMinutes.Value > 0 Then
            lngSliceIntervalInSeconds = lngSliceIntervalInSeconds + (numIntervalMinutes.Value * 60)
        End If

        If numIntervalSeconds.Value > 0 Then
            lngSliceIntervalInSeconds = lngSliceIntervalInSeconds + numIntervalSeconds.Value
        End If

        Return lngSliceIntervalInSeconds
    End Function

    ''' <summary>
    ''' Resets only the quantity, price and trigger boxes; the max slice, rounds and time inputs
    ''' keep their values.
    ''' </summary>
    Private Sub ClearControls()
        txtQuantity.Text = 0
        txtPrice.Text = 0
        txtTriggerPrice.Text = ""
    End Sub

    ''' <summary>
    ''' Drops the scrip, the order entries and every slicing parameter, and sets both times to now.
    ''' The exchange and market ids, mstrKey, mlngRounds and mblnProClient are not touched, so
    ''' callers set those separately.
    ''' </summary>
    Public Sub ClearVariables()
        mstrSymbol = ""
        mstrSeries = ""
        mstrInstrumentName = ""
        mstrExpiryDate = ""
        mstrStringExpiryDate = ""
        mstrStrikePrice = ""
        mstrOptionType = ""
        mlngToken = 0
        mobjScrip = Nothing
        mobjOrderEntry = Nothing

        mstrLoginID = ""
        mstrBuySellString = ""
        mstrSliceType = ""
        mlngQuantityToSlice = 0
        mlngMaxSliceQty = 0
        mstrPriceType = ""
        mstrOrderType = ""
        mdecTriggerPrice = 0
        mdecPrice = 0
        mdecPriceFactor = 0
        mdecPriceTick = 0
        mobjStartTime = Date.Now()
        mobjEndTime = Date.Now
        mlngSliceIntervalInSeconds = 0
        ' The punched-order count and the entered flag restart along with the inputs.
        mintOrderPuncedCount = 0
        mblnOrderEntered = False
    End Sub

#End Region

#Region "OrderSlicing Parameters "

    ''' <summary>
    ''' The strategy of a placed slicing, from the variables read from the controls; its price is
    ''' the limit of its side. The status is saved as "I", as the quote strategies are.
    ''' </summary>
    Private Sub PopulateStrategyDetails(ByRef pobjStrategyDetails As ZALRORO.OrderSlicingDetails)
        ' The name joins the reason and the symbol with a space, e.g. reason "Slice" and symbol
        ' "ABC" give "Slice ABC".
        pobjStrategyDetails.Strategy_Name = mstrOrderReason & " " & mstrSymbol
        pobjStrategyDetails.Status = "I"
        ' Stored as 2 when pro-client is checked and 1 otherwise; IsProClient reverses this.
        pobjStrategyDetails.Pro_Cli = GetProClientIndicator(mblnProClient)
        pobjStrategyDetails.User_For_Strategy = mstrLoginID
        pobjStrategyDetails.UserId = ctlLoginBackOfficeID.SubSelectedUserID
        pobjStrategyDetails.ExchangeId = mintExchangeId
        pobjStrategyDetails.ExchangeString = mstrExchangeString
        pobjStrategyDetails.MarketId = mintMarketId
        pobjStrategyDetails.MarketString = mstrMarketString
        pobjStrategyDetails.Token = mlngToken
        pobjStrategyDetails.Symbol = mstrSymbol
        pobjStrategyDetails.Series = mstrSeries
        pobjStrategyDetails.Instrument = mstrInstrumentName
        pobjStrategyDetails.Expiry_Dt = mstrExpiryDate
        pobjStrategyDetails.Strike_prc = mstrStrikePrice
        pobjStrategyDetails.Option_type = mstrOptionType
        ' Only the chosen side's limit is written, and only an exact match with BUY counts as a
        ' buy. The other side keeps whatever the passed record already held.
        If mstrBuySellString = BUY Then pobjStrategyDetails.Buy_Price_lmt = mdecPrice Else pobjStrategyDetails.Sell_Price_lmt = mdecPrice
        pobjStrategyDetails.Price_diff = mdecPriceFactor
        pobjStrategyDetails.Qty = mlngQuantityToSlice
        ' The frequency id comes from the slice-type text; text that is not one of the three known
        ' values gives 0.
        pobjStrategyDetails.Frequency = GetFrequecyId(mstrSliceType)
        pobjStrategyDetails.No_of_Rounds = mlngRounds
        pobjStrategyDetails.Duration_In_Min = GetDurationInMinutes()
        pobjStrategyDetails.Price = mdecPrice
        pobjStrategyDetails.TriggerPrice = mdecTriggerPrice
        pobjStrategyDetails.PriceType = mstrPriceType
        pobjStrategyDetails.StartTime = mobjStartTime
        pobjStrategyDetails.EndTime = mobjEndTime
        pobjStrategyDetails.Max_Qty_To_Slice = mlngMaxSliceQty
    End Sub

#End Region

#Region "Static Functions"

    ''' <summary>
    ''' Matches the trimmed text case-insensitively: Unlimited gives 1, Limited Time 2, Limited
    ''' Rounds 3, anything else 0. A Nothing argument throws on Trim. GetFrequecyString maps the
    ''' three ids back.
    ''' </summary>
    Public Shared Function GetFrequecyId(ByVal pstrFrequencyText As String) As Short
        If pstrFrequencyText.Trim.ToUpper = "Unlimited".ToUpper Then
            Return 1
        ElseIf pstrFrequencyText.Trim.ToUpper = "Limited Time".Trim.ToUpper Then
            Return 2
        ElseIf pstrFrequencyText.Trim.ToUpper = "Limited Rounds".Trim.ToUpper Then
            Return 3
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Reverses GetFrequecyId for ids 1 to 3; any other id, including 0, gives an empty string.
    ''' </summary>
    Public Shared Function GetFrequecyString(ByVal pintFrequencyID As Integer) As String
        If pintFrequencyID = 1 Then
            Return "Unlimited"
        ElseIf pintFrequencyID = 2 Then
            Return "Limited Time"
        ElseIf pintFrequencyID = 3 Then
            Return "Limited Rounds"
        Else
            Return ""
        End If
    End Function

    Public Shared Function GetProClientIndicator(ByVal pblnIsChecked As Boolean) As Short
        If pblnIsChecked = True Then
            Return 2
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Only 2 counts as pro, so any unknown indicator is treated as client.
    ''' </summary>
    Public Shared Function IsProClient(ByVal pintProClientIndicator As Short) As Boolean
        If pintProClientIndicator = 2 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Matches case-sensitively; unknown indicators return Nothing, and GetStatusID is the exact
    ''' inverse.
    ''' </summary>
    Public Shared Function GetStatusString(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "I" Then
            Return "InActive"
        ElseIf pstrStatusIndicator = "P" Then
            Return "Paused"
        ElseIf pstrStatusIndicator = "R" Then
            Return "Running"
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetStatusID(ByVal pstrStatusIndicator As String) As String
        If pstrStatusIndicator = "InActive" Then
            Return "I"
        ElseIf pstrStatusIndicator = "Paused" Then
            Return "P"
        ElseIf pstrStatusIndicator = "Running" Then
            Return "R"
        Else
            Return Nothing
        End If

    End Function


#End Region

#Region "Follower Membmers"
    Private Sub frmQuoteOrderEntry_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A running job keeps its form: the user's close only hides it, while closing the main
        ' window still closes it.
        If Not mobjThread Is Nothing AndAlso mobjThread.IsAlive = True AndAlso e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
        End If
        ' Hide runs on every close; when the close is not cancelled, the form still closes
        ' afterwards.
        Me.Hide()
    End Sub
#End Region

#Region "Form Events"

    ''' <summary>
    ''' Fills the exchange and market combos and selects the first entry in each combo. Controls
    ''' start enabled, while Place and Stop start disabled.
    ''' </summary>
    Private Sub frmOrderSlicing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)

        ctlLoginBackOfficeID.LoginDetails = gobjUtilityLoginDetails

        cboExchange.SelectedIndex = 0
        cboMarket.SelectedIndex = 0
        cboBuySell.SelectedIndex = 0
        cboBuySell.SelectedIndex = 0
        cboPriceType.SelectedIndex = 0
        cboOrderType.SelectedIndex = 0
        cboSliceType.SelectedIndex = 0

        ctlContractSelector.SelectFirstExpiryDate = True

        EnableDisableControls(True)
        btnPlace.Enabled = False
        btnStop.Enabled = False

        ' Pro-client starts checked only when both default flags are True.
        If DefaultProClient = True AndAlso gblnDefaultSettingOfProClientIfApplicable = True Then
            chkProClient.Checked = True
        End If

        ' The price and trigger boxes get a different key filter from the quantity, max slice,
        ' rounds and per-slice boxes.
        AddHandler txtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtTriggerPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtMaxSliceQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtRounds.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtQtyPerSlice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' Sent orders, list-view rows and undetermenistic messages raised by the slicing are
        ' routed to this form's handlers.
        AddHandler SlicedOrder_Sent, AddressOf SlicedOrderSentToServer
        AddHandler SlicedOrders_ForListView, AddressOf DisplaySlicedOrder
        AddHandler SlicedOrders_Undetermenistic, AddressOf UndetermenisticMessage
    End Sub

    Private Sub cboBuySell_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, True, Nothing, False)
    End Sub

    ''' <summary>
    ''' Shows the panel that fits the slice type. Unlimited forces the max slice quantity to 0 and
    ''' locks the box. Any other text leaves the panels as they were.
    ''' </summary>
    Private Sub cboFrequency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSliceType.SelectedIndexChanged

        If cboSliceType.Text = "Limited Rounds" Then
            pnlNoOfRounds.Visible = True
            pnlTime.Visible = False
            pnlQtyPerSlice.Visible = False
            txtMaxSliceQuantity.Enabled = True

        ElseIf cboSliceType.Text = "Limited Time" Then
            ' Drops the current seconds, so 10:15:42 becomes 10:15:00; the end time starts equal
            ' to the start time.
            dtpStartTime.Value = Now.Subtract(New TimeSpan(0, 0, Now.Second))
            dtpEndTime.Value = dtpStartTime.Value
            pnlTime.Visible = True
            pnlNoOfRounds.Visible = False
            pnlQtyPerSlice.Visible = False
            txtMaxSliceQuantity.Enabled = True

        ElseIf cboSliceType.Text = "Unlimited" Then
            pnlTime.Visible = False
            pnlNoOfRounds.Visible = False
            pnlQtyPerSlice.Visible = False
            txtMaxSliceQuantity.Text = 0
            txtMaxSliceQuantity.Enabled = False

        End If
    End Sub

    Private Sub cboOrderType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrderType.SelectedIndexChanged

        ' Limit orders clear and disable the trigger box; stop-loss enables it and keeps any typed
        ' value.
        If cboOrderType.Text = ORDER_TYPE_LIMIT Then
            txtTriggerPrice.Text = ""
            txtTriggerPrice.Enabled = False
        ElseIf cboOrderType.Text = ORDER_TYPE_SL Then
            txtTriggerPrice.Enabled = True
        End If
    End Sub

    Private Sub PopulateControls()
        ' Control population goes through PopulateScrip, which also reloads the variables.
        PopulateScrip()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Exit Sub
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' Refresh resets the boxes and the list but leaves the slicing thread and the module
        ' variables as they are.
        ClearControls()
        EnableDisableControls(True)
        pnlSlicingIndicator.Visible = False
        btnPlace.Enabled = False
        ctlInheritedList.Clear()

    End Sub

    Private Sub bntStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' Asks for confirmation first, and acts only when the slicing thread is alive.
        Dim objContinueResult As CommonDialog.CustomDialogResults = CommonDialog.MyMessage.Show("Are you sure!!! You want to stop OrderSlicing?", "", "", CustomDialogButtons.YesNo, CustomDialogIcons.Question)
        If objContinueResult = CommonDialog.CustomDialogResults.Yes Then

            If Not mobjThread Is Nothing AndAlso mobjThread.IsAlive = True Then
                Try
                    ' Thread.Abort raises ThreadAbortException inside the slicing thread; any
                    ' error from the call is logged and the buttons are still reset.
                    mobjThread.Abort()
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error while trying to Stop the Thread in Order Slicing." & ex.Message)
                End Try


                pnlSlicingIndicator.Visible = False
                btnPlace.Enabled = False
                btnRefresh.Enabled = True
                btnSlice.Enabled = True
            End If

        End If
    End Sub

    Private Sub Start()

    End Sub

#End Region

#Region "OrderEntry"

    ''' <summary>
    ''' Rebuilds mobjOrderEntry as a fresh list with one entry per order info for the current login
    ''' and selection. Each info gets the form's order type and trigger price before its entry is
    ''' built. Equity makes cash entries, every other market derivatives entries, all in Add mode.
    ''' If no info list comes back, the failure is logged and mobjOrderEntry is left unchanged.
    ''' </summary>
    Private Sub InitializeOrderEntryObject()
        Dim objScripOrderInfoList As ArrayList = GetCurrentlySelectedScript(mstrLoginID, mintExchangeId, mintMarketId, mstrInstrumentName, mstrExpiryDate, mstrStrikePrice, mstrOptionType, mstrSymbol, mstrSeries)
        If Not objScripOrderInfoList Is Nothing Then
            Dim objCashOrderEntry As OrderEntry.CashOrderEntry
            Dim objDerivativeOrderEntry As OrderEntry.DerivativesOrderEntry
            Dim objOrderInfo As OrderEntry.OrderInfo

            mobjOrderEntry = New System.Collections.ArrayList()

            For Each objOrderInfo In objScripOrderInfoList

                If mintMarketId = MKT_EQUITY_VALUE Then
                    CType(objOrderInfo, OrderEntry.CashOrderInfo).OrderType = mstrOrderType
                    CType(objOrderInfo, OrderEntry.CashOrderInfo).TriggerPrice = mdecTriggerPrice
                    objCashOrderEntry = New OrderEntry.CashOrderEntry(CType(objOrderInfo, OrderEntry.CashOrderInfo))
                    objCashOrderEntry.Mode = OrderEntry.CashOrderEntry.MODES.Add
                    objCashOrderEntry.BusinessLogic = gobjBusinessLogic
                    objCashOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator
                    ' Copies this form's shared flag onto the shared CashOrderEntry flag, which
                    ' the cash entries read until another entry is made. The derivatives branch
                    ' does not copy it.
                    OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY

                    ' Removing the handler before adding it keeps exactly one subscription per
                    ' entry; removing a handler that is not attached does nothing.
                    RemoveHandler objCashOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler objCashOrderEntry.OrderSent, AddressOf OrderSentToServer

                    ' The price comes from the order info, not from the price box.
                    SetCashValuesFromControl(objCashOrderEntry, CType(objOrderInfo, OrderEntry.CashOrderInfo).Price)
                    mobjOrderEntry.Add(objCashOrderEntry)
                Else
                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).OrderType = mstrOrderType
                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).TriggerPrice = mdecTriggerPrice
                    objDerivativeOrderEntry = New OrderEntry.DerivativesOrderEntry(CType(objOrderInfo, OrderEntry.DerivativesOrderInfo))
                    ' Derivatives entries use the mode enum declared on CashOrderEntry.
                    objDerivativeOrderEntry.Mode = OrderEntry.CashOrderEntry.MODES.Add
                    objDerivativeOrderEntry.BusinessLogic = gobjBusinessLogic
                    objDerivativeOrderEntry.BuySellIndicator = objOrderInfo.BuySellIndicator

                    RemoveHandler objDerivativeOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler objDerivativeOrderEntry.OrderSent, AddressOf OrderSentToServer

                    SetDerivativeValuesFromControl(objDerivativeOrderEntry, CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price)
                    mobjOrderEntry.Add(objDerivativeOrderEntry)
                End If
            Next
        Else
            ' Without an order info list no entries are built, so mobjOrderEntry keeps its
            ' previous value.
            Infrastructure.Logger.WriteLog("Error in ManualQuoteEntry,SendOrders. Currently Selected Scrip is nothing")
        End If
    End Sub

#End Region

End Class
