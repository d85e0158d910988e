' Lets a user pick a group and manage which users belong to it, using list boxes that stage
' changes before anything is sent to the server. Searches and saves go through GetDataFromServer
' with parallel field and value arrays, and each reply is wrapped in a RecordHelper whose record
' 0, field 0 must equal the success flag. FillListBox turns a reply into Groups or EmployeeItem
' entries. The move buttons shift EmployeeItem entries between paired lists: found users into the
' add list, and group members into the remove list. Each move first calls CheckDuplicateSubUsers,
' which reports its answer through a shared field. btnSave then sends both staged lists in one
' SaveGroupUsers request.
#Region " Imports  "

Imports CommonDialog
Imports GUI
Imports RecordSplitter
Imports Utilities

#End Region

Public Class frmGroupUsers
    Inherits cmpForm

    ''' <summary>
    ''' Holds the reply from the most recent group search, group add or save, and is replaced by
    ''' each of those requests.
    ''' </summary>
    Dim mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Id of the group selected when a user search last ran; it is sent as the GRID value and is
    ''' refreshed from lstGroups on every search.
    ''' </summary>
    Private mlngGroupId As Long
    ''' <summary>
    ''' Scratch fields that carry one user's details while the move handlers rebuild an EmployeeItem
    ''' in the target list; they hold no state between clicks that any other code reads.
    ''' </summary>
    Private mstrSubUserUSId As String
    Private mstrSubUserFname As String
    Private mstrSubUserLname As String
    Private mstrSubUserLoginId As String
    Private mstrSubUserBackOfficeId As String
    ''' <summary>
    ''' Output of CheckDuplicateSubUsers, which resets it on every call, so callers must read it
    ''' immediately after calling and before any other check runs.
    ''' </summary>
    Private mblnRemoveDuplicate As Boolean

#Region "New   "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "MyEvent   "

    ''' <summary>
    ''' Runs a ListGroups request filtered by the typed group name and loads the matches into
    ''' lstGroups as Groups items.
    ''' </summary>
    Private Sub btnGroupFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroupFind.Click

        Dim lstrFields(2) As String
        Dim lstrValues(2) As String

        Cursor = Cursors.WaitCursor
        ' Only slot 0 of the three-element arrays is filled; the remaining slots stay Nothing.
        lstrFields(0) = "GRNAME"
        lstrValues(0) = txtGroup.Text
        Dim strServData As String = GetDataFromServer("ListGroups", _
                                                       lstrFields, _
                                                       lstrValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordHelper(strServData)
        ' Any reply whose first field is not the success flag is reported as no match, whatever
        ' the server actually returned.
        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            FillListBox(mobjRecordHelper, lstGroups, True)
        Else
            MyMessage.Show("Record not found", gstrMyTitle, Text, CustomDialogIcons.Error)
            ' Clears the old results so a failed search does not leave groups from an earlier
            ' search selectable.
            lstGroups.Items.Clear()
        End If
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends an AddGroup request with the typed name; it is meant for create mode, where the
    ''' placeholder text marks an empty box.
    ''' </summary>
    Private Sub btnSaveNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNewGroup.Click
        Dim lstrFields(2) As String
        Dim lstrValues(2) As String

        ' Rejects both an empty box and the placeholder text, so the literal "Enter New Group" can
        ' never be saved as a group name.
        If txtGroup.Text = "" OrElse txtGroup.Text = "Enter New Group" Then
            MyMessage.Show("Please enter the data", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        lstrFields(0) = "GRNAME"
        lstrValues(0) = txtGroup.Text

        Dim strServData As String = GetDataFromServer("AddGroup", _
                                                      lstrFields, _
                                                      lstrValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(strServData)
        If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MyMessage.Show("Group Successfully Added.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            ' Putting the placeholder back leaves the box ready for the next name, and the check
            ' above keeps it from being resubmitted.
            txtGroup.Text = "Enter New Group"
        Else
            ' On failure, field 1 of record 0 is shown as the message, so the server's own error
            ' text reaches the user.
            MyMessage.Show(mobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Commits the staged changes for the selected group in one SaveGroupUsers request: GRID in
    ''' slot 0, comma-joined add ids in slot 1 and remove ids in slot 2. A slot whose list is empty
    ''' stays Nothing.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'The assignment is done by getdataServer and return flag and message.
        Dim lintCount As Integer
        Dim lobjGroup As Groups
        Dim lobjEmployeeItem As EmployeeItem
        Dim lstrFields(5) As String
        Dim lstrValues(5) As String
        Dim lstrFinalAdd As String = Nothing
        Dim lstrFinalRemove As String = Nothing
        Dim lstrOwnerId As String = Nothing
        Dim lobjEx As Exception
        Dim lintOCXCount As Integer

        ' A group must be selected, and at least one of the two staging lists must be non-empty,
        ' before anything is sent.
        If lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a Group from the List of Groups ", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        If lstrAddUser.Items.Count = 0 AndAlso lstRemoveSubUsers.Items.Count = 0 Then
            MyMessage.Show("Please Add List of Users to be Added/Removed", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If

        'Reading the record
        If lstGroups.SelectedItems.Count > 0 Then
            lobjGroup = lstGroups.SelectedItems(0)
            lstrOwnerId = lobjGroup.Id

        End If

        ' The group's Id supplies the GRID value, the same key the search handlers send.
        lstrFields(0) = "GRID"
        lstrValues(0) = lstrOwnerId
        'Seting the selected item as add users

        If lstrAddUser.Items.Count > 0 Then
            ' Each id is prepended with a trailing comma, so the ids end up in reverse list order.
            ' For example, ids 7 then 9 give "7," and then "9,7,", and the Substring call below
            ' trims this to "9,7".
            For lintOCXCount = 0 To lstrAddUser.Items.Count - 1
                lobjEmployeeItem = CType(lstrAddUser.Items(lintOCXCount), EmployeeItem)
                lstrFinalAdd = lobjEmployeeItem.USId & "," & lstrFinalAdd
            Next
            ' Drops the single trailing comma left by the loop; this is only reached when the list
            ' has at least one item, so the string is never Nothing here.
            lstrFinalAdd = lstrFinalAdd.Substring(0, lstrFinalAdd.Length - 1)
            lstrFields(1) = "AddGroupUSIds"
            lstrValues(1) = lstrFinalAdd
        End If

        If lstRemoveSubUsers.Items.Count > 0 Then 'SubRemoveUsers
            For lintCount = 0 To lstRemoveSubUsers.Items.Count - 1
                lobjEmployeeItem = CType(lstRemoveSubUsers.Items(lintCount), EmployeeItem)
                lstrFinalRemove = lobjEmployeeItem.USId & "," & lstrFinalRemove
            Next
            ' Same reverse-order join and trailing-comma trim as the add list.
            lstrFinalRemove = lstrFinalRemove.Substring(0, lstrFinalRemove.Length - 1)
            lstrFields(2) = "RemoveGroupUSIds"
            lstrValues(2) = lstrFinalRemove
        End If

        Try
            Dim strServData As String = GetDataFromServer("SaveGroupUsers", _
                                                          lstrFields, _
                                                          lstrValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordHelper(strServData)

            ' Only the flag is checked on this reply; the server's message text in field 1 is not
            ' shown.
            If mobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show("Successfully Saved", gstrMyTitle, Text, CustomDialogIcons.Information)
                ' Both staging lists are emptied only on success, so after a failure the user can
                ' retry with the same selections.
                lstRemoveSubUsers.Items.Clear()
                lstrAddUser.Items.Clear()
            Else
                MyMessage.Show("There was some error while Saving the Record .", gstrMyTitle, Text, CustomDialogIcons.Error)
            End If
        Catch lobjEx
            Cursor = Cursors.Default
            ' Request errors reach ExceptionHandler, and the staging lists are left as they were.
            ExceptionHandler(Text, "btnSave_Click", lobjEx)
        End Try

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists users who already belong to the selected group into lstSubUsers. It sends the same
    ''' ListGroupUsers request as btnUserFind, but with SearchUnassignedUsers set to "N".
    ''' </summary>
    Private Sub btnSubUsersFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubUsersFind.Click
        Dim lobjGroup As Groups
        Const mintSHOWFIVE As Integer = 5 'Number of fields we want to show in our data grid
        Dim lstrFields(mintSHOWFIVE - 1) As String 'Variable declear the fields to be searched.
        Dim lstrValues(mintSHOWFIVE - 1) As String 'Variable declear the values to be searched.
        Dim lstrServData As String

        If lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a Group from the List of Groups", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        lobjGroup = lstGroups.SelectedItems(0)
        mlngGroupId = lobjGroup.Id
        Cursor = Cursors.WaitCursor
        ' The filter is added only when text is typed. Otherwise slot 0 stays Nothing and only the
        ' group and flag are sent, listing every member.
        If txtSubUser.Text.Trim.Length > 0 Then
            If rbSubUserFirstName.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_FirstName
            End If
            If rbSubUserLoginID.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_LoginId
            End If
            If rbSubUserBackOfficeID.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_BackOfficeId
            End If
            If rbSubUserOwnerId.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_OwnerId
            End If
            lstrValues(0) = txtSubUser.Text
        End If
        ' Slot order differs from btnUserFind (GRID here is slot 1, the flag slot 2); the pairs
        ' are matched by name, so only the field and value at the same index must line up.
        lstrFields(1) = "GRID"
        lstrValues(1) = mlngGroupId
        lstrFields(2) = "SearchUnassignedUsers"
        lstrValues(2) = "N"
        lstrServData = GetDataFromServer("ListGroupUsers", lstrFields, lstrValues, False, Nothing, False, "")
        Dim lobjDataHelper As New RecordHelper(lstrServData)
        If lobjDataHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            ' On a non-success reply lstSubUsers keeps its previous contents, because nothing is
            ' cleared here.
            FillListBox(lobjDataHelper, lstSubUsers, False)
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Moves the selected group members from lstSubUsers into lstRemoveSubUsers, staging them for
    ''' removal when btnSave runs.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        'EmployeeItem is a class.
        Dim lintCount As Integer
        Dim lintValue As Integer = 0
        Dim lobjEmployeeItem As EmployeeItem
        Try
            If lstSubUsers.SelectedItems.Count = 0 Then
                MyMessage.Show("Please select an Group from the List of Groups ", gstrMyTitle, Text, CustomDialogIcons.Information)
                Exit Sub
            End If

            lstRemoveSubUsers.DisplayMember = "Text"

            If lstSubUsers.SelectedItems.Count > 0 Then

                ' The selection is copied first, because removing an item from Items also changes
                ' SelectedItems, and iterating the live collection would skip or break.
                Dim lobjSelectedItems As New ArrayList(lstSubUsers.SelectedItems)
                For lintValue = 0 To lobjSelectedItems.Count - 1
                    lobjEmployeeItem = CType(lobjSelectedItems(lintValue), EmployeeItem)
                    ' The position is looked up again on each pass, because earlier removals in
                    ' this loop shift the indexes.
                    lintCount = lstSubUsers.Items.IndexOf(lobjEmployeeItem)
                    mstrSubUserUSId = lobjEmployeeItem.USId
                    ' Stops the whole move at the first user already staged. Users moved earlier
                    ' in the same loop stay moved.
                    CheckDuplicateSubUsers(mstrSubUserUSId, lstRemoveSubUsers)
                    If mblnRemoveDuplicate = True Then
                        MyMessage.Show("Record already exists", gstrMyTitle, Text, CustomDialogIcons.Information)
                        Exit Sub
                    End If
                    'gets the user id.
                    mstrSubUserFname = lobjEmployeeItem.FName 'gets the first name
                    mstrSubUserLoginId = lobjEmployeeItem.LoginId 'gets the login id
                    mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                    ''lobjEmployeeItem.Text contains Fname and lname.
                    mstrSubUserLname = lobjEmployeeItem.LName
                    ' A new EmployeeItem is built from the selected item's five fields rather than
                    ' adding the same item to the target list.
                    lstRemoveSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    lstSubUsers.Items.RemoveAt(lintCount)
                Next
            End If


        Catch lobjEx As Exception
            Cursor = Cursors.Default
            ExceptionHandler(Text, "btnRemove_Click", lobjEx)
        End Try

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reverse of btnRemove: moves selected users from lstRemoveSubUsers back into lstSubUsers,
    ''' un-staging their removal.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim lintCount As Integer
        Dim lintValue As Integer = 0
        Dim lobjEmployeeItem As EmployeeItem

        If lstRemoveSubUsers.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select an Groups from the List of Groups", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        lstSubUsers.DisplayMember = "Text"
        If lstRemoveSubUsers.SelectedItems.Count > 0 Then

            Dim lobjSelectedItems As New ArrayList(lstRemoveSubUsers.SelectedItems)
            For lintValue = 0 To lobjSelectedItems.Count - 1
                lobjEmployeeItem = CType(lobjSelectedItems(lintValue), EmployeeItem)
                lintCount = lstRemoveSubUsers.Items.IndexOf(lobjEmployeeItem)
                mstrSubUserUSId = lobjEmployeeItem.USId 'gets the user id.
                ' The duplicate check runs against lstSubUsers, the list the items are going back
                ' to, with the same stop at the first duplicate.
                CheckDuplicateSubUsers(mstrSubUserUSId, lstSubUsers)
                If mblnRemoveDuplicate = True Then
                    MyMessage.Show("Record already exists", gstrMyTitle, Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                mstrSubUserFname = lobjEmployeeItem.FName 'gets the first name
                mstrSubUserLoginId = lobjEmployeeItem.LoginId 'gets the login id
                mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                ''lobjEmployeeItem.Text contains Fname and lname.
                mstrSubUserLname = lobjEmployeeItem.LName
                lstSubUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                lstRemoveSubUsers.Items.RemoveAt(lintCount)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Searches users for the selected group with SearchUnassignedUsers set to "Y" and loads them
    ''' into lstUsers, the source for the add list.
    ''' </summary>
    Private Sub btnUserFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserFind.Click
        Dim lobjGroup As Groups
        Dim lobjRecordHelper As RecordHelper
        Const mintSHOWFIVE As Integer = 5 'Number of fields we want to show in our data grid
        Dim lstrFields(mintSHOWFIVE) As String 'Variable declear the fields to be searched.
        Dim lstrValues(mintSHOWFIVE) As String 'Variable declear the values to be searched.
        Dim lstrServData As String = Nothing
        Dim lstrResponse As String = Nothing
        Dim lobjEmployeeItem As EmployeeItem = Nothing
        ' Unlike the member search, one search option must be chosen even when the text box is
        ' empty.
        If rbUserFirstName.Checked = False And rbUserLoginID.Checked = False And rbUserBackOfficeId.Checked = False And rbUserOwnerId.Checked = False Then
            MyMessage.Show("Please Select an Option", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        If lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select an Group from the List of Groups", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        End If
        'gets the selected groups
        lobjGroup = lstGroups.SelectedItems(0)
        mlngGroupId = lobjGroup.Id
        Cursor = Cursors.WaitCursor
        ' The checked option only decides which UserBean field name goes into slot 0; an empty box
        ' sends no filter at all.
        If txtUser.Text.Trim.Length > 0 Then
            If rbUserFirstName.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_FirstName
            End If
            If rbUserLoginID.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_LoginId
            End If
            If rbUserBackOfficeId.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_BackOfficeId
            End If
            If rbUserOwnerId.Checked = True Then
                lstrFields(0) = Constants.UserBean.f_OwnerId
            End If
            lstrValues(0) = txtUser.Text
        End If
        ' The "Y" flag is what separates this request from the member search, which sends the same
        ' request with "N".
        lstrFields(1) = "SearchUnassignedUsers"
        lstrValues(1) = "Y"
        lstrFields(2) = "GRID"
        lstrValues(2) = mlngGroupId
        Cursor = Cursors.Default
        Try
            lstrResponse = GetDataFromServer("ListGroupUsers", _
                                             lstrFields, _
                                             lstrValues, False, Nothing, False, "")
        Catch lobjEx As Exception
            Cursor = Cursors.Default
            ExceptionHandler(Text, "btnFindUser_Click", lobjEx)
        End Try
        Cursor = Cursors.Default
        lobjRecordHelper = New RecordHelper(lstrResponse)
        ' A failed or empty search clears lstUsers, so stale candidates cannot be added.
        If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

            FillListBox(lobjRecordHelper, lstUsers, False)
        Else
            MyMessage.Show("Record not found", gstrMyTitle, Text, CustomDialogIcons.Error)
            lstUsers.Items.Clear()
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Double-clicking a group runs the member search for it, the same as pressing btnSubUsersFind.
    ''' </summary>
    Private Sub lstGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGroups.DoubleClick
        If lstGroups.SelectedItems.Count > 0 Then
            btnSubUsersFind.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a found user stages it for adding through btnAdd.
    ''' </summary>
    Private Sub lstUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUsers.DoubleClick
        If lstUsers.SelectedItems.Count > 0 Then
            btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected users from lstUsers into lstrAddUser, staging them to be added to the
    ''' group when btnSave runs.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lintCount As Integer
        Dim lintValue As Integer = 0
        Dim lobjEmployeeItem As EmployeeItem
        Dim lstrBackOfficeId As String
        Dim lstrFname As String
        Dim lstrLname As String
        Dim lstrLoginId As String
        Dim lstrUSId As String
        Dim lobjException As Exception
        If lstUsers.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a User from the List of Users", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            lstrAddUser.DisplayMember = "Text"
        End If

        If lstUsers.SelectedItems.Count > 0 Then

            Dim lobjSelectedItems As New ArrayList(lstUsers.SelectedItems)
            For lintValue = 0 To lobjSelectedItems.Count - 1
                lobjEmployeeItem = CType(lobjSelectedItems(lintValue), EmployeeItem)
                lintCount = lstUsers.Items.IndexOf(lobjEmployeeItem)
                lstrUSId = lobjEmployeeItem.USId
                ' Checks the add list, so the same USId cannot be staged twice; the first
                ' duplicate ends the loop, as in the other move handlers.
                CheckDuplicateSubUsers(lstrUSId, lstrAddUser)
                If mblnRemoveDuplicate = True Then
                    MyMessage.Show("Record already exists", gstrMyTitle, Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                Try
                    lstrFname = lobjEmployeeItem.FName
                    lstrLoginId = lobjEmployeeItem.LoginId
                    lstrBackOfficeId = lobjEmployeeItem.BackOfficeId
                    lstrLname = lobjEmployeeItem.LName
                    lstrAddUser.Items.Add(New EmployeeItem(lstrUSId, lstrFname, lstrLname, lstrLoginId, lstrBackOfficeId))
                    ' The source entry is removed only after the copy has been added, so a failure
                    ' inside this Try leaves the user in lstUsers.
                    lstUsers.Items.RemoveAt(lintCount)
                Catch lobjException
                    Cursor = Cursors.Default
                    ExceptionHandler(Text, "btnAdd_Click", lobjException)
                End Try

                Cursor = Cursors.Default
            Next

        End If

    End Sub

    ''' <summary>
    ''' Reverse of btnAdd: returns the selected staged users from lstrAddUser to lstUsers, with the
    ''' same per-item copy, duplicate check and index lookup.
    ''' </summary>
    Private Sub btnRemoveUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim lintCount As Integer
        Dim lintValue As Integer = 0
        Dim lobjEmployeeItem As EmployeeItem
        Dim lobjException As Exception
        If lstrAddUser.SelectedItems.Count = 0 Then
            MyMessage.Show("Please select a User from the List of Users", gstrMyTitle, Text, CustomDialogIcons.Information)
            Exit Sub
        Else
            lstUsers.DisplayMember = "Text"
        End If


        If lstrAddUser.SelectedItems.Count > 0 Then

            Dim lobjSelectedItems As New ArrayList(lstrAddUser.SelectedItems)
            For lintValue = 0 To lobjSelectedItems.Count - 1
                lobjEmployeeItem = CType(lobjSelectedItems(lintValue), EmployeeItem)
                lintCount = lstrAddUser.Items.IndexOf(lobjEmployeeItem)
                mstrSubUserUSId = lobjEmployeeItem.USId
                CheckDuplicateSubUsers(mstrSubUserUSId, lstUsers)
                If mblnRemoveDuplicate = True Then
                    MyMessage.Show("Record already exists", gstrMyTitle, Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
                Try
                    mstrSubUserFname = lobjEmployeeItem.FName
                    mstrSubUserLoginId = lobjEmployeeItem.LoginId
                    mstrSubUserBackOfficeId = lobjEmployeeItem.BackOfficeId
                    mstrSubUserLname = lobjEmployeeItem.LName
                    lstUsers.Items.Add(New EmployeeItem(mstrSubUserUSId, mstrSubUserFname, mstrSubUserLname, mstrSubUserLoginId, mstrSubUserBackOfficeId))
                    lstrAddUser.Items.RemoveAt(lintCount)
                Catch lobjException
                    Cursor = Cursors.Default
                    ExceptionHandler(Text, "btnRemoveUser_Click", lobjException)
                End Try

                Cursor = Cursors.Default
            Next

        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Rebuilds a list box from a reply. It clears the list first, then reads records from index 3
    ''' to the end. Groups come from field positions 0 (id) and 1 (name), and users come from
    ''' UserBean field names. Layout is suspended while items are added.
    ''' </summary>
    Private Sub FillListBox(ByRef pobjRecordHelper As RecordHelper, ByVal pstListBox As System.Windows.Forms.ListBox, ByVal pblnUseGroup As Boolean)

        pstListBox.SuspendLayout()
        pstListBox.Items.Clear()
        pstListBox.DisplayMember = "Text"
        Dim lintLoop As Integer
        Dim lGroupName As String
        Dim lFname As String
        Dim lLname As String
        Dim lLoginId As String
        Dim lBackOfficeId As String
        Dim lOwnerId As String
        If pblnUseGroup Then
            ' Records 0 to 2 are not read as data, and record 0 is the status record the callers
            ' check. A reply with three or fewer records therefore gives an empty list.
            For lintLoop = 3 To pobjRecordHelper.numberOfRecords() - 1
                lOwnerId = pobjRecordHelper.getField(lintLoop, 0)
                lGroupName = pobjRecordHelper.getField(lintLoop, 1)
                ' CLng requires field 0 to be numeric; a non-numeric id throws here, and this
                ' method does not catch it.
                pstListBox.Items.Add(New Groups(CLng(lOwnerId), lGroupName))
            Next
        Else
            For lintLoop = 3 To pobjRecordHelper.numberOfRecords() - 1
                ' User fields are read by name, so their column order in the reply does not
                ' matter. The UserBean Id becomes the EmployeeItem USId that the duplicate checks
                ' and the save compare.
                lOwnerId = pobjRecordHelper.getFieldByName(lintLoop, Constants.UserBean.f_Id)
                lFname = pobjRecordHelper.getFieldByName(lintLoop, Constants.UserBean.f_FirstName)
                lLname = pobjRecordHelper.getFieldByName(lintLoop, Constants.UserBean.f_LastName)
                lLoginId = pobjRecordHelper.getFieldByName(lintLoop, Constants.UserBean.f_LoginId)
                lBackOfficeId = pobjRecordHelper.getFieldByName(lintLoop, Constants.UserBean.f_BackOfficeId)
                pstListBox.Items.Add(New EmployeeItem(lOwnerId, lFname, lLname, lLoginId, lBackOfficeId))
            Next
        End If
        pstListBox.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Scans every EmployeeItem in the given list and sets mblnRemoveDuplicate to True at the first
    ''' whose USId equals the given id, otherwise leaving it False. Every entry must be an
    ''' EmployeeItem or the cast fails.
    ''' </summary>
    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As ListBox)

        Dim lintCount As Integer = 0
        ' Reset at the start so a True left over from an earlier call cannot block the current
        ' move.
        mblnRemoveDuplicate = False
        Try
            If pstRemoveSubUsers.Items.Count > 0 Then
                For lintCount = 0 To pstRemoveSubUsers.Items.Count - 1
                    Dim lobjEmployeeItem As EmployeeItem = CType(pstRemoveSubUsers.Items(lintCount), EmployeeItem)
                    Dim lstrUSId As String
                    lstrUSId = lobjEmployeeItem.USId
                    ' The match is an exact, case-sensitive string comparison: "12" and "012"
                    ' count as different users.
                    If CStr(pstrSubUserId) = CStr(lstrUSId) Then
                        mblnRemoveDuplicate = True
                        Exit Sub
                    End If

                Next
            End If
        Catch lobjException As Exception
            Cursor = Cursors.Default
            ExceptionHandler(Text, "CheckDuplicateSubUsers", lobjException)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Switches between search mode and create mode. The mode's own button is brought to the front
    ''' and the other sent back, and the text box is set to empty for searching or to the
    ''' placeholder for creating.
    ''' </summary>
    Private Sub radCreateGroups_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSearchGroups.CheckedChanged
        If radSearchGroups.Checked Then
            btnGroupFind.BringToFront()
            btnSaveNewGroup.SendToBack()
            txtGroup.Text = ""
        Else
            btnSaveNewGroup.BringToFront()
            btnGroupFind.SendToBack()
            txtGroup.Text = "Enter New Group"
        End If
    End Sub

    ''' <summary>
    ''' Clears the placeholder when the box gains focus, so typing does not append to it.
    ''' </summary>
    Private Sub txtGroup_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.GotFocus
        If txtGroup.Text = "Enter New Group" Then txtGroup.Text = ""
    End Sub

    ''' <summary>
    ''' Restores the placeholder only in create mode and only when the box was left empty; in search
    ''' mode an empty box stays empty.
    ''' </summary>
    Private Sub txtGroup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.LostFocus
        If radCreateGroups.Checked AndAlso txtGroup.Text = "" Then txtGroup.Text = "Enter New Group"
    End Sub

#End Region

End Class
