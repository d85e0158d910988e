' Handles the tapAddress1 address tab of the user form and provides helpers the form shares. The
' helpers fill combo boxes and map their text to codes, check required fields, read and write a
' permission bitmask through check boxes and radio buttons, keep an ID array at "0" entries, test
' text boxes for blanks and do a basic e-mail check. A save copies the tab's controls into the
' shared mobjRecordHelper and sends them to the server as a name array and a value array. The
' parsed reply then fills in the ID and row state. The add and edit flags control what save and
' cancel do, and a successful save clears both.
Imports System.Runtime.InteropServices

Imports GUI
Imports GUI.Utilities
Imports CommonDialog
Imports Infrastructure
Imports System.Math

Partial Public Class frmUser
    Inherits GUI.cmpForm

#Region "Global Variables"

#End Region
#Region "Private Sub for user Address2"
    ''' <summary>
    ''' Edit mode is entered only when an address is already loaded (non-blank ID) and the tab's
    ''' controls hold data. The entity fields stay locked, and add, edit and get-selected stay
    ''' disabled until save or cancel runs.
    ''' </summary>
    Private Sub btnEditUserAddress1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUserAddress1.Click
        If (txtADID1.Text.Trim() <> "") Then
            If Me.IsDataPresentInControls(tapAddress1.Controls) = True Then
                Me.EnableDisableControls(tapAddress1.Controls, True)
                txtADEntityId1.Enabled = False
                cboADEntityType1.Enabled = False
                cboADType.Enabled = False
                btnSearchUser.Enabled = True
                ' btnSaveAddress1_Click and btnCancelUserAddress1_Click read this flag to decide
                ' what to do.
                flgEditUserAddress1 = True
                btnEditUserAddress1.Enabled = False
                btnAddUserAddress1.Enabled = False
                btnGetSelectedUser.Enabled = False
            End If
        End If
    End Sub
    Private Sub btnSaveAddress1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAddress1.Click
        Dim arrRequest() As String
        Dim arrValues() As String
        Dim strResponse As String = Nothing

        ' Does nothing unless the tab is in add or edit mode, so a stray click while the tab is
        ' locked sends nothing.
        If flgAddUserAddress1 Or flgEditUserAddress1 Then
            If ValidateUserAddress1Detail() = False Then
                MyMessage.Show("Please fill all requirement", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Return
            End If

            If ValidateEmail(txtADEmail1.Text) = False Then
                MyMessage.Show("Invalid E-mail id", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Return
            End If

            If (txtADID1.Text.Trim() <> "") Then
                ' Copies the tab's control values into record 6 of the shared helper. The combo
                ' box texts are then set by field name, and records 4 and 6 become the
                ' request-name and value arrays.
                FillValuesFromControl(tapAddress1.Controls, mobjRecordHelper, 6, 4, 1)
                mobjRecordHelper.setFieldByName(6, Constants.AddressBean.f_Type, cboADType1.Text, 4)
                mobjRecordHelper.setFieldByName(6, Constants.AddressBean.f_EntityType, cboADEntityType1.Text, 4)
                arrRequest = mobjRecordHelper.getRecord(4)
                arrValues = mobjRecordHelper.getRecord(6)
            Else
                FillValuesFromControl(tapAddress1.Controls, mobjRecordHelper, 6, 4, 1)
                mobjRecordHelper.setFieldByName(6, Constants.AddressBean.f_Type, cboADType1.Text, 4)
                mobjRecordHelper.setFieldByName(6, Constants.AddressBean.f_EntityType, cboADEntityType1.Text, 4)
                arrRequest = mobjRecordHelper.getRecord(4)
                arrValues = mobjRecordHelper.getRecord(6)
            End If
            Try
                ' ReDim with upper bound Length + 2 adds three Nothing elements to each array; for
                ' example, five fields become eight.
                ReDim Preserve arrRequest(arrRequest.Length + 2)
                ReDim Preserve arrValues(arrValues.Length + 2)

                ' A non-blank ID means the address already exists on the server, so the edit URL
                ' is used; a blank ID goes to the add URL.
                If (txtADID1.Text.Trim <> "") Then
                    strResponse = GetDataFromServer(Constants.UserConstants.URL_EDIT_ADDRESS, arrRequest, arrValues, False, Nothing, False, "")
                Else
                    strResponse = GetDataFromServer(Constants.UserConstants.URL_ADD_ADDRESS, arrRequest, arrValues, False, Nothing, False, "")
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Return
            End Try

            mobjRecordHelper1 = New RecordSplitter.RecordHelper(strResponse)
            ' A reply whose first character is "1" is shown from its third character onward, and
            ' the tab stays editable. Any other reply is handled as a success.
            If (strResponse.Substring(0, 1) <> "1") Then
                If flgAddUserAddress1 Then

                    ' After an add, the new record's ID and row state are read from the first
                    ' field of records 1 and 2 of the reply. Filling the ID makes later saves go
                    ' to the edit URL.
                    txtADID1.Text = mobjRecordHelper1.getField(1, 0)
                    txtADROWSTATE1.Text = mobjRecordHelper1.getField(2, 0)

                    MyMessage.Show(strResponse.Substring(2, 18), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Else
                    MyMessage.Show(strResponse.Substring(2, 19), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    txtADROWSTATE1.Text = mobjRecordHelper1.getField(2, 0)
                End If

                ' Locks the tab again and clears both flags, so a further save click does nothing
                ' until add or edit is pressed.
                EnableDisableControls(tapAddress1.Controls, False)
                btnSearchUser.Enabled = False
                btnAddUserAddress1.Enabled = True
                btnEditUserAddress1.Enabled = True
                btnGetSelectedUser.Enabled = True

                flgAddUserAddress1 = False
                flgEditUserAddress1 = False
            Else
                MyMessage.Show(strResponse.Substring(2), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        End If
    End Sub
    Private Sub btnCancelUserAddress1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserAddress1.Click
        ' Cancelling an add clears the tab. Cancelling an edit reloads the fields from record 6 of
        ' the shared helper. If no user is selected in lstUsers, the edit cancel does nothing and
        ' edit mode stays on.
        If (flgAddUserAddress1) Then
            Me.ResetControls(tapAddress1.Controls)
            btnAddUserAddress1.Enabled = True
            btnEditUserAddress1.Enabled = True
            flgAddUserAddress1 = False

            btnGetSelectedUser.Enabled = True
            EnableDisableControls(tapAddress1.Controls, False)
            btnSearchUser.Enabled = False
            Me.ResetControls(tapAddress1.Controls)
        ElseIf (flgEditUserAddress1) Then
            If lstUsers.SelectedItems.Count > 0 Then
                FillConrolsWithValues(tapAddress1.Controls, 6, 4, 1)
                cboADType1.Text = mobjRecordHelper.getFieldByName(6, Constants.AddressBean.f_Type, 4)
                cboADEntityType1.Text = mobjRecordHelper.getFieldByName(6, Constants.AddressBean.f_EntityType, 4)
                btnAddUserAddress1.Enabled = True
                btnEditUserAddress1.Enabled = True
                flgEditUserAddress1 = False

                btnGetSelectedUser.Enabled = True
                EnableDisableControls(tapAddress1.Controls, False)
                btnSearchUser.Enabled = False
            End If
        End If
    End Sub
    Private Sub btnAddress1Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseAddress1.Click
        Me.Close()
    End Sub
    Private Sub txtUSLOGINID_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.LostFocus
        ' Overwrites the back-office ID with the login ID each time the login box loses focus,
        ' which fills one of the fields ValidateUserDetail requires.
        txtUSBackOfficeId.Text = txtUSLOGINID.Text
    End Sub
#End Region
#Region "Functions"
    Private Shared Sub FillAddressType(ByRef pobjType As cmpCombobox)
        pobjType.Items.Clear()
        ' The leading blank entry lets the box start unselected; ValidateUserAddress1Detail
        ' rejects a blank type.
        pobjType.Items.Add("")
        pobjType.Items.Add("Residence")
        pobjType.Items.Add("Office")
        pobjType.Items.Add("Permanent")
        pobjType.Items.Add("Communication")
    End Sub
    Private Shared Sub FillEntityType(ByRef pobjtype As cmpCombobox)
        pobjtype.Items.Clear()
        pobjtype.Items.Add("User")
        pobjtype.Items.Add("Employee")
        ' "Admin" is listed only when the logged-in user's type is 3, the same code GetTypeId
        ' returns for "Admin".
        If gobjUtilityLoginDetails.UserType = 3 Then
            pobjtype.Items.Add("Admin")
        End If
        pobjtype.Items.Add("NRI")
        pobjtype.Items.Add("Profile")
    End Sub


    Private Shared Sub FillStatus(ByRef pobjtype As cmpCombobox)
        pobjtype.Items.Clear()
        pobjtype.Items.Add("")
        pobjtype.Items.Add("Active")
        pobjtype.Items.Add("Inactive")
        pobjtype.Items.Add("Suspended")
    End Sub
    Private Shared Function GetStatusId(ByRef pobjtype As cmpCombobox) As String

        ' Matching ignores case. "ALL" and any unknown text both give an empty string.
        Select Case pobjtype.Text.ToUpper()
            Case "Active".ToUpper()
                Return "1"
            Case "Inactive".ToUpper()
                Return "2"
            Case "Suspended".ToUpper()
                Return "3"
            Case "ALL".ToUpper()
                Return ""
            Case Else
                Return ""
        End Select

    End Function

    Private Shared Sub SetStatusId(ByRef pobjType As cmpCombobox, ByVal pstrValue As String)
        ' Inverse of GetStatusId; codes other than "1" to "3" blank the box.
        Select Case pstrValue
            Case "1"
                pobjType.Text = "Active"
            Case "2"
                pobjType.Text = "InActive"
            Case "3"
                pobjType.Text = "Suspended"
            Case Else
                pobjType.Text = ""
        End Select
    End Sub
    Private Shared Function GetTypeId(ByRef pobjtype As cmpCombobox) As String

        ' Matching ignores case. "Profile" maps to "11", not to the next number in sequence.
        Select Case pobjtype.Text.ToUpper()
            Case "User".ToUpper()
                Return "1"
            Case "Employee".ToUpper()
                Return "2"
            Case "Admin".ToUpper()
                Return "3"
            Case "NRI".ToUpper()
                Return "4"
            Case "Profile".ToUpper()
                Return "11"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' Inverse of GetTypeId; only the exact strings "1" to "4" and "11" are recognised.
    ''' </summary>
    Private Shared Sub SetTypeId(ByRef pobjType As cmpCombobox, ByVal pstrValue As String)
        Select Case pstrValue
            Case "1"
                pobjType.Text = "User"
            Case "2"
                pobjType.Text = "Employee"
            Case "3"
                pobjType.Text = "Admin"
            Case "4"
                pobjType.Text = "NRI"
            Case "11"
                pobjType.Text = "Profile"
            Case Else
                pobjType.Text = ""
        End Select
    End Sub
    Private Function ValidateUserDetail() As Boolean
        ' All eight fields must be non-blank after trimming. VB's Or evaluates every operand,
        ' which is harmless here because each one only reads text.
        If txtUSLOGINID.Text.Trim() = "" _
           Or cboUSStatus.Text.Trim() = "" _
           Or cboUSType.Text.Trim() = "" _
                Or txtUSPassword.Text.Trim() = "" _
                Or txtUSTransactionPassword.Text.Trim() = "" _
                Or txtUSFirstName.Text.Trim() = "" _
                Or txtUSBackOfficeId.Text.Trim() = "" _
                Or txtUSMobilePassword.Text.Trim() = "" Then
            Return False
        Else
            Return True
        End If

    End Function
    Private Function ValidateUserAddressDetail() As Boolean
        If cboADType.Text.Trim() = "" _
            Or cboADEntityType.Text.Trim() = "" _
            Or txtADEntityId.Text.Trim() = "" Then
            Return False
        Else
            Return True
        End If

    End Function
    Private Function ValidateUserAddress1Detail() As Boolean
        If cboADType1.Text.Trim() = "" _
        Or cboADEntityType1.Text.Trim() = "" _
        Or txtADEntityId1.Text.Trim() = "" Then
            Return False
        Else
            Return True
        End If

    End Function

#Region "Permission got from Controls"
    ''' <summary>
    ''' Builds a bitmask by adding 2 raised to each checked control's Tag. For example, checked
    ''' check boxes tagged 0 and 3 give 1 + 8 = 9. Check boxes directly in the collection are
    ''' counted, and so are checked radio buttons with a non-blank Tag inside group boxes. The
    ''' groups named grpMultipleDepFlags and grpDepPref are skipped.
    ''' </summary>
    Private Shared Function GetPermissionFromControls(ByRef pobjControls As Control.ControlCollection) As String
        Dim lngPermission As Long = 0

        Try
            For Each lobjControl As Control In pobjControls
                If lobjControl.Name <> "grpMultipleDepFlags" AndAlso lobjControl.Name <> "grpDepPref" Then
                    'Check whether the control is a check box
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                        'Check whether the checkbox is checked
                        If CType(lobjControl, CheckBox).Checked = True Then
                            lngPermission = lngPermission + (2 ^ CLng(lobjControl.Tag))
                        End If
                    End If
                    'If it is a group box then get all the radio buttons from group box & see if they are Checked
                    If lobjControl.GetType().ToString() = Constants.General.TYPE_GROUP_BOX AndAlso Not lobjControl.Name = "grpMultipleDepFlags" AndAlso Not lobjControl.Name = "grpDepPref" Then
                        For Each lobjRadioButton As Control In lobjControl.Controls
                            If lobjControl.Name <> "grpMultipleDepFlags" AndAlso lobjControl.Name <> "grpDepPref" Then
                                'Check whether the control is a radio button
                                If CType(lobjRadioButton, RadioButton).Checked = True AndAlso Not String.IsNullOrWhiteSpace(lobjRadioButton.Tag) Then
                                    ' Every control inside a qualifying group box is cast to
                                    ' RadioButton. Any exception is logged, and the sum built so
                                    ' far is returned.
                                    lngPermission = lngPermission + (2 ^ CLng(lobjRadioButton.Tag))
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error in GetPermissionFromControls : " & ex.Message)
        End Try

        Return lngPermission.ToString()
    End Function

    ''' <summary>
    ''' Decodes a bitmask from GetPermissionFromControls. For example, "9" checks the controls
    ''' tagged 0 and 3. The first loop clears check boxes and radio buttons that sit directly in the
    ''' collection, and rdoUserMarginDer is then set as the default choice.
    ''' </summary>
    Private Sub SetPermissionsControls(ByRef pobjControls As Control.ControlCollection, ByVal pstrPermission As String)
        For Each lobjControl As Control In pobjControls
            If (lobjControl.Name <> "grpMultipleDepFlags") Then
                If lobjControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                    CType(lobjControl, CheckBox).Checked = False
                End If
                If lobjControl.GetType().ToString() = Constants.General.TYPE_RADIO_BUTTON Then
                    CType(lobjControl, RadioButton).Checked = False
                End If
            End If
        Next
        rdoUserMarginDer.Checked = True

        Try
            ' An empty permission string leaves everything cleared except the default radio
            ' button.
            If pstrPermission <> "" Then
                For Each lobjControl As Control In pobjControls

                    If (lobjControl.Name <> "grpMultipleDepFlags") Then
                        If lobjControl.GetType().ToString() = Constants.General.TYPE_CHECK_BOX Then
                            ' CType converts the string to Long for each control, so non-numeric
                            ' text throws; the exception is logged and the remaining controls are
                            ' not set.
                            If (CType(pstrPermission, Long) And (2 ^ CLng(lobjControl.Tag))) Then
                                CType(lobjControl, CheckBox).Checked = True
                            End If

                        End If
                        If lobjControl.GetType().ToString() = Constants.General.TYPE_GROUP_BOX AndAlso Not lobjControl.Name = "grpMultipleDepFlags" Then
                            For Each lobjRadioButton As Control In lobjControl.Controls
                                If Not String.IsNullOrWhiteSpace(lobjRadioButton.Tag) AndAlso lobjControl.Name <> "grpMultipleDepFlags" Then
                                    If (CType(pstrPermission, Long) And (2 ^ CLng(lobjRadioButton.Tag))) Then
                                        CType(lobjRadioButton, RadioButton).Checked = True
                                    End If

                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetPermissionsControls : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "User Screen Trade Group"

    'Set ID Array's all values to 0
    Private Function FillIdArray() As Boolean
        ' Requires marrIds to be allocated with at least ROW_COUNT + 1 entries; IsIdArrayEmpty
        ' allocates it when it is Nothing.
        For lintCounter As Integer = 0 To ROW_COUNT
            marrIds(lintCounter) = "0"
        Next

        Return True
    End Function

    'Check whether all values in Id array is 0
    Private Function IsIdArrayEmpty() As Boolean
        ' Allocates the array on first use with every entry "0", so the check below returns True
        ' for a fresh array.
        If marrIds Is Nothing Then
            ReDim marrIds(ROW_COUNT)
            For lintCounter As Integer = 0 To ROW_COUNT
                marrIds(lintCounter) = "0"
            Next
        End If
        For lintCounter As Integer = 0 To ROW_COUNT
            If marrIds(lintCounter) <> "0" Then
                Return False
            End If
        Next

        Return True
    End Function

    'Check whether record which is saved is correct or not & update same at Front side
    Private Function UpdateRightsSavedDataAtFrontEnd(ByVal pstrUpdate As String) As Boolean
        Dim lintCounter As Integer
        Dim lobjRecordhelper As RecordSplitter.RecordHelper
        Try
            lobjRecordhelper = New RecordSplitter.RecordHelper(pstrUpdate)
            ' A reply that fails to parse, or that has fewer than 9 records, is treated as a
            ' failed save.
            If lobjRecordhelper.getRecords.Length < 9 Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        'Update Id Array
        'Set all values to 0 which are empty string after saving
        For lintCounter = 0 To ROW_COUNT
            ' Entries left blank after saving are reset to "0", the value IsIdArrayEmpty treats as
            ' unused.
            If marrIds(lintCounter) = "" Then
                marrIds(lintCounter) = "0"
            End If
        Next
        Return True
    End Function
#End Region


    Private Sub ComboBox_Custom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjTextBox As TextBox = Nothing

        Dim lobjComboBox As ComboBox = CType(sender, ComboBox)
        Select Case lobjComboBox.Text.ToUpper()
            Case "Amount/Board Lot".ToUpper
                lobjTextBox.Tag = Constants.General.AMOUNT_TAG
            Case "Amount for single security".ToUpper
                lobjTextBox.Tag = Constants.General.AMOUNT_TAG
            Case "Percentage".ToUpper
                lobjTextBox.Tag = Constants.General.PERCENTAGE_TAG
            Case Else
                lobjTextBox.Tag = Constants.General.AMOUNT_TAG
        End Select
    End Sub


    ''' <summary>
    ''' A text box counts as blank when its trimmed text is empty, "-1" or "0". The first other
    ''' value returns False, and a collection with no text boxes returns True.
    ''' </summary>
    Private Shared Function AreTextBoxesBlank(ByRef pobjControls As Control.ControlCollection) As Boolean
        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                If lobjControl.Text.Trim() = "" Or lobjControl.Text = "-1" Or lobjControl.Text = "0" Then
                Else
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    Private Shared Sub FillTextBoxesWithDefaultsIfBlank(ByRef pobjControls As Control.ControlCollection, ByVal pstrValueToInsert As String)
        For Each lobjControl As Control In pobjControls
            If lobjControl.GetType().ToString() = Constants.General.TYPE_TEXT_BOX Then
                ' Fills only blank text boxes. Passing an empty string instead clears every text
                ' box, including those that already hold values.
                If lobjControl.Text.Trim() = "" Then
                    lobjControl.Text = pstrValueToInsert
                End If
                If pstrValueToInsert = "" Then
                    lobjControl.Text = ""
                End If
            End If
        Next
    End Sub
    Private Shared Function ValidateEmail(ByVal pValue As String) As Boolean

        If pValue.IndexOf("@") = -1 Then
            Return False
        ElseIf pValue.IndexOf("@") = 0 Then
            Return False
        ElseIf pValue.IndexOf(".") = -1 Then
            Return False
        ElseIf pValue.IndexOf(".", pValue.IndexOf("@")) = -1 Then
            Return False
        ElseIf pValue.Substring(pValue.IndexOf("@") + 1, 1) = "." Then
            Return False
        ElseIf pValue.Substring(pValue.IndexOf(".") + 1) = "" Then
            Return False
        End If
        Return True
    End Function

#End Region
End Class
