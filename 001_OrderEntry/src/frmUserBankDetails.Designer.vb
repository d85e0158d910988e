<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserBankDetails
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

    Friend WithEvents cmbStatus As GUI.cmpCombobox
    Friend WithEvents txtAccount As GUI.cmpTextbox
    Friend WithEvents cmbBank As GUI.cmpCombobox
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents lblAccountNo As GUI.cmpLabel
    Friend WithEvents lblBankName As GUI.cmpLabel
    Friend WithEvents lblloginId As GUI.cmpLabel
    Friend WithEvents grpUserBank As GUI.cmpGroupBox
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents lvwUserBankDetails As InheritedList.InheritedList
    Friend WithEvents ctlBackOIfficeId As LoginBackOfficeIdControl.BackOffice

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpUserBank = New GUI.cmpGroupBox(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.cmbStatus = New GUI.cmpCombobox(Me.components)
        Me.lblStatus = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtAccount = New GUI.cmpTextbox(Me.components)
        Me.lblAccountNo = New GUI.cmpLabel(Me.components)
        Me.cmbBank = New GUI.cmpCombobox(Me.components)
        Me.lblBankName = New GUI.cmpLabel(Me.components)
        Me.ctlBackOIfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.lblloginId = New GUI.cmpLabel(Me.components)
        Me.lvwUserBankDetails = New InheritedList.InheritedList
        Me.grpUserBank.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 345)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(744, 22)
        Me.sbarStatusStrip.Visible = True
        '
        'grpUserBank
        '
        Me.grpUserBank.BackColor = System.Drawing.SystemColors.Control
        Me.grpUserBank.Controls.Add(Me.btnClose)
        Me.grpUserBank.Controls.Add(Me.btnAdd)
        Me.grpUserBank.Controls.Add(Me.btnEdit)
        Me.grpUserBank.Controls.Add(Me.cmbStatus)
        Me.grpUserBank.Controls.Add(Me.lblStatus)
        Me.grpUserBank.Controls.Add(Me.btnFind)
        Me.grpUserBank.Controls.Add(Me.txtAccount)
        Me.grpUserBank.Controls.Add(Me.lblAccountNo)
        Me.grpUserBank.Controls.Add(Me.cmbBank)
        Me.grpUserBank.Controls.Add(Me.lblBankName)
        Me.grpUserBank.Controls.Add(Me.ctlBackOIfficeId)
        Me.grpUserBank.Controls.Add(Me.lblloginId)
        Me.grpUserBank.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpUserBank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpUserBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpUserBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpUserBank.Location = New System.Drawing.Point(0, 18)
        Me.grpUserBank.Name = "grpUserBank"
        Me.grpUserBank.Size = New System.Drawing.Size(744, 74)
        Me.grpUserBank.SkipBackColorOverride = False
        Me.grpUserBank.SkipFontOverride = False
        Me.grpUserBank.SkipForeColorOverride = False
        Me.grpUserBank.TabIndex = 0
        Me.grpUserBank.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(624, 45)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(77, 22)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "&Close"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(464, 46)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(77, 22)
        Me.btnAdd.TabIndex = 10
        Me.btnAdd.Text = "&Add"
        '
        'btnEdit
        '
        Me.btnEdit.ChangeBackGroundImageAtRunTime = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(544, 45)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.OverrideForeColor = False
        Me.btnEdit.Size = New System.Drawing.Size(77, 22)
        Me.btnEdit.TabIndex = 9
        Me.btnEdit.Text = "&Edit"
        '
        'cmbStatus
        '
        Me.cmbStatus.BackColor = System.Drawing.Color.White
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbStatus.Location = New System.Drawing.Point(80, 45)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(125, 21)
        Me.cmbStatus.TabIndex = 8
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(8, 45)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(36, 16)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = False
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Text = "Status"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(624, 16)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(77, 23)
        Me.btnFind.TabIndex = 6
        Me.btnFind.Text = "&Find"
        '
        'txtAccount
        '
        Me.txtAccount.BackColor = System.Drawing.Color.White
        Me.txtAccount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAccount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAccount.Location = New System.Drawing.Point(488, 16)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(125, 20)
        Me.txtAccount.TabIndex = 5
        Me.txtAccount.Text = ""
        '
        'lblAccountNo
        '
        Me.lblAccountNo.AutoSize = True
        Me.lblAccountNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccountNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccountNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAccountNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccountNo.Location = New System.Drawing.Point(416, 16)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(66, 16)
        Me.lblAccountNo.SkipBackColorOverride = False
        Me.lblAccountNo.SkipFontOverride = False
        Me.lblAccountNo.SkipForeColorOverride = False
        Me.lblAccountNo.TabIndex = 4
        Me.lblAccountNo.Text = "Account No."
        '
        'cmbBank
        '
        Me.cmbBank.BackColor = System.Drawing.Color.White
        Me.cmbBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbBank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbBank.Location = New System.Drawing.Point(282, 15)
        Me.cmbBank.Name = "cmbBank"
        Me.cmbBank.Size = New System.Drawing.Size(125, 21)
        Me.cmbBank.TabIndex = 3
        '
        'lblBankName
        '
        Me.lblBankName.AutoSize = True
        Me.lblBankName.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBankName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankName.Location = New System.Drawing.Point(216, 16)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(63, 16)
        Me.lblBankName.SkipBackColorOverride = False
        Me.lblBankName.SkipFontOverride = False
        Me.lblBankName.SkipForeColorOverride = False
        Me.lblBankName.TabIndex = 2
        Me.lblBankName.Text = "Bank Name"
        '
        'ctlBackOIfficeId
        '
        Me.ctlBackOIfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOIfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOIfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOIfficeId.Location = New System.Drawing.Point(80, 16)
        Me.ctlBackOIfficeId.LoginDetails = Nothing
        Me.ctlBackOIfficeId.Name = "ctlBackOIfficeId"
        Me.ctlBackOIfficeId.ShowAccountPrefix = False
        Me.ctlBackOIfficeId.Size = New System.Drawing.Size(125, 19)
        Me.ctlBackOIfficeId.SkipOverride = False
        Me.ctlBackOIfficeId.TabIndex = 12
        Me.ctlBackOIfficeId.UserId = 0
        '
        'lblloginId
        '
        Me.lblloginId.AutoSize = True
        Me.lblloginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblloginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblloginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblloginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblloginId.Location = New System.Drawing.Point(8, 16)
        Me.lblloginId.Name = "lblloginId"
        Me.lblloginId.Size = New System.Drawing.Size(68, 16)
        Me.lblloginId.SkipBackColorOverride = False
        Me.lblloginId.SkipFontOverride = False
        Me.lblloginId.SkipForeColorOverride = False
        Me.lblloginId.TabIndex = 0
        Me.lblloginId.Text = "BackOfficeId"
        '
        'lvwUserBankDetails
        '
        Me.lvwUserBankDetails.AllowColumnReorder = True
        Me.lvwUserBankDetails.AllowTextFileSaveOption = False
        Me.lvwUserBankDetails.AutoAdjustSize = True
        Me.lvwUserBankDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvwUserBankDetails.ControlIndex = CType(1, Short)
        Me.lvwUserBankDetails.DisableRightClick = False
        Me.lvwUserBankDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwUserBankDetails.FetchNSaveToZALRORO = False
        Me.lvwUserBankDetails.ForeColor = System.Drawing.Color.Black
        Me.lvwUserBankDetails.FullRowSelect = True
        Me.lvwUserBankDetails.GridLines = True
        Me.lvwUserBankDetails.HideSelection = False
        Me.lvwUserBankDetails.Location = New System.Drawing.Point(0, 92)
        Me.lvwUserBankDetails.Name = "lvwUserBankDetails"
        Me.lvwUserBankDetails.SaveCheckBoxColumn = False
        Me.lvwUserBankDetails.ScreenId = Nothing
        Me.lvwUserBankDetails.ShowGetColumnsWidth = False
        Me.lvwUserBankDetails.ShowSaveSettings = False
        Me.lvwUserBankDetails.ShowSaveToTextFile = False
        Me.lvwUserBankDetails.ShowSelectColumns = False
        Me.lvwUserBankDetails.Size = New System.Drawing.Size(744, 253)
        Me.lvwUserBankDetails.TabIndex = 3
        Me.lvwUserBankDetails.Title = ""
        Me.lvwUserBankDetails.TotalIncluded = False
        Me.lvwUserBankDetails.View = System.Windows.Forms.View.Details
        '
        'frmUserBankDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(744, 367)
        Me.Controls.Add(Me.lvwUserBankDetails)
        Me.Controls.Add(Me.grpUserBank)
        Me.MyText = "UserBankDetails"
        Me.Name = "frmUserBankDetails"
        Me.Text = "UserBankDetails"
        Me.Controls.SetChildIndex(Me.grpUserBank, 0)
        Me.Controls.SetChildIndex(Me.lvwUserBankDetails, 0)
        Me.grpUserBank.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
