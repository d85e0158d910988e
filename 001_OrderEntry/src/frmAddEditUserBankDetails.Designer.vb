<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditUserBankDetails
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
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblBankName As GUI.cmpLabel
    Friend WithEvents lblAccounNo As GUI.cmpLabel
    Friend WithEvents lblAccountStatus As GUI.cmpLabel
    Friend WithEvents lblBranch As GUI.cmpLabel
    Friend WithEvents cboBankName As GUI.cmpCombobox
    Friend WithEvents txtAccountName As GUI.cmpTextbox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents txtBranchName As GUI.cmpTextbox
    Friend WithEvents cboAccountStatus As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.lblBankName = New GUI.cmpLabel(Me.components)
        Me.lblAccounNo = New GUI.cmpLabel(Me.components)
        Me.lblAccountStatus = New GUI.cmpLabel(Me.components)
        Me.lblBranch = New GUI.cmpLabel(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.cboBankName = New GUI.cmpCombobox(Me.components)
        Me.txtAccountName = New GUI.cmpTextbox(Me.components)
        Me.txtBranchName = New GUI.cmpTextbox(Me.components)
        Me.cboAccountStatus = New GUI.cmpCombobox(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.SuspendLayout()
        '
        'lblLoginId
        '
        Me.lblLoginId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(8, 9)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(69, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 0
        Me.lblLoginId.Text = "BackOfficeId"
        '
        'lblBankName
        '
        Me.lblBankName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lblBankName.AutoSize = True
        Me.lblBankName.BackColor = System.Drawing.SystemColors.Control
        Me.lblBankName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBankName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBankName.Location = New System.Drawing.Point(8, 69)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(63, 13)
        Me.lblBankName.SkipBackColorOverride = False
        Me.lblBankName.SkipFontOverride = False
        Me.lblBankName.SkipForeColorOverride = False
        Me.lblBankName.TabIndex = 1
        Me.lblBankName.Text = "Bank Name"
        '
        'lblAccounNo
        '
        Me.lblAccounNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lblAccounNo.AutoSize = True
        Me.lblAccounNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccounNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccounNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAccounNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccounNo.Location = New System.Drawing.Point(8, 37)
        Me.lblAccounNo.Name = "lblAccounNo"
        Me.lblAccounNo.Size = New System.Drawing.Size(87, 13)
        Me.lblAccounNo.SkipBackColorOverride = False
        Me.lblAccounNo.SkipFontOverride = False
        Me.lblAccounNo.SkipForeColorOverride = False
        Me.lblAccounNo.TabIndex = 2
        Me.lblAccounNo.Text = "Account Number"
        '
        'lblAccountStatus
        '
        Me.lblAccountStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lblAccountStatus.AutoSize = True
        Me.lblAccountStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblAccountStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccountStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAccountStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAccountStatus.Location = New System.Drawing.Point(8, 101)
        Me.lblAccountStatus.Name = "lblAccountStatus"
        Me.lblAccountStatus.Size = New System.Drawing.Size(80, 13)
        Me.lblAccountStatus.SkipBackColorOverride = False
        Me.lblAccountStatus.SkipFontOverride = False
        Me.lblAccountStatus.SkipForeColorOverride = False
        Me.lblAccountStatus.TabIndex = 3
        Me.lblAccountStatus.Text = "Account Status"
        '
        'lblBranch
        '
        Me.lblBranch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lblBranch.AutoSize = True
        Me.lblBranch.BackColor = System.Drawing.SystemColors.Control
        Me.lblBranch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBranch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBranch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBranch.Location = New System.Drawing.Point(8, 133)
        Me.lblBranch.Name = "lblBranch"
        Me.lblBranch.Size = New System.Drawing.Size(72, 13)
        Me.lblBranch.SkipBackColorOverride = False
        Me.lblBranch.SkipFontOverride = False
        Me.lblBranch.SkipForeColorOverride = False
        Me.lblBranch.TabIndex = 4
        Me.lblBranch.Text = "Branch Name"
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(144, 9)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(96, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 12
        Me.ctlBackOfficeId.UserId = 0
        '
        'cboBankName
        '
        Me.cboBankName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboBankName.BackColor = System.Drawing.Color.White
        Me.cboBankName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBankName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBankName.IS_ReadOnly = False
        Me.cboBankName.Location = New System.Drawing.Point(144, 69)
        Me.cboBankName.Name = "cboBankName"
        Me.cboBankName.Size = New System.Drawing.Size(150, 21)
        Me.cboBankName.TabIndex = 6
        '
        'txtAccountName
        '
        Me.txtAccountName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAccountName.BackColor = System.Drawing.Color.White
        Me.txtAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAccountName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAccountName.Location = New System.Drawing.Point(144, 37)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(150, 20)
        Me.txtAccountName.TabIndex = 7
        '
        'txtBranchName
        '
        Me.txtBranchName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtBranchName.BackColor = System.Drawing.Color.White
        Me.txtBranchName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBranchName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBranchName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBranchName.Location = New System.Drawing.Point(144, 133)
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.Size = New System.Drawing.Size(150, 20)
        Me.txtBranchName.TabIndex = 8
        '
        'cboAccountStatus
        '
        Me.cboAccountStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboAccountStatus.BackColor = System.Drawing.Color.White
        Me.cboAccountStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboAccountStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboAccountStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboAccountStatus.IS_ReadOnly = False
        Me.cboAccountStatus.Location = New System.Drawing.Point(144, 101)
        Me.cboAccountStatus.Name = "cboAccountStatus"
        Me.cboAccountStatus.Size = New System.Drawing.Size(150, 21)
        Me.cboAccountStatus.TabIndex = 9
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(144, 168)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(69, 19)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(224, 166)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(69, 19)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "&Cancel"
        '
        'frmAddEditUserBankDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 221)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboAccountStatus)
        Me.Controls.Add(Me.txtBranchName)
        Me.Controls.Add(Me.txtAccountName)
        Me.Controls.Add(Me.cboBankName)
        Me.Controls.Add(Me.ctlBackOfficeId)
        Me.Controls.Add(Me.lblBranch)
        Me.Controls.Add(Me.lblAccountStatus)
        Me.Controls.Add(Me.lblAccounNo)
        Me.Controls.Add(Me.lblBankName)
        Me.Controls.Add(Me.lblLoginId)
        Me.IS_OpenInTab = False
        Me.MinimumSize = New System.Drawing.Size(336, 248)
        Me.MyText = "User Bank Details"
        Me.Name = "frmAddEditUserBankDetails"
        Me.Text = "User Bank Details"
        Me.Controls.SetChildIndex(Me.lblLoginId, 0)
        Me.Controls.SetChildIndex(Me.lblBankName, 0)
        Me.Controls.SetChildIndex(Me.lblAccounNo, 0)
        Me.Controls.SetChildIndex(Me.lblAccountStatus, 0)
        Me.Controls.SetChildIndex(Me.lblBranch, 0)
        Me.Controls.SetChildIndex(Me.ctlBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.cboBankName, 0)
        Me.Controls.SetChildIndex(Me.txtAccountName, 0)
        Me.Controls.SetChildIndex(Me.txtBranchName, 0)
        Me.Controls.SetChildIndex(Me.cboAccountStatus, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
