''' <summary>
''' Shows alert text in a rich text box that outlives user closing.
''' </summary>
Public Class frmMarketAlerts
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub AddMessages(ByVal pstrText As String)
        Me.ctlRichTextBox.AddLineToRichTextBox(pstrText)
        Me.ctlRichTextBox.AddLineToRichTextBox(vbCrLf)
    End Sub

    Private Sub frmMarketAlerts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Hide()
        ' Cancelling after hiding keeps the form alive, so later AddMessages calls reach the same
        ' text box.
        e.Cancel = True
    End Sub
End Class
