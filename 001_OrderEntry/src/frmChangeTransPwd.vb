' Lets the user change a transaction password. The submit handler checks the three text boxes in
' order, sends the old, new and confirm entries to the server, and reads back a pipe-delimited
' reply. If the reply's first field is the success flag, the form reports success and closes;
' otherwise it shows the reply's second field.
Imports CommonDialog
Imports GUI

Public Class frmChangeTransPwd

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Returns a message built from the control's Tag when the trimmed text is shorter than 6
    ''' characters, Nothing when it is long enough, and an empty string after a handled exception;
    ''' for example "abc  " trims to length 3 and yields the message.
    ''' </summary>
    Private Function ValidatePassword(ByRef ptxtControl As TextBox) As String
        Try

            If ptxtControl.Text.ToString.Trim = "" Or ptxtControl.Text.ToString.Trim.Length < 6 Then
                Return ptxtControl.Tag & " should be >  6 charaters "
            Else
                Return Nothing
            End If

        Catch Exp As Exception
            ExceptionHandler(Me.Text, "ValidatePassword", Exp)
        End Try

        ' Change the state to normal
        Me.Cursor = Cursors.Default

        Return ""

    End Function

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' A whitespace-only entry counts as blank; the first blank box found gets focus and stops
        ' the submit.
        If txtOldTransPwd.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter the Old Password", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtOldTransPwd.Focus()
            Exit Sub
        End If
        If txtNewTransPwd.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter the New Password and should be > 6 characters", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtNewTransPwd.Focus()
            Exit Sub
        End If
        If txtConfirmTransPwd.Text.Trim.Length = 0 Then
            MyMessage.Show("Confirm the New Password", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtConfirmTransPwd.Focus()
            Exit Sub
        End If
        ' The match is tested on the same untrimmed text that gets sent, so
        ' entries differing only in outer spaces do not pass here.
        If txtNewTransPwd.Text <> txtConfirmTransPwd.Text Then
            MyMessage.Show("Confirm Password does not match with New Password", gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Exit Sub
        End If

        ' Only slots 0 to 2 are filled, and column(i) names the value in rowData(i).
        Dim rowData(5) As String
        Dim column(5) As String
        Dim strResult As String
        Dim strSplitReq() As String

        column(0) = Constants.ChangePassword.OLD_PASSWORD
        column(1) = Constants.ChangePassword.NEW_PASSWORD
        column(2) = Constants.ChangePassword.CONFIRM_PASSWORD

        rowData(0) = txtOldTransPwd.Text.ToString
        rowData(1) = txtNewTransPwd.Text.ToString
        rowData(2) = txtConfirmTransPwd.Text.ToString

        Try

            strResult = GetDataFromServer(Constants.ChangePassword.SERVLET_NAME_TRANS_PASSWORD, column, rowData, False, Nothing, False, "")
            ' The first field of the reply is the status, and the second field is the text shown
            ' on failure.
            strSplitReq = strResult.Split("|"c)

        Catch exp As Exception
            ExceptionHandler(Me.Text, "btnSubmit_Click", exp)
            ' Leaving here keeps the unset reply array from being read below.
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default
        If strSplitReq(0) <> Constants.General.SUCCESS_FLAG Then
            MyMessage.Show(strSplitReq(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        Else
            MyMessage.Show("Sucessfully changed the password", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            ' The form closes only on success, so a rejected change can be retried at once.
            Me.Close()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
