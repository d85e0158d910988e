' Rights-limit records are entered on this user control and sent to the server in add or edit
' mode. Submit runs a chain of checks on user, category, market, exchange, product and contract
' choices, and each failed check shows a message and stops. Only after every check passes are the
' record rows read and posted, and the reply is split on "|" to decide between an error and a
' success path. The script, user and profile searches hide the hosting window and open a search
' form. Their handlers write the pick into the fields and show the window again. The shared
' mblnFillingFromSearch flag lets those handlers set several id fields without the TextChanged
' handlers clearing the others.
#Region " Imports "
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
#End Region
Partial Public Class RightsLimits
    Inherits GUI.cmpUserControl
#Region "Declarations - Form Specific"

#End Region

#Region "User Control Events"
    ''' <summary>
    ''' Each guard below returns early after its message, so the server call is reached only when
    ''' every check passes in the order written.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' When the default rule is chosen, every user and profile identifier is blanked so the
        ' record is not tied to one user or profile.
        If chkDefault.Checked Then
            txtUSBackOfficeId.Text = ""
            txtUSLOGINID.Text = ""
            txtRLUSID.Text = ""
            txtRLPFID.Text = ""
            txtUSProfileId.Text = ""
        End If
        ' At level index 0 both the login id and the back-office id must be filled, judged after
        ' trimming.
        If cboUserProfileLevel.SelectedIndex = 0 AndAlso (txtUSLOGINID.Text.Trim() = "" OrElse txtUSBackOfficeId.Text.Trim() = "") Then
            CommonDialog.MyMessage.Show("Enter User details", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        ElseIf cboRLCategory.Text.Trim() = "ALL" OrElse cboRLCategory.Text.Trim() = "" Then
            CommonDialog.MyMessage.Show("Category value can not be Blank", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
            cboRLCategory.Focus()
            Exit Sub
        ElseIf (cboRLMarket.SelectedIndex > 0 AndAlso cboRLExchange.SelectedIndex > 0) Or _
               (cboRLMarket.SelectedIndex > 0 AndAlso cboRLExchange.SelectedIndex <= 0) Then

            If cboRLCategory.Text.Trim() = "ALL" OrElse cboRLCategory.Text.Trim() = "" Then
                CommonDialog.MyMessage.Show("Category value can not be Blank for selected combination for Rights limits", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                cboRLCategory.Focus()
                Exit Sub
            End If
        End If
        ' Choosing an instrument type, a contract symbol or an instrument name needs a market and
        ' an exchange past index 0 and some category selected.
        If cboRLCommInstType.SelectedIndex > 0 OrElse ctlContractSelector.Symbol <> "" OrElse ctlContractSelector.InstrumentName <> "" Then
            If cboRLMarket.SelectedIndex <= 0 OrElse cboRLExchange.SelectedIndex <= 0 OrElse cboRLCategory.SelectedIndex < 0 Then
                CommonDialog.MyMessage.Show("Category/Exchange/Market value can not be Blank for Instrument Type/Symbol Selected", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                cboRLExchange.Focus()
                Exit Sub

            End If
        End If

        ' A product (segment) past index 0 needs a market past index 0.
        If cboRLSegment.SelectedIndex > 0 Then
            If cboRLMarket.SelectedIndex <= 0 Then
                CommonDialog.MyMessage.Show("Market value can not be blank for Product Selected", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                cboRLMarket.Focus()
                Exit Sub
            End If
        End If

        ' Contract details are checked only for markets whose id differs from the equity market
        ' id; GetMarketId's result is converted to Int32 before the compare.
        If Not Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim)) = Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE) Then
            ' First case: both an instrument name and a product are set.
            If ctlContractSelector.InstrumentName <> "" And cboRLSegment.SelectedIndex > 0 Then

                ' Here the symbol is empty, so the entry is always rejected; the message differs
                ' only by whether the option type is "XX".
                If ctlContractSelector.Symbol = "" Then


                    If Not ctlContractSelector.OptionType = "XX" Then
                        If ctlContractSelector.Symbol = "" Or ctlContractSelector.ExpiryDate = "" Or ctlContractSelector.DisplayStrikePrice = "-1" Or ctlContractSelector.OptionType = "" Then
                            CommonDialog.MyMessage.Show("Symbol/ExpiryDate/StrikePrice/OptionType can not be Blank for selected combination.", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                            Exit Sub
                        End If
                    Else
                        If ctlContractSelector.Symbol = "" Or ctlContractSelector.ExpiryDate = "" Then
                            CommonDialog.MyMessage.Show("Symbol/ExpiryDate can not be Blank for selected combination.", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf ctlContractSelector.InstrumentName = "" And cboRLSegment.SelectedIndex <= 0 Then
                If ctlContractSelector.ExpiryDate <> "" Or ctlContractSelector.DisplayStrikePrice <> "-1" Or (ctlContractSelector.InstrumentName.StartsWith("FUT") And Not ctlContractSelector.OptionType = "XX") _
                Or (Not ctlContractSelector.InstrumentName.StartsWith("FUT") And Not ctlContractSelector.OptionType = "") Then
                    CommonDialog.MyMessage.Show("Invalid Non-Equity combination entry for Right Limits.", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If
            ElseIf ctlContractSelector.ExpiryDate <> "" Or ctlContractSelector.DisplayStrikePrice <> "-1" Or (Not ctlContractSelector.OptionType = "XX" And Not ctlContractSelector.OptionType = "") Then
                If cboRLSegment.SelectedIndex <= 0 Then
                    CommonDialog.MyMessage.Show("Please select Product for this Non-Equity combination entry for Right Limits.", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                ElseIf ctlContractSelector.InstrumentName = "" Then
                    CommonDialog.MyMessage.Show("Please select Instrument Name for this Non-Equity combination entry for Right Limits.", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                Else
                    CommonDialog.MyMessage.Show("Invalid Non-Equity combination entry for Right Limits.", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
                End If
                Exit Sub
            End If
        End If

        ' Equity markets skip the contract checks above and reach this series test instead.
        If Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim)) = Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE) Then
            If Not txtRLSeries.Text.Trim = "" Then
            End If
        End If
        ' The segment/security/contract check and the amount check each stop the submit on
        ' failure; the numeric fields are filled before the amount check runs.
        If Not CheckSegmentSecurityContractValid() Then
            Exit Sub
        End If
        FillNumericFields()
        If Not ValidateAmountField() Then
            Exit Sub
        End If
        ' The column-name and value rows are read only after both fill calls have run.
        FillFromUserControl()
        FillValuesFromControls()

        Dim strColumnNames() As String
        Dim strXMLColumnValues() As String
        Dim strResponse As String

        strColumnNames = mobjRecordHelper.getRecord(Constants.General.ROW_COLUMN_NAME)
        strXMLColumnValues = mobjRecordHelper.getRecord(Constants.General.ROW_DATA_START)
        ' ReDim takes an upper bound, so each array grows by three empty slots; an array of 10
        ' items ends with upper bound 12 and 13 items.
        ReDim Preserve strColumnNames(strColumnNames.Length + 2)
        ReDim Preserve strXMLColumnValues(strXMLColumnValues.Length + 2)

        Try
            ' mlngId equal to ADD_MODE selects the add servlet; any other value is sent to the
            ' edit servlet.
            If mlngId = Constants.General.ADD_MODE Then
                strResponse = mobjGetDataFromServer.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_ADD_RIGHTSLIMITS, strColumnNames, strXMLColumnValues, False, Nothing)
            Else
                strResponse = mobjGetDataFromServer.GetDataFromServer(Constants.RightsLimits.SERVLET_NAME_EDIT_RIGHTSLIMITS, strColumnNames, strXMLColumnValues, False, Nothing)
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, _
                                        CommonDialog.CustomDialogIcons.Error)
            Exit Sub
        End Try
        ' The reply is read as pipe-separated fields: field 0 is compared with the success flag,
        ' and field 1 holds the error text.
        Dim strArray() As String = strResponse.Split(CChar("|"))

        If Not strArray(0) = Constants.General.SUCCESS_FLAG Then
            CommonDialog.MyMessage.Show(strArray(1).ToString(), "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)
            ' On failure the list is told not to refresh, and the entered values stay on screen
            ' for correction.
            mobjListRightLimits.DoRefresh = False
            Exit Sub
        Else
            If mlngId = Constants.General.ADD_MODE Then
                CommonDialog.MyMessage.Show("Successfully Added", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
            Else
                CommonDialog.MyMessage.Show("Successfully Updated", "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Information)
            End If
            ' Fields are reset before the window closes or the list reloads, so a reused control
            ' opens empty.
            Me.ResetControls(Me.Controls, True)
            ' When a calling form is set, the hosting window closes. The caller is shown again
            ' only if its direct base type's full name matches TYPE_FORM. Otherwise the list
            ' control hides the rights-limit panel and reloads its data.
            If Not mobjCallingForm Is Nothing Then
                mobjGetControlParent.Close()
                If mobjCallingForm.GetType().BaseType.FullName = Constants.General.TYPE_FORM Then
                    mobjCallingForm.Visible = True
                    mobjListRightLimits.DoRefresh = True
                End If
            ElseIf Not mobjListRightLimits Is Nothing Then
                mobjListRightLimits.ShowRightsLimits = False
                mobjListRightLimits.GetData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picking a product locks the instrument type at index 0. Clearing the product unlocks it
    ''' again, but only for non-equity markets. In add mode the security symbol is cleared on every
    ''' change.
    ''' </summary>
    Private Sub cboRLSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRLSegment.SelectedIndexChanged
        If mlngId = Constants.General.ADD_MODE Then
            txtRLSymbol.Text = ""
        End If
        ' An empty instrument-type list is left untouched, since setting SelectedIndex to 0 on it
        ' would throw.
        If cboRLCommInstType.Items.Count > 0 Then
            If cboRLSegment.SelectedIndex > 0 Then
                cboRLCommInstType.SelectedIndex = 0
                cboRLCommInstType.Enabled = False
            Else
                If Not mobjUtilityEMS Is Nothing Then
                    If Not (Convert.ToInt32(mobjUtilityEMS.GetMarketId(cboRLMarket.Text)) = Convert.ToInt32(Constants.General.MKT_EQUITY_VALUE)) Then
                        cboRLCommInstType.SelectedIndex = 0
                        cboRLCommInstType.Enabled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancel follows the same close-or-hide path as a successful submit but never sets DoRefresh
    ''' or reloads the list.
    ''' </summary>
    Public Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.ResetControls(Me.Controls, True)
        If Not mobjCallingForm Is Nothing Then
            mobjGetControlParent.Close()
            If mobjCallingForm.GetType().BaseType.FullName = Constants.General.TYPE_FORM Then
                mobjCallingForm.Visible = True
            End If
        ElseIf Not mobjListRightLimits Is Nothing Then
            mobjListRightLimits.ShowRightsLimits = False

        End If

    End Sub

#End Region

#Region " To Search the Script "
    '''''script search 4 apr 06+++++++++++++++++++++++++++++++++++++++++++changes start

    ' find exchange and market based script search
    Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSymbol.Click

        ' Security search is allowed only for the EGR market, or for the equity market with the
        ' securities category.
        If cboRLMarket.Text.Trim = Constants.General.MKT_EGR OrElse _
    (cboRLMarket.Text.Trim = Constants.General.SGT_EQUITY AndAlso cboRLCategory.Text = Constants.General.CTGRY_SECURITIES) Then

            Dim exchangeid As String = mobjUtilityEMS.GetExchangeId(cboRLExchange.Text)
            ' An unknown or blank exchange id becomes "0", so the Integer conversion below gets a
            ' number instead of an empty string, which CType would reject.
            If exchangeid Is Nothing OrElse exchangeid.Trim.Length = 0 Then
                exchangeid = "0"
            End If
            If cboRLMarket.Text.Trim = Constants.General.MKT_EGR Then
                ScriptSearch(CType(exchangeid, Integer), Constants.General.MKT_EGR_VALUE)
            Else
                ScriptSearch(CType(exchangeid, Integer), Constants.General.MKT_EQUITY_VALUE)
            End If
        Else
            CommonDialog.MyMessage.Show(" Please select a proper combination of exchange, market  and segment . ", "", Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub


    Private Sub btnSelectContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContract.Click
        Try
            ' CInt throws on a non-numeric id; the Catch block shows that error and the cursor is
            ' reset either way.
            Dim exchangeid As Integer = CInt(mobjUtilityEMS.GetExchangeId(Me.cboRLExchange.Text))
            Dim marketid As Integer = CInt(mobjUtilityEMS.GetMarketId(Me.cboRLMarket.Text))
            ' Contract search needs a non-zero exchange and a non-zero, non-equity market; equity
            ' goes through btnFindSymbol instead.
            If exchangeid <> 0 AndAlso marketid <> 0 AndAlso marketid <> Constants.General.MKT_EQUITY_VALUE Then
                ScriptSearch(exchangeid, marketid)
            Else
                CommonDialog.MyMessage.Show(" Please select proper exchange market combination .", "", Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)
        Finally
            mobjGetControlParent.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The search form is named by the handler name "ReceiveSelectedScript" and stored in
    ''' mobjSearchedScriptSearchForm, which ReceiveSelectedScript detaches and clears afterwards.
    ''' </summary>
    Private Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            ' Equity and EGR searches are seeded with the current symbol and series; other markets
            ' are seeded from the contract selector's symbol, instrument, option type and expiry.
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE OrElse pintMarketId = Constants.General.MKT_EGR_VALUE Then
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, Me.mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", txtRLSymbol.Text, "", "", "", Me.txtRLSeries.Text, True)
            Else
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, Me.mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, ctlContractSelector.OptionType, ctlContractSelector.ExpiryDate, "", True)
            End If

        Catch ex As Exception
            mobjGetControlParent.Parent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CommonDialog.CustomDialogIcons.Error)
        Finally
            mobjGetControlParent.Parent.Cursor = Cursors.Default
        End Try

    End Sub

    ' to receive selected script from script search form
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            ' Only the first script in the returned collection is used, and an empty result
            ' changes no field.
            If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
                Dim objSearchedNonequities As Utilities.ScriptCollection = e.Script
                If objSearchedNonequities.Count > 0 Then
                    Dim objNonEquities As Utilities.IScript
                    objNonEquities = objSearchedNonequities.Item(0)
                    ' Markets at or above the derivative id, except EGR, are treated as contracts
                    ' and written to the contract selector. All others are treated as securities
                    ' and written to the symbol and series boxes.
                    If objNonEquities.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE AndAlso objNonEquities.MarketId <> Constants.General.MKT_EGR_VALUE Then
                        Dim objContract As Utilities.ContractBase = objNonEquities
                        ' The selector's exchange and market are set first, ahead of the
                        ' instrument, symbol and expiry assignments.
                        ctlContractSelector.SetExchangeMarket(objContract.ExchangeId, objContract.MarketId, "")
                        ctlContractSelector.InstrumentName = objContract.InstrumentName
                        ctlContractSelector.Symbol = objContract.Symbol

                        ctlContractSelector.ExpiryDate = objContract.DisplayExpiryDate
                        ' When the strike is above zero, the multiple-strike list is turned on and
                        ' filled before the strike value is assigned; a strike of zero or less is
                        ' still assigned, without the list.
                        If objContract.DisplayStrikePrice > 0 Then
                            ctlContractSelector.ShowMultipleStrikePrice = True
                            ctlContractSelector.SetStrikePrices()
                        End If
                        ctlContractSelector.DisplayStrikePrice = CStr(objContract.DisplayStrikePrice)
                        ctlContractSelector.OptionType = objContract.OptionType
                    Else
                        Me.txtRLSymbol.Text = objNonEquities.Symbol
                        ' ZALVITRO securities carry a group, taken from the EGR or security type by
                        ' market. Other exchanges carry a series. A cast to the wrong type throws
                        ' and is reported below.
                        If objNonEquities.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            If objNonEquities.MarketId = Constants.General.MKT_EGR_VALUE Then
                                Me.txtRLSeries.Text = CType(objNonEquities, Utilities.BSEEGR).Group
                            Else
                                Me.txtRLSeries.Text = CType(objNonEquities, Utilities.ZALVITROSecurity).Group
                            End If
                        Else
                            Me.txtRLSeries.Text = CType(objNonEquities, Utilities.SecurityBase).Series
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CommonDialog.CustomDialogIcons.Error)
        Finally
            ' Cleanup runs on success and on error: the search form is hidden, the host window is
            ' shown again, and the handler is detached so a later search does not call this method
            ' twice.
            If Not sender Is Nothing Then
                sender.Hide()
            End If
            If Not mobjGetControlParent Is Nothing Then
                mobjGetControlParent.Visible = True
            End If

            mobjGetControlParent.Cursor = Cursors.Default
            RemoveHandler Me.mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript
            Me.mobjSearchedScriptSearchForm = Nothing
        End Try
    End Sub

#End Region
#Region " To Search the User"

    ' to find the user 
    Private Sub cmdFindUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindUser.Click
        ' The user search form is rebuilt, and its handler attached, only after it has been
        ' disposed, so a live instance keeps exactly one subscription.
        If Me.mobjFrmUserSearch.IsDisposed Then
            Me.mobjFrmUserSearch = New Search.frmUserSearch
            AddHandler Me.mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        End If
        Me.mobjFrmUserSearch.MultiSelect = False
        Me.mobjFrmUserSearch.Clear()
        mobjGetControlParent.Visible = False
        ' ShowDialog blocks until the search closes; ReceiveSelectedUser then shows the hidden
        ' host window again.
        Me.mobjFrmUserSearch.ShowDialog()
    End Sub

    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Users Is Nothing AndAlso e.Users.Count > 0 Then
            Dim objSearchedUser As Search.SearchedUser
            ' Item(1) is taken as the picked user; MultiSelect is turned off before the search
            ' opens.
            objSearchedUser = e.Users.Item(1)
            ' The flag keeps the TextChanged handlers from blanking the other id fields while all
            ' three are filled together.
            mblnFillingFromSearch = True
            Me.txtUSLOGINID.Text = objSearchedUser.LoginId
            Me.txtUSBackOfficeId.Text = objSearchedUser.BackOfficeId
            Me.txtRLUSID.Text = objSearchedUser.Id
            mblnFillingFromSearch = False
        End If
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If
    End Sub

    Private Sub btnProfileSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
        Me.mobjFrmProfileSearch.MultiSelect = False
        Me.mobjFrmProfileSearch.Clear()
        ' The profile search joins the host's MDI parent only when this control runs as an MDI
        ' child.
        If mblnMDIChild Then
            Me.mobjFrmProfileSearch.MdiParent = Me.mobjGetControlParent.MdiParent
        End If
        mobjGetControlParent.Visible = False
        ' Show is modeless here, unlike the user search, so the host stays hidden until
        ' ReceiveSelectedProfile runs.
        Me.mobjFrmProfileSearch.Show()
    End Sub

    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As Search.ProfileSearchEventArgs)
        If Not e Is Nothing AndAlso Not e.Profiles Is Nothing AndAlso e.Profiles.Count > 0 Then
            Dim objSearchedUser As Search.SearchedProfile
            objSearchedUser = e.Profiles.Item(1)
            mblnFillingFromSearch = True
            Me.txtUSProfileId.Text = objSearchedUser.ProfileName
            ' The profile id goes into the same txtRLUSID field as a user id, so whichever search
            ' finishes last sets it.
            Me.txtRLUSID.Text = objSearchedUser.ProfileId
            mblnFillingFromSearch = False
        End If
        If Not sender Is Nothing Then
            sender.Hide()
        End If
        If Not mobjGetControlParent Is Nothing Then
            mobjGetControlParent.Visible = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The default rule locks only the user-entry controls; profile controls keep their state.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked = True Then
            txtUSBackOfficeId.Enabled = False
            txtUSLOGINID.Enabled = False
            btnFindUser.Enabled = False
        Else
            txtUSBackOfficeId.Enabled = True
            txtUSLOGINID.Enabled = True
            btnFindUser.Enabled = True
        End If
    End Sub

    Private Sub optUserGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUserGroup.CheckedChanged
    End Sub


    ''' <summary>
    ''' The contract selector and the separate contract text boxes are cleared together, so both
    ''' show the same empty contract.
    ''' </summary>
    Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ClearContract(Me.ctlContractSelector)
        Me.txtRLInstrumentName.Text = ""
        Me.txtRLExpiryDate.Text = ""
        Me.txtRLStrikePrice.Text = ""
        Me.txtRLOptionType.Text = ""
    End Sub

    ''' <summary>
    ''' Typing a back-office id by hand voids the searched user id and login id. The flag is raised
    ''' around the clearing so the login handler does not clear this field in turn.
    ''' </summary>
    Private Sub txtUSBackOfficeID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        If Not mblnFillingFromSearch And mblnLoaded Then
            mblnFillingFromSearch = True
            txtRLUSID.Text = ""
            txtUSLOGINID.Text = ""
            mblnFillingFromSearch = False
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the back-office handler: a hand-typed login id clears the user id and
    ''' back-office id. Both handlers act only after mblnLoaded is set.
    ''' </summary>
    Private Sub txtUSLOGINID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        If Not mblnFillingFromSearch And mblnLoaded Then
            mblnFillingFromSearch = True
            txtRLUSID.Text = ""
            txtUSBackOfficeId.Text = ""
            mblnFillingFromSearch = False
        End If
    End Sub

    ''' <summary>
    ''' User and profile entry controls, both search buttons and the profile-level combo are
    ''' switched together by the one flag.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)

        txtUSLOGINID.Enabled = pblnEnable
        txtUSBackOfficeId.Enabled = pblnEnable
        btnFindUser.Enabled = pblnEnable
        txtUSProfileId.Enabled = pblnEnable
        btnProfileSearch.Enabled = pblnEnable
        cboUserProfileLevel.Enabled = pblnEnable
    End Sub


End Class
