<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListUserConfiguration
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ctlListUserConfiguration As UserConfiguration.ListUserConfiguration
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlListUserConfiguration = New UserConfiguration.ListUserConfiguration
        Me.SuspendLayout()
        '
        'ctlListUserConfiguration
        '
        Me.ctlListUserConfiguration.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.ctlListUserConfiguration.BusinessLayer = Nothing
        Me.ctlListUserConfiguration.LoginDetails = Nothing
        Me.ctlListUserConfiguration.CalledForm = Nothing
        Me.ctlListUserConfiguration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlListUserConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ctlListUserConfiguration.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlListUserConfiguration.GetDataFromServer = Nothing
        Me.ctlListUserConfiguration.IsMdiChild = False
        Me.ctlListUserConfiguration.Location = New System.Drawing.Point(0, 19)
        Me.ctlListUserConfiguration.Name = "ctlListUserConfiguration"
        Me.ctlListUserConfiguration.Size = New System.Drawing.Size(664, 445)
        Me.ctlListUserConfiguration.SkipOverride = False
        Me.ctlListUserConfiguration.TabIndex = 3
        Me.ctlListUserConfiguration.UseAcceptButton = True
        Me.ctlListUserConfiguration.UseCancelButton = True
        Me.ctlListUserConfiguration.UserConfiguration = Nothing
        '
        'frmListUserConfiguration
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 464)
        Me.Controls.Add(Me.ctlListUserConfiguration)
        Me.MyText = "User Configuration"
        Me.Name = "frmListUserConfiguration"
        Me.Controls.SetChildIndex(Me.ctlListUserConfiguration, 0)
        Me.ResumeLayout(False)

    End Sub

End Class
