' Handles the contract margin entry screen's button, combo and text events. Save validates the
' user or profile, exchange, market and margin fields, copies the contract selector's choice into
' the form's contract text boxes, and turns empty amounts into zero. It then posts the record to
' the add or edit servlet, chosen by mlngId. Picking a segment switches the form between equity
' symbol/series entry and futures/options contract selection. The search buttons open user,
' profile or script search forms while hiding the parent. Shared helpers map the profile level
' combo text to enumeration values and back.
Imports Constants
Imports Constants.ContractMarginBean
Imports Constants.DisplayPropertyType
Imports CommonDialog
Imports Search
Imports Utilities
Imports GUI


Partial Public Class ContractMargin
	Inherits cmpUserControl


#Region " Button Click Events "
	''' -------------------------------------------------------------------
	''' <summary>
	''' Handles click of btn cont margin  save
	''' </summary>
	''' <remarks>
	''' 
	''' </remarks>
	''' <history>
	'''     Modified 5th Jan 09
	''' </history>
	''' -------------------------------------------------------------------
	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		Const FUNCTION_NAME As String = "btnSave_Click"
		Dim arrNewRowColumn() As String
		Dim arrNewRowValue() As String
		Dim mstrMrkId As String = mobjUtilityEMS.GetMarketId(cboCMMarketId.Text)
		Dim mstrSegment As String = mobjUtilityEMS.GetSegmentId(cboCMSegmentId)
		Dim mstrResult() As String
		Dim lstrResult As String

		' Index 0 of the level combo is USER when it was filled by FillUserProfileLevel, and that
		' level needs both the login ID and the back office ID. Other levels skip this check.
		If cboUserProfilelevel.SelectedIndex = 0 AndAlso (txtUSLOGINID.Text.Trim = "" OrElse txtUSBackOfficeId.Text.Trim = "") Then
			MyMessage.Show("Enter User details", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Error)
			Exit Sub
		End If
		If cboCMEXID.Text.Trim = "" OrElse cboCMEXID.Text.Trim = "ALL" Then
			MyMessage.Show("Exchange value can not be blank or All for Contract Margin", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
			cboCMEXID.Focus()
			Exit Sub
		End If

		If cboCMMarketId.Text.Trim = "ALL" OrElse cboCMMarketId.Text.Trim = "" Then
			MyMessage.Show("Market value can not be blank or All for Contract Margin", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
			cboCMMarketId.Focus()
			Exit Sub
		End If

		' Save is refused only when the intraday margin type, the intraday value, the cash carry
		' type and the cash carry value are all empty. Filling either pair lets the check pass.
		If cboCMMarginType.Text = "" AndAlso txtCMValue.Text.Trim = "" AndAlso cboCMFIELD3.Text = "" AndAlso txtCMFIELD1.Text.Trim = "" Then
			MyMessage.Show("Value/Cash Carry Value can not be blank for selected Margins", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
			txtCMValue.Focus()
			Exit Sub
		End If

		If cboCMMarginType.Text = "" AndAlso txtCMValue.Text.Trim <> "" Then
			MyMessage.Show("Value can not be blank for selected Intraday Margin", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
			txtCMValue.Focus()
			Exit Sub
		End If

		If cboCMFIELD3.Text = "" AndAlso txtCMFIELD1.Text.Trim <> "" Then
			MyMessage.Show("Cash Carry Value can not be blank for selected Cash Carry Margin", "", Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
			txtCMFIELD1.Focus()
			Exit Sub

		End If

		'symbol below in case of equity should not be taken for equity spread

		If mstrMrkId <> General.MKT_EGR_VALUE AndAlso (mstrMrkId > General.MKT_EQUITY_VALUE OrElse mstrSegment > General.SGT_EQUITY_VALUE) Then
			' An entirely empty contract selector only clears the expiry. Otherwise the selector's
			' instrument, strike and option type are copied into the form's contract text boxes
			' before saving.
			If ctlContractSelector.InstrumentName = "" AndAlso ctlContractSelector.Symbol = "" AndAlso ctlContractSelector.ExpiryDate = "" AndAlso ctlContractSelector.DisplayStrikePrice = "" AndAlso ctlContractSelector.OptionType = "" Then
				txtCMExpiryDate.Text = ""
			Else
				' The selector's expiry is turned into its long form using the exchange and market
				' IDs read from the combos.
				txtCMExpiryDate.Text = mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text)), ctlContractSelector.ExpiryDate, mobjUtilityEMS.GetMarketId(cboCMMarketId.Text))

				txtCMInstrumentName.Text = ctlContractSelector.InstrumentName
				' The selector reports "-1" when there is no strike, and that is saved as an empty
				' strike price.
				If ctlContractSelector.DisplayStrikePrice = "-1" Then
					txtCMStrikePrice.Text = ""
				Else
					txtCMStrikePrice.Text = ctlContractSelector.DisplayStrikePrice
				End If
				txtCMOptionType.Text = ctlContractSelector.OptionType

				' A futures or commodity futures contract with no option type is saved with option
				' type "XX".
				If txtCMOptionType.Text = "" AndAlso (mstrSegment = General.SGT_FUTURES_VALUE OrElse mstrSegment = General.SGT_COMM_FUTURES_VALUE) Then
					txtCMOptionType.Text = "XX"
				End If

			End If

			' In the derivative branch the series is always cleared and the symbol is taken from
			' the selector.
			txtCMSymbol.Text = ""
			txtCMSeries.Text = ""
			txtCMSymbol.Text = ctlContractSelector.Symbol
		Else
			' Equity-style markets and segments keep the symbol and series typed on the form but
			' drop any leftover derivative fields.
			If mstrMrkId = General.MKT_EGR_VALUE OrElse mstrMrkId = General.MKT_EQUITY_VALUE OrElse mstrSegment = General.SGT_EQUITY_VALUE Then
				txtCMInstrumentName.Text = ""
				txtCMExpiryDate.Text = ""
				txtCMStrikePrice.Text = ""
				txtCMOptionType.Text = ""
			End If
		End If

		If cboCMMarketId.Text.Trim.Length = 0 OrElse cboCMMarketId.Text.Trim = "ALL" Then
			cboCMMarketId.Text = mobjUtilityEMS.GetMarketString(CStr(mobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(mstrSegment, ctlContractSelector.InstrumentName)))
		End If

		' A segment ID of -1 leaves the segment combo text as it is; any other ID rewrites the
		' text from the ID.
		If mstrSegment <> -1 Then
			cboCMSegmentId.Text = mobjUtilityEMS.GetSegmentString(mstrSegment)
		End If
		' Each of the four blank amount boxes is set to 0 before the constraint and amount checks
		' run. For example, a blank special value becomes "0".
		If txtCMValue.Text.Trim.Length = 0 Then
			txtCMValue.Text = 0
		End If
		If txtCMSpecialValue.Text.Trim.Length = 0 Then
			txtCMSpecialValue.Text = 0
		End If
		If txtCMLienValue.Text.Trim.Length = 0 Then
			txtCMLienValue.Text = 0
		End If
		If txtCMFIELD1.Text.Trim.Length = 0 Then
			txtCMFIELD1.Text = 0
		End If
		If Not ChkMarginContraints() Then
			MyMessage.Show("Please fill Margin Value", GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
			Exit Sub
		End If
		If Not ValidateAmountField() Then
			Exit Sub
		End If

		' The group is forced to "0" before FillValuesFromControls builds the record from the
		' controls.
		txtCMGroup.Text = "0"
		Call FillValuesFromControls()

		' Column names and values are read from two rows of the record helper. Names and values
		' are paired by index, so both arrays must be resized alike.
		arrNewRowColumn = mobjRecordHelper.getRecord(General.ROW_COLUMN_NAME)
		arrNewRowValue = mobjRecordHelper.getRecord(General.ROW_DATA_START)

		' Commodity segments grow both arrays and put a TOKEN column holding mstrToken near the
		' end. For example, with 10 columns ReDim Preserve (13) gives 14 slots and TOKEN lands at
		' index 11. Other segments grow both arrays by one slot less and add no token.
		If cboCMSegmentId.Text.ToUpper = General.SGT_COMM_FUTURES.ToUpper Or cboCMSegmentId.Text.ToUpper = General.SGT_COMM_OPTIONS.ToUpper Then
			ReDim Preserve arrNewRowColumn(arrNewRowColumn.Length + 3)
			ReDim Preserve arrNewRowValue(arrNewRowValue.Length + 3)
			arrNewRowColumn(arrNewRowColumn.Length - 3) = "TOKEN"
			arrNewRowValue(arrNewRowColumn.Length - 3) = mstrToken
		Else
			ReDim Preserve arrNewRowColumn(arrNewRowColumn.Length + 2)
			ReDim Preserve arrNewRowValue(arrNewRowValue.Length + 2)
		End If
		Try
			' An mlngId equal to ADD_MODE selects the add servlet; any other value sends the same
			' arrays to the edit servlet.
			If mlngId = General.ADD_MODE Then
				lstrResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_ADD_CONTRACT_MARGIN, arrNewRowColumn, arrNewRowValue, False, Nothing)
			Else
				lstrResult = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_EDIT_CONTRACT_MARGIN, arrNewRowColumn, arrNewRowValue, False, Nothing)
			End If
		Catch exp As Exception
			' A server call that throws shows its message and stops the save. The fields stay as
			' entered and mstrToken is not cleared.
			MyMessage.Show(exp.Message, GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Error)
			Exit Sub
		End Try

		' The reply is pipe-delimited: field 0 is compared with SUCCESS_FLAG, and field 1 holds
		' the message shown on failure.
		mstrResult = lstrResult.Split("|"c)
		If mstrResult(0) <> General.SUCCESS_FLAG Then
			MyMessage.Show(mstrResult(1).ToString, GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
		Else
			If mlngId = General.ADD_MODE Then
				MyMessage.Show("Successfully Added", GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
				ResetControls(Me.Controls)
				Me.txtCMGroup.Text = "0"
			Else
				MyMessage.Show("Successfully Updated", GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
				ResetControls(Me.Controls)
				Me.txtCMGroup.Text = "0"
			End If
			ResetControls(Me.Controls)
			' When a calling form exists, the hosting parent closes and a calling Form is shown
			' again with the list flagged to refresh later. With no calling form, the embedded
			' list hides this editor and reloads at once.
			If Not mobjCallingForm Is Nothing Then

				Call mobjGetControlParent.Close()
				If mobjCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
					mobjCallingForm.Visible = True
					If Not mobjListContractMargin Is Nothing Then
						mobjListContractMargin.DoRefresh = True
					End If
				End If
			Else
				If Not mobjListContractMargin Is Nothing Then
					mobjListContractMargin.ShowContractMargin = False
					mobjListContractMargin.GetData()
				End If
			End If

		End If
		' The token is cleared after every server reply, so the next commodity save does not reuse
		' it.
		mstrToken = ""

	End Sub

	''' -------------------------------------------------------------------
	''' <summary>
	''' Handles click of btn cont margin Cancel
	''' </summary>
	''' <remarks>
	''' 
	''' </remarks>
	''' <history>
	'''     Modified 5th Jan 09
	''' </history>
	''' -------------------------------------------------------------------
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Cancel follows save's close path, but it never asks the list to refresh or reload.
		ResetControls(Me.Controls)
		If Not mobjCallingForm Is Nothing Then
			If Not mobjGetControlParent Is Nothing Then
				mobjGetControlParent.Close()
			End If
			If mobjCallingForm.GetType.BaseType.FullName = Constants.General.TYPE_FORM Then
				mobjCallingForm.Visible = True
			End If
		Else
			If Not mobjListContractMargin Is Nothing Then
				mobjListContractMargin.ShowContractMargin = False
			End If
		End If

	End Sub

#End Region



#Region " Combo Box Selected Index Changed "
	''' -------------------------------------------------------------------
	''' <summary>
	''' Handles  value of amount tags accroding to values selected from the combobox of that particular section
	''' </summary>
	''' <remarks>
	''' 
	''' </remarks>
	''' <history>
	'''     2nd Jan 09
	''' </history>
	''' -------------------------------------------------------------------
	Private Sub ComboBox_Custom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
	cboCMMarginType.SelectedIndexChanged,
	cboCMSpecialMarginType.SelectedIndexChanged,
	cboCMLienMarginType.SelectedIndexChanged, cboCMFIELD3.SelectedIndexChanged

		Const FUNCTION_NAME As String = "ComboBox_Custom_SelectedIndexChanged"
		Dim lcboComboBox As ComboBox
		Dim loTextBox As TextBox = Nothing
		Dim lstrComboName, lstrComboText As String
		' One handler serves four margin-type combos, and the sender's name picks the value text
		' box paired with it.
		lcboComboBox = CType(sender, ComboBox)
		lstrComboName = lcboComboBox.Name.ToUpper
		If lstrComboName = "cboCMMarginType".ToUpper Then
			loTextBox = txtCMValue
		ElseIf lstrComboName = "cboCMSpecialMarginType".ToUpper Then
			loTextBox = txtCMSpecialValue
		ElseIf lstrComboName = "cboCMLienMarginType".ToUpper Then
			loTextBox = txtCMLienValue
		ElseIf lstrComboName = "cboCMFIELD3".ToUpper Then
			loTextBox = txtCMFIELD1
		End If

		lstrComboText = lcboComboBox.Text.ToUpper
		' The value box's Tag records whether it holds an amount or a percentage; any other combo
		' text clears the Tag.
		If lstrComboText = "AMOUNT/BOARD LOT".ToUpper Then
			loTextBox.Tag = General.AMOUNT_TAG
		ElseIf lstrComboText = "AMOUNT FOR SINGLE SECURITY".ToUpper Then
			loTextBox.Tag = General.AMOUNT_TAG
		ElseIf lstrComboText = "PERCENTAGE".ToUpper Then
			loTextBox.Tag = General.PERCENTAGE_TAG
		Else
			loTextBox.Tag = ""
		End If

	End Sub
#End Region


	Private Sub cboRLSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCMSegmentId.SelectedIndexChanged
		' The selector is disabled first, so clearing the segment (index below 0) leaves it
		' disabled.
		ctlContractSelector.Enabled = False
		If cboCMSegmentId.SelectedIndex < 0 Then Exit Sub
		' Equity clears and disables contract selection and enables symbol/series entry with the
		' security search.
		If cboCMSegmentId.Text.ToUpper = General.SGT_EQUITY.ToUpper Then
			ClearContract(ctlContractSelector)
			ctlContractSelector.Enabled = False
			btnSelectContract.Enabled = False
			btnClearContract.Enabled = False
			pnlSymbolSeries.Enabled = True
			btnSelectSecurity.Enabled = True
		ElseIf Integer.Parse(mobjUtilityEMS.GetSegmentId(cboCMSegmentId.Text.Trim)) >= Integer.Parse(General.SGT_FUTURES_VALUE) AndAlso Integer.Parse(mobjUtilityEMS.GetSegmentId(cboCMSegmentId.Text.Trim)) <= Integer.Parse(General.SGT_COMM_OPTIONS_VALUE) Then
			txtCMSeries.Text = ""
			txtCMSymbol.Text = ""
			pnlSymbolSeries.Enabled = False
			btnSelectSecurity.Enabled = False
			btnSelectContract.Enabled = True
			btnClearContract.Enabled = True
			ctlContractSelector.Enabled = True

			ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text.Trim), mobjUtilityEMS.GetMarketId(cboCMMarketId.Text.Trim), "")
			ctlContractSelector.ExpiryDates = mobjUtilityScript.FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text.Trim), "")
			ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(CInt(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text.Trim)), CInt(mobjUtilityEMS.GetMarketId(cboCMMarketId.Text.Trim)), CInt(mobjUtilityEMS.GetSegmentId(cboCMSegmentId.Text.Trim)))
		Else
			' Any other segment only re-enables the selector and leaves the other controls as they
			' were.
			ctlContractSelector.Enabled = True
		End If
		txtCMSeries.Enabled = True
	End Sub
#Region "FindUserId_Click"

	Private Sub btnFindUserId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUserId.Click
		' A search form that was disposed after an earlier use is recreated. It is then shown
		' modally with the parent hidden.
		If mobjFrmUserSearch.IsDisposed Then
			mobjFrmUserSearch = New frmUserSearch
		End If
		mobjFrmUserSearch.MultiSelect = False
		mobjFrmUserSearch.Clear()
		mobjGetControlParent.Visible = False
		mobjFrmUserSearch.ShowDialog()
	End Sub

#End Region

#Region "SearchProfileID"

	Private Sub btnProfileSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProfileSearch.Click
		mobjFrmProfileSearch.MultiSelect = False

		mobjFrmProfileSearch.Clear()
		' The profile search is shown modeless. When this screen runs as an MDI child, it shares
		' the parent's MDI container.
		If mblnMDIChild Then
			mobjFrmProfileSearch.MdiParent = mobjGetControlParent.MdiParent
		End If
		mobjGetControlParent.Visible = False
		mobjFrmProfileSearch.Show()
	End Sub

#End Region 'SearchProfileID

#Region "SelectContract_Click"

	Private Sub btnSelectContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContract.Click
		Try
			Dim lintExchangeID As Integer
			Dim lintMarketID As Integer
			lintExchangeID = mobjUtilityEMS.GetExchangeId(cboCMEXID.Text)
			lintMarketID = mobjUtilityEMS.GetMarketId(cboCMMarketId.Text)
			' A contract search needs a non-zero exchange and market that are not the equity
			' market; equity symbols go through btnSelectSecurity instead.
			If lintExchangeID <> 0 AndAlso lintMarketID <> 0 AndAlso lintMarketID <> General.MKT_EQUITY_VALUE Then
				Call ScriptSearch(lintExchangeID, lintMarketID)
			Else
				MyMessage.Show(" Please select proper exchange market combination .", GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Warning)
			End If

		Catch exp As Exception
			Me.mobjGetControlParent.Cursor = Cursors.Default
			MyMessage.Show(exp.Message, GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Error)
			Exit Sub
		Finally
			Me.mobjGetControlParent.Cursor = Cursors.Default
		End Try
	End Sub

#End Region 'SelectContract_Click

#Region "ScriptSearch"

	''' -------------------------------------------------------------------
	''' <summary>
	''' To search the script
	''' </summary>
	''' <param name="pintExchangeId"></param>
	''' <param name="pintMarketId"></param>
	''' <remarks>
	''' </remarks>
	''' <history>
	'''     10 Dec 2008
	''' Textboxes are provided for expiry and strike price in the contract selector control. 
	'''     in select script, if any of the either strike or exp date is entered user will be able to search 
	'''     the option types accordingly
	''' </history>
	''' -------------------------------------------------------------------
	Private Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
		Try

			' An equity search starts from the symbol and series text boxes, and any other market
			' starts from the selector's fields. The choice comes back through the method named
			' "ReceiveSelectedScript".
			If pintMarketId = General.MKT_EQUITY_VALUE Then
				ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.mobjGetControlParent.MdiParent, "ReceiveSelectedScript", txtCMSymbol.Text, "", "", "", txtCMSeries.Text, True)
			Else
				ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, Me.mobjGetControlParent.MdiParent, "ReceiveSelectedScript", ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, ctlContractSelector.OptionType, ctlContractSelector.ExpiryDate, "", True)
			End If

		Catch exp As Exception
			Me.mobjGetControlParent.Parent.Cursor = Cursors.Default
			MyMessage.Show(exp.Message, GUI.Constants.MY_TITLE, Me.mobjGetControlParent.Text, CustomDialogIcons.Error)
			Exit Sub
		Finally
			Me.mobjGetControlParent.Parent.Cursor = Cursors.Default
		End Try
	End Sub
#End Region

	Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectSecurity.Click
		' The EGR market is searched with its own ID; every other market text is searched as
		' equity.
		If cboCMMarketId.Text.Trim = General.MKT_EGR Then
			ScriptSearch(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text), General.MKT_EGR_VALUE)
		Else
			ScriptSearch(mobjUtilityEMS.GetExchangeId(cboCMEXID.Text), General.MKT_EQUITY_VALUE)
		End If

	End Sub

	Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
		' Clears both the selector and the contract text boxes that save copies from it.
		ClearContract(ctlContractSelector)
		Me.txtCMInstrumentName.Text = ""
		Me.txtCMExpiryDate.Text = ""
		Me.txtCMStrikePrice.Text = ""
		Me.txtCMOptionType.Text = ""

	End Sub


	'To reset the Login ID and User ID field on changed of back office ID
	Private Sub txtUSBackOfficeId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
		'if id filled from search form, then do not clear the rest of controls
		If Not mblnFillingFromSearch And Not mblnLoading Then
			' Setting the flag before clearing keeps the login ID's TextChanged handler from
			' clearing this box in turn. The flag is reset afterwards.
			mblnFillingFromSearch = True
			Me.txtUSLOGINID.Text = ""
			Me.txtCMUSID.Text = ""
			mblnFillingFromSearch = False
		End If
	End Sub

	' reset the BackOfficeID field and the User ID field on changed of LoginID
	Private Sub txtUSLOGINID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
		'if id filled from search form, then do not clear the rest of controls
		If Not mblnFillingFromSearch And Not mblnLoading Then
			' Same guard as the back office handler, so the two boxes never clear each other in a
			' loop.
			mblnFillingFromSearch = True
			Me.txtUSBackOfficeId.Text = ""
			Me.txtCMUSID.Text = ""
			mblnFillingFromSearch = False
		End If
	End Sub


#Region "Miscellaneous Functions"
	''' <summary>
	''' Enables or disables the user and profile identification controls together.
	''' </summary>
	Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
		Me.txtUSLOGINID.Enabled = pblnEnable
		Me.txtUSBackOfficeId.Enabled = pblnEnable
		Me.btnFindUserId.Enabled = pblnEnable

		Me.txtUSProfileId.Enabled = pblnEnable
		Me.btnProfileSearch.Enabled = pblnEnable
		Me.cboUserProfilelevel.Enabled = pblnEnable

	End Sub

	Private Shared Sub SetUserProfile(ByRef pcboLevel As cmpCombobox, ByVal pLevel As String)
		' A level that is neither user nor profile leaves the combo text unchanged.
		If pLevel = Enumerations.UserProfileLevel.UserProfileLevelUser Then
			pcboLevel.Text = "USER"
		ElseIf pLevel = Enumerations.UserProfileLevel.UserProfileLevelProfile Then
			pcboLevel.Text = "PROFILE"
		End If
	End Sub

	Private Shared Function getUserProfile(ByRef pcboLevel As System.Windows.Forms.ComboBox) As String
		' Combo text other than USER or PROFILE returns an empty string.
		Dim lstrLevel As String = ""
		If pcboLevel.Text = "USER" Then
			lstrLevel = Enumerations.UserProfileLevel.UserProfileLevelUser
		ElseIf pcboLevel.Text = "PROFILE" Then
			lstrLevel = Enumerations.UserProfileLevel.UserProfileLevelProfile
		End If
		Return lstrLevel
	End Function

	Private Shared Sub FillUserProfileLevel(ByRef pcboLevel As cmpCombobox)
		' The add order puts USER at index 0, which the user-details check in btnSave_Click
		' depends on.
		pcboLevel.Items.Clear()
		pcboLevel.Items.Add("USER")
		pcboLevel.Items.Add("PROFILE")
	End Sub
#End Region

End Class
