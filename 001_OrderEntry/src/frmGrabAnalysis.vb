''' <summary>
''' The grab analysis popup that modMDI keeps (gfrmGabAnalysis) and leaves out of the popup
''' switching; nothing in the terminal fills it yet.
''' </summary>
Public Class frmGrabAnalysis
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Name = "frmGrabAnalysis"
        Me.Text = "Grab Analysis"
    End Sub

End Class
