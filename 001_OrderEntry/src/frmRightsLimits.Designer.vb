<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRightsLimits
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlRightsLimits As UserConfiguration.RightsLimits

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlRightsLimits = New UserConfiguration.RightsLimits
        Me.SuspendLayout()
        '
        'ctlRightsLimits
        '
        Me.ctlRightsLimits.AutoScroll = True
        Me.ctlRightsLimits.BackColor = System.Drawing.SystemColors.Control
        Me.ctlRightsLimits.CallingForm = Nothing
        Me.ctlRightsLimits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlRightsLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlRightsLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRightsLimits.GetCallerName = Nothing
        Me.ctlRightsLimits.Id = -1
        Me.ctlRightsLimits.IsMdiChild = False
        Me.ctlRightsLimits.Level = 0
        Me.ctlRightsLimits.ListRightLimits = Nothing
        Me.ctlRightsLimits.Location = New System.Drawing.Point(0, 0)
        Me.ctlRightsLimits.Name = "ctlRightsLimits"
        Me.ctlRightsLimits.ProfileId = Nothing
        Me.ctlRightsLimits.ProfileName = Nothing
        Me.ctlRightsLimits.ProfileVisible = False
        Me.ctlRightsLimits.Size = New System.Drawing.Size(755, 424)
        Me.ctlRightsLimits.SkipOverride = False
        Me.ctlRightsLimits.TabIndex = 3
        Me.ctlRightsLimits.UseAcceptButton = True
        Me.ctlRightsLimits.UseCancelButton = True
        '
        'frmRightsLimits
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(750, 446)
        Me.Controls.Add(Me.ctlRightsLimits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(752, 448)
        Me.MyText = "User Limits"
        Me.Name = "frmRightsLimits"
        Me.Text = "User Limits"
        Me.Controls.SetChildIndex(Me.ctlRightsLimits, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
