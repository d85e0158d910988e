' Handles three tabs for managing access: roles and the actions each role allows or disallows, the
' roles given to a user, and the actions given to a user. Each server call goes through
' GetDataFromServer, and the reply string is wrapped in a RecordHelper. In every reply, row 0
' field 0 is a status code, where nonzero means an error whose message is in field 1. The load
' handler fetches all actions once into mobjActionCollection, and later list fills and
' GetRoleDetails rebuild their ListViews from that shared collection. Role editing runs in order:
' Find fills lstRoles, GetRoleDetails splits the chosen role's actions across three lists, and the
' Move helpers shuffle Action items between those lists.
#Region "Imports"
Imports System.Text
Imports GUI
Imports RecordSplitter
Imports Constants.AccesscontrolConstants
Imports Search
Imports CommonDialog.MyMessage
Imports Utilities.UtilityKeyEvents
Imports Utilities.TimeOut
#End Region

Partial Public Class frmUserRoles
    Inherits cmpForm

#Region "declaration Section"

#End Region

#Region "Component Events"

    Private Sub InitializeComponentCustom()
        txtRoleName.MaxLength = 30
        txtUSBackOfficeId.MaxLength = 30

        txtUserBackOfficeId.MaxLength = 30

        txtRole.MaxLength = 30
        txtSelectRole.MaxLength = 30
        txtUserRole.MaxLength = 30
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
        MapSpecialKeyPressEvent(Me.Controls)
    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Clears the action list and both the items and the columns of the role list, so Find can add
    ''' its header afresh. lstRoles is set to single select because GetRoleDetails reads only the
    ''' first selected role.
    ''' </summary>
    Private Sub InitializeTapRoles()
        lstActions.Items.Clear()
        lstRoles.Items.Clear()
        lstRoles.Columns.Clear()
        Call RefreshTapRoles()
        lstRoles.MultiSelect = False
    End Sub

    ''' <summary>
    ''' Returns the role tab to its search state. Only the role filter box, Find and Add stay
    ''' usable, and every button that needs a loaded role stays off until Find or GetRoleDetails
    ''' succeeds.
    ''' </summary>
    Private Sub RefreshTapRoles()
        txtRoleName.Text = ""
        txtRoleName.Enabled = False
        txtRole.Enabled = True
        txtRole.Text = ""
        txtRole.Focus()
        EnableRoleActionsSelectButtons(False)
        ClearRoleActionLists()
        EnableRoleActionLists(False)
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False
        btnDeleteRole.Enabled = False
        btnGetRoleDetails.Enabled = False
        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True
    End Sub


    ''' <summary>
    ''' Resets the user-roles tab and blanks mstrURUserId, so no user id or role list from an
    ''' earlier lookup carries over to the next one.
    ''' </summary>
    Private Sub RefreshTapUserRoles()

        txtUSBackOfficeId.Text = ""
        txtUSBackOfficeId.Focus()
        txtUserRole.Text = ""
        txtUserRole.Enabled = False
        txtSelectRole.Text = ""
        lstUserRoles.Items.Clear()
        lstUserRoles.Enabled = False
        txtUserRole.Text = ""
        txtUserRole.Enabled = False
        lstAssignedUserRoles.Items.Clear()
        lstAssignedUserRoles.Enabled = False
        btnSaveUserRoles.Enabled = False
        EnableRoleSelectButtons(False)
        btnGetRoles.Enabled = False
        mstrURUserId = ""
    End Sub

    ''' <summary>
    ''' Switches the four assign and unassign buttons of the user-roles tab together as one group.
    ''' </summary>
    Private Sub EnableRoleSelectButtons(ByVal pEnabled As Boolean)
        btnAddAssignRoles.Enabled = pEnabled
        btnAddAssignRole.Enabled = pEnabled
        btnRemAssignedRole.Enabled = pEnabled
        btnRemAssignedRoles.Enabled = pEnabled
    End Sub

    ''' <summary>
    ''' Resets the user-actions tab: the id box is cleared, the action lists are emptied and
    ''' disabled, and save is turned off.
    ''' </summary>
    Private Sub RefreshTapUserActions()
        txtUserBackOfficeId.Text = ""
        txtUserBackOfficeId.Focus()
        lstUserActions.Items.Clear()
        EnableUserActionsSelectButtons(False)
        ClearUserActionLists()
        EnableUserActionLists(False)
        btnSaveUserActions.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches all eight buttons that move actions between the unassigned, allowed and disallowed
    ''' lists of the role tab.
    ''' </summary>
    Private Sub EnableRoleActionsSelectButtons(ByVal pEnabled As Boolean)
        btnAddAllowActions.Enabled = pEnabled
        btnAddAllowAction.Enabled = pEnabled
        btnRemAllowAction.Enabled = pEnabled
        btnRemAllAllowActions.Enabled = pEnabled
        btnAddDisAllowActions.Enabled = pEnabled
        btnAddDisAllowAction.Enabled = pEnabled
        btnRemDisAllowAction.Enabled = pEnabled
        btnRemDisAllowActions.Enabled = pEnabled
    End Sub

    Private Sub EnableRoleActionLists(ByVal pEnabled As Boolean)
        lstAllowedActions.Enabled = pEnabled
        lstDisAllowedActions.Enabled = pEnabled
    End Sub

    Private Sub ClearRoleActionLists()
        lstAllowedActions.Items.Clear()
        lstDisAllowedActions.Items.Clear()
    End Sub

    Private Sub ClearUserActionLists()
        lstAllowedUserActions.Items.Clear()
        lstDisAllowedUserActions.Items.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds lstActions from the shared collection, using new Action objects made from each
    ''' ActionId and Text rather than the collection's own instances. pEnabled sets only the role
    ''' name box, and the list itself is always enabled. When the collection is Nothing, the list is
    ''' left with just its header.
    ''' </summary>
    Private Sub FillActionList(ByVal pEnabled As Boolean)
        Dim objAction As Action
        Dim objListViewAction As Action

        txtRoleName.Text = ""
        txtRoleName.Enabled = pEnabled
        lstActions.Enabled = True
        lstActions.Items.Clear()
        lstActions.Columns.Clear()
        lstActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)

        If mobjActionCollection IsNot Nothing Then
            For Each objAction In mobjActionCollection
                objListViewAction = New Action(objAction.ActionId, objAction.Text)
                lstActions.Items.Add(objListViewAction)
            Next objAction
        End If
    End Sub

    ''' <summary>
    ''' Does the same rebuild for the user-actions tab, with new Action copies and a single header
    ''' column. The list stays empty when no actions were loaded.
    ''' </summary>
    Private Sub FillUserActionList()
        Dim objAction As Action
        Dim objListViewAction As Action

        lstUserActions.Items.Clear()
        lstUserActions.Columns.Clear()
        lstUserActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)

        If mobjActionCollection IsNot Nothing Then
            For Each objAction In mobjActionCollection
                objListViewAction = New Action(objAction.ActionId, objAction.Text)
                lstUserActions.Items.Add(objListViewAction)
            Next objAction
        End If
    End Sub

    Private Sub EnableUserActionsSelectButtons(ByVal pEnabled As Boolean)
        btnAddAllowUserAction.Enabled = pEnabled
        btnAddAllowUserActions.Enabled = pEnabled
        btnRemAllowUserAction.Enabled = pEnabled
        btnRemAllowUserActions.Enabled = pEnabled
        btnAddDisAllowUserActions.Enabled = pEnabled
        btnAddDisAllowUserAction.Enabled = pEnabled
        btnRemDisAllowUserAction.Enabled = pEnabled
        btnRemDisAllowUserActions.Enabled = pEnabled

    End Sub
    Private Sub EnableUserActionLists(ByVal pEnabled As Boolean)
        lstAllowedUserActions.Enabled = pEnabled
        lstDisAllowedUserActions.Enabled = pEnabled
    End Sub
    ''' <summary>
    ''' Adds the header column to every ListView. Shared lists get a fixed width of 200, and the
    ''' others get their control width minus 4 so the column fits inside the control. Only
    ''' lstDisAllowedUserActions has its columns cleared first, so calling this again would stack
    ''' duplicate headers on the others. It is called only after a successful action load.
    ''' </summary>
    Private Sub FillListViewsHeader()

        lstActions.Columns.Add("ACTIONS", 200, HorizontalAlignment.Center)
        lstAllowedActions.Columns.Add("ALLOWED  ACTIONS", lstAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstDisAllowedActions.Columns.Add("DISALLOWED  ACTIONS", lstDisAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstAssignedUserRoles.Columns.Add("ASSIGNED  ROLES", lstAssignedUserRoles.Width - 4, HorizontalAlignment.Center)

        lstUserRoles.Columns.Add("EXISTING ROLES", lstUserRoles.Width - 4, HorizontalAlignment.Center)

        lstUserActions.Columns.Add("ACTIONS ", 200, HorizontalAlignment.Center)
        lstAllowedUserActions.Columns.Add("ALLOWED  ACTIONS ", lstAllowedUserActions.Width - 4, HorizontalAlignment.Center)
        lstDisAllowedUserActions.Columns.Clear()
        lstDisAllowedUserActions.Columns.Add("DISALLOWED  ACTIONS", 200, HorizontalAlignment.Center)

    End Sub

    ''' <summary>
    ''' Hides this form and shows the shared user search form in single-select mode. In MDI mode the
    ''' search form becomes a child of this form's MDI parent. This form reappears only in
    ''' ReceiveSelectedUser, which is wired to the search form's SelectionFinished event.
    ''' </summary>
    Private Sub UserSearch()

        Visible = False

        If gblnMDIChild Then
            mobjFrmUserSearch.MdiParent = MyBase.MdiParent
        End If

        mobjFrmUserSearch.MultiSelect = False
        mobjFrmUserSearch.Show()
    End Sub

    ''' <summary>
    ''' Writes the chosen user's back-office id into the box named by mstrButtonName.
    ''' "btnSearchUser" targets the user-roles tab and "btnUserSearch" targets the user-actions tab,
    ''' and any other value writes nothing. The user is read from index 1 of e.Users. The form is
    ''' made visible again whether or not a user was picked.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As UserSearchEventArgs)

        If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
            If e.Users.Count > 0 Then
                Dim objUser As SearchedUser = CType(e.Users.Item(1), Search.SearchedUser)
                Select Case mstrButtonName
                    Case "btnSearchUser"
                        txtUSBackOfficeId.Text = objUser.BackOfficeId
                    Case "btnUserSearch"
                        txtUserBackOfficeId.Text = objUser.BackOfficeId
                End Select
            End If
        End If

        ' The sender is typed as Object, so Hide is a late-bound call on the search form that
        ' raised the event.
        If sender IsNot Nothing Then
            sender.Hide()
        End If

        Visible = True
    End Sub

    ''' <summary>
    ''' Captures the count first and then always takes the item at index 0. Each removal shifts the
    ''' remaining items down, so a rising index would skip items. For example, with A, B, C the
    ''' three passes move A, then B, then C, and they are appended to the target in their original
    ''' order.
    ''' </summary>
    Private Shared Sub MoveAllActions(ByRef pLstSource As ListView, ByRef pLstTarget As ListView)
        Dim lngItems As Integer
        Dim intLoopIndex As Integer
        Dim objAction As Action

        lngItems = pLstSource.Items.Count
        If lngItems > 0 Then
            For intLoopIndex = 0 To lngItems - 1
                objAction = pLstSource.Items.Item(0)
                pLstSource.Items.Remove(objAction)
                pLstTarget.Items.Add(objAction)
            Next intLoopIndex
        End If
    End Sub

    ''' <summary>
    ''' Removing an item also drops it from SelectedItems, so reading Item(0) on each pass walks
    ''' through the whole selection. For example, with A, B, C, D and B and D selected, the count is
    ''' 2: the first pass moves B and the second moves D. A count of zero runs no passes. Both
    ''' selections are cleared afterwards so no highlight is left over in either list.
    ''' </summary>
    Private Shared Sub MoveSelectedActions(ByRef pLstSource As ListView, ByRef pLstTarget As ListView)
        Dim lngItems As Integer
        Dim intLoopIndex As Integer
        Dim objAction As Action

        lngItems = pLstSource.SelectedItems.Count

        For intLoopIndex = 0 To lngItems - 1
            objAction = pLstSource.SelectedItems.Item(0)
            pLstSource.Items.Remove(objAction)
            pLstTarget.Items.Add(objAction)
        Next intLoopIndex
        pLstSource.SelectedItems.Clear()
        pLstTarget.SelectedItems.Clear()
    End Sub

    ''' <summary>
    ''' Scans the assigned-roles list in order and returns True at the first item whose RoleId
    ''' equals the given id. An empty list returns False.
    ''' </summary>
    Public Function CheckDuplicateRoles(ByVal pstrRoleId As String) As Boolean
        Dim intLoopIndex As Integer
        Dim objRole As Role
        CheckDuplicateRoles = False
        If lstAssignedUserRoles.Items.Count > 0 Then
            For intLoopIndex = 0 To lstAssignedUserRoles.Items.Count - 1
                objRole = lstAssignedUserRoles.Items.Item(intLoopIndex)
                If pstrRoleId = objRole.RoleId Then
                    CheckDuplicateRoles = True
                    Exit For
                End If
            Next intLoopIndex
        End If
    End Function
    ''' <summary>
    ''' Loads every action once. The key and value arrays are sent with no entries set, so no filter
    ''' is applied.
    ''' </summary>
    Private Sub frmUserRoles_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim strKeys(1) As String
        Dim strValues(1) As String
        Dim strReply As String
        Dim lngCount As Integer

        txtRole.Focus()
        Call InitializeTapRoles()
        Call RefreshTapUserRoles()
        Call RefreshTapUserActions()
        Dim objAction As Action

        Me.Cursor = Cursors.WaitCursor
        ' In this reply, numberOfFields(1) gives the action count, and the ids and texts are read
        ' column by column from rows 1 and 2. For example, getField(1, 3) and getField(2, 3) are
        ' the fourth action's id and text.
        strReply = GetDataFromServer(Constants.ActionBean.SERVLET_GET_ACTIONS, strKeys, strValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(strReply)

        ' On error, headers are not added and the collection is not built, so later fills find it
        ' Nothing.
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle,
                        MyBase.Text, CommonDialog.CustomDialogIcons.Error)
        Else
            FillListViewsHeader()
            mobjActionCollection = New Collection
            If mobjRecordHelper.numberOfFields(1) <> 0 Then
                For lngCount = 0 To mobjRecordHelper.numberOfFields(1) - 1
                    objAction = New Action(mobjRecordHelper.getField(1, lngCount), mobjRecordHelper.getField(2, lngCount))
                    ' The same Action instance goes into both the shared collection and
                    ' lstActions.
                    mobjActionCollection.Add(objAction)
                    lstActions.Items.Add(objAction)
                Next
            Else
                ' An empty action set leaves the collection Nothing, which FillActionList,
                ' FillUserActionList and GetRoleDetails all check before they loop.
                mobjActionCollection = Nothing
            End If
            lstUserActions.Items.Clear()
        End If
        Me.Cursor = Cursors.Default
        ' These panels are hidden on both the success and the error path.
        pnlUserActions.Visible = False
        pnlSaveCancel.Visible = False
        pnlAddRemove.Visible = False
    End Sub

    ''' <summary>
    ''' Lists the roles whose name matches the trimmed filter text. An empty filter is sent as an
    ''' empty value, and the server decides what it matches.
    ''' </summary>
    Private Sub Find()
        Dim intCount As Integer
        Dim strKeys(2) As String
        Dim strValues(2) As String
        Dim strReply As String
        Dim objRole As Role
        Dim lngCount As Integer
        Me.Cursor = Cursors.WaitCursor
        lstRoles.Enabled = True
        lstRoles.Items.Clear()
        ' The columns are cleared here and re-added on success, so repeated searches don't stack
        ' header columns.
        lstRoles.Columns.Clear()
        strKeys(0) = (PARAMROLENAME)
        strValues(0) = txtRole.Text.Trim
        strReply = GetDataFromServer(Constants.RoleBean.SERVLET_LIST_ROLES, strKeys, strValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(strReply)
        Me.Cursor = Cursors.Default
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle,
                                    MyBase.Text, CommonDialog.CustomDialogIcons.Error)
            ' On error the tab goes back to its search state, and lstRoles is left without a
            ' column.
            RefreshTapRoles()
        Else
            lstRoles.Columns.Add(" EXISTING ROLES", lstRoles.Width - 4, HorizontalAlignment.Center)
            ' Row 0 field 2 holds the role count. Convert.ToInt16 throws if the value is past
            ' 32767 or is not numeric.
            intCount = System.Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            If intCount > 0 Then
                If mobjRecordHelper.numberOfFields(1) <> 0 Then
                    For lngCount = 0 To mobjRecordHelper.numberOfFields(1) - 1
                        ' As with actions, role ids are in row 1 and names in row 2, indexed by
                        ' position.
                        objRole = New Role(mobjRecordHelper.getField(1, lngCount), mobjRecordHelper.getField(2, lngCount))
                        lstRoles.Items.Add(objRole)
                    Next lngCount
                End If
                btnDeleteRole.Enabled = True
                btnGetRoleDetails.Enabled = True
            Else
                btnDeleteRole.Enabled = False
                btnGetRoleDetails.Enabled = False
                CommonDialog.MyMessage.Show("No Such Role Present", gstrMyTitle, MyBase.Text, CommonDialog.CustomDialogIcons.Information)
            End If
            ' On every successful search, any previously loaded role details are cleared and
            ' locked, so actions from the last role can't be saved or edited against a new
            ' selection.
            btnSaveRoleActions.Enabled = False
            btnEditRole.Enabled = False
            ClearRoleActionLists()
            EnableRoleActionLists(False)
            EnableRoleActionsSelectButtons(False)
        End If
    End Sub

    Private Sub btnFindRoles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnFindRoles.Click
        Call Find()

    End Sub

    ''' <summary>
    ''' Moves every unassigned action into the allowed list. An empty source list does nothing.
    ''' </summary>
    Private Sub btnAddAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAllowActions.Click
        Call MoveAllActions(lstActions, lstAllowedActions)
    End Sub

#End Region


#Region "Control Events"


    ''' <summary>
    ''' An empty source list makes this handler do nothing silently. A non-empty list with no
    ''' selection shows a prompt instead of moving anything.
    ''' </summary>
    Private Sub btnAddAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddAllowAction.Click
        If lstActions.Items.Count > 0 Then
            If lstActions.SelectedItems.Count > 0 Then
                Call MoveSelectedActions(lstActions, lstAllowedActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Allowed", gstrMyTitle,
                        MyBase.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        End If

    End Sub

    Private Sub btnRemAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAllowAction.Click
        If lstAllowedActions.Items.Count > 0 Then
            If lstAllowedActions.SelectedItems.Count > 0 Then
                Call MoveSelectedActions(lstAllowedActions, lstActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle,
                        MyBase.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The "all" handlers below skip the selection checks, since MoveAllActions makes no passes on
    ''' an empty source list.
    ''' </summary>
    Private Sub btnRemAllAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemAllAllowActions.Click
        Call MoveAllActions(lstAllowedActions, lstActions)
    End Sub

    Private Sub btnAddDisAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddDisAllowActions.Click
        Call MoveAllActions(lstActions, lstDisAllowedActions)
    End Sub

    Private Sub btnAddDisAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddDisAllowAction.Click
        If lstActions.Items.Count > 0 Then

            If lstActions.SelectedItems.Count > 0 Then
                Call MoveSelectedActions(lstActions, lstDisAllowedActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Disallowed", gstrMyTitle,
                        MyBase.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        End If
    End Sub

    Private Sub btnRemDisAllowAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemDisAllowAction.Click
        If lstDisAllowedActions.Items.Count > 0 Then
            If lstDisAllowedActions.SelectedItems.Count > 0 Then
                Call MoveSelectedActions(lstDisAllowedActions, lstActions)
            Else
                CommonDialog.MyMessage.Show(" Please Select Actions to be Removed", gstrMyTitle,
                        MyBase.Text, CommonDialog.CustomDialogIcons.Information)
            End If
        End If
    End Sub

    Private Sub btnRemDisAllowActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemDisAllowActions.Click
        Call MoveAllActions(lstDisAllowedActions, lstActions)
    End Sub


    ''' <summary>
    ''' Loads the selected role's actions into the allowed, disallowed and unassigned lists. It
    ''' needs a selected item in lstRoles, because SelectedItems.Item(0) throws when nothing is
    ''' selected. The role is kept in mobjEditRole, and its RoleActions records are kept in
    ''' mobjRoleActionCollection.
    ''' </summary>
    Private Sub GetRoleDetails()
        Dim strReply As String
        Dim objAction As Action
        Dim objRoleAction As Action
        Dim lngCount As Integer
        Dim intCount As Integer
        Dim strKeys(2) As String
        Dim strValues(2) As String
        Dim objRoleActionRec As RoleActions
        Dim blnFound As Boolean
        Dim objLvwAction As Action
        Dim lngIndex As Integer

        Me.Cursor = Cursors.WaitCursor
        mobjEditRole = lstRoles.SelectedItems.Item(0)
        strKeys(0) = Constants.RoleBean.f_Id
        strValues(0) = mobjEditRole.RoleId

        ' This reply is laid out by rows. Row 0 field 2 is the count N. Rows 1 to N are one role
        ' action each: field 0 is the first RoleActions argument, field 1 the action id, field 2
        ' the flag (0 means allowed, 1 means disallowed), and field 3 the third RoleActions
        ' argument. Row N+1 holds the role's RowState and CreatedBy. With N = 2, rows 1 and 2 are
        ' actions and row 3 is role data.
        strReply = GetDataFromServer(Constants.RoleActionBean.SERVLET_GET_ROLE_DETAILS, strKeys, strValues, False, Nothing, False, "")
        mobjRecordHelper = New RecordHelper(strReply)
        If mobjRecordHelper.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(mobjRecordHelper.getField(0, 1).ToString, gstrMyTitle,
                                                MyBase.Text, CommonDialog.CustomDialogIcons.Error)
            ' On error the tab is reset, lstActions is refilled with every action, and the role
            ' list is emptied, so the user must search again.
            RefreshTapRoles()
            FillActionList(False)
            lstRoles.Items.Clear()
            lstRoles.Columns.Clear()
        Else
            lstActions.Items.Clear()
            EnableRoleActionLists(True)
            ClearRoleActionLists()
            txtRoleName.Enabled = True
            txtRoleName.Text = mobjEditRole.Text
            mobjRoleActionCollection = New Collection
            intCount = System.Convert.ToInt16(mobjRecordHelper.getField(0, 2))
            If intCount > 0 Then
                For lngCount = 0 To intCount - 1
                    If Not mobjActionCollection Is Nothing Then
                        For Each objAction In mobjActionCollection
                            ' A record is used only if its action id matches one in the shared
                            ' collection, and Exit For stops at the first match. An unmatched
                            ' record adds no list entry and no RoleActions record. A flag other
                            ' than 0 or 1 still records a RoleActions entry but puts the action in
                            ' neither list.
                            If objAction.ActionId = mobjRecordHelper.getField(lngCount + 1, 1) Then
                                objRoleAction = New Action(objAction.ActionId, objAction.Text)
                                If mobjRecordHelper.getField(lngCount + 1, 2) = 0 Then
                                    lstAllowedActions.Items.Add(objRoleAction)
                                ElseIf mobjRecordHelper.getField(lngCount + 1, 2) = 1 Then
                                    lstDisAllowedActions.Items.Add(objRoleAction)
                                End If
                                objRoleAction = Nothing
                                objRoleActionRec = New RoleActions(mobjRecordHelper.getField(lngCount + 1, 0),
                                                mobjRecordHelper.getField(lngCount + 1, 1), mobjRecordHelper.getField(lngCount + 1, 3))
                                mobjRoleActionCollection.Add(objRoleActionRec)
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If

            ' The role's metadata row is read only when row N+1 has fields. Otherwise RowState and
            ' CreatedBy keep their earlier values.
            If mobjRecordHelper.numberOfFields(intCount + 1) <> 0 Then
                mobjEditRole.RowState = mobjRecordHelper.getField(intCount + 1, 0)
                mobjEditRole.CreatedBy = mobjRecordHelper.getField(intCount + 1, 1)
            End If
            ' Unassigned actions are those found in neither the allowed nor the disallowed list.
            ' For example, with actions 1 to 5, where 2 is allowed and 4 is disallowed, lstActions
            ' gets 1, 3 and 5.
            lstActions.Columns.Clear()
            lstActions.Columns.Add("UNASSIGNED ACTIONS", 200, HorizontalAlignment.Center)

            If Not mobjActionCollection Is Nothing Then
                For Each objAction In mobjActionCollection
                    blnFound = False
                    If lstAllowedActions.Items.Count > 0 Then
                        For lngIndex = 0 To lstAllowedActions.Items.Count - 1
                            objLvwAction = lstAllowedActions.Items.Item(lngIndex)
                            If objAction.ActionId = objLvwAction.ActionId Then
                                blnFound = True
                                Exit For
                            End If
                        Next lngIndex
                    End If
                    If lstDisAllowedActions.Items.Count > 0 Then
                        For lngIndex = 0 To lstDisAllowedActions.Items.Count - 1
                            objLvwAction = lstDisAllowedActions.Items.Item(lngIndex)
                            If objAction.ActionId = objLvwAction.ActionId Then
                                blnFound = True
                                Exit For
                            End If
                        Next lngIndex
                    End If
                    If blnFound = False Then
                        ' The collection's own Action instance is added here, whereas the allowed
                        ' and disallowed entries were built as new copies above.
                        lstActions.Items.Add(objAction)
                    End If
                Next objAction
            End If
            ' The details are left read-only: the lists, the name box and lstActions are disabled,
            ' and only btnEditRole is switched on here.
            EnableRoleActionLists(False)
            txtRoleName.Enabled = False
            lstActions.Enabled = False
            btnEditRole.Enabled = True
        End If
        ' The role selection is cleared on both the success and the error path.
        lstRoles.SelectedItems.Clear()
        Me.Cursor = Cursors.Default

    End Sub

#End Region

End Class
