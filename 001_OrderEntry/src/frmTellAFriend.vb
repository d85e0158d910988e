' Sends the trimmed text in txtDetails to the server as a "TellAFriend" request under the key
' EMAIL_IDS, then either shows the server's reply message or closes the form.
Imports System.Configuration
Imports Infrastructure
Public Class frmTellAFriend

#Region "Form Events"
    Private Sub frmTellAFriend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim _appSetting As New AppSettingsReader
        Catch ex As Exception
            ' Load errors are only logged and never shown to the user.
            Logger.WriteLog("Error in frmTellAFriend_Load : " & ex.Message)
        End Try
    End Sub

#End Region

#Region "Control Events"

    Private Sub btnTellafriend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTellafriend.Click
        ' Blank or whitespace-only input stops here, so no server call is made.
        If String.IsNullOrEmpty(txtDetails.Text.Trim) = True Then
            txtDetails.Focus()
            CommonDialog.MyMessage.Show("Please Provide Some Email IDs", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Return
        End If
        ' Names and values pair up by index; only slot 0 of each four-slot array is filled.
        Dim _tfriend(3), _tfriendvalue(3) As String
        _tfriend(0) = "EMAIL_IDS"
        _tfriendvalue(0) = txtDetails.Text.Trim
        Dim _tellAFriend As String = GetDataFromServer("TellAFriend", _tfriend, _tfriendvalue, False, Nothing, False, "")
        Dim _result As New RecordSplitter.RecordHelper(_tellAFriend)
        ' A positive count in field 0 of the first record keeps the form open and shows field 1;
        ' zero or less closes it.
        If CInt(_result.getField(0, 0)) > 0 Then
            CommonDialog.MyMessage.Show(_result.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            Me.Close()
        End If

    End Sub

#End Region

End Class
