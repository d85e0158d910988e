' A dialog collects recipient addresses and a message body and hands them to subscribers of a
' shared event when Send is pressed. Cancel and Escape close it.
Namespace Chart
Public Class frmEmail
    Public Shared Event SetEmailParams(ByVal pstrToEmailID As String, ByVal pstrEmailBody As String)

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' Only a fully empty field is rejected; whitespace-only text still passes.
        If (txtToEmail.Text = "") Then
            ShowMessageBox("Please enter recipient's email address(es)", mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtToEmail.Select()
            Exit Sub
        End If
        ' Send leaves the form open, and it closes only if a handler closes it.
        RaiseEvent SetEmailParams(txtToEmail.Text, txtBody.Text)
    End Sub

    Private Sub frmEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtToEmail.Select()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub
End Class
End Namespace
