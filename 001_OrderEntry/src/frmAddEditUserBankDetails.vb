' Dialog for adding or editing a user's bank account record. On load it fills the status list from
' constants and the bank list from a ListBanks server request, keeping a name-to-id table in
' mobjBanks. For editing, the caller sets Mode and calls PopulateControls, which preloads the
' fields together with the record id and row state. Save checks the inputs, places them in
' parallel name and value arrays indexed by the UserBankDetails enum, and sends them in an
' EditUserBank request, then shows the server's reply message.
Imports GUI.SearchControl
Imports Utilities
Imports CommonDialog
Imports Infrastructure

Public Class frmAddEditUserBankDetails
    Inherits GUI.cmpForm

#Region "Variable Declaration"
    ''' <summary>
    ''' Row state passed in by PopulateControls and sent back unchanged on save; it stays Nothing
    ''' when the form is used for adding.
    ''' </summary>
    Dim mstrRowState As String
    Public Enum UserBankStatus
        ADD = 1
        EDIT
    End Enum

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Maps each bank name, trimmed and upper-cased, to the bank id from the ListBanks reply; Save
    ''' uses it to turn the chosen name back into an id.
    ''' </summary>
    Private mobjBanks As New Hashtable
    Private mstrId As String = ""  ' Primary id  of the UserBankDetails
#End Region

#Region "Property"

    ''' <summary>
    ''' Set by the caller before the form loads; in EDIT mode the Load handler disables the
    ''' back-office id control, so the record's user cannot be changed.
    ''' </summary>
    Public Property Mode() As UserBankDetails
        Get
            Return mstrMode
        End Get
        Set(ByVal Value As UserBankDetails)
            mstrMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Each member's value is a slot in the name and value arrays built in btnSave_Click, so Id is
    ''' slot 0 and ROWSTATE is slot 6; Size equals the number of members before it.
    ''' </summary>
    Public Enum UserBankDetails
        Id
        BackOfficeId
        Status
        Account
        BankId
        BranchName
        ROWSTATE
        Size
    End Enum

    Private mstrMode As UserBankStatus

#End Region
    Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmAddEditUserBankDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strServletParamNames(1) As String
        Dim strServletParamValues(1) As String

        Dim strData As String = Nothing

        AcceptButton = Me.btnSave

        ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails

        ' Populate the status combobox with the constants
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Active)
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_InActive)
        cboAccountStatus.Items.Add(Constants.General.USER_BANKDETAILS_STATUS_Suspended)

        If mstrMode = UserBankStatus.EDIT Then
            ctlBackOfficeId.Enabled = False
        Else
            ctlBackOfficeId.Enabled = True
        End If

        ' Getting all the Banks defined in the DB and loading the combobox

        Try
            ' Both parameter arrays hold two empty entries. In the reply, row 0 carries the status
            ' flag, and its field 2 gives the number of bank rows that follow.
            strData = GetDataFromServer("ListBanks", strServletParamNames, strServletParamValues, False, Nothing, False, "")

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try

        mobjRecordHelper = New RecordSplitter.RecordHelper(strData)

        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            ' The blank first entry gives a "no bank" choice that Save rejects and that Cancel
            ' resets to.
            cboBankName.Items.Add("")

            ' Rows 1 to that count hold the bank id in field 0 and the bank name in field 1. Names
            ' that differ only in case or surrounding spaces share a key, so "Hdfc " arriving
            ' after "HDFC" is skipped and the first id is kept.
            For i As Integer = 1 To mobjRecordHelper.getField(0, 2)
                If Not mobjBanks.Contains(mobjRecordHelper.getField(i, 1).Trim.ToUpper) Then
                    mobjBanks.Add(mobjRecordHelper.getField(i, 1).Trim.ToUpper, mobjRecordHelper.getField(i, 0))
                    cboBankName.Items.Add(mobjRecordHelper.getField(i, 1))
                End If
            Next

        Else
            Logger.WriteLog("Error while fetching BankValues from ListBank Servlet . ")
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strFieldNames(9) As String
        Dim strFieldValues(9) As String
        Dim strData As String

        ' Validation 
        If ctlBackOfficeId.SubUserBackOfficeId.Trim.Length = 0 Then
            MyMessage.Show("Please enter a User", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Account No. is mandatory
        If txtAccountName.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter an AccountNo for the user. ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' Bankname is mandatory
        If cboBankName.SelectedItem Is Nothing OrElse cboBankName.SelectedItem.ToString.Trim.Length = 0 Then
            MyMessage.Show("Please select a Bank ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If cboAccountStatus.SelectedItem Is Nothing Then
            MyMessage.Show("Please select an Account Status ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If txtBranchName.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter a Branch Name for the Bank Specified.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If Not IsNumeric(txtAccountName.Text.Trim) Then
            If txtAccountName.Text.Trim.Length > 0 Then
                MyMessage.Show("Please enter a numeric AccountNo for the user.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            End If
        End If

        ' Configure the field values and names for the update
        strFieldNames(UserBankDetails.Id) = "UBId"
        strFieldNames(UserBankDetails.BackOfficeId) = "USBackOfficeId"
        strFieldNames(UserBankDetails.Status) = "UBStatus"
        strFieldNames(UserBankDetails.Account) = "UBFIELD4"
        strFieldNames(UserBankDetails.BankId) = "UBBnkId"
        strFieldNames(UserBankDetails.BranchName) = "UBFIELD3"
        strFieldNames(UserBankDetails.ROWSTATE) = "UBROWSTATE"

        ' Empty when adding, because only PopulateControls sets it.
        strFieldValues(UserBankDetails.Id) = mstrId
        strFieldValues(UserBankDetails.BackOfficeId) = ctlBackOfficeId.SubUserBackOfficeId

        ' All the values Are trimmed , converted into uppercase and stored in the database .On displaying the screen  we normalize the values .
        If cboAccountStatus.SelectedItem.Trim.ToUpper = Constants.General.USER_BANKDETAILS_STATUS_Active.ToUpper Then
            strFieldValues(UserBankDetails.Status) = 1
        ElseIf cboAccountStatus.SelectedItem.Trim.ToUpper = Constants.General.USER_BANKDETAILS_STATUS_InActive.ToUpper Then
            strFieldValues(UserBankDetails.Status) = 2
        Else
            strFieldValues(UserBankDetails.Status) = 3
        End If

        strFieldValues(UserBankDetails.Account) = txtAccountName.Text.Trim.ToUpper
        ' Uses the same trimmed, upper-cased key built in Load, so " hdfc" finds the id stored for
        ' "HDFC". The blank entry never reaches this line because the bank check above rejects it.
        strFieldValues(UserBankDetails.BankId) = mobjBanks.Item(cboBankName.SelectedItem.Trim.ToUpper)
        strFieldValues(UserBankDetails.BranchName) = txtBranchName.Text.Trim.ToUpper
        strFieldValues(UserBankDetails.ROWSTATE) = mstrRowState

        Try
            ' The same request is sent for adding and for editing; only the Id and row-state
            ' values differ between the two cases.
            strData = GetDataFromServer("EditUserBank", strFieldNames, strFieldValues, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(strData)

            ' Both branches show the message from field 1 of row 0 of the reply.
            If Not mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            ' A failed request is logged and shown, and the form stays open.
            Logger.WriteLog(" Error while saving UserBankDetails " & ex.Message)
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End Try

        ' The form closes after every save attempt that got a reply, whether it succeeded or not.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtAccountName.Text = ""
        txtBranchName.Text = ""
        ctlBackOfficeId.SetTxtBackOfficeId = ""
        ' Index 0 is the first status constant and, in the bank list, the blank entry added in
        ' Load.
        cboAccountStatus.SelectedIndex = 0
        cboBankName.SelectedIndex = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' The status and bank lists are filled in the Load handler, so the selections made here only
    ''' take effect once those lists hold their items. FindStringExact ignores case and returns -1
    ''' when nothing matches, which clears the status so that Save asks for one. The bank is matched
    ''' by exact string equality.
    ''' </summary>
    Public Sub PopulateControls(ByVal pstrAccountName As String, ByVal pstrBranchName As String, ByVal pstrBackOfficeId As String, ByVal pstrAccountStatus As String, ByVal pstrBankName As String, ByVal pstrRowState As String, ByVal pstrId As String)
        txtAccountName.Text = pstrAccountName
        txtBranchName.Text = pstrBranchName
        ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
        mstrRowState = pstrRowState
        mstrId = pstrId
        cboAccountStatus.SelectedIndex = cboAccountStatus.FindStringExact(pstrAccountStatus.Trim)
        cboBankName.SelectedItem = pstrBankName
    End Sub

    Private Sub txtAccountName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountName.KeyPress
        ' Only Enter (13), Backspace (8) and characters that IsNumeric accepts get through; every
        ' other key is swallowed by setting Handled. Pasted text is not filtered here, so Save
        ' repeats the numeric check.
        If (Asc(e.KeyChar) = 13) OrElse (Asc(e.KeyChar) = 8) OrElse (IsNumeric(e.KeyChar)) Then
        Else
            e.Handled = True
        End If
    End Sub

End Class
