' Drives the submit path of a futures order-entry control and fills its book-type, product-type
' and pro/client combo boxes. SaveOrder copies the control values into mobjOrderEntry and asks
' about banned-period contracts. It then calls mobjOrderEntry.SaveOrder and reacts to the returned
' error number, the message and OrderEntryState: state 1 keeps the form editable, state 2 locks it
' for a confirm step, and state 3 marks the order entered and then resets or closes the form.
' mblnOrderEntered is shared state that blocks further saves after state 3 until it is cleared.
' FillBookType reads mobjOrderEntry's mode, order type, contract and market to choose the order
' types offered for each exchange.
Imports Utilities.Methods
Imports Utilities.BusinessLogic
Imports Utilities.Constants
Imports Utilities.IUserConfig
Imports System.Runtime.InteropServices
Imports CommonDialog
Imports Constants.General

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Save Order"

    ''' <summary>
    ''' Returns whether mobjOrderEntry accepted the order. The bulk-order hand-off and the reset
    ''' taken when gblnCloseOnSubmit is off both return False after a save, so a caller cannot read
    ''' False as a failure on its own.
    ''' </summary>
    Public Function SaveOrder() As Boolean
        Dim lstrKey As String
        Dim lstrMessage As String = ""
        Dim lintErrorNo As Integer = 0
        Dim lblnOrderSaved As Boolean
        Dim lblnProt As Boolean = False
        Dim lblnMaxMinMsg As Boolean = False
        ' The flag is set once a save reaches state 3, so further presses do nothing until it is
        ' cleared again at the reset step below.
        If mblnOrderEntered = True Then Return False
        lstrKey = Me.CurrentKey
        ' The control values must be in mobjOrderEntry before the checks below read ExchangeID,
        ' MarketID and ContractInfo.
        SetValuesFromControl()
        ' The banned-period warning applies only to ZALVITRO and NSE derivative orders, and it is
        ' skipped in state 2 so the question is not asked again at the confirm step.
        If (mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = EX_NSE_VALUE) AndAlso mobjOrderEntry.MarketID = MKT_DERIVATIVE_VALUE AndAlso mobjOrderEntry.OrderEntryState <> 2 Then
            ' ContractInfo is cast to the contract type of its exchange. Answering No abandons the
            ' save and returns False before mobjOrderEntry.SaveOrder is called.
            If mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso CType(mobjOrderEntry.ContractInfo, Utilities.ZALVITROContract).IsInBannedPeroid Then
                If MyMessage.Show("The Underlying Scrip is in Banned Period. Do you still want to continue?", gstrMyTitle, gstrMyTitle, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.No Then
                    Return False
                End If
            ElseIf mobjOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso CType(mobjOrderEntry.ContractInfo, Utilities.NSEContract).IsInBannedPeroid Then
                If MyMessage.Show("The Underlying Scrip is in Banned Period. Do you still want to continue?", gstrMyTitle, gstrMyTitle, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.No Then
                    Return False
                End If
            End If
        End If
        mobjOrderEntry.SetScriptInfoDetails()
        ' lstrMessage and lintErrorNo are filled by reference. The error number is later used as
        ' an index into mobjControls to focus the field it names. The retry for the PROT % case
        ' passes a different set of flags.
        lblnOrderSaved = mobjOrderEntry.SaveOrder(Me.ParentForm, lstrMessage, lintErrorNo, False, False, True, False)
        ' Reaching state 3 sets the flag that stops the same order from being submitted again.
        If mobjOrderEntry.OrderEntryState = 3 Then
            mblnOrderEntered = True
        End If
        ' For error 9 with text in txtVolume, a message mentioning MAX or MIN is shown as
        ' information. lblnMaxMinMsg then stops the generic message step from showing it a second
        ' time.
        If lintErrorNo = 9 AndAlso txtVolume.Text.Length > 0 Then
            If Not lstrMessage Is Nothing AndAlso lstrMessage.Length > 0 AndAlso UCase(lstrMessage).IndexOf("MAX") >= 0 OrElse UCase(lstrMessage).IndexOf("MIN") >= 0 Then
                If MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Information) <> 0 Then
                    lblnMaxMinMsg = True
                End If
            End If
        End If

        ' For error 10 with a price entered and "PROT %" in the message, the user is asked whether
        ' to proceed. Yes saves again with changed flags. lblnProt is set on either answer so the
        ' message is not repeated later.
        If lintErrorNo = 10 AndAlso txtPrice.Text.Length > 0 Then
            If Not lstrMessage Is Nothing AndAlso lstrMessage.Length > 0 AndAlso UCase(lstrMessage).IndexOf("PROT %") >= 0 Then
                If MyMessage.Show(lstrMessage + ControlChars.CrLf + " Do you want to proceed ?", gstrMyTitle, gstrMyTitle, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                    ' This second call overwrites lstrMessage, lintErrorNo and lblnOrderSaved, so
                    ' every step below acts on the retry's result.
                    lblnOrderSaved = mobjOrderEntry.SaveOrder(Me.ParentForm, lstrMessage, lintErrorNo, True, True, False, False)
                    lblnProt = True
                Else
                    lblnProt = True
                End If
            End If
        End If

        ' Error 90 is handled like error 9 but needs both a volume and a trimmed price. It is also
        ' the one error number that does not move focus to a control.
        If lintErrorNo = 90 AndAlso txtVolume.Text.Length > 0 AndAlso txtPrice.Text.Trim.Length > 0 Then
            If Not lstrMessage Is Nothing AndAlso lstrMessage.Length > 0 AndAlso UCase(lstrMessage).IndexOf("MAX") >= 0 OrElse UCase(lstrMessage).IndexOf("MIN") >= 0 Then
                If MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Information) <> 0 Then
                    lblnMaxMinMsg = True
                End If
            End If
        End If

        ' The back-office id setting is updated only after a successful save.
        If lblnOrderSaved Then
            Dim lblnSaveBackOfficeId As Boolean
            Dim lstrSaveBackOfficeId As String
            Dim lstrBroker As String
            Dim larrGeneralSettings() As String

            lblnSaveBackOfficeId = False
            lstrBroker = ""
            lstrSaveBackOfficeId = ""
            ' Index 23 of OrderPrefSettings holds Boolean text for whether to keep the back-office
            ' id, and index 24 holds the stored id. CType throws if index 23 holds text that is
            ' not a Boolean.
            larrGeneralSettings = gstrOrdSettings(mobjOrderEntry.OrderPrefSettings(1))
            '##### Save or Don't Save BackOffice Id #####
            If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(23).Trim()) Then
                lblnSaveBackOfficeId = CType(mobjOrderEntry.OrderPrefSettings(23).Trim(), Boolean)
            End If

            lstrBroker = mobjOrderEntry.OrderPrefSettings(24).Trim()
            If lblnSaveBackOfficeId Then

                ' Only modes 1 and 3 store the id, and mode 2 leaves setting 24 as it was. A value
                ' other than BROKER_ID is also written into the general settings array and passed
                ' to UserSettings.ApplyvalueToAll with the indexes given as strings.
                If mobjOrderEntry.Mode = 1 OrElse mobjOrderEntry.Mode = 3 Then
                    If lstrBroker = "" OrElse lstrBroker <> ctlBackOfficeId.SubUserDetail OrElse lstrBroker <> BROKER_ID Then
                        mobjOrderEntry.OrderPrefSettings(24) = ctlBackOfficeId.SubUserDetail
                        If larrGeneralSettings IsNot Nothing AndAlso larrGeneralSettings.Length > 1 AndAlso ctlBackOfficeId.SubUserDetail <> BROKER_ID Then
                            larrGeneralSettings(24) = ctlBackOfficeId.SubUserDetail
                            UserSettings.ApplyvalueToAll(CType(23, String), "1", CType(24, String), ctlBackOfficeId.SubUserDetail)
                        End If
                    End If
                End If


            Else
                ' When keeping the id is off, the stored id is blanked for every order type except
                ' PRO.
                If cboProClient.Text <> Constants.General.PRO Then
                    mobjOrderEntry.OrderPrefSettings(24) = ""
                    If larrGeneralSettings IsNot Nothing AndAlso larrGeneralSettings.Length > 1 Then
                        larrGeneralSettings(24) = ""
                    End If
                End If
            End If
        End If

        ' State 2 after a successful non-bulk save is the confirm step. Fields are locked, details
        ' are shown if gblnShowOrderDetails is set, and a hint is added to the caption of the form
        ' two parents up. Mode 2 locks only the editable controls.
        If lblnOrderSaved AndAlso mobjOrderEntry.OrderEntryState = 2 AndAlso Not mobjOrderEntry.UsedForBulkOrders Then
            If mobjOrderEntry.Mode = 2 Then
                Me.EnableDisableEditableControls(False)
            Else
                EnableDisableEditableControls(False)
                EnableDisableControls(False)
            End If
            If gblnShowOrderDetails Then
                ShowOrderDetails(mobjOrderEntry.Mode)
            End If
            Dim lstrAccelKey As String = ""
            Dim lblnConfirmKey As Boolean = False

            ' Index 12 holds the accelerator key and index 10 says whether to use it. For example,
            ' key "F9" with index 10 set to "True" appends " - Press F9 To Confirm". The Ctrl hint
            ' is used only when gblnControlOnOrderEntry is set instead.
            If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(12).Trim()) Then
                lstrAccelKey = mobjOrderEntry.OrderPrefSettings(12).Trim()
            End If

            '####### Confirm Button Or Ctrl Key #########

            If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(10).Trim()) Then
                lblnConfirmKey = CType(mobjOrderEntry.OrderPrefSettings(10).Trim(), Boolean)
            End If

            If lblnConfirmKey AndAlso lstrAccelKey <> "" Then
                Me.Parent.Parent.Text = Me.Parent.Parent.Text + " - Press " + lstrAccelKey + " To Confirm"
            ElseIf gblnControlOnOrderEntry = True Then
                Me.Parent.Parent.Text = Me.Parent.Parent.Text + " - Press Ctrl To Confirm"
            End If
        ElseIf Not lblnOrderSaved AndAlso mobjOrderEntry.OrderEntryState = 1 Then
            If mobjOrderEntry.Mode = 2 Then
                Me.EnableDisableEditableControls(True)
            Else
                If Not IsNothing(cboBookType.SelectedItem) Then
                    If cboBookType.SelectedItem.ToString() = ORDER_TYPE_LIMIT Then
                        txtTriggerPrice.Enabled = False
                    End If
                    If cboBookType.SelectedItem.ToString() = ORDER_TYPE_SLM Then
                        txtPrice.Enabled = False
                    End If
                End If
            End If

        End If
        ' The generic message appears only when nothing above has already shown one. Error 0 uses
        ' the Error icon and any other number uses Information.
        If Not lblnOrderSaved AndAlso Not lblnProt AndAlso Not lblnMaxMinMsg AndAlso lstrMessage IsNot Nothing AndAlso lstrMessage.Length > 0 Then
            If lintErrorNo = 0 Then
                MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Error)
            Else
                MyMessage.Show(lstrMessage, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Information)
            End If
        End If
        ' The error number indexes mobjControls directly; for example, error 10 focuses
        ' mobjControls(10). Error 90 is skipped here.
        If lintErrorNo > 0 Then

            If Not mobjControls Is Nothing AndAlso mobjControls.Length > 0 Then
                If lintErrorNo <> 90 Then
                    If Not mobjControls(lintErrorNo) Is Nothing Then
                        CType(mobjControls(lintErrorNo), Windows.Forms.Control).Focus()
                    End If
                End If
            End If
        End If

        ' In bulk mode, once the order has left state 1, the values go back through
        ' ReturnOrderValues and the control hides itself. It always returns False in that case.
        If mobjOrderEntry.UsedForBulkOrders = True AndAlso mobjOrderEntry.OrderEntryState <> 1 Then
            RaiseEvent ReturnOrderValues(mobjOrderEntry.GetValues())
            If Not glbSymDisableInOrdEntry Then Me.SendOpenMessage(False)

            Me.Hide()
            Return False
        ElseIf mobjOrderEntry.OrderEntryState = 3 Then
            ' When gblnCloseOnSubmit is off, the entry returns to state 1 and the form stays open,
            ' cleared for the next order.
            If Not (gblnCloseOnSubmit) Then
                mblnOrderEntered = False
                mobjOrderEntry.OrderEntryState = 1
                If Not glbSymDisableInOrdEntry Then Me.SendOpenMessage(False)
                ClearOnCloseOnSubmit()
                Return False
            End If
            ' Controls are re-enabled before hiding, so the next time the form opens it is
            ' editable. LIMIT again keeps the trigger price disabled.
            EnableDisableEditableControls(True)
            EnableDisableControls(True)
            If Not IsNothing(cboBookType.SelectedItem) Then
                If cboBookType.SelectedItem.ToString() = ORDER_TYPE_LIMIT Then
                    txtTriggerPrice.Enabled = False
                End If
            End If

            If Not glbSymDisableInOrdEntry Then Me.SendOpenMessage(False)

            Me.Hide()

            If gblnShowOrderDetails = True Then
                If Not mobjOrderDetails Is Nothing Then
                    mobjOrderDetails.Close()
                End If
            End If
            If Not Me.Parent Is Nothing Then
                Me.Parent.Visible = False
            End If
            ' After closing outside mode 2, focus goes to a visible list-orders or market-by-price
            ' popup if one is active, and the method returns early. Otherwise focus goes to the
            ' active MDI child, the MDI main form, or the next popup window, depending on
            ' gblnFocusMWfrmBks. Mode 2 raises SetFocusToOrderBook instead.
            If mobjOrderEntry.Mode <> 2 Then
                If Not gfrmPopupWinColl Is Nothing Then
                    If gblnFocusMWfrmBks = False Then
                        If gstrActivePopupWin = "frmListOrders" OrElse gstrActivePopupWin = "frmMarketByPrice" Then

                            Dim lfrmTemp As Form
                            lfrmTemp = CType(gfrmPopupWinColl(gstrActivePopupWin), GUI.cmpForm)
                            If Not IsNothing(lfrmTemp) AndAlso lfrmTemp.Visible = True AndAlso lfrmTemp.Handle <> IntPtr.Zero Then
                                Dim lhndParent As IntPtr = lfrmTemp.Handle
                                Putfocus(lhndParent.ToInt64)
                                Return lblnOrderSaved
                            End If
                        End If
                    End If
                End If
                If gblnFocusMWfrmBks Then
                    If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                        Dim lhndParent As IntPtr = gfrmMDIMain.ActiveMdiChild.Handle
                        Putfocus(lhndParent.ToInt64)
                    Else
                        Dim lhndParent As IntPtr = gfrmMDIMain.Handle
                        Putfocus(lhndParent.ToInt64)
                    End If
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            Else
                RaiseEvent SetFocusToOrderBook()
            End If
        End If
        Return lblnOrderSaved
    End Function

    ''' <summary>
    ''' In confirm state 2 the values were already validated before locking, so the check passes at
    ''' once. Any other state runs ValidateOrder.
    ''' </summary>
    Function ValidateArbitrageOrder() As Boolean
        If mobjOrderEntry.OrderEntryState = 2 Then Return True
        Return ValidateOrder()
    End Function
#End Region

#Region "Fill Combo Boxes"
    ''' <summary>
    ''' Rebuilds the list from empty, using the exchange id from GetExchangeId. NMCE gets LIMIT and
    ''' MKT only. For example, MCX in mode 2 with a non-spread SL order gets LIMIT, MKT, SL and SLM.
    ''' </summary>
    Private Sub FillBookType(ByVal pstrExchange As String, Optional ByVal pstrOrdertype As String = "")
        cboBookType.Items.Clear()
        Dim strExchangeName As String = gobjUtilityEMS.GetExchangeId(pstrExchange)

        If strExchangeName = EX_NMCE_VALUE OrElse strExchangeName = EX_ZALVITRO_VALUE OrElse strExchangeName = EX_MCX_VALUE Then

            cboBookType.Items.Add(ORDER_TYPE_LIMIT)
            If strExchangeName = EX_ZALVITRO_VALUE OrElse strExchangeName = EX_MCX_VALUE Then

                ' Mode 2 offers types based on the existing order's type. A spread contract in
                ' mode 2 keeps only LIMIT.
                If Not mobjOrderEntry Is Nothing AndAlso mobjOrderEntry.Mode = 2 Then
                    If mobjOrderEntry.ContractInfo Is Nothing OrElse Not mobjOrderEntry.ContractInfo.IsSpreadContract Then
                        If mobjOrderEntry.OrderType = ORDER_TYPE_LIMIT_VALUE OrElse mobjOrderEntry.OrderType = ORDER_TYPE_LIMIT Then
                            cboBookType.Items.Add(ORDER_TYPE_MKT)
                        ElseIf mobjOrderEntry.OrderType = ORDER_TYPE_MKT_VALUE OrElse mobjOrderEntry.OrderType = ORDER_TYPE_MKT Then
                            cboBookType.Items.Add(ORDER_TYPE_MKT)
                        ElseIf mobjOrderEntry.OrderType = ORDER_TYPE_SL_VALUE OrElse mobjOrderEntry.OrderType = ORDER_TYPE_SL Then
                            cboBookType.Items.Add(ORDER_TYPE_MKT)
                            cboBookType.Items.Add(ORDER_TYPE_SL)
                            cboBookType.Items.Add(ORDER_TYPE_SLM)
                        ElseIf strExchangeName = EX_ZALVITRO_VALUE AndAlso (mobjOrderEntry.OrderType = ORDER_TYPE_OCO_VALUE OrElse mobjOrderEntry.OrderType = ORDER_TYPE_OCO) Then
                            ' A ZALVITRO OCO order clears the list, LIMIT included, and offers only
                            ' OCO. In an SLB market this leaves the list empty.
                            cboBookType.Items.Clear()
                            ' A ZALVITRO OCO order in an SLB market ends up with an empty list,
                            ' unless the instrument line below adds RollOver.
                            If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) <> MKT_SLB_VALUE Then cboBookType.Items.Add(ORDER_TYPE_OCO)
                        End If
                        ' An SLB future instrument also gets RollOver, after whatever its order
                        ' type added.
                        If mobjOrderEntry.InstrumentName = INSTRUMENT_TYPE_SLB_FUTURE Then cboBookType.Items.Add(ORDER_TYPE_RollOver)
                    End If
                Else
                    ' Outside mode 2, the full list is offered for a non-spread contract, or for a
                    ' spread contract whose market differs from the entry's market. SLB markets
                    ' drop MKT, SLM and OCO, which leaves LIMIT and SL. A spread in the same
                    ' market keeps only LIMIT.
                    If mobjOrderEntry.ContractInfo Is Nothing OrElse Not mobjOrderEntry.ContractInfo.IsSpreadContract OrElse mobjOrderEntry.ContractInfo.MarketId <> mobjOrderEntry.MarketID Then
                        If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) <> MKT_SLB_VALUE Then cboBookType.Items.Add(ORDER_TYPE_MKT)
                        cboBookType.Items.Add(ORDER_TYPE_SL)
                        If (gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) <> MKT_SLB_VALUE) Then cboBookType.Items.Add(ORDER_TYPE_SLM)
                        If (strExchangeName = EX_ZALVITRO_VALUE AndAlso (gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) <> MKT_SLB_VALUE)) Then cboBookType.Items.Add(ORDER_TYPE_OCO)
                    End If
                End If
            Else
                cboBookType.Items.Add(ORDER_TYPE_MKT)
            End If


        ElseIf strExchangeName = EX_NCDEX_VALUE Then
            ' NCDEX in mode 2 limits how an existing order can change type: MKT may switch only to
            ' LIMIT or MKT, and SL only to SL or SLM. Any other order type leaves the list empty.
            If Not mobjOrderEntry Is Nothing AndAlso mobjOrderEntry.Mode = 2 Then
                If mobjOrderEntry.OrderType = ORDER_TYPE_LIMIT_VALUE OrElse mobjOrderEntry.OrderType = ORDER_TYPE_LIMIT Then
                    cboBookType.Items.Add(ORDER_TYPE_LIMIT)
                    cboBookType.Items.Add(ORDER_TYPE_MKT)
                    cboBookType.Items.Add(ORDER_TYPE_SL)
                    cboBookType.Items.Add(ORDER_TYPE_SLM)
                ElseIf mobjOrderEntry.OrderType = ORDER_TYPE_MKT_VALUE OrElse mobjOrderEntry.OrderType = ORDER_TYPE_MKT Then
                    cboBookType.Items.Add(ORDER_TYPE_LIMIT)
                    cboBookType.Items.Add(ORDER_TYPE_MKT)
                ElseIf mobjOrderEntry.OrderType = ORDER_TYPE_SL_VALUE OrElse mobjOrderEntry.OrderType = ORDER_TYPE_SL Then
                    cboBookType.Items.Add(ORDER_TYPE_SL)
                    cboBookType.Items.Add(ORDER_TYPE_SLM)
                End If
            Else
                cboBookType.Items.Add(ORDER_TYPE_LIMIT)
                cboBookType.Items.Add(ORDER_TYPE_MKT)
                cboBookType.Items.Add(ORDER_TYPE_SL)
                cboBookType.Items.Add(ORDER_TYPE_SLM)
            End If
        ElseIf strExchangeName = EX_DGCX_VALUE Then
            ' DGCX offers no SLM. Unlisted exchanges fall through to the full four-type list.
            cboBookType.Items.Add(ORDER_TYPE_LIMIT)
            cboBookType.Items.Add(ORDER_TYPE_MKT)
            cboBookType.Items.Add(ORDER_TYPE_SL)
        Else
            cboBookType.Items.Add(ORDER_TYPE_LIMIT)
            cboBookType.Items.Add(ORDER_TYPE_MKT)
            cboBookType.Items.Add(ORDER_TYPE_SL)
            cboBookType.Items.Add(ORDER_TYPE_SLM)
        End If
    End Sub
    ''' <summary>
    ''' The list is built only while it is empty, but the selection is reset to the first item on
    ''' every call. CNC is always added, so index 0 exists.
    ''' </summary>
    Private Sub FillProductTypeCombo()
        If cboProductType.Items.Count = 0 Then
            cboProductType.Items.Clear()
            ' Administrators and users with sub-users always get INTRADAY. Employees and all other
            ' users get it only when gblnSpeculative is set. Without INTRADAY, CNC becomes the
            ' default selection.
            If Not (mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse _
            mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE OrElse _
            mobjBusinessLogic.LoginDetails.HasSubUsers) Then

                If gblnSpeculative Then
                    cboProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
                End If
            Else
                If (mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE) Then

                    If gblnSpeculative Then
                        cboProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
                    End If
                Else
                    cboProductType.Items.Add(PRODUCT_TYPE_INTRADAY)
                End If

            End If
            cboProductType.Items.Add(PRODUCT_TYPE_CNC)
        End If
        cboProductType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Built once. PRO comes first only when gblnProOrders is set, so the default selection is PRO
    ''' in that case and CLIENT otherwise.
    ''' </summary>
    Private Sub FillProCliCombo()

        If cboProClient.Items.Count = 0 Then
            cboProClient.Items.Clear()
            If gblnProOrders = True Then cboProClient.Items.Add(PRO)
            cboProClient.Items.Add(CLIENT)
            cboProClient.Items.Add(INSTITUTION)
        End If
        cboProClient.SelectedIndex = 0
    End Sub
#End Region
End Class
End Namespace
