Imports Utilities
Imports RecordSplitter
Imports Infrastructure
Imports Constants
Imports Search
Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "Enums"

    ''' <summary>
    ''' The lookup keys are numbered 0 to 3, and No_Of_Keys_To_Check equals that count. Any new key
    ''' must come before it, and its value must be raised by one.
    ''' </summary>
    Public Enum ValidCombinationKeys
        ''' <summary>
        ''' User Login Id
        ''' </summary>
        User = 0
        ''' <summary>
        ''' Exchange Text (if Crcy then ALL)
        ''' </summary>
        Exchange = 1
        ''' <summary>
        ''' Segment Text (if it is Spot then FUTURE if of Currency then Deliverable else Non-Deliverable) 
        ''' </summary>
        Segment = 2
        ''' <summary>
        ''' Group in case of ZALVITRO else Series 
        ''' </summary>
        Group = 3
        ''' <summary>
        ''' Number of keys to Check Valid Combination
        ''' </summary>
        No_Of_Keys_To_Check = 4
    End Enum

#End Region

#Region "Declarations"

#End Region

#Region "Controls"

#End Region

    Private Sub cboUserLevel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserLevel.SelectedIndexChanged
        ' Only a new record (mlngId = 0) hosted by a calling form may switch between user and
        ' profile, and switching clears all three ids.
        If (mobjCallingForm IsNot Nothing) And (mlngId = 0) Then
            ' Picking the same level again must not wipe ids the user already entered.
            If mintPreviousIndex = cboUserLevel.SelectedIndex Then Exit Sub
            EnableDisableControls(True)
            txtUSLOGINID.Text = ""
            txtUSBackOfficeId.Text = ""
            txtUSProfileId.Text = ""
            If cboUserLevel.Text = "USER" Then
                txtUSLOGINID.Enabled = True
                txtUSBackOfficeId.Enabled = True
                lblBackOfficeId.Enabled = True
                lblLoginId.Enabled = True
                btnFindUser.Enabled = True
                txtUSProfileId.Enabled = False
                btnProfileSearch.Enabled = False
                lblPFName.Enabled = False
            ElseIf cboUserLevel.Text = "PROFILE" Then
                txtUSProfileId.Enabled = True
                btnProfileSearch.Enabled = True
                lblPFName.Enabled = True
                txtUSLOGINID.Enabled = False
                txtUSBackOfficeId.Enabled = False
                lblBackOfficeId.Enabled = False
                lblLoginId.Enabled = False
                btnFindUser.Enabled = False
            End If
        End If

        ' This runs outside the guard, so the previous index stays current even while editing.
        mintPreviousIndex = cboUserLevel.SelectedIndex

    End Sub

    ''' <summary>
    ''' Associates and disassociates the default button on its parent form.
    ''' </summary>
    ''' <param name="e">Allows you to supply an EventArgs to be passed.</param>
    ''' <remarks>If the user control is placed in a modal form that may be closed by 
    ''' clicking the default button, while the menu is open, then this method should 
    ''' be overridden to handle this case. You can set the ParentForm.AcceptButton 
    ''' based on the Visible property of the menu when 
    ''' ParentForm.ActiveControl differs from your user control.</remarks>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        'This code associates and disassociates the containing form's AcceptButton with
        'this user control's button control.
        If ParentForm IsNot Nothing Then
            ' Save becomes the default button only when the form has none, so an existing
            ' AcceptButton is never replaced.
            If ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then ParentForm.AcceptButton = btnSave
            ElseIf CType(ParentForm.AcceptButton, Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                If Not mblnUseAcceptButton Then ParentForm.AcceptButton = Nothing
            End If
            ' Cancel follows the same rule as Save: it is assigned only when the form has no
            ' CancelButton and cleared only when it is ours.
            If ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then ParentForm.CancelButton = btnCancel
            ElseIf CType(ParentForm.CancelButton, Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then
                If Not mblnUseCancelButton Then ParentForm.CancelButton = Nothing
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub chkSelectALL_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectALL.CheckStateChanged
        For Each objControl As Control In grpTRGPermissions.Controls
            If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                ' Disabled boxes keep their value, so REPO's forced-off square-off boxes are not
                ' rechecked by Select All.
                If CType(objControl, CheckBox).Enabled = True Then
                    CType(objControl, CheckBox).Checked = chkSelectALL.Checked
                End If
            End If
        Next
    End Sub

    Private Sub cboTRGExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTRGExchange.SelectedIndexChanged
        Try
            ' Do not change the order.....always change the ctlContractSelector before going to OnMarketChanged
            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim), "")
            mobjUtilityEMS.OnExchangesChangedNEW(cboTRGExchange, cboTRGMarket, cboTRGSegment, True, cboTRGCategory)
            ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim))
            If (mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim) = EX_ZALVITRO_VALUE) Then
                Me.txtTRGSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctGroup(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, True)
                ' To group the labels and textboxes 
                lblTRGSeries.Text = "Group/GSM"
                lblTRGSeries.AutoSize = False
                ' AutoSize is off with a fixed height so "Group/GSM" gets a taller label. The NSE
                ' branch turns AutoSize back on, and other exchanges keep whatever size was last
                ' set.
                lblTRGSeries.Height = 27
            ElseIf (mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim) = EX_NSE_VALUE) Then
                Me.txtTRGSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctSeries(True)
                ' To group the labels and textboxes 
                lblTRGSeries.Text = "Series"
                lblTRGSeries.AutoSize = True
                lblTRGSeries.Height = 13
            Else
                Me.txtTRGSeries.DataSource = Nothing
                lblTRGSeries.Text = "Group/Series"
            End If
            ' The series is taken from the first record row. The field name is the control name
            ' without its three-letter prefix, so txtTRGSeries reads TRGSeries. If the value is
            ' not in the list, IndexOf returns -1 and the selection is cleared.
            txtTRGSeries.SelectedIndex = txtTRGSeries.Items.IndexOf(mobjRecordHelper.getFieldByName(ROW_DATA_START, Me.txtTRGSeries.Name.Substring(3)).Trim)

            ' Market, product and segment are editable only when the category is ALL and the
            ' exchange is not ALL.
            If (cboTRGCategory.Text.ToUpper <> CTGRY_All.ToUpper Or cboTRGExchange.Text.Trim = "ALL") Then
                cboTRGMarket.Enabled = False
                cboProduct.Enabled = False
                cboTRGSegment.Enabled = False
            Else
                cboTRGMarket.Enabled = True
                cboProduct.Enabled = True
                cboTRGSegment.Enabled = True
            End If

            ' Strike price and symbol are cleared so nothing picked for the previous exchange
            ' carries over.
            ctlContractSelector.clear_opt_strikeprice()
            ctlContractSelector.clear_symbol()

        Catch ex As Exception
            ' Errors are only logged, so the combos may be left partly refilled.
            Logger.WriteLog("Error in cboTRGExchange_SelectedIndexChanged : " & ex.Message)
        End Try
    End Sub


    Private Sub cboTRGCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTRGCategory.SelectedIndexChanged

        ' An empty or ALL category refills the full exchange, market and segment lists instead of
        ' the category-filtered ones.
        If Not cboTRGCategory.Text = "" And Not cboTRGCategory.Text.Trim.ToUpper = "ALL" Then
            mobjUtilityEMS.FillCategoryExchgMktCombo(GetCategoryTypeId(CType(cboTRGCategory.SelectedItem, String)), cboTRGExchange, cboTRGMarket)
            '0022117: TradingRightsMaster-There is no exchange available for ALL ctgry type and mkt SEGMENT for viewing/editing the Trading Rights Master.
            'We need to set Exch and market so that control properties are filled
            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim), "")

            mobjUtilityEMS.OnCategoryChangedNEW(cboTRGCategory, cboTRGExchange, cboTRGMarket, cboTRGSegment, True)
        Else
            'To fill Exch & Mkt Combobox after remove methods
            mobjUtilityEMS.FillExchangeCombo(cboTRGExchange, True)
            mobjUtilityEMS.FillMarketCombo(cboTRGMarket, True)
            'To fill Segment Combobox after remove methods
            mobjUtilityEMS.FillSegmentCombo(cboTRGSegment, True, False)

            'We need to set Exch and market so that control properties are filled
            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim), "")
        End If
        ' Both branches may leave a blank exchange entry, and it is removed here.
        cboTRGExchange.Items.Remove(String.Empty)

    End Sub

#Region "Private Methods"

    Private Sub cboTRGMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTRGMarket.SelectedIndexChanged

        'To fill deref for EGR market
        cboTRGSegment.Enabled = True
        ' These are enabled before the market checks because the REPO branch disables them. Every
        ' other market must turn them back on.
        chkSquareOffAllowed.Enabled = True
        chkSquareOffForOtherAllowed.Enabled = True
        mobjUtilityEMS.OnMarketChangedNEW(cboTRGExchange, cboTRGMarket, cboTRGSegment, True, cboTRGCategory)
        ' The product list is kept for EGR and for market ids up to the currency value. Every
        ' other market clears and locks it.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboTRGMarket.Text)) <> Convert.ToInt32(MKT_EGR_VALUE) AndAlso Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboTRGMarket.Text)) > Convert.ToInt32(MKT_CURRENCY_VALUE) Then
            cboProduct.Items.Clear()
            cboProduct.Enabled = False
        Else
            ' The list is filled only when empty so the current selection is kept.
            If (cboProduct.Items.Count <= 0) Then
                FillProductCombo()
            End If
            cboProduct.Enabled = True
        End If

        ' Equity and EGR are chosen by symbol, not by contract, and EGR has no series.
        If mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_EQUITY_VALUE OrElse mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_EGR_VALUE Then

            ClearContract(ctlContractSelector)
            ctlContractSelector.Enabled = False
            btnFindContract.Enabled = False
            btnClearContract.Enabled = False
            pnlSymbolSeries.Enabled = True
            btnFindSymbol.Enabled = True
            txtTRGSymbol.Enabled = True
            If mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_EGR_VALUE Then
                txtTRGSeries.Enabled = False
            Else
                txtTRGSeries.Enabled = True
            End If
        ElseIf mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_REPO_VALUE Then
            ClearContract(ctlContractSelector)
            ctlContractSelector.Enabled = False
            btnFindContract.Enabled = False
            btnClearContract.Enabled = False
            pnlSymbolSeries.Enabled = False
            btnFindSymbol.Enabled = False
            cboTRGSegment.Enabled = False
            cboTRGSegment.Text = "ALL"

            chkSquareOffAllowed.Checked = False
            chkSquareOffForOtherAllowed.Checked = False

            chkSquareOffAllowed.Enabled = False
            chkSquareOffForOtherAllowed.Enabled = False
            txtTRGSymbol.Enabled = False
            txtTRGSeries.Enabled = False
        ElseIf (mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = 0 AndAlso mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text)) Then
            ' To disable the btn and pnl for cash exch with ALL mkt 
            ClearContract(ctlContractSelector)
            ctlContractSelector.Enabled = False
            btnFindContract.Enabled = False
            btnClearContract.Enabled = False
            pnlSymbolSeries.Enabled = False
            btnFindSymbol.Enabled = False
            txtTRGSymbol.Enabled = False
            txtTRGSeries.Enabled = False
        Else
            txtTRGSymbol.Enabled = False
            txtTRGSeries.Enabled = False
            ' While filling on edit, the loaded symbol must survive. The series is cleared in
            ' every case.
            If Not mblnFillingOnEdit Then
                txtTRGSymbol.Text = ""
            End If
            txtTRGSeries.Text = ""

            btnFindContract.Enabled = True
            btnClearContract.Enabled = True
            ctlContractSelector.Enabled = True
            pnlSymbolSeries.Enabled = False
            btnFindSymbol.Enabled = False
            ' The flag is set only around the following contract selector calls and reset after
            ' them.
            ctlContractSelector.CallFromTradingRightsControl = True

            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim), "")
            ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim))
            ctlContractSelector.clear_opt_strikeprice()
            ctlContractSelector.clear_symbol()
            ctlContractSelector.CallFromTradingRightsControl = False
        End If
    End Sub

#End Region

    Public Sub Close()
        If Not mobjFrmUserSearch Is Nothing Then
            ' Handlers are detached so the search forms no longer call back into this control.
            RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        If Not mobjFrmProfileSearch Is Nothing Then
            RemoveHandler mobjFrmProfileSearch.SelectionFinished, AddressOf ReceiveSelectedProfile
        End If
        txtTRGSeries.SelectedValue = ""
    End Sub

End Class
