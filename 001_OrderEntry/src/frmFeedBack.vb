' Takes the user's typed feedback, sends it to the server as a "Feedback" command, and then either
' shows the server's reply message or closes the form.
Imports System.Configuration
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure

''' <summary>
''' frmFeedBack.vb : Form to get user Feedback
''' </summary>
''' <remarks>Created on: 10/06/2013</remarks>
Public Class frmFeedBack

    Private Sub frmFeedBack_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim objAppSettings As New AppSettingsReader()

        Catch ex As Exception
            Logger.WriteLog("Error in frmFeedBack_Load : " & ex.Message)
        End Try
    End Sub

    Private Sub btnSendFeedBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendFeedBack.Click

        ' Input that is only whitespace counts as empty, so the user is refocused and prompted,
        ' and nothing is sent.
        If String.IsNullOrEmpty(txtDetails.Text.Trim()) Then
            txtDetails.Focus()
            CommonDialog.MyMessage.Show("Please provide your feedback.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

        'send command to record "Feedback", with the following datails
        'FeedBack comments
        Dim strFields(3), strValues(3) As String
        strFields(0) = "Feedback" : strValues(0) = txtDetails.Text.Trim()

        Dim strResponse As String
        strResponse = GetDataFromServer("Feedback", strFields, strValues, False, Nothing, False, "")

        ' The reply is parsed as records. A positive number in field 0 of record 0 means field 1
        ' holds a message to display, and the form stays open.
        Dim objRecordHelper As New RecordHelper(strResponse)

        'Server is Returning Response()
        If CInt(objRecordHelper.getField(0, 0)) > 0 Then
            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        Else
            ' A result of zero or less closes the form without any message.
            Me.Close()
        End If

    End Sub
End Class
