''' <summary>
''' The details of an order before it is confirmed: one line a field, name and value. The lines
''' whose indices are given as changed (a modification) are shown in bold red.
''' </summary>
Public Class frmOrderDetails
    Inherits Form

    Private ReadOnly lvwDetails As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HeaderStyle = ColumnHeaderStyle.Nonclickable}

    Public Sub New(ByVal pobjNames() As String, ByVal pobjValues() As String, ByVal pintChanged() As Integer)
        Me.Text = "Order Details"
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.Manual
        lvwDetails.Columns.Add("Field", 140)
        lvwDetails.Columns.Add("Value", 160)
        For lintIndex As Integer = 0 To If(pobjNames Is Nothing, -1, pobjNames.Length - 1)
            If String.IsNullOrEmpty(pobjNames(lintIndex)) Then Continue For
            Dim lobjItem As ListViewItem = lvwDetails.Items.Add(pobjNames(lintIndex))
            lobjItem.UseItemStyleForSubItems = True
            lobjItem.SubItems.Add(If(pobjValues IsNot Nothing AndAlso lintIndex < pobjValues.Length, pobjValues(lintIndex), ""))
            If pintChanged IsNot Nothing AndAlso Array.IndexOf(pintChanged, lintIndex) >= 0 Then
                lobjItem.ForeColor = Color.Red
                lobjItem.Font = New Font(lvwDetails.Font, FontStyle.Bold)
            End If
        Next
        Me.Controls.Add(lvwDetails)
    End Sub

    ''' <summary>Fits the window to its lines.</summary>
    Public Sub SetSize()
        Me.ClientSize = New Size(304, Math.Min(600, 28 + lvwDetails.Items.Count * 18))
    End Sub
End Class
