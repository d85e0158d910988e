<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserLicence
    Inherits GUI.cmpForm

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ctlListUserLicence As UserConfiguration.ListUserLicences
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlListUserLicence = New UserConfiguration.ListUserLicences()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 439)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(664, 22)
        '
        'ctlListUserLicence
        '
        Me.ctlListUserLicence.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListUserLicence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListUserLicence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListUserLicence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListUserLicence.Location = New System.Drawing.Point(0, 0)
        Me.ctlListUserLicence.Name = "ctlListUserLicence"
        Me.ctlListUserLicence.Size = New System.Drawing.Size(664, 461)
        Me.ctlListUserLicence.SkipOverride = False
        Me.ctlListUserLicence.TabIndex = 0
        Me.ctlListUserLicence.TabStop = False
        Me.ctlListUserLicence.UseAcceptButton = True
        Me.ctlListUserLicence.UseCancelButton = True
        '
        'frmUserLicence
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 461)
        Me.Controls.Add(Me.ctlListUserLicence)
        Me.MyText = "User Licence"
        Me.Name = "frmUserLicence"
        Me.Text = "User Licence"
        Me.Controls.SetChildIndex(Me.ctlListUserLicence, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
