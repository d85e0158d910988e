' Handles validating and saving a cash order from this entry control. Screen values are copied
' into mobjOrderEntry, and its layer calls decide the result; this code turns the returned message
' and error code into dialogs, focus moves and enabled or disabled controls. Saving follows
' mobjOrderEntry.OrderEntryState: a first save may stop at SendForConfirmation, which locks the
' controls and adds a confirm hint to the caption. Once the state reaches OrderEntered, the
' control either resets for another order or hides and passes focus elsewhere, and
' mblnOrderEntered blocks repeat saves. An order-details window is built from parallel name and
' value arrays indexed 0 to 14, and symbol lists are rebound per exchange from a table set keyed
' by exchange and market.
Imports ApplicationScriptHandling
Imports MultiLegMW
Imports Constants
Imports Constants.General
Imports GUI
Imports Utilities
Imports CtlTextbox
Imports CommonFrontEnd
Imports AuthenticationControllerBase


Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region " Variable Declarations "
#Region "Class variables"
    'Declare a variable mobjOrderEntry of type Cash Order Entry

    'Declare a variable of type ChangedOrderDetails 

    'declaring the event for saving the arbitrage order

    'declaring the event for returning order values when saving bulk orders


#Region " User Defined Variables "

#End Region
#End Region

#End Region

#Region " Controls "
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' This function is to validate order
    ''' </summary>
    Public Function ValidateOrder() As Boolean
        'Variable declarations
        Dim lstrMessage As String = ""
        ' The layer fills this by reference: 0 means a general message, and a positive value is
        ' used directly as an index into mobjControls to focus the field at fault, so it must fall
        ' within that array.
        Dim lintErrorCode As Integer = 0
        Dim lblnResult As Boolean

        'assign values from controls to order entry object
        SetValuesFromControl()

        'call order entry layer function to validate orders
        lblnResult = mobjOrderEntry.ValidateOrder(lstrMessage, lintErrorCode, False)

        ' A message can come back whether validation passed or failed; only the icon depends on
        ' whether a field was named.
        If Not lstrMessage Is Nothing AndAlso lstrMessage.Length > 0 Then
            'General error. Just pop it up.
            If lintErrorCode = 0 Then
                CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogIcons.Information)
                'Field specific error. Pop it up and set the focus into the field
            Else
                CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogIcons.Exclamation)
            End If
        End If

        ' For example, error code 3 focuses mobjControls(3) when that slot holds a control; empty
        ' slots are skipped.
        If lintErrorCode > 0 Then
            If Not mobjControls Is Nothing AndAlso mobjControls.Length > 0 Then
                If mobjControls(lintErrorCode) IsNot Nothing Then
                    DirectCast(mobjControls(lintErrorCode), Control).Focus()
                End If
            End If
        End If
        ' The result is the layer's verdict alone; the dialogs and focus moves above do not change
        ' it.
        Return lblnResult
    End Function

    ''' <summary>
    ''' This function saves the order
    ''' </summary>
    Public Function SaveOrder() As Boolean
        'variable declaraation
        Dim lblnResult As Boolean
        Dim lstrMessage As String = String.Empty
        Dim lintErrorCode As Integer = 0
        ' Records that the trigger-fired notice was already shown, so the general message block
        ' further down does not show it a second time.
        Dim lblnIsTriggerFired As Boolean
        Dim lstrKey As String
        ' Once the layer reports OrderEntered, this flag makes every later call skip the whole
        ' body and return the default False, until the Add-mode reset below clears it.
        If Not mblnOrderEntered Then
            PopulateCurrentToken()
            lstrKey = CurrentKey
            'Assign values from control to order entry object.
            If mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
                ' Controls are copied only while validation is still required; in
                ' SendForConfirmation the values already held by mobjOrderEntry are resubmitted
                ' unchanged, so edits made after the first pass are not picked up.
                SetValuesFromControl()
            End If

            'Call layer function to save the order.
            lblnResult = mobjOrderEntry.SaveOrder(Me.ParentForm, lstrMessage, lintErrorCode, False, False, chkIsSOR.Checked)

            'Check for the enter state i.e whether the order entry can be further used to enter same order with different symbol.
            If mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
                ' This flag is what the reset branch near the end clears when the control stays
                ' open for another order.
                mblnOrderEntered = True
            End If

            ' ConfirmOrder means the layer wants the user to approve the order; answering anything
            ' other than Yes returns False and leaves the state as the layer set it.
            If lintErrorCode = ErrorCodes.enuValidateSaveError.ConfirmOrder Then
                If (CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) <> CommonDialog.CustomDialogResults.Yes) Then
                    Return False
                Else
                    ' The preference strings are parsed with CBool only when non-empty; an empty
                    ' setting counts as False.
                    Dim blnDefaultConfirmation As Boolean = False
                    If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim()) Then
                        blnDefaultConfirmation = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim())
                    End If

                    Dim strOrderConfirmChoice As String = ""
                    If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()) Then
                        strOrderConfirmChoice = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()
                    End If

                    ' The state moves to SendForConfirmation first. When a confirm key (OrdKey2)
                    ' is set, ControlOnOrderEntry is true or bulk mode is on, the second save is
                    ' left for a later call and the result counts as success; otherwise SaveOrder
                    ' runs again at once in the new state.
                    mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation
                    If (Not String.IsNullOrWhiteSpace(strOrderConfirmChoice) OrElse blnDefaultConfirmation) OrElse mobjOrderEntry.UsedForBulkOrders Then
                        lblnResult = True
                    Else
                        lblnResult = mobjOrderEntry.SaveOrder(Me.ParentForm, lstrMessage, lintErrorCode, False, False, chkIsSOR.Checked)
                    End If
                End If
            End If
            ' The trigger notice is shown only when a volume was typed; the flag then keeps it out
            ' of the general message block.
            If lintErrorCode = ErrorCodes.enuValidateSaveError.TriggerFired AndAlso txtVolume.Text.Length > 0 Then
                CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogIcons.Information)
                lblnIsTriggerFired = True
            End If

            'Changes are done in the below logic to avoid ProClient Code in ctCPCode combo-box value when a client order is saved.
            If lblnResult Then
                ' After a successful save, the client code may be kept for the next order. With
                ' RetainClient on, in Add or Arbitrage mode, the entered sub-user detail is stored
                ' in the preferences and, unless it equals BROKER_ID, in the shared settings for
                ' this exchange segment. With it off and the client type not PRO, the stored value
                ' is cleared.
                Dim lblnClientCodeinOrd As Boolean = False
                Dim lstrCPCode As String = ""
                Dim lstrClientCode As String = ""
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.RetainClient).Trim()) Then
                    lblnClientCodeinOrd = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.RetainClient).Trim())
                End If
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail).Trim()) Then
                    lstrClientCode = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail).Trim()
                End If
                lstrCPCode = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail).Trim()
                ' This is the array held in gstrOrdSettings under this exchange-segment key;
                ' because arrays are reference types, writes into it change the stored settings
                ' too.
                Dim lstrGStrOrdSetting() As String = DirectCast(gstrOrdSettings(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ExchSegTransKey)), String())
                If lblnClientCodeinOrd Then
                    If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
                        If lstrCPCode = "" OrElse lstrCPCode <> ctlBackOfficeId.SubUserDetail OrElse lstrCPCode <> BROKER_ID Then
                            mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail) = ctlBackOfficeId.SubUserDetail

                            ' The length check keeps the SubUserDetail index from being applied to
                            ' a missing or too-short settings array.
                            If Not lstrGStrOrdSetting Is Nothing AndAlso lstrGStrOrdSetting.Length > 1 AndAlso Not ctlBackOfficeId.SubUserDetail = BROKER_ID Then
                                lstrGStrOrdSetting(Constants.General.OrdSettingParamsCode.SubUserDetail) = ctlBackOfficeId.SubUserDetail
                                UserSettings.ApplyvalueToAll(Constants.General.OrdSettingParamsCode.RetainClient, "1", Constants.General.OrdSettingParamsCode.SubUserDetail, ctlBackOfficeId.SubUserDetail)
                            End If
                        End If
                    End If
                Else
                    If Not (cboProClient.Text = PRO) Then
                        mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail) = ""
                        If Not lstrGStrOrdSetting Is Nothing AndAlso lstrGStrOrdSetting.Length > 1 Then
                            lstrGStrOrdSetting(Constants.General.OrdSettingParamsCode.SubUserDetail) = ""
                        End If
                    End If
                End If
            End If
            ' This is reached after a successful first pass into SendForConfirmation outside bulk
            ' mode. Controls are locked so the values cannot change before confirmation, the
            ' details window may open, and the caption tells which key confirms.
            If lblnResult AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso Not mobjOrderEntry.UsedForBulkOrders Then
                If mobjOrderEntry.UsedForBulkOrders Then
                    EnableDisableEditableControls(False)
                Else
                    EnableDisableControls(False)
                End If
                If gblnShowOrderDetails Then
                    ShowOrderDetails(mobjOrderEntry.Mode)
                End If
                Dim blnDoubleKeyConfirmation As Boolean = False
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim()) Then
                    blnDoubleKeyConfirmation = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim())
                End If
                Dim strOrderConfirmKeyParam As String = ""
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()) Then
                    strOrderConfirmKeyParam = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()
                End If

                Dim lblnDefaultOrderConfirmation As Boolean = False
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim()) Then
                    lblnDefaultOrderConfirmation = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim())
                End If

                If blnDoubleKeyConfirmation AndAlso Not strOrderConfirmKeyParam = "" Then
                    ' Parent.Parent is the hosting form. For example, OrdKey2 = "F12" appends " -
                    ' Press F12 To Confirm"; ClearOnCloseOnSubmit removes exactly this text, so
                    ' both formats must stay the same.
                    Parent.Parent.Text = Parent.Parent.Text + " - Press " + strOrderConfirmKeyParam + " To Confirm"
                ElseIf lblnDefaultOrderConfirmation Then
                    Parent.Parent.Text = Parent.Parent.Text + " - Press Ctrl To Confirm"
                End If
                ' Focus returns to this control so that the confirming key press reaches it.
                Me.Focus()
            ElseIf Not lblnResult AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then

                ' The save failed while still needing validation; in bulk mode the editable
                ' controls are opened again for correction.
                If mobjOrderEntry.UsedForBulkOrders Then
                    EnableDisableEditableControls(True)
                Else
                    If lblnResult Then
                        EnableDisableControls(True)
                        If cboCPCode.DataSource = Nothing Then
                            cboCPCode.Enabled = False
                        End If
                    End If
                End If
            End If
            ' The confirm prompt was already shown as a Yes/No question and the trigger notice as
            ' information, so both are left out here; NormalError gets an information icon and any
            ' other code an exclamation.
            If lintErrorCode <> ErrorCodes.enuValidateSaveError.ConfirmOrder AndAlso Not lblnIsTriggerFired AndAlso Not lstrMessage Is Nothing AndAlso lstrMessage.Length > 0 Then
                'General error. Just pop it up.
                If lintErrorCode = ErrorCodes.enuValidateSaveError.NormalError Then
                    CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogIcons.Information)
                    'Field specific error. Pop it up and set the focus into the field
                Else
                    CommonDialog.MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogIcons.Exclamation)
                End If
            End If

            ' Uses the same field-focus mapping as ValidateOrder, so error codes must match the
            ' layout of mobjControls.
            If lintErrorCode > 0 Then
                If Not mobjControls Is Nothing AndAlso mobjControls.Length > 0 Then
                    If Not mobjControls(lintErrorCode) Is Nothing Then
                        DirectCast(mobjControls(lintErrorCode), Control).Focus()
                    End If
                End If
            End If

            ' In bulk mode, reaching SendForConfirmation hands the gathered values to the bulk
            ' caller through ReturnOrderValues and hides the control; the method then returns
            ' False whatever lblnResult holds.
            If mobjOrderEntry.UsedForBulkOrders AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
                RaiseEvent ReturnOrderValues(mobjOrderEntry.GetValues)

                If Not glbSymDisableInOrdEntry Then
                    SendOpenMessage(False)
                End If
                Me.Hide()
                Return False
            End If
            If mobjOrderEntry.OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
                ' In Add mode with close-on-submit off, the flag and the state are reset so the
                ' same control can take another order. Fields are cleared and focus is restored.
                ' Exit Function returns the function's unassigned default, False.
                If gblnCloseOnSubmit = False AndAlso mobjOrderEntry.Mode = MODES.Add Then
                    mblnOrderEntered = False
                    mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired
                    If Not glbSymDisableInOrdEntry Then
                        SendOpenMessage(False)
                    End If
                    ClearOnCloseOnSubmit()
                    setFocusOnControl()
                    Exit Function

                Else

                    ' Otherwise the control closes: it hides itself, closes the details window if
                    ' one was opened, hides its parent, and then moves focus elsewhere.
                    If Not glbSymDisableInOrdEntry Then
                        SendOpenMessage(False)
                    End If

                    Me.Hide()

                    'Save confirmation window should also close when we save the order and select close option from preferences.
                    If gblnShowOrderDetails Then
                        If Not mobjOrderDetails Is Nothing Then
                            mobjOrderDetails.Close()
                        End If
                    End If

                    If Not Me.Parent Is Nothing Then
                        Me.Parent.Visible = False
                    End If

                    'Focus moved to the code where OE was opened instead of focusing to the Order window directly from here as we have a scenario in which clicking
                    'on the window should also give an option to open the OE window.
                    'Focus was not defaulting to market watch on saving orders from oe window.
                    If Not mobjOrderEntry.UsedForBulkOrders Then
                        'Avoid setfocus of Ordermessagge window when other popup window is opened in background by making order through quickOe and bringing msg window on top by shortcut key
                        If gfrmPopupWinColl IsNot Nothing Then
                            ' If the active popup window from gfrmPopupWinColl is visible, it
                            ' takes focus and the method returns at once, skipping the
                            ' market-watch focus logic below.
                            Dim PopWin As Form = CType(gfrmPopupWinColl(gstrActivePopupWin), cmpForm)
                            If PopWin IsNot Nothing AndAlso PopWin.Visible Then
                                Putfocus(PopWin.Handle)
                                Return lblnResult
                            End If
                        End If
                        ' With gblnFocusMWfrmBks off, focus cycles through the popup windows;
                        ' otherwise it goes to the active MDI child, or to the main window if
                        ' there is none.
                        If Not gblnFocusMWfrmBks Then
                            ShiftBetweenPopupWindows(True)
                        ElseIf gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                        Else
                            Putfocus(gfrmMDIMain.Handle)
                        End If
                    Else
                        ' In bulk mode the focus move is left to whoever handles
                        ' SetFocusToOrderBook.
                        RaiseEvent SetFocusToOrderBook()
                    End If
                End If
            End If
        End If
        ' Reached on save failure, on the first confirmation pass, and on normal closing; the
        ' value is the layer's last result.
        Return lblnResult
    End Function

    ''' <summary>
    ''' This function clears fields when order is saved and close on order submit is set in preferences.
    ''' </summary>
    Private Sub ClearOnCloseOnSubmit()
        If cboBookType.Text = ORDER_TYPE_SLM OrElse cboBookType.Text = ORDER_TYPE_MKT Then
            txtPrice.Text = "0"
        Else
            txtPrice.Text = "0"
        End If

        ' Only price, trigger price and volume are reset here; symbol, exchange and the other
        ' selections keep their values for the next order.
        txtTriggerPrice.Text = ""
        txtVolume.Text = ""

        ' Unlocks the controls that the SendForConfirmation pass in SaveOrder disabled.
        EnableDisableControls(True)

        Dim lblnClientCodeinOrd As Boolean = False
        Dim lstrCPCode As String = ""
        Dim lstrbackOfficeID As String = ""

        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.RetainClient).Trim()) Then
            lblnClientCodeinOrd = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.RetainClient).Trim())
        End If
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail).Trim()) Then
            lstrCPCode = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail).Trim()
        End If
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.DefClientId).Trim()) Then
            lstrbackOfficeID = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.DefClientId).Trim()
        End If
        Dim lstrOrderValue As String = ""
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()) Then
            lstrOrderValue = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()
        End If

        Dim lblnBlockDealConfirmation As Boolean = False
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim()) Then
            lblnBlockDealConfirmation = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim())
        End If

        Dim blnDefaultOrderConfirm As Boolean = False
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim()) Then
            blnDefaultOrderConfirm = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim())
        End If
        ' Strips the confirm hint that SaveOrder added. For example, "Order - Press F12 To
        ' Confirm" is 28 characters and the suffix is 23, so Remove(5) leaves "Order"; the same
        ' preference checks choose which suffix to look for.
        If lblnBlockDealConfirmation AndAlso Not lstrOrderValue = "" Then
            Dim strConfirm As String = ""
            strConfirm = " - Press " + lstrOrderValue + " To Confirm"
            'if order confirmation is enabled remove the text added to form caption
            If Parent.Parent.Text.Contains(strConfirm) Then
                Parent.Parent.Text = Parent.Parent.Text.TrimEnd().Remove(Parent.Parent.Text.Length - (strConfirm.Length))

            End If
        ElseIf blnDefaultOrderConfirm Then
            Dim strConfirm As String = ""
            strConfirm = " - Press Ctrl To Confirm"
            If Parent.Parent.Text.Contains(strConfirm) Then
                Parent.Parent.Text = Parent.Parent.Text.TrimEnd().Remove(Parent.Parent.Text.Length - (strConfirm.Length))

            End If
        End If

        ' The retained client is written back into the back-office field only for non-PRO orders
        ' with RetainClient on and a stored code that is non-blank and not BROKER_ID; other
        ' non-PRO orders get a blank field, and PRO orders keep what is there.
        If Not (cboProClient.Text = PRO) AndAlso lblnClientCodeinOrd AndAlso lstrCPCode.Trim() <> "" AndAlso Not lstrCPCode.Trim() = BROKER_ID Then
            ctlBackOfficeId.SetTxtBackOfficeId = lstrCPCode
        Else
            If Not (cboProClient.Text = PRO) Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' This function displays the order details of each order.
    ''' </summary>
    Private Sub ShowOrderDetails(ByVal pintAddOrder As Integer)
        ' Names are set first because the trigger-price name depends on the control's enabled
        ' state, and the values must line up index by index with these names.
        SetOrderDetailNamesForDisplay()
        SetOrderDetailValuesForDisplay(mobjOrderEntry)

        ' A new order has nothing to compare against, so no indices are highlighted; a
        ' modification passes the changed indices computed against mobjOldOrderEntry.
        If pintAddOrder = MODES.Add Then
            mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, Nothing)
        Else
            Dim Results As Integer() = CompareOrderDetailForChanges(mobjOldOrderEntry)
            mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, Results)
        End If

        mobjOrderDetails.MdiParent = Me.ParentForm
        mobjOrderDetails.Location = New System.Drawing.Point(300, 300)
        mobjOrderDetails.Show()

        ' SetSize is called after Show, once the window exists inside its MDI parent.
        mobjOrderDetails.SetSize()
    End Sub

    ''' <summary>
    ''' This function sets the order values to desired parameters for display
    ''' </summary>
    Private Sub SetOrderDetailValuesForDisplay(ByVal pobjOrderEntry As CashOrderEntry)
        ' Clearing first means a Nothing order entry leaves every value empty rather than holding
        ' the previous order's data.
        Array.Clear(mobjParameterValues, 0, mobjParameterValues.Length)

        If Not pobjOrderEntry Is Nothing Then
            mobjParameterValues(0) = pobjOrderEntry.BuySellIndicator
            mobjParameterValues(1) = pobjOrderEntry.Exchange
            mobjParameterValues(2) = pobjOrderEntry.Symbol
            mobjParameterValues(3) = pobjOrderEntry.Series
            mobjParameterValues(4) = pobjOrderEntry.Volume
            mobjParameterValues(5) = pobjOrderEntry.DisclosedVolume
            mobjParameterValues(6) = pobjOrderEntry.Price
            mobjParameterValues(7) = pobjOrderEntry.TriggerPrice
            ' The back-office value is read from the control rather than from the order entry, so
            ' it shows what is on screen.
            mobjParameterValues(8) = ctlBackOfficeId.SubUserDetail
            mobjParameterValues(9) = pobjOrderEntry.OrderRetentionStatus
            mobjParameterValues(10) = pobjOrderEntry.BookType
            mobjParameterValues(11) = pobjOrderEntry.InstitutionalClient
            mobjParameterValues(12) = CStr(pobjOrderEntry.Delivery)
            mobjParameterValues(13) = CStr(pobjOrderEntry.ImmediateOrCancel)
            mobjParameterValues(14) = CStr(pobjOrderEntry.BlockDeal)
        End If

    End Sub

    ''' <summary>
    ''' This function sets the order details names to desired parameter name
    ''' </summary>
    Private Sub SetOrderDetailNamesForDisplay()
        mobjParameterNames(0) = "BuySellIndicator"
        mobjParameterNames(1) = "Exchange"
        mobjParameterNames(2) = "Symbol"
        mobjParameterNames(3) = "Series"
        mobjParameterNames(4) = "Volume"
        mobjParameterNames(5) = "DisclosedVolume"
        mobjParameterNames(6) = "Price"
        ' A disabled trigger price gets a blank name, and CompareOrderDetailForChanges also skips
        ' index 7 in that case.
        If txtTriggerPrice.Enabled Then
            mobjParameterNames(7) = "TriggerPrice"
        Else
            mobjParameterNames(7) = ""
        End If
        mobjParameterNames(8) = "BackOfficeId"
        mobjParameterNames(9) = "OrderRetentionStatus"
        mobjParameterNames(10) = "BookType"
        mobjParameterNames(11) = "Client Type"
        mobjParameterNames(12) = "Delivery"
        mobjParameterNames(13) = "ImmediateOrCancel"
        mobjParameterNames(14) = "BlockDeal"
    End Sub

    ''' <summary>
    ''' This function compares the order details with the last saved values for extracting the changed parameters
    ''' </summary>
    Private Function CompareOrderDetailForChanges(ByVal pobjOldOrderEntryObject As ChangedOrderDetails) As Integer()
        ' Collects the indices of changed fields, in the order 4, 6, 5, 10, 7, 12; for example, a
        ' new volume and price give {4, 6}. Comparisons trim both sides, except Delivery, which is
        ' compared as is.
        Dim larrOderDetail As New ArrayList


        If Not mobjParameterValues(4).Trim = pobjOldOrderEntryObject.Volume.Trim Then
            larrOderDetail.Add(4)
        End If

        If Not mobjParameterValues(6).Trim = pobjOldOrderEntryObject.Price.Trim Then
            larrOderDetail.Add(6)
        End If

        If Not mobjParameterValues(5).Trim = pobjOldOrderEntryObject.DisclosedVolume.Trim Then
            larrOderDetail.Add(5)
        End If
        If Not mobjParameterValues(10).Trim = pobjOldOrderEntryObject.OrderType.Trim Then
            larrOderDetail.Add(10)
        End If

        If txtTriggerPrice.Enabled Then
            If Not mobjParameterValues(7).Trim = pobjOldOrderEntryObject.TriggerPrice.Trim Then
                larrOderDetail.Add(7)
            End If
        End If

        If Not mobjParameterValues(12) = pobjOldOrderEntryObject.Delivery Then
            larrOderDetail.Add(12)
        End If

        ' ToArray with the Integer type builds a typed Integer array from the boxed list entries.
        Return CType(larrOderDetail.ToArray(GetType(Integer)), Integer())

    End Function

    ''' <summary>
    ''' This function is used for arbitrage orders
    ''' </summary>
    Public Function ValidateArbitrageOrder() As Boolean
        ' An order already in SendForConfirmation has passed validation, so re-reading the
        ' controls through ValidateOrder is skipped.
        If mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
            Return True
        Else
            Return ValidateOrder()
        End If
    End Function

    ''' <summary>
    ''' This function prePopualtes the symbol in symbol list when exchange value is changed.
    ''' </summary>
    ''' <param name="mstrExchangeId"></param>
    Public Sub PrePopulateSymbol(ByVal mstrExchangeId As String)
        'variable declaration
        txtSymbol.DisplayMember = "Symbol"
        ' Starts at 0, so when the lookup is skipped the front/back ordering below still runs;
        ' DataTableCollection.IndexOf returns -1 for a missing name, which skips rebinding.
        Dim intSymbolIndex As Integer = 0
        Dim lstrSymbolMKTSGMNTMW As String
        ' ZALVITRO binds txtSymbol and other exchanges bind txtSymbolNse. The two boxes overlap, so the
        ' bound one is brought to the front.
        If mstrExchangeId = EX_ZALVITRO_VALUE Then
            ' The market defaults to equity and follows mobjOrderEntry.MarketID: equity stays
            ' equity and any other market maps to EGR. Table names take the form exchange, "|",
            ' market, "|".
            lstrSymbolMKTSGMNTMW = MKT_EQUITY_VALUE
            If mobjOrderEntry IsNot Nothing Then
                If mobjOrderEntry.MarketID = MKT_EQUITY_VALUE Then
                    lstrSymbolMKTSGMNTMW = MKT_EQUITY_VALUE
                Else
                    lstrSymbolMKTSGMNTMW = MKT_EGR_VALUE
                End If
            End If

            'Execute to search in DTEXMKINSTNMwise table
            If Not (glbSymDisableInOrdEntry AndAlso Not mobjOrderEntry.UsedForBulkOrders) Then
                If lstrSymbolMKTSGMNTMW = MKT_EQUITY_VALUE Then
                    intSymbolIndex = gobjUtilityScript.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & "|" & MKT_EQUITY_VALUE & "|")
                Else
                    intSymbolIndex = gobjUtilityScript.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & "|" & MKT_EGR_VALUE & "|")
                End If
                ' Both symbol boxes are re-enabled only outside the EGR market; for EGR their
                ' enabled state is left as it was.
                If mobjOrderEntry.MarketID <> MKT_EGR_VALUE Then
                    txtSymbol.Enabled = True
                    txtSymbolNse.Enabled = True
                End If
            Else
                txtSymbol.Enabled = False
                txtSymbolNse.Enabled = False
            End If
            If intSymbolIndex >= 0 Then
                txtSymbol.BringToFront()
                txtSymbolNse.SendToBack()
                If Not glbSymDisableInOrdEntry OrElse mobjOrderEntry.UsedForBulkOrders OrElse mobjOrderEntry.DPOrder Then
                    ' Setting DataSource to Nothing and assigning DisplayMember again before
                    ' rebinding makes the box take the new table's rows.
                    txtSymbol.DataSource = Nothing
                    txtSymbol.DisplayMember = "Symbol"
                    'Execute the below line to prepopulate the symbols
                    txtSymbol.DataSource = gobjUtilityScript.DTEXMKTINSTNMwise.Tables(intSymbolIndex)
                End If
            End If
        Else
            txtSymbolNse.DisplayMember = "Symbol"
            ' Exchanges other than EX_ZALVITRO_VALUE always look up the equity-market table.
            lstrSymbolMKTSGMNTMW = MKT_EQUITY_VALUE
            'Execute to search in DTEXMKINSTNMwise table
            If Not glbSymDisableInOrdEntry OrElse mobjOrderEntry.UsedForBulkOrders OrElse mobjOrderEntry.DPOrder Then
                If lstrSymbolMKTSGMNTMW = MKT_EQUITY_VALUE Then
                    intSymbolIndex = gobjUtilityScript.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & "|" & MKT_EQUITY_VALUE & "|")
                ElseIf lstrSymbolMKTSGMNTMW = MKT_EGR_VALUE Then
                    intSymbolIndex = gobjUtilityScript.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & "|" & MKT_EGR_VALUE & "|")
                End If
                If mobjOrderEntry.MarketID <> MKT_EGR_VALUE Then
                    txtSymbol.Enabled = True
                    txtSymbolNse.Enabled = True
                End If
            Else
                txtSymbol.Enabled = False
                txtSymbolNse.Enabled = False
            End If
            ' The reverse ordering of the ZALVITRO branch: txtSymbolNse holds the bound list here,
            ' so it is brought to the front.
            If intSymbolIndex >= 0 Then
                txtSymbol.SendToBack()
                txtSymbolNse.BringToFront()
                If Not glbSymDisableInOrdEntry OrElse mobjOrderEntry.UsedForBulkOrders OrElse mobjOrderEntry.DPOrder Then
                    txtSymbolNse.DataSource = Nothing
                    txtSymbolNse.DisplayMember = "Symbol"
                    'Execute the below line to prepopulate the symbols
                    txtSymbolNse.DataSource = gobjUtilityScript.DTEXMKTINSTNMwise.Tables(intSymbolIndex)
                End If
            End If
        End If
    End Sub
#End Region

#Region "Save Modified Order"
    ''' <summary>
    ''' Handles the Click event of the btnSaveModifiedOrder control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub btnSaveModifiedOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.Click
        ' The lock keeps this save from overlapping any other SaveOrder call that takes
        ' mobjLockObject.
        SyncLock mobjLockObject
            SaveOrder()
        End SyncLock
    End Sub
#End Region

    ''' <summary>
    ''' Handles the Click event of the btnSaveOrder control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub btnSaveOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOrder.Click

        ' In arbitrage mode, saving is left to the handler of SaveArbitrageOrder, which receives
        ' Keys.Return as the key; only other modes save directly under the lock.
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent SaveArbitrageOrder(Keys.Return)
        Else
            SyncLock mobjLockObject
                SaveOrder()
            End SyncLock
        End If

    End Sub
End Class
End Namespace
