' Drives a quote strategy entry form. Loading fills the exchange and market lists and adds numeric
' key filters, then, depending on manual entry and the current mode, either fills the fields from
' the stored strategy details or opens them for a new entry. Save validates the fields, copies
' them into a strategy details object and raises SaveStrategyDetails, whose handler reports any
' error back through the message argument. Pause and Stop look up the running strategy in the
' shared active strategy cache by a key built from user id, exchange, market and token. Start
' needs a saved strategy: it builds one cash or derivatives order entry per selected scrip, then
' either submits them directly for manual entry or hands off to AutoQuoteEntry.
Imports System.Collections.Generic
Imports GUI

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Color

Imports CommonDialog
Imports Constants
Imports Utilities.UtilitiesHelper
Imports System.Runtime.InteropServices

Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm


#Region " Load "

    ''' <summary>
    ''' Order matters here: the combos are filled before the default exchange is selected and before
    ''' PopulateControls sets their text by name. Manual entry only wires key-down handling and
    ''' skips every mode branch below.
    ''' </summary>
    Private Sub frmQuoteOrderEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ColorControls()
        lblConfirm.Visible = False

        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
        ' Selects the default exchange by converting the global default exchange name into its id.
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

        ctlUserControl.LoginDetails = gobjUtilityLoginDetails

        ' Starts on the first frequency entry; PopulateControls overwrites it in Edit and Modify.
        cboFrequency.SelectedIndex = 0

        ' Quantity, duration and rounds use the plain numeric filter, while the three price fields
        ' use the variant named for minus and plus signs.
        AddHandler txtQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtBuyPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtDuration.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtRounds.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtSellPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        AddHandler txtSellPriceDiff.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign

        If mblnIsManualEntry Then
            SetKeyDownControl(Me.Controls)
        Else
            ' Edit calls the general disable routines for controls and buttons before showing the
            ' stored strategy. Modify only disables the static panel, scrip search, user,
            ' pro/client and frequency, so the other inputs keep their current state.
            If mintMode = MODES.Edit Then

                EnableDisableControls(False)
                EnableDisableButtons(False)

                PopulateControls()

            ElseIf mintMode = MODES.Modify Then

                pnlStaticControls.Enabled = False
                pnlScripSearch.Enabled = False
                ctlUserControl.Enabled = False
                chkProClient.Enabled = False
                cboFrequency.Enabled = False

                PopulateControls()
            Else
                ' Any other mode is treated as a fresh entry: controls and buttons are enabled and
                ' focus goes to the strategy name.
                EnableDisableControls(True)
                EnableDisableButtons(True)
                txtStrategyName.Focus()

                ' Pro/client is pre-ticked only when both the form default and the global setting
                ' are True.
                If DefaultProClient = True And gblnDefaultSettingOfProClientIfApplicable = True Then
                    chkProClient.Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the stored strategy details into the controls and does nothing when no details are
    ''' loaded. The exchange and market combos are set by display text, so their lists must already
    ''' be filled by the Load handler.
    ''' </summary>
    Private Sub PopulateControls()
        If Not mobjStrategyDetails Is Nothing Then
            txtStrategyName.Text = mobjStrategyDetails.Strategy_Name
            cboExchange.Text = mobjStrategyDetails.ExchangeString
            cboMarket.Text = mobjStrategyDetails.MarketString
            chkProClient.Checked = Me.IsProClient(mobjStrategyDetails.Pro_Cli)
            Me.ctlUserControl.SetTxtBackOfficeId = mobjStrategyDetails.User_For_Strategy
            Me.txtUserID.Text = CStr(mobjStrategyDetails.UserId)
            txtQuantity.Text = CStr(mobjStrategyDetails.Qty)
            txtBuyPrice.Text = CStr(mobjStrategyDetails.Buy_Price_lmt)
            txtSellPriceDiff.Text = CStr(mobjStrategyDetails.Price_diff)


            txtSellPrice.Text = CStr(mobjStrategyDetails.Sell_Price_lmt)
            cboFrequency.Text = GetFrequecyString(mobjStrategyDetails.Frequency)
            txtRounds.Text = CStr(mobjStrategyDetails.No_of_Rounds)
            ' The stored duration is divided by 10000 for display, so a stored 300000 shows as 30.
            txtDuration.Text = CStr(mobjStrategyDetails.Duration_In_Min / 10000)


            lblStatus.Text = mobjStrategyDetails.Status


            Me.chkAutoUpgradeQuote.Checked = mobjStrategyDetails.IsAutoUpdateQuote

            ' Equity strategies are identified by symbol and series in the security panel; every
            ' other market uses the contract selector with instrument, expiry, strike, option type
            ' and symbol.
            If mobjStrategyDetails.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                pnlContractSearch.Visible = False
                pnlSecuritySearch.Visible = True

                ctlSymbol.Text = mobjStrategyDetails.Symbol
                txtSeries.Text = mobjStrategyDetails.Series

            Else
                pnlContractSearch.Visible = True
                pnlSecuritySearch.Visible = False

                ' Events are switched off while the five contract fields are assigned one after
                ' another, and switched back on once all are set.
                ctlContractSelector.DoNotFireAnyEvents = True
                ctlContractSelector.InstrumentName = mobjStrategyDetails.Instrument
                ctlContractSelector.ExpiryDate = mobjStrategyDetails.Expiry_Dt
                ctlContractSelector.DisplayStrikePrice = mobjStrategyDetails.Strike_prc
                ctlContractSelector.OptionType = mobjStrategyDetails.Option_type
                ctlContractSelector.Symbol = mobjStrategyDetails.Symbol
                ctlContractSelector.DoNotFireAnyEvents = False

            End If

            ' Live executed and pending quantities and rounds are pushed separately for the buy
            ' and sell sides.
            UpdateExecutedQty(BUY_VALUE, mobjStrategyDetails.Lv_Executed_Buy_Qty)
            UpdateExecutedQty(SELL_VALUE, mobjStrategyDetails.Lv_Executed_Sell_Qty)

            UpdatePendingQty(BUY_VALUE, mobjStrategyDetails.Lv_Pending_Buy_Qty)
            UpdatePendingQty(SELL_VALUE, mobjStrategyDetails.Lv_Pending_Sell_Qty)

            UpdateExecutedRounds(BUY_VALUE, mobjStrategyDetails.Lv_Executed_Buy_Rounds)
            UpdateExecutedRounds(SELL_VALUE, mobjStrategyDetails.Lv_Executed_Sell_Rounds)

            UpdatePendingRounds(BUY_VALUE, mobjStrategyDetails.Lv_Pending_Buy_Rounds)
            UpdatePendingRounds(SELL_VALUE, mobjStrategyDetails.Lv_Pending_Sell_Rounds)

            ' Runs after the symbol or contract fields have been filled from the stored details.
            PopulateScrip()


        End If
    End Sub

#End Region


#Region " Grid Button Click Events "

    ''' <summary>
    ''' Refreshes the scrip, validates, then copies the controls into the details object. In Add
    ''' mode a new details object is created first; other modes update the one loaded earlier.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim strMessage As String = String.Empty
        PopulateScrip()
        If Me.ValidateControls(strMessage) Then

            If mintMode = MODES.Add Then
                mobjStrategyDetails = New ZALRORO.StrategyDetails
            End If

            PopulateStrategyDetails(mobjStrategyDetails)

            ' Start becomes available as soon as validation passes, before the listener reports
            ' whether the save worked.
            btnStart.Enabled = True

            ' After the event, a non-blank strMessage means failure; Nothing, empty or
            ' whitespace-only counts as success.
            RaiseEvent SaveStrategyDetails(mobjStrategyDetails, strMessage, mobjStrategyDetails.Strategy_Id)

            If strMessage IsNot Nothing AndAlso strMessage.Trim.Length > 0 Then

                MyMessage.Show("Save Failed. " & strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            Else

                ' On success the book is refreshed and the inputs are locked.
                RaiseEvent RefreshBook()
                MyMessage.Show("Successfully Saved. ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                Me.EnableDisableControls(False)
                ' After a successful add the form stays open, saved after add, so Start can be
                ' pressed. Other modes close the form.
                If mintMode <> MODES.Add Then
                    Hide()
                Else
                    mintMode = MODES.SavedAfterAdd
                End If
            End If

        Else
            MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If

    End Sub

    ''' <summary>
    ''' Does nothing when the active strategy cache is empty. PopulateScrip runs before the key is
    ''' built from the user id, exchange, market and token fields.
    ''' </summary>
    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click

        If gobjActiveStrategyCache.Count > 0 Then
            PopulateScrip()

            ' Cache key is user id, exchange id, market id and token joined by ^, for example
            ' U1^1^2^12345.
            Dim strKey As String = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
            Dim objStrategy As Strategy

            objStrategy = CType(gobjActiveStrategyCache(strKey), Strategy)

            If Not objStrategy Is Nothing Then

                ' Suspends the thread but leaves the strategy in the cache; switching to Modify
                ' means a later save updates this details object instead of creating a new one,
                ' and the status shows the P status string.
                objStrategy.SuspendThread()
                mintMode = MODES.Modify
                lblStatus.Text = GetStatusString("P")

                MyMessage.Show("Strategy Successfully Paused.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)

            Else
                MyMessage.Show("Strategy not present for modification, please add a new strategy.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If

        End If
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click

        If gobjActiveStrategyCache.Count > 0 Then
            PopulateScrip()

            Dim strKey As String = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
            Dim objStrategy As Strategy

            objStrategy = CType(gobjActiveStrategyCache(strKey), Strategy)

            If Not objStrategy Is Nothing Then

                objStrategy.StopThread()
                ' Called with the same cache key right after this instance's thread is stopped.
                Strategy.KillAllStratagies(strKey)

                MyMessage.Show("Strategy Successfully Stopped.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)

                lblStatus.Text = GetStatusString("I")

                'If at any time strategy gets closed pls remove strategy from gobjActiveStrategyCache    
                gobjActiveStrategyCache.Remove(strKey)
                objStrategy = Nothing
                Me.Hide()

            Else
                MyMessage.Show("Failed to Stop. Strategy not present.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If

        End If
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Start()
    End Sub

    ''' <summary>
    ''' Only hides the form, so its fields and mode are kept for the next time it is shown.
    ''' </summary>
    Private Sub bntCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntCancel.Click
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Refuses to run in Add mode, so the strategy must be saved first, which moves the mode to
    ''' SavedAfterAdd. It refreshes the member variables from the controls, validates, sends the
    ''' orders and, for non-manual entry, starts auto quoting; only when AutoQuoteEntry returns True
    ''' does the mode become Edit and the status R.
    ''' </summary>
    Private Sub Start()
        If Not (mintMode = MODES.Add) Then
            Dim strMessage As String = String.Empty
            PopulateVariablesFromControl(True)


            If ValidateControls(strMessage) = True Then

                If mblnIsManualEntry Then
                    mintOrderPuncedCount = 0    'make its zero coz the next function has a loop
                End If

                SendOrders()

                If Not mblnIsManualEntry Then
                    If AutoQuoteEntry() = True Then
                        mintMode = MODES.Edit
                        lblStatus.Text = GetStatusString("R")

                        MyMessage.Show("Strategy Successfully Started.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    End If
                End If

            Else
                MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Else
            MyMessage.Show("Please Save the Strategy first and then Press Start.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub


    ''' <summary>
    ''' Builds one order entry object per scrip returned for the current user, exchange, market and
    ''' contract fields and stores them in mobjOrderEntry. A Nothing scrip list is only logged, and
    ''' mobjOrderEntry keeps whatever it held before.
    ''' </summary>
    Private Sub SendOrders()

        Dim colSelectedScrip As ArrayList = GetCurrentlySelectedScript(ctlUserControl.SubUserBackOfficeId.Trim(), mintExchangeId, _
                                                                        mintMarketId, mstrInstrumentName, mstrExpiryDate, _
                                                                        mstrStrikePrice, mstrOptionType, mstrSymbol, mstrSeries)

        If Not colSelectedScrip Is Nothing Then

            ' Replaced on every call, so entries from an earlier Start are dropped from this
            ' field.
            mobjOrderEntry = New ArrayList

            For Each objOrderInfo As OrderEntry.OrderInfo In colSelectedScrip

                ' Equity market orders become cash orders; any other market id gets derivatives
                ' orders. The equity constant is converted with CDbl for the comparison.
                If mintMarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) Then

                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Volume = txtQuantity.Text

                    ' Buy-side orders take the buy price box and every other side takes the sell
                    ' price box; both sides use the same quantity.
                    If objOrderInfo.BuySellIndicator = BUY Then
                        CType(objOrderInfo, OrderEntry.CashOrderInfo).Price = txtBuyPrice.Text
                    Else
                        CType(objOrderInfo, OrderEntry.CashOrderInfo).Price = txtSellPrice.Text
                    End If

                    Dim objCash As OrderEntry.CashOrderEntry = _
                        New OrderEntry.CashOrderEntry(CType(objOrderInfo, OrderEntry.CashOrderInfo))

                    objCash.Mode = OrderEntry.CashOrderEntry.CONTROL_MODE.None
                    objCash.BusinessLogic = gobjBusinessLogic
                    objCash.BuySellIndicator = objOrderInfo.BuySellIndicator

                    ' Copies the form's confirm-on-order setting into a field set through the cash
                    ' order entry type itself, not this instance.
                    OrderEntry.CashOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                    'Cash order entry page uses events to 
                    'communicate, order send sucess or failure.
                    'Purpose of this is form decopling.
                    'More details at event OrderSentToServer.
                    RemoveHandler objCash.OrderSent, AddressOf OrderSentToServer
                    ' Removing first means the handler ends up attached only once, even if it was
                    ' already attached.
                    AddHandler objCash.OrderSent, AddressOf OrderSentToServer

                    ' Applies the remaining control values together with the price just chosen for
                    ' this side.
                    SetCashValuesFromControl(objCash, CType(objOrderInfo, OrderEntry.CashOrderInfo).Price)
                    mobjOrderEntry.Add(objCash)
                Else
                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Volume = txtQuantity.Text

                    If objOrderInfo.BuySellIndicator = BUY Then
                        CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price = txtBuyPrice.Text
                    Else
                        CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price = txtSellPrice.Text
                    End If

                    Dim objDerivatives As OrderEntry.DerivativesOrderEntry = _
                        New OrderEntry.DerivativesOrderEntry(CType(objOrderInfo, OrderEntry.DerivativesOrderInfo))
                    objDerivatives.Mode = OrderEntry.DerivativesOrderEntry.CONTROL_MODE.None
                    objDerivatives.BusinessLogic = gobjBusinessLogic
                    objDerivatives.BuySellIndicator = objOrderInfo.BuySellIndicator

                    'Deivatives Order Entry page uses events to 
                    'communicate, order send sucess or failure.
                    'Purpose of this is form decopling.
                    'More details at event OrderSentToServer.
                    RemoveHandler objDerivatives.OrderSent, AddressOf OrderSentToServer
                    AddHandler objDerivatives.OrderSent, AddressOf OrderSentToServer


                    SetDerivativeValuesFromControl(objDerivatives, CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price)
                    mobjOrderEntry.Add(objDerivatives)
                End If
            Next

            ' Only manual entry submits here; in the other case Start calls AutoQuoteEntry
            ' afterwards.
            If mblnIsManualEntry Then
                SaveOrder()
            End If
        Else
            Infrastructure.Logger.WriteLog("Error in ManualQuoteEntry,SendOrders. Currently Selected Scrip is nothing")
        End If

    End Sub

    ''' <summary>
    ''' Submits the built orders in list order and stops at the first failure, keeping the entry
    ''' state of the last order processed. The mode, state and bulk checks after the loop read the
    ''' entry at index 1 of mobjOrderEntry.
    ''' </summary>
    Private Sub SaveOrder()

        Dim blnSuccess As Boolean
        Dim blnSuccess2 As Boolean
        Dim lngErrorCode As Integer
        Dim strErrorString As String = String.Empty

        Dim intIndex As Integer = 0

        For intIndex = 0 To mobjOrderEntry.Count - 1

            If mobjOrderEntry(intIndex).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                blnSuccess = CType(mobjOrderEntry(intIndex), OrderEntry.CashOrderEntry).SaveOrder(Me.Parent, strErrorString, lngErrorCode, False, False, False)
                mintOrderEntryState = CType(mobjOrderEntry(intIndex), OrderEntry.CashOrderEntry).OrderEntryState
            Else
                blnSuccess = CType(mobjOrderEntry(intIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(Me.Parent, strErrorString, lngErrorCode, False, False, True, False)
                mintOrderEntryState = CType(mobjOrderEntry(intIndex), OrderEntry.DerivativesOrderEntry).OrderEntryState
            End If

            '//Bulk order entry cannot be made for these stocks.
            If Not blnSuccess Then
                Exit For
            End If

        Next

        ' The flag is only ever set here from the last processed order's state, never cleared.
        If mintOrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
            mblnOrderEntered = True
        End If

        ' With error code 9, a non-empty quantity and an error text containing MAX in any case,
        ' the user is asked whether to proceed. Yes resubmits every order, with the cash orders'
        ' fourth argument now True; either answer sets blnSuccess2, which suppresses the error
        ' message further down.
        If lngErrorCode = 9 Then

            If txtQuantity.Text.Length > 0 Then                                 '//This means that it is following from TWS screen
                If Not strErrorString Is Nothing AndAlso strErrorString.Length > 0 Then
                    If UCase(strErrorString).IndexOf("MAX") >= 0 Then
                        If MyMessage.Show(strErrorString & vbCrLf & " Do you want to proceed ?", _
                                            gstrMyTitle, Me.Text, _
                                            CommonDialog.CustomDialogButtons.YesNo, _
                                            CommonDialog.CustomDialogIcons.Information) = CommonDialog.CustomDialogResults.Yes Then

                            For intIndex = 0 To mobjOrderEntry.Count - 1
                                If mobjOrderEntry(intIndex).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                                    blnSuccess = CType(mobjOrderEntry(intIndex), OrderEntry.CashOrderEntry).SaveOrder(Me.Parent, strErrorString, lngErrorCode, True, False, False)
                                Else
                                    blnSuccess = CType(mobjOrderEntry(intIndex), OrderEntry.DerivativesOrderEntry).SaveOrder(Me.Parent, strErrorString, lngErrorCode, False, False, True, False)
                                End If
                            Next
                            blnSuccess2 = True
                        Else
                            blnSuccess2 = True
                        End If
                    End If
                End If
            End If

        End If

        ' When client retention is on and the entry is in Add mode, a ticked box remembers the
        ' back-office id only if none is stored yet, and an unticked box clears it.
        If RETAIN_CLIENT Then
            If mobjOrderEntry(1).Mode = MODES.Add Then
                If chkRetainClient.Checked Then
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER = "" Then
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = CType(mobjOrderEntry(1), OrderEntry.OrderInfo).BackOfficeId
                    Else
                    End If
                Else
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                End If
            End If
        End If

        ' A successful save that awaits confirmation and is not a bulk order shows the confirm
        ' prompt: the custom second order key if set, else Ctrl when confirm-on-order-entry is on.
        ' Outside Edit the inputs are locked while waiting.
        If blnSuccess = True AndAlso (mobjOrderEntry(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation AndAlso _
                                  mobjOrderEntry(1).UsedForBulkOrders = False) Then
            If mobjOrderEntry(1).Mode = MODES.Edit Then
            Else

                EnableDisableControls(False)
            End If
            If gblnCustomOrderEntryKeys = True And Not gstrOrderKey2 = "" Then
                lblConfirm.Text = "Press " & gstrOrderKey2 & " To Confirm"
            ElseIf gblnControlOnOrderEntry Then
                lblConfirm.Text = "Press Ctrl To Confirm"
            End If
            lblConfirm.Visible = True
            lblConfirm.Focus()
        ElseIf blnSuccess = False AndAlso mobjOrderEntry(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired Then
            If mobjOrderEntry(1).Mode = MODES.Edit Then
            Else
                EnableDisableControls(True)
            End If
            lblConfirm.Visible = False
        End If

        ' Error code 0 shows the text with the error icon; any other code uses the information
        ' icon.
        If blnSuccess2 = False AndAlso (Not strErrorString Is Nothing AndAlso strErrorString.Length > 0) Then
            If lngErrorCode = 0 Then
                MyMessage.Show(strErrorString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                MyMessage.Show(strErrorString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        End If

        ' Once the order is entered the form hides and, outside Edit, focus goes to the active
        ' popup window if it is visible, otherwise to the active MDI child, otherwise to the MDI
        ' main window.
        If mobjOrderEntry(1).OrderEntryState = OrderEntry.CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
            Me.Hide()
            If mobjOrderEntry(1).Mode <> MODES.Edit Then

                'Obacht : the parent here removes the child window with a Put Focus()
                'donot recreate the code in any child order - its almost removed 

                If gfrmPopupWinColl IsNot Nothing Then  '//This means that a popup window was created.The child window must be brough on top of popupwindow.
                    ' Exit Sub below skips the MDI fallback once the popup has been given focus.
                    Dim frmPopup As Form = CType(gfrmPopupWinColl(gstrActivePopupWin), cmpForm)
                    If Not frmPopup Is Nothing AndAlso frmPopup.Visible AndAlso frmPopup.Handle <> IntPtr.Zero Then
                        Putfocus(frmPopup.Handle)
                        Exit Sub
                    End If
                End If

                If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                Else
                    Putfocus(gfrmMDIMain.Handle)
                End If

            End If
        End If

    End Sub


#End Region

End Class
