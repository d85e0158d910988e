' Backs a rights-and-limits user control, filling its user/profile level, segment, instrument
' type, category, exchange and market combo boxes and switching the symbol, series and contract
' selector inputs on or off as selections change. Load takes the EMS, script and stock-data
' instances and then runs InitializeEMS, and the selection handlers use mobjUtilityEMS and
' mobjUtilityScript after that. Category, exchange and market changes form a chain: each refills
' or resets the controls the next one reads. OnParentChanged connects the submit and cancel
' buttons to the host form's accept and cancel buttons, depending on two flags.
#Region " Imports "

Imports ContractSelector
Imports DataForStocks.GetDataForStocks
Imports Utilities.UtilitiesHelper
#End Region

Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Clears only enabled controls unless pValue is True. The recursive calls for group boxes and
    ''' panels pass pValue on, so nested controls follow the same rule. Types are matched by
    ''' their exact full type name, so a derived control type with another name is skipped.
    ''' </summary>
    Private Sub ResetControls(ByRef pobjControls As Control.ControlCollection, Optional ByVal pValue As Boolean = False)
        For Each lobjctrl As Control In pobjControls
            If lobjctrl.Enabled Or pValue Then
                If lobjctrl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                    lobjctrl.Text = String.Empty
                End If
                If lobjctrl.GetType().ToString() = Constants.General.TYPE_AUTOCOMPLETE_TEXT_BOX Then
                    lobjctrl.Text = String.Empty
                End If
                If lobjctrl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                    CType(lobjctrl, CheckBox).Checked = False
                End If
                If lobjctrl.GetType().ToString() = Constants.General.TYPE_COMBO_BOX Then
                    CType(lobjctrl, ComboBox).SelectedIndex = -1
                End If
                If lobjctrl.GetType().ToString() = Constants.General.TYPE_GROUP_BOX Then
                    ResetControls(lobjctrl.Controls, pValue)
                End If
                If lobjctrl.GetType().ToString() = Constants.General.TYPE_LIST_BOX Then
                    CType(lobjctrl, ListBox).ClearSelected()
                End If
                If lobjctrl.GetType().ToString() = Constants.General.TYPE_PANEL Then
                    ResetControls(lobjctrl.Controls, pValue)
                End If
            End If
        Next
        ' This runs at the end of every call, recursive ones included, so each nested group box or
        ' panel clears the contract selector again. It runs whether or not pValue is set.
        If Not mobjUtilityScript Is Nothing Then
            ClearContract(ctlContractSelector)
        End If

    End Sub

    ''' <summary>
    ''' pLevel is compared as a number, so "1" shows USER and "2" shows PROFILE. Any other numeric
    ''' value leaves the combo text unchanged.
    ''' </summary>
    Private Shared Sub SetUserProfile(ByRef pcboLevel As GUI.cmpCombobox, ByVal pLevel As String)

        If pLevel = 1 Then
            pcboLevel.Text = "USER"
        ElseIf pLevel = 2 Then
            pcboLevel.Text = "PROFILE"
        End If

    End Sub

    ''' <summary>
    ''' This is the inverse of SetUserProfile: USER gives "1" and PROFILE gives "2". Any other text,
    ''' including an empty combo, returns an empty string.
    ''' </summary>
    Private Shared Function getUserProfile(ByRef pcboLevel As GUI.cmpCombobox) As String
        Dim UserProfile As String = ""
        If pcboLevel.Text = "USER" Then
            UserProfile = CStr(1)
        ElseIf pcboLevel.Text = "PROFILE" Then
            UserProfile = CStr(2)
        End If
        Return UserProfile
    End Function

    ''' <summary>
    ''' The combo is cleared first so repeated calls do not duplicate entries. The order fixes USER
    ''' at index 0 and PROFILE at index 1.
    ''' </summary>
    Private Shared Sub FillUserProfileLevel(ByRef pcboLevel As GUI.cmpCombobox)
        pcboLevel.Items.Clear()
        pcboLevel.Items.Add("USER")
        pcboLevel.Items.Add("PROFILE")
    End Sub

    ' Used to fill the Product Combobox
    Private Sub FillProductCombo()
        Dim intProdCnt As Integer
        ' Items already in the combo are kept, so calling this again only adds missing products.
        ' The final SelectedIndex = 0 needs the combo to hold at least one item, so an empty
        ' Product array with an empty combo cannot be handled here.
        Dim lenStr As Integer = Product.Length - 1

        ' Add products to the combo box
        For intProdCnt = 0 To lenStr
            ' Add to combo box if it does not exist
            If cboRLSegment.Items.Contains(Product(intProdCnt)) = False Then
                cboRLSegment.Items.Add(Product(intProdCnt))
            End If
        Next
        ' Select the first element
        cboRLSegment.SelectedIndex = 0
    End Sub

    ' Used to fill the Instrument Type Combobox
    Private Sub FillInstTypeCombo()

        Dim intInstCnt As Integer
        ' No item is selected here; the market handler later sets SelectedIndex to 0, which needs
        ' at least one instrument type to be present.
        Dim lenprod As Integer = InstType.Length - 1

        ' Add instrument to the combo box
        For intInstCnt = 0 To lenprod
            ' Add to combo box if it does not exist
            If cboRLCommInstType.Items.Contains(InstType(intInstCnt)) = False Then
                cboRLCommInstType.Items.Add(InstType(intInstCnt))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Nothing happens until mobjUtilityEMS is set, which Load does only outside designer mode.
    ''' </summary>
    Private Sub InitializeEMS()
        If mobjUtilityEMS Is Nothing = False Then
            mobjUtilityEMS.FillExchangeCombo(cboRLExchange, True)
            mobjUtilityEMS.FillMarketCombo(cboRLMarket, True)
            cboRLCategory.Items.Clear()
            cboRLCategory.Items.Add("ALL")
            cboRLCategory.Items.Add(Constants.General.CTGRY_SECURITIES)
            cboRLCategory.Items.Add(Constants.General.CTGRY_COMMODITIES)
            ' Turning sorting off keeps ALL first, followed by securities and then commodities, in
            ' the order added.
            cboRLCategory.Sorted = False

            ' The securities category is offered only if at least one of ZALVITRO, NSE or USE is a
            ' valid exchange. The commodities category below follows the same rule for MCX, NCDEX
            ' and NMCE.
            If mobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) = False _
               AndAlso mobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) = False _
               AndAlso mobjUtilityEMS.IsValidExchange(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) = False Then
                cboRLCategory.Items.Remove(Constants.General.CTGRY_SECURITIES)
            End If

            If mobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) = False _
               AndAlso mobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) = False _
               AndAlso mobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE) = False Then
                cboRLCategory.Items.Remove(Constants.General.CTGRY_COMMODITIES)
            End If

            ' This runs after the exchange and market combos are filled, so the order type list is
            ' built from their current contents.
            FillOrderType(cboRLExchange, cboRLMarket, cboRLSegment, lbxRLOrderType)

            ' Only the max order quantity box gets the numeric key filter here; the special-key
            ' mapping then covers every control on this user control.
            AddHandler txtRLMaxOrderQuantity.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

            ' Both ID boxes stay disabled until the level handler enables them for USER.
            txtUSBackOfficeId.Enabled = False
            txtUSLOGINID.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' This only acts in add mode with a calling form. Selecting the same index again returns
    ''' early, so typed IDs are not wiped. Example: switching from USER to PROFILE clears all three
    ''' ID boxes, enables the profile ID and its search, and disables the login and back-office
    ''' inputs.
    ''' </summary>
    Private Sub cboUserProfileLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUserProfileLevel.SelectedIndexChanged
        If mobjCallingForm Is Nothing = False And mlngId = Constants.General.ADD_MODE Then
            If mintPreviousIndex = cboUserProfileLevel.SelectedIndex Then
                Return
            End If
            EnableDisableControls(True)
            txtUSLOGINID.Text = ""
            txtUSBackOfficeId.Text = ""
            txtUSProfileId.Text = ""
            If cboUserProfileLevel.Text = "USER" Then
                txtUSLOGINID.Enabled = True
                txtUSBackOfficeId.Enabled = True
                lblUSID.Enabled = True
                lblLoginId.Enabled = True
                btnFindUser.Enabled = True
                txtUSProfileId.Enabled = False
                btnProfileSearch.Enabled = False
                lblPFName.Enabled = False
            ElseIf cboUserProfileLevel.Text = "PROFILE" Then
                txtUSProfileId.Enabled = True
                btnProfileSearch.Enabled = True
                lblPFName.Enabled = True
                txtUSLOGINID.Enabled = False
                txtUSBackOfficeId.Enabled = False
                lblUSID.Enabled = False
                lblLoginId.Enabled = False
                btnFindUser.Enabled = False
            End If
        End If
        ' This is updated on every change, even outside add mode, so the next comparison in add
        ' mode is against the last index actually seen.
        mintPreviousIndex = cboUserProfileLevel.SelectedIndex
    End Sub

    ''' <summary>
    ''' The singletons are fetched only at runtime, so in the designer the combos stay unfilled. The
    ''' rest of the setup runs in both cases.
    ''' </summary>
    Private Sub RightsLimits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInDesignerMode Then
            mobjUtilityEMS = UtilityEMS.GetInstance()
            mobjUtilityScript = UtilityScript.GetInstance()
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance()
            ' Load the Exchange combo
            InitializeEMS()
        End If
        Try

            txtRLSymbol.Text = ""
            pnlProfile.Visible = mblnProfileVisible
            ' When the profile panel is hidden, the level is forced to USER and locked. If no USER
            ' item exists, the selection is left as it was but the combo is still disabled.
            If mblnProfileVisible = False Then
                For lp As Integer = 0 To cboUserProfileLevel.Items.Count - 1
                    If cboUserProfileLevel.Items(lp) = "USER" Then
                        cboUserProfileLevel.SelectedIndex = lp
                        Exit For
                    End If
                Next
                cboUserProfileLevel.Enabled = False
            Else
                cboUserProfileLevel.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' btnSubmit becomes the form's accept button only if the form has none and mblnUseAcceptButton
    ''' is set. It is removed only when the current accept button is btnSubmit, checked by window
    ''' handle, and the flag is off. The cancel button follows the same rule with cmdCancel and
    ''' mblnUseCancelButton. The base call comes last, so ParentChanged is raised after the buttons
    ''' are set.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If (Not (Me.ParentForm) Is Nothing) Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = btnSubmit
                End If

            ElseIf CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32() = btnSubmit.Handle.ToInt32 Then
                If Not mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = cmdCancel
                End If

            ElseIf CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32() = cmdCancel.Handle.ToInt32() Then
                If Not mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Nothing
                End If

            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' In add mode a new category clears the symbol. Only a concrete category, not blank or ALL,
    ''' refills the exchange and market combos for that category type.
    ''' </summary>
    Private Sub cboRLCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRLCategory.SelectedIndexChanged
        ' Fill all the existing exchanges for the selected category
        If mlngId = Constants.General.ADD_MODE Then
            txtRLSymbol.Text = ""
        End If
        If cboRLCategory.Text <> "" AndAlso cboRLCategory.Text <> "ALL" Then
            mobjUtilityEMS.FillCategoryExchgMktCombo(GetCategoryTypeId(CStr(cboRLCategory.SelectedItem)), cboRLExchange, cboRLMarket)
            mobjUtilityEMS.OnCategoryChangedNEW(cboRLCategory, cboRLExchange, cboRLMarket, Nothing, True)
        End If
        ' Any empty entry left in the exchange list by the refill is dropped so it cannot be
        ' selected.
        cboRLExchange.Items.Remove(String.Empty)
    End Sub

    Private Sub cboRLExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRLExchange.SelectedIndexChanged
        If mlngId = Constants.General.ADD_MODE Then
            txtRLSymbol.Text = ""
        End If
        ' The contract selector gets the exchange and market IDs before the expiry dates are
        ' fetched, so the dates apply to the newly set exchange.
        ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim), "")
        If cboRLExchange.Text <> "" Then
            ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), "")
        End If

        ' Series suggestions depend on the exchange: ZALVITRO groups for the equity market, NSE series,
        ' and none for any other exchange.
        If mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim) = Constants.General.EX_ZALVITRO_VALUE Then
            txtRLSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True)
        ElseIf mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim) = Constants.General.EX_NSE_VALUE Then
            txtRLSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctSeries(True)
        Else
            txtRLSeries.DataSource = Nothing
        End If
        mobjUtilityEMS.OnExchangesChangedNEW(cboRLExchange, cboRLMarket, , True, cboRLCategory, True)
        ' Choosing ALL exchanges locks segment to ALL and disables every symbol, series and
        ' contract input. The market combo stays enabled.
        If cboRLExchange.Text.Trim = "ALL" Then
            ' Disabling Instrument, segment, script selction controls when all exchanges are selected
            cboRLSegment.Text = ("ALL")
            cboRLSegment.Enabled = False
            cboRLMarket.Enabled = True
            ClearContract(ctlContractSelector)
            txtRLSeries.Enabled = False
            txtRLSymbol.Enabled = False
            btnFindSymbol.Enabled = False
            ctlContractSelector.Enabled = False
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
            ctlContractSelector.clear_opt_strikeprice()
        End If
    End Sub

    ''' <summary>
    ''' Two decision chains run in turn. The first sets segment and instrument type from the market
    ''' ID. The second decides whether symbol and series entry or the contract selector is used.
    ''' </summary>
    Private Sub cboRLMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRLMarket.SelectedIndexChanged
        If mlngId = Constants.General.ADD_MODE Then
            txtRLSeries.Text = ""
            txtRLSymbol.Text = ""
        End If

        ' For a market ID n where MKT_CURRENCY_VALUE < n <= MKT_ITP_VALUE and n is not
        ' MKT_EGR_VALUE, segment is fixed to ALL and instrument type is reset and locked. Each
        ' side is converted with Convert.ToInt32, so the IDs must be numeric.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) <> Convert.ToInt32(Constants.General.MKT_EGR_VALUE) _
            AndAlso Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) > Convert.ToInt32(Constants.General.MKT_CURRENCY_VALUE) _
            AndAlso Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) <= Convert.ToInt32(Constants.General.MKT_ITP_VALUE) Then

            cboRLSegment.Enabled = True
            cboRLSegment.Text = ("ALL")
            cboRLSegment.Enabled = False

            cboRLCommInstType.SelectedIndex = 0
            cboRLCommInstType.Enabled = False
            cboRLSegment.Enabled = False
        ElseIf cboRLMarket.Text.Trim = "ALL" Then
            ' Disabling Instrument, segment, script selction controls when all markets are selected
            cboRLSegment.Text = ("ALL")
            cboRLSegment.Enabled = False
            ClearContract(ctlContractSelector)
        Else

            cboRLSegment.Text = ("ALL")
            cboRLSegment.Enabled = True

            ' Instrument type returns to its first entry whenever segment is left editable.
            cboRLCommInstType.SelectedIndex = 0
            cboRLCommInstType.Enabled = True

        End If
        ' The repo-only limit boxes are re-enabled and the label reset on every change. The repo
        ' branch below disables them again, so leaving the repo market restores them.
        EnableDisableRepoMarketControl(True)
        lblRLMaxOrderQuantity.Text = "*Single MaxOrder Qty/Lot"
        ' Equity and EGR markets use symbol lookup rather than the contract selector. Series stays
        ' disabled for EGR.
        If (mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_EQUITY_VALUE OrElse mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_EGR_VALUE) Then
            ' If Equity Securities market is selected
            ' Enabling Instrument, segment, script selection controls
            ClearContract(ctlContractSelector)
            cboRLCommInstType.SelectedIndex = 0
            cboRLCommInstType.Enabled = False
            If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) = Convert.ToInt32(Constants.General.MKT_EGR_VALUE) Then
                txtRLSeries.Enabled = False
            Else
                txtRLSeries.Enabled = True
            End If
            txtRLSymbol.Enabled = True
            btnFindSymbol.Enabled = True
            ctlContractSelector.Enabled = False
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
            ctlContractSelector.clear_opt_strikeprice()

        ElseIf mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = Constants.General.MKT_REPO_VALUE Then
            ClearContract(ctlContractSelector)
            txtRLSeries.Enabled = False
            txtRLSymbol.Enabled = False
            btnFindSymbol.Enabled = False
            ctlContractSelector.Enabled = False
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
            EnableDisableRepoMarketControl(False)
            lblRLMaxOrderQuantity.Text = "* Single Max Order Amount(L)"
            ctlContractSelector.clear_opt_strikeprice()
        ElseIf mobjUtilityEMS.GetMarketId(cboRLMarket.Text) = 0 Then
            ClearContract(ctlContractSelector)
            txtRLSeries.Enabled = False
            txtRLSymbol.Enabled = False
            btnFindSymbol.Enabled = False
            ctlContractSelector.Enabled = False
            btnSelectContract.Enabled = False
            btnClearContract.Enabled = False
            ctlContractSelector.clear_opt_strikeprice()
        Else
            ' Any other market uses the contract selector. While an edit is being filled in, the
            ' symbol text is kept so the loaded value is not lost.
            If (Not mblnFillingOnEdit) Then
                txtRLSymbol.Text = ""
            End If
            txtRLSeries.Text = ""
            btnSelectContract.Enabled = True
            btnClearContract.Enabled = True
            ctlContractSelector.Enabled = True
            txtRLSeries.Enabled = False
            txtRLSymbol.Enabled = False
            btnFindSymbol.Enabled = False
            ' CallFromTradingRightsControl is true only while the exchange, market and expiry
            ' dates are pushed, then set back to false. Events are re-enabled before the flag is
            ' cleared.
            ctlContractSelector.SetContractSelectorOwner = True
            ctlContractSelector.CallFromTradingRightsControl = True
            ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim), "")
            ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim), "")
            ctlContractSelector.clear_symbol()
            ctlContractSelector.clear_opt_strikeprice()
            ctlContractSelector.DoNotFireAnyEvents = False
            ctlContractSelector.CallFromTradingRightsControl = False
        End If

    End Sub

    ''' <summary>
    ''' This toggles twelve amount, exposure and quantity limit boxes. The market handler passes
    ''' False only for the repo market and True on every other change.
    ''' </summary>
    Private Sub EnableDisableRepoMarketControl(ByVal pblnEnable As Boolean)

        Me.txtRLTurnoverLimit.Enabled = pblnEnable
        Me.txtRLTradeTurnoverLimit.Enabled = pblnEnable
        Me.txtRLGrossExposure.Enabled = pblnEnable
        Me.txtRLTotalBuyAmount.Enabled = pblnEnable
        Me.txtRLBuyOutstandingAmount.Enabled = pblnEnable
        Me.txtRLTotalOrderValue.Enabled = pblnEnable
        Me.txtRLTotalOrderQuantity.Enabled = pblnEnable
        Me.txtRLTotalNetQuantity.Enabled = pblnEnable
        Me.txtRLTotalSellAmount.Enabled = pblnEnable
        Me.txtRLSellOutstandingAmount.Enabled = pblnEnable
        Me.txtRLNetExposure.Enabled = pblnEnable
        Me.txtRLMaxOrderValue.Enabled = pblnEnable

    End Sub

End Class
