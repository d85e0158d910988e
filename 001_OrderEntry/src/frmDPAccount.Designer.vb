<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDPAccount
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtDPAccountNumber = New GUI.cmpTextbox(Me.components)
        Me.txtBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.cmbDPs = New GUI.cmpCombobox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblDPs = New GUI.cmpLabel(Me.components)
        Me.lblBankAccountNumber = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnAction = New GUI.cmpButton(Me.components)
        Me.btnGetAccNo = New GUI.cmpButton(Me.components)
        Me.cboDPSystem = New GUI.cmpCombobox(Me.components)
        Me.lblDP = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'txtDPAccountNumber
        '
        Me.txtDPAccountNumber.BackColor = System.Drawing.Color.White
        Me.txtDPAccountNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDPAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDPAccountNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDPAccountNumber.Location = New System.Drawing.Point(136, 75)
        Me.txtDPAccountNumber.Name = "txtDPAccountNumber"
        Me.txtDPAccountNumber.Size = New System.Drawing.Size(120, 20)
        Me.txtDPAccountNumber.TabIndex = 3
        Me.txtDPAccountNumber.Text = ""
        '
        'txtBackOfficeId
        '
        Me.txtBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeId.Location = New System.Drawing.Point(136, 13)
        Me.txtBackOfficeId.Name = "txtBackOfficeId"
        Me.txtBackOfficeId.Size = New System.Drawing.Size(118, 20)
        Me.txtBackOfficeId.TabIndex = 0
        Me.txtBackOfficeId.Text = ""
        '
        'cmbDPs
        '
        Me.cmbDPs.BackColor = System.Drawing.Color.White
        Me.cmbDPs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDPs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbDPs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbDPs.Location = New System.Drawing.Point(135, 43)
        Me.cmbDPs.Name = "cmbDPs"
        Me.cmbDPs.Size = New System.Drawing.Size(160, 21)
        Me.cmbDPs.TabIndex = 2
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeId.Location = New System.Drawing.Point(40, 13)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(80, 16)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 1000
        Me.lblBackOfficeId.Text = "BackOfficeID  :"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDPs
        '
        Me.lblDPs.AutoSize = True
        Me.lblDPs.BackColor = System.Drawing.SystemColors.Control
        Me.lblDPs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDPs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDPs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDPs.Location = New System.Drawing.Point(87, 43)
        Me.lblDPs.Name = "lblDPs"
        Me.lblDPs.Size = New System.Drawing.Size(29, 16)
        Me.lblDPs.SkipBackColorOverride = False
        Me.lblDPs.SkipFontOverride = False
        Me.lblDPs.SkipForeColorOverride = False
        Me.lblDPs.TabIndex = 1000
        Me.lblDPs.Text = "DP  :"
        Me.lblDPs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBankAccountNumber
        '
        Me.lblBankAccountNumber.AutoSize = True
        Me.lblBankAccountNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBankAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBankAccountNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankAccountNumber.Location = New System.Drawing.Point(24, 75)
        Me.lblBankAccountNumber.Name = "lblBankAccountNumber"
        Me.lblBankAccountNumber.Size = New System.Drawing.Size(101, 16)
        Me.lblBankAccountNumber.SkipBackColorOverride = False
        Me.lblBankAccountNumber.SkipFontOverride = False
        Me.lblBankAccountNumber.SkipForeColorOverride = False
        Me.lblBankAccountNumber.TabIndex = 1000
        Me.lblBankAccountNumber.Text = "Account Number   :"
        Me.lblBankAccountNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(264, 13)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(32, 19)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = ">>"
        '
        'btnAction
        '
        Me.btnAction.ChangeBackGroundImageAtRunTime = False
        Me.btnAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAction.Location = New System.Drawing.Point(216, 141)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.OverrideForeColor = False
        Me.btnAction.Size = New System.Drawing.Size(77, 19)
        Me.btnAction.TabIndex = 4
        '
        'btnGetAccNo
        '
        Me.btnGetAccNo.ChangeBackGroundImageAtRunTime = False
        Me.btnGetAccNo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetAccNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetAccNo.Location = New System.Drawing.Point(264, 75)
        Me.btnGetAccNo.Name = "btnGetAccNo"
        Me.btnGetAccNo.OverrideForeColor = False
        Me.btnGetAccNo.Size = New System.Drawing.Size(32, 19)
        Me.btnGetAccNo.TabIndex = 1001
        Me.btnGetAccNo.Text = ">>"
        '
        'cboDPSystem
        '
        Me.cboDPSystem.BackColor = System.Drawing.Color.White
        Me.cboDPSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDPSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDPSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDPSystem.Location = New System.Drawing.Point(136, 109)
        Me.cboDPSystem.Name = "cboDPSystem"
        Me.cboDPSystem.Size = New System.Drawing.Size(160, 21)
        Me.cboDPSystem.TabIndex = 1003
        '
        'lblDP
        '
        Me.lblDP.AutoSize = True
        Me.lblDP.BackColor = System.Drawing.SystemColors.Control
        Me.lblDP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDP.Location = New System.Drawing.Point(56, 109)
        Me.lblDP.Name = "lblDP"
        Me.lblDP.Size = New System.Drawing.Size(70, 16)
        Me.lblDP.SkipBackColorOverride = False
        Me.lblDP.SkipFontOverride = False
        Me.lblDP.SkipForeColorOverride = False
        Me.lblDP.TabIndex = 1002
        Me.lblDP.Text = "DP System  :"
        '
        'frmDPAccount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(311, 190)
        Me.Controls.Add(Me.cboDPSystem)
        Me.Controls.Add(Me.lblDP)
        Me.Controls.Add(Me.btnGetAccNo)
        Me.Controls.Add(Me.btnAction)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.lblBankAccountNumber)
        Me.Controls.Add(Me.lblDPs)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.cmbDPs)
        Me.Controls.Add(Me.txtBackOfficeId)
        Me.Controls.Add(Me.txtDPAccountNumber)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MyText = "DP Account"
        Me.Name = "frmDPAccount"
        Me.Text = "DP Account"
        Me.Controls.SetChildIndex(Me.txtDPAccountNumber, 0)
        Me.Controls.SetChildIndex(Me.txtBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.cmbDPs, 0)
        Me.Controls.SetChildIndex(Me.lblBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.lblDPs, 0)
        Me.Controls.SetChildIndex(Me.lblBankAccountNumber, 0)
        Me.Controls.SetChildIndex(Me.btnFind, 0)
        Me.Controls.SetChildIndex(Me.btnAction, 0)
        Me.Controls.SetChildIndex(Me.btnGetAccNo, 0)
        Me.Controls.SetChildIndex(Me.lblDP, 0)
        Me.Controls.SetChildIndex(Me.cboDPSystem, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDPAccountNumber As GUI.cmpTextbox
    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cmbDPs As GUI.cmpCombobox
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblDPs As GUI.cmpLabel
    Friend WithEvents lblBankAccountNumber As GUI.cmpLabel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnAction As GUI.cmpButton
    Friend WithEvents btnGetAccNo As GUI.cmpButton
    Friend WithEvents lblDP As GUI.cmpLabel
    Friend WithEvents cboDPSystem As GUI.cmpCombobox
End Class
