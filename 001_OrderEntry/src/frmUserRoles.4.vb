' Runs the role and per-user action tabs of the user roles form. Saving roles compares the
' assigned list view against mobjRoleIdCollection, then sends comma-joined add and delete id lists
' to the server. Loading actions sorts the action catalogue into allowed, disallowed and
' unassigned list views from the server's rows. Saving actions flattens both granted lists into
' indexed parameter arrays. Every server reply is parsed into mobjRecordHelper, whose row 0 holds
' a status, a message and a row count. mobjUserActionCollection carries the user's existing action
' records from load to save, and mstrURUserId and mstrUAUserId hold the loaded ids so a save can
' reject an edited id.
Imports CommonDialog

Partial Public Class frmUserRoles
    Inherits GUI.cmpForm

#Region "Save User Role Details"
    ''' <summary>
    ''' Builds two comma-joined id lists: roles now in lstAssignedUserRoles, to add, and ids from
    ''' mobjRoleIdCollection that no longer match any assigned item, to delete. It posts them with
    ''' the user id and the assigned count, shows the server message and refreshes the tab whatever
    ''' the outcome.
    ''' </summary>
    Private Sub SaveUserRoleDetails()
        Dim lstrResult As String
        ' The arrays have eight slots, but only indexes 0 to 4 are filled below, so slots 5 to 7
        ' are passed as Nothing.
        Dim lstrParams(7) As String
        Dim lstrValues(7) As String
        Dim i As Integer

        Dim objUserRole As Role
        Dim lstrRoleIds, lstrDeleteRoleIds As String
        Dim lstrSelectedRole As String
        Dim lblnRoleSelected As Boolean
        Dim j As Integer

        lstrDeleteRoleIds = ""
        lstrRoleIds = ""

        Me.Cursor = Cursors.WaitCursor

        lstrParams(0) = Constants.UserBean.f_BackOfficeId
        lstrValues(0) = txtUSBackOfficeId.Text.Trim()

        ' The login id parameter gets the same back office id text as index 0.
        lstrParams(1) = Constants.UserBean.f_LoginId
        lstrValues(1) = txtUSBackOfficeId.Text.Trim()


        If lstAssignedUserRoles.Items.Count > 0 Then
            For i = 0 To lstAssignedUserRoles.Items.Count - 1
                objUserRole = CType(lstAssignedUserRoles.Items(i), Role)
                ' Each id is prepended, so the list comes out reversed with a trailing comma:
                ' assigned A then B gives "B,A,".
                lstrRoleIds = objUserRole.RoleId & "," & lstrRoleIds
            Next
            If lstrRoleIds.Trim().Length > 0 Then
                ' Cuts off the last character, the trailing comma, so "B,A," becomes "B,A".
                lstrRoleIds = lstrRoleIds.Substring(0, lstrRoleIds.Trim().Length - 1)
            End If
        End If
        ' Each id in mobjRoleIdCollection that matches no assigned item's RoleId is queued for
        ' deletion. With R1, R2 and R3 there and only R2 assigned, the prepend order yields
        ' "R3,R1" after the trim.
        If Not mobjRoleIdCollection Is Nothing Then
            For Each lstrSelectedRole In mobjRoleIdCollection
                lblnRoleSelected = False
                If lstAssignedUserRoles.Items.Count > 0 Then
                    For j = 0 To lstAssignedUserRoles.Items.Count - 1
                        objUserRole = CType(lstAssignedUserRoles.Items(j), Role)
                        ' A linear search that stops at the first item whose RoleId equals the id.
                        If lstrSelectedRole.ToString() = objUserRole.RoleId Then
                            lblnRoleSelected = True
                            Exit For
                        End If
                    Next
                End If
                If Not lblnRoleSelected Then
                    lstrDeleteRoleIds = lstrSelectedRole.ToString() & "," & lstrDeleteRoleIds
                End If
            Next
            If lstrDeleteRoleIds.Trim().Length > 0 Then
                lstrDeleteRoleIds = lstrDeleteRoleIds.Substring(0, lstrDeleteRoleIds.Trim().Length - 1)
            End If
        End If


        lstrParams(2) = Constants.AccesscontrolConstants.PARAMROWCOUNT
        ' The row count is the number of assigned roles, not the length of either id list.
        lstrValues(2) = CStr(lstAssignedUserRoles.Items.Count)

        lstrParams(3) = Constants.AccesscontrolConstants.PARAMUSERADDROLES
        lstrValues(3) = lstrRoleIds

        lstrParams(4) = Constants.AccesscontrolConstants.PARAMUSERDELETEROLES
        lstrValues(4) = lstrDeleteRoleIds

        ' The reply is parsed below; in row 0, field 0 is a status and field 1 is the message
        ' shown to the user.
        lstrResult = GetDataFromServer(Constants.UserRoleBean.SERVLET_EDIT_USERROLES, lstrParams, lstrValues, False, Nothing, False, "")

        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

        Me.Cursor = Cursors.Default

        ' A nonzero status is shown with the information icon and zero with the exclamation icon;
        ' the tab is refreshed after either.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End If
        RefreshTapUserRoles()

    End Sub

    ''' <summary>
    ''' Guards the save so it always runs for the user whose roles were loaded into mstrURUserId.
    ''' </summary>
    Private Sub btnSaveUserRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUserRoles.Click
        If txtUSBackOfficeId.Text.Trim.Length > 0 Then
            ' A changed id is rejected: the box is reset to the loaded id and nothing is saved.
            If Not mstrURUserId.Equals(txtUSBackOfficeId.Text.Trim) Then
                MyMessage.Show("ID can not be changed from  '" & mstrURUserId & "'  to  '" & txtUSBackOfficeId.Text.Trim() & "'  during Edit", gstrMyTitle, 0)
                txtUSBackOfficeId.Text = mstrURUserId
                Exit Sub
            End If
        Else
            ' An emptied box is filled back with the loaded id, and the save goes ahead for that
            ' user.
            txtUSBackOfficeId.Text = mstrURUserId
        End If
        Call SaveUserRoleDetails()
        btnGetUserRoleDetails.Enabled = True
        btnCancelUserRoles.Enabled = True
    End Sub

#End Region

#Region "Cancel User Roles"
    ''' <summary>
    ''' Cancel only reloads the roles tab through RefreshTapUserRoles and sends nothing to the
    ''' server.
    ''' </summary>
    Private Sub btnCancelUserRoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserRoles.Click
        RefreshTapUserRoles()
    End Sub
#End Region

#Region "User Allowed Actions"

    ''' <summary>
    ''' Moves every unassigned action into the allowed list at once, with no selection needed.
    ''' </summary>
    Private Sub btnAddAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllowUserActions.Click
        MoveAllActions(lstUserActions, lstAllowedUserActions)
    End Sub

    ''' <summary>
    ''' Acts only when the source list has items. With items but no selection it prompts; an empty
    ''' source is ignored without a message.
    ''' </summary>
    Private Sub btnAddAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllowUserAction.Click
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstUserActions, lstAllowedUserActions)
            Else
                MyMessage.Show(" Please Select Actions to be Allowed", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        End If
    End Sub

    Private Sub btnRemAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllowUserAction.Click
        If lstAllowedUserActions.Items.Count > 0 Then
            If lstAllowedUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstAllowedUserActions, lstUserActions)
            Else
                MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        End If
    End Sub

    Private Sub btnRemAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemAllowUserActions.Click
        MoveAllActions(lstAllowedUserActions, lstUserActions)
    End Sub

#End Region

#Region "User Disallowed Actions"

    ''' <summary>
    ''' The disallowed buttons follow the same pattern as the allowed ones, pairing lstUserActions
    ''' with lstDisAllowedUserActions instead.
    ''' </summary>
    Private Sub btnAddDisAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserActions.Click
        MoveAllActions(lstUserActions, lstDisAllowedUserActions)
    End Sub

    Private Sub btnAddDisAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserAction.Click
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstUserActions, lstDisAllowedUserActions)
            Else
                MyMessage.Show(" Please Select Actions to be Disallowed", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        End If
    End Sub

    Private Sub btnRemDisAllowUserAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserAction.Click
        If lstDisAllowedUserActions.Items.Count > 0 Then
            If lstDisAllowedUserActions.SelectedItems.Count > 0 Then
                MoveSelectedActions(lstDisAllowedUserActions, lstUserActions)
            Else
                MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
            End If
        End If
    End Sub

    Private Sub btnRemDisAllowUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserActions.Click
        MoveAllActions(lstDisAllowedUserActions, lstUserActions)
    End Sub

#End Region

#Region "Get User Action Details"
    ''' <summary>
    ''' Loads one user's action grants and sorts the catalogue in mobjActionCollection into the
    ''' three list views. A success also stores the user id and enables the selection and save
    ''' buttons.
    ''' </summary>
    Private Sub btnGetUserActionDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetUserActionDetails.Click
        Dim lstrResult As String
        Dim lstrParams() As String
        Dim lstrValues() As String
        Dim lintRowCount As Integer

        Dim lobjAction As Action
        Dim lobjAssignedAction As Action
        Dim lobjUserAction As UserActions
        Dim lblnFound As Boolean
        Dim lobjAllowedAction, lobjDisAllowedAction As Action
        Dim j, i, k As Integer

        If txtUserBackOfficeId.Text.Trim.Length > 0 Then

            ' ReDim to upper bound 4 gives five slots; only 0 and 1 are filled.
            ReDim lstrParams(4)
            ReDim lstrValues(4)

            Me.Cursor = Cursors.WaitCursor

            pnlUserActions.Visible = True

            lstrParams(0) = Constants.UserBean.f_BackOfficeId
            lstrValues(0) = txtUserBackOfficeId.Text.Trim

            lstrParams(1) = Constants.UserBean.f_LoginId
            lstrValues(1) = txtUserBackOfficeId.Text.Trim

            lstrResult = GetDataFromServer(Constants.UserActionBean.SERVLET_VIEW_USERACTIONS, lstrParams, lstrValues, False, Nothing, False, "")
            mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

            Me.Cursor = Cursors.Default

            ' A nonzero status ends the load: it shows the message, resets the tab, refills the
            ' action list and returns before any state is stored.
            If mobjRecordHelper.getField(0, 0) <> 0 Then
                MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                RefreshTapUserActions()
                FillUserActionList()
                Exit Sub
            End If

            ' Remembered so btnSaveUserActions_Click can refuse a save after the id box is edited.
            mstrUAUserId = txtUserBackOfficeId.Text.Trim

            lstUserActions.Items.Clear()
            lstUserActions.Columns.Clear()

            lstUserActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)
            EnableUserActionLists(True)
            ClearUserActionLists()
            lstAllowedUserActions.Visible = True
            lstDisAllowedUserActions.Visible = True
            lstAllowedUserActions.Enabled = True
            lstDisAllowedUserActions.Enabled = True

            ' A fresh collection each load keeps an earlier user's records out of the next save.
            mobjUserActionCollection = New Collection

            ' Row 0, field 2 gives the number of action rows, which follow in rows 1 to n.
            lintRowCount = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            If lintRowCount > 0 Then
                For i = 0 To lintRowCount - 1
                    ' Each reply row is matched to the catalogue by action id. A row whose id is
                    ' not in the catalogue is neither listed nor recorded.
                    If Not mobjActionCollection Is Nothing Then
                        For Each lobjAction In mobjActionCollection
                            If lobjAction.ActionId = mobjRecordHelper.getField(i + 1, 1) Then
                                lobjAssignedAction = New Action(lobjAction.ActionId, lobjAction.Text)
                                ' Field 2 is the grant flag: 0 allowed, 1 disallowed. Any other
                                ' value goes into neither list, but the row is still recorded
                                ' below.
                                If (mobjRecordHelper.getField(i + 1, 2) = 0) Then
                                    lstAllowedUserActions.Items.Add(lobjAssignedAction)
                                ElseIf (mobjRecordHelper.getField(i + 1, 2) = 1) Then
                                    lstDisAllowedUserActions.Items.Add(lobjAssignedAction)
                                End If
                                lobjAssignedAction = Nothing
                                ' Keeps fields 0 (user action id), 1 (action id) and 3 (row state)
                                ' so the save can send back the existing record's id and state.
                                lobjUserAction = New UserActions(mobjRecordHelper.getField(i + 1, 0), mobjRecordHelper.getField(i + 1, 1), mobjRecordHelper.getField(i + 1, 3))
                                mobjUserActionCollection.Add(lobjUserAction)
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If

            ' Second pass: any catalogue action found in neither granted list becomes unassigned.
            ' With catalogue A, B and C, A allowed and C disallowed, only B lands in
            ' lstUserActions.
            If Not mobjActionCollection Is Nothing Then
                For Each lobjAction In mobjActionCollection
                    lblnFound = False
                    If lstAllowedUserActions.Items.Count > 0 Then
                        For j = 0 To lstAllowedUserActions.Items.Count - 1
                            lobjAllowedAction = CType(lstAllowedUserActions.Items(j), Action)
                            If lobjAction.ActionId = lobjAllowedAction.ActionId Then
                                lblnFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If lstDisAllowedUserActions.Items.Count > 0 Then
                        For k = 0 To lstDisAllowedUserActions.Items.Count - 1
                            lobjDisAllowedAction = CType(lstDisAllowedUserActions.Items(k), Action)
                            If lobjAction.ActionId = lobjDisAllowedAction.ActionId Then
                                lblnFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not lblnFound Then
                        lobjAssignedAction = New Action(lobjAction.ActionId, lobjAction.Text)
                        lstUserActions.Items.Add(lobjAssignedAction)
                    End If
                Next
            End If
            ' Selection and save become available only after a successful load.
            EnableUserActionsSelectButtons(True)
            btnSaveUserActions.Enabled = True
        Else
            MyMessage.Show(" Please Select a User", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End If

    End Sub
#End Region

#Region "Save User Actions"
    ''' <summary>
    ''' Flattens the allowed and disallowed lists into one indexed parameter set and posts it. On an
    ''' exclamation result it rebuilds mobjUserActionCollection from the reply, so the next save
    ''' reuses the returned record ids.
    ''' </summary>
    Private Sub SaveUserActions()
        Dim lstrResult As String
        Dim llngTotalItems As Integer
        Dim lstrParams() As String
        Dim lstrValues() As String
        Dim i As Integer

        Dim lobjAllowedAction As Action
        Dim lobjUserAllowedAction As UserActions
        Dim lblnFound As Boolean
        Dim lobjDisAllowedAction As Action
        Dim lobjUserDisAllowedAction As UserActions
        Dim lintCounter As Integer
        Dim j, l As Integer

        lintCounter = 0
        llngTotalItems = lstAllowedUserActions.Items.Count + lstDisAllowedUserActions.Items.Count

        Me.Cursor = Cursors.WaitCursor

        ' Upper bound 4N+4 gives 4N+5 slots; three header entries plus four per action fill 4N+3.
        ' With two actions the bound is 12 and indexes 0 to 10 are used.
        ReDim lstrParams(4 * llngTotalItems + 4)
        ReDim lstrValues(4 * llngTotalItems + 4)

        lstrParams(0) = Constants.UserBean.f_BackOfficeId
        lstrValues(0) = txtUserBackOfficeId.Text.Trim()

        lstrParams(1) = Constants.UserBean.f_LoginId
        lstrValues(1) = txtUserBackOfficeId.Text.Trim()

        lintCounter = 2


        ' The row count at index 2 is the total of allowed and disallowed actions.
        lstrParams(lintCounter) = Constants.AccesscontrolConstants.PARAMROWCOUNT
        lstrValues(lintCounter) = CStr(llngTotalItems)
        lintCounter += 1

        If lstAllowedUserActions.Items.Count > 0 Then
            For i = 0 To lstAllowedUserActions.Items.Count - 1
                lobjAllowedAction = lstAllowedUserActions.Items(i)
                ' Each action adds four parameters suffixed with its row number: action id, grant
                ' flag, existing record id and row state.
                lstrParams(lintCounter) = Constants.UserActionBean.f_CAcId & i
                lstrValues(lintCounter) = lobjAllowedAction.ActionId
                lstrParams(lintCounter + 1) = Constants.UserActionBean.f_CGrant & i
                ' "0" marks allowed, the same flag value the load reads from field 2.
                lstrValues(lintCounter + 1) = "0"

                lintCounter += 2
                lblnFound = False
                If Not mobjUserActionCollection Is Nothing Then
                    For Each lobjUserAllowedAction In mobjUserActionCollection
                        ' An existing record with the same action id supplies its record id and
                        ' row state.
                        If (lobjUserAllowedAction.ActionId = lobjAllowedAction.ActionId) Then
                            lblnFound = True
                            lstrParams(lintCounter) = Constants.UserActionBean.f_CId & i
                            lstrValues(lintCounter) = lobjUserAllowedAction.UserActionId
                            lstrParams(lintCounter + 1) = Constants.UserActionBean.f_RowState & i
                            lstrValues(lintCounter + 1) = lobjUserAllowedAction.RowState
                            Exit For
                        End If
                    Next
                End If
                If Not lblnFound Then
                    lstrParams(lintCounter) = Constants.UserActionBean.f_CId & i
                    ' An action with no existing record gets the literal string "Null" for both id
                    ' and row state.
                    lstrValues(lintCounter) = "Null"
                    lstrParams(lintCounter + 1) = Constants.UserActionBean.f_RowState & i
                    lstrValues(lintCounter + 1) = "Null"
                End If
                ' Together with the earlier increment by 2, this advances the counter by four per
                ' action.
                lintCounter += 2
            Next
        End If

        If lstDisAllowedUserActions.Items.Count > 0 Then
            For j = 0 To lstDisAllowedUserActions.Items.Count - 1
                lobjDisAllowedAction = lstDisAllowedUserActions.Items(j)
                ' In VB, + binds tighter than &, so the suffix is the numeric sum. With two
                ' allowed actions, the first disallowed one (j = 0) gets suffix 2, continuing
                ' after rows 0 and 1.
                lstrParams(lintCounter) = Constants.UserActionBean.f_CAcId & lstAllowedUserActions.Items.Count + j
                lstrValues(lintCounter) = lobjDisAllowedAction.ActionId
                lstrParams(lintCounter + 1) = Constants.UserActionBean.f_CGrant & lstAllowedUserActions.Items.Count + j
                ' "1" marks disallowed, matching the load's flag.
                lstrValues(lintCounter + 1) = "1"

                lintCounter += 2
                lblnFound = False
                If Not mobjUserActionCollection Is Nothing Then
                    For Each lobjUserDisAllowedAction In mobjUserActionCollection
                        If (lobjUserDisAllowedAction.ActionId = lobjDisAllowedAction.ActionId) Then
                            lblnFound = True

                            lstrParams(lintCounter) = Constants.UserActionBean.f_CId & lstAllowedUserActions.Items.Count + j
                            lstrValues(lintCounter) = lobjUserDisAllowedAction.UserActionId
                            lstrParams(lintCounter + 1) = Constants.UserActionBean.f_RowState & lstAllowedUserActions.Items.Count + j
                            lstrValues(lintCounter + 1) = lobjUserDisAllowedAction.RowState
                            Exit For
                        End If
                    Next
                End If
                If Not lblnFound Then
                    lstrParams(lintCounter) = Constants.UserActionBean.f_CId & lstAllowedUserActions.Items.Count + j
                    lstrValues(lintCounter) = "Null"
                    lstrParams(lintCounter + 1) = Constants.UserActionBean.f_RowState & lstAllowedUserActions.Items.Count + j
                    lstrValues(lintCounter + 1) = "Null"
                End If
                lintCounter += 2
            Next
        End If

        '''''''''' Getting results after Save

        lstrResult = GetDataFromServer(Constants.UserActionBean.SERVLET_EDIT_USERACTIONS, lstrParams, lstrValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)

        Me.Cursor = Cursors.Default

        ' A nonzero status shows an information message, disables save, resets the tab and refills
        ' the action list.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            btnSaveUserActions.Enabled = False
            RefreshTapUserActions()
            FillUserActionList()
        Else
            MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)

            ' A zero status rebuilds the existing-record collection from the reply rows, using
            ' fields 0, 1 and 2 rather than the load's 0, 1 and 3. A zero row count sets the
            ' collection to Nothing, which the save loops treat as having no existing records.
            llngTotalItems = Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            mobjUserActionCollection = New Collection
            If llngTotalItems > 0 Then
                For l = 0 To llngTotalItems - 1
                    lobjUserAllowedAction = New UserActions(mobjRecordHelper.getField(l + 1, 0), mobjRecordHelper.getField(l + 1, 1), mobjRecordHelper.getField(l + 1, 2))
                    mobjUserActionCollection.Add(lobjUserAllowedAction)
                Next
            Else
                mobjUserActionCollection = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' The same id guard as the roles save: a changed id aborts, and an empty box falls back to
    ''' mstrUAUserId.
    ''' </summary>
    Private Sub btnSaveUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUserActions.Click
        If txtUserBackOfficeId.Text.Trim.Length > 0 Then
            If Not mstrUAUserId.Equals(txtUserBackOfficeId.Text.Trim) Then
                MyMessage.Show("ID can not be changed from '" & mstrUAUserId & "'  to  '" & txtUserBackOfficeId.Text.Trim() & "'  during Edit", gstrMyTitle, 0)
                txtUserBackOfficeId.Text = mstrUAUserId
                Exit Sub
            End If
        Else
            txtUserBackOfficeId.Text = mstrUAUserId
        End If

        Call SaveUserActions()
        ' The lists are cleared after the save whatever the server returned.
        Call ClearUserActionLists()
    End Sub
#End Region

#Region "Cancel User Actions"
    ''' <summary>
    ''' Resets the actions tab to its initial state. It clears the id, forgets mstrUAUserId, refills
    ''' the action list and leaves only the get button enabled.
    ''' </summary>
    Private Sub btnCancelUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelUserActions.Click
        txtUserBackOfficeId.Text = ""
        txtUserBackOfficeId.Focus()
        Call ClearUserActionLists()
        EnableUserActionLists(False)
        Call FillUserActionList()
        Call EnableUserActionsSelectButtons(False)
        btnSaveUserActions.Enabled = False
        btnGetUserActionDetails.Enabled = True
        mstrUAUserId = ""
    End Sub
#End Region

#Region "Tab Control OnSelect"

    ''' <summary>
    ''' Selecting tab 1 reloads the roles through GetRoles every time, not just the first time.
    ''' </summary>
    Private Sub tabUserRolesActions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabUserRolesActions.SelectedIndexChanged
        If tabUserRolesActions.SelectedIndex = 0 Then
            txtRole.Focus()
        ElseIf tabUserRolesActions.SelectedIndex = 1 Then
            txtUSBackOfficeId.Focus()
            Call GetRoles()
        ElseIf tabUserRolesActions.SelectedIndex = 2 Then
            txtUserBackOfficeId.Focus()
        End If
    End Sub
#End Region

#Region "KeyDown"

    Private Sub txtRole_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRole.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Call Find()
        End If
    End Sub

    Private Sub txtUSBackOfficeId_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUSBackOfficeId.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Call GetUserRolesDetails()
        End If
    End Sub

    Private Sub txtSelectRole_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectRole.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Call GetUserRolesDetails()
        End If
    End Sub

    Private Sub txtUserRole_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserRole.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Call GetRoles()
        End If
    End Sub

    Private Sub txtUserBackOfficeId_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserBackOfficeId.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Calls the handler directly with Nothing arguments, which it never reads. This runs
            ' the load even when the get button is disabled.
            btnGetUserActionDetails_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lstRoles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRoles.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' PerformClick raises Click only when the button can be selected, so a disabled get
            ' button ignores Enter here.
            btnGetRoleDetails.PerformClick()
        End If
    End Sub
#End Region

End Class

#Region "Role Actions"

''' <summary>
''' An immutable holder for a role action record: its record id, action id and row state.
''' </summary>
Public Class RoleActions
    Private lstrRoleActionId, lstrRowState, lstrActionId As String

    Public Sub New(ByVal pRoleActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        Me.lstrRoleActionId = pRoleActionId
        Me.lstrActionId = pActionId
        Me.lstrRowState = pRowState
    End Sub

    Public ReadOnly Property RoleActionId() As String
        Get
            RoleActionId = lstrRoleActionId
        End Get
    End Property

    Public ReadOnly Property ActionId() As String
        Get
            ActionId = lstrActionId
        End Get
    End Property

    Public ReadOnly Property RowState() As String
        Get
            RowState = lstrRowState
        End Get
    End Property
End Class
#End Region

#Region " Class Role "

''' <summary>
''' A ListViewItem subclass, so roles go straight into list views showing their name, while RoleId
''' supplies the ids the roles save joins.
''' </summary>
Public Class Role
    Inherits ListViewItem
    ''' <summary>
    ''' This public field also backs the read-only RoleId, so assigning the field changes what
    ''' RoleId returns.
    ''' </summary>
    Public lstrRoleId As String
    Dim lstrRowState As String
    Dim lstrCreatedBy As String

    ''' <summary>
    ''' Leaves the role id Nothing and the text empty until they are set.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal pRoleId As String, ByVal pRoleName As String)
        Me.Text = pRoleName
        Me.lstrRoleId = pRoleId
    End Sub

    Public ReadOnly Property RoleId() As String
        Get
            Return lstrRoleId
        End Get
    End Property

    Public Property RowState() As String
        Get
            Return lstrRowState
        End Get
        Set(ByVal Value As String)
            lstrRowState = Value
        End Set
    End Property

    Public Property CreatedBy() As String
        Get
            Return lstrCreatedBy
        End Get
        Set(ByVal Value As String)
            lstrCreatedBy = Value
        End Set
    End Property
End Class
#End Region

#Region "Class Action"

''' <summary>
''' A ListViewItem subclass that stores the action id behind the displayed action name. The action
''' tabs compare items by ActionId, never by text.
''' </summary>
Public Class Action
    Inherits ListViewItem
    Private lstrActionId As String

    Public Sub New(ByVal pActionId As String, ByVal pActionName As String)
        Me.Text = pActionName
        Me.lstrActionId = pActionId
        ' A ListViewItem's first subitem already holds Text, so this adds a second column that
        ' repeats the name.
        Me.SubItems.Add(New ListViewItem.ListViewSubItem(Me, pActionName))
    End Sub

    Public ReadOnly Property ActionId() As String
        Get
            ActionId = lstrActionId
        End Get
    End Property

    ''' <summary>
    ''' Returns the name, so any display that uses ToString shows the action name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function

End Class
#End Region

#Region "User Actions Class"
''' <summary>
''' An immutable holder for one of the user's existing action records, built from server reply rows.
''' The save matches it to list items by ActionId to carry over UserActionId and RowState.
''' </summary>
Public Class UserActions
    Private lstrUserActionId, lstrActionId, lstrRowState As String

    Public Sub New(ByVal pUserActionId As String, ByVal pActionId As String, ByVal pRowState As String)
        Me.lstrUserActionId = pUserActionId
        Me.lstrActionId = pActionId
        Me.lstrRowState = pRowState
    End Sub

    Public ReadOnly Property UserActionId() As String
        Get
            UserActionId = lstrUserActionId
        End Get
    End Property

    Public ReadOnly Property ActionId() As String
        Get
            ActionId = lstrActionId
        End Get
    End Property

    Public ReadOnly Property RowState() As String
        Get
            RowState = lstrRowState
        End Get
    End Property
End Class
#End Region
