' Sets up a user control for entering contract margins. On load it fetches shared helper
' instances, fills the exchange, market, segment, order-type and margin-type lists, and picks the
' starting selections. Those selections can raise the SelectedIndexChanged handlers, which then
' enable or disable fields. Choosing an exchange passes its IDs to the contract selector. Choosing
' a market switches between security selection, contract selection, repo mode and a cleared state.
' The helpers must be assigned before the combos are filled or changed, because the exchange and
' market handlers call mobjUtilityEMS without checking for Nothing.
Imports Constants.General
Imports Infrastructure

Partial Public Class ContractMargin
    Inherits GUI.cmpUserControl

#Region "  Declarations "

    'Fields exposed

#End Region

#Region "  EMS data fill  "

    ''' <summary>
    ''' Does nothing until Load has assigned mobjUtilityEMS. FillOrderType reads the exchange,
    ''' market and segment combos, so it runs after those three are filled. Special key handling is
    ''' mapped over Me.Controls only inside this guarded branch.
    ''' </summary>
    Private Sub InitializeEMS()
        If Not mobjUtilityEMS Is Nothing Then
            mobjUtilityEMS.FillExchangeCombo(cboCMEXID, True)
            mobjUtilityEMS.FillMarketCombo(cboCMMarketId, True)
            mobjUtilityEMS.FillSegmentCombo(cboCMSegmentId, True, False)
            modGeneralUtility.FillOrderType(cboCMEXID, cboCMMarketId, cboCMSegmentId, lbxCMOrderType)
            modGeneralUtility.FillMarginType(cboCMMarginType)
            modGeneralUtility.FillMarginType(cboCMSpecialMarginType)
            modGeneralUtility.FillMarginType(cboCMLienMarginType)
            modGeneralUtility.FillMarginType(cboCMFIELD3)
            Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

        End If


    End Sub

    Private Sub cboUserProfilelevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUserProfilelevel.SelectedIndexChanged
        ' Runs only in add mode with a calling form. Comparing against mintPreviousIndex skips
        ' reselecting the same level, which would otherwise clear the IDs already typed.
        If Not mobjCallingForm Is Nothing And mlngId = ADD_MODE Then
            If mintPreviousIndex = cboUserProfilelevel.SelectedIndex Then Exit Sub
            ' Runs before the USER and PROFILE toggles below, so their settings win. A level other
            ' than those two keeps whatever this call set.
            Call EnableDisableControls(True)
            Me.txtUSLOGINID.Text = ""
            Me.txtUSBackOfficeId.Text = ""
            Me.txtUSProfileId.Text = ""
            ' USER and PROFILE mirror each other: one turns on the login and back-office ID
            ' inputs, the other turns on the profile ID input and its search button.
            If Me.cboUserProfilelevel.Text = "USER" Then
                Me.txtUSLOGINID.Enabled = True
                Me.txtUSBackOfficeId.Enabled = True
                Me.lblCMUSID.Enabled = True
                Me.lblCMLoginId.Enabled = True
                Me.btnFindUserId.Enabled = True
                Me.txtUSProfileId.Enabled = False
                Me.btnProfileSearch.Enabled = False
                Me.lblPFName.Enabled = False
            ElseIf Me.cboUserProfilelevel.Text = "PROFILE" Then
                Me.txtUSProfileId.Enabled = True
                Me.btnProfileSearch.Enabled = True
                Me.lblPFName.Enabled = True
                Me.txtUSLOGINID.Enabled = False
                Me.txtUSBackOfficeId.Enabled = False
                Me.lblCMUSID.Enabled = False
                Me.lblCMLoginId.Enabled = False
                Me.btnFindUserId.Enabled = False
            End If
        End If
        ' Stored whether or not the add-mode branch ran, so the next comparison is always against
        ' the last index seen.
        mintPreviousIndex = cboUserProfilelevel.SelectedIndex
    End Sub

    ''' <summary>
    ''' Any exception is only logged and then swallowed. A failure partway through leaves later
    ''' combos unfilled or unselected.
    ''' </summary>
    Private Sub ContractMargin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' These GetInstance results must be assigned before InitializeEMS, which checks
            ' mobjUtilityEMS, and before the selections below raise the change handlers.
            mobjUtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
            mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
            InitializeEMS()
            Me.pnlProfile.Visible = mblnProfileVisible
            Dim lngCount As Integer
            ' With the profile panel hidden, the loop selects the item whose text is "USER" and
            ' locks the combo so that only user-level entries are possible.
            If Not mblnProfileVisible Then
                For lngCount = 0 To Me.cboUserProfileLevel.Items.Count - 1
                    If Me.cboUserProfileLevel.Items(lngCount) = "USER" Then
                        Me.cboUserProfileLevel.SelectedIndex = lngCount
                        Exit For
                    End If
                Next
                Me.cboUserProfileLevel.Enabled = False
            Else
                Me.cboUserProfileLevel.Enabled = True
            End If

            ' Runs in both branches. When "USER" is not the first item, this replaces the index
            ' the loop chose, e.g. USER found at 1 becomes 0.
            Me.cboUserProfileLevel.SelectedIndex = 0
            Me.cboCMMarginType.SelectedIndex = 0
            Me.cboCMFIELD3.SelectedIndex = 0

        Catch Ex As Exception
            Call Logger.WriteLog("Error in ContractMargin_load " & Ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Links btnSave and btnCancel to the parent form's Enter and Escape buttons. A slot is claimed
    ''' when it is empty and the matching flag is set. It is released when the flag is cleared and
    ''' the slot holds this control's button. A slot held by some other button is left alone.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Not Me.ParentForm Is Nothing Then

            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = btnSave
                End If
            ElseIf CType(Me.ParentForm.AcceptButton, Windows.Forms.Button).Handle.ToInt32 = btnSave.Handle.ToInt32 Then
                If Not mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = btnCancel
                End If
            ElseIf CType(Me.ParentForm.CancelButton, Windows.Forms.Button).Handle.ToInt32 = btnCancel.Handle.ToInt32 Then
                If Not mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If

        End If
        ' Called last, so ParentChanged subscribers see the updated Accept and Cancel buttons.
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub cboCMEXID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCMEXID.SelectedIndexChanged
        ' The selector always receives the trimmed exchange and market IDs. Expiry dates are
        ' fetched only when an exchange is actually chosen. After that, the EMS helper updates the
        ' dependent market and segment combos.
        Me.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim))
        If Not Me.cboCMEXID.Text = "" Then
            Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim))
        End If

        mobjUtilityEMS.OnExchangesChanged(cboCMEXID, cboCMMarketId, cboCMSegmentId)
    End Sub


    Private Sub cboCMMarketId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCMMarketId.SelectedIndexChanged
        ' Branches on the market ID. Equity and EGR use security selection. Repo disables
        ' everything. Derivative, commodities and currency use the contract selector. Market 0
        ' clears the selection.
        If mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_EQUITY_VALUE OrElse mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_EGR_VALUE Then
            mobjUtilityEMS.OnMarketChanged(cboCMEXID, cboCMMarketId, cboCMSegmentId, True)
            ClearContract(ctlContractSelector)
            ' ZALVITRO equity lists groups. NSE lists series for either equity or EGR. Any other
            ' exchange leaves the previous list in place.
            If mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim) = EX_ZALVITRO_VALUE AndAlso mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_EQUITY_VALUE Then
                Me.lblCMSeries.Text = "Group"
                Dim strGroup() As String = New String() {}
                strGroup = ctlContractSelector.mobjUtilityScip.GetDistinctGroup(EX_ZALVITRO_VALUE, MKT_EQUITY_VALUE, True)
                Dim intCount As Integer
                For intCount = 0 To strGroup.Length - 1
                    ' Entries longer than two characters become Nothing but keep their slot. For
                    ' example, {"A","B1","XYZ"} is bound as {"A","B1",Nothing}.
                    If strGroup(intCount).Length > 2 Then
                        strGroup.SetValue(Nothing, intCount)
                    End If
                Next
                Me.txtCMSeries.DataSource = strGroup
            ElseIf mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim) = EX_NSE_VALUE Then
                Me.lblCMSeries.Text = "Series"
                Dim strSeries() As String = New String() {}
                strSeries = ctlContractSelector.mobjUtilityScip.GetDistinctSeries(True)
                Dim intCount As Integer
                For intCount = 0 To strSeries.Length - 1
                    If strSeries(intCount).Length > 2 Then
                        strSeries.SetValue(Nothing, intCount)
                    End If
                Next
                Me.txtCMSeries.DataSource = strSeries
            End If

            Call ShowHideDeliveryOption(True)
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            ' For EGR the symbol/series panel stays disabled, while the security button below is
            ' still enabled.
            If mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) <> MKT_EGR_VALUE Then
                Me.pnlSymbolSeries.Enabled = True
            Else
                Me.pnlSymbolSeries.Enabled = False
            End If
            Me.btnSelectSecurity.Enabled = True
        ElseIf mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_REPO_VALUE Then
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False

            Me.cboCMSegmentId.Enabled = False
            ' Repo fixes the segment at "All" and returns early, so the delivery options keep
            ' their previous visibility.
            Me.cboCMSegmentId.Text = "All"

            Exit Sub
        ElseIf mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_DERIVATIVE_VALUE OrElse mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_COMMODITIES_VALUE OrElse mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = MKT_CURRENCY_VALUE Then
            mobjUtilityEMS.OnMarketChanged(cboCMEXID, cboCMMarketId, cboCMSegmentId, False)
            Call ShowHideDeliveryOption(True)
            Me.txtCMSeries.DataSource = Nothing
            Me.lblCMSeries.Text = "Group/Series"
            Me.txtCMSeries.Text = ""
            ' The symbol is kept while mblnFillingOnEdit is True, so loading an existing record
            ' into the form does not wipe it.
            If mblnFillingOnEdit = False Then Me.txtCMSymbol.Text = ""
            Me.btnSelectContract.Enabled = True
            Me.btnClearContract.Enabled = True
            Me.ctlContractSelector.Enabled = True
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim), mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text.Trim))
            Me.ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text.Trim))
        ElseIf mobjUtilityEMS.GetMarketId(Me.cboCMMarketId.Text) = 0 AndAlso mobjUtilityEMS.GetExchangeId(Me.cboCMEXID.Text) Then
            ClearContract(ctlContractSelector)
            Me.ctlContractSelector.Enabled = False
            Me.btnSelectContract.Enabled = False
            Me.btnClearContract.Enabled = False
            Me.pnlSymbolSeries.Enabled = False
            Me.btnSelectSecurity.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Field3 and Field1 are shown or hidden together with their labels. Every call in this class
    ''' passes True.
    ''' </summary>
    Private Sub ShowHideDeliveryOption(ByVal pblnShowDeliveryOption As Boolean)
        Me.lblCMField3.Visible = pblnShowDeliveryOption
        Me.cboCMFIELD3.Visible = pblnShowDeliveryOption
        Me.lblCMField1.Visible = pblnShowDeliveryOption
        Me.txtCMFIELD1.Visible = pblnShowDeliveryOption
    End Sub

End Class
