<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListMTM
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
    Friend WithEvents ctlListMarkToMarket As UserConfiguration.ListMarkToMarket


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlListMarkToMarket = New UserConfiguration.ListMarkToMarket()
        Me.SuspendLayout()
        '
        'ctlListMarkToMarket
        '
        Me.ctlListMarkToMarket.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ctlListMarkToMarket.BackofficeId = Nothing
        Me.ctlListMarkToMarket.CalledForm = Nothing
        Me.ctlListMarkToMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListMarkToMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlListMarkToMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlListMarkToMarket.IsMdiChild = False
        Me.ctlListMarkToMarket.Location = New System.Drawing.Point(0, 19)
        Me.ctlListMarkToMarket.LoginId = Nothing
        Me.ctlListMarkToMarket.MarkToMarket = Nothing
        Me.ctlListMarkToMarket.Name = "ctlListMarkToMarket"
        Me.ctlListMarkToMarket.ProfileId = Nothing
        Me.ctlListMarkToMarket.ProfileName = Nothing
        Me.ctlListMarkToMarket.ProfileVisible = False
        Me.ctlListMarkToMarket.ShowMarkToMarket = False
        Me.ctlListMarkToMarket.Size = New System.Drawing.Size(632, 373)
        Me.ctlListMarkToMarket.TabIndex = 3
        Me.ctlListMarkToMarket.UseAcceptButton = True
        Me.ctlListMarkToMarket.UseCancelButton = True
        '
        'frmListMTM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(632, 392)
        Me.Controls.Add(Me.ctlListMarkToMarket)
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.MyText = "Mark To Market"
        Me.Name = "frmListMTM"
        Me.Controls.SetChildIndex(Me.ctlListMarkToMarket, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
