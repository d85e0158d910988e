' Lets an operator pick an employee, look up users and sub-users linked to that employee on the
' server, and stage users to add and sub-users to remove before sending both batches on save. Each
' search calls modMDI.GetDataFromServer, splices a column header into the reply and hands it to
' FillListBox, which turns each data row into an EmployeeItem. The four move buttons shuttle items
' between paired list boxes and ask CheckDuplicateSubUsers about the target first; it answers
' through the shared field mblnRemoveDuplicate. The employee selected in lstEmployees is read when
' searching and saving, so it must be chosen first, and saving empties both staging lists whatever
' the server answers.
Imports Constants
Imports Constants.UserBean
Imports GuiSplitGrid
Imports Components.ColumnInfo
Imports ProxyLayer
Imports System.Drawing.Color
Imports ProxyLayer.Constants
Imports GUI.modMDI
Imports CommonDialog.MyMessage
Imports CommonDialog
Imports Utilities.EmpByOrgEntityHelper
Imports RecordSplitter

Partial Public Class frmEmployeeUsers

    ''' <summary>
    ''' Holds the USId of the employee selected when the sub-user search last ran; it is sent as the
    ''' employee parameter of that search.
    ''' </summary>
    Dim mlngUserId As Long
    ''' <summary>
    ''' Scratch copies of one item's fields, filled by the move handlers while they rebuild an item
    ''' in the other list box; they carry nothing between clicks that is read later.
    ''' </summary>
    Dim mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId As String
    ''' <summary>
    ''' Output of CheckDuplicateSubUsers: True when the id it was given already sits in the list box
    ''' it scanned. Callers must read it right after the call, because the next call resets it.
    ''' </summary>
    Dim mblnRemoveDuplicate As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Searches users whose chosen field matches txtUser, scoped to the selected employee, and
    ''' fills lstUsers. The text may be empty, and with no employee selected lngUSId stays 0, so "0"
    ''' is sent as the employee id.
    ''' </summary>
    Private Sub btnUserFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserFind.Click
        Dim parrValues(4), parrParams(4) As String
        Dim mUserName As String = Nothing
        Dim lngUSId As Long
        Dim objRecordHelper As RecordSplitter.RecordHelper


        ' One of the four search-field options must be checked; it decides which field name goes
        ' into parameter slot 0.
        If Not rbUserFirstName.Checked And Not rbUserLoginID.Checked And Not rbUserBackOfficeId.Checked And Not rbUserOwnerId.Checked Then
            MyMessage.Show("Please Select an Option", Me.Text, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        If lstEmployees.SelectedItems.Count > 0 Then
            Dim objEmp As EmployeeItem
            objEmp = CType(lstEmployees.SelectedItems(0), EmployeeItem)
            lngUSId = CLng(objEmp.USId)
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Slot 0 pairs the chosen field name with the search text in parrValues(0); the If lines
        ' run in order, so if more than one option were checked, the last one tested would win.
        If rbUserFirstName.Checked Then parrParams(0) = Constants.UserBean.f_FirstName
        If rbUserLoginID.Checked Then parrParams(0) = Constants.UserBean.f_LoginId
        If rbUserBackOfficeId.Checked Then parrParams(0) = Constants.UserBean.f_BackOfficeId
        If rbUserOwnerId.Checked Then parrParams(0) = Constants.UserBean.f_OwnerId

        parrValues(0) = txtUser.Text
        parrParams(1) = Constants.UserBean.f_Type
        ' The type value is "1" here, while the employee and sub-user searches send "2".
        parrValues(1) = "1"
        parrParams(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        ' Sent as text, so the default 0 becomes "0" when no employee is selected.
        parrValues(2) = CStr(lngUSId)
        Me.Cursor = Cursors.Default
        Try
            ' Only the server call is inside the Try. Parsing the reply below runs outside it, so
            ' an error there is not routed to ExceptionHandler.
            mUserName = modMDI.GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEES, parrParams, parrValues, False)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnFindUser_Click", ex)
            Exit Sub
        Finally
        End Try
        Me.Cursor = Cursors.Default
        objRecordHelper = New RecordSplitter.RecordHelper(mUserName)
        ' Field 2 of the first record of the reply is compared with zero. Greater than zero means
        ' rows came back, and anything else shows "Record not found" and empties lstUsers.
        If objRecordHelper.getField(0, 2) > 0 Then
            Dim lstrData As String
            ' Inserts a column list after the first segment of the reply. Everything before the
            ' first "~" is kept, the header text is added, and the reply continues from that "~".
            ' For example "A~B" becomes
            ' "A~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId~B". This gives
            ' FillListBox column names for its getFieldByName lookups.
            lstrData = mUserName.Substring(0, mUserName.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" & mUserName.Substring(mUserName.IndexOf("~"))
            objRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            FillListBox(objRecordHelper, lstUsers)
        Else
            CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            lstUsers.Items.Clear()
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Searches employees by first name, login id or back-office id and fills lstEmployees, which
    ''' the sub-user search, the user search and save all read their employee from.
    ''' </summary>
    Private Sub btnEmployeeFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmployeeFind.Click
        Dim parrValues(6), parrParams(6) As String
        Dim mEmpDetails As String = Nothing
        Dim objRecordHelper As RecordSplitter.RecordHelper

        ' Empty search text is refused here, unlike the user and sub-user searches, which send
        ' whatever txtEmployee-style box holds.
        If txtEmployee.Text = "" Then
            CommonDialog.MyMessage.Show("Please enter the data", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        If Not rbEmployeeFirstName.Checked And Not rbEmployeeBackOfficeID.Checked And Not rbEmployeeLoginId.Checked Then
            CommonDialog.MyMessage.Show("Please select an Option", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' All three field parameters are always sent. Only the one matching the checked option
        ' carries the text, and the other two carry empty strings.
        parrParams(0) = UserBean.f_FirstName
        If rbEmployeeFirstName.Checked Then parrValues(0) = txtEmployee.Text Else parrValues(0) = ""
        parrParams(1) = UserBean.f_LoginId
        If rbEmployeeLoginId.Checked Then parrValues(1) = txtEmployee.Text Else parrValues(1) = ""
        parrParams(2) = UserBean.f_BackOfficeId
        If rbEmployeeBackOfficeID.Checked Then parrValues(2) = txtEmployee.Text Else parrValues(2) = ""
        parrParams(3) = UserBean.f_Type
        ' Type "2" here, the same as the sub-user search and unlike the user search's "1".
        parrValues(3) = "2"

        Try
            mEmpDetails = modMDI.GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEES, parrParams, parrValues, False)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnEmployeeFind_Click", ex)
            Exit Sub
        Finally
        End Try
        objRecordHelper = New RecordSplitter.RecordHelper(mEmpDetails)
        If objRecordHelper.getField(0, 2) > 0 Then

            Dim lstrData As String
            ' Same header splice as the user search, so FillListBox can find the same five columns
            ' by name.
            lstrData = mEmpDetails.Substring(0, mEmpDetails.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" & mEmpDetails.Substring(mEmpDetails.IndexOf("~"))
            objRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            FillListBox(objRecordHelper, lstEmployees)
        Else
            CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            lstEmployees.Items.Clear()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds a list box from a parsed reply. Rows before Constants.General.ROW_DATA_START are
    ''' skipped as non-data rows. Each later row up to numberOfRecords - 1 becomes one EmployeeItem
    ''' made of its id, first name, last name, login id and back-office id. When the record count is
    ''' not above the start index, the box is left empty after the Clear.
    ''' </summary>
    Private Sub FillListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstListBox As System.Windows.Forms.ListBox)
        Dim i As Integer
        Dim lstrEmpCode, lstrEmpFirstName, lstrEmpLastName, lstrLoginId, lstrBackOfficeId As String

        ' Layout is suspended while clearing and adding so the box does not redraw for every item.
        ' It is resumed at the end.
        pstListBox.SuspendLayout()
        pstListBox.Items.Clear()
        ' The box shows each EmployeeItem through its Text member rather than its ToString.
        pstListBox.DisplayMember = "Text"
        If pobjRecordHelper.numberOfRecords > Convert.ToInt16(Constants.General.ROW_DATA_START) Then
            For i = Convert.ToInt16(Constants.General.ROW_DATA_START) To pobjRecordHelper.numberOfRecords - 1
                lstrEmpCode = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_Id)
                lstrEmpFirstName = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_FirstName)
                lstrEmpLastName = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_LastName)
                lstrLoginId = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_LoginId)
                lstrBackOfficeId = pobjRecordHelper.getFieldByName(i, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(lstrEmpCode, lstrEmpFirstName, lstrEmpLastName, lstrLoginId, lstrBackOfficeId))
            Next
        End If
        pstListBox.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Lists the sub-users of the selected employee that match txtSubUser in the chosen field, and
    ''' fills lstSubUsers. The selected employee's USId is stored in mlngUserId before the call.
    ''' </summary>
    Private Sub btnSubUsersFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubUsersFind.Click
        Dim parrValues(5), parrParams(5) As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim lstrSubUsers As String

        ' An employee must be selected, so the check at the next If block always finds one.
        If lstEmployees.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select an Employee from the List of Employees", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        If Not rbSubUserLoginID.Checked And Not rbSubUserBackOfficeID.Checked And Not rbSubUserFirstName.Checked And Not rbSubUserOwnerId.Checked Then
            CommonDialog.MyMessage.Show("Please select an Option", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        If lstEmployees.SelectedItems.Count > 0 Then
            Dim objEmp As EmployeeItem
            objEmp = CType(lstEmployees.SelectedItems(0), EmployeeItem)
            mlngUserId = CLng(objEmp.USId)
        End If
        Me.Cursor = Cursors.WaitCursor
        If rbSubUserFirstName.Checked Then parrParams(0) = Constants.UserBean.f_FirstName
        If rbSubUserLoginID.Checked Then parrParams(0) = Constants.UserBean.f_LoginId
        If rbSubUserBackOfficeID.Checked Then parrParams(0) = Constants.UserBean.f_BackOfficeId
        If rbSubUserOwnerId.Checked Then parrParams(0) = Constants.UserBean.f_OwnerId
        parrValues(0) = txtSubUser.Text
        parrParams(1) = Constants.UserBean.f_Type
        parrValues(1) = "2"
        parrParams(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        parrValues(2) = CStr(mlngUserId)
        Try
            ' Here the call and the reply parsing share one Try, so a malformed reply is reported
            ' through ExceptionHandler instead of escaping the handler.
            lstrSubUsers = modMDI.GetDataFromServer(Constants.UserConstants.URL_LIST_EMPLOYEE_USER, parrParams, parrValues, False)
            objRecordHelper = New RecordSplitter.RecordHelper(lstrSubUsers)
            If objRecordHelper.getField(0, 2) > 0 Then
                Dim lstrData As String
                lstrData = lstrSubUsers.Substring(0, lstrSubUsers.IndexOf("~")) & "~5|~USID|USFirstName|USLastName|USLOGINID|USBackOfficeId" & lstrSubUsers.Substring(lstrSubUsers.IndexOf("~"))
                objRecordHelper = New RecordSplitter.RecordHelper(lstrData)
                FillListBox(objRecordHelper, lstSubUsers)
            Else
                CommonDialog.MyMessage.Show("Record not found", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                lstSubUsers.Items.Clear()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnSubUsersFind_Click", ex)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Moves the selected sub-users from lstSubUsers into lstRemoveSubUsers, the batch that save
    ''' sends for deletion.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lIndex As Integer
        Dim i As Integer = 0
        Try
            If lstSubUsers.SelectedItems.Count = 0 Then
                CommonDialog.MyMessage.Show("Please select an Employee from the List of Employees", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If

            lstRemoveSubUsers.DisplayMember = "Text"
            If lstSubUsers.SelectedItems.Count > 0 Then
                ' The bound is fixed when the loop starts. Each pass takes SelectedItems(0)
                ' because removing that item from lstSubUsers also drops it from the selection, so
                ' index 0 is always the next item not yet handled.
                For i = 0 To lstSubUsers.SelectedItems.Count - 1
                    Dim objEmp As EmployeeItem
                    objEmp = CType(lstSubUsers.SelectedItems(0), EmployeeItem)
                    lIndex = lstSubUsers.Items.IndexOf(objEmp)
                    mstrSubUserUSId = objEmp.USId
                    ' Stops the whole move at the first id already staged. Items moved in earlier
                    ' passes stay moved, and the rest of the selection stays where it was.
                    Call CheckDuplicateSubUsers(mstrSubUserUSId, lstRemoveSubUsers)
                    If mblnRemoveDuplicate Then
                        CommonDialog.MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        Exit Sub
                    End If
                    mstrSubUserFname = objEmp.FName
                    mstrSubUserLoginId = objEmp.LoginId
                    mstrSubUserBackOfficeId = objEmp.BackOfficeId
                    mstrSubUserLname = objEmp.LName
                    ' A new EmployeeItem is built from the copied fields and added to the target;
                    ' then the source item is removed by the index found before the copy.
                    lstRemoveSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    lstSubUsers.Items.RemoveAt(lIndex)
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "btnRemove_Click", ex)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Scans a list box for an item whose USId string equals pstrSubUserId. It reports through
    ''' mblnRemoveDuplicate instead of a return value and leaves the scan at the first match.
    ''' </summary>
    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As System.Windows.Forms.ListBox)
        Dim i As Integer = 0
        Dim mstrUSId As String
        ' Reset before scanning so a True left over from an earlier call cannot mark a new id as a
        ' duplicate; an empty list box leaves it False.
        mblnRemoveDuplicate = False
        Try
            If pstRemoveSubUsers.Items.Count > 0 Then
                For i = 0 To pstRemoveSubUsers.Items.Count - 1
                    Dim objEmp As EmployeeItem
                    objEmp = CType(pstRemoveSubUsers.Items(i), EmployeeItem)
                    mstrUSId = objEmp.USId
                    If pstrSubUserId = mstrUSId Then
                        mblnRemoveDuplicate = True
                        Exit Sub
                    End If
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ExceptionHandler(Me.Text, "CheckDuplicateSubUsers", ex)
        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns staged sub-users from lstRemoveSubUsers to lstSubUsers, with the same take-index-0
    ''' loop and stop-on-duplicate rule as btnRemove. This handler has no Try block.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim lIndex As Integer
        Dim i As Integer = 0
        If lstRemoveSubUsers.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select an Employee from the List of Employees", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        lstSubUsers.DisplayMember = "Text"
        If lstRemoveSubUsers.SelectedItems.Count > 0 Then
            For i = 0 To lstRemoveSubUsers.SelectedItems.Count - 1
                Dim objEmp As EmployeeItem
                objEmp = CType(lstRemoveSubUsers.SelectedItems(0), EmployeeItem)
                lIndex = lstRemoveSubUsers.Items.IndexOf(objEmp)
                mstrSubUserUSId = objEmp.USId
                Call CheckDuplicateSubUsers(mstrSubUserUSId, lstSubUsers)
                If mblnRemoveDuplicate Then
                    CommonDialog.MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If
                mstrSubUserFname = objEmp.FName
                mstrSubUserLoginId = objEmp.LoginId
                mstrSubUserBackOfficeId = objEmp.BackOfficeId
                mstrSubUserLname = objEmp.LName
                lstSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                lstRemoveSubUsers.Items.RemoveAt(lIndex)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected users from lstUsers into lstrAddUser, the batch that save sends for
    ''' adding. Duplicates are checked against lstrAddUser and stop the loop the same way as the
    ''' sub-user moves.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lIndex As Integer
        Dim i As Integer = 0
        Dim lstrFName, lstrLoginId, lstrBackOfficeId, lstrLName, lstrUSId As String
        If lstUsers.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select an User from the List of Users", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        lstrAddUser.DisplayMember = "Text"
        If lstUsers.SelectedItems.Count > 0 Then
            For i = 0 To lstUsers.SelectedItems.Count - 1
                Dim objEmp As EmployeeItem
                objEmp = CType(lstUsers.SelectedItems(0), EmployeeItem)
                lIndex = lstUsers.Items.IndexOf(objEmp)
                lstrUSId = objEmp.USId
                Call CheckDuplicateSubUsers(lstrUSId, lstrAddUser)
                If mblnRemoveDuplicate Then
                    CommonDialog.MyMessage.Show("Record already exists", Me.Text, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If
                ' Only the copy and move for one item is guarded; an error is reported and the
                ' loop goes on to the next selected item.
                Try
                    lstrFName = objEmp.FName
                    lstrLoginId = objEmp.LoginId
                    lstrBackOfficeId = objEmp.BackOfficeId
                    lstrLName = objEmp.LName
                    lstrAddUser.Items.Add(New EmployeeItem(lstrUSId, lstrFName, lstrLName, lstrLoginId, lstrBackOfficeId))
                    lstUsers.Items.RemoveAt(lIndex)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnAdd_Click", ex)
                End Try

                Me.Cursor = Cursors.Default
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns staged users from lstrAddUser to lstUsers. It refuses an id already present in
    ''' lstUsers and otherwise mirrors btnAdd.
    ''' </summary>
    Private Sub btnRemoveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim lIndex As Integer
        Dim i As Integer = 0
        If lstrAddUser.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select an User from the List of Users", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        lstUsers.DisplayMember = "Text"
        If lstrAddUser.SelectedItems.Count > 0 Then
            For i = 0 To lstrAddUser.SelectedItems.Count - 1
                Dim objEmp As EmployeeItem
                objEmp = CType(lstrAddUser.SelectedItems(0), EmployeeItem)
                lIndex = lstrAddUser.Items.IndexOf(objEmp)
                mstrSubUserUSId = objEmp.USId
                Call CheckDuplicateSubUsers(mstrSubUserUSId, lstUsers)
                If mblnRemoveDuplicate Then
                    CommonDialog.MyMessage.Show("Record already exists", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If
                Try
                    mstrSubUserFname = objEmp.FName
                    mstrSubUserLoginId = objEmp.LoginId
                    mstrSubUserBackOfficeId = objEmp.BackOfficeId
                    mstrSubUserLname = objEmp.LName
                    lstUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    lstrAddUser.Items.RemoveAt(lIndex)
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    ExceptionHandler(Me.Text, "btnRemoveUser_Click", ex)
                End Try

                Me.Cursor = Cursors.Default
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sends the staged additions and then the staged removals for the selected employee as two
    ''' separate requests to the same URL, told apart by the parameter name. The removal request is
    ''' sent even if the addition failed.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim parrValues(4), parrParams(4) As String
        Dim Arr As String()
        Dim lSubUserIds As String = Nothing, lSubUserId As String = Nothing, lEmployeeId As String = Nothing
        Dim mstrResult As String
        Dim intCount As Integer
        Dim objEmp As EmployeeItem
        Dim objSubUserItem As EmployeeItem

        If lstEmployees.SelectedItems.Count = 0 Then
            CommonDialog.MyMessage.Show("Please select an Employee from List of Employees", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        ' At least one staging list must hold items; either may be empty on its own, and its
        ' request is then skipped.
        If lstrAddUser.Items.Count = 0 And lstRemoveSubUsers.Items.Count = 0 Then
            CommonDialog.MyMessage.Show("Please Add List of SubUsers to be Added/Removed", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        If lstEmployees.SelectedItems.Count > 0 Then
            objEmp = CType(lstEmployees.SelectedItems(0), EmployeeItem)
            lEmployeeId = objEmp.USId
        End If
        If lstrAddUser.Items.Count > 0 Then
            For intCount = 0 To lstrAddUser.Items.Count - 1
                objSubUserItem = CType(lstrAddUser.Items(intCount), EmployeeItem)
                ' Each id is put in front of the growing list. Items A, B, C give "C,B,A,", so the
                ' ids go out in reverse list order with a trailing comma.
                lSubUserIds = objSubUserItem.USId & "," & lSubUserIds
            Next
            ' Drops that trailing comma, giving "C,B,A"; the list is known to be non-empty here,
            ' so the string has at least one id and a comma.
            lSubUserIds = lSubUserIds.Substring(0, lSubUserIds.Length - 1)
            parrParams(0) = Constants.UserConstants.PARAMEMPLOYEEADDUSERS
            parrValues(0) = lSubUserIds
            parrParams(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            parrValues(1) = lEmployeeId
            Try
                mstrResult = modMDI.GetDataFromServer(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, parrParams, parrValues, False)
                ' The reply is split on "|". A first part equal to SUCCESS_FLAG counts as success,
                ' and otherwise the second part is shown as the server's message.
                Arr = mstrResult.Split("|")
                If Arr(0) <> Constants.General.SUCCESS_FLAG Then
                    CommonDialog.MyMessage.Show(Arr(1).ToString, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                ElseIf Arr(0) = Constants.General.SUCCESS_FLAG Then
                    CommonDialog.MyMessage.Show("Records Added successfully", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                End If

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ExceptionHandler(Me.Text, "btnSave_Click", ex)
            End Try

            Me.Cursor = Cursors.Default
        End If

        If lstRemoveSubUsers.Items.Count > 0 Then
            For intCount = 0 To lstRemoveSubUsers.Items.Count - 1
                objSubUserItem = CType(lstRemoveSubUsers.Items(intCount), EmployeeItem)
                lSubUserId = objSubUserItem.USId & "," & lSubUserId
            Next
            ' Same reverse-order build and trailing-comma trim as for the additions, in its own
            ' variable so the two id lists never mix.
            lSubUserId = lSubUserId.Substring(0, lSubUserId.Length - 1)
            parrParams(0) = Constants.UserConstants.PARAMEMPLOYEEDELETEUSERS
            parrValues(0) = lSubUserId
            parrParams(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            parrValues(1) = lEmployeeId
            Try
                mstrResult = modMDI.GetDataFromServer(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, parrParams, parrValues, False)
                Arr = mstrResult.Split("|")
                If Arr(0) <> Constants.General.SUCCESS_FLAG Then
                    CommonDialog.MyMessage.Show(Arr(1).ToString, gstrMyTitle, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                ElseIf Arr(0) = Constants.General.SUCCESS_FLAG Then
                    CommonDialog.MyMessage.Show("Records Removed successfully", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ExceptionHandler(Me.Text, "btnSave_Click", ex)
            End Try
            Me.Cursor = Cursors.Default
        End If

        ' Both staging lists are emptied after either outcome, including a failed or thrown
        ' request. lstSubUsers and lstUsers are not reloaded here.
        lstRemoveSubUsers.Items.Clear()
        lstrAddUser.Items.Clear()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' While the employee text box has focus, Enter runs the employee search.
    ''' </summary>
    Private Sub txtEmployee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmployee.GotFocus
        Me.AcceptButton = btnEmployeeFind
    End Sub

    ''' <summary>
    ''' While the sub-user text box has focus, Enter runs the sub-user search.
    ''' </summary>
    Private Sub txtSubUser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubUser.GotFocus
        Me.AcceptButton = btnSubUsersFind
    End Sub

    ''' <summary>
    ''' While the user text box has focus, Enter runs the user search.
    ''' </summary>
    Private Sub txtUser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.GotFocus
        Me.AcceptButton = btnUserFind
    End Sub

End Class
