' Lets an operator find a role, load the users linked to it, edit that list and send the changes
' to the server in one save. Every server reply is split by RecordSplitter.RecordHelper: field
' (0,0) is a status that must be zero, field (0,1) is shown as the error text otherwise, and field
' (0,2) holds the row count. Edits are tracked by the row state on each item in lvwAssociatedUsers
' and by two hashtables of pending additions and removals. SaveRolesAndUsers turns that state into
' comma-separated id lists. The expected order is: find roles, pick one and load its users, bring
' in candidate users by text search or through the separate search form, then add or remove and
' save. The add and remove handlers need the pending tables, and only the role-user load and the
' user text search create them.
Imports Utilities

''' <summary>
''' Each of the three list views holds items of one nested class below, and the handlers cast list
''' items back to that class to read ids and row states.
''' </summary>
Public Class frmRoleUsers
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Parser for the latest server reply. Each request handler replaces it right before reading
    ''' it, and SaveRolesAndUsers clears it afterwards, so no reply is read across two requests.
    ''' </summary>
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Copy of the role whose users were last loaded by btnFindUserForRole_Click. SaveRolesAndUsers
    ''' sends its id, so selecting another role in the list does not move the save target until
    ''' users are loaded again.
    ''' </summary>
    Private mobjSearchedRole As SearchedRoles
    ''' <summary>
    ''' Pending additions keyed by user id, with the id also as value. The add and remove handlers
    ''' keep it up to date, but SaveRolesAndUsers does not read it; the added list is built from row
    ''' states instead.
    ''' </summary>
    Private mobjAddedUsersCollection As Hashtable
    ''' <summary>
    ''' Pending removals keyed by user id, each value a RemovedUsers copy of the removed row. Its
    ''' keys become the deleted-user list on save, and re-adding a user drops its entry. It is
    ''' Nothing after load, cancel and save.
    ''' </summary>
    Private mobjRemovedUsersCollection As Hashtable
    ''' <summary>
    ''' Search form created once and reused; its SelectionFinished event hands the picked users to
    ''' ReceiveSelectedUser.
    ''' </summary>
    Private mobjfrmSearchUsers As Search.frmUserSearch

    ''' <summary>
    ''' Designer setup must run first, because InitializeComponentCustom maps key handling over the
    ''' Controls collection that the designer fills.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

    ''' <summary>
    ''' Snapshot of a row taken off lvwAssociatedUsers. It never sets Text because it is only stored
    ''' in the removed table and is never shown. Its row state is copied back if the same user is
    ''' added again.
    ''' </summary>
    Public Class RemovedUsers
        Inherits System.Windows.Forms.ListViewItem
        Private strRemovedUserID As String
        Private strRemovedUserName As String
        Private strRemovedRowState As String

        Public Sub New(ByVal lstrRemovedUserID As String, ByVal lstrRemovedUserName As String, ByVal lstrRemovedRowState As String)
            strRemovedUserID = lstrRemovedUserID
            strRemovedUserName = lstrRemovedUserName
            strRemovedRowState = lstrRemovedRowState
        End Sub

        Public ReadOnly Property RemovedUserID() As String
            Get
                Return strRemovedUserID
            End Get
        End Property

        Public ReadOnly Property RemovedUserName() As String
            Get
                Return strRemovedUserName
            End Get
        End Property

        Public ReadOnly Property RemovedRowState() As String
            Get
                Return strRemovedRowState
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Role row in lvwSelectedRoles. The name is the visible item text, and the id is kept for the
    ''' ROID request field. The public fields and the read-only properties expose the same two
    ''' values.
    ''' </summary>
    Public Class SearchedRoles
        Inherits System.Windows.Forms.ListViewItem

        Public strSearchedRoleId As String
        Public strSearchedRoleName As String

        Public Sub New(ByVal lstrRoleID As String, ByVal lstrRoleName As String)
            Me.Text = lstrRoleName
            strSearchedRoleId = lstrRoleID
            strSearchedRoleName = lstrRoleName
        End Sub

        Public ReadOnly Property SearchedRoleId() As String
            Get
                Return strSearchedRoleId
            End Get
        End Property

        Public ReadOnly Property SearchedRoleName() As String
            Get
                Return strSearchedRoleName
            End Get
        End Property
    End Class

    ''' <summary>
    ''' User row in lvwSelectedUsers, filled either by the text search or by the search form. Text
    ''' shows the name, while the id drives duplicate checks and additions.
    ''' </summary>
    Public Class SearchedUsers
        Inherits System.Windows.Forms.ListViewItem

        Public strSearchedUserID As String
        Public strSearchedUserName As String

        Public Sub New(ByVal lstrSearchedUserID As String, ByVal lstrSearchedUserName As String)
            Me.Text = lstrSearchedUserName
            strSearchedUserID = lstrSearchedUserID
            strSearchedUserName = lstrSearchedUserName
        End Sub

        Public ReadOnly Property SearchedUserId() As String
            Get
                Return strSearchedUserID
            End Get
        End Property

        Public ReadOnly Property SearchedUserName() As String
            Get
                Return strSearchedUserName
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Row in lvwAssociatedUsers. Rows loaded from the server carry its four fields. Rows added on
    ''' this form get the string "Null" as associated id, and as row state when the user is new.
    ''' SaveRolesAndUsers treats a "Null" row state as an addition.
    ''' </summary>
    Public Class AssociatedUsersForSelectedRole
        Inherits System.Windows.Forms.ListViewItem

        Private strAssociatedID As String
        Private strAssociatedUserId As String
        Private strAssociatedUserName As String
        Private strAssociatedRowState As String

        Public Sub New(ByVal lstrAssociatedID As String, ByVal lstrAssociatedUserID As String, ByVal lstrAssociatedUserName As String, ByVal lstrAssociatedRowState As String)
            Me.Text = lstrAssociatedUserName
            strAssociatedID = lstrAssociatedID
            strAssociatedUserId = lstrAssociatedUserID
            strAssociatedRowState = lstrAssociatedRowState
            strAssociatedUserName = lstrAssociatedUserName
        End Sub

        Public ReadOnly Property AssociatedID() As String
            Get
                Return strAssociatedID
            End Get
        End Property

        Public ReadOnly Property AssociatedUserId() As String
            Get
                Return strAssociatedUserId
            End Get
        End Property

        Public ReadOnly Property AssociatedUserName() As String
            Get
                Return strAssociatedUserName
            End Get
        End Property

        Public ReadOnly Property AssociatedRowState() As String
            Get
                Return strAssociatedRowState
            End Get
        End Property
    End Class

    Private Sub InitializeComponentCustom()
        mobjfrmSearchUsers = New Search.frmUserSearch()
        AddHandler mobjfrmSearchUsers.SelectionFinished, AddressOf ReceiveSelectedUser

        UtilityKeyEvents.MapSpecialKeyPressEvent(Controls)
    End Sub

    ''' <summary>
    ''' Click fires after the new role is already selected, but a Yes answer saves against
    ''' mobjSearchedRole, which still holds the role whose users are listed. No discards the listed
    ''' rows, while the pending tables stay until the next user load replaces them. With an empty
    ''' list only the search text is cleared.
    ''' </summary>
    Private Sub lvwSelectedRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSelectedRoles.Click
        If (lvwAssociatedUsers.Items.Count > 0) Then
            If CommonDialog.MyMessage.Show("Selecting A New Role Will Clear The Previous Changes,Do You Want To Save Changes", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Exclamation) = CommonDialog.CustomDialogResults.Yes Then
                SaveRolesAndUsers()
                lvwAssociatedUsers.Items.Clear()
            Else
                txtSearchUserForSelectedRole.Clear()
                lvwAssociatedUsers.Items.Clear()
            End If
        Else
            txtSearchUserForSelectedRole.Clear()
        End If
    End Sub

    Private Sub frmRoleUsers_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If (lvwAssociatedUsers.Enabled = True) Then
        End If
    End Sub

    ''' <summary>
    ''' SaveRolesAndUsers reports server errors and its own exceptions itself, so this handler
    ''' mainly supplies the wait cursor around the round trip.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Try
            SaveRolesAndUsers()
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The tables are dropped rather than emptied. Until a user load or user search recreates
        ' them, add and remove attempts throw inside their Try blocks and only show the exception
        ' text. mobjSearchedRole is kept.
        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = Nothing
        lvwAssociatedUsers.Items.Clear()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' After a Yes answer, moves every listed row into the pending-removal state. Save and Cancel
    ''' are enabled before the question, so they stay on even if the answer is No.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim lobjAssoicatedUsers As AssociatedUsersForSelectedRole
        Dim lobjRemovedUsers As RemovedUsers

        If Not btnSave.Enabled = True Then
            btnSave.Enabled = True
        End If

        If Not btnCancel.Enabled = True Then
            btnCancel.Enabled = True
        End If

        Try
            If (CommonDialog.MyMessage.Show("Do You Want To Remove All The Users ", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Exclamation) = CommonDialog.CustomDialogResults.Yes) Then
                ' Each row gets the same bookkeeping as in btnRemove_Click, and the table rules
                ' are explained there.
                For Each lobjAssoicatedUsers In Me.lvwAssociatedUsers.Items
                    lobjRemovedUsers = New RemovedUsers(lobjAssoicatedUsers.AssociatedUserId, lobjAssoicatedUsers.AssociatedUserName, lobjAssoicatedUsers.AssociatedRowState)

                    ' This block runs only when the removed table already has entries. The
                    ' unconditional step further down also covers the first removal.
                    If mobjRemovedUsersCollection.Count > 0 Then
                        If Not lobjRemovedUsers.RemovedRowState = "Null" Then
                            If Not mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                            Else
                                If mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                                If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                            End If
                        End If
                    End If

                    ' A "Null" row state marks a row added on this form and not yet saved, so
                    ' removing it only drops it from the added table, and the user is sent in
                    ' neither list. Any other row is placed in the removed table, replacing an
                    ' older entry for the same id, so each id appears there once. Example: a
                    ' loaded row for user 42 becomes key 42 in the removed table and appears in
                    ' roledeleteusers on save.
                    If lobjRemovedUsers.RemovedRowState = "Null" Then
                        If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                            mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        End If
                    Else
                        mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                    End If

                    ' ListViewItem.Remove takes the row off lvwAssociatedUsers. From here on its
                    ' data lives only in the RemovedUsers copy.
                    lobjAssoicatedUsers.Remove()
                Next
            End If
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does the same bookkeeping as btnRemoveAll_Click, but only for the selected rows. With no
    ''' selection it shows a prompt, and the only other effect is enabling Save and Cancel.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If Not btnSave.Enabled = True Then
            btnSave.Enabled = True
        End If

        If Not btnCancel.Enabled = True Then
            btnCancel.Enabled = True
        End If

        Dim lobjAssoicatedUsers As AssociatedUsersForSelectedRole
        Dim lobjRemovedUsers As RemovedUsers

        Try
            If (Me.lvwAssociatedUsers.SelectedItems.Count > 0) Then
                For Each lobjAssoicatedUsers In Me.lvwAssociatedUsers.SelectedItems
                    ' The copy keeps the original row state so that a later re-add can restore the
                    ' row exactly as the server sent it.
                    lobjRemovedUsers = New RemovedUsers(lobjAssoicatedUsers.AssociatedUserId, lobjAssoicatedUsers.AssociatedUserName, lobjAssoicatedUsers.AssociatedRowState)

                    ' This pre-step only acts once the removed table has entries. The block after
                    ' it does the deciding work for every row.
                    If mobjRemovedUsersCollection.Count > 0 Then
                        If Not lobjRemovedUsers.RemovedRowState = "Null" Then
                            If Not mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                            Else
                                If mobjRemovedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                                If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                                    mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                                    mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                                End If
                            End If
                        End If
                    End If

                    ' Unsaved additions leave the added table; saved rows land once in the removed
                    ' table, with the Remove before Add avoiding Hashtable's duplicate-key
                    ' exception.
                    If lobjRemovedUsers.RemovedRowState = "Null" Then
                        If mobjAddedUsersCollection.ContainsKey(lobjRemovedUsers.RemovedUserID) Then
                            mobjAddedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        End If
                    Else
                        mobjRemovedUsersCollection.Remove(lobjRemovedUsers.RemovedUserID)
                        mobjRemovedUsersCollection.Add(lobjRemovedUsers.RemovedUserID, lobjRemovedUsers)
                    End If

                    lobjAssoicatedUsers.Remove()
                Next
            Else
                CommonDialog.MyMessage.Show("Please Choose An User To Remove", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds each selected searched user to lvwAssociatedUsers unless a row with that user id is
    ''' already there. Both pending tables must exist.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim lobjAssoicatedUsers As AssociatedUsersForSelectedRole
        Dim mstrNewUserAdded As String
        Dim lobjAddedUser As SearchedUsers
        Dim lobjRemovedUsers As RemovedUsers

        If Not btnSave.Enabled = True Then
            btnSave.Enabled = True
        End If

        If Not btnCancel.Enabled = True Then
            btnCancel.Enabled = True
        End If

        Try
            If (lvwSelectedUsers.SelectedItems.Count > 0) Then
                ' The cast to SearchedUsers holds because lvwSelectedUsers is only ever filled
                ' with that type.
                For Each lobjAddedUser In Me.lvwSelectedUsers.SelectedItems
                    mstrNewUserAdded = lobjAddedUser.SearchedUserId
                    If Not CheckUserAssociatedAlreadyOrNot(mstrNewUserAdded) Then
                        ' A user removed earlier in this session is restored from its RemovedUsers
                        ' copy with its original row state, and its removal entry is dropped.
                        ' Because that row state is not "Null", save sends the user in neither
                        ' list, so a remove followed by a re-add nets to no change. Example:
                        ' remove loaded user 42, add 42 back, then save: neither roleaddusers nor
                        ' roledeleteusers contains 42.
                        If mobjRemovedUsersCollection.ContainsKey(mstrNewUserAdded) Then
                            lobjRemovedUsers = CType(mobjRemovedUsersCollection.Item(mstrNewUserAdded), RemovedUsers)
                            Dim lobjAssocUserforSelectedRole As AssociatedUsersForSelectedRole
                            lobjAssocUserforSelectedRole = New AssociatedUsersForSelectedRole("Null", lobjRemovedUsers.RemovedUserID, lobjRemovedUsers.RemovedUserName, lobjRemovedUsers.RemovedRowState)
                            lvwAssociatedUsers.Items.Add(lobjAssocUserforSelectedRole)
                            mobjRemovedUsersCollection.Remove(mstrNewUserAdded)
                        Else
                            ' A user not seen before gets "Null" as both associated id and row
                            ' state, which SaveRolesAndUsers reads as a new association.
                            lobjAssoicatedUsers = New AssociatedUsersForSelectedRole("Null", lobjAddedUser.SearchedUserId, lobjAddedUser.SearchedUserName, "Null")
                            lvwAssociatedUsers.Items.Add(lobjAssoicatedUsers)
                            ' Remove followed by Add keeps one entry per id, since Hashtable.Add
                            ' throws on a duplicate key.
                            If mobjAddedUsersCollection.ContainsKey(lobjAddedUser.SearchedUserId) Then
                                mobjAddedUsersCollection.Remove(lobjAddedUser.SearchedUserId)
                                mobjAddedUsersCollection.Add(lobjAddedUser.SearchedUserId, lobjAddedUser.SearchedUserId)
                            Else
                                mobjAddedUsersCollection.Add(lobjAddedUser.SearchedUserId, lobjAddedUser.SearchedUserId)
                            End If
                        End If
                    End If
                Next
            Else
                CommonDialog.MyMessage.Show("Please Choose An User To Add", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Works like btnAdd_Click, but over every row in lvwSelectedUsers after a Yes answer. Users
    ''' already associated are skipped without a message.
    ''' </summary>
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim lobjAssoicatedUsers As AssociatedUsersForSelectedRole
        Dim mstrNewUserAdded As String
        Dim lobjAddedUser As SearchedUsers
        Dim lobjRemovedUsers As RemovedUsers

        If Not btnSave.Enabled = True Then
            btnSave.Enabled = True
        End If

        If Not btnCancel.Enabled = True Then
            btnCancel.Enabled = True
        End If

        Try
            If (CommonDialog.MyMessage.Show("Do You Want To Add All The Users ", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Exclamation) = CommonDialog.CustomDialogResults.Yes) Then
                For Each lobjAddedUser In Me.lvwSelectedUsers.Items
                    mstrNewUserAdded = lobjAddedUser.SearchedUserId
                    If Not CheckUserAssociatedAlreadyOrNot(mstrNewUserAdded) Then
                        If mobjRemovedUsersCollection.ContainsKey(mstrNewUserAdded) Then
                            lobjRemovedUsers = CType(mobjRemovedUsersCollection.Item(mstrNewUserAdded), RemovedUsers)
                            Dim lobjAssocUserforSelectedRole As AssociatedUsersForSelectedRole
                            lobjAssocUserforSelectedRole = New AssociatedUsersForSelectedRole("Null", lobjRemovedUsers.RemovedUserID, lobjRemovedUsers.RemovedUserName, lobjRemovedUsers.RemovedRowState)
                            lvwAssociatedUsers.Items.Add(lobjAssocUserforSelectedRole)
                            mobjRemovedUsersCollection.Remove(mstrNewUserAdded)
                        Else
                            lobjAssoicatedUsers = New AssociatedUsersForSelectedRole("Null", lobjAddedUser.SearchedUserId, lobjAddedUser.SearchedUserName, "Null")
                            lvwAssociatedUsers.Items.Add(lobjAssoicatedUsers)
                            If mobjAddedUsersCollection.ContainsKey(lobjAddedUser.SearchedUserId) Then
                                mobjAddedUsersCollection.Remove(lobjAddedUser.SearchedUserId)
                                mobjAddedUsersCollection.Add(lobjAddedUser.SearchedUserId, lobjAddedUser.SearchedUserId)
                            Else
                                mobjAddedUsersCollection.Add(lobjAddedUser.SearchedUserId, lobjAddedUser.SearchedUserId)
                            End If
                        End If
                    End If
                Next
            Else
                CommonDialog.MyMessage.Show("Please Choose An User To Add", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnAddAUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAUser.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' This has an effect only after a role's users are loaded; see EnableAddUserButtons.
        EnableAddUserButtons()
        Me.btnCancel.Enabled = True
        ' This form stays hidden until ReceiveSelectedUser runs on the search form's
        ' SelectionFinished event and makes it visible again.
        Me.Visible = False

        mobjfrmSearchUsers.MultiSelect = True

        mobjfrmSearchUsers.Show()


        ' Set the form MDI Parent only if MDI is enabled
        If gblnMDIChild = True Then
            mobjfrmSearchUsers.MdiParent = Me.MdiParent
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Text search for users to add. The checked radio button sets the field name sent in
    ''' lstrFieldsArray(0), and the trimmed text goes in lstrDesc(0). The results replace whatever
    ''' lvwSelectedUsers held, including users brought in by the search form.
    ''' </summary>
    Private Sub btnSearchUsersForEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchUsersForEdit.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Only index 0 of these four-element arrays is filled; the other entries stay Nothing.
        Dim lstrFieldsArray(3) As String
        Dim lstrDesc(3) As String
        Dim lobjListItem As SearchedUsers
        Dim lintFind As Integer
        Dim lintRows As Integer
        Dim mstrSearchPattern As String
        Dim lstrSearchString As String
        Dim lstrData As String

        EnableAddUserButtons()
        mobjRecordHelper = Nothing
        ' Starting a user search creates the pending-change tables if none are loaded yet.
        If mobjAddedUsersCollection Is Nothing Then mobjAddedUsersCollection = New Hashtable
        If mobjRemovedUsersCollection Is Nothing Then mobjRemovedUsersCollection = New Hashtable

        Try
            lstrSearchString = Trim(txtSearchUsersForEdit.Text)

            ' Input made only of spaces also stops here, because Trim has already reduced it to an
            ' empty string.
            If lstrSearchString = "" Then
                CommonDialog.MyMessage.Show("Please Enter  A Valid String To Search Users", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                txtSearchUsersForEdit.Clear()
                txtSearchUsersForEdit.Focus()
                Return
            ElseIf Not radUserBackOfficeId.Checked AndAlso Not radUserLoginID.Checked AndAlso Not radUserFirstName.Checked Then
                CommonDialog.MyMessage.Show("Please Select A Pattern To Search Users", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Return
            Else
                ' The Else needs no check of its own, because the branch above already returned
                ' when none of the three buttons is checked.
                If radUserBackOfficeId.Checked Then
                    mstrSearchPattern = "userbackofficeId"
                ElseIf radUserLoginID.Checked Then
                    mstrSearchPattern = "userloginid"
                Else
                    mstrSearchPattern = "userfirstname"
                End If

                lstrFieldsArray(0) = mstrSearchPattern
                lstrDesc(0) = lstrSearchString

                ' The list is cleared before the request, so an error or a zero count leaves it
                ' empty.
                Me.lvwSelectedUsers.Items.Clear()

                lstrData = GetDataFromServer(Constants.UserRoleBean.SERVLET_GET_SEARCH_USERS, lstrFieldsArray, lstrDesc, False, Nothing, False, "")
                mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
                If mobjRecordHelper.getField(0, 0) <> 0 Then
                    CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Else
                    ' Convert.ToInt16 limits the count to 32767. A larger or non-numeric value
                    ' throws and ends in the catch below with nothing listed.
                    lintFind = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString)

                    If lintFind > 0 Then
                        For lintRows = 0 To lintFind - 1
                            ' In this reply layout the first index picks the column (1 for id, 2
                            ' for name) and the second picks the row, counting from 0. Example: a
                            ' count of 3 reads rows 0, 1 and 2.
                            lobjListItem = New SearchedUsers(mobjRecordHelper.getField(1, lintRows), mobjRecordHelper.getField(2, lintRows))
                            lvwSelectedUsers.Items.Add(lobjListItem)
                        Next lintRows
                        EnableAddUserButtons()
                    Else
                        CommonDialog.MyMessage.Show("No User starting With  " + lstrSearchString + " Is Found For the Search Pattern " + mstrSearchPattern.ToUpper(), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    End If
                End If
            End If
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the starting state, where only role search is usable. The associated list, Save,
    ''' Cancel, add and remove buttons, grpSelectUser and the role-user search are disabled, and
    ''' both pending tables and the parser are cleared.
    ''' </summary>
    Private Sub frmRoleUsers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.lvwSelectedRoles
            ' Each list gets one column as wide as the control, so an item's Text is all that is
            ' shown.
            .Columns.Add("SEARCHED ROLES", Me.lvwSelectedRoles.Width, HorizontalAlignment.Center)
            .View = View.Details
            ' Single selection keeps btnFindUserForRole_Click working on exactly one role.
            .MultiSelect = False
        End With

        With Me.lvwAssociatedUsers
            .Columns.Add("USERS ASSOCIATED", Me.lvwAssociatedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
            ' EnableAddUserButtons checks this flag, so the add buttons stay off until
            ' btnFindUserForRole_Click enables the list.
            .Enabled = False
        End With

        With Me.lvwSelectedUsers
            .Columns.Add("SEARCHED USERS", Me.lvwSelectedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
        End With

        Me.grpSelectUser.Enabled = False
        Me.btnSave.Enabled = False
        Me.btnCancel.Enabled = False

        DisableAddButtons()
        DisableRemoveButtons()

        Me.btnFindUserForRole.Enabled = False
        Me.txtSearchUserForSelectedRole.Enabled = False
        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = Nothing
        mobjRecordHelper = Nothing
    End Sub

    ''' <summary>
    ''' Searches roles by name. The trimmed text is sent without a blank check, so an empty box
    ''' reaches the server as an empty value.
    ''' </summary>
    Private Sub btnFindRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindRoles.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The user group and remove buttons are enabled before the request, so they stay enabled
        ' even if the search fails.
        Me.grpSelectUser.Enabled = True
        EnableRemoveButtons()

        Me.lvwSelectedRoles.Items.Clear()
        ' Clearing the associated rows here drops unsaved edits without the prompt that
        ' lvwSelectedRoles_Click shows. The pending tables are left until the next user load.
        Me.lvwAssociatedUsers.Items.Clear()

        Dim lstrFieldsArray(2) As String
        Dim lstrDesc(2) As String
        Dim lobjListItem As SearchedRoles
        Dim lintFind As Integer
        Dim lintRows As Integer
        Dim lstrSearchString As String
        Dim lstrData As String

        mobjRecordHelper = Nothing

        Try
            lstrSearchString = Trim(Me.txtFindRoles.Text)
            Me.lvwSelectedRoles.Items.Clear()

            lstrFieldsArray(0) = "rolename"
            lstrDesc(0) = lstrSearchString

            lstrData = GetDataFromServer(Constants.UserRoleBean.SERVLET_GET_SEARCH_ROLES, lstrFieldsArray, lstrDesc, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Else
                ' This is bounded by Int16 as in the user search, and the loop below reads the
                ' same column-first layout.
                lintFind = Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString)

                ' With zero rows the loop is skipped, but the role-user search controls below are
                ' still enabled.
                For lintRows = 0 To lintFind - 1
                    lobjListItem = New SearchedRoles(mobjRecordHelper.getField(1, lintRows), mobjRecordHelper.getField(2, lintRows))
                    lvwSelectedRoles.Items.Add(lobjListItem)
                Next lintRows

                Me.txtSearchUserForSelectedRole.Enabled = True
                Me.btnFindUserForRole.Enabled = True
            End If

        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Double-clicking a role loads its users exactly as the button does.
    ''' </summary>
    Private Sub lvwSelectedRoles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSelectedRoles.DoubleClick
        Me.btnFindUserForRole.PerformClick()
    End Sub

    ''' <summary>
    ''' Loads the users linked to the selected role into lvwAssociatedUsers, narrowed by the
    ''' role-user search text and radio buttons. It also starts a fresh pair of pending tables, so
    ''' unsaved edits for any earlier role are discarded.
    ''' </summary>
    Private Sub btnFindUserForRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUserForRole.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        EnableAddUserButtons()

        ' These are enabled before validation, so they stay on even when the handler returns early
        ' because no role is selected.
        Me.lvwAssociatedUsers.Enabled = True
        Me.btnSave.Enabled = True
        Me.btnCancel.Enabled = True

        Dim lstrFieldsArray(4) As String
        Dim lstrDesc(4) As String
        Dim lobjListItem As AssociatedUsersForSelectedRole
        Dim lintFind As Integer
        Dim lintRows As Integer
        Dim mstrSearchPattern As String
        Dim lstrSearchRoleID As String = Nothing
        Dim lstrSearchString As String
        Dim objROID As SearchedRoles = Nothing
        Dim lstrData As String

        mobjRecordHelper = Nothing

        Try

            ' MultiSelect is off, so this loop runs at most once. mobjSearchedRole is set from the
            ' selection before the checks below.
            For Each objROID In lvwSelectedRoles.SelectedItems
                lstrSearchRoleID = objROID.SearchedRoleId.ToString()
                mobjSearchedRole = New SearchedRoles(objROID.SearchedRoleId, objROID.SearchedRoleName)
            Next
            lstrSearchString = Trim(Me.txtSearchUserForSelectedRole.Text)

            If Me.lvwSelectedRoles.SelectedItems.Count < 1 Then
                CommonDialog.MyMessage.Show("Please Select A Role", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Return
            ElseIf Me.radBackOfficeID.Checked = True Or Me.radLoginID.Checked = True Or Me.radFirstName.Checked = True Then
                If lstrSearchString = "" And lstrSearchRoleID Is Nothing Then
                    CommonDialog.MyMessage.Show("Enter something in textbox", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Return

                End If
            End If
            ' New empty tables replace the old ones, so pending changes from an earlier role
            ' cannot leak into this role's save.
            mobjRemovedUsersCollection = Nothing
            mobjAddedUsersCollection = Nothing
            mobjRemovedUsersCollection = New Hashtable
            mobjAddedUsersCollection = New Hashtable
            ' With no radio button checked, the pattern falls back to userfirstname.
            If Me.radBackOfficeID.Checked Then
                mstrSearchPattern = "userbackofficeId"
            ElseIf Me.radLoginID.Checked Then
                mstrSearchPattern = "userloginid"
            Else
                mstrSearchPattern = "userfirstname"
            End If
            Me.lvwAssociatedUsers.Items.Clear()

            ' Index 0 carries the role id under ROID. Index 1 carries the pattern name, with the
            ' search text as its value.
            lstrFieldsArray(0) = "ROID"
            lstrDesc(0) = lstrSearchRoleID
            lstrFieldsArray(1) = mstrSearchPattern

            If Not IsNothing(lstrSearchString) Then
                lstrDesc(1) = lstrSearchString
            Else
                lstrDesc(1) = ""
            End If

            lstrData = GetDataFromServer(Constants.UserRoleBean.SERVLET_VIEW_USERROLES, lstrFieldsArray, lstrDesc, False, Nothing, False, "")

            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)

            'error
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                'no exception happend
            Else
                ' The Int16 limit applies here too.
                lintFind = System.Convert.ToInt16(mobjRecordHelper.getField(0, 2).ToString())

                If lintFind > 0 Then
                    ' Unlike the search replies, this layout is row-first: rows 1 to count, and
                    ' columns 0 to 3 hold associated id, user id, name and row state. Example: a
                    ' count of 2 reads rows 1 and 2.
                    For lintRows = 1 To lintFind
                        lobjListItem = New AssociatedUsersForSelectedRole(mobjRecordHelper.getField(lintRows, 0), mobjRecordHelper.getField(lintRows, 1), mobjRecordHelper.getField(lintRows, 2), mobjRecordHelper.getField(lintRows, 3))
                        lvwAssociatedUsers.Items.Add(lobjListItem)
                    Next lintRows
                    Me.btnRemove.Enabled = True
                    Me.btnRemoveAll.Enabled = True

                Else
                    ' objROID still holds the selected role from the loop above, so its name can
                    ' go into the six-part message.
                    Dim lstrMessageParts(5) As String
                    lstrMessageParts(0) = " No User Is Available For  "
                    lstrMessageParts(1) = objROID.SearchedRoleName
                    lstrMessageParts(2) = " Starting With  "
                    lstrMessageParts(3) = lstrSearchString
                    lstrMessageParts(4) = " Using "
                    lstrMessageParts(5) = mstrSearchPattern.ToUpper
                    CommonDialog.MyMessage.Show(String.Concat(lstrMessageParts), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                End If

            End If

        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing does not save pending changes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The add buttons turn on only once lvwAssociatedUsers has been enabled by a role-user load.
    ''' Before that, calls leave them as they are.
    ''' </summary>
    Public Sub EnableAddUserButtons()
        If (lvwAssociatedUsers.Enabled = True) Then
            btnAdd.Enabled = True
            btnAddAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This is called only by the load handler, and no handler in this form turns the add buttons
    ''' off again.
    ''' </summary>
    Public Sub DisableAddButtons()
        btnAdd.Enabled = False
        btnAddAll.Enabled = False
    End Sub

    ''' <summary>
    ''' btnFindRoles_Click calls this; the role-user load and SaveRolesAndUsers set the same two
    ''' buttons directly.
    ''' </summary>
    Public Sub EnableRemoveButtons()
        btnRemove.Enabled = True
        btnRemoveAll.Enabled = True
    End Sub

    ''' <summary>
    ''' Like DisableAddButtons, this is called only at load.
    ''' </summary>
    Public Sub DisableRemoveButtons()
        btnRemove.Enabled = False
        btnRemoveAll.Enabled = False
    End Sub

    ''' <summary>
    ''' Linear scan of lvwSelectedUsers by user id that returns at the first match.
    ''' ReceiveSelectedUser uses it to keep each user listed once. The cast relies on every row
    ''' being a SearchedUsers.
    ''' </summary>
    Public Function CheckGenericUserExistsOrNot(ByVal pstrUserID As String) As Boolean
        Dim lobjAddedUsers As SearchedUsers
        Dim lobjUser As New ListViewItem
        For Each lobjUser In Me.lvwSelectedUsers.Items
            lobjAddedUsers = CType(lobjUser, SearchedUsers)
            If lobjAddedUsers.SearchedUserId = pstrUserID Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Handles the search form's SelectionFinished event. Each returned user is listed under its
    ''' first and last name joined by a space, unless its id is already in lvwSelectedUsers. The
    ''' sender is hidden and this form shown again even when no users came back.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)

        If Not e Is Nothing AndAlso Not e.Users Is Nothing Then
            Dim lenumUsers As IEnumerator

            With e.Users
                lenumUsers = .GetEnumerator()

                If .Count > 0 Then
                    While lenumUsers.MoveNext()
                        Dim objListitem As Search.SearchedUser = CType(lenumUsers.Current(), Search.SearchedUser)
                        Dim lobjSearchUser As New SearchedUsers(objListitem.Id, objListitem.FirstName & " " & objListitem.LastName)
                        If Not CheckGenericUserExistsOrNot(objListitem.Id) Then
                            Me.lvwSelectedUsers.Items.Add(lobjSearchUser)
                        End If
                    End While

                End If
            End With

        End If
        If Not sender Is Nothing Then
            ' Calling Hide on a variable typed Object relies on late binding, so this compiles
            ' only with Option Strict Off.
            sender.Hide()
        End If
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Linear scan of lvwAssociatedUsers by user id. The add handlers use it so that a user shows
    ''' at most once in the role's list.
    ''' </summary>
    Public Function CheckUserAssociatedAlreadyOrNot(ByVal pstrSelectedUserID As String) As Boolean
        Dim lobjAddedUser As AssociatedUsersForSelectedRole
        Dim lobjUser As ListViewItem
        For Each lobjUser In Me.lvwAssociatedUsers.Items
            lobjAddedUser = CType(lobjUser, AssociatedUsersForSelectedRole)
            If lobjAddedUser.AssociatedUserId = pstrSelectedUserID Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Sends the role id and two comma-separated id lists to the save servlet. Additions come from
    ''' rows whose row state is "Null", and deletions from the keys of the removed table. On a
    ''' server-reported error it returns before the resets below, so the pending state is kept for
    ''' another try.
    ''' </summary>
    Public Sub SaveRolesAndUsers()
        Dim larrByField(5) As String
        Dim larrByValue(5) As String
        Dim lobjAssocUser As AssociatedUsersForSelectedRole
        ' This starts as Nothing, and VB's = compares Nothing as an empty string, so the first id
        ' gets no leading comma. Example: new rows 7 and 9 give "7,9"; with no new rows the value
        ' stays Nothing.
        Dim lstrAddedUsers As String = Nothing
        Dim lobjDeletedUser As DictionaryEntry
        Dim lstrDeletedUsers As String = Nothing
        Dim lstrData As String
        Dim lenumDeletedUsers As IEnumerator
        Dim lobjRemovedUser As RemovedUsers
        Dim lobjKey As Object
        Dim lstrKey As String

        Try
            ' The added list is rebuilt from the rows on screen, not from
            ' mobjAddedUsersCollection.
            For Each lobjAssocUser In lvwAssociatedUsers.Items
                If lobjAssocUser.AssociatedRowState = "Null" Then
                    If Not lstrAddedUsers = "" Then
                        lstrAddedUsers = lstrAddedUsers & ","
                    End If
                    lstrAddedUsers = lstrAddedUsers & lobjAssocUser.AssociatedUserId
                End If
            Next

            ' This needs the removed table, which exists only after a user load or user search.
            lenumDeletedUsers = mobjRemovedUsersCollection.GetEnumerator
            lenumDeletedUsers.Reset()

            ' Hashtable enumeration order is unspecified, so the deleted ids can come out in any
            ' order.
            While lenumDeletedUsers.MoveNext()
                lobjKey = lenumDeletedUsers.Current

                If Not lstrDeletedUsers = "" Then
                    lstrDeletedUsers = lstrDeletedUsers & ","
                End If

                lobjDeletedUser = CType(lobjKey, DictionaryEntry)

                lstrKey = CStr(lobjDeletedUser.Key)
                ' Every Add into this table uses RemovedUserID as the key, so this lookup returns
                ' the entry just enumerated.
                lobjRemovedUser = CType(mobjRemovedUsersCollection.Item(lstrKey), RemovedUsers)
                lstrDeletedUsers = lstrDeletedUsers & lobjRemovedUser.RemovedUserID
            End While

            larrByField(0) = "ROID"
            ' This needs mobjSearchedRole from a role-user load; it is Nothing at start and after
            ' each save.
            larrByValue(0) = mobjSearchedRole.SearchedRoleId
            larrByField(1) = "roleaddusers"
            larrByValue(1) = lstrAddedUsers
            larrByField(2) = "roledeleteusers"
            larrByValue(2) = lstrDeletedUsers

            lstrData = GetDataFromServer(Constants.UserRoleBean.SERVLET_SAVE_ROLE_USERS, larrByField, larrByValue, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString(), modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                ' Returning here skips the resets after End Try, so the buttons, the pending
                ' tables and the role stay as they were.
                Return
            End If
            ' Success is reported only when the reply header's status code is zero.
            CommonDialog.MyMessage.Show("Changes has been Saved SuccessFully", modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)

            ' Rows are cleared only after a successful save, so the role's users must be loaded
            ' again to see the saved list.
            lvwAssociatedUsers.Items.Clear()
        Catch lobjException As Exception
            CommonDialog.MyMessage.Show(lobjException.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        ' These resets also run when the save throws. A thrown save also drops the pending
        ' tables and the role, so the role's users must be reloaded before any further change.
        btnSave.Enabled = False
        btnCancel.Enabled = False

        ' The remove buttons are left enabled even though the list is now empty.
        btnRemoveAll.Enabled = True
        btnRemove.Enabled = True

        mobjAddedUsersCollection = Nothing
        mobjRemovedUsersCollection = Nothing
        mobjRecordHelper = Nothing
        mobjSearchedRole = Nothing
    End Sub

    ''' <summary>
    ''' KeyCode ignores modifier keys, so Enter with Shift or Ctrl also starts the role search.
    ''' </summary>
    Private Sub txtFindRoles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFindRoles.KeyDown
        ' Check if the user pressed return
        If e.KeyCode = Keys.Return Then
            Me.btnFindRoles.PerformClick()
        End If
    End Sub

    Private Sub txtSearchUserForSelectedRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUserForSelectedRole.KeyDown
        ' Check if the user pressed return
        If e.KeyCode = Keys.Return Then
            Me.btnFindUserForRole.PerformClick()
        End If
    End Sub

    Private Sub txtSearchUsersForEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchUsersForEdit.KeyDown
        ' Check if the user pressed return
        If e.KeyCode = Keys.Return Then
            Me.btnSearchUsersForEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' KeyData includes modifiers, so only a bare Enter loads the users here, unlike the text box
    ''' handlers.
    ''' </summary>
    Private Sub lvwSelectedRoles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSelectedRoles.KeyDown
        ' Check if the user pressed return
        If e.KeyData = Keys.Return Then
            Me.btnFindUserForRole.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' A bare Enter adds the selected searched users through btnAdd_Click.
    ''' </summary>
    Private Sub lvwSelectedUsers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSelectedUsers.KeyDown
        ' Check if the user pressed return
        If e.KeyData = Keys.Return Then
            Me.btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' A bare Enter removes the selected associated rows through btnRemove_Click.
    ''' </summary>
    Private Sub lvwAssociatedUsers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwAssociatedUsers.KeyDown
        ' Check if the user pressed return
        If e.KeyData = Keys.Return Then
            Me.btnRemove.PerformClick()
        End If
    End Sub
End Class
