' Fills the ctlSLBOI control from the server request ListSLBOpenInt on load and on Refresh. A
' reply starting with the success flag goes to the control whole; otherwise the text between its
' third character and the next pipe is shown as a warning. Escape closes the form.
Imports GUI

Public Class frmListSLBOI
    Implements IBaseForm

    Private Sub frmListSLBOI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillSLBOI()
    End Sub
    Private Sub FillSLBOI()
        Dim strMessage As String = ""
        ' Both arrays have two elements (indices 0 and 1), all left Nothing.
        Dim arrFilterFields(1) As String
        Dim arrFilterValues(1) As String
        Try
            strMessage = modMDI.GetDataFromServer("ListSLBOpenInt", arrFilterFields, arrFilterValues, False, Nothing, False, "")
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        ' An exception or an empty reply leaves strMessage empty, so the control keeps its
        ' previous content.
        If strMessage Is Nothing OrElse strMessage.Length = 0 Then Exit Sub
        If strMessage.Substring(0, 1) = Constants.General.SUCCESS_FLAG Then
            ctlSLBOI.SetMessage(strMessage)
        Else
            ' For a non-success reply such as "F|No data|x", the search from index 2 finds the
            ' pipe at 9, so Substring(2, 7) shows "No data"; with no later pipe, the rest of the
            ' reply is shown.
            Dim intI As Integer = strMessage.IndexOf("|", 2)
            If intI <= 0 Then intI = strMessage.Length
            CommonDialog.MyMessage.Show(strMessage.Substring(2, intI - 2).ToString, modMDI.gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        End If
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillSLBOI()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
        Exit Sub
    End Sub

    Private Sub frmListSLBOI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function

End Class
