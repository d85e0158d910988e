' Shows a modal password prompt in one of two modes: unlocking a locked terminal against the
' in-memory login password, or checking a transaction password with the server.
' TransactionPwdValidation must be set before the form loads, because Load reads it to retitle the
' form and hide Cancel. mblnCanCloseWindow is set by a successful check or by CloseExpilitly, and
' the Closing handler reads it to decide between an OK close and an offer to exit the application.
Imports CommonDialog
Imports Vs2010Renderers
Imports Utilities

Public Class frmLockTerminal
    Inherits GUI.cmpForm
    ''' <summary>
    ''' Only true after a successful password check or CloseExpilitly; while false, closing in
    ''' unlock mode asks whether to exit the application.
    ''' </summary>
    Private mblnCanCloseWindow As Boolean
    Private mblnTrnsPwdValidation As Boolean = False

    Public WriteOnly Property TransactionPwdValidation() As Boolean
        Set(ByVal value As Boolean)
            mblnTrnsPwdValidation = value
        End Set
    End Property

    Private Sub frmLockTerminal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mblnTrnsPwdValidation = True Then
            MyBase.MyText = "Enter Transaction Password"
            Me.btnCancel.Visible = False
        End If
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If mblnTrnsPwdValidation = True Then
            If Me.txtPassword.Text.Trim <> "" Then
                CheckTransPassword()
                If mblnCanCloseWindow = True Then
                    Me.Close()
                Else
                    Me.txtPassword.Focus()
                End If
            Else
                MyMessage.Show("Please Enter the Correct Transaction Password", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Me.txtPassword.Focus()
            End If
        Else
            ' Only the typed text is trimmed, so a stored password with surrounding spaces can
            ' never match.
            If gstrPassword = Me.txtPassword.Text.Trim Then
                mblnCanCloseWindow = True
                gblnTerminalLocked = False
                Me.Close()
            Else
                MyMessage.Show("Please Enter the Correct Password", modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Me.txtPassword.Focus()
            End If
        End If
    End Sub

    Private Sub CheckTransPassword()
        Dim strData As String
        Dim arrParameter(5), arrValue(5) As String
        arrParameter(0) = "usertransactionpassword" : arrValue(0) = Me.txtPassword.Text.Trim
        Try
            ' A reply starting with "0" means success; any other reply shows its text from index 2
            ' onward as the error, leaving mblnCanCloseWindow unchanged so btnLogin_Click
            ' refocuses the box.
            strData = GetDataFromServer("ValidateTransactionPassword", arrParameter, arrValue, False, Nothing, False, "")
            ' An empty reply makes Substring throw, which the Catch below reports as a message.
            If strData.Substring(0, 1) <> "0" Then
                MyMessage.Show(strData.Substring(2), modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                Exit Sub
            Else
                gstrTransactionPwd = Me.txtPassword.Text.Trim
                mblnCanCloseWindow = True
                Exit Sub
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLockTerminal_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' In transaction mode every close is accepted without a prompt or a DialogResult.
        If mblnTrnsPwdValidation = True Then
            Exit Sub
        Else
            If mblnCanCloseWindow = False Then
                Dim result As CustomDialogResults = MyMessage.Show("Are You Sure You want to exit the Application", modMDI.gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
                If result = CustomDialogResults.Yes Then
                    e.Cancel = False
                    Me.Hide()
                    ' Hidden first so the logout runs with the prompt already off screen.
                    gfrmMDIMain.LogOut(LogOutType.OnPasswordCancel, "", False)
                    Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                Else
                    e.Cancel = True
                    Me.txtPassword.Focus()
                End If
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the form closable and only hides it, so callers can dismiss it without triggering the
    ''' exit prompt.
    ''' </summary>
    Public Sub CloseExpilitly()
        Me.mblnCanCloseWindow = True
        Me.Hide()
    End Sub

End Class
