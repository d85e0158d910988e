''' <summary>
''' Changes the user's login password and, when the transaction-password panel is shown, the
''' transaction password as well. It checks the text boxes, then posts field and value arrays to
''' server servlets through GetDataFromServer. Which path btnSubmit_Click takes depends only on
''' pnlTransPwd.Visible. Load sets that from the shared ShowTransPwd flag, and
''' EnableDisableTransPwdPanel changes it again after each server reply. The shared mstrResult
''' carries "OK", "CANCEL" or "EXIT" to callers and to the Closing handler, which decides from it
''' whether the form may close; Activated resets it to "EXIT" each time the form is activated.
''' </summary>
Public Class frmChangePwd

    ''' <summary>
    ''' Set only through IsOpenAsDialog. When True, the login request names the USERFLAG field, and
    ''' closing with EXIT asks whether to quit the application.
    ''' </summary>
    Private mblnIsDialog As Boolean

    Public WriteOnly Property IsOpenAsDialog() As Boolean
        Set(ByVal value As Boolean)
            mblnIsDialog = value
        End Set
    End Property

    ''' <summary>
    ''' Shared by every instance of the form, so it holds the outcome of whichever instance set it
    ''' last. This code sets only "OK", "CANCEL" and "EXIT".
    ''' </summary>
    Public Shared mstrResult As String
    ''' <summary>
    ''' Read once in Load to choose the starting layout, so it must be set before the form loads.
    ''' </summary>
    Public Shared ShowTransPwd As Boolean
    ''' <summary>
    ''' Filled in Load from configuration and used only in the success message.
    ''' </summary>
    Private mintNoofDays As Integer
    ''' <summary>
    ''' Checks stop at the first problem: a message is shown, focus moves to the offending box, and
    ''' mstrResult becomes CANCEL. With the transaction panel visible, the transaction request goes
    ''' first and the login request only follows a success reply. A login failure at that point
    ''' therefore comes after the transaction request has already returned success.
    ''' </summary>
    Private Sub btnSubmit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnSubmit.Click


        Dim strResponse As String = ""

        Dim astrResponse() As String = Nothing

        ' Slots 0 to 5 exist, but only 0 to 3 are filled; the rest stay Nothing.
        Dim strFields(5) As String
        Dim strValues(5) As String

        Cursor.Current = Cursors.WaitCursor

        'Added condition if Trans Pwd's are enable..
        If pnlTransPwd.Visible = True Then

            ' Order of checks: the three login boxes, then the three transaction boxes, then each
            ' new/confirm pair. Only emptiness after trimming is tested, so a box holding just
            ' spaces counts as empty.
            If txtOldPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Enter the Old Password", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "CANCEL"
                txtOldPwd.Focus()
                Exit Sub
            End If

            If txtNewPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Enter the New Password and should be > 6 characters", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                txtNewPwd.Focus()
                Exit Sub
            End If
            If txtConfirmPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Confirm the New Password", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "CANCEL"
                txtConfirmPwd.Focus()
                Exit Sub
            End If
            If txtOldTransPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Enter the Old TransPassword", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "CANCEL"
                txtOldTransPwd.Focus()
                Exit Sub
            End If

            If txtNewTransPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Enter the New TransPassword and should be > 6 characters", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "CANCEL"
                txtNewTransPwd.Focus()
                Exit Sub
            End If
            If txtConfirmTransPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Confirm the New TransPassword", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "CANCEL"
                txtConfirmTransPwd.Focus()
                Exit Sub
            End If

            ' The pair is compared untrimmed. On a mismatch both boxes are cleared, and focus ends
            ' on the confirm box because it is set last.
            If txtNewPwd.Text <> txtConfirmPwd.Text Then
                CommonDialog.MyMessage.Show("New Password And Confirm Password Are Not Equal", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                txtNewPwd.Clear()
                txtConfirmPwd.Clear()
                txtNewPwd.Focus()
                txtConfirmPwd.Focus()
                Exit Sub
            End If

            ' The transaction pair is compared as sent, like the login pair above.
            If txtNewTransPwd.Text <> txtConfirmTransPwd.Text Then
                CommonDialog.MyMessage.Show("Confirm TransPassword does not match with New TransPassword", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                Exit Sub
            End If

            'Check Old Trans Passwords are Correct

            Try
                ' In the transaction request, slot 3 is sent as an empty name with an empty value,
                ' unlike in the login request below.
                strFields(0) = Constants.ChangePassword.OLD_PASSWORD
                strFields(1) = Constants.ChangePassword.NEW_PASSWORD
                strFields(2) = Constants.ChangePassword.CONFIRM_PASSWORD
                strFields(3) = ""

                strValues(0) = txtOldTransPwd.Text.ToString
                strValues(1) = txtNewTransPwd.Text.ToString
                strValues(2) = txtConfirmTransPwd.Text.ToString
                strValues(3) = ""
                strResponse = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_TRANS_PASSWORD, strFields, strValues, False, Nothing, False, "")
                ' The reply is pipe-separated: element 0 is compared with SUCCESS_FLAG, and
                ' element 1 is the text shown on failure. For example, a reply of the form
                ' flag|text splits into two elements.
                astrResponse = strResponse.Split("|"c)
            Catch ex As Exception
                ' An exception from the request or the split ends the click with CANCEL, and
                ' ExceptionHandler receives the form caption and method name.
                mstrResult = "CANCEL"
                ExceptionHandler(Me.Text, "btnSubmit_Click", ex)
                Exit Sub
            End Try
            ' Only when this check passes does the login password request go out.
            If astrResponse(0) <> Constants.General.SUCCESS_FLAG Then
                'Old Pwd is not matching.
                CommonDialog.MyMessage.Show("Trans Password : " & astrResponse(1).ToString, _
                                            gstrMyTitle, Me.Text, _
                                            CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                Exit Sub
            End If


            'Old trans password is matching,go ahead to change the password for login
            Try
                ' ReDim without Preserve gives fresh six-slot arrays, so no transaction values
                ' carry over into the login request.
                ReDim strFields(5)
                ReDim strValues(5)
                strFields(0) = Constants.ChangePassword.OLD_PASSWORD
                strFields(1) = Constants.ChangePassword.NEW_PASSWORD
                strFields(2) = Constants.ChangePassword.CONFIRM_PASSWORD
                ' USERFLAG is named only in dialog mode; otherwise slot 3 of the names stays
                ' Nothing while its value is still "1".
                If mblnIsDialog = True Then strFields(3) = Constants.ChangePassword.USERFLAG

                strValues(0) = txtOldPwd.Text.ToString
                strValues(1) = txtNewPwd.Text.ToString
                strValues(2) = txtConfirmPwd.Text.ToString
                strValues(3) = "1"
                strResponse = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_PASSWORD, strFields, strValues, False, Nothing, False, "")
                astrResponse = strResponse.Split("|"c)
            Catch ex As Exception
                If mblnIsDialog = False Then
                    mstrResult = "CANCEL"
                    ExceptionHandler(Me.Text, "btnSubmit_Click", ex)
                    Exit Sub
                Else
                    mstrResult = "CANCEL"
                    ExceptionHandler(Me.Text, "btnSubmit_Click", ex)
                    Exit Sub
                End If
            End Try

            Me.Cursor = Cursors.Default

            ' A failed login reply hides and disables the transaction panel and narrows the form.
            ' The next Submit then takes the login-only branch and does not resend the transaction
            ' change.
            If astrResponse(0) <> Constants.General.SUCCESS_FLAG Then
                EnableDisableTransPwdPanel(False)

                CommonDialog.MyMessage.Show("Password : " + astrResponse(1).ToString, _
                                            gstrMyTitle, Me.Text, _
                                            CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                Exit Sub
            End If

            EnableDisableTransPwdPanel(True)
            ' Stores the trimmed new password in the shared gstrPassword.
            gstrPassword = txtNewPwd.Text.Trim

            CommonDialog.MyMessage.Show("Sucessfully changed the password." & _
                                            "This password will Expire in " & mintNoofDays.ToString & " days.", _
                                            gstrMyTitle, Me.Text, _
                                            CommonDialog.CustomDialogIcons.Information)

            ' OK lets the Closing handler allow the close without the exit prompt.
            mstrResult = "OK"
            Cursor.Current = Cursors.Default
            Me.Close()

        Else


            'Check if Entered Old Password

            If txtOldPwd.Text.Trim.Length = 0 Then
                ' Login-only branch: the same three emptiness checks and pair comparison as above,
                ' with no transaction fields involved.
                CommonDialog.MyMessage.Show("Enter the Old Password", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "CANCEL"
                txtOldPwd.Focus()
                Exit Sub
            End If


            If txtNewPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Enter the New Password and should be > 6 characters", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                txtNewPwd.Focus()
                Exit Sub
            End If

            If txtConfirmPwd.Text.Trim.Length = 0 Then
                CommonDialog.MyMessage.Show("Confirm the New Password", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "CANCEL"
                txtConfirmPwd.Focus()
                Exit Sub
            End If

            If txtNewPwd.Text <> txtConfirmPwd.Text Then
                CommonDialog.MyMessage.Show("New Password And Confirm Password Are Not Equal", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                txtNewPwd.Clear()
                txtConfirmPwd.Clear()
                txtNewPwd.Focus()
                txtConfirmPwd.Focus()
                Exit Sub
            End If


            'Finally start the Server Process

            Try
                ' Same request as the second step of the branch above, built the same way.
                ReDim strFields(5)
                ReDim strValues(5)
                strFields(0) = Constants.ChangePassword.OLD_PASSWORD
                strFields(1) = Constants.ChangePassword.NEW_PASSWORD
                strFields(2) = Constants.ChangePassword.CONFIRM_PASSWORD
                If mblnIsDialog = True Then strFields(3) = Constants.ChangePassword.USERFLAG

                strValues(0) = txtOldPwd.Text.ToString
                strValues(1) = txtNewPwd.Text.ToString
                strValues(2) = txtConfirmPwd.Text.ToString
                strValues(3) = "1"
                strResponse = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_PASSWORD, strFields, strValues, False, Nothing, False, "")
                astrResponse = strResponse.Split("|"c)
            Catch ex As Exception
                If mblnIsDialog = False Then
                    mstrResult = "CANCEL"
                    ExceptionHandler(Me.Text, "btnSubmit_Click", ex)
                    Exit Sub
                Else
                    mstrResult = "CANCEL"
                    ExceptionHandler(Me.Text, "btnSubmit_Click", ex)
                    Exit Sub
                End If
            End Try

            Me.Cursor = Cursors.Default

            If astrResponse(0) <> Constants.General.SUCCESS_FLAG Then
                ' The panel is already hidden on this branch, but the call also reapplies the
                ' narrow 217-pixel layout.
                EnableDisableTransPwdPanel(False)
                CommonDialog.MyMessage.Show("Password : " + astrResponse(1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                mstrResult = "CANCEL"
                Exit Sub
            Else
                EnableDisableTransPwdPanel(True)
                gstrPassword = txtNewPwd.Text.Trim
                CommonDialog.MyMessage.Show("Sucessfully changed the password." & _
                                            "This password will Expire in " & mintNoofDays.ToString & " days.", _
                                            gstrMyTitle, _
                                            Me.Text, CommonDialog.CustomDialogIcons.Information)
                mstrResult = "OK"
                Cursor.Current = Cursors.Default
                Me.Close()

            End If


        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' EXIT is one of the two values the Closing handler accepts; in dialog mode it triggers
        ' the exit confirmation.
        mstrResult = "EXIT"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the three transaction boxes and the panel together. It switches between a
    ''' 407-pixel-wide and a 217-pixel-wide layout and moves TableLayoutPanel2 to x 289 or 92 to
    ''' match, keeping the height at 175 in both cases.
    ''' </summary>
    Private Sub EnableDisableTransPwdPanel(ByVal pblnEnable As Boolean)
        txtConfirmTransPwd.Enabled = pblnEnable
        txtOldTransPwd.Enabled = pblnEnable
        txtNewTransPwd.Enabled = pblnEnable
        pnlTransPwd.Visible = pblnEnable

        If pblnEnable = True Then
            Me.Width = 407
            Me.Height = 175
            TableLayoutPanel2.Location = New Point(289, 99)

        Else
            Me.Width = 217
            Me.Height = 175
            TableLayoutPanel2.Location = New Point(92, 99)
        End If

    End Sub

    ''' <summary>
    ''' Runs on every activation, so unless a submit succeeds afterwards, closing the form goes
    ''' through the EXIT path.
    ''' </summary>
    Private Sub frmChangePwd_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        mstrResult = "EXIT"
    End Sub

    ''' <summary>
    ''' CANCEL, or an unset value, blocks the close and resets the result to EXIT, so a second close
    ''' attempt goes through the EXIT path. In dialog mode EXIT asks for confirmation: No cancels
    ''' the close, and Yes sets DialogResult to Abort for the caller. OK closes without prompting.
    ''' </summary>
    Private Sub frmChangePwd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If mstrResult = "EXIT" OrElse mstrResult = "OK" Then
            If mblnIsDialog = True AndAlso mstrResult <> "OK" Then
                If CommonDialog.MyMessage.Show("Are you sure you want to exit the Application?", _
                                   gstrMyTitle, Me.Text, _
                                   CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.No Then
                    e.Cancel = True
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                End If
            End If
        Else
            mstrResult = "EXIT"
            e.Cancel = True
        End If
    End Sub

    Private Sub frmChangePwd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ar As New System.Configuration.AppSettingsReader
        Try
            ' AppSettingsReader.GetValue throws if the key is missing or cannot be converted to
            ' Int32. That case and a configured 0 both fall back to 14, while any other number,
            ' negative included, is kept as read.
            mintNoofDays = CInt(ar.GetValue("PasswordExpiryDays", GetType(System.Int32)))
            If mintNoofDays = 0 Then mintNoofDays = 14
        Catch ex As Exception
            mintNoofDays = 14
        End Try

        ' Applies the starting layout, which makes pnlTransPwd.Visible match ShowTransPwd before
        ' the first Submit.
        EnableDisableTransPwdPanel(ShowTransPwd)
    End Sub
End Class
