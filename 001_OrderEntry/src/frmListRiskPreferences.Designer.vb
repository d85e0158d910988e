<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListRiskPreferences
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ctlListRiskPreferences As UserConfiguration.ListRiskPreferences
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlListRiskPreferences = New UserConfiguration.ListRiskPreferences()
        Me.SuspendLayout()
        '
        'ctlListRiskPreferences
        '
        Me.ctlListRiskPreferences.BackColor = System.Drawing.SystemColors.Control
        Me.ctlListRiskPreferences.BackofficeId = Nothing
        Me.ctlListRiskPreferences.CalledForm = Nothing
        Me.ctlListRiskPreferences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListRiskPreferences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlListRiskPreferences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlListRiskPreferences.IsMdiChild = False
        Me.ctlListRiskPreferences.Location = New System.Drawing.Point(0, 0)
        Me.ctlListRiskPreferences.LoginId = Nothing
        Me.ctlListRiskPreferences.MakeDockableSearchPnl = False
        Me.ctlListRiskPreferences.Name = "ctlListRiskPreferences"
        Me.ctlListRiskPreferences.ProfileId = Nothing
        Me.ctlListRiskPreferences.ProfileName = Nothing
        Me.ctlListRiskPreferences.ProfileVisible = False
        Me.ctlListRiskPreferences.RiskPreferences = Nothing
        Me.ctlListRiskPreferences.ShowRiskPreferences = False
        Me.ctlListRiskPreferences.Size = New System.Drawing.Size(632, 370)
        Me.ctlListRiskPreferences.SkipOverride = False
        Me.ctlListRiskPreferences.TabIndex = 3
        Me.ctlListRiskPreferences.UseAcceptButton = True
        Me.ctlListRiskPreferences.UseCancelButton = True
        '
        'frmListRiskPreferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 392)
        Me.Controls.Add(Me.ctlListRiskPreferences)
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.MyText = "User Risk Preferences"
        Me.Name = "frmListRiskPreferences"
        Me.Text = "User Risk Preferences"
        Me.Controls.SetChildIndex(Me.ctlListRiskPreferences, 0)
        Me.ResumeLayout(False)

    End Sub


End Class
