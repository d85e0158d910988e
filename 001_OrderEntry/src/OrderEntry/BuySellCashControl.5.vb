' Partial class code that loads a cash buy/sell order entry panel for a new, arbitrage or edited
' order, resets and enables its input controls, and keeps price, protection percentage and focus
' consistent while the user types. AddOrder, AddArbitrageOrder and EditOrder each build a fresh
' CashOrderEntry, re-subscribe OrderSent, and then call PopulateControls and EnableDisableControls
' in turn. Preference strings read by index from mobjOrderEntry.OrderPrefSettings drive several
' defaults. These are the product type, account prefix, protection percentage, first focused
' control and the modify-button rule. mblnLoadingComplete is False while the controls are reset or
' the form loads, and True once they are done.
Imports System.Diagnostics.CodeAnalysis
Imports System.Windows.Forms.Integration
Imports System.Windows.Forms.DataVisualization.Charting
Imports GUI
Imports Utilities
Imports Constants

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl


#Region "Variables"

#End Region

#Region "Controls"

#End Region


#Region "Methods"
    Private Sub ClearControls()
        ' Clearing is done with mblnLoadingComplete False, so code that checks the flag can tell a
        ' programmatic reset from user input; it is set True again before the last fields are
        ' cleared.
        mblnLoadingComplete = False
        cboExchange.Text = ""
        txtSymbol.Text = ""
        txtSymbolNse.Text = ""
        txtSeries.Text = ""
        txtVolume.Text = ""
        txtPrice.Text = ""
        cboProClient.Text = ""
        ctlBackOfficeId.SetBackOfficeText() = ""
        cboOrderRetentionStatus.Text = ""
        txtDisclosedVolume.Text = ""
        txtTriggerPrice.Text = ""

        Dim lstrProdType As String = ""
        ' Preference index 27 holds the default product type; an empty or blank setting leaves the
        ' product combo empty.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(27).Trim()) Then
            lstrProdType = mobjOrderEntry.OrderPrefSettings(27).Trim()
        End If

        If lstrProdType.Trim() <> "" Then
            cboProdType.Text = lstrProdType
        Else
            cboProdType.Text = ""
        End If
        btnSaveOrder.Text = ""
        cboOrderRetentionStatus.Text = ""
        mblnLoadingComplete = True
        txtUserReason.Text = ""

        txtScripCode.Text = ""
        cboCPCode.Text = ""


    End Sub

    ''' <summary>
    ''' Returns True once the panel is loaded, and False with pstrErrorMessage set if any step
    ''' throws; a Nothing order also gives False, but leaves the message unchanged.
    ''' </summary>
    Public Function AddOrder(ByVal pobjCashOrderInfo As CashOrderInfo, _
                             ByRef pstrErrorMessage As String, _
                             Optional ByVal pblnPrcNQty As Boolean = False) As Boolean
        Try
            Me.DoubleBuffered = True
            If pobjCashOrderInfo IsNot Nothing Then

                cboCPCode.DataSource = Nothing
                pobjCashOrderInfo.Mode = MODES.Add
                ' Every call replaces the order entry object, so state from an earlier order is
                ' not carried over except through mobjOldOrderEntry.
                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)

                ' A price-and-quantity reload keeps the current field values and only blanks the
                ' back office id. A full add clears everything with lbInitialiseControls False
                ' around the reset.
                If Not pblnPrcNQty Then
                    lbInitialiseControls = False
                    ClearControls()
                    lbInitialiseControls = True
                Else
                    ctlBackOfficeId.SetBackOfficeText() = ""
                End If
                SetBuySellIndicatorColor()
                ' The brokerage button is offered only to a normal user type with no sub users,
                ' outside the admin menu.
                If CDbl(gobjBusinessLogic.LoginDetails.UserType) = Constants.UserBean.USER_TYPE_NORMAL AndAlso gobjBusinessLogic.LoginDetails.HasSubUsers = False AndAlso Not gblnIsAdminMenu Then
                    btnBrokerage.Visible = True
                    EnableBtnBrokerage(Nothing, Nothing)
                Else
                    btnBrokerage.Visible = False

                End If
                Me.Invalidate()

                mblnOrderEntered = False
                ' Settings key is "ExchangeID|MarketID|side". For example, exchange 1, market 2
                ' and a buy order give "1|2|" followed by BUY_VALUE. Any side other than BUY is
                ' treated as sell.
                Dim lstrKey As String = CStr(pobjCashOrderInfo.ExchangeID) & "|" & CStr(pobjCashOrderInfo.MarketID) & "|"
                If pobjCashOrderInfo.BuySellIndicator = Constants.General.BUY Then
                    lstrKey = lstrKey & Constants.General.BUY_VALUE
                Else
                    lstrKey = lstrKey & Constants.General.SELL_VALUE
                End If

                ' Copies 31 preference values for this exchange, market and side into the order's
                ' settings. Unlike EditOrder, there is no ContainsKey guard, so a missing key ends
                ' in the Catch.
                mobjOrderEntry.OrderPrefSettings.Copy(gstrOrdSettings(lstrKey), mobjOrderEntry.OrderPrefSettings, 31)

                ''''FOR DEFAULT ACCOUNT PREFIX FUNCTIONALITY.
                Dim lstrPrefix As String = ""
                ' Preference index 22 is the default account prefix. When it is empty, the prefix
                ' is cleared and hidden rather than left from a previous order.
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(22).Trim()) Then
                    lstrPrefix = mobjOrderEntry.OrderPrefSettings(22).Trim()
                End If

                If lstrPrefix.Trim.Length > 0 Then
                    LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = lstrPrefix
                    LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = True
                Else
                    LoginBackOfficeIdControl.BackOffice.OrderEntryAccountPrefix = ""
                    LoginBackOfficeIdControl.BackOffice.ShowOrderEntryAccountPrfix = False
                End If

                ' Removing before adding keeps OrderSentToServer subscribed exactly once, even
                ' when the same object already has the handler.
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer

                mobjOrderEntry.BusinessLogic = mobjBusinessLogic

                EnableDisableControls(True)

                ' In the EGR market the symbol boxes are always disabled, because both tests then
                ' fail. Otherwise the global disable flag locks them only when the order is
                ' neither a bulk order nor a DP order. For example, with the flag on, not bulk and
                ' DPOrder True, the second test passes and the boxes are enabled.
                If Not ((glbSymDisableInOrdEntry AndAlso (Not mobjOrderEntry.UsedForBulkOrders)) OrElse mobjOrderEntry.MarketID = Constants.General.MKT_EGR_VALUE) Then
                    txtSymbol.Enabled = True
                    txtSymbolNse.Enabled = True
                ElseIf Not ((glbSymDisableInOrdEntry AndAlso (Not mobjOrderEntry.DPOrder)) OrElse mobjOrderEntry.MarketID = Constants.General.MKT_EGR_VALUE) Then
                    txtSymbol.Enabled = True
                    txtSymbolNse.Enabled = True
                Else
                    txtSymbol.Enabled = False
                    txtSymbolNse.Enabled = False
                End If

                ' mobjOldOrderEntry still holds the snapshot from the last EditOrder call. After
                ' an edit, the price-and-quantity option is ignored and controls are populated as
                ' a full add.
                If mobjOldOrderEntry.Mode = MODES.Edit Then
                    PopulateControls(True, False)
                Else
                    PopulateControls(True, pblnPrcNQty)

                    If mobjOrderEntry.Mode = MODES.Add Then


                        ' CP codes are loaded only when a code table already exists; the internal
                        ' code table replaces it whenever that is available.
                        If dtCPCodes IsNot Nothing Then
                            If gobjUtilityEMS.dtInternalCPCodes IsNot Nothing Then
                                dtCPCodes = gobjUtilityEMS.dtInternalCPCodes
                            End If
                            If (ctlBackOfficeId.SubUserDetail <> "") And (dtCPCodes IsNot Nothing) Then 'One Sub User
                                ' Both filters match exchange, market and the sub user's back
                                ' office id. Single quotes in the id are doubled so they stay
                                ' inside the DataTable.Select string literal. The second filter
                                ' also keeps only rows flagged as default.
                                Dim drCodes() As DataRow = dtCPCodes.Select("CPCodeEX = '" & mobjOrderEntry.ExchangeID & "'" & " And " & "CPCodeMKT ='" & mobjOrderEntry.MarketID & "'" & " And " & "CPCodeMappedUser = '" & ctlBackOfficeId.SubUserBackOfficeId.Replace("'", "''") & "'")
                                Dim drSelectedCPCode() As DataRow = dtCPCodes.Select("CPCodeEX = '" & mobjOrderEntry.ExchangeID & "'" & " And " & "CPCodeMKT ='" & mobjOrderEntry.MarketID & "'" & " And " & "CPCodeSetDefault='Y'" & " And " & "CPCodeMappedUser = '" & ctlBackOfficeId.SubUserBackOfficeId.Replace("'", "''") & "'")

                                Dim lstrSelectedCPCode As String = ""
                                Dim dtfilterCPCode As DataTable = dtCPCodes.Clone

                                Dim drSCPC As DataRow
                                For Each drSCPC In drSelectedCPCode
                                    dtfilterCPCode.ImportRow(drSCPC)
                                Next

                                'for blank cp code row 
                                Dim dtNew As DataTable = dtCPCodes.Clone 'Clone the structure of dtCPCodes
                                ' The first row added has an empty first column, giving the combo
                                ' a blank choice above the user's mapped codes.
                                dtNew.Rows.Add("")

                                Dim drCPC As DataRow
                                For Each drCPC In drCodes
                                    dtNew.ImportRow(drCPC)
                                Next

                                cboCPCode.DataSource = Nothing
                                cboCPCode.DataSource = New BindingSource(dtNew, Nothing)
                                cboCPCode.DisplayMember = "CPCode"
                                cboCPCode.ValueMember = "CPCode"

                                ' When several codes are flagged as default, the first matching
                                ' row is the one preselected.
                                If dtfilterCPCode.Rows.Count > 0 Then
                                    lstrSelectedCPCode = CStr(dtfilterCPCode.Rows(0)("CPCode"))
                                End If

                                If lstrSelectedCPCode <> "" Then
                                    cboCPCode.SelectedValue = lstrSelectedCPCode
                                End If

                            Else
                                If ctlBackOfficeId.SubUserDetail <> "" Then ' Else not visible
                                    'to populate all associated cp codes for specified back office id 
                                    cboCPCode.DataSource = dtCPCodes
                                    If Not dtCPCodes Is Nothing Then
                                        cboCPCode.DisplayMember = CStr(dtCPCodes.Columns("CPCode").ToString)
                                        cboCPCode.ValueMember = CStr(dtCPCodes.Columns("CPCode").ToString)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                Return True
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
        Return False
    End Function

    'For normal and arbitrage equity window concept
    Public Function AddArbitrageOrder(ByVal pobjCashOrderInfo As CashOrderInfo, _
                            ByRef pstrErrorMessage As String) As Boolean
        ' Arbitrage loading skips the preference copy, the brokerage button, the symbol-enable
        ' rules and the CP code loading that AddOrder performs, and always populates as a full
        ' add.
        Try
            If pobjCashOrderInfo IsNot Nothing Then

                pobjCashOrderInfo.Mode = MODES.Arbitrage
                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                ClearControls()
                mblnOrderEntered = False
                SetBuySellIndicatorColor()

                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                PopulateControls(True, False)

                EnableDisableControls(True)
                Return True
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Opens an order of the book for modification: its values are shown, the scrip cannot be
    ''' changed and the values it had are kept to show what the user changes.
    ''' </summary>
    Public Function EditOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String) As Boolean
        Try
            If pobjCashOrderInfo Is Nothing Then Return False
            pobjCashOrderInfo.Mode = MODES.Edit
            mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
            mobjOrderEntry.BusinessLogic = mobjBusinessLogic
            ' The snapshot is taken from the new order entry before any control is cleared or
            ' populated, so it holds the order's values as they were received.
            mobjOldOrderEntry = New ChangedOrderDetails(mobjOrderEntry)
            Dim lstrKey As String = CStr(pobjCashOrderInfo.ExchangeID) & "|" & CStr(pobjCashOrderInfo.MarketID) & "|" & SideValue(pobjCashOrderInfo.BuySellIndicator)
            ' SideValue supplies the side part of the key. The copy is skipped when the table is
            ' Nothing or lacks the key, so the settings stay as the new entry built them.
            If gstrOrdSettings IsNot Nothing AndAlso gstrOrdSettings.ContainsKey(lstrKey) Then mobjOrderEntry.OrderPrefSettings.Copy(gstrOrdSettings(lstrKey), mobjOrderEntry.OrderPrefSettings, 31)
            mblnOrderEntered = False
            RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
            AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
            ClearControls()
            SetBuySellIndicatorColor()
            PopulateControls(False, False)
            EnableDisableControls(True)
            ' Must follow EnableDisableControls(True), which re-enables cboExchange.
            DisabledScripChangingControls()
            Return True
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try
    End Function
    Private Sub DisabledScripChangingControls()
        cboExchange.Enabled = False
        txtSeries.Enabled = False
    End Sub

#Region "Form Events"

    Private Sub BuySellCashControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' mblnLoadingComplete stays False until the handlers and control map are set up at the end
        ' of Load.
        mblnLoadingComplete = False

        Dim mobjSetting As New System.Configuration.AppSettingsReader

        If mobjOrderEntry Is Nothing Then
            ' Retention choices are filled only when no order has been loaded before the form
            ' shows.
            FillEOD(cboOrderRetentionStatus)
        End If

        txtSeries.CharacterCasing = CharacterCasing.Upper

        ' Each handler is removed before it is added, so repeated Load events do not run a filter
        ' twice per key press.
        RemoveHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        RemoveHandler txtDisclosedVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDisclosedVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        RemoveHandler txtTriggerPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal
        AddHandler txtTriggerPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal

        RemoveHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal
        AddHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_Decimal

        RemoveHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
        AddHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice


        RemoveHandler txtProtPercent.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtProtPercent.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        RemoveHandler IVRS_UserChanged, AddressOf IVRSUserChanged
        AddHandler IVRS_UserChanged, AddressOf IVRSUserChanged

        RemoveHandler txtScripCode.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_ForQty
        AddHandler txtScripCode.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress_ForQty

        'Adding keydown event for all controls for proper tab order 
        SetKeyDownControl(Me.Controls)
        'Load Settings
        MapControlToProperties()
        ctlBackOfficeId.IS_INOrderEntryPanel = True
        mobjLastOrderTimeStamp.Start()
        mblnLoadingComplete = True

        ' With no bound data source, any items left in the CP code combo are dropped.
        If cboCPCode.DataSource Is Nothing Then
            cboCPCode.Items.Clear()
        End If

    End Sub


    Private Sub SetFocusOnPrice()
        txtPrice.SelectAll()
    End Sub

    Private Sub SetFocusOnQty()
        txtVolume.SelectAll()
    End Sub

    Public Sub setFocusOnControl()

        Dim lstrControlName As String = ""

        ' Preference index 30 names the control to focus. The match is case-insensitive against
        ' "Quantity", "Price", "LoginId" and "Order Type", and anything else, including an empty
        ' setting, falls back to the quantity box.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(30).Trim()) Then
            lstrControlName = mobjOrderEntry.OrderPrefSettings(30).Trim()
        End If

        If lstrControlName.Trim().ToUpper = "Quantity".Trim.ToUpper Then

            txtVolume.Focus()
            txtVolume.SelectAll()

        ElseIf lstrControlName.Trim().ToUpper = "Price".Trim.ToUpper Then
            ' When price entry is disabled, for example for a market order, focus moves to the
            ' protection percentage instead.
            If Not txtPrice.Enabled Then
                txtProtPercent.Focus()

            Else

                txtPrice.Focus()
            End If

        ElseIf lstrControlName.Trim().ToUpper = "LoginId".Trim.ToUpper Then

            ctlBackOfficeId.Focus()


        ElseIf lstrControlName.Trim().ToUpper = "Order Type".Trim.ToUpper Then

            cboBookType.Focus()

        Else

            txtVolume.SelectAll()
            txtVolume.Focus()

        End If

    End Sub

    Public Sub TextBox_Numeric_KeyPress_Decimal(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' A key already rejected by another handler stays rejected. Otherwise only digits,
        ' backspace, '.', tab and '/' get through, so "a" is blocked while "5" and "." are
        ' accepted.
        If Not e.Handled Then
            e.Handled = True

            If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse _
               e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c Then
                e.Handled = False
            End If
        End If
    End Sub

    Private Sub HandlePriceChangeForProtectionPrice(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim lstrProtectionPercentage As String

        If Not txtPrice.Text.Trim() = "-" Then
            ' A second decimal point is undone by dropping the last character. For example,
            ' "12.5." splits into three parts and becomes "12.5", and the caret is then moved to
            ' the end. Text of "-" alone is left untouched.
            If txtPrice.Text.Length <> 0 AndAlso txtPrice.Text.Split("."c).Length > 2 Then

                txtPrice.Text = txtPrice.Text.Substring(0, txtPrice.Text.Length - 1) 'remove the last entered character
                txtPrice.Select(txtPrice.Text.Length, txtPrice.Text.Length)
            End If
        End If

        If Not cboBookType.Text = Constants.General.ORDER_TYPE_SL AndAlso _
        Not cboBookType.Text = Constants.General.ORDER_TYPE_BLOCKDEAL Then

            ' AndAlso binds tighter than OrElse, so CDbl runs only on numeric text. A price of
            ' zero, "0.00", "0", blank or "/" counts as no price, and only then can a protection
            ' percentage be entered.
            If (IsNumeric(txtPrice.Text)) AndAlso CDbl(txtPrice.Text) = 0 OrElse txtPrice.Text = "0.00" OrElse _
                txtPrice.Text = "0" OrElse txtPrice.Text.Trim().Length = 0 OrElse txtPrice.Text.Trim() = "/" Then

                lstrProtectionPercentage = ""

                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(21).Trim()) Then
                    lstrProtectionPercentage = mobjOrderEntry.OrderPrefSettings(21).Trim()
                End If
                If mobjOrderEntry.SecurityInfo IsNot Nothing Then
                    ' The security's default protection percentage wins when it is numeric,
                    ' non-zero and default order settings apply. Otherwise preference index 21 is
                    ' used, and when neither gives a value the box keeps its current text.
                    If Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso _
                        IsNumeric(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso _
                        CDec(mobjOrderEntry.SecurityInfo.defaultProtPer) <> 0 AndAlso _
                        mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings Then

                        txtProtPercent.Text = mobjOrderEntry.SecurityInfo.defaultProtPer

                    ElseIf lstrProtectionPercentage <> "" Then
                        txtProtPercent.Text = lstrProtectionPercentage
                    End If

                ElseIf lstrProtectionPercentage <> "" Then
                    txtProtPercent.Text = lstrProtectionPercentage

                End If
                txtProtPercent.Enabled = True
            Else
                txtProtPercent.Text = ""
                txtProtPercent.Enabled = False
            End If
        Else
            ' SL and block deal order types never take a protection percentage.
            txtProtPercent.Text = ""
            txtProtPercent.Enabled = False
        End If

    End Sub

    Private Sub txtVolume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.GotFocus
        txtVolume.SelectAll()
    End Sub


    Private Sub txtDisclosedVolume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisclosedVolume.GotFocus
        txtDisclosedVolume.SelectAll()
    End Sub
#End Region

#Region "Open Order Control Start"
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        cboExchange.Enabled = pblnEnable
        txtVolume.Enabled = pblnEnable

        ' For a market book type the price box keeps its current enabled state.
        If cboBookType.Text <> Constants.General.ORDER_TYPE_MKT Then
            txtPrice.Enabled = pblnEnable
        End If


        cboOrderRetentionStatus.Enabled = pblnEnable
        txtDisclosedVolume.Enabled = pblnEnable

        ''Code added for Back office ID control customization
        ctlBackOfficeId.Enabled = pblnEnable
        If pblnEnable Then
            ctlBackOfficeId.ResetControlDisplay = True
        End If
        cboCPCode.Enabled = pblnEnable
        ' While an order is waiting for confirmation, the save button's visibility is left
        ' unchanged, unless the order is a bulk order.
        If mobjOrderEntry.OrderEntryState <> ORDER_ENTRY_STATE.SendForConfirmation OrElse _
            mobjOrderEntry.UsedForBulkOrders Then
            btnSaveOrder.Visible = pblnEnable
        End If

        If pblnEnable Then
            ' Enabling always hides the modify button; disabling leaves it as it is.
            btnSaveModifiedOrder.Visible = Not pblnEnable
        End If
        cboBookType.Enabled = pblnEnable
        txtUserReason.Enabled = pblnEnable
        cboOrderRetentionStatus.Enabled = pblnEnable

        cboProdType.Enabled = pblnEnable
        cboProClient.Enabled = pblnEnable
        txtScripCode.Enabled = pblnEnable
    End Sub

    Private Sub VisibleInvisiblePanel(ByVal pstrExchange As String)
        ' NSE brings its own symbol box forward, and ZALVITRO also shows the retention combo. Any other
        ' exchange changes nothing here.
        If mobjBusinessLogic.EMS.GetExchangeId(pstrExchange) = General.EX_NSE_VALUE Then
            ' The stacking order decides which of the two symbol boxes is on top and in front of
            ' the user.
            txtSymbolNse.BringToFront()
            txtSymbol.SendToBack()
        ElseIf mobjBusinessLogic.EMS.GetExchangeId(pstrExchange) = General.EX_ZALVITRO_VALUE Then
            cboOrderRetentionStatus.Visible = True
            txtSymbolNse.SendToBack()
            txtSymbol.BringToFront()
        End If
    End Sub

    Private Sub EnableDisableEditableControls(ByVal pblnEnable As Boolean)

        txtVolume.Enabled = pblnEnable
        txtPrice.Enabled = pblnEnable
        cboBookType.Enabled = pblnEnable
        cboOrderRetentionStatus.Enabled = pblnEnable
        txtDisclosedVolume.Enabled = pblnEnable

        Dim blnDisableComboOrderEntry As Boolean = False
        ' Preference index 10 is read with CBool, so it must be a Boolean string such as "True" or
        ' "False"; an empty setting means False.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(10).Trim()) Then
            blnDisableComboOrderEntry = CBool(mobjOrderEntry.OrderPrefSettings(10).Trim())
        End If
        ' With that preference on, an edited order leaves the modify button untouched.
        If blnDisableComboOrderEntry AndAlso mobjOrderEntry.Mode = MODES.Edit Then
            'Commented as the controls will not be available on the screen..
        ElseIf mobjOrderEntry.Mode = MODES.Edit Then
            ' In edit mode the modify button is only ever shown and enabled here, never hidden.
            If pblnEnable Then
                btnSaveModifiedOrder.Enabled = pblnEnable
                btnSaveModifiedOrder.Visible = pblnEnable
            End If
        Else

            btnSaveModifiedOrder.Enabled = pblnEnable
            btnSaveModifiedOrder.Visible = pblnEnable
        End If

        ' Whatever pblnEnable is, symbol entry stays locked for an edited order.
        If mobjOrderEntry.Mode = MODES.Edit Then
            txtSymbol.Enabled = False
            txtSymbolNse.Enabled = False
        End If

    End Sub


    Private Sub MapControlToProperties()
        mobjControls(enumOrderEntryControls.Exchange) = cboExchange
        ' The symbol slot maps to whichever symbol box matches the exchange text at the time of
        ' the call. The only call shown is in Load, so a later exchange change does not remap it.
        If cboExchange.Text = Constants.General.EX_ZALVITRO Then
            mobjControls(enumOrderEntryControls.Symbol) = txtSymbol
        Else
            mobjControls(enumOrderEntryControls.Symbol) = txtSymbolNse
        End If
        mobjControls(enumOrderEntryControls.Volume) = txtVolume
        mobjControls(enumOrderEntryControls.Price) = txtPrice
        mobjControls(enumOrderEntryControls.StopLoss) = txtTriggerPrice
        mobjControls(enumOrderEntryControls.DisclosedVolume) = txtDisclosedVolume
        mobjControls(enumOrderEntryControls.BackOfficeId) = ctlBackOfficeId
        mobjControls(enumOrderEntryControls.ProClient) = cboProClient
        mobjControls(enumOrderEntryControls.CPCode) = cboCPCode
        mobjControls(enumOrderEntryControls.ScripCode) = txtScripCode
    End Sub


#End Region

#End Region


End Class
End Namespace
