Namespace OrderEntry
Partial Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnSaveOrder = New GUI.cmpButton(Me.components)
        Me.btnSaveModifiedOrder = New GUI.cmpButton(Me.components)
        Me.lblParticipantCode = New GUI.cmpLabel(Me.components)
        Me.cboProClient = New GUI.cmpCombobox(Me.components)
        Me.lblProClient = New GUI.cmpLabel(Me.components)
        Me.lblValidity = New GUI.cmpLabel(Me.components)
        Me.cboProdType = New GUI.cmpCombobox(Me.components)
        Me.lblProdType = New GUI.cmpLabel(Me.components)
        Me.txtTriggerPrice = New GUI.cmpTextbox(Me.components)
        Me.txtDisclosedVolume = New GUI.cmpTextbox(Me.components)
        Me.txtProtPercent = New GUI.cmpTextbox(Me.components)
        Me.lblProtPercent = New GUI.cmpLabel(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.txtVolume = New GUI.cmpTextbox(Me.components)
        Me.txtScripCode = New GUI.cmpTextbox(Me.components)
        Me.txtUserReason = New GUI.cmpTextbox(Me.components)
        Me.lblUserReason = New GUI.cmpLabel(Me.components)
        Me.cboCPCode = New GUI.cmpCombobox(Me.components)
        Me.cboOrderRetentionStatus = New GUI.cmpCombobox(Me.components)
        Me.lblTriggerPrice = New GUI.cmpLabel(Me.components)
        Me.lblDisclosedQty = New GUI.cmpLabel(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.chkIsSOR = New GUI.cmpCheckbox(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.cboDMABrokers = New GUI.cmpCombobox(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblDMABrokers = New GUI.cmpLabel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtSymbolNse = New GUI.AutoCompleteTextBox()
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.lblOrdType = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.lblScripCode = New GUI.cmpLabel(Me.components)
        Me.pnlBkOfficeId = New GUI.cmpPanel(Me.components)
        Me.btnBrokerage = New GUI.cmpButton(Me.components)
        Me.pnlBkOfficeId.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveOrder.ForeColor = System.Drawing.Color.White
        Me.btnSaveOrder.Location = New System.Drawing.Point(647, 55)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.OverrideForeColor = False
        Me.btnSaveOrder.Size = New System.Drawing.Size(62, 29)
        Me.btnSaveOrder.TabIndex = 35
        Me.btnSaveOrder.UseVisualStyleBackColor = False
        '
        'btnSaveModifiedOrder
        '
        Me.btnSaveModifiedOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveModifiedOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveModifiedOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveModifiedOrder.ForeColor = System.Drawing.Color.White
        Me.btnSaveModifiedOrder.Location = New System.Drawing.Point(647, 55)
        Me.btnSaveModifiedOrder.Name = "btnSaveModifiedOrder"
        Me.btnSaveModifiedOrder.OverrideForeColor = False
        Me.btnSaveModifiedOrder.Size = New System.Drawing.Size(62, 29)
        Me.btnSaveModifiedOrder.TabIndex = 36
        Me.btnSaveModifiedOrder.Text = "Modify"
        Me.btnSaveModifiedOrder.UseVisualStyleBackColor = False
        '
        'lblParticipantCode
        '
        Me.lblParticipantCode.AutoSize = True
        Me.lblParticipantCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblParticipantCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParticipantCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblParticipantCode.Location = New System.Drawing.Point(444, 46)
        Me.lblParticipantCode.Name = "lblParticipantCode"
        Me.lblParticipantCode.Size = New System.Drawing.Size(82, 13)
        Me.lblParticipantCode.SkipBackColorOverride = False
        Me.lblParticipantCode.SkipFontOverride = True
        Me.lblParticipantCode.SkipForeColorOverride = False
        Me.lblParticipantCode.TabIndex = 31
        Me.lblParticipantCode.Text = "ParticipantCode"
        '
        'cboProClient
        '
        Me.cboProClient.BackColor = System.Drawing.Color.White
        Me.cboProClient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProClient.FormattingEnabled = True
        Me.cboProClient.IS_ReadOnly = False
        Me.cboProClient.Location = New System.Drawing.Point(169, 59)
        Me.cboProClient.Name = "cboProClient"
        Me.cboProClient.Size = New System.Drawing.Size(64, 21)
        Me.cboProClient.TabIndex = 28
        '
        'lblProClient
        '
        Me.lblProClient.AutoSize = True
        Me.lblProClient.BackColor = System.Drawing.SystemColors.Control
        Me.lblProClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProClient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProClient.Location = New System.Drawing.Point(180, 44)
        Me.lblProClient.Name = "lblProClient"
        Me.lblProClient.Size = New System.Drawing.Size(34, 13)
        Me.lblProClient.SkipBackColorOverride = False
        Me.lblProClient.SkipFontOverride = True
        Me.lblProClient.SkipForeColorOverride = False
        Me.lblProClient.TabIndex = 27
        Me.lblProClient.Text = "ProCli"
        '
        'lblValidity
        '
        Me.lblValidity.AutoSize = True
        Me.lblValidity.BackColor = System.Drawing.SystemColors.Control
        Me.lblValidity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblValidity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblValidity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblValidity.Location = New System.Drawing.Point(108, 44)
        Me.lblValidity.Name = "lblValidity"
        Me.lblValidity.Size = New System.Drawing.Size(40, 13)
        Me.lblValidity.SkipBackColorOverride = False
        Me.lblValidity.SkipFontOverride = True
        Me.lblValidity.SkipForeColorOverride = False
        Me.lblValidity.TabIndex = 25
        Me.lblValidity.Text = "Validity"
        '
        'cboProdType
        '
        Me.cboProdType.BackColor = System.Drawing.Color.White
        Me.cboProdType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProdType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProdType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProdType.FormattingEnabled = True
        Me.cboProdType.IS_ReadOnly = False
        Me.cboProdType.Location = New System.Drawing.Point(5, 59)
        Me.cboProdType.MaxLength = 10
        Me.cboProdType.Name = "cboProdType"
        Me.cboProdType.Size = New System.Drawing.Size(82, 21)
        Me.cboProdType.TabIndex = 24
        '
        'lblProdType
        '
        Me.lblProdType.AutoSize = True
        Me.lblProdType.BackColor = System.Drawing.SystemColors.Control
        Me.lblProdType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProdType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProdType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProdType.Location = New System.Drawing.Point(9, 44)
        Me.lblProdType.Name = "lblProdType"
        Me.lblProdType.Size = New System.Drawing.Size(68, 13)
        Me.lblProdType.SkipBackColorOverride = False
        Me.lblProdType.SkipFontOverride = True
        Me.lblProdType.SkipForeColorOverride = False
        Me.lblProdType.TabIndex = 23
        Me.lblProdType.Text = "ProductType"
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTriggerPrice.Location = New System.Drawing.Point(590, 23)
        Me.txtTriggerPrice.MaxLength = 10
        Me.txtTriggerPrice.Name = "txtTriggerPrice"
        Me.txtTriggerPrice.Size = New System.Drawing.Size(56, 20)
        Me.txtTriggerPrice.TabIndex = 20
        Me.txtTriggerPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDisclosedVolume
        '
        Me.txtDisclosedVolume.BackColor = System.Drawing.Color.White
        Me.txtDisclosedVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisclosedVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDisclosedVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisclosedVolume.Location = New System.Drawing.Point(547, 23)
        Me.txtDisclosedVolume.MaxLength = 10
        Me.txtDisclosedVolume.Name = "txtDisclosedVolume"
        Me.txtDisclosedVolume.Size = New System.Drawing.Size(42, 20)
        Me.txtDisclosedVolume.TabIndex = 18
        '
        'txtProtPercent
        '
        Me.txtProtPercent.BackColor = System.Drawing.Color.White
        Me.txtProtPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProtPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProtPercent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProtPercent.Location = New System.Drawing.Point(507, 23)
        Me.txtProtPercent.MaxLength = 6
        Me.txtProtPercent.Name = "txtProtPercent"
        Me.txtProtPercent.Size = New System.Drawing.Size(38, 20)
        Me.txtProtPercent.TabIndex = 16
        Me.txtProtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblProtPercent
        '
        Me.lblProtPercent.AutoSize = True
        Me.lblProtPercent.BackColor = System.Drawing.SystemColors.Control
        Me.lblProtPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProtPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProtPercent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProtPercent.Location = New System.Drawing.Point(510, 7)
        Me.lblProtPercent.Name = "lblProtPercent"
        Me.lblProtPercent.Size = New System.Drawing.Size(34, 13)
        Me.lblProtPercent.SkipBackColorOverride = False
        Me.lblProtPercent.SkipFontOverride = True
        Me.lblProtPercent.SkipForeColorOverride = False
        Me.lblProtPercent.TabIndex = 15
        Me.lblProtPercent.Text = "Prot%"
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrice.Location = New System.Drawing.Point(451, 23)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(54, 20)
        Me.txtPrice.TabIndex = 14
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVolume.Location = New System.Drawing.Point(392, 23)
        Me.txtVolume.MaxLength = 10
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(57, 20)
        Me.txtVolume.TabIndex = 12
        Me.txtVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtScripCode
        '
        Me.txtScripCode.BackColor = System.Drawing.Color.White
        Me.txtScripCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtScripCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScripCode.Location = New System.Drawing.Point(266, 23)
        Me.txtScripCode.Name = "txtScripCode"
        Me.txtScripCode.Size = New System.Drawing.Size(83, 20)
        Me.txtScripCode.TabIndex = 8
        '
        'txtUserReason
        '
        Me.txtUserReason.BackColor = System.Drawing.Color.White
        Me.txtUserReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserReason.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserReason.Location = New System.Drawing.Point(550, 60)
        Me.txtUserReason.MaxLength = 50
        Me.txtUserReason.Name = "txtUserReason"
        Me.txtUserReason.Size = New System.Drawing.Size(92, 20)
        Me.txtUserReason.TabIndex = 34
        '
        'lblUserReason
        '
        Me.lblUserReason.AutoSize = True
        Me.lblUserReason.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserReason.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUserReason.Location = New System.Drawing.Point(575, 45)
        Me.lblUserReason.Name = "lblUserReason"
        Me.lblUserReason.Size = New System.Drawing.Size(49, 13)
        Me.lblUserReason.SkipBackColorOverride = False
        Me.lblUserReason.SkipFontOverride = True
        Me.lblUserReason.SkipForeColorOverride = False
        Me.lblUserReason.TabIndex = 33
        Me.lblUserReason.Text = "Remarks"
        '
        'cboCPCode
        '
        Me.cboCPCode.BackColor = System.Drawing.Color.White
        Me.cboCPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCPCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCPCode.IS_ReadOnly = True
        Me.cboCPCode.Location = New System.Drawing.Point(427, 59)
        Me.cboCPCode.Name = "cboCPCode"
        Me.cboCPCode.Size = New System.Drawing.Size(121, 21)
        Me.cboCPCode.TabIndex = 32
        '
        'cboOrderRetentionStatus
        '
        Me.cboOrderRetentionStatus.BackColor = System.Drawing.Color.White
        Me.cboOrderRetentionStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderRetentionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderRetentionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOrderRetentionStatus.IS_ReadOnly = False
        Me.cboOrderRetentionStatus.Location = New System.Drawing.Point(88, 59)
        Me.cboOrderRetentionStatus.Name = "cboOrderRetentionStatus"
        Me.cboOrderRetentionStatus.Size = New System.Drawing.Size(80, 21)
        Me.cboOrderRetentionStatus.TabIndex = 26
        '
        'lblTriggerPrice
        '
        Me.lblTriggerPrice.AutoSize = True
        Me.lblTriggerPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblTriggerPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTriggerPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTriggerPrice.Location = New System.Drawing.Point(592, 7)
        Me.lblTriggerPrice.Name = "lblTriggerPrice"
        Me.lblTriggerPrice.Size = New System.Drawing.Size(53, 13)
        Me.lblTriggerPrice.SkipBackColorOverride = False
        Me.lblTriggerPrice.SkipFontOverride = True
        Me.lblTriggerPrice.SkipForeColorOverride = False
        Me.lblTriggerPrice.TabIndex = 19
        Me.lblTriggerPrice.Text = "Trg. Price"
        '
        'lblDisclosedQty
        '
        Me.lblDisclosedQty.AutoSize = True
        Me.lblDisclosedQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisclosedQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclosedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDisclosedQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDisclosedQty.Location = New System.Drawing.Point(557, 7)
        Me.lblDisclosedQty.Name = "lblDisclosedQty"
        Me.lblDisclosedQty.Size = New System.Drawing.Size(31, 13)
        Me.lblDisclosedQty.SkipBackColorOverride = False
        Me.lblDisclosedQty.SkipFontOverride = True
        Me.lblDisclosedQty.SkipForeColorOverride = False
        Me.lblDisclosedQty.TabIndex = 17
        Me.lblDisclosedQty.Text = "DQty"
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.IS_ReadOnly = False
        Me.cboBookType.Location = New System.Drawing.Point(63, 23)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(71, 21)
        Me.cboBookType.TabIndex = 3
        '
        'chkIsSOR
        '
        Me.chkIsSOR.BackColor = System.Drawing.SystemColors.Control
        Me.chkIsSOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkIsSOR.ForeColor = System.Drawing.Color.Black
        Me.chkIsSOR.Location = New System.Drawing.Point(654, 93)
        Me.chkIsSOR.Name = "chkIsSOR"
        Me.chkIsSOR.Size = New System.Drawing.Size(18, 13)
        Me.chkIsSOR.SkipBackColorOverride = False
        Me.chkIsSOR.SkipFontOverride = False
        Me.chkIsSOR.SkipForeColorOverride = True
        Me.chkIsSOR.TabIndex = 8
        Me.chkIsSOR.Text = "SOR"
        Me.chkIsSOR.UseVisualStyleBackColor = False
        Me.chkIsSOR.Visible = False
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(0, 0)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(191, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 1
        Me.ctlBackOfficeId.UserId = 0
        '
        'cboDMABrokers
        '
        Me.cboDMABrokers.BackColor = System.Drawing.Color.White
        Me.cboDMABrokers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDMABrokers.Enabled = False
        Me.cboDMABrokers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDMABrokers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDMABrokers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDMABrokers.IS_ReadOnly = False
        Me.cboDMABrokers.Location = New System.Drawing.Point(647, 23)
        Me.cboDMABrokers.Name = "cboDMABrokers"
        Me.cboDMABrokers.Size = New System.Drawing.Size(62, 21)
        Me.cboDMABrokers.TabIndex = 22
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBackOfficeId.Location = New System.Drawing.Point(311, 44)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(33, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = True
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 29
        Me.lblBackOfficeId.Text = "Client"
        '
        'lblDMABrokers
        '
        Me.lblDMABrokers.AutoSize = True
        Me.lblDMABrokers.BackColor = System.Drawing.SystemColors.Control
        Me.lblDMABrokers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDMABrokers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDMABrokers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDMABrokers.Location = New System.Drawing.Point(659, 7)
        Me.lblDMABrokers.Name = "lblDMABrokers"
        Me.lblDMABrokers.Size = New System.Drawing.Size(38, 13)
        Me.lblDMABrokers.SkipBackColorOverride = False
        Me.lblDMABrokers.SkipFontOverride = True
        Me.lblDMABrokers.SkipForeColorOverride = False
        Me.lblDMABrokers.TabIndex = 21
        Me.lblDMABrokers.Text = "Broker"
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(135, 23)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(130, 21)
        Me.txtSymbol.TabIndex = 5
        '
        'txtSymbolNse
        '
        Me.txtSymbolNse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.txtSymbolNse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbolNse.BackColor = System.Drawing.Color.White
        Me.txtSymbolNse.Choices = New String(-1) {}
        Me.txtSymbolNse.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbolNse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbolNse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbolNse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbolNse.IS_ReadOnly = False
        Me.txtSymbolNse.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", "", "", "",
            "", "", "", "", "", "", "", ""})
        Me.txtSymbolNse.Location = New System.Drawing.Point(135, 23)
        Me.txtSymbolNse.Name = "txtSymbolNse"
        Me.txtSymbolNse.Size = New System.Drawing.Size(130, 21)
        Me.txtSymbolNse.TabIndex = 6
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(5, 23)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(57, 21)
        Me.cboExchange.TabIndex = 1
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Enabled = False
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSeries.Location = New System.Drawing.Point(351, 23)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(40, 20)
        Me.txtSeries.TabIndex = 10
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(7, 7)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = True
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPrice.Location = New System.Drawing.Point(465, 7)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = True
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 13
        Me.lblPrice.Text = "Price"
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblQuantity.Location = New System.Drawing.Point(415, 7)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(23, 13)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = True
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 11
        Me.lblQuantity.Text = "Qty"
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSeries.Location = New System.Drawing.Point(355, 7)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = True
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 9
        Me.lblSeries.Text = "Series"
        '
        'lblOrdType
        '
        Me.lblOrdType.AutoSize = True
        Me.lblOrdType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrdType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrdType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrdType.Location = New System.Drawing.Point(69, 7)
        Me.lblOrdType.Name = "lblOrdType"
        Me.lblOrdType.Size = New System.Drawing.Size(60, 13)
        Me.lblOrdType.SkipBackColorOverride = False
        Me.lblOrdType.SkipFontOverride = True
        Me.lblOrdType.SkipForeColorOverride = False
        Me.lblOrdType.TabIndex = 2
        Me.lblOrdType.Text = "Order Type"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(174, 7)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = True
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 4
        Me.lblSymbol.Text = "Symbol"
        '
        'lblScripCode
        '
        Me.lblScripCode.AutoSize = True
        Me.lblScripCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScripCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblScripCode.Location = New System.Drawing.Point(290, 7)
        Me.lblScripCode.Name = "lblScripCode"
        Me.lblScripCode.Size = New System.Drawing.Size(32, 13)
        Me.lblScripCode.SkipBackColorOverride = False
        Me.lblScripCode.SkipFontOverride = True
        Me.lblScripCode.SkipForeColorOverride = False
        Me.lblScripCode.TabIndex = 7
        Me.lblScripCode.Text = "Code"
        '
        'pnlBkOfficeId
        '
        Me.pnlBkOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBkOfficeId.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlBkOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBkOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnlBkOfficeId.Location = New System.Drawing.Point(234, 59)
        Me.pnlBkOfficeId.Name = "pnlBkOfficeId"
        Me.pnlBkOfficeId.Size = New System.Drawing.Size(191, 21)
        Me.pnlBkOfficeId.SkipBackColorOverride = False
        Me.pnlBkOfficeId.SkipForeColorOverride = False
        Me.pnlBkOfficeId.TabIndex = 30
        '
        'btnBrokerage
        '
        Me.btnBrokerage.ChangeBackGroundImageAtRunTime = False
        Me.btnBrokerage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrokerage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBrokerage.ForeColor = System.Drawing.Color.White
        Me.btnBrokerage.Location = New System.Drawing.Point(712, 55)
        Me.btnBrokerage.Name = "btnBrokerage"
        Me.btnBrokerage.OverrideForeColor = False
        Me.btnBrokerage.Size = New System.Drawing.Size(62, 29)
        Me.btnBrokerage.TabIndex = 39
        Me.btnBrokerage.Text = "Brokerage"
        Me.btnBrokerage.Visible = False
        Me.btnBrokerage.UseVisualStyleBackColor = False
        '
        'BuySellCashControl
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnBrokerage)
        Me.Controls.Add(Me.pnlBkOfficeId)
        Me.Controls.Add(Me.lblScripCode)
        Me.Controls.Add(Me.lblSymbol)
        Me.Controls.Add(Me.lblOrdType)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblParticipantCode)
        Me.Controls.Add(Me.cboProClient)
        Me.Controls.Add(Me.lblProClient)
        Me.Controls.Add(Me.lblValidity)
        Me.Controls.Add(Me.cboProdType)
        Me.Controls.Add(Me.lblProdType)
        Me.Controls.Add(Me.txtTriggerPrice)
        Me.Controls.Add(Me.txtDisclosedVolume)
        Me.Controls.Add(Me.txtProtPercent)
        Me.Controls.Add(Me.lblProtPercent)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.txtVolume)
        Me.Controls.Add(Me.txtScripCode)
        Me.Controls.Add(Me.txtUserReason)
        Me.Controls.Add(Me.btnSaveOrder)
        Me.Controls.Add(Me.btnSaveModifiedOrder)
        Me.Controls.Add(Me.lblUserReason)
        Me.Controls.Add(Me.cboCPCode)
        Me.Controls.Add(Me.cboOrderRetentionStatus)
        Me.Controls.Add(Me.lblTriggerPrice)
        Me.Controls.Add(Me.lblDisclosedQty)
        Me.Controls.Add(Me.cboBookType)
        Me.Controls.Add(Me.chkIsSOR)
        Me.Controls.Add(Me.cboDMABrokers)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.lblDMABrokers)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.txtSymbolNse)
        Me.Controls.Add(Me.cboExchange)
        Me.Controls.Add(Me.txtSeries)
        Me.Controls.Add(Me.lblSeries)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "BuySellCashControl"
        Me.Size = New System.Drawing.Size(791, 85)
        Me.SkipOverride = True
        Me.pnlBkOfficeId.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
