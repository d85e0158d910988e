<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankAccount
    Inherits GUI.cmpForm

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtBankAccountNumber = New GUI.cmpTextbox(Me.components)
        Me.txtBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.cmbBanks = New GUI.cmpCombobox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblBanks = New GUI.cmpLabel(Me.components)
        Me.lblBankAccountNumber = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.btnAction = New GUI.cmpButton(Me.components)
        Me.btnGetAccNo = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'txtBankAccountNumber
        '
        Me.txtBankAccountNumber.BackColor = System.Drawing.Color.White
        Me.txtBankAccountNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBankAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBankAccountNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBankAccountNumber.Location = New System.Drawing.Point(136, 75)
        Me.txtBankAccountNumber.Name = "txtBankAccountNumber"
        Me.txtBankAccountNumber.Size = New System.Drawing.Size(120, 20)
        Me.txtBankAccountNumber.TabIndex = 3
        Me.txtBankAccountNumber.Text = ""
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
        Me.txtBackOfficeId.TabIndex = 4
        Me.txtBackOfficeId.Text = ""
        '
        'cmbBanks
        '
        Me.cmbBanks.BackColor = System.Drawing.Color.White
        Me.cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbBanks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbBanks.Location = New System.Drawing.Point(136, 43)
        Me.cmbBanks.Name = "cmbBanks"
        Me.cmbBanks.Size = New System.Drawing.Size(160, 21)
        Me.cmbBanks.TabIndex = 5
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
        Me.lblBackOfficeId.TabIndex = 6
        Me.lblBackOfficeId.Text = "BackOfficeID  :"
        Me.lblBackOfficeId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBanks
        '
        Me.lblBanks.AutoSize = True
        Me.lblBanks.BackColor = System.Drawing.SystemColors.Control
        Me.lblBanks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBanks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBanks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBanks.Location = New System.Drawing.Point(80, 43)
        Me.lblBanks.Name = "lblBanks"
        Me.lblBanks.Size = New System.Drawing.Size(39, 16)
        Me.lblBanks.SkipBackColorOverride = False
        Me.lblBanks.SkipFontOverride = False
        Me.lblBanks.SkipForeColorOverride = False
        Me.lblBanks.TabIndex = 7
        Me.lblBanks.Text = "Bank  :"
        Me.lblBanks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.lblBankAccountNumber.TabIndex = 8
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
        Me.btnFind.TabIndex = 9
        Me.btnFind.Text = ">>"
        '
        'btnAction
        '
        Me.btnAction.ChangeBackGroundImageAtRunTime = False
        Me.btnAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAction.Location = New System.Drawing.Point(176, 112)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.OverrideForeColor = False
        Me.btnAction.Size = New System.Drawing.Size(77, 19)
        Me.btnAction.TabIndex = 10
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
        Me.btnGetAccNo.TabIndex = 11
        Me.btnGetAccNo.Text = ">>"
        '
        'frmBankAccount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(311, 150)
        Me.Controls.Add(Me.btnGetAccNo)
        Me.Controls.Add(Me.btnAction)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.lblBankAccountNumber)
        Me.Controls.Add(Me.lblBanks)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.cmbBanks)
        Me.Controls.Add(Me.txtBackOfficeId)
        Me.Controls.Add(Me.txtBankAccountNumber)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(318, 176)
        Me.MyText = "Bank Account"
        Me.Name = "frmBankAccount"
        Me.Text = "Bank Account"
        Me.Controls.SetChildIndex(Me.txtBankAccountNumber, 0)
        Me.Controls.SetChildIndex(Me.txtBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.cmbBanks, 0)
        Me.Controls.SetChildIndex(Me.lblBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.lblBanks, 0)
        Me.Controls.SetChildIndex(Me.lblBankAccountNumber, 0)
        Me.Controls.SetChildIndex(Me.btnFind, 0)
        Me.Controls.SetChildIndex(Me.btnAction, 0)
        Me.Controls.SetChildIndex(Me.btnGetAccNo, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtBankAccountNumber As GUI.cmpTextbox
    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cmbBanks As GUI.cmpCombobox
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblBanks As GUI.cmpLabel
    Friend WithEvents lblBankAccountNumber As GUI.cmpLabel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnGetAccNo As GUI.cmpButton
    Friend WithEvents btnAction As GUI.cmpButton
End Class
