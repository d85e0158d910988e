' Drives one part of the derivatives order entry screen: loading a new or existing order into its
' fields, and building the name and value pairs shown in the order details window. AddOrder and
' EditOrder both go through LoadOrder, which creates mobjOrderEntry, copies the stored order
' settings and hooks the sent event, before PopulateControls fills the screen. EditOrder also
' keeps a ChangedOrderDetails snapshot in mobjOldOrderEntry, which ShowOrderDetails later compares
' with the current values to mark changed rows. mobjParameterNames and mobjParameterValues are
' filled at the same fixed indices (0 to 14), so a row's name and value pair by position. Key
' filtering for price boxes and a reload of the order whenever the expiry date changes complete
' the screen's behaviour.
Imports System.Runtime.InteropServices
Imports Utilities
Imports Utilities.UtilitiesEnumCollection

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

#Region "Private Variables"
#End Region

#Region "Public Methods and Properties"

        ''' <summary>
        ''' Fills the row labels for the details window; slots 5, 6, 9 and 11 get a blank name when
        ''' their field does not apply, and all other slots always get a name.
        ''' </summary>
        Private Sub SetOrderDetailNamesForDisplay()
            mobjParameterNames(0) = "BuySellIndicator"
            mobjParameterNames(1) = "Exchange"
            mobjParameterNames(2) = "Symbol"
            mobjParameterNames(3) = "InstrumentType"
            mobjParameterNames(4) = "ExpiryDate"
            mobjParameterNames(7) = "Volume"
            mobjParameterNames(8) = "GoodTillDate"
            mobjParameterNames(10) = "Price"
            mobjParameterNames(12) = "BackOfficeId"
            mobjParameterNames(13) = "OrderType"
            ' Strike price is named only when the selector shows it and the order's strike is
            ' neither -1 nor 0; for example, a strike of 0 leaves slot 5 blank.
            If ctlContractSelector.ShowStrikePrice AndAlso (Not mobjOrderEntry.StrikePrice = -1) AndAlso (Not mobjOrderEntry.StrikePrice = 0) Then
                mobjParameterNames(5) = "StrikePrice"
            Else
                mobjParameterNames(5) = ""
            End If
            If ctlContractSelector.ShowOptionType Then
                mobjParameterNames(6) = "OptionType"
            Else
                mobjParameterNames(6) = ""
            End If
            ' Disclosed volume and trigger price follow whether their text boxes are enabled, so a
            ' row is labelled only when the user could enter it.
            If txtDisclosedVolume.Enabled Then
                mobjParameterNames(9) = "DisclosedVolume"
            Else
                mobjParameterNames(9) = ""
            End If
            If txtTriggerPrice.Enabled Then
                mobjParameterNames(11) = "TriggerPrice"
            Else
                mobjParameterNames(11) = ""
            End If
            mobjParameterNames(14) = "ProClient"
        End Sub

        ''' <summary>
        ''' Array.Clear first, so a Nothing order leaves every value slot as Nothing instead of
        ''' keeping the previous order's values.
        ''' </summary>
        Private Sub SetOrderDetailValuesForDisplay(ByVal pobjOrderEntry As DerivativesOrderEntry)
            Array.Clear(mobjParameterValues, 0, mobjParameterValues.Length)
            If Not pobjOrderEntry Is Nothing Then
                mobjParameterValues(0) = pobjOrderEntry.BuySellIndicator
                mobjParameterValues(1) = pobjOrderEntry.Exchange
                mobjParameterValues(2) = pobjOrderEntry.Symbol
                mobjParameterValues(3) = pobjOrderEntry.InstrumentName
                mobjParameterValues(4) = pobjOrderEntry.ExpiryDate
                mobjParameterValues(5) = pobjOrderEntry.StrikePrice
                mobjParameterValues(6) = pobjOrderEntry.OptionType
                mobjParameterValues(7) = pobjOrderEntry.Volume
                ' Slot 8 of the names array is overwritten here with the good-till-cancel value,
                ' and CompareOrderDetailForChanges reads that same slot back to detect a change in
                ' it.
                mobjParameterNames(8) = pobjOrderEntry.GoodTillCancel
                ' The good-till date comes from the date picker's date part, with the time
                ' dropped, not from the order object.
                mobjParameterValues(8) = dtpGoodTillDate.Value.Date
                mobjParameterValues(9) = pobjOrderEntry.DisclosedVolume
                ' A price of 0 is shown as "Market Order"; any other price, such as 101.5, is
                ' shown as it is.
                If pobjOrderEntry.Price = 0 Then
                    mobjParameterValues(10) = "Market Order"
                Else
                    mobjParameterValues(10) = pobjOrderEntry.Price
                End If
                mobjParameterValues(11) = pobjOrderEntry.TriggerPrice
                mobjParameterValues(12) = ctlBackOfficeId.SubUserDetail
                ' RL and SL codes are given readable text and OCO is shown as its own constant;
                ' any other order type leaves slot 13 as Nothing from the earlier Array.Clear.
                If pobjOrderEntry.OrderType = Constants.General.ORDER_TYPE_RL Then
                    mobjParameterValues(13) = "Regular Lot"
                ElseIf pobjOrderEntry.OrderType = Constants.General.ORDER_TYPE_SL Then
                    mobjParameterValues(13) = "StopLoss"
                ElseIf pobjOrderEntry.OrderType = Constants.General.ORDER_TYPE_OCO Then
                    mobjParameterValues(13) = Constants.General.ORDER_TYPE_OCO
                End If
                mobjParameterValues(14) = pobjOrderEntry.ClientType
            End If
        End Sub

        ''' <summary>
        ''' Names must be set before values, and both before the comparison, because
        ''' CompareOrderDetailForChanges reads both arrays, including names slot 8.
        ''' </summary>
        Private Sub ShowOrderDetails(ByVal pintAddOrder As Integer)
            SetOrderDetailNamesForDisplay()
            SetOrderDetailValuesForDisplay(mobjOrderEntry)

            ' A pintAddOrder of 1 means a new order, so no rows are marked; any other value
            ' compares against the snapshot that EditOrder took.
            If pintAddOrder = 1 Then
                mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, Nothing)
            Else
                Dim lintDifferColumn() As Integer = CompareOrderDetailForChanges(mobjOldOrderEntry)
                mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, lintDifferColumn)
            End If
            mobjOrderDetails.MdiParent = Me.ParentForm
            ' The details window opens as an MDI child of this control's parent form at a fixed
            ' point; SetSize runs after Show.
            mobjOrderDetails.Location = New Point(300, 300)
            mobjOrderDetails.Show()
            mobjOrderDetails.SetSize()
        End Sub

        ''' <summary>
        ''' Returns the indices of rows whose current value differs from the snapshot, after
        ''' trimming both sides; for example, a volume edited from 10 to 20 with price unchanged
        ''' gives {7}.
        ''' </summary>
        Private Function CompareOrderDetailForChanges(ByVal pobjOldOrderEntryObject As ChangedOrderDetails) As Integer()
            Dim lobjDifferColumn As New ArrayList
            If Not mobjParameterValues(7).Trim = pobjOldOrderEntryObject.Volume.Trim Then
                lobjDifferColumn.Add(7)
            End If
            If Not mobjParameterValues(10).Trim = pobjOldOrderEntryObject.Price.Trim Then
                lobjDifferColumn.Add(10)
            End If
            If Not mobjParameterValues(9).Trim = pobjOldOrderEntryObject.DisclosedVolume.Trim Then
                lobjDifferColumn.Add(9)
            End If
            ' Order type is compared without regard to case, so "stoploss" and "StopLoss" count as
            ' the same.
            If Not (mobjParameterValues(13).Trim.ToUpper = pobjOldOrderEntryObject.OrderType.Trim.ToUpper AndAlso mobjParameterValues(13).Trim.ToUpper = pobjOldOrderEntryObject.OrderType.Trim.ToUpper) Then
                lobjDifferColumn.Add(13)
            End If
            ' Trigger price counts as changed only while its text box is enabled.
            If txtTriggerPrice.Enabled Then
                If Not mobjParameterValues(11).Trim = pobjOldOrderEntryObject.TriggerPrice.Trim Then
                    lobjDifferColumn.Add(11)
                End If
            End If

            ' Row 8 is marked if either the good-till date or the good-till-cancel value in names
            ' slot 8 differs from the snapshot.
            If Not (mobjParameterValues(8) = pobjOldOrderEntryObject.GoodTillDate AndAlso mobjParameterNames(8) = pobjOldOrderEntryObject.GoodTillCancel) Then
                lobjDifferColumn.Add(8)
            End If
            ' ToArray with Int32 gives a typed array; with no changes the result is empty, not
            ' Nothing.
            Return CType(lobjDifferColumn.ToArray(GetType(Int32)), Integer())
        End Function

        ''' <summary>
        ''' mblnClearingControls is True only while the exchange, volume, disclosed volume, price
        ''' and trigger price fields are cleared; the fields after it are cleared with the flag back
        ''' at False.
        ''' </summary>
        Private Sub ClearControls()
            mblnClearingControls = True
            cboExchange.Text = ""
            txtVolume.Text = ""
            txtDisclosedVolume.Text = ""
            txtPrice.Text = ""
            txtTriggerPrice.Text = ""
            mblnClearingControls = False

            ' The back office id control is reset through its own property, not by clearing text.
            ctlBackOfficeId.ResetControlDisplay = True

            cboRetensionStatus.Text = ""
            btnSaveOrder.Text = ""
            cboProClient.Text = ""
            txtUserRemarks.Text = ""
        End Sub

        ''' <summary>
        ''' In Add mode the script information is refreshed before the fields are shown as a new
        ''' order; any other mode shows them as a modification. The result is always True.
        ''' </summary>
        Public Function InitializeControl() As Boolean
            ClearControls()
            If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Add Then
                mobjOrderEntry.SetScriptInfoDetails()
                SetValuesToControl(True)
            Else
                SetValuesToControl(False)
            End If
            Return True
        End Function

        ''' <summary>
        ''' A Nothing or blank exchange clears the expiry list and sets exchange and market to 0
        ''' before returning, so the lookups below never get an empty exchange.
        ''' </summary>
        Private Sub SetExpiryDates(ByVal pstrExchangeString As String, ByVal pstrMarketString As String)
            If pstrExchangeString Is Nothing OrElse pstrExchangeString.Trim = "" Then
                ctlContractSelector.ExpiryDates = Nothing
                ctlContractSelector.SetExchangeMarket(0, 0, String.Empty)
                Exit Sub
            End If

            ' The selector takes ids, not display strings, so both are converted before use.
            Dim lstrExchangeId As String = gobjUtilityEMS.GetExchangeId(pstrExchangeString)
            Dim lstrMarketId As String = gobjUtilityEMS.GetMarketId(pstrMarketString)
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing OrElse Not gobjUtilitySQLScript Is Nothing Then
                ctlContractSelector.SetExchangeMarket(lstrExchangeId, lstrMarketId, String.Empty)
                ' Expiry dates come from the global SQL script source when either ZALRORO flag is
                ' set, and from the business logic's script details otherwise.
                If gblnZALROROSelf OrElse gblnZALROROAll Then
                    ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(lstrExchangeId, lstrMarketId)
                Else
                    ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(lstrExchangeId, lstrMarketId)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns False for a Nothing order or on any exception, with the exception's message
        ''' placed in pstrErrorMessage; True only after the controls are filled.
        ''' </summary>
        Public Function AddArbitrageOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String) As Boolean
            Try
                If Not pobjDerivativesOrderInfo Is Nothing Then
                    pobjDerivativesOrderInfo.Mode = MODES.Add
                    mblnOrderEntered = False
                    ClearControls()
                    'set business object
                    mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
                    mobjOrderEntry.BusinessLogic = mobjBusinessLogic

                    EnableDisableControls(True)

                    'Disabling Trigger Price if user selected Book type as LIMIT, so that user cannot enter the Trigger Price for LIMIT Order 
                    If Not IsNothing(cboBookType.SelectedItem) Then
                        If cboBookType.SelectedItem.ToString = Constants.General.ORDER_TYPE_LIMIT Then
                            txtTriggerPrice.Enabled = False
                        End If
                    End If

                    'if add order populate the selected script into payload object
                    PopulateControls(True, False)

                    Return True
                End If
            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try

            Return False
        End Function

        ''' <summary>
        ''' Opens a new order with the contract, side and any quantity and prices it comes with;
        ''' with pblnPrcNQty the fields on the screen stay and only price and quantity are renewed.
        ''' </summary>
        Public Function AddOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String, Optional ByVal pblnPrcNQty As Boolean = False) As Boolean
            Try
                ' A Nothing order returns False without touching pstrErrorMessage.
                If pobjDerivativesOrderInfo Is Nothing Then Return False
                pobjDerivativesOrderInfo.Mode = MODES.Add
                ' A sent or modified order left the contract selector locked: a new order names
                ' its own contract, strike included, in it.
                ctlContractSelector.Enabled = True
                ' With pblnPrcNQty True, LoadOrder skips ClearControls, so the fields on screen
                ' stay and only price and quantity are refreshed by PopulateControls.
                LoadOrder(pobjDerivativesOrderInfo, pblnPrcNQty)
                PopulateControls(True, pblnPrcNQty)
                Return True
            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Opens an order of the book for modification: its values are shown, the contract cannot
        ''' be changed and the values it had are kept to show what the user changes.
        ''' </summary>
        Public Function EditOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String) As Boolean
            Try
                If pobjDerivativesOrderInfo Is Nothing Then Return False
                ' Mode must be Edit before LoadOrder so the new DerivativesOrderEntry is built as
                ' a modification.
                pobjDerivativesOrderInfo.Mode = MODES.Edit
                LoadOrder(pobjDerivativesOrderInfo, False)
                ' The snapshot is taken after loading and before the screen is filled, so it holds
                ' the order's values as received; ShowOrderDetails compares against it.
                mobjOldOrderEntry = New ChangedOrderDetails(mobjOrderEntry)
                PopulateControls(False, False)
                ' Exchange and contract are locked for a modification; AddOrder unlocks the
                ' contract selector again.
                DisabledScripChangingControls()
                Return True
            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>Takes the order and the order settings of its exchange, market and side.</summary>
        Private Sub LoadOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByVal pblnPrcNQty As Boolean)
            mblnOrderEntered = False
            mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
            mobjOrderEntry.BusinessLogic = mobjBusinessLogic
            ' Settings are keyed by exchange id, market id and side joined with "|"; for exchange
            ' 1 and market 2 the key starts with "1|2|", followed by SideValue of the side.
            Dim lstrKey As String = CStr(pobjDerivativesOrderInfo.ExchangeID) & "|" & CStr(pobjDerivativesOrderInfo.MarketID) & "|" & SideValue(pobjDerivativesOrderInfo.BuySellIndicator)
            ' Only when a matching entry exists are the stored settings copied into the new
            ' order's OrderPrefSettings; otherwise the order keeps its defaults.
            If gstrOrdSettings IsNot Nothing AndAlso gstrOrdSettings.ContainsKey(lstrKey) Then mobjOrderEntry.OrderPrefSettings.Copy(gstrOrdSettings(lstrKey), mobjOrderEntry.OrderPrefSettings, 31)
            ' Removing before adding means that repeated loads of the same object never attach
            ' OrderSentToServer twice.
            RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
            AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
            If Not pblnPrcNQty Then ClearControls()
            EnableDisableControls(True)
        End Sub

        ''' <summary>
        ''' Shows the order on the screen: its contract, quantities and prices, and for a
        ''' modification also its book type, validity and account.
        ''' </summary>
        Private Sub SetValuesToControl(ByVal pblnAddOrderEntry As Boolean)
            ' Naming the contract runs ctlContractSelector_SymValueChanged, which takes the contract
            ' the selector shows (the previous one, as the instrument is named) and starts it at
            ' price 0, and a modification's order type takes the market's price: the order's own
            ' contract and prices are kept across both.
            Dim lstrPrice As String = mobjOrderEntry.Price, lstrTriggerPrice As String = mobjOrderEntry.TriggerPrice
            ' These locals hold the order's contract values before the selector is set, because
            ' setting it raises events that change mobjOrderEntry.
            Dim lstrSymbol As String = mobjOrderEntry.Symbol, lstrExpiryDate As String = mobjOrderEntry.ExpiryDate
            Dim lstrStrikePrice As String = mobjOrderEntry.StrikePrice, lstrOptionType As String = mobjOrderEntry.OptionType
            ctlContractSelector.InstrumentName = mobjOrderEntry.InstrumentName
            ctlContractSelector.Symbol = lstrSymbol
            ctlContractSelector.ExpiryDate = lstrExpiryDate
            ctlContractSelector.DisplayStrikePrice = lstrStrikePrice
            ctlContractSelector.OptionType = lstrOptionType
            If Not pblnAddOrderEntry Then
                ' Book type and retention status are copied only when non-blank, so an empty value
                ' keeps the combo's current text.
                If mobjOrderEntry.BookType <> "" Then cboBookType.Text = mobjOrderEntry.BookType
                If mobjOrderEntry.OrderRetentionStatus <> "" Then cboRetensionStatus.Text = mobjOrderEntry.OrderRetentionStatus
                ctlBackOfficeId.SetTxtBackOfficeId = mobjOrderEntry.BackOfficeId
            ElseIf cboProClient.Text = PRO Then
                ' A new order opened on PRO takes the broker's id again: setting LoginDetails, after
                ' PRO was chosen, cleared it.
                ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            End If
            ' The saved prices are restored after the selector events, then the text boxes are
            ' filled from the order.
            mobjOrderEntry.Price = lstrPrice
            mobjOrderEntry.TriggerPrice = lstrTriggerPrice
            txtVolume.Text = mobjOrderEntry.Volume
            txtPrice.Text = mobjOrderEntry.Price
            txtTriggerPrice.Text = mobjOrderEntry.TriggerPrice
            txtDisclosedVolume.Text = mobjOrderEntry.DisclosedVolume
            ' Runs last, once the side and contract are on screen.
            SetBuySellIndicatorColor()
        End Sub

        ''' <summary>
        ''' Locking both controls stops a modification from switching to another contract.
        ''' </summary>
        Private Sub DisabledScripChangingControls()
            cboExchange.Enabled = False
            ctlContractSelector.Enabled = False
        End Sub

#Region "Control Events"


#End Region

#End Region

#Region "User Events"
        'Handling the shortcut key combination at forms level.
        Private Sub BuySellFuturesControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            'Don't allow minus sign for Qty fields
            RemoveHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            ' Every handler here is removed before it is added, so reloading the form never
            ' attaches it twice. Quantity boxes use the plain numeric filter, which rejects minus.
            AddHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            RemoveHandler txtQtyMCX.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtQtyMCX.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            RemoveHandler txtTriggerPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
            ' Price and trigger price use the filter below, which allows minus only for some
            ' contracts.
            AddHandler txtTriggerPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus

            RemoveHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
            AddHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus

            RemoveHandler txtProcPerc.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtProcPerc.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            ' Every price edit also goes to HandlePriceChangeForProtectionPrice.
            RemoveHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
            AddHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice

            RemoveHandler Me.txtDisclosedVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler Me.txtDisclosedVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

            'If BOID Is blank in order entry then for zalvitro cash segment add IVRS user and if role is IVRS user
            RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
            AddHandler IVRS_UserChanged, AddressOf IVRSUserChanged

            SetKeyDownControl(MyBase.Controls)
            ' Panels are shown or hidden from the order's exchange and market, so mobjOrderEntry
            ' must be set before the control loads.
            VisibleInvisiblePanel(mobjOrderEntry.Exchange, mobjOrderEntry.Market)

            ' Stops the selector from choosing the first expiry on its own, so ExpDateChanged runs
            ' only for a date that is set.
            ctlContractSelector.SelectFirstExpiryDate = False
            'Lets Ctrl+Q work on this form
            ctlContractSelector.SetContractSelectorOwner = True

            If mobjOrderEntry.Mode = MODES.Add Then
                ' In insert mode, good-till-date entry is disabled for NMCE, ZALVITRO and USE.
                If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                    ' GetExchangeId is compared with value constants for NMCE and ZALVITRO, but
                    ' EX_USE is passed through GetExchangeId itself before comparing.
                    txtGTD.Enabled = False
                    dtpGoodTillDate.Enabled = False
                End If
            End If


            '============================================================
            'Required to check classes on SelectedIndexChanged ()
            MapControlToProperties()
            '============================================================

            If Me.mobjOrderEntry.Mode <> MODES.Edit Then
                ' Pro/client choice follows PRO_CLIENT_INDICATOR except in Edit mode, where its
                ' state is left as it is.
                cboProClient.Enabled = PRO_CLIENT_INDICATOR
            End If

            ctlBackOfficeId.IS_INOrderEntryPanel = True

            'Set The flag for Checking Whether The Combo box Should be Enabled or disabled
            ctlBackOfficeId.CheckInstrumentFlag = False

            'Start the Time stamp and bind the Change events for ensuring the 4 seconds for Every order entry
            mobjLastOrderTimeStamp.Start()

            ' Each expiry change now reloads the order for the contract the selector shows.
            AddHandler ctlContractSelector.ExpiryDateValueChanged, AddressOf ExpDateChanged

            'Clearing CPCode; for ZALVITRO it is enabled only when institutional orders are allowed
            If cboCPCode.DataSource Is Nothing Then
                ' Items are cleared only when the combo is not data-bound.
                cboCPCode.Items.Clear()
            End If
            ' CP code is enabled for every exchange other than ZALVITRO; for ZALVITRO only when
            ' institutional orders are allowed.
            If (gblnInstitutionalOrders AndAlso mobjOrderEntry.ExchangeID = Constants.General.EX_ZALVITRO_VALUE) OrElse mobjOrderEntry.ExchangeID <> Constants.General.EX_ZALVITRO_VALUE Then
                cboCPCode.Enabled = True
            Else
                cboCPCode.Enabled = False
            End If

            ' A modification is loaded before its row is added (BuySellControl.EditOrder), and the
            ' contract selector, loading with the row, refilled its instruments: the order's
            ' contract is shown again.
            If mobjOrderEntry.Mode = MODES.Edit Then SetValuesToControl(False)
        End Sub
        'Handling like a decimal control; the minus sign is allowed only for spread contracts and negative-price commodities.
        Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

            ' Minus is allowed in three cases. First, USE or ZALVITRO currency or commodities spread
            ' contracts. Second, ZALVITRO derivatives whose trimmed symbol ends in "S" (any case), or
            ' which are spread contracts. Third, commodities whose NegativeFlag is "2". Every
            ' other contract takes the branch that rejects minus.
            If ((mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_USE_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE) AndAlso ((mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.IsSpreadContract)) _
                OrElse (mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_DERIVATIVE_VALUE AndAlso ((Not String.IsNullOrEmpty(mobjOrderEntry.Symbol.Trim) AndAlso mobjOrderEntry.Symbol.Trim.ToUpper.EndsWith("S")) OrElse (Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.IsSpreadContract))) _
                OrElse (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso (Not mobjOrderEntry.ContractInfo.NegativeFlag Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2")) Then
                ' Acts only if no earlier handler took the key; setting Handled to True rejects
                ' the key, and the checks below set it back to False to let it through.
                If (Not e.Handled) Then
                    e.Handled = True
                    '********************************************************************************
                    '   Digits, backspace, decimal (.), Tab, "/" and negative (-) are allowed
                    '********************************************************************************
                    If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c OrElse e.KeyChar = "-"c Then
                        e.Handled = False
                        ' Whichever branch runs, a minus is let through only when the box holds no
                        ' minus yet; for example, "-" typed into "-5" is rejected, while "-" into
                        ' "5" is accepted wherever the caret is.
                        If (ctlContractSelector.Symbol.Length < 6 AndAlso e.KeyChar <> "-"c) Then
                            e.Handled = False
                            If e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, "-") > 0 Then
                                e.Handled = True
                            End If
                        Else
                            'Only one minus (-) sign is allowed
                            If e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, "-") > 0 Then
                                e.Handled = True
                            End If
                        End If
                    End If
                End If
            Else
                ' Contracts outside the three cases get the same set of keys, but without minus.
                If (Not e.Handled) Then
                    e.Handled = True
                    '********************************************************************************
                    '   Digits, backspace, decimal (.), Tab and "/" are allowed; negative (-) is not
                    '********************************************************************************
                    If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c Then
                        e.Handled = False
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Rebuilds the order for the contract the selector now names and loads it through
        ''' AddOrder; any exception is swallowed.
        ''' </summary>
        Private Sub ExpDateChanged(ByVal sender As Object, ByVal e As EventArgs)
            Try
                ' StackTrace(1) skips this frame; if ExpDateChanged is already on the stack, as
                ' when AddOrder below changes the expiry again, the call does nothing, which
                ' prevents endless re-entry.
                Dim lobjStackTrace As New StackTrace(1)
                If lobjStackTrace.ToString.IndexOf("BuySellFuturesControl.ExpDateChanged") = -1 Then
                    ' Bulk orders keep their contract and are not reloaded on an expiry change.
                    If Not mobjOrderEntry.UsedForBulkOrders Then
                        Dim lintBuySell As Integer = 1
                        Dim lobjSelectedContract As Utilities.ContractBase
                        If gblnZALROROAll OrElse gblnZALROROSelf Then

                            ' The selector's displayed strike and short expiry are converted to
                            ' the forms GetScript expects, from the same source the expiry list
                            ' used.
                            Dim StrString As String = UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice, ctlContractSelector.MarketId)
                            Dim LnExpDate As String = gobjUtilitySQLScript.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, ctlContractSelector.MarketId)
                            lobjSelectedContract = CType(gobjUtilitySQLScript.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, LnExpDate, StrString, ctlContractSelector.OptionType), Utilities.ContractBase)

                        Else

                            Dim StrString As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice, ctlContractSelector.MarketId)
                            Dim LnExpDate As String = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, ctlContractSelector.MarketId)
                            lobjSelectedContract = CType(mobjBusinessLogic.ScriptDetails.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, LnExpDate, StrString, ctlContractSelector.OptionType), Utilities.ContractBase)

                        End If

                        If Not lobjSelectedContract Is Nothing Then
                            ' Side is 1 unless the indicator reads "SELL" in any case, then 2.
                            If UCase(mobjOrderEntry.BuySellIndicator) = "SELL" Then lintBuySell = 2

                            Dim lstrAddtoSelectedTblString As String
                            ' The script is named as id^exchange^market, for example "123^1^2",
                            ' and passed both as the selection and as the table string.
                            lstrAddtoSelectedTblString = lobjSelectedContract.Id & "^" & lobjSelectedContract.ExchangeId & "^" & lobjSelectedContract.MarketId
                            Dim lCol As ArrayList = gfrmMDIMain.GetCurrentlySelectedScript(lstrAddtoSelectedTblString, lintBuySell, 0, False, lstrAddtoSelectedTblString, False, False, False, False, False, False)
                            If Not lCol Is Nothing Then
                                Dim lobjOrderInfo As OrderInfo
                                ' Each returned OrderInfo is passed to AddOrder in turn, so the
                                ' screen shows the last one; errors are not reported because the
                                ' message argument is discarded.
                                For i As Integer = 0 To lCol.Count - 1
                                    lobjOrderInfo = CType(lCol(i), OrderInfo)
                                    AddOrder(lobjOrderInfo, "", False)
                                Next
                            End If

                            lobjSelectedContract = Nothing
                        End If
                        Dim lblnUseBoxId As Boolean = False
                        Dim lstrboxID As String = ""
                        Dim lstrLastUserId As String = ""
                        ' Setting 23 is read as a Boolean through CBool and setting 24 as the id;
                        ' the id is written to the back office control only when the flag is True
                        ' and the id is non-blank.
                        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(23).Trim) Then lblnUseBoxId = CBool(mobjOrderEntry.OrderPrefSettings(23).Trim)
                        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(22).Trim) Then lstrLastUserId = mobjOrderEntry.OrderPrefSettings(22).Trim
                        lstrboxID = mobjOrderEntry.OrderPrefSettings(24).Trim
                        If lblnUseBoxId AndAlso lstrboxID.Trim.Length > 0 Then
                            ctlBackOfficeId.SetTxtBackOfficeId = lstrboxID
                        End If

                        ' Focus returns to the combo that raised the event; sender must be a
                        ' GUI.cmpCombobox, or the cast throws and the catch swallows it.
                        CType(sender, GUI.cmpCombobox).Focus()
                    End If
                End If
                lobjStackTrace = Nothing
            Catch ex As Exception

            End Try

        End Sub
#End Region

    End Class


End Namespace
