' Prepares the contract margin control for add or edit mode, checks its entries, and takes results
' back from the search forms. CheckMode decides the mode from mlngId. In edit mode it loads a
' record from the server into mobjRecordHelper and the controls. In add mode it seeds the controls
' from the passed-in profile or list values. ChkSegment, ChkMarginContraints and
' ValidateAmountField each return False at the first bad entry. The three Receive handlers set
' mblnFillingFromSearch while they fill fields, then hide the sender and restore
' mobjGetControlParent.
Option Explicit On

Imports System.Exception
Imports RecordSplitter
Imports GUI
Imports DataForStocks
Imports CommonDialog
Imports Search
Imports Utilities
Imports System.Windows.Forms

Partial Public Class ContractMargin
    Inherits cmpUserControl

#Region "Proivate Procedures"

#Region "Check Mode"
    ''' <summary>
    ''' Any mlngId other than ADD_MODE is treated as an existing record and fetched by that id;
    ''' ADD_MODE takes the defaults path instead.
    ''' </summary>
    Public Sub CheckMode()
        '
        'Pass the fields in whichakey value is passed
        Dim astrFields() As String
        Dim astrValues() As String
        Dim strData As String = ""
        ' ReDim with upper bound 3 gives four slots, but only index 0 is filled before the server
        ' call.
        ReDim astrFields(3)
        ReDim astrValues(3)
        ' Stays True until the end of the method, so change handlers can tell a programmatic fill
        ' from user typing.
        mblnLoading = True
        'Always fill the contract selector backcolor whenever it enables.It overrides the backcolor of the control.
        ctlContractSelector.BackColor = Me.BackColor
        ResetControls(Controls)
        If mlngId <> Constants.General.ADD_MODE Then
            astrFields(0) = Constants.ContractMarginBean.f_Id
            astrValues(0) = CStr(mlngId)
            Try
                ' If the server call throws, the message is shown and execution continues with
                ' strData still at its initial value.
                strData = mobjGetDataFromServer.GetDataFromServer(Constants.ContractMarginBean.SERVLET_NAME_PREEDIT_CONTRACT_MARGIN, astrFields, astrValues, False, Nothing)
            Catch excpExce As Exception
                MyMessage.Show(excpExce.Message, MY_TITLE, Me.Text, CustomDialogIcons.Exclamation)
            End Try
            mobjRecordHelper = New RecordHelper(strData)
            Dim strSegmentId As String
            ' The segment is read from the first data row before the controls are filled, so the
            ' enable rule below uses the stored value.
            strSegmentId = mobjRecordHelper.getFieldByName(Constants.General.ROW_DATA_START, Constants.ContractMarginBean.f_SegmentId)
            FillControlsWithValues()
            FillintoUserControl()
            ' A segment of "1" or no segment at all disables the contract selector and both of its
            ' buttons; other segments leave their state as the fill left it.
            If strSegmentId = "1" Or strSegmentId = "" Then
                ctlContractSelector.Enabled = False
                btnClearContract.Enabled = False
                btnSelectContract.Enabled = False
            End If
            ' The profile level follows which identity fields are filled. For example, profile
            ' "P1" with blank login and back-office ids gives level 2, and both ids filled gives
            ' level 1. Any other mix leaves the combo unchanged.
            If (txtUSProfileId.Text <> "") And (txtUSLOGINID.Text = "" And txtUSBackOfficeId.Text = "") Then
                SetUserProfile(cboUserProfilelevel, 2)
            ElseIf (txtUSLOGINID.Text <> "" And txtUSBackOfficeId.Text <> "") Then
                SetUserProfile(cboUserProfilelevel, 1)
            End If
            EnableDisableControls(False)

        Else
            EnableDisableControls(False)
            ' A passed-in profile id takes precedence; login and back-office ids from
            ' mobjListContractMargin are used only when no profile id was supplied, and only if
            ' both are present.
            If Not mstrProfileId Is Nothing Then
                txtCMPFID.Text = mstrProfileId
                SetUserProfile(cboUserProfilelevel, 2)
                If Not mstrProfileName Is Nothing Then
                    txtUSProfileId.Text = mstrProfileName
                End If
            ElseIf Not (mobjListContractMargin Is Nothing) Then
                If (Not mobjListContractMargin.LoginId Is Nothing) And (Not mobjListContractMargin.BackofficeId Is Nothing) Then
                    SetUserProfile(cboUserProfilelevel, 1)
                    txtUSLOGINID.Text = mobjListContractMargin.LoginId
                    txtUSBackOfficeId.Text = mobjListContractMargin.BackofficeId
                End If
            End If
            ' When opened from another form, this can override the level set above: the combo is
            ' left editable only if mblnProfileVisible, otherwise it is forced to level 1.
            If Not mobjCallingForm Is Nothing Then
                If mblnProfileVisible Then
                    cboUserProfilelevel.Enabled = True
                Else
                    SetUserProfile(cboUserProfilelevel, 1)
                End If
            End If
            FillDefaultValuesInControls()
            'added for design 
            mobjRecordHelper = New RecordHelper(MakeDataString)
            txtCMSymbol.Enabled = False
            txtCMSeries.Enabled = False
            btnSelectSecurity.Enabled = False
            ctlContractSelector.Enabled = False
            btnClearContract.Enabled = False
            btnSelectContract.Enabled = False
            'Added for design changes
            cboCMMarginType.SelectedIndex = cboCMMarginType.Items.Count - 1
            cboCMFIELD3.SelectedIndex = cboCMFIELD3.Items.Count - 1
            If cboCMMarginType.Items.Count > 0 Then
                cboCMMarginType.SelectedIndex = cboCMMarginType.Items.Count - 1
            End If
            If cboCMFIELD3.Items.Count > 0 Then
                cboCMFIELD3.SelectedIndex = cboCMFIELD3.Items.Count - 1
            End If
        End If

        mblnLoading = False
    End Sub
#End Region

#Region "Check Segments"
    ''' <summary>
    ''' Returns True when the segment is blank or unrecognised. It returns False when a derivative
    ''' or commodity segment has a contract the selector rejects, or when an equity entry fills only
    ''' one of symbol and series.
    ''' </summary>
    Private Function ChkSegment() As Boolean
        Dim strContractValue As String
        ChkSegment = True

        If Not (cboCMSegmentId.Text = "") Then                  'change
            ' For these segments, IsValidContract returns non-blank text when the contract is not
            ' acceptable, so any text means failure.
            If cboCMSegmentId.Text.ToString.ToUpper = Constants.General.SGT_FUTURES.ToUpper Or cboCMSegmentId.Text.ToString.ToUpper = Constants.General.SGT_OPTIONS Or cboCMSegmentId.Text.ToString.ToUpper = Constants.General.SGT_COMM_CASH Or cboCMSegmentId.Text.ToString.ToUpper = Constants.General.SGT_COMM_FUTURES Or cboCMSegmentId.Text.ToString.ToUpper = Constants.General.SGT_COMM_OPTIONS Then
                strContractValue = ctlContractSelector.IsValidContract()
                If strContractValue.Trim() <> "" Then
                    Return False
                End If
            ElseIf cboCMSegmentId.Text.ToString.ToUpper = Constants.General.SGT_EQUITY.ToUpper Then
                ' Symbol and series must be both filled or both blank; symbol "ABC" with a blank
                ' series fails.
                If ((txtCMSymbol.Text.Trim() <> "" And txtCMSeries.Text.Trim() <> "") Or (txtCMSymbol.Text.Trim() = "" And txtCMSeries.Text.Trim() = "")) Then
                Else
                    Return False
                End If

            End If
        End If

    End Function
#End Region

#Region "Check Margin Values"
    ''' <summary>
    ''' A non-empty Tag marks a field as required; the first required field whose trimmed text is
    ''' blank makes the whole check fail.
    ''' </summary>
    Private Function ChkMarginContraints() As Boolean
        'Here the client is assumed to be entring only one value either the success or the failure 
        'Check the Estpected Margin Value Fields 
        If txtCMValue.Tag <> "" Then                            'change
            If txtCMValue.Text.Trim() = "" Then
                Return False
            End If
        End If
        If txtCMLienValue.Tag <> "" Then
            If txtCMLienValue.Text.Trim() = "" Then
                Return False
            End If
        End If
        If txtCMSpecialValue.Tag <> "" Then
            If txtCMSpecialValue.Text.Trim() = "" Then
                Return False
            End If
        End If
        If txtCMFIELD1.Tag <> "" Then
            If txtCMFIELD1.Text.Trim() = "" Then
                Return False
            End If
        End If
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Only the first selected user is used; the others in the collection are ignored.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)
        Dim objSearchedUser As SearchedUser
        Dim selectedUsers As Collection

        Try
            If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
                selectedUsers = e.Users

                If selectedUsers.Count > 0 Then
                    ' A VB Collection is 1-based, so Item(1) is the first selection.
                    objSearchedUser = CType(selectedUsers.Item(1), SearchedUser)

                    mblnFillingFromSearch = True                                        'Flag to avoid the _cahnged event to fire while filling control

                    txtCMUSID.Text = objSearchedUser.Id
                    txtUSLOGINID.Text = objSearchedUser.LoginId
                    txtUSBackOfficeId.Text = objSearchedUser.BackOfficeId

                    mblnFillingFromSearch = False
                End If
            End If
        Catch excpExce As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MyMessage.Show(excpExce.Message, MY_TITLE, Me.Text, CustomDialogIcons.Exclamation)
        Finally
            ' sender is hidden through late binding. This sits in Finally, so the search form
            ' closes and the parent comes back even if filling the fields failed.
            If Not sender Is Nothing Then
                sender.Hide()
            End If

            If Not (mobjGetControlParent Is Nothing) Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors ReceiveSelectedUser, but fills the profile name and profile id fields instead of
    ''' user ids.
    ''' </summary>
    Private Sub ReceiveSelectedProfile(ByVal sender As Object, ByVal e As ProfileSearchEventArgs)
        Dim objSearchedProfile As SearchedProfile
        Dim selectedProfiles As Collection

        Try
            If Not e Is Nothing AndAlso Not e.Profiles Is Nothing Then
                selectedProfiles = e.Profiles

                If selectedProfiles.Count > 0 Then
                    ' Item(1) is the first entry, because Collection indexing starts at 1.
                    objSearchedProfile = CType(selectedProfiles.Item(1), SearchedProfile)
                    mblnFillingFromSearch = True                                        'Flag to avoid the _cahnged event to fire while filling control
                    txtUSProfileId.Text = objSearchedProfile.ProfileName
                    txtCMPFID.Text = objSearchedProfile.ProfileId
                    mblnFillingFromSearch = False                                               'Flag to avoid the _cahnged event to fire while filling control
                End If
            End If
        Catch excpExce As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MyMessage.Show(excpExce.Message, MY_TITLE, Me.Text, CustomDialogIcons.Exclamation)
        Finally
            If Not sender Is Nothing Then
                sender.Hide()
            End If

            ' Unlike the user handler, the parent is made visible here without a Nothing check.
            mobjGetControlParent.Visible = True
            mobjGetControlParent.Cursor = Cursors.Default
        End Try
    End Sub

    'Added for Contract Selector
    Private Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As ISearchEventArgs)
        ' Routes the first selected script either into the contract selector or into the symbol
        ' and series boxes, depending on its market id.
        Dim objScripts As ScriptCollection
        Dim objSecurity As IScript
        Dim objContract As ContractBase

        Try
            If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
                objScripts = e.Script
                If objScripts.Count > 0 Then
                    ' ScriptCollection is indexed from 0 here, unlike the 1-based Collection used
                    ' by the user and profile handlers.
                    objSecurity = objScripts.Item(0)
                    ' A market id at or above the derivative value counts as a contract, except
                    ' the EGR market, which falls through to the security branch.
                    If objSecurity.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE AndAlso objSecurity.MarketId <> Constants.General.MKT_EGR_VALUE Then
                        objContract = CType(objSecurity, ContractBase)
                        ctlContractSelector.InstrumentName = objContract.InstrumentName
                        ctlContractSelector.Symbol = objContract.Symbol
                        ctlContractSelector.ExpiryDate = objContract.DisplayExpiryDate

                        ' A positive strike price switches on the multiple-strike display and
                        ' loads the strike list before DisplayStrikePrice is assigned.
                        If objContract.DisplayStrikePrice > 0 Then
                            ctlContractSelector.ShowMultipleStrikePrice = True
                            ctlContractSelector.SetStrikePrices()
                        End If

                        ctlContractSelector.DisplayStrikePrice = CStr(objContract.DisplayStrikePrice)
                        ctlContractSelector.OptionType = objContract.OptionType

                        ' The token is kept only for commodity contracts; for other markets
                        ' mstrToken keeps its previous value.
                        If objSecurity.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                            mstrToken = CStr(objSecurity.Token)
                        End If
                    Else
                        If objSecurity.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            txtCMSymbol.Text = objSecurity.Symbol
                            ' For ZALVITRO, the group is read through a different type depending on
                            ' whether the market is EGR, so the cast must follow the market id.
                            If objSecurity.MarketId <> Constants.General.MKT_EGR_VALUE Then
                                txtCMSeries.Text = (CType(objSecurity, ZALVITROSecurity)).Group
                            Else
                                txtCMSeries.Text = (CType(objSecurity, BSEEGR)).Group
                            End If
                        Else
                            txtCMSymbol.Text = objSecurity.Symbol
                            ' Other exchanges read the group through SecurityBase.
                            txtCMSeries.Text = CType(objSecurity, SecurityBase).Group
                        End If
                    End If
                End If
            End If
        Catch excpExce As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MyMessage.Show(excpExce.Message, MY_TITLE, Me.Text, CustomDialogIcons.Exclamation)
        Finally
            If Not sender Is Nothing Then
                sender.Hide()
            End If

            If Not (mobjGetControlParent Is Nothing) Then
                mobjGetControlParent.Visible = True
            End If
            mobjGetControlParent.Cursor = Cursors.Default
            ' The handler is detached after each selection, so this control responds to a single
            ' SelectionFinished per search.
            RemoveHandler mobjSearchedScriptSearchForm.SelectionFinished, AddressOf Me.ReceiveSelectedScript
        End Try
    End Sub
#End Region

#Region "Validate Amount field"
    ''' <summary>
    ''' Walks only this control's direct Controls collection, so text boxes nested in containers are
    ''' not checked. It stops at the first failure.
    ''' </summary>
    Private Function ValidateAmountField() As Boolean
        Dim ctrCommon As Control
        Dim strError As String

        For Each ctrCommon In Controls
            ' The type is matched by its full name string rather than by TypeOf.
            If ctrCommon.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then

                If ctrCommon.Tag = Constants.General.AMOUNT_TAG Then
                    ' ValidatePrice returns the literal "Success" or an error text, and that error
                    ' text is what the user sees.
                    strError = Utilities.UtilityValidateChar.ValidatePrice(ctrCommon.Text, 99999999, -1, 2, False)             'change
                    If strError <> "Success" Then
                        MyMessage.Show(strError, MY_TITLE, Me.Text, CustomDialogIcons.Exclamation)
                        ' Focus goes to the offending box so the user can correct it immediately.
                        ctrCommon.Select()
                        Return False
                    End If

                ElseIf ctrCommon.Tag = Constants.General.AMOUNT_OPTIONAL_TAG Then
                    ' Same call as the mandatory case except that the last argument is True, which
                    ' is the only difference between the two tags.
                    strError = Utilities.UtilityValidateChar.ValidatePrice(ctrCommon.Text, 99999999, -1, 2, True)
                    If strError <> "Success" Then
                        MyMessage.Show(strError, MY_TITLE, Me.Text, CustomDialogIcons.Exclamation)
                        ctrCommon.Select()
                        Return False
                    End If
                End If
            End If
        Next ctrCommon
        Return True
    End Function
#End Region

End Class
