' Manages the role screens. It creates, edits and deletes roles and the actions each role allows
' or disallows. It also lists roles and builds the set of roles assigned to a user. Each server
' call sends parallel key and value arrays through GetDataFromServer and parses the reply with
' RecordSplitter.RecordHelper. Field (0,0) of that reply is a status code, and any non-zero value
' is an error whose message is in field (0,1). The field mobjEditRole chooses between add and edit
' mode: the Add button clears it, and a successful add fills it, so later saves on the form become
' edits of the new role.
#Region "Imports"

Imports Constants
Imports CommonDialog

#End Region

Partial Public Class frmUserRoles
    Inherits GUI.cmpForm

#Region "REGION Of ROLE ACTIONS "
    '*********************Region Of Role Actions ****************************
    Private Sub SaveRoleActionDetails()
        ' Builds the save request from both action lists and posts it to the add or edit servlet,
        ' then rebuilds the cached role state from the reply. Key and value slots are filled in
        ' order through lintCount. Any slots past the last one filled are left as Nothing.
        Dim lstrKeys() As String
        Dim lstrValues() As String
        Dim lsrResult As String
        Dim lintCount As Integer = 0
        Dim lintIndex As Integer
        Dim lobjAction As Action
        Dim lblnFound As Boolean
        Dim lobjRoleActions As RoleActions
        ' N, the number of actions sent. Every action in either list is sent, so a role's full
        ' action set is rewritten on each save.
        Dim lintTotalRecords As Integer = lstAllowedActions.Items.Count + lstDisAllowedActions.Items.Count
        Dim lintRoleActionIndex As Integer
        Dim lobjDisallowAction As Action
        Dim lblnRoleActionFound As Boolean
        Dim lobjInnerRoleAction As RoleActions

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        If mobjEditRole Is Nothing Then
            ' Add mode sends only the role name before the action pairs. Example with 2 allowed
            ' and 1 disallowed action (N=3): ReDim(9) gives 10 slots. Name, row count and 3×2
            ' action keys fill slots 0 through 7.
            ReDim lstrKeys(2 * lintTotalRecords + 3) : ReDim lstrValues(2 * lintTotalRecords + 3)
            lstrKeys(0) = RoleBean.f_Name
            lstrValues(0) = txtRoleName.Text.Trim : lintCount = 1
        Else
            ' Edit mode sends four role fields, plus four keys per action (action id, grant,
            ' role-action id, row state). With N=3, ReDim(19) gives 20 slots, and slots 0 through
            ' 16 are filled.
            ReDim lstrKeys(4 * lintTotalRecords + 7) : ReDim lstrValues(4 * lintTotalRecords + 7)
            lstrKeys(0) = RoleBean.f_Id : lstrValues(0) = mobjEditRole.RoleId
            lstrKeys(1) = RoleBean.f_Name : lstrValues(1) = txtRoleName.Text.Trim
            lstrKeys(2) = RoleBean.f_RowState : lstrValues(2) = mobjEditRole.RowState
            lstrKeys(3) = RoleBean.f_CreatedBy : lstrValues(3) = mobjEditRole.CreatedBy
            lintCount = 4
        End If


        ' The row count tells the server how many indexed action groups follow.
        lstrKeys(lintCount) = AccesscontrolConstants.PARAMROWCOUNT : lstrValues(lintCount) = lintTotalRecords : lintCount += 1

        If lstAllowedActions.Items.Count > 0 Then
            For lintIndex = 0 To lstAllowedActions.Items.Count - 1
                lobjAction = CType(lstAllowedActions.Items.Item(lintIndex), Action)
                lstrKeys(lintCount) = RoleActionBean.f_AcId & lintIndex : lstrValues(lintCount) = lobjAction.ActionId
                ' Allowed actions are sent with grant value 0, and disallowed actions are sent
                ' with grant value 1 below.
                lstrKeys(lintCount + 1) = RoleActionBean.f_Grant & lintIndex : lstrValues(lintCount + 1) = 0 : lintCount += 2

                ' Only edits carry the existing role-action id and row state, which are taken from
                ' mobjRoleActionCollection and matched by ActionId.
                If Not mobjEditRole Is Nothing Then
                    lblnFound = False
                    If Not mobjRoleActionCollection Is Nothing Then
                        For Each lobjRoleActions In mobjRoleActionCollection
                            If lobjRoleActions.ActionId = lobjAction.ActionId Then
                                lblnFound = True : lstrKeys(lintCount) = RoleActionBean.f_Id & lintIndex : lstrValues(lintCount) = lobjRoleActions.RoleActionId
                                lstrKeys(lintCount + 1) = RoleActionBean.f_RowState & lintIndex : lstrValues(lintCount + 1) = lobjRoleActions.RowState : Exit For
                            End If
                        Next
                    End If
                    ' An action with no cached role-action row is sent with the literal string
                    ' "Null" for both id and row state, so that every index still has its full
                    ' group of four keys.
                    If Not lblnFound Then lstrKeys(lintCount) = RoleActionBean.f_Id & lintIndex : lstrValues(lintCount) = "Null" : lstrKeys(lintCount + 1) = RoleActionBean.f_RowState & lintIndex : lstrValues(lintCount + 1) = "Null"
                    lintCount += 2
                End If
            Next
        End If

        If lstDisAllowedActions.Items.Count > 0 Then
            For lintRoleActionIndex = 0 To lstDisAllowedActions.Items.Count - 1
                lobjDisallowAction = CType(lstDisAllowedActions.Items.Item(lintRoleActionIndex), Action)
                ' Because + binds tighter than & in VB, the suffix is the allowed count plus the
                ' index. With 2 allowed actions, the first disallowed one gets suffix 2, so
                ' suffixes run 0 to N-1 without gaps across both lists.
                lstrKeys(lintCount) = RoleActionBean.f_AcId & lstAllowedActions.Items.Count + lintRoleActionIndex : lstrValues(lintCount) = lobjDisallowAction.ActionId
                lstrKeys(lintCount + 1) = RoleActionBean.f_Grant & lstAllowedActions.Items.Count + lintRoleActionIndex : lstrValues(lintCount + 1) = 1 : lintCount += 2

                If Not mobjEditRole Is Nothing Then
                    lblnRoleActionFound = False
                    If Not mobjRoleActionCollection Is Nothing Then
                        For Each lobjInnerRoleAction In mobjRoleActionCollection
                            If lobjInnerRoleAction.ActionId = lobjDisallowAction.ActionId Then
                                lblnRoleActionFound = True : lstrKeys(lintCount) = RoleActionBean.f_Id & lstAllowedActions.Items.Count + lintRoleActionIndex : lstrValues(lintCount) = lobjInnerRoleAction.RoleActionId
                                lstrKeys(lintCount + 1) = RoleActionBean.f_RowState & lstAllowedActions.Items.Count + lintRoleActionIndex : lstrValues(lintCount + 1) = lobjInnerRoleAction.RowState : Exit For
                            End If
                        Next
                    End If
                    If Not lblnRoleActionFound Then lstrKeys(lintCount) = RoleActionBean.f_Id & lstAllowedActions.Items.Count + lintRoleActionIndex : lstrValues(lintCount) = "Null" : lstrKeys(lintCount + 1) = RoleActionBean.f_RowState & lstAllowedActions.Items.Count + lintRoleActionIndex : lstrValues(lintCount + 1) = "Null"
                    lintCount += 2
                End If

            Next
        End If

        If Not mobjEditRole Is Nothing Then
            lsrResult = GetDataFromServer(RoleActionBean.SERVLET_EDIT_ROLE, lstrKeys, lstrValues, False, Nothing, False, "")
        Else
            lsrResult = GetDataFromServer(RoleActionBean.SERVLET_ADD_ROLE, lstrKeys, lstrValues, False, Nothing, False, "")
        End If

        ' The parsed reply is kept in the shared mobjRecordHelper, which every server call on this
        ' form overwrites.
        mobjRecordHelper = New RecordSplitter.RecordHelper(lsrResult)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' On error the action lists are reset and the roles list is emptied, columns included, so
        ' no stale role stays selectable.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            FillActionList(False)
            RefreshTapRoles()
            lstRoles.Items.Clear()
            lstRoles.Columns.Clear()
        Else
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)

            ' A success reply with fewer than three fields in record 0 has no count or role data,
            ' so the form just refreshes.
            If mobjRecordHelper.numberOfFields(0) < 3 Then
                FillActionList(False)
                RefreshTapRoles()
            Else
                ' Field (0,2) is the number of role-action rows. Those rows are records 1 to
                ' count, each with three fields, and record count+1 holds the role row.
                Dim lintRecordCount As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                Dim lintListIndex As Integer
                ' The cache is rebuilt from the reply so that the next edit sends the role-action
                ' ids the server holds now. It is set to Nothing when no rows come back, and the
                ' edit lookups above check for that.
                mobjRoleActionCollection = New Collection

                If lintRecordCount > 0 Then
                    For lintListIndex = 0 To lintRecordCount - 1
                        lobjRoleActions = New RoleActions(mobjRecordHelper.getField(lintListIndex + 1, 0), mobjRecordHelper.getField(lintListIndex + 1, 1), mobjRecordHelper.getField(lintListIndex + 1, 2))
                        mobjRoleActionCollection.Add(lobjRoleActions)
                    Next
                Else
                    mobjRoleActionCollection = Nothing
                End If

                ' The role record carries row state in field 0, created-by in field 1 and, after
                ' an add, the new role id in field 2.
                If mobjRecordHelper.numberOfFields(lintRecordCount + 1) <> 0 Then
                    If mobjEditRole Is Nothing Then
                        ' Setting mobjEditRole here switches later saves to the edit path, using
                        ' the id the server returned.
                        mobjEditRole = New Role(mobjRecordHelper.getField(lintRecordCount + 1, 2), txtRoleName.Text.Trim)
                        ' The column header is created only when the list is empty, because the
                        ' list may have been cleared with its columns on an earlier error.
                        If lstRoles.Items.Count = 0 Then
                            lstRoles.Columns.Clear()
                            lstRoles.Columns.Add("ROLES", lstRoles.Width - 4, HorizontalAlignment.Center)
                        End If
                        lstRoles.Items.Add(mobjEditRole)
                        lstActions.Columns.Clear()
                        lstActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)
                    Else
                        If Not mobjEditRole Is Nothing Then
                            mobjEditRole.Text = txtRoleName.Text.Trim
                        End If
                    End If
                    mobjEditRole.RowState = mobjRecordHelper.getField(lintRecordCount + 1, 0)
                    mobjEditRole.CreatedBy = mobjRecordHelper.getField(lintRecordCount + 1, 1)
                End If
                btnEditRole.Enabled = True
            End If
        End If

        ' This final block runs after success and failure alike. It returns the form to browse
        ' mode, with the lists and name box locked until Add or Edit is pressed again.
        If lstRoles.Items.Count > 0 Then
            btnGetRoleDetails.Enabled = True
            btnDeleteRole.Enabled = True
        Else
            btnGetRoleDetails.Enabled = False
            btnDeleteRole.Enabled = False
        End If

        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True

        btnSaveRoleActions.Enabled = False

        txtRole.Enabled = True
        txtRole.Focus()
        EnableRoleActionsSelectButtons(False)
        EnableRoleActionLists(False)
        lstActions.Enabled = False
        txtRoleName.Enabled = False

        lstRoles.Enabled = True
    End Sub

    ''' <summary>
    ''' The action list is refilled before the role's details are loaded, so GetRoleDetails starts
    ''' from a reset list.
    ''' </summary>
    Private Sub btnGetRoleDetails_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnGetRoleDetails.Click
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = True
        If lstRoles.SelectedItems.Count > 0 Then
            FillActionList(False)
            GetRoleDetails()
        Else
            MyMessage.Show(" Please Select a Role ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Puts the form in add mode and locks every control that could change the current role while
    ''' the new one is typed in.
    ''' </summary>
    Private Sub btnAddRole_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles btnAddRole.Click

        EnableRoleActionsSelectButtons(True)
        ClearRoleActionLists()
        EnableRoleActionLists(True)
        FillActionList(True)

        txtRoleName.Focus()
        btnSaveRoleActions.Enabled = True

        btnGetRoleDetails.Enabled = False
        btnDeleteRole.Enabled = False
        btnEditRole.Enabled = False
        btnAddRole.Enabled = False
        btnFindRoles.Enabled = False

        ' Clearing the edited role makes SaveRoleActionDetails take the add path.
        mobjEditRole = Nothing


        lstRoles.Enabled = False
        txtRole.Enabled = False
    End Sub

    ''' <summary>
    ''' A blank name is accepted only when editing, in which case the role's current name is
    ''' restored and used. When adding, a blank name is refused with a message.
    ''' </summary>
    Private Sub btnSaveRoleActions_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles btnSaveRoleActions.Click

        If (txtRoleName.Text.Trim.Length) <> 0 Then
            SaveRoleActionDetails()
        Else
            If Not mobjEditRole Is Nothing Then
                txtRoleName.Text = mobjEditRole.Text
                SaveRoleActionDetails()
            Else
                MyMessage.Show("Please Enter a RoleName ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the name box and the action lists for the role already loaded. Its RoleId and row
    ''' data stay in mobjEditRole for the edit save.
    ''' </summary>
    Private Sub btnEditRole_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnEditRole.Click
        EnableRoleActionLists(True)
        txtRoleName.Enabled = True
        lstActions.Enabled = True
        EnableRoleActionsSelectButtons(True)
        btnSaveRoleActions.Enabled = True
        btnGetRoleDetails.Enabled = False
        btnDeleteRole.Enabled = False
        btnAddRole.Enabled = False
        btnFindRoles.Enabled = False
        lstRoles.Enabled = False
        txtRole.Enabled = False
        btnEditRole.Enabled = False

    End Sub

    ''' <summary>
    ''' Deletes the selected role after a yes/no confirmation, sending only its id. The action lists
    ''' are cleared before the request whatever its result.
    ''' </summary>
    Private Sub btnDeleteRole_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles btnDeleteRole.Click

        If lstRoles.SelectedItems.Count > 0 Then
            Dim lobjListableItem As Role
            lobjListableItem = CType(lstRoles.SelectedItems(0), Role)

            Dim lintRes As CustomDialogResults
            lintRes = MyMessage.Show("Delete Role :  " & lobjListableItem.Text, gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)

            If lintRes = CustomDialogResults.Yes Then
                EnableRoleActionsSelectButtons(False)
                ClearRoleActionLists()
                EnableRoleActionLists(False)
                FillActionList(False)
                EnableRoleActionsSelectButtons(False)

                ' The arrays have three slots, but only slot 0 is filled.
                Dim lstrDeleteKeys(2) As String
                Dim lstrDeleteValues(2) As String
                Dim lstrResult As String
                lstrDeleteKeys(0) = RoleBean.f_Id
                lstrDeleteValues(0) = lobjListableItem.RoleId


                Me.Cursor = Cursors.WaitCursor
                lstrResult = GetDataFromServer(RoleActionBean.SERVLET_DELETE_ROLE, lstrDeleteKeys, lstrDeleteValues, False, Nothing, False, "")
                mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
                Me.Cursor = Cursors.Default
                ' A failure empties the roles list, as a failed save does.
                If mobjRecordHelper.getField(0, 0) <> 0 Then
                    MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                    FillActionList(False)
                    RefreshTapRoles()
                    lstRoles.Items.Clear()
                    lstRoles.Columns.Clear()
                Else
                    MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    ' On success only the deleted item is removed, and the other roles stay
                    ' listed.
                    lstRoles.Items.Remove(lobjListableItem)

                    If lstRoles.Items.Count > 0 Then
                        btnGetRoleDetails.Enabled = True
                        btnDeleteRole.Enabled = True
                    Else
                        btnGetRoleDetails.Enabled = False
                        btnDeleteRole.Enabled = False
                    End If
                End If
            End If
        Else
            MyMessage.Show(" Please Select a Role to be Deleted", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
        ' Edit and save end up disabled on every path, including a declined confirmation.
        btnEditRole.Enabled = False
        btnSaveRoleActions.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the role tab to browse mode and discards typed text and list contents without
    ''' contacting the server.
    ''' </summary>
    Private Sub btnCancelRole_Click(ByVal sender As System.Object, _
   ByVal e As System.EventArgs) Handles btnCancelRole.Click

        FillActionList(False)
        lstRoles.Enabled = True
        txtRoleName.Text = ""
        txtRoleName.Enabled = False
        txtRole.Text = ""
        txtRole.Focus()
        EnableRoleActionsSelectButtons(False)
        ClearRoleActionLists()
        EnableRoleActionLists(False)
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False
        txtRole.Enabled = True
        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True
        If lstRoles.Items.Count > 0 Then
            btnGetRoleDetails.Enabled = True
            btnDeleteRole.Enabled = True
        Else
            btnGetRoleDetails.Enabled = False
            btnDeleteRole.Enabled = False
        End If

    End Sub

    '****************REgion Of role actions Ends Here *********************

#End Region


    Private Sub btnClose_Click(ByVal sender As System.Object,
    ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lstRoles_DoubleClick(ByVal sender As Object,
    ByVal e As System.EventArgs) Handles lstRoles.DoubleClick
        ' Reuses the Get Details handler, which uses neither sender nor e, so a double-click
        ' behaves the same as the button.
        btnGetRoleDetails_Click(Me, e)
    End Sub

    Private Sub btnSearchUser_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles btnSearchUser.Click
        ' Both search buttons share UserSearch. The clicked button's Name is stored in
        ' mstrButtonName before the call.
        mstrButtonName = CType(sender, Button).Name
        UserSearch()
    End Sub

    Private Sub btnUserSearch_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles btnUserSearch.Click
        mstrButtonName = CType(sender, Button).Name
        UserSearch()
    End Sub

    ''' <summary>
    ''' Lists roles whose name matches the text in txtUserRole and fills lstUserRoles with them.
    ''' </summary>
    Private Sub GetRoles()
        Dim lstrKeys(2) As String
        Dim lstrValues(2) As String
        Dim lstrResult As String

        Me.Cursor = Cursors.WaitCursor

        lstrKeys(0) = AccesscontrolConstants.PARAMROLENAME
        lstrValues(0) = txtUserRole.Text.Trim

        lstrResult = GetDataFromServer(RoleBean.SERVLET_LIST_ROLES, lstrKeys, lstrValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
        Me.Cursor = Cursors.Default
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        Else
            lstUserRoles.Enabled = True
            lstUserRoles.Items.Clear()
            ' The count in field (0,2) only decides whether the "no such role" message appears.
            ' The role data itself is laid out by column: record 1 holds ids and record 2 holds
            ' names.
            Dim lintRecordCount As Integer = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            Dim lintListIndex As Integer
            If lintRecordCount > 0 Then
                ' When the count is positive but record 1 is empty, the branch does nothing and
                ' the list stays cleared.
                If mobjRecordHelper.numberOfFields(1) = 0 Then
                Else
                    ' The loop bound comes from the field count of record 1, not from the reported
                    ' count. Example: ids in record 1 fields 0 to 2 pair with names in record 2
                    ' fields 0 to 2, giving three roles.
                    For lintListIndex = 0 To mobjRecordHelper.numberOfFields(1) - 1
                        Dim lobjRole As Role
                        lobjRole = New Role(mobjRecordHelper.getField(1, lintListIndex), mobjRecordHelper.getField(2, lintListIndex))
                        lstUserRoles.Items.Add(lobjRole)
                    Next
                End If
            Else
                MyMessage.Show("No Such Role Present", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub


    Private Sub btnGetRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetRoles.Click
        GetRoles()
    End Sub

    ''' <summary>
    ''' Copies every listed role into the assigned list and skips any id that CheckDuplicateRoles
    ''' reports. New Role objects are added, so the two lists never share an item.
    ''' </summary>
    Private Sub btnAddAssignRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAssignRoles.Click
        If lstUserRoles.Items.Count > 0 Then
            Dim lintSize As Integer = lstUserRoles.Items.Count
            Dim lintIndex As Integer
            Dim lstrRoleID As String
            Dim lobjListableItem As Role

            For lintIndex = 0 To lintSize - 1
                lobjListableItem = CType(lstUserRoles.Items(lintIndex), Role)
                lstrRoleID = lobjListableItem.RoleId
                If Not CheckDuplicateRoles(lstrRoleID) Then
                    Dim lobjRole As Role
                    lobjRole = New Role(lobjListableItem.RoleId, lobjListableItem.Text)
                    lstAssignedUserRoles.Items.Add(lobjRole)
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Copies only the selected roles and then clears both selections, so a second click without a
    ''' new selection shows the prompt.
    ''' </summary>
    Private Sub btnAddAssignRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAssignRole.Click
        If lstUserRoles.Items.Count > 0 Then
            If lstUserRoles.SelectedItems.Count > 0 Then
                Dim lintSize As Integer = lstUserRoles.SelectedItems.Count
                Dim lintIndex As Integer
                Dim lstrRoleID As String
                Dim lobjListableItem As Role

                For lintIndex = 0 To lintSize - 1
                    lobjListableItem = CType(lstUserRoles.SelectedItems(lintIndex), Role)
                    lstrRoleID = lobjListableItem.RoleId
                    If Not CheckDuplicateRoles(lstrRoleID) Then
                        Dim lobjRole As Role
                        lobjRole = New Role(lobjListableItem.RoleId, lobjListableItem.Text)
                        lstAssignedUserRoles.Items.Add(lobjRole)
                    End If
                Next
                lstUserRoles.SelectedItems.Clear()
                lstAssignedUserRoles.SelectedItems.Clear()
            Else
                MyMessage.Show(" Please select the Roles to be Assigned", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected assigned roles.
    ''' </summary>
    Private Sub btnRemAssignedRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAssignedRole.Click
        If lstAssignedUserRoles.Items.Count > 0 Then
            If lstAssignedUserRoles.SelectedItems.Count > 0 Then
                ' The size is taken before the loop because each removal also drops the item from
                ' SelectedItems.
                Dim lintSize As Integer = lstAssignedUserRoles.SelectedItems.Count
                Dim lintIndex As Integer
                Dim lobjListableItem As Role

                For lintIndex = 0 To lintSize - 1
                    ' Index 0 is read on every pass because the earlier items have already left
                    ' the selection. With three selected, each pass removes whichever is now
                    ' first.
                    lobjListableItem = CType(lstAssignedUserRoles.SelectedItems(0), Role)
                    lstAssignedUserRoles.Items.Remove(lobjListableItem)
                Next
                lstAssignedUserRoles.SelectedItems.Clear()
                lstUserRoles.SelectedItems.Clear()
            Else
                MyMessage.Show(" Please select the Roles to be Assigned", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears all assigned roles only after a yes answer, and does nothing when the list is already
    ''' empty.
    ''' </summary>
    Private Sub btnRemAssignedRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAssignedRoles.Click
        If lstAssignedUserRoles.Items.Count > 0 Then
            Dim lintRes As CustomDialogResults
            lintRes = MyMessage.Show("Remove All the Assigned Roles", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
            If lintRes = CustomDialogResults.Yes Then
                lstAssignedUserRoles.Items.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the roles assigned to the user whose id is typed in, optionally filtered by role name,
    ''' and shows them for editing.
    ''' </summary>
    Private Sub GetUserRolesDetails()
        If txtUSBackOfficeId.Text.Trim.Length > 0 Then
            Dim lstrResult As String
            Dim lstrKeys(5) As String
            Dim lstrValues(5) As String
            Dim lintListIndex As Integer
            Dim lintRecordCount As Integer


            Me.Cursor = Cursors.WaitCursor

            ' The same typed text is sent as both the back-office id and the login id. Only three
            ' of the six slots are filled.
            lstrKeys(0) = UserBean.f_BackOfficeId : lstrValues(0) = txtUSBackOfficeId.Text.Trim
            lstrKeys(1) = UserBean.f_LoginId : lstrValues(1) = txtUSBackOfficeId.Text.Trim

            lstrKeys(2) = AccesscontrolConstants.PARAMROLENAME : lstrValues(2) = txtSelectRole.Text.Trim


            lstrResult = GetDataFromServer(UserRoleBean.SERVLET_VIEW_USERROLES, lstrKeys, lstrValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
            Me.Cursor = Cursors.Default
            ' On error the user-roles tab is refreshed. The buttons further down are still
            ' enabled.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                RefreshTapUserRoles()
            Else
                ' The user id is recorded only on success, tying the listed roles to that user.
                mstrURUserId = txtUSBackOfficeId.Text.Trim
                lstAssignedUserRoles.Enabled = True
                lstAssignedUserRoles.Items.Clear()
                ' Records 1 to count each hold a role id in field 0 and a name in field 1.
                ' Example: a count of 2 reads records 1 and 2.
                lintRecordCount = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
                ' mobjRoleIdCollection keeps the assigned ids as loaded. It is left as Nothing
                ' when the user has no roles, so code reading it has to allow for that.
                mobjRoleIdCollection = New Collection
                If lintRecordCount > 0 Then
                    For lintListIndex = 0 To lintRecordCount - 1
                        Dim lobjRole As Role
                        lobjRole = New Role(mobjRecordHelper.getField(lintListIndex + 1, 0), mobjRecordHelper.getField(lintListIndex + 1, 1))
                        lstAssignedUserRoles.Items.Add(lobjRole)
                        mobjRoleIdCollection.Add(mobjRecordHelper.getField(lintListIndex + 1, 0))
                    Next
                Else
                    mobjRoleIdCollection = Nothing
                End If
                ' The save/cancel and add/remove panels appear only after a successful load.
                pnlSaveCancel.Visible = True
                pnlAddRemove.Visible = True
            End If

            ' These controls are enabled after both success and failure. The role search box is
            ' emptied so a new search starts blank.
            btnCancelUserRoles.Enabled = True
            btnSaveUserRoles.Enabled = True
            EnableRoleSelectButtons(True)

            lstUserRoles.Enabled = True
            txtUserRole.Enabled = True
            txtUserRole.Text = ""
            btnGetRoles.Enabled = True
        Else
            MyMessage.Show(" Please select a User", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnGetUserRoleDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetUserRoleDetails.Click
        GetUserRolesDetails()
    End Sub

End Class
