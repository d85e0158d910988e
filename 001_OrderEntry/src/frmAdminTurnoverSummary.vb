' Screen that queries the server for turnover summary rows, filtered by user, exchange, segment,
' market and a group flag, and then fetches the detail rows for a chosen summary row. Load builds
' fixed parameter-name arrays indexed by the two enums. It also decides, from the logged-in user's
' type and sub-user count, whether the user is picked by text boxes with a search form, by paired
' combos, or fixed to the user's own ids. btnFind_Click fills the summary value array from
' whichever mode is visible and passes names and values to GetDataFromServer. DisplaySummary does
' the same with the detail arrays, using the selected row's first column. Both responses are
' parsed by RecordHelper, where a nonzero status in field (0,0) means field (0,1) holds an error
' message.
Imports RecordSplitter
Imports Utilities.UtilitiesHelper
Imports Constants.RmsConstants
Imports Constants.SearchConstants
Imports Constants.UserBean
Imports Constants.ScreenConstants
Imports Constants

Public Class frmAdminTurnoverSummary

#Region " Members "

    ''' <summary>
    ''' One user-search form lasts for the screen's lifetime, and its SelectionFinished event routes
    ''' the picked user to ReceiveSelectedUser.
    ''' </summary>
    Private mobjFrmUserSearch As Search.frmUserSearch
    ''' <summary>
    ''' Set while code writes the three user text boxes, so their TextChanged handlers do not clear
    ''' one another.
    ''' </summary>
    Private mblnFillingFromSearch As Boolean

    'for summary
    Private mstrSummaryParameterNames() As String
    ''' <summary>
    ''' Paired by position with the names array above: the value at a SummaryParameters index is
    ''' sent under the name at the same index. Both arrays are sized in Load.
    ''' </summary>
    Private mstrSummaryParameterValues() As String

    'for detail
    Private mstrDetailParameterNames() As String
    ''' <summary>
    ''' Paired by position with the detail names array in the same way.
    ''' </summary>
    Private mstrDetailParameterValues() As String

#End Region

#Region " Enums "
    ''' <summary>
    ''' These are array positions, not declaration order: Id 0, LoginId 1, BackOfficeId 2, Exchange
    ''' 3, Segment 4, Group 5, Market 6 and SIZE 7. Segment and Exchange have explicit values, so
    ''' inserting or reordering members can shift Group, Market and SIZE and must stay in step with
    ''' the arrays built in Load.
    ''' </summary>
    Public Enum SummaryParameters
        Id
        LoginId
        BackOfficeId
        Segment = 4
        Exchange = 3
        Group = 5
        Market
        SIZE
    End Enum
    ''' <summary>
    ''' TurnOverSummaryKey is 0 and SIZE is 1, so Load allocates detail arrays with indexes 0 to 3.
    ''' </summary>
    Public Enum DetailParameters
        TurnOverSummaryKey
        SIZE
    End Enum
#End Region

#Region " Methods "
    ''' <summary>
    ''' Takes the entry at index 1 of e.Users as the chosen user and copies its three ids into the
    ''' text boxes. A missing or empty user list leaves the boxes unchanged.
    ''' </summary>
    Private Sub ReceiveSelectedUser(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        Try
            If e IsNot Nothing AndAlso e.Users IsNot Nothing Then
                With e.Users
                    If .Count > 0 Then

                        Dim objUser As Search.SearchedUser = .Item(1)

                        ' Without the flag, setting LoginId would fire txtUSLOGINID_TextChanged
                        ' and blank the back-office id and id. The next assignment would then
                        ' blank LoginId, leaving only the last box filled.
                        mblnFillingFromSearch = True
                        txtUSLOGINID.Text = objUser.LoginId
                        txtUSBackOfficeId.Text = objUser.BackOfficeId
                        txtUSID.Text = objUser.Id

                        mblnFillingFromSearch = False
                    End If
                End With
            End If

        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "ReceiveSelectedUser", ex)
        End Try

        ' Runs after the Try, so the search form is hidden and this form restored even if reading
        ' the selection failed.
        If sender IsNot Nothing Then sender.Hide()
        Me.Visible = True
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " Events "
    Private Sub frmAdminTurnoverSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SIZE + 2 is an upper bound, so the summary arrays get 10 slots (0 to 9) and the detail
        ' arrays get 4 (0 to 3). Only the enum positions receive names below.
        ReDim Me.mstrSummaryParameterNames(SummaryParameters.SIZE + 2)
        ReDim Me.mstrSummaryParameterValues(SummaryParameters.SIZE + 2)
        ReDim Me.mstrDetailParameterNames(DetailParameters.SIZE + 2)
        ReDim Me.mstrDetailParameterValues(DetailParameters.SIZE + 2)

        '-- Intialising fixed param names
        Me.mstrSummaryParameterNames(SummaryParameters.Id) = UserBean.f_Id
        Me.mstrSummaryParameterNames(SummaryParameters.LoginId) = UserBean.f_LoginId
        Me.mstrSummaryParameterNames(SummaryParameters.BackOfficeId) = UserBean.f_BackOfficeId
        Me.mstrSummaryParameterNames(SummaryParameters.Exchange) = PARAMEXCHANGE
        Me.mstrSummaryParameterNames(SummaryParameters.Segment) = PARAMSEGMENT
        Me.mstrSummaryParameterNames(SummaryParameters.Group) = PARAMGROUP
        Me.mstrSummaryParameterNames(SummaryParameters.Market) = PARAMMARKET

        Me.mstrDetailParameterNames(DetailParameters.TurnOverSummaryKey) = PARAMTURNOVERSUMMARYKEY

        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(Me.cboExchange, gobjUtilityEMS.GetExchangeId(gstrDefaultExchange))

        ' One search form is made per screen and reused by btnFindUser_Click. It is disposed
        ' when this form closes.
        mobjFrmUserSearch = New Search.frmUserSearch
        ' ReceiveSelectedUser runs each time the search form finishes a selection, and FormClosed
        ' removes this handler.
        AddHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser

        Me.ctlInheritedList.ScreenId = SCREEN_TURNOVER_SUMMARY
        Me.ctlDetailInheritedList.ScreenId = SCREEN_TURNOVER_DETAILS

        ' All user pickers start disabled and hidden, and the branches below turn one mode on.
        ' btnFind_Click uses txtUSLOGINID.Visible to tell text mode from combo mode. A user
        ' matching no branch therefore lands in combo mode with nothing selected and, without
        ' Group, sends empty user ids.
        txtUSID.Enabled = False
        txtUSLOGINID.Enabled = False
        txtUSBackOfficeId.Enabled = False
        cboUSBackOfficeId.Enabled = False
        cboUSLOGINID.Enabled = False
        txtUSID.Visible = False
        txtUSLOGINID.Visible = False
        txtUSBackOfficeId.Visible = False
        cboUSBackOfficeId.Visible = False
        cboUSLOGINID.Visible = False

        If gobjUtilityLoginDetails.UserType = USER_TYPE_NORMAL _
                          Or gobjUtilityLoginDetails.UserType = USER_TYPE_NRI Then
            If gobjUtilityLoginDetails.HasSubUsers Then
                ' Sub-users exist but none are listed, so a free-text login id is taken and
                ' btnFindUser is not hidden.
                If gobjUtilityLoginDetails.NumberOfSubUsers <= 0 Then
                    'Populate Login Id Here
                    txtUSLOGINID.Enabled = True
                    txtUSLOGINID.Visible = True
                Else
                    'Populate Combo here
                    cboUSBackOfficeId.Items.Add("")
                    ' A blank entry goes first in both combos, so combo index n matches entry n -
                    ' 1 of the sub-user arrays. btnFind_Click relies on that offset.
                    cboUSBackOfficeId.Items.AddRange(gobjUtilityLoginDetails.SubUserBackOfficeIds)
                    cboUSLOGINID.Items.Add("")
                    cboUSLOGINID.Items.AddRange(gobjUtilityLoginDetails.SubUserLoginIds)

                    cboUSBackOfficeId.Enabled = True
                    cboUSLOGINID.Enabled = True
                    cboUSBackOfficeId.Visible = True
                    cboUSLOGINID.Visible = True
                    btnFindUser.Enabled = False
                    btnFindUser.Visible = False
                End If

            Else
                ' A normal or NRI user without sub-users can only query their own account. Their
                ' ids are written under the flag, the login box is shown but stays disabled, and
                ' Find User is hidden.
                mblnFillingFromSearch = True
                txtUSID.Text = gobjUtilityLoginDetails.UserId
                txtUSLOGINID.Text = gobjUtilityLoginDetails.UserLoginId
                txtUSBackOfficeId.Text = gobjUtilityLoginDetails.UserBackOfficeId
                mblnFillingFromSearch = False

                txtUSLOGINID.Visible = True

                btnFindUser.Enabled = False
                btnFindUser.Visible = False

            End If
        ElseIf gobjUtilityLoginDetails.HasSubUsers Or gobjUtilityLoginDetails.UserType = USER_TYPE_ADMINISTRATOR Then
            ' Users of any other type who have sub-users, and administrators with or without them,
            ' get the same text-or-combo choice as above.
            If gobjUtilityLoginDetails.NumberOfSubUsers <= 0 Then
                'Populate Login Id Here
                txtUSLOGINID.Enabled = True
                txtUSLOGINID.Visible = True
            Else
                'Populate Combo here
                cboUSBackOfficeId.Items.Add("")
                cboUSBackOfficeId.Items.AddRange(gobjUtilityLoginDetails.SubUserBackOfficeIds)
                cboUSLOGINID.Items.Add("")
                cboUSLOGINID.Items.AddRange(gobjUtilityLoginDetails.SubUserLoginIds)

                cboUSBackOfficeId.Enabled = True
                cboUSLOGINID.Enabled = True
                cboUSBackOfficeId.Visible = True
                cboUSLOGINID.Visible = True

                btnFindUser.Enabled = False
                btnFindUser.Visible = False
            End If
        End If

        ShowDockableMsgPnl(Me, pnlSearch, "TurnOver Summary", GUI.cmpPanel.DockPosition.DockLeft, Me.pnlListView, dockmanger)
        dockmanger.HideAllContents()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, True, Nothing, False)
    End Sub

    ''' <summary>
    ''' Builds the summary values from the visible picker mode and the three combos, then queries
    ''' URL_TURNOVER_SUMMARY. With Group ticked a user must be given first, and a Return inside the
    ''' Try leaves the sub without contacting the server.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            'check for parameters
            If Me.chkGroup.Checked Then
                If Me.txtUSLOGINID.Visible = True Then
                    ' In text mode any one filled box is enough, since a search fill sets all
                    ' three and typing sets one.
                    If (Me.txtUSID.Text.Trim.Length = 0 And Me.txtUSLOGINID.Text.Trim.Length = 0 And _
                          Me.txtUSBackOfficeId.Text.Trim.Length = 0) Then
                        Me.Cursor = Cursors.Default
                        CommonDialog.MyMessage.Show("Please select the user for whose group details should be shown", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        Return
                    End If
                Else
                    ' In combo mode the check fails only when neither combo has a selection.
                    If Me.cboUSLOGINID.SelectedIndex < 0 And Me.cboUSBackOfficeId.SelectedIndex < 0 Then
                        Me.Cursor = Cursors.Default
                        CommonDialog.MyMessage.Show("Please select the user for whose group details should be shown", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                        Return
                    End If
                End If
            End If

            Me.Cursor = Cursors.WaitCursor

            If txtUSLOGINID.Visible Then
                mstrSummaryParameterValues(SummaryParameters.Id) = Me.txtUSID.Text
                mstrSummaryParameterValues(SummaryParameters.LoginId) = Me.txtUSLOGINID.Text
                mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = Me.txtUSBackOfficeId.Text
            Else
                ' Index 0 is the blank entry, so index n maps to SubUserIds(n - 1); picking the
                ' third entry (index 2) sends SubUserIds(1). The login and back-office values come
                ' from both combos, which the LostFocus handlers keep on the same index.
                If Me.cboUSLOGINID.SelectedIndex > 0 Then
                    mstrSummaryParameterValues(SummaryParameters.Id) = gobjUtilityLoginDetails.SubUserIds(cboUSLOGINID.SelectedIndex - 1)
                    mstrSummaryParameterValues(SummaryParameters.LoginId) = cboUSLOGINID.SelectedItem
                    mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = cboUSBackOfficeId.SelectedItem
                Else
                    mstrSummaryParameterValues(SummaryParameters.Id) = ""
                    mstrSummaryParameterValues(SummaryParameters.LoginId) = ""
                    mstrSummaryParameterValues(SummaryParameters.BackOfficeId) = ""
                End If
            End If

            mstrSummaryParameterValues(SummaryParameters.Exchange) = gobjUtilityEMS.GetExchangeId(Me.cboExchange)
            mstrSummaryParameterValues(SummaryParameters.Segment) = gobjUtilityEMS.GetSegmentId(Me.cboSegment)
            If Me.chkGroup.Checked Then mstrSummaryParameterValues(SummaryParameters.Group) = "Y" Else mstrSummaryParameterValues(SummaryParameters.Group) = "N"
            mstrSummaryParameterValues(SummaryParameters.Market) = gobjUtilityEMS.GetMarketId(Me.cboMarket)
            ' Slots SIZE and SIZE + 1 (7 and 8) carry empty values, and Load sets no names for
            ' them.
            mstrSummaryParameterValues(SummaryParameters.SIZE) = ""
            mstrSummaryParameterValues(SummaryParameters.SIZE + 1) = ""

        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnFind_Click", ex)
        End Try

        Me.Cursor = Cursors.Default

        Try
            Dim strResponse As String = GetDataFromServer(URL_TURNOVER_SUMMARY, Me.mstrSummaryParameterNames, Me.mstrSummaryParameterValues, False, Nothing, False, "")
            Dim objRecord As New RecordHelper(strResponse)

            ' Convert.ToInt16 throws on a non-numeric status, which the Catch reports through
            ' ExceptionHandler.
            If Convert.ToInt16(objRecord.getField(0, 0)) <> 0 Then
                Me.Cursor = Cursors.Default

                CommonDialog.MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                ctlInheritedList.Items.Clear()
                ' The detail list is cleared too, so details from an earlier summary row do not
                ' stay beside the new summary.
                ctlDetailInheritedList.Items.Clear()

                ctlInheritedList.SetMessage(objRecord)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default

            ExceptionHandler(gstrMyTitle, "btnFind_Click", ex)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        DisplaySummary()
    End Sub
    ''' <summary>
    ''' Reopens the shared search form in single-select mode after clearing its previous results.
    ''' When gblnMDIChild is set, it joins this form's MDI parent. The chosen user comes back
    ''' through SelectionFinished.
    ''' </summary>
    Private Sub btnFindUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUser.Click
        Try
            mobjFrmUserSearch.MultiSelect = False
            mobjFrmUserSearch.Clear()
            If gblnMDIChild Then mobjFrmUserSearch.MdiParent = Me.MdiParent
            mobjFrmUserSearch.TopMost = True
            mobjFrmUserSearch.Show()
            mobjFrmUserSearch.Select()

        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnFindUser_Click", ex)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Typing a back-office id wipes the login id and id, so the boxes do not hold ids of different
    ''' users. Code that fills the boxes sets mblnFillingFromSearch to skip this.
    ''' </summary>
    Private Sub txtUSBackOfficeId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSBackOfficeId.TextChanged
        If Not mblnFillingFromSearch Then
            txtUSLOGINID.Text = ""
            txtUSID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the login id: typing it clears the back-office id and id.
    ''' </summary>
    Private Sub txtUSLOGINID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSLOGINID.TextChanged
        If Not mblnFillingFromSearch Then
            txtUSBackOfficeId.Text = ""
            txtUSID.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Both combos hold parallel lists with the same leading blank, so copying the index keeps the
    ''' login id and back-office id on the same sub-user.
    ''' </summary>
    Private Sub cboUSBackOfficeId_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUSBackOfficeId.LostFocus
        cboUSLOGINID.SelectedIndex = cboUSBackOfficeId.SelectedIndex
    End Sub
    Private Sub cboUSLOGINID_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUSLOGINID.LostFocus
        cboUSBackOfficeId.SelectedIndex = cboUSLOGINID.SelectedIndex
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Close raises FormClosed, which unhooks and disposes the search form.
            Me.Close()
            Me.mobjFrmUserSearch.Dispose()
        Catch ex As Exception
            ExceptionHandler(gstrMyTitle, "btnCancel_Click", ex)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Removing the handler stops a later SelectionFinished from reaching this closed form.
    ''' </summary>
    Private Sub frmAdminTurnoverSummary_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        If mobjFrmUserSearch IsNot Nothing Then
            RemoveHandler mobjFrmUserSearch.SelectionFinished, AddressOf ReceiveSelectedUser
            mobjFrmUserSearch.Dispose()
        End If
    End Sub
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        DisplaySummary()
    End Sub
    ''' <summary>
    ''' Shared by the Detail button and a double-click on the summary list. The first column of the
    ''' first selected row is the summary key sent to URL_TURNOVER_DETAILS; with no row selected,
    ''' only a message is shown. Failures here show ex.Message directly rather than going through
    ''' ExceptionHandler.
    ''' </summary>
    Public Sub DisplaySummary()
        Me.Cursor = Cursors.WaitCursor
        If Me.ctlInheritedList.SelectedItems.Count <> 0 Then
            Me.mstrDetailParameterValues(DetailParameters.TurnOverSummaryKey) = Me.ctlInheritedList.SelectedItems(0).SubItems(0).Text

            Try
                Dim strResponse As String = GetDataFromServer(URL_TURNOVER_DETAILS, mstrDetailParameterNames, mstrDetailParameterValues, False, Nothing, False, "")
                Dim objRecord As New RecordHelper(strResponse)

                ' Same status convention as the summary call: a nonzero field (0,0) means field
                ' (0,1) is the error text.
                If Convert.ToInt16(objRecord.getField(0, 0)) <> 0 Then
                    Me.Cursor = Cursors.Default

                    CommonDialog.MyMessage.Show(objRecord.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Else
                    Me.ctlDetailInheritedList.SetMessage(objRecord)
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End Try
        Else
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Please select the summary row for which details is required.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub
#End Region
End Class
