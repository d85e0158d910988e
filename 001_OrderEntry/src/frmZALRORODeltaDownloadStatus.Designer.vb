<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZALRORODeltaDownloadStatus
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblPgrDisplay As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPgrDisplay = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblPgrDisplay
        '
        Me.lblPgrDisplay.BackColor = System.Drawing.Color.DarkBlue
        Me.lblPgrDisplay.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPgrDisplay.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPgrDisplay.ForeColor = System.Drawing.Color.Red
        Me.lblPgrDisplay.Location = New System.Drawing.Point(0, 0)
        Me.lblPgrDisplay.Name = "lblPgrDisplay"
        Me.lblPgrDisplay.Size = New System.Drawing.Size(222, 23)
        Me.lblPgrDisplay.TabIndex = 0
        Me.lblPgrDisplay.Text = "ZALRORO Delta Download Started......"
        Me.lblPgrDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmZALRORODeltaDownloadStatus
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(222, 24)
        Me.Controls.Add(Me.lblPgrDisplay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmZALRORODeltaDownloadStatus"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ZALRORO Delta Download Progress"
        Me.ResumeLayout(False)

    End Sub
End Class
