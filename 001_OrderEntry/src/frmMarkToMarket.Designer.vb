Partial Class frmMarkToMarket
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlMarkToMarket As UserConfiguration.MarkToMarket
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlMarkToMarket = New UserConfiguration.MarkToMarket
        Me.SuspendLayout()
        '
        'ctlMarkToMarket
        '
        Me.ctlMarkToMarket.AutoScroll = True
        Me.ctlMarkToMarket.BackColor = System.Drawing.SystemColors.Control
        Me.ctlMarkToMarket.CallingForm = Nothing
        Me.ctlMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlMarkToMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlMarkToMarket.IsMdiChild = False
        Me.ctlMarkToMarket.ListMarkToMarket = Nothing
        Me.ctlMarkToMarket.Location = New System.Drawing.Point(0, 0)
        Me.ctlMarkToMarket.MTMID = -1
        Me.ctlMarkToMarket.Name = "ctlMarkToMarket"
        Me.ctlMarkToMarket.ProfileId = Nothing
        Me.ctlMarkToMarket.ProfileName = Nothing
        Me.ctlMarkToMarket.ProfileVisible = False
        Me.ctlMarkToMarket.Size = New System.Drawing.Size(755, 280)
        Me.ctlMarkToMarket.SkipOverride = False
        Me.ctlMarkToMarket.TabIndex = 3
        Me.ctlMarkToMarket.UseAcceptButton = True
        Me.ctlMarkToMarket.UseCancelButton = True
        '
        'frmMarkToMarket
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(755, 280)
        Me.Controls.Add(Me.ctlMarkToMarket)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(490, 200)
        Me.MyText = "Mark To Market"
        Me.Name = "frmMarkToMarket"
        Me.Text = "Mark To Market"
        Me.Controls.SetChildIndex(Me.ctlMarkToMarket, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
