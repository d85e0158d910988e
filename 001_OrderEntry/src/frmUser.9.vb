' Handles the user tab and two address tabs of a user maintenance form: it checks input, copies
' control values into a record helper, and posts a row of column names plus a row of data to an
' add or edit server URL. The shared flags flgAdd, flgEdit, flgAddUserAddress, flgEditUserAddress
' and flgAddUserAddress1 select which branch the Save and Cancel handlers take. The Edit and Add
' buttons must run before Save, since they set these flags and the fields Save compares against. A
' reply whose first character is "1" is shown as an error from its third character on; any other
' reply is parsed into mobjRecordHelper1 as success.
#Region " Imports "

Imports GUI.Components
Imports System.Web
Imports CommonDialog
Imports Constants
Imports RecordSplitter


#End Region

Imports ContractSelector

Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region " User Address "

    Private Sub btnSaveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUser.Click
        Dim strLoginId As String
        Dim astrRows() As String
        Dim astrDatas() As String
        Dim strServerResponse As String = Nothing
        Dim ex As Exception
        Dim vstrMessage As String
        Dim strMessage As String

        ' All four conditions are always evaluated because And does not short-circuit. The save is
        ' refused only when thick-client login, ZALRORO and send-all-data are all checked for a type
        ' other than Admin.
        If chkLoginThickClient.Checked And chkEnableZALRORO.Checked And chkSendAllData.Checked And cboUSType.SelectedItem <> "Admin" Then
            MyMessage.Show("Invalid Combination Of Usertype and  Permissions ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        ' Comparing a string with Nothing in Visual Basic treats Nothing as an empty string, so
        ' the type-change rules apply only when the Edit button recorded a non-empty old type.
        If flgEdit = True AndAlso mstrUserType_Old.Trim <> Nothing Then
            If mstrUserType_Old.Trim = "Employee" AndAlso cboUSType.Text.Trim = "User" Then
                MyMessage.Show(" Change of Usertype from EMPLOYEE to USER not allowed. ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            If mstrUserType_Old.Trim = "User" AndAlso cboUSType.Text.Trim = "Employee" Then
                MyMessage.Show(" Change of Usertype from USER to EMPLOYEE not allowed. ", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        End If

        ' Outside add or edit mode the click stops here and sends nothing.
        If flgAdd = True Or flgEdit = True Then
            ' A blank e-mail is allowed. Because And does not short-circuit, ValidateEmail still
            ' runs on the blank text, but its result is ignored.
            If txtUSEmail.Text.Trim <> "" And ValidateEmail(txtUSEmail.Text) = False Then
                MyMessage.Show("Invalid E-mail id", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' The field must be exactly ten characters after trimming before ValidatePanCard
            ' checks its content, so a blank value fails here first.
            If String.IsNullOrEmpty(txtUSFIELD4.Text.Trim) = True OrElse txtUSFIELD4.Text.Trim.Length <> 10 Then
                MyMessage.Show("Enter valid Pancard Number!", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                txtUSFIELD4.Focus()
                Exit Sub
            End If

            If ValidatePanCard(txtUSFIELD4.Text.Trim) = False Then
                MyMessage.Show("Enter valid Pancard Number!", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                txtUSFIELD4.Focus()
                Exit Sub
            End If

            If ValidateUserDetail() = False Then
                MyMessage.Show("Please fill all requirements", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            'Remove Blank Spaces from data

            If InStr(txtUSLOGINID.Text.Trim, " ") > 0 Then
                MyMessage.Show("Please remove blank spaces from User LoginId.", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' Holds the user's numeric id, not the login text; further down, a non-empty value
            ' picks the edit URL and an empty one the add URL.
            strLoginId = txtUSID.Text.Trim

            If flgAdd = True Then
                ' Both owner fields are read because And does not short-circuit; owner id defaults
                ' to "1" only when both are blank.
                If txtUSOWNERID.Text.Trim = "" And txtUSOWNERLOGINID.Text.Trim = "" Then
                    txtUSOWNERID.Text = "1"
                End If
            End If

            ' The match is exact and case-sensitive. These checkboxes are set before the controls
            ' are copied into the record, so the sent values reflect them.
            If txtFirstName.Text = "Never" Then
                chkChangePassword.Checked = False
                chkChangeTransactionalPassword.Checked = False
                chkMobileCredit.Checked = False
                chkExpirePassword.Checked = True
                chkExpireTransactionPassword.Checked = True
                chkExpireMobilePassword.Checked = True
            End If


            ' Copies the user tab controls into row 3 of the shared record. Status and type are
            ' then overwritten with ids taken from their combo boxes instead of the displayed
            ' text.
            FillValuesFromControl(tapUser.Controls, mobjRecordHelper, 3, 2, 0)
            mobjRecordHelper.setFieldByName(3, UserBean.f_Status, GetStatusId(cboUSStatus))
            mobjRecordHelper.setFieldByName(3, UserBean.f_Type, GetTypeId(cboUSType))

            ' mstrLoginId is set only by the Edit button. A changed login id forces the
            ' change-password box on before the flag controls are read into the record.
            If Not mstrLoginId Is Nothing Then
                If mstrLoginId.Trim().ToUpper <> txtUSLOGINID.Text.Trim.ToUpper Then
                    chkChangePassword.Checked = True
                End If
            End If

            ' Flags are read last, after the Never rule and the login-id rule have adjusted the
            ' checkboxes.
            mobjRecordHelper.setFieldByName(3, UserBean.f_Flags, GetPermissionFromControls(grpUSFlags.Controls))
            astrRows = mobjRecordHelper.getRecord(General.ROW_COLUMN_NAME)
            astrDatas = mobjRecordHelper.getRecord(General.ROW_DATA_START)

            Try
                ' ReDim Preserve sets the upper bound to Length + 2, adding three empty slots. For
                ' example, 25 elements (bounds 0 to 24) become 28 (bounds 0 to 27), which leaves
                ' room for the preference indices used below.
                ReDim Preserve astrRows(astrRows.Length + 2)
                ReDim Preserve astrDatas(astrDatas.Length + 2)

                ' Fills ValDepositPreference and ValDepositPreference_Del from the deposit
                ' preference controls; a zero in either one stops the save.
                SetMultipleDepositsPermissionsTagValues()

                If ValDepositPreference = 0 Or ValDepositPreference_Del = 0 Then
                    MyMessage.Show("Please fill all requirements", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If

                ' Edit writes the two product preferences to indices 27 and 28, and add writes
                ' them to 25 and 26. A preference equal to its type's default, which Nothing
                ' stands for here, is left unwritten.
                If strLoginId.Trim <> Nothing Then
                    If Not USMarginProductPref = Nothing Then
                        astrDatas(27) = Convert.ToString(USMarginProductPref)
                    End If

                    If Not USDeliveryProductPref = Nothing Then
                        astrDatas(28) = CStr(USDeliveryProductPref)
                    End If

                    strServerResponse = GetDataFromServer(UserConstants.URL_EDIT_USER, astrRows, astrDatas, False, Nothing, False, "")
                Else
                    If Not USMarginProductPref = Nothing Then
                        astrDatas(25) = Convert.ToString(USMarginProductPref)
                    End If

                    If Not USDeliveryProductPref = Nothing Then
                        astrDatas(26) = CStr(USDeliveryProductPref)
                    End If
                    strServerResponse = GetDataFromServer(UserConstants.URL_ADD_USER, astrRows, astrDatas, False, Nothing, False, "")
                End If
            Catch ex
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End Try

            ' The first character is converted to a number; only 1 takes the error branch.
            If CDbl(strServerResponse.Substring(0, 1)) <> 1 Then
                mobjRecordHelper1 = New RecordHelper(strServerResponse)

                ' After an add, reply row 1 column 0 holds the new user id, cached in mstrUSID for
                ' the address tabs. Row 2 column 0 holds the row state, and row 0 column 1 holds
                ' the message.
                If flgAdd = True Then
                    mstrUSID = mobjRecordHelper1.getField(1, 0)
                    txtUSID.Text = mobjRecordHelper1.getField(1, 0)
                    txtUSROWSTATE.Text = mobjRecordHelper1.getField(2, 0)

                    vstrMessage = mobjRecordHelper1.getField(0, 1)
                    MyMessage.Show(vstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                    btnSetDefaultMW.Enabled = True
                Else
                    strMessage = mobjRecordHelper1.getField(0, 1)

                    MyMessage.Show(strMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    txtUSROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
                End If

                ' When the trade code box is visible, the cached ids get a dash and the code
                ' appended. For example, login "ABC" with code "01" becomes "ABC-01".
                If txtTrdCode.Visible = True Then
                    mstrUSLOGINID = txtUSLOGINID.Text.Trim & "-" & txtTrdCode.Text
                    mstrUSBackofficeId = txtUSBackOfficeId.Text.Trim & "-" & txtTrdCode.Text
                End If

                ' Locks the tab and restores the buttons. It also clears both mode flags and the
                ' old type, so the next click starts a fresh add or edit.
                EnableDisableControls(tapUser.Controls, False)
                AccessRights(True)
                EnableDisableTabs(True)

                btnSearchUser.Enabled = False
                btnAddUser.Enabled = True
                btnEditUser.Enabled = True

                btnGetSelectedUser.Enabled = True
                flgAdd = False
                flgEdit = False
                mstrUserType_Old = ""
            Else
                ' Shows the reply from its third character on, skipping the leading status
                ' character and the one after it.
                MyMessage.Show(strServerResponse.Substring(2), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        End If
    End Sub

    Private Sub btnEditUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUser.Click
        ' Does nothing until a user id is loaded. FetchAllData refreshes the record before the
        ' login id is read from row 3.
        If txtUSID.Text.Trim <> "" Then
            FetchAllData()
            mstrLoginId = mobjRecordHelper.getFieldByName(3, UserBean.f_LoginId, 2)
            EnableDisableControls(tapUser.Controls, True)
            ' Owner id and login id stay locked during edit, while the other user tab fields are
            ' unlocked.
            txtUSOWNERID.Enabled = False
            txtUSLOGINID.Enabled = False
            btnSearchUser.Enabled = True
            flgEdit = True
            ' Saved so the save handler can refuse a change between the Employee and User types.
            mstrUserType_Old = cboUSType.Text.Trim
            btnEditUser.Enabled = False
            btnAddUser.Enabled = False
            btnGetSelectedUser.Enabled = False
            tabUserDetails.Focus()
            txtUSPassword.Focus()
            lblRemarkGrp.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' In add mode, clears the controls and the cached ids and returns the buttons to browse state.
    ''' </summary>
    Private Sub btnCancelUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If flgAdd = True Then
            ResetAllControls()

            btnAddUser.Enabled = True
            btnEditUser.Enabled = True
            flgAdd = False
            btnGetSelectedUser.Enabled = True
            EnableDisableControls(tapUser.Controls, False)
            btnSearchUser.Enabled = False
            ResetControls(tapUser.Controls)
            btnSetDefaultMW.Enabled = False
            mstrUSLOGINID = Nothing
            mstrUSBackofficeId = Nothing
            AccessRights(True)
            EnableDisableTabs(False)
        ElseIf flgEdit = True Then
            ' In edit mode, controls are restored from the stored record only when a list item is
            ' selected. Without a selection, flgEdit stays True and the edited values remain, but
            ' AccessRights(False) still runs.
            If lstUsers.Items.Count > 0 AndAlso lstUsers.SelectedItems.Count > 0 AndAlso lstUsers.SelectedItems(0) Is Nothing = False Then
                FillConrolsWithValues(tapUser.Controls, 3, 2)
                SetStatusId(cboUSStatus, mobjRecordHelper.getFieldByName(3, UserBean.f_Status))
                SetTypeId(cboUSType, mobjRecordHelper.getFieldByName(3, UserBean.f_Type))

                SetPermissionsControls(grpUSFlags.Controls, mobjRecordHelper.getFieldByName(3, UserBean.f_Flags))

                btnAddUser.Enabled = True
                btnEditUser.Enabled = True
                flgEdit = False
                btnGetSelectedUser.Enabled = True
                EnableDisableControls(tapUser.Controls, False)
                btnSearchUser.Enabled = False
                If mobjRecordHelper Is Nothing = False Then
                    SetDepositPrefPermissionsControls(mobjRecordHelper.getFieldByName(3, UserBean.f_MarginProductPref).ToString, mobjRecordHelper.getFieldByName(3, UserBean.f_DeliveryProductPref).ToString)
                End If
            End If
            AccessRights(False)
        End If
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " User Address1 "

    ''' <summary>
    ''' Sets address add mode and locks the other actions. It then replaces the form-wide
    ''' mobjRecordHelper, which the user tab also reads, with a record built from the address tab
    ''' controls.
    ''' </summary>
    Private Sub OperationAtAddAddress()
        flgAddUserAddress = True
        btnAddAddress.Enabled = False
        btnEditAddress.Enabled = False
        btnGetSelectedUser.Enabled = False
        btnSearchUser.Enabled = True
        Dim strData As String
        strData = MakeAddressDataString(tapAddress.Controls)
        mobjRecordHelper = New RecordHelper(strData)
    End Sub

    Private Sub btnAddAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAddress.Click
        ' With a loaded user id, an address is added only when the tab is empty; otherwise the
        ' user is told to edit instead. Without an id, the tab is linked to mstrUSID, cached by a
        ' successful user add.
        If txtUSID.Text.Trim <> Nothing Then
            If IsDataPresentInControls(tapAddress.Controls) = False Then
                ResetControls(tapAddress.Controls)
                EnableDisableControls(tapAddress.Controls, True)
                txtADEntityId.Text = txtUSID.Text
                txtADEntityId.Enabled = False
                cboADEntityType.Text = cboUSType.Text
                cboADEntityType.Enabled = False
                Call OperationAtAddAddress()

            Else
                MyMessage.Show("Can't Add,Only Edit User Address", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        Else
            If IsDataPresentInControls(tapAddress.Controls) = False Then
                EnableDisableControls(tapAddress.Controls, True)
                txtADEntityId.Text = mstrUSID.ToString
                txtADEntityId.Enabled = False
                cboADEntityType.Text = cboUSType.Text
                cboADEntityType.Enabled = False
                Call OperationAtAddAddress()
            End If
        End If
        ' Address type is fixed to Residence on every path except the refused-add exit above.
        cboADType.Text = "Residence"
        cboADType.Enabled = False
    End Sub

    Private Sub btnEditAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAddress.Click
        ' Editing needs both an existing address id and data in the tab; otherwise the click does
        ' nothing.
        If txtADID.Text.Trim() <> Nothing Then
            If IsDataPresentInControls(tapAddress.Controls) = True Then
                EnableDisableControls(tapAddress.Controls, True)
                txtADEntityId.Enabled = False
                cboADEntityType.Enabled = False
                cboADType.Enabled = False
                btnSearchUser.Enabled = True
                flgEditUserAddress = True
                btnEditAddress.Enabled = False
                btnAddAddress.Enabled = False
                btnGetSelectedUser.Enabled = False

            End If
        End If
    End Sub

    Private Sub btnSaveAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAddress.Click
        Dim astrRows() As String
        Dim astrDatas() As String
        Dim strServerResponse As String = Nothing
        Dim ex As Exception

        If flgAddUserAddress = True Or flgEditUserAddress = True Then
            ' Unlike the user save, a blank e-mail is not exempt here; it goes straight to
            ' ValidateEmail.
            If ValidateEmail(txtADEmail.Text) = False Then
                MyMessage.Show("Invalid E-Mail id", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If


            If ValidateUserAddressDetail() = False Then
                MyMessage.Show("Please fill all requirement", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' Both branches fill row 5, with names from row 4, in the same way; only the URL
            ' chosen below depends on whether an address id exists.
            If txtADID.Text.Trim <> Nothing Then
                FillValuesFromControl(tapAddress.Controls, mobjRecordHelper, 5, 4, 0)
                mobjRecordHelper.setFieldByName(5, AddressBean.f_Type, cboADType.Text, 4)
                mobjRecordHelper.setFieldByName(5, AddressBean.f_EntityType, cboADEntityType.Text, 4)
                astrRows = mobjRecordHelper.getRecord(4)
                astrDatas = mobjRecordHelper.getRecord(5)
            Else
                FillValuesFromControl(tapAddress.Controls, mobjRecordHelper, 5, 4, 0)
                mobjRecordHelper.setFieldByName(5, AddressBean.f_Type, cboADType.Text, 4)
                mobjRecordHelper.setFieldByName(5, AddressBean.f_EntityType, cboADEntityType.Text, 4)
                astrRows = mobjRecordHelper.getRecord(4)
                astrDatas = mobjRecordHelper.getRecord(5)
            End If

            Try
                ' Grows both arrays by three empty slots, as in the user save.
                ReDim Preserve astrRows(astrRows.Length + 2)
                ReDim Preserve astrDatas(astrDatas.Length + 2)

                If txtADID.Text.Trim <> Nothing Then
                    strServerResponse = GetDataFromServer(UserConstants.URL_EDIT_ADDRESS, astrRows, astrDatas, False, Nothing, False, "")
                Else
                    strServerResponse = GetDataFromServer(UserConstants.URL_ADD_ADDRESS, astrRows, astrDatas, False, Nothing, False, "")
                End If
            Catch ex
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End Try
            ' The reply is parsed before its status is checked; this check compares the first
            ' character as text rather than as a number.
            mobjRecordHelper1 = New RecordHelper(strServerResponse)
            If strServerResponse.Substring(0, 1) <> "1" Then
                If flgAddUserAddress = True Then
                    txtADID.Text = mobjRecordHelper1.getField(1, 0)
                    txtADROWSTATE.Text = mobjRecordHelper1.getField(2, 0)

                    ' Shows a fixed slice of the reply: 18 characters after an add and 19 after an
                    ' edit, both starting at the third character. Substring throws if the reply is
                    ' shorter than the slice.
                    MyMessage.Show(strServerResponse.Substring(2, 18), gstrMyTitle, Me.Text, CustomDialogIcons.Information)

                Else
                    MyMessage.Show(strServerResponse.Substring(2, 19), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    txtADROWSTATE.Text = mobjRecordHelper1.getField(2, 0)
                End If

                EnableDisableControls(tapAddress.Controls, False)
                btnSearchUser.Enabled = False
                btnSearchUser.Enabled = False


                btnAddAddress.Enabled = True
                btnEditAddress.Enabled = True
                btnGetSelectedUser.Enabled = True
                flgAddUserAddress = False
                flgEditUserAddress = False


            Else
                MyMessage.Show(strServerResponse.Substring(2), gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)

            End If
        End If
    End Sub

    Private Sub btnCancelUserAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserAddress.Click
        ' Add mode clears the tab and leaves it empty. Edit mode reloads it from row 5 of the
        ' record, but only when a user is selected in the list.
        If flgAddUserAddress = True Then
            ResetControls(tapAddress.Controls)
            btnAddAddress.Enabled = True
            btnEditAddress.Enabled = True
            flgAddUserAddress = False
            btnGetSelectedUser.Enabled = True
            EnableDisableControls(tapAddress.Controls, False)
            btnSearchUser.Enabled = False
            ResetControls(tapAddress.Controls)
        ElseIf flgEditUserAddress = True Then
            If lstUsers.SelectedItems.Count > 0 AndAlso lstUsers.SelectedItems(0) Is Nothing = False Then
                FillConrolsWithValues(tapAddress.Controls, 5, 4)
                cboADType.Text = mobjRecordHelper.getFieldByName(5, AddressBean.f_Type, 4)
                cboADEntityType.Text = mobjRecordHelper.getFieldByName(5, AddressBean.f_EntityType, 4)
                btnAddAddress.Enabled = True
                btnEditAddress.Enabled = True
                flgEditUserAddress = False
                btnGetSelectedUser.Enabled = True
                EnableDisableControls(tapAddress.Controls, False)
                btnSearchUser.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnAddressClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseAddress.Click
        Me.Close()
    End Sub

#End Region

#Region " User Address2 "

    ''' <summary>
    ''' Works like the first address add, but builds the record with MakeAddress1DataString. It
    ''' still reads the first address tab's controls and replaces the shared mobjRecordHelper.
    ''' </summary>
    Private Sub OperationAtAddAddress1()
        flgAddUserAddress1 = True
        btnAddUserAddress1.Enabled = False
        btnEditUserAddress1.Enabled = False
        btnGetSelectedUser.Enabled = False
        btnSearchUser.Enabled = True
        Dim strData As String
        strData = MakeAddress1DataString(tapAddress.Controls)
        mobjRecordHelper = New RecordHelper(strData)
    End Sub

    Private Sub btnAddUserAddress1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUserAddress1.Click
        ' Unlocks the first address tab before the second tab's checks run, and it stays unlocked
        ' even when the add is refused below.
        EnableDisableControls(tapAddress.Controls, True)

        If txtUSID.Text.Trim <> Nothing Then
            If IsDataPresentInControls(tapAddress1.Controls) = False Then
                ResetControls(tapAddress1.Controls)
                EnableDisableControls(tapAddress1.Controls, True)
                txtADEntityId1.Text = txtUSID.Text
                txtADEntityId1.Enabled = False
                ' Also locks the first tab's address type, which was just unlocked above.
                cboADType.Enabled = False
                cboADEntityType1.Text = cboUSType.Text
                cboADEntityType1.Enabled = False

                Call OperationAtAddAddress1()
            Else
                MyMessage.Show("Can't Add,Only Edit User Address", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        Else
            If IsDataPresentInControls(tapAddress1.Controls) = False Then
                EnableDisableControls(tapAddress1.Controls, True)
                txtADEntityId1.Text = mstrUSID.ToString
                txtADEntityId1.Enabled = False
                cboADEntityType1.Text = cboUSType.Text
                cboADEntityType1.Enabled = False
                cboADType.Enabled = False
                Call OperationAtAddAddress1()
            End If
        End If
        ' The second address type is fixed to Office on every path except the refused-add exit.
        cboADType1.Text = "Office"
        cboADType1.Enabled = False
    End Sub

#End Region

End Class
