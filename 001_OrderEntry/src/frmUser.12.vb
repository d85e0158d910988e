' Maintains user settings on this form in three areas: looking up and assigning the MTM admin
' through server calls, checking PAN format, and building deposit-preference bitmasks that depend
' on the selected product. The MTM path starts at btnSetMTMAdmin_Click, which stores the trimmed
' text in MTMUSID and calls SetMTMAdmin; after a successful save in add mode, findMTMAdminUser
' reads the current admin back into txtMTMUser. FillUsersListBox turns a server record set into
' UserItem rows. Each delivery checkbox handler adds or removes one power-of-two bit in
' ValDepositPreference_Del and shows the total, and a product change resets both totals to zero.
Imports System.Text.RegularExpressions
Imports Constants
Imports Infrastructure
Imports GUI
Imports CommonDialog

Partial Public Class frmUser
    Inherits GUI.cmpForm

    ' This variable holds the ID of the user

    ' Variable to store Listview to hold users of selected MTM user

    'This variable is added to SetMTMAdmin and GetMTMAdmin

    'Holds products displayed in cboProduct

    '-> Added to Facilitate Multiple Deposits
    '-> Declaration of Class Variables used to set the Multiple DepositsFlags


#Region "MTM ADMIN"

    'Fills the list of users returned from the stored procedure
    Private Sub FillUsersListBox(ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        ' Every field is read as a String, including the id and status, so UserItem gets the raw
        ' text from the record set.
        Dim llngNumRows As Integer
        Dim j As Integer

        Dim llngId As String
        Dim lstrFirstName As String
        Dim lstrLastName As String
        Dim lintStatusID As String
        Dim lstrLoginId As String
        Dim lstrBackOfficeId As String

        'Variable added in Nov 2008
        Dim lstrIsMTMUser As String

        ' Layout stays suspended while the list is rebuilt and resumes at the end, so rows do not
        ' redraw one at a time.
        lstUsers.SuspendLayout()

        lstUsers.Items.Clear()
        FillUserHeader()

        ' Row ROW_DATA_START is the first data row, so this is true only when at least one data
        ' row comes after the heading. If the start row is 1 and there are 4 records, j runs from
        ' 1 to 3.
        If pobjRecordHelper.numberOfRecords > General.ROW_DATA_START Then



            llngNumRows = pobjRecordHelper.numberOfRecords

            'This is added to clear the values that were teh last saved for MTM
            lstUsersfrMTM = New ListView

            'Add 1 as number starts at 1 i.e. the first row is heading
            For j = General.ROW_DATA_START To llngNumRows - 1

                llngId = pobjRecordHelper.getFieldByName(j, UserBean.f_Id)
                lstrFirstName = pobjRecordHelper.getFieldByName(j, UserBean.f_FirstName)
                lstrLastName = pobjRecordHelper.getFieldByName(j, UserBean.f_LastName)
                lintStatusID = pobjRecordHelper.getFieldByName(j, UserBean.f_Status)
                lstrLoginId = pobjRecordHelper.getFieldByName(j, UserBean.f_LoginId)
                lstrBackOfficeId = pobjRecordHelper.getFieldByName(j, UserBean.f_BackOfficeId)

                'Changes made Nov 2008
                lstrIsMTMUser = pobjRecordHelper.getFieldByName(j, MTMPercentage.f_MTMADMIN)

                ' The value is overwritten on every row, so after the loop the text box holds the
                ' MTM admin field of the last row.
                txtMTMUser.Text = lstrIsMTMUser 'Set the name of the MTM user assigned to the additional users

                ' Rows go into the newly created lstUsersfrMTM. lstUsers only gets the cleared
                ' items and the header from FillUserHeader.
                lstUsersfrMTM.Items.Add(New UserItem(llngId, lstrFirstName, lstrLastName, lintStatusID, _
                        lstrLoginId, lstrBackOfficeId, lstrIsMTMUser))

            Next
        End If

        ' Pairs with the SuspendLayout call above and runs whether or not any rows were read.
        lstUsers.ResumeLayout()

    End Sub

    'Find MTM admin user
    Private Sub findMTMAdminUser()


        '10 Nov 2008
        Dim lstrParams(4) As String
        ' Only index 0 of each array is filled. The parameter and value arrays are matched by
        ' position when passed to GetDataFromServer.
        Dim lstrValues(4) As String

        'Variable change (Nov 2008i)
        Dim lstrReturned As String
        Dim ArrTxtMTM() As String

        ' Starts as Nothing so that a failed server call, which only shows the error message,
        ' leaves the text box unchanged.
        lstrReturned = Nothing

        'Set the mouse pointer to the wait representation
        Me.Cursor = Cursors.WaitCursor

        lstrParams(0) = UserConstants.PARAMUSLOGGEDINID
        lstrValues(0) = gobjUtilityLoginDetails.UserLoginId

        'Get the data from the server
        Try

            ' The server call is keyed by the logged-in user's login id. The reply is a
            ' pipe-delimited string whose first character is a status code.
            lstrReturned = GetDataFromServer(UserConstants.SERVLET_GET_MTM_ADMIN, lstrParams, lstrValues, False, Nothing, False, "")

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try

        ' A leading "0" marks success here. Any other reply, including an empty one, leaves
        ' txtMTMUser unchanged, because the Else branch does nothing.
        If Not String.IsNullOrEmpty(lstrReturned) AndAlso lstrReturned.Substring(0, 1) = "0" Then

            If Not lstrReturned Is Nothing Then
                ' For a reply such as "0|name", the second element becomes the displayed admin. A
                ' reply with no pipe has no element 1, so indexing it would throw.
                ArrTxtMTM = lstrReturned.Split("|")
                txtMTMUser.Text = ArrTxtMTM(1)
            End If

        Else

        End If

        'Set the mouse pointer to the default
        Me.Cursor = Cursors.Default

    End Sub


    'For MTM Admin User
    'Sets MTM Admin Flag for Selected User
    Private Sub SetMTMAdmin()

        'Declaration
        Dim lstrReturned As String
        ' Only slot 0 is used, to carry the MTM admin user id taken from MTMUSID.
        Dim lstrParams(2) As String
        Dim lstrValues(2) As String
        Dim arrReturned() As String

        'Initialization
        lstrReturned = Nothing

        'Set the mouse pointer to the wait representation
        Me.Cursor = Cursors.WaitCursor

        lstrParams(0) = UserConstants.PARAMMTMADMINUSERID
        lstrValues(0) = MTMUSID


        'Get the data from the server
        Try

            lstrReturned = GetDataFromServer(UserConstants.SERVLET_SET_MTM_ADMIN, lstrParams, lstrValues, False, Nothing, False, "")
            ' The reply is split on "|". Element 0 is compared with SUCCESS_FLAG, and on failure
            ' element 1 carries the message shown to the user.
            arrReturned = lstrReturned.Split("|")

            If arrReturned(0) <> General.SUCCESS_FLAG Then
                MyMessage.Show(arrReturned(1).ToString(), "", Me.Text, CustomDialogIcons.Warning)
                ' Exit Sub inside the Try still runs the Finally block, so the cursor goes back to
                ' default on this early return as well.
                Exit Sub
            End If

            ' Both branches show the same message. Only in add mode is findMTMAdminUser called, to
            ' read the stored admin back into txtMTMUser.
            If mlngId = General.ADD_MODE Then
                MyMessage.Show("MTM Admin set Successfully", "", Me.Text, CustomDialogIcons.Information)
                findMTMAdminUser()
            Else
                MyMessage.Show("MTM Admin set Successfully", "", Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        Finally
            'Set the mouse pointer to the default
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Acts only when the text box has non-blank content. That trimmed text is what SetMTMAdmin
    ''' sends as the admin user id.
    ''' </summary>
    Private Sub btnSetMTMAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetMTMAdmin.Click
        Dim ltmpMTM As Boolean = False 'ADDED FOR MTM


        If txtMTMUser.Text.Trim() <> "" Then
            'ADDED FOR MTM
            MTMUSID = txtMTMUser.Text.Trim()
            If Not MTMUSID Is Nothing Then
                SetMTMAdmin()
            End If
        End If

    End Sub

#End Region

    Private Function ValidatePanCard(ByVal pstrpan As String) As Boolean

        Dim objregexObj As Regex
        Dim pattern As String

        ' The pattern is case-sensitive and anchored. "ABCDE1234F" matches, while any longer
        ' string that contains such a run fails, as do lowercase letters.
        pattern = "^[A-Z]{5}\d{4}[A-Z]{1}$"

        ' The regex is built fresh on each call. IsMatch on a Nothing string would throw rather
        ' than return False.
        objregexObj = New Regex(pattern)

        If Not objregexObj.IsMatch(pstrpan) Then

            Return False
        Else

            Return True

        End If


    End Function

#Region " Control Handlers "

    Private Sub FillProductCombo()
        ' If Product has n entries, the loop runs from index 0 to n - 1.
        Dim intEndIndex As Integer = Product.Length - 1
        Dim intCount As Integer
        For intCount = 0 To intEndIndex
            ' Items already in the combo are skipped, so calling this again or having repeated
            ' entries in Product adds no duplicates.
            If cboProduct.Items.Contains(Product(intCount)) = False Then
                cboProduct.Items.Add(Product(intCount))
            End If
        Next
        ' Selects the first product. When this changes the selection,
        ' cboProduct_SelectedIndexChanged runs and sets up the matching deposit panel.
        cboProduct.SelectedIndex = 0

    End Sub

    Private Sub cboProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProduct.SelectedIndexChanged
        Try
            ' Tag values are refreshed before the panels and the permission controls are set from
            ' them below.
            SetMultipleDepositsPermissionsTagValues()
            ' The first product shows pnlDepositPreferences; any other product shows the delivery
            ' panel instead. Both branches reset the two running totals to zero, so the bit sums
            ' start again after each product switch.
            If cboProduct.Text.Trim() = Product(0) Then
                pnlDepositPreferences.Visible = True
                pnlDelDepositPreferences.Visible = False

                ValDepositPreference_Del = 0
                ValDepositPreference = 0

            Else

                pnlDepositPreferences.Visible = False
                pnlDelDepositPreferences.Visible = True

                ValDepositPreference_Del = 0
                ValDepositPreference = 0

            End If
            ' The margin and delivery preference values are passed as strings to set up the
            ' permission controls for the panel now shown.
            SetDepositPrefPermissionsControls(CStr(USMarginProductPref), CStr(USDeliveryProductPref))


        Catch ex As Exception

            ' Errors are only logged, so a failure here leaves the panels as they were set before
            ' the exception.
            Logger.WriteLog("Error in cboProduct_SelectedIndexChanged : " & ex.Message)


        End Try
    End Sub

    Private Sub ClearControls()
        Try
            Dim gpControl As Control
            ' Every direct child of grpMultipleDepFlags is checked. Nested containers inside the
            ' group are not walked.
            For Each gpControl In grpMultipleDepFlags.Controls
                ' The type is found by comparing its full name as a string, so a control of a
                ' class derived from CheckBox does not match and stays checked.
                If gpControl.GetType().ToString = General.TYPE_CHECK_BOX Then
                    ' Only boxes that are currently checked are changed. Any CheckedChanged
                    ' handler wired to such a box runs on the uncheck and subtracts its bit.
                    If CType(gpControl, CheckBox).Checked = True Then
                        CType(gpControl, CheckBox).Checked = False
                    End If
                End If
            Next


        Catch ex As Exception

            Logger.WriteLog("Error in SetMultipleDepositsPermissionsTagValues : " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Each handler below follows the same rule. Checking a box adds 2 raised to its Tag to
    ''' ValDepositPreference_Del, and unchecking subtracts it. With Tags 0 and 2 checked the total
    ''' is 1 + 4 = 5; unchecking Tag 0 leaves 4.
    ''' </summary>
    Private Sub chkEQDeposit_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQDeposit_Del.CheckedChanged
        If chkEQDeposit_Del.Checked = True Then
            ' In VB the ^ operator returns a Double, so Tag 3 adds 8.0. A Tag that is not numeric
            ' makes CLng throw inside the event handler.
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQDeposit_Del.Tag))
            ' The running total is converted to text for display, so the text box always shows the
            ' current sum and not the single bit.
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQDeposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQAdhoc_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQAdhoc_Del.CheckedChanged
        If chkEQAdhoc_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQAdhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQAdhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQManualColl_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQManualColl_Del.CheckedChanged
        If chkEQManualColl_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQManualColl_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQManualColl_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQOtherDep_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQOtherDep_Del.CheckedChanged
        If chkEQOtherDep_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQOtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQOtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQCFS_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQCFS_Del.CheckedChanged
        If chkEQCFS_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQCFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQCFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Same add-or-subtract rule as the handlers above, for the bit whose position is this
    ''' checkbox's Tag.
    ''' </summary>
    Private Sub chkEQD_Fut_Deposit_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Fut_Deposit_Del.CheckedChanged
        If chkEQD_Fut_Deposit_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Fut_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Fut_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Fut_Adhoc_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Fut_Adhoc_Del.CheckedChanged
        If chkEQD_Fut_Adhoc_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Fut_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Fut_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Fut_ManualColl_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Fut_ManualColl_Del.CheckedChanged
        If chkEQD_Fut_ManualColl_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Fut_ManualColl_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Fut_ManualColl_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Fut_OtherDep_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Fut_OtherDep_Del.CheckedChanged
        If chkEQD_Fut_OtherDep_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Fut_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Fut_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Fut_CFS_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Fut_CFS_Del.CheckedChanged
        If chkEQD_Fut_CFS_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Fut_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Fut_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Same add-or-subtract rule. Two boxes that share a Tag would add the same power twice, so
    ''' each Tag must be unique for the sum to decode into separate flags.
    ''' </summary>
    Private Sub chkEQD_Opt_Deposit_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Opt_Deposit_Del.CheckedChanged
        If chkEQD_Opt_Deposit_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Opt_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Opt_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Opt_Adhoc_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Opt_Adhoc_Del.CheckedChanged
        If chkEQD_Opt_Adhoc_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Opt_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Opt_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Opt_Manual_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Opt_Manual_Del.CheckedChanged
        If chkEQD_Opt_Manual_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Opt_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Opt_Manual_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Opt_OtherDep_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Opt_OtherDep_Del.CheckedChanged
        If chkEQD_Opt_OtherDep_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Opt_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Opt_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkEQD_Opt_CFS_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEQD_Opt_CFS_Del.CheckedChanged
        If chkEQD_Opt_CFS_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkEQD_Opt_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkEQD_Opt_CFS_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Same add-or-subtract rule, applied to the box's own Tag.
    ''' </summary>
    Private Sub chkCurrD_Fut_Deposit_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCurrD_Fut_Deposit_Del.CheckedChanged
        If chkCurrD_Fut_Deposit_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkCurrD_Fut_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkCurrD_Fut_Deposit_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkCurrD_Fut_Adhoc_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCurrD_Fut_Adhoc_Del.CheckedChanged
        If chkCurrD_Fut_Adhoc_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkCurrD_Fut_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkCurrD_Fut_Adhoc_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    Private Sub chkCurrD_Fut_ManualColl_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCurrD_Fut_ManualColl_Del.CheckedChanged
        If chkCurrD_Fut_ManualColl_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkCurrD_Fut_ManualColl_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkCurrD_Fut_ManualColl_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

    ''' <summary>
    ''' Same add-or-subtract rule as the handlers above. The total shown in txtDepositPrefValue is
    ''' correct only if it was zero when the first box was checked, which is the value the product
    ''' change sets.
    ''' </summary>
    Private Sub chkCurrD_Fut_OtherDep_Del_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCurrD_Fut_OtherDep_Del.CheckedChanged
        If chkCurrD_Fut_OtherDep_Del.Checked = True Then
            ValDepositPreference_Del = ValDepositPreference_Del + (2 ^ CLng(chkCurrD_Fut_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        Else
            ValDepositPreference_Del = ValDepositPreference_Del - (2 ^ CLng(chkCurrD_Fut_OtherDep_Del.Tag))
            txtDepositPrefValue.Text = ValDepositPreference_Del
        End If
    End Sub

#End Region


End Class
