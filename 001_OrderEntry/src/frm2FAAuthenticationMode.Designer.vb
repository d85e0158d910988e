<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm2FAAuthenticationMode
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        AuthMode = New GUI.cmpLabel(components)
        CmpRadOTP = New GUI.cmpRadioButton(components)
        cmpBtnAuthLogin = New GUI.cmpButton(components)
        Me.SuspendLayout()
        '
        'AuthMode
        '
        AuthMode.AutoSize = True
        AuthMode.Location = New System.Drawing.Point(22, 10)
        AuthMode.Name = "AuthMode"
        AuthMode.Size = New System.Drawing.Size(144, 13)
        AuthMode.TabIndex = 0
        AuthMode.Text = "Select Authentication Mode :"
        '
        'CmpRadOTP
        '
        CmpRadOTP.AutoSize = True
        CmpRadOTP.BackColor = System.Drawing.SystemColors.Control
        CmpRadOTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpRadOTP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        CmpRadOTP.Location = New System.Drawing.Point(22, 41)
        CmpRadOTP.Name = "CmpRadOTP"
        CmpRadOTP.Size = New System.Drawing.Size(160, 17)
        CmpRadOTP.SkipBackColorOverride = False
        CmpRadOTP.SkipFontOverride = False
        CmpRadOTP.SkipForeColorOverride = True
        CmpRadOTP.TabIndex = 1
        CmpRadOTP.TabStop = True
        CmpRadOTP.Text = " One Time Password ( OTP )"
        CmpRadOTP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        CmpRadOTP.UseVisualStyleBackColor = False
        '
        'cmpBtnAuthLogin
        '
        cmpBtnAuthLogin.ChangeBackGroundImageAtRunTime = False
        cmpBtnAuthLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cmpBtnAuthLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        cmpBtnAuthLogin.Location = New System.Drawing.Point(22, 75)
        cmpBtnAuthLogin.Name = "cmpBtnAuthLogin"
        cmpBtnAuthLogin.OverrideForeColor = False
        cmpBtnAuthLogin.Size = New System.Drawing.Size(243, 23)
        cmpBtnAuthLogin.TabIndex = 2
        cmpBtnAuthLogin.Text = "Login"
        cmpBtnAuthLogin.UseVisualStyleBackColor = True
        '
        'frm2FAAuthenticationMode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 109)
        Me.Controls.Add(cmpBtnAuthLogin)
        Me.Controls.Add(CmpRadOTP)
        Me.Controls.Add(AuthMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm2FAAuthenticationMode"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Authentication Mode"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents AuthMode As GUI.cmpLabel
    Friend WithEvents CmpRadOTP As GUI.cmpRadioButton
    Friend WithEvents cmpBtnAuthLogin As GUI.cmpButton
End Class
