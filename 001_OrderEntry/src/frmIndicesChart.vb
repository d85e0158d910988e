''' <summary>
''' The chart of one index: its value, which the broadcast keeps current in Indice, is sampled
''' every second while the window is open and drawn as a line between the low and the high seen.
''' </summary>
Public Class frmIndicesChart
    Private mobjIndice As Utilities.UtilitiesHelper.Indices
    ''' <summary>
    ''' Every sample since Indice was last set, kept for as long as the window stays open.
    ''' </summary>
    Private ReadOnly mobjValues As New List(Of Double)

    Public Property Indice() As Utilities.UtilitiesHelper.Indices
        Get
            Return mobjIndice
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.Indices)
            mobjIndice = value
            ' A new index discards the old series, so the scale is built from the new index's
            ' values alone.
            mobjValues.Clear()
            Me.Text = "Chart (" & value.Name & ")"
            AddValue()
        End Set
    End Property

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        AddValue()
    End Sub

    Private Sub AddValue()
        Dim ldblValue As Double
        ' Non-numeric, zero or negative values are skipped, so a blank value adds no point.
        If mobjIndice IsNot Nothing AndAlso Double.TryParse(mobjIndice.Value, ldblValue) AndAlso ldblValue > 0 Then
            mobjValues.Add(ldblValue)
            pnlChart.Invalidate()
        End If
    End Sub

    Private Sub pnlChart_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlChart.Paint
        If mobjValues.Count = 0 Then Exit Sub
        Dim ldblLow As Double = mobjValues.Min()
        Dim ldblHigh As Double = mobjValues.Max()
        ' A flat series, where high equals low, would divide by zero; a range of 1 draws it along
        ' the bottom.
        Dim ldblRange As Double = If(ldblHigh > ldblLow, ldblHigh - ldblLow, 1)
        Dim lobjArea As Rectangle = pnlChart.ClientRectangle
        ' Leaves 60 pixels on the left and right for the labels, and 20 pixels at the top and
        ' bottom.
        lobjArea.Inflate(-60, -20)
        Dim lobjPoints(mobjValues.Count - 1) As PointF
        For lintIndex As Integer = 0 To mobjValues.Count - 1
            ' Three samples across a 200-pixel area land at x offsets 0, 100 and 200; Math.Max
            ' stops a single sample from dividing by zero.
            lobjPoints(lintIndex) = New PointF(lobjArea.Left + CSng(lintIndex * lobjArea.Width / Math.Max(1, mobjValues.Count - 1)),
                                               lobjArea.Bottom - CSng((mobjValues(lintIndex) - ldblLow) * lobjArea.Height / ldblRange))
        Next
        e.Graphics.DrawString(CStr(ldblHigh), Me.Font, Brushes.Black, 2, lobjArea.Top)
        e.Graphics.DrawString(CStr(ldblLow), Me.Font, Brushes.Black, 2, lobjArea.Bottom - Me.Font.Height)
        ' DrawLines needs at least two points, so one sample shows only the labels.
        If lobjPoints.Length > 1 Then e.Graphics.DrawLines(Pens.Blue, lobjPoints)
    End Sub

    Private Sub frmIndicesChart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
