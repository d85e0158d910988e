' A dialog lets the user pick a price chart type and a volume chart type, reports both indexes
' through a shared event, then closes. Cancel and Escape close it without raising anything.
Namespace Chart
Public Class frmCombinationalCharts
    Public Shared Event onChartTypeSelection(ByVal pintPriceChart As Integer, ByVal pintVolChart As Integer)

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' One non-empty box is enough, so the other may still report SelectedIndex -1 when nothing
        ' was chosen in it.
        If ((cboPriceChartType.Text <> "") OrElse (cboVolChartType.Text <> "")) Then
            RaiseEvent onChartTypeSelection(cboPriceChartType.SelectedIndex, cboVolChartType.SelectedIndex)
            Me.Close()
        End If
    End Sub

    Private Sub frmCombinationalCharts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

End Class
End Namespace
