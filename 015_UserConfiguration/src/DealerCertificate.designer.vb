<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DealerCertificate
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cboUCEExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboUCEMarket As GUI.cmpCombobox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents lblCerNo As GUI.cmpLabel
    Friend WithEvents txtUCECertificateNo As GUI.cmpTextbox
    Friend WithEvents lblCerExpDate As GUI.cmpLabel
    Friend WithEvents lblExpWarning As GUI.cmpLabel
    Friend WithEvents txtUCENoOFDaysForExpiryWarning As GUI.cmpTextbox
    Friend WithEvents chkUCETradingRightBlock As GUI.cmpCheckbox
    Friend WithEvents dtpUCECertificateExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblmandatory As GUI.cmpLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.cboUCEExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.cboUCEMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.lblCerNo = New GUI.cmpLabel(Me.components)
        Me.txtUCECertificateNo = New GUI.cmpTextbox(Me.components)
        Me.lblCerExpDate = New GUI.cmpLabel(Me.components)
        Me.lblExpWarning = New GUI.cmpLabel(Me.components)
        Me.txtUCENoOFDaysForExpiryWarning = New GUI.cmpTextbox(Me.components)
        Me.chkUCETradingRightBlock = New GUI.cmpCheckbox(Me.components)
        Me.dtpUCECertificateExpiryDate = New System.Windows.Forms.DateTimePicker
        Me.lblmandatory = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(410, 38)
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(125, 20)
        Me.txtUSLOGINID.TabIndex = 2
        '
        'cboUCEExchange
        '
        Me.cboUCEExchange.BackColor = System.Drawing.Color.White
        Me.cboUCEExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUCEExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUCEExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUCEExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUCEExchange.IS_ReadOnly = False
        Me.cboUCEExchange.Location = New System.Drawing.Point(180, 40)
        Me.cboUCEExchange.Name = "cboUCEExchange"
        Me.cboUCEExchange.Size = New System.Drawing.Size(125, 21)
        Me.cboUCEExchange.TabIndex = 1
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(89, 43)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 134
        Me.lblExchange.Text = "Exchange*"
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(346, 43)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(49, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 135
        Me.lblLoginId.Text = "Login Id*"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(257, 202)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 24)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(358, 202)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'cboUCEMarket
        '
        Me.cboUCEMarket.BackColor = System.Drawing.Color.White
        Me.cboUCEMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUCEMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUCEMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUCEMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUCEMarket.IS_ReadOnly = False
        Me.cboUCEMarket.Location = New System.Drawing.Point(180, 71)
        Me.cboUCEMarket.Name = "cboUCEMarket"
        Me.cboUCEMarket.Size = New System.Drawing.Size(125, 21)
        Me.cboUCEMarket.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(89, 74)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(44, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 136
        Me.lblMarket.Text = "Market*"
        '
        'lblCerNo
        '
        Me.lblCerNo.AutoSize = True
        Me.lblCerNo.BackColor = System.Drawing.SystemColors.Window
        Me.lblCerNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCerNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCerNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCerNo.Location = New System.Drawing.Point(89, 105)
        Me.lblCerNo.Name = "lblCerNo"
        Me.lblCerNo.Size = New System.Drawing.Size(78, 13)
        Me.lblCerNo.SkipBackColorOverride = False
        Me.lblCerNo.SkipFontOverride = False
        Me.lblCerNo.SkipForeColorOverride = False
        Me.lblCerNo.TabIndex = 137
        Me.lblCerNo.Text = "Certificate No.*"
        '
        'txtUCECertificateNo
        '
        Me.txtUCECertificateNo.BackColor = System.Drawing.Color.White
        Me.txtUCECertificateNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCECertificateNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCECertificateNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCECertificateNo.Location = New System.Drawing.Point(180, 100)
        Me.txtUCECertificateNo.Name = "txtUCECertificateNo"
        Me.txtUCECertificateNo.Size = New System.Drawing.Size(125, 20)
        Me.txtUCECertificateNo.TabIndex = 4
        '
        'lblCerExpDate
        '
        Me.lblCerExpDate.AutoSize = True
        Me.lblCerExpDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblCerExpDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCerExpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCerExpDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCerExpDate.Location = New System.Drawing.Point(343, 105)
        Me.lblCerExpDate.Name = "lblCerExpDate"
        Me.lblCerExpDate.Size = New System.Drawing.Size(65, 13)
        Me.lblCerExpDate.SkipBackColorOverride = False
        Me.lblCerExpDate.SkipFontOverride = False
        Me.lblCerExpDate.SkipForeColorOverride = False
        Me.lblCerExpDate.TabIndex = 138
        Me.lblCerExpDate.Text = "Expiry Date*"
        '
        'lblExpWarning
        '
        Me.lblExpWarning.AutoSize = True
        Me.lblExpWarning.BackColor = System.Drawing.SystemColors.Window
        Me.lblExpWarning.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpWarning.Location = New System.Drawing.Point(89, 134)
        Me.lblExpWarning.Name = "lblExpWarning"
        Me.lblExpWarning.Size = New System.Drawing.Size(156, 13)
        Me.lblExpWarning.SkipBackColorOverride = False
        Me.lblExpWarning.SkipFontOverride = False
        Me.lblExpWarning.SkipForeColorOverride = False
        Me.lblExpWarning.TabIndex = 139
        Me.lblExpWarning.Text = "Days for Expiry Warning*"
        '
        'txtUCENoOFDaysForExpiryWarning
        '
        Me.txtUCENoOFDaysForExpiryWarning.BackColor = System.Drawing.Color.White
        Me.txtUCENoOFDaysForExpiryWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUCENoOFDaysForExpiryWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUCENoOFDaysForExpiryWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUCENoOFDaysForExpiryWarning.Location = New System.Drawing.Point(257, 134)
        Me.txtUCENoOFDaysForExpiryWarning.MaxLength = 3
        Me.txtUCENoOFDaysForExpiryWarning.Name = "txtUCENoOFDaysForExpiryWarning"
        Me.txtUCENoOFDaysForExpiryWarning.Size = New System.Drawing.Size(50, 20)
        Me.txtUCENoOFDaysForExpiryWarning.TabIndex = 6
        Me.txtUCENoOFDaysForExpiryWarning.Text = "5"
        Me.txtUCENoOFDaysForExpiryWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkUCETradingRightBlock
        '
        Me.chkUCETradingRightBlock.AutoSize = True
        Me.chkUCETradingRightBlock.BackColor = System.Drawing.SystemColors.Window
        Me.chkUCETradingRightBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUCETradingRightBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUCETradingRightBlock.Location = New System.Drawing.Point(92, 165)
        Me.chkUCETradingRightBlock.Name = "chkUCETradingRightBlock"
        Me.chkUCETradingRightBlock.Size = New System.Drawing.Size(125, 17)
        Me.chkUCETradingRightBlock.SkipBackColorOverride = False
        Me.chkUCETradingRightBlock.SkipFontOverride = False
        Me.chkUCETradingRightBlock.SkipForeColorOverride = False
        Me.chkUCETradingRightBlock.TabIndex = 7
        Me.chkUCETradingRightBlock.Text = "Block Trading Rights"
        Me.chkUCETradingRightBlock.UseVisualStyleBackColor = False
        '
        'dtpUCECertificateExpiryDate
        '
        Me.dtpUCECertificateExpiryDate.CustomFormat = "dd-MM-yyyy "
        Me.dtpUCECertificateExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUCECertificateExpiryDate.Location = New System.Drawing.Point(415, 100)
        Me.dtpUCECertificateExpiryDate.Name = "dtpUCECertificateExpiryDate"
        Me.dtpUCECertificateExpiryDate.Size = New System.Drawing.Size(128, 20)
        Me.dtpUCECertificateExpiryDate.TabIndex = 5
        Me.dtpUCECertificateExpiryDate.Value = New Date(2019, 10, 29, 11, 13, 0, 0)
        '
        'lblmandatory
        '
        Me.lblmandatory.AutoSize = True
        Me.lblmandatory.BackColor = System.Drawing.SystemColors.Window
        Me.lblmandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblmandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblmandatory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblmandatory.Location = New System.Drawing.Point(269, 246)
        Me.lblmandatory.Name = "lblmandatory"
        Me.lblmandatory.Size = New System.Drawing.Size(151, 13)
        Me.lblmandatory.SkipBackColorOverride = False
        Me.lblmandatory.SkipFontOverride = False
        Me.lblmandatory.SkipForeColorOverride = False
        Me.lblmandatory.TabIndex = 140
        Me.lblmandatory.Text = "*Represents Mandatory Fields."
        '
        'DealerCertificate
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.lblmandatory)
        Me.Controls.Add(Me.dtpUCECertificateExpiryDate)
        Me.Controls.Add(Me.chkUCETradingRightBlock)
        Me.Controls.Add(Me.txtUCENoOFDaysForExpiryWarning)
        Me.Controls.Add(Me.lblExpWarning)
        Me.Controls.Add(Me.lblCerExpDate)
        Me.Controls.Add(Me.txtUCECertificateNo)
        Me.Controls.Add(Me.lblCerNo)
        Me.Controls.Add(Me.cboUCEMarket)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.txtUSLOGINID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboUCEExchange)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblLoginId)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "DealerCertificate"
        Me.Size = New System.Drawing.Size(625, 273)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
