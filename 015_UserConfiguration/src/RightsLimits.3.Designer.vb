Partial Class RightsLimits
    Inherits GUI.cmpUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblUSID = New GUI.cmpLabel(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblInstType = New GUI.cmpLabel(Me.components)
        Me.txtRLUserLevel = New GUI.cmpTextbox(Me.components)
        Me.lblUSERLEVEL = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.txtRLBRID = New GUI.cmpTextbox(Me.components)
        Me.lblRLBRID = New GUI.cmpLabel(Me.components)
        Me.txtRLType = New GUI.cmpTextbox(Me.components)
        Me.lblRLType = New GUI.cmpLabel(Me.components)
        Me.lblStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblInstName = New GUI.cmpLabel(Me.components)
        Me.txtRLInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtRLStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtRLOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.txtRLFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtRLFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtRLFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtRLFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.lblRLFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblRLFIELD1 = New GUI.cmpLabel(Me.components)
        Me.lblRLFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblRLFIELD4 = New GUI.cmpLabel(Me.components)
        Me.grpRLPermissions = New GUI.cmpGroupBox(Me.components)
        Me.chkCancelForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkModificationForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSellForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkBuyForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSquareOffForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkModificationAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSquareOffAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSellAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkBuyAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkCancellationAllowed = New GUI.cmpCheckbox(Me.components)
        Me.cboRLSegment = New GUI.cmpCombobox(Me.components)
        Me.cboRLCommInstType = New GUI.cmpCombobox(Me.components)
        Me.cboRLExchange = New GUI.cmpCombobox(Me.components)
        Me.btnFindUser = New GUI.cmpButton(Me.components)
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.pnlRightsControls = New GUI.cmpPanel(Me.components)
        Me.txtRLTotalNetQuantity = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtRLTotalOrderValue = New GUI.cmpTextbox(Me.components)
        Me.lblRLTotalOrderValue = New GUI.cmpLabel(Me.components)
        Me.txtRLTotalOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.lblRLTotalNetQuantity = New GUI.cmpLabel(Me.components)
        Me.lblRLPercentage = New GUI.cmpLabel(Me.components)
        Me.lblRLLimitPercentage = New GUI.cmpLabel(Me.components)
        Me.chkRLSellOutstandingAmount = New GUI.cmpCheckbox(Me.components)
        Me.chkRLTotalSellAmount = New GUI.cmpCheckbox(Me.components)
        Me.chkRLTotalBuyAmount = New GUI.cmpCheckbox(Me.components)
        Me.chkRLNetExposure = New GUI.cmpCheckbox(Me.components)
        Me.chkRLGrossExposur = New GUI.cmpCheckbox(Me.components)
        Me.chkRLTurnoverLimit = New GUI.cmpCheckbox(Me.components)
        Me.chkRLBuyOutStandingAmount = New GUI.cmpCheckbox(Me.components)
        Me.chkRLSellAmount = New GUI.cmpCheckbox(Me.components)
        Me.txtRLMaxOrderValue = New GUI.cmpTextbox(Me.components)
        Me.lblRLMaxOrderValue = New GUI.cmpLabel(Me.components)
        Me.chkRLBuyAmount = New GUI.cmpCheckbox(Me.components)
        Me.lblBuyOutstandingAmount = New GUI.cmpLabel(Me.components)
        Me.txtRLGrossExposure = New GUI.cmpTextbox(Me.components)
        Me.chkRLTradeNetExposure = New GUI.cmpCheckbox(Me.components)
        Me.txtRLTotalSellAmount = New GUI.cmpTextbox(Me.components)
        Me.txtRLBuyOutstandingAmount = New GUI.cmpTextbox(Me.components)
        Me.chkRLTradeGrossExposure = New GUI.cmpCheckbox(Me.components)
        Me.txtRLTotalBuyAmount = New GUI.cmpTextbox(Me.components)
        Me.txtRLSellOutstandingAmount = New GUI.cmpTextbox(Me.components)
        Me.chkRLTradeTurnoverLimit = New GUI.cmpCheckbox(Me.components)
        Me.txtRLMaxOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtRLTurnoverLimit = New GUI.cmpTextbox(Me.components)
        Me.txtRLTradeNetExposure = New GUI.cmpTextbox(Me.components)
        Me.txtRLNetExposure = New GUI.cmpTextbox(Me.components)
        Me.lblGrossExposure = New GUI.cmpLabel(Me.components)
        Me.lblRLSellOutstandingAmount = New GUI.cmpLabel(Me.components)
        Me.txtRLSellAmount = New GUI.cmpTextbox(Me.components)
        Me.lblRLTotalBuyAmount = New GUI.cmpLabel(Me.components)
        Me.lblRLTotalSellAmount = New GUI.cmpLabel(Me.components)
        Me.lblRLMaxOrderQuantity = New GUI.cmpLabel(Me.components)
        Me.lblRLTurnoverLimit = New GUI.cmpLabel(Me.components)
        Me.lblRLNetExposure = New GUI.cmpLabel(Me.components)
        Me.txtRLBuyAmount = New GUI.cmpTextbox(Me.components)
        Me.lblRLTradeTurnoverLimit = New GUI.cmpLabel(Me.components)
        Me.txtRLTradeTurnoverLimit = New GUI.cmpTextbox(Me.components)
        Me.lblTradeGrossExposure = New GUI.cmpLabel(Me.components)
        Me.txtRLTradeGrossExposure = New GUI.cmpTextbox(Me.components)
        Me.lblTradeNetExposure = New GUI.cmpLabel(Me.components)
        Me.lblRLBuyAmount = New GUI.cmpLabel(Me.components)
        Me.lblRLSellAmount = New GUI.cmpLabel(Me.components)
        Me.pnlSymbolSeries = New GUI.cmpPanel(Me.components)
        Me.txtRLSeries = New GUI.AutoCompleteTextBox
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.txtRLSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlSecurity = New GUI.cmpPanel(Me.components)
        Me.txtRLSecurityGroup = New GUI.cmpTextbox(Me.components)
        Me.lblSecurityGroup = New GUI.cmpLabel(Me.components)
        Me.cmdCancel = New GUI.cmpButton(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.txtRLExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.btnFindSymbol = New GUI.cmpButton(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.btnSelectContract = New GUI.cmpButton(Me.components)
        Me.grpLevel = New GUI.cmpGroupBox(Me.components)
        Me.optUserGroup = New GUI.cmpRadioButton(Me.components)
        Me.optUser = New GUI.cmpRadioButton(Me.components)
        Me.chkDefault = New GUI.cmpCheckbox(Me.components)
        Me.txtRLUSID = New GUI.cmpTextbox(Me.components)
        Me.btnClearContract = New GUI.cmpButton(Me.components)
        Me.cboRLMarket = New GUI.cmpCombobox(Me.components)
        Me.lblRLMarket = New GUI.cmpLabel(Me.components)
        Me.lbxRLOrderType = New System.Windows.Forms.ListBox
        Me.txtRLPFID = New GUI.cmpTextbox(Me.components)
        Me.dtpRLValidTill = New System.Windows.Forms.DateTimePicker
        Me.lblPFName = New GUI.cmpLabel(Me.components)
        Me.txtUSProfileId = New GUI.cmpTextbox(Me.components)
        Me.btnProfileSearch = New GUI.cmpButton(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.CmpCombobox1 = New GUI.cmpCombobox(Me.components)
        Me.CmpTextbox2 = New GUI.cmpTextbox(Me.components)
        Me.cboUserProfileLevel = New GUI.cmpCombobox(Me.components)
        Me.pnlProfile = New GUI.cmpPanel(Me.components)
        Me.cboRLCategory = New GUI.cmpCombobox(Me.components)
        Me.lblCategory = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.grpRLPermissions.SuspendLayout()
        Me.pnlRightsControls.SuspendLayout()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlSecurity.SuspendLayout()
        Me.grpLevel.SuspendLayout()
        Me.pnlProfile.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUSID
        '
        Me.lblUSID.AutoSize = True
        Me.lblUSID.BackColor = System.Drawing.SystemColors.Window
        Me.lblUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUSID.Location = New System.Drawing.Point(398, 18)
        Me.lblUSID.Name = "lblUSID"
        Me.lblUSID.Size = New System.Drawing.Size(49, 13)
        Me.lblUSID.SkipBackColorOverride = False
        Me.lblUSID.SkipFontOverride = False
        Me.lblUSID.SkipForeColorOverride = False
        Me.lblUSID.TabIndex = 12
        Me.lblUSID.Text = "Login/ID"
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(452, 16)
        Me.txtUSBackOfficeId.MaxLength = 16
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(79, 20)
        Me.txtUSBackOfficeId.TabIndex = 3
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSegment.Location = New System.Drawing.Point(433, 61)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(44, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 3
        Me.lblSegment.Text = "Product"
        '
        'lblInstType
        '
        Me.lblInstType.AutoSize = True
        Me.lblInstType.BackColor = System.Drawing.SystemColors.Window
        Me.lblInstType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInstType.Location = New System.Drawing.Point(582, 62)
        Me.lblInstType.Name = "lblInstType"
        Me.lblInstType.Size = New System.Drawing.Size(51, 13)
        Me.lblInstType.SkipBackColorOverride = False
        Me.lblInstType.SkipFontOverride = False
        Me.lblInstType.SkipForeColorOverride = False
        Me.lblInstType.TabIndex = 3
        Me.lblInstType.Text = "Inst Type"
        '
        'txtRLUserLevel
        '
        Me.txtRLUserLevel.BackColor = System.Drawing.Color.White
        Me.txtRLUserLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLUserLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLUserLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLUserLevel.Location = New System.Drawing.Point(512, 655)
        Me.txtRLUserLevel.Name = "txtRLUserLevel"
        Me.txtRLUserLevel.Size = New System.Drawing.Size(112, 20)
        Me.txtRLUserLevel.TabIndex = 3
        Me.txtRLUserLevel.Visible = False
        '
        'lblUSERLEVEL
        '
        Me.lblUSERLEVEL.AutoSize = True
        Me.lblUSERLEVEL.BackColor = System.Drawing.SystemColors.Window
        Me.lblUSERLEVEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSERLEVEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSERLEVEL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUSERLEVEL.Location = New System.Drawing.Point(424, 655)
        Me.lblUSERLEVEL.Name = "lblUSERLEVEL"
        Me.lblUSERLEVEL.Size = New System.Drawing.Size(58, 13)
        Me.lblUSERLEVEL.SkipBackColorOverride = False
        Me.lblUSERLEVEL.SkipFontOverride = False
        Me.lblUSERLEVEL.SkipForeColorOverride = False
        Me.lblUSERLEVEL.TabIndex = 7
        Me.lblUSERLEVEL.Text = "User Level"
        Me.lblUSERLEVEL.Visible = False
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(151, 60)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 9
        Me.lblExchange.Text = "Exchange"
        '
        'txtRLBRID
        '
        Me.txtRLBRID.BackColor = System.Drawing.Color.White
        Me.txtRLBRID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLBRID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLBRID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLBRID.Location = New System.Drawing.Point(104, 679)
        Me.txtRLBRID.Name = "txtRLBRID"
        Me.txtRLBRID.Size = New System.Drawing.Size(112, 20)
        Me.txtRLBRID.TabIndex = 1
        Me.txtRLBRID.Visible = False
        '
        'lblRLBRID
        '
        Me.lblRLBRID.AutoSize = True
        Me.lblRLBRID.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLBRID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLBRID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLBRID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLBRID.Location = New System.Drawing.Point(16, 679)
        Me.lblRLBRID.Name = "lblRLBRID"
        Me.lblRLBRID.Size = New System.Drawing.Size(69, 13)
        Me.lblRLBRID.SkipBackColorOverride = False
        Me.lblRLBRID.SkipFontOverride = False
        Me.lblRLBRID.SkipForeColorOverride = False
        Me.lblRLBRID.TabIndex = 11
        Me.lblRLBRID.Text = "RL Broker ID"
        Me.lblRLBRID.Visible = False
        '
        'txtRLType
        '
        Me.txtRLType.BackColor = System.Drawing.Color.White
        Me.txtRLType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLType.Location = New System.Drawing.Point(104, 511)
        Me.txtRLType.Name = "txtRLType"
        Me.txtRLType.Size = New System.Drawing.Size(104, 20)
        Me.txtRLType.TabIndex = 2
        Me.txtRLType.Visible = False
        '
        'lblRLType
        '
        Me.lblRLType.AutoSize = True
        Me.lblRLType.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLType.Location = New System.Drawing.Point(24, 519)
        Me.lblRLType.Name = "lblRLType"
        Me.lblRLType.Size = New System.Drawing.Size(48, 13)
        Me.lblRLType.SkipBackColorOverride = False
        Me.lblRLType.SkipFontOverride = False
        Me.lblRLType.SkipForeColorOverride = False
        Me.lblRLType.TabIndex = 13
        Me.lblRLType.Text = "RL Type"
        Me.lblRLType.Visible = False
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.AutoSize = True
        Me.lblStrikePrice.BackColor = System.Drawing.SystemColors.Window
        Me.lblStrikePrice.Enabled = False
        Me.lblStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStrikePrice.Location = New System.Drawing.Point(16, 543)
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.Size = New System.Drawing.Size(61, 13)
        Me.lblStrikePrice.SkipBackColorOverride = False
        Me.lblStrikePrice.SkipFontOverride = False
        Me.lblStrikePrice.SkipForeColorOverride = False
        Me.lblStrikePrice.TabIndex = 16
        Me.lblStrikePrice.Text = "Strike Price"
        Me.lblStrikePrice.Visible = False
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblExpiryDate.Enabled = False
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExpiryDate.Location = New System.Drawing.Point(16, 591)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(61, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 17
        Me.lblExpiryDate.Text = "Expiry Date"
        Me.lblExpiryDate.Visible = False
        '
        'lblInstName
        '
        Me.lblInstName.AutoSize = True
        Me.lblInstName.BackColor = System.Drawing.SystemColors.Window
        Me.lblInstName.Enabled = False
        Me.lblInstName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInstName.Location = New System.Drawing.Point(16, 567)
        Me.lblInstName.Name = "lblInstName"
        Me.lblInstName.Size = New System.Drawing.Size(87, 13)
        Me.lblInstName.SkipBackColorOverride = False
        Me.lblInstName.SkipFontOverride = False
        Me.lblInstName.SkipForeColorOverride = False
        Me.lblInstName.TabIndex = 19
        Me.lblInstName.Text = "Instrument Name"
        Me.lblInstName.Visible = False
        '
        'txtRLInstrumentName
        '
        Me.txtRLInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtRLInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLInstrumentName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLInstrumentName.Enabled = False
        Me.txtRLInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLInstrumentName.Location = New System.Drawing.Point(104, 559)
        Me.txtRLInstrumentName.Name = "txtRLInstrumentName"
        Me.txtRLInstrumentName.Size = New System.Drawing.Size(40, 20)
        Me.txtRLInstrumentName.TabIndex = 9
        Me.txtRLInstrumentName.Visible = False
        '
        'txtRLStrikePrice
        '
        Me.txtRLStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtRLStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLStrikePrice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLStrikePrice.Location = New System.Drawing.Point(104, 535)
        Me.txtRLStrikePrice.Name = "txtRLStrikePrice"
        Me.txtRLStrikePrice.Size = New System.Drawing.Size(112, 20)
        Me.txtRLStrikePrice.TabIndex = 11
        Me.txtRLStrikePrice.Visible = False
        '
        'txtRLOptionType
        '
        Me.txtRLOptionType.BackColor = System.Drawing.Color.White
        Me.txtRLOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLOptionType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLOptionType.Enabled = False
        Me.txtRLOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLOptionType.Location = New System.Drawing.Point(104, 607)
        Me.txtRLOptionType.Name = "txtRLOptionType"
        Me.txtRLOptionType.Size = New System.Drawing.Size(104, 20)
        Me.txtRLOptionType.TabIndex = 12
        Me.txtRLOptionType.Visible = False
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Window
        Me.lblOptionType.Enabled = False
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOptionType.Location = New System.Drawing.Point(8, 608)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(65, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 24
        Me.lblOptionType.Text = "Option Type"
        Me.lblOptionType.Visible = False
        '
        'txtRLFIELD4
        '
        Me.txtRLFIELD4.BackColor = System.Drawing.Color.White
        Me.txtRLFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLFIELD4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLFIELD4.Location = New System.Drawing.Point(104, 487)
        Me.txtRLFIELD4.Name = "txtRLFIELD4"
        Me.txtRLFIELD4.Size = New System.Drawing.Size(112, 20)
        Me.txtRLFIELD4.TabIndex = 29
        Me.txtRLFIELD4.Visible = False
        '
        'txtRLFIELD1
        '
        Me.txtRLFIELD1.BackColor = System.Drawing.Color.White
        Me.txtRLFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLFIELD1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLFIELD1.Location = New System.Drawing.Point(104, 631)
        Me.txtRLFIELD1.Name = "txtRLFIELD1"
        Me.txtRLFIELD1.Size = New System.Drawing.Size(112, 20)
        Me.txtRLFIELD1.TabIndex = 26
        Me.txtRLFIELD1.Visible = False
        '
        'txtRLFIELD3
        '
        Me.txtRLFIELD3.BackColor = System.Drawing.Color.White
        Me.txtRLFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLFIELD3.Location = New System.Drawing.Point(304, 655)
        Me.txtRLFIELD3.Name = "txtRLFIELD3"
        Me.txtRLFIELD3.Size = New System.Drawing.Size(112, 20)
        Me.txtRLFIELD3.TabIndex = 28
        Me.txtRLFIELD3.Visible = False
        '
        'txtRLFIELD2
        '
        Me.txtRLFIELD2.BackColor = System.Drawing.Color.White
        Me.txtRLFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLFIELD2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLFIELD2.Location = New System.Drawing.Point(104, 655)
        Me.txtRLFIELD2.Name = "txtRLFIELD2"
        Me.txtRLFIELD2.Size = New System.Drawing.Size(112, 20)
        Me.txtRLFIELD2.TabIndex = 27
        Me.txtRLFIELD2.Visible = False
        '
        'lblRLFIELD2
        '
        Me.lblRLFIELD2.AutoSize = True
        Me.lblRLFIELD2.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLFIELD2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLFIELD2.Location = New System.Drawing.Point(16, 656)
        Me.lblRLFIELD2.Name = "lblRLFIELD2"
        Me.lblRLFIELD2.Size = New System.Drawing.Size(57, 13)
        Me.lblRLFIELD2.SkipBackColorOverride = False
        Me.lblRLFIELD2.SkipFontOverride = False
        Me.lblRLFIELD2.SkipForeColorOverride = False
        Me.lblRLFIELD2.TabIndex = 51
        Me.lblRLFIELD2.Text = "RLFIELD2"
        Me.lblRLFIELD2.Visible = False
        '
        'lblRLFIELD1
        '
        Me.lblRLFIELD1.AutoSize = True
        Me.lblRLFIELD1.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLFIELD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLFIELD1.Location = New System.Drawing.Point(16, 632)
        Me.lblRLFIELD1.Name = "lblRLFIELD1"
        Me.lblRLFIELD1.Size = New System.Drawing.Size(57, 13)
        Me.lblRLFIELD1.SkipBackColorOverride = False
        Me.lblRLFIELD1.SkipFontOverride = False
        Me.lblRLFIELD1.SkipForeColorOverride = False
        Me.lblRLFIELD1.TabIndex = 50
        Me.lblRLFIELD1.Text = "RLFIELD1"
        Me.lblRLFIELD1.Visible = False
        '
        'lblRLFIELD3
        '
        Me.lblRLFIELD3.AutoSize = True
        Me.lblRLFIELD3.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLFIELD3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLFIELD3.Location = New System.Drawing.Point(224, 655)
        Me.lblRLFIELD3.Name = "lblRLFIELD3"
        Me.lblRLFIELD3.Size = New System.Drawing.Size(57, 13)
        Me.lblRLFIELD3.SkipBackColorOverride = False
        Me.lblRLFIELD3.SkipFontOverride = False
        Me.lblRLFIELD3.SkipForeColorOverride = False
        Me.lblRLFIELD3.TabIndex = 49
        Me.lblRLFIELD3.Text = "RLFIELD3"
        Me.lblRLFIELD3.Visible = False
        '
        'lblRLFIELD4
        '
        Me.lblRLFIELD4.AutoSize = True
        Me.lblRLFIELD4.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLFIELD4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLFIELD4.Location = New System.Drawing.Point(24, 487)
        Me.lblRLFIELD4.Name = "lblRLFIELD4"
        Me.lblRLFIELD4.Size = New System.Drawing.Size(57, 13)
        Me.lblRLFIELD4.SkipBackColorOverride = False
        Me.lblRLFIELD4.SkipFontOverride = False
        Me.lblRLFIELD4.SkipForeColorOverride = False
        Me.lblRLFIELD4.TabIndex = 48
        Me.lblRLFIELD4.Text = "RLFIELD4"
        Me.lblRLFIELD4.Visible = False
        '
        'grpRLPermissions
        '
        Me.grpRLPermissions.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpRLPermissions.Controls.Add(Me.chkCancelForOtherAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkModificationForOtherAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkSellForOtherAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkBuyForOtherAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkSquareOffForOtherAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkModificationAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkSquareOffAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkSellAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkBuyAllowed)
        Me.grpRLPermissions.Controls.Add(Me.chkCancellationAllowed)
        Me.grpRLPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpRLPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpRLPermissions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpRLPermissions.Location = New System.Drawing.Point(224, 495)
        Me.grpRLPermissions.Name = "grpRLPermissions"
        Me.grpRLPermissions.Size = New System.Drawing.Size(392, 152)
        Me.grpRLPermissions.SkipBackColorOverride = False
        Me.grpRLPermissions.SkipFontOverride = False
        Me.grpRLPermissions.SkipForeColorOverride = False
        Me.grpRLPermissions.TabIndex = 17
        Me.grpRLPermissions.TabStop = False
        Me.grpRLPermissions.Text = "Permissions"
        Me.grpRLPermissions.Visible = False
        '
        'chkCancelForOtherAllowed
        '
        Me.chkCancelForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCancelForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancelForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCancelForOtherAllowed.Location = New System.Drawing.Point(184, 120)
        Me.chkCancelForOtherAllowed.Name = "chkCancelForOtherAllowed"
        Me.chkCancelForOtherAllowed.Size = New System.Drawing.Size(200, 24)
        Me.chkCancelForOtherAllowed.SkipBackColorOverride = False
        Me.chkCancelForOtherAllowed.SkipFontOverride = False
        Me.chkCancelForOtherAllowed.SkipForeColorOverride = False
        Me.chkCancelForOtherAllowed.TabIndex = 26
        Me.chkCancelForOtherAllowed.Text = "Cancellation for other Allowed"
        Me.chkCancelForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkModificationForOtherAllowed
        '
        Me.chkModificationForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkModificationForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkModificationForOtherAllowed.Location = New System.Drawing.Point(184, 96)
        Me.chkModificationForOtherAllowed.Name = "chkModificationForOtherAllowed"
        Me.chkModificationForOtherAllowed.Size = New System.Drawing.Size(200, 24)
        Me.chkModificationForOtherAllowed.SkipBackColorOverride = False
        Me.chkModificationForOtherAllowed.SkipFontOverride = False
        Me.chkModificationForOtherAllowed.SkipForeColorOverride = False
        Me.chkModificationForOtherAllowed.TabIndex = 25
        Me.chkModificationForOtherAllowed.Text = "Modification for other Allowed"
        Me.chkModificationForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkSellForOtherAllowed
        '
        Me.chkSellForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSellForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSellForOtherAllowed.Location = New System.Drawing.Point(184, 48)
        Me.chkSellForOtherAllowed.Name = "chkSellForOtherAllowed"
        Me.chkSellForOtherAllowed.Size = New System.Drawing.Size(168, 24)
        Me.chkSellForOtherAllowed.SkipBackColorOverride = False
        Me.chkSellForOtherAllowed.SkipFontOverride = False
        Me.chkSellForOtherAllowed.SkipForeColorOverride = False
        Me.chkSellForOtherAllowed.TabIndex = 23
        Me.chkSellForOtherAllowed.Text = "Sell For other Allowed"
        Me.chkSellForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkBuyForOtherAllowed
        '
        Me.chkBuyForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBuyForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBuyForOtherAllowed.Location = New System.Drawing.Point(184, 24)
        Me.chkBuyForOtherAllowed.Name = "chkBuyForOtherAllowed"
        Me.chkBuyForOtherAllowed.Size = New System.Drawing.Size(168, 24)
        Me.chkBuyForOtherAllowed.SkipBackColorOverride = False
        Me.chkBuyForOtherAllowed.SkipFontOverride = False
        Me.chkBuyForOtherAllowed.SkipForeColorOverride = False
        Me.chkBuyForOtherAllowed.TabIndex = 22
        Me.chkBuyForOtherAllowed.Text = "Buy For Other Allowed"
        Me.chkBuyForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkSquareOffForOtherAllowed
        '
        Me.chkSquareOffForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSquareOffForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSquareOffForOtherAllowed.Location = New System.Drawing.Point(184, 72)
        Me.chkSquareOffForOtherAllowed.Name = "chkSquareOffForOtherAllowed"
        Me.chkSquareOffForOtherAllowed.Size = New System.Drawing.Size(192, 24)
        Me.chkSquareOffForOtherAllowed.SkipBackColorOverride = False
        Me.chkSquareOffForOtherAllowed.SkipFontOverride = False
        Me.chkSquareOffForOtherAllowed.SkipForeColorOverride = False
        Me.chkSquareOffForOtherAllowed.TabIndex = 24
        Me.chkSquareOffForOtherAllowed.Text = "Square Off for other Allowed"
        Me.chkSquareOffForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkModificationAllowed
        '
        Me.chkModificationAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkModificationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkModificationAllowed.Location = New System.Drawing.Point(16, 96)
        Me.chkModificationAllowed.Name = "chkModificationAllowed"
        Me.chkModificationAllowed.Size = New System.Drawing.Size(168, 24)
        Me.chkModificationAllowed.SkipBackColorOverride = False
        Me.chkModificationAllowed.SkipFontOverride = False
        Me.chkModificationAllowed.SkipForeColorOverride = False
        Me.chkModificationAllowed.TabIndex = 20
        Me.chkModificationAllowed.Text = "Modification Allowed"
        Me.chkModificationAllowed.UseVisualStyleBackColor = False
        '
        'chkSquareOffAllowed
        '
        Me.chkSquareOffAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSquareOffAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSquareOffAllowed.Location = New System.Drawing.Point(16, 72)
        Me.chkSquareOffAllowed.Name = "chkSquareOffAllowed"
        Me.chkSquareOffAllowed.Size = New System.Drawing.Size(168, 24)
        Me.chkSquareOffAllowed.SkipBackColorOverride = False
        Me.chkSquareOffAllowed.SkipFontOverride = False
        Me.chkSquareOffAllowed.SkipForeColorOverride = False
        Me.chkSquareOffAllowed.TabIndex = 19
        Me.chkSquareOffAllowed.Text = "Square-Off Allowed"
        Me.chkSquareOffAllowed.UseVisualStyleBackColor = False
        '
        'chkSellAllowed
        '
        Me.chkSellAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSellAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSellAllowed.Location = New System.Drawing.Point(16, 48)
        Me.chkSellAllowed.Name = "chkSellAllowed"
        Me.chkSellAllowed.Size = New System.Drawing.Size(168, 24)
        Me.chkSellAllowed.SkipBackColorOverride = False
        Me.chkSellAllowed.SkipFontOverride = False
        Me.chkSellAllowed.SkipForeColorOverride = False
        Me.chkSellAllowed.TabIndex = 18
        Me.chkSellAllowed.Text = "Sell Allowed"
        Me.chkSellAllowed.UseVisualStyleBackColor = False
        '
        'chkBuyAllowed
        '
        Me.chkBuyAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBuyAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBuyAllowed.Location = New System.Drawing.Point(16, 24)
        Me.chkBuyAllowed.Name = "chkBuyAllowed"
        Me.chkBuyAllowed.Size = New System.Drawing.Size(168, 24)
        Me.chkBuyAllowed.SkipBackColorOverride = False
        Me.chkBuyAllowed.SkipFontOverride = False
        Me.chkBuyAllowed.SkipForeColorOverride = False
        Me.chkBuyAllowed.TabIndex = 17
        Me.chkBuyAllowed.Text = "Buy Allowed"
        Me.chkBuyAllowed.UseVisualStyleBackColor = False
        '
        'chkCancellationAllowed
        '
        Me.chkCancellationAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCancellationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancellationAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCancellationAllowed.Location = New System.Drawing.Point(16, 120)
        Me.chkCancellationAllowed.Name = "chkCancellationAllowed"
        Me.chkCancellationAllowed.Size = New System.Drawing.Size(168, 24)
        Me.chkCancellationAllowed.SkipBackColorOverride = False
        Me.chkCancellationAllowed.SkipFontOverride = False
        Me.chkCancellationAllowed.SkipForeColorOverride = False
        Me.chkCancellationAllowed.TabIndex = 21
        Me.chkCancellationAllowed.Text = "Cancellation Allowed "
        Me.chkCancellationAllowed.UseVisualStyleBackColor = False
        '
        'cboRLSegment
        '
        Me.cboRLSegment.BackColor = System.Drawing.Color.White
        Me.cboRLSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRLSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRLSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRLSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRLSegment.IS_ReadOnly = False
        Me.cboRLSegment.Location = New System.Drawing.Point(480, 56)
        Me.cboRLSegment.Name = "cboRLSegment"
        Me.cboRLSegment.Size = New System.Drawing.Size(95, 21)
        Me.cboRLSegment.TabIndex = 8
        '
        'cboRLCommInstType
        '
        Me.cboRLCommInstType.BackColor = System.Drawing.Color.White
        Me.cboRLCommInstType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRLCommInstType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRLCommInstType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRLCommInstType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRLCommInstType.IS_ReadOnly = False
        Me.cboRLCommInstType.Location = New System.Drawing.Point(638, 56)
        Me.cboRLCommInstType.Name = "cboRLCommInstType"
        Me.cboRLCommInstType.Size = New System.Drawing.Size(98, 21)
        Me.cboRLCommInstType.TabIndex = 8
        '
        'cboRLExchange
        '
        Me.cboRLExchange.BackColor = System.Drawing.Color.White
        Me.cboRLExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRLExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRLExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRLExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRLExchange.IS_ReadOnly = False
        Me.cboRLExchange.Location = New System.Drawing.Point(207, 56)
        Me.cboRLExchange.Name = "cboRLExchange"
        Me.cboRLExchange.Size = New System.Drawing.Size(78, 21)
        Me.cboRLExchange.TabIndex = 6
        '
        'btnFindUser
        '
        Me.btnFindUser.ChangeBackGroundImageAtRunTime = False
        Me.btnFindUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindUser.Location = New System.Drawing.Point(535, 16)
        Me.btnFindUser.Name = "btnFindUser"
        Me.btnFindUser.OverrideForeColor = False
        Me.btnFindUser.Size = New System.Drawing.Size(16, 20)
        Me.btnFindUser.TabIndex = 86
        Me.btnFindUser.Text = "+"
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(307, 16)
        Me.txtUSLOGINID.MaxLength = 16
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(78, 20)
        Me.txtUSLOGINID.TabIndex = 2
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLoginId.Location = New System.Drawing.Point(256, 18)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(45, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 87
        Me.lblLoginId.Text = "Login Id"
        '
        'pnlRightsControls
        '
        Me.pnlRightsControls.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRightsControls.Controls.Add(Me.txtRLTotalNetQuantity)
        Me.pnlRightsControls.Controls.Add(Me.CmpLabel1)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTotalOrderValue)
        Me.pnlRightsControls.Controls.Add(Me.lblRLTotalOrderValue)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTotalOrderQuantity)
        Me.pnlRightsControls.Controls.Add(Me.lblRLTotalNetQuantity)
        Me.pnlRightsControls.Controls.Add(Me.lblRLPercentage)
        Me.pnlRightsControls.Controls.Add(Me.lblRLLimitPercentage)
        Me.pnlRightsControls.Controls.Add(Me.chkRLSellOutstandingAmount)
        Me.pnlRightsControls.Controls.Add(Me.chkRLTotalSellAmount)
        Me.pnlRightsControls.Controls.Add(Me.chkRLTotalBuyAmount)
        Me.pnlRightsControls.Controls.Add(Me.chkRLNetExposure)
        Me.pnlRightsControls.Controls.Add(Me.chkRLGrossExposur)
        Me.pnlRightsControls.Controls.Add(Me.chkRLTurnoverLimit)
        Me.pnlRightsControls.Controls.Add(Me.chkRLBuyOutStandingAmount)
        Me.pnlRightsControls.Controls.Add(Me.chkRLSellAmount)
        Me.pnlRightsControls.Controls.Add(Me.txtRLMaxOrderValue)
        Me.pnlRightsControls.Controls.Add(Me.lblRLMaxOrderValue)
        Me.pnlRightsControls.Controls.Add(Me.chkRLBuyAmount)
        Me.pnlRightsControls.Controls.Add(Me.lblBuyOutstandingAmount)
        Me.pnlRightsControls.Controls.Add(Me.txtRLGrossExposure)
        Me.pnlRightsControls.Controls.Add(Me.chkRLTradeNetExposure)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTotalSellAmount)
        Me.pnlRightsControls.Controls.Add(Me.txtRLBuyOutstandingAmount)
        Me.pnlRightsControls.Controls.Add(Me.chkRLTradeGrossExposure)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTotalBuyAmount)
        Me.pnlRightsControls.Controls.Add(Me.txtRLSellOutstandingAmount)
        Me.pnlRightsControls.Controls.Add(Me.chkRLTradeTurnoverLimit)
        Me.pnlRightsControls.Controls.Add(Me.txtRLMaxOrderQuantity)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTurnoverLimit)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTradeNetExposure)
        Me.pnlRightsControls.Controls.Add(Me.txtRLNetExposure)
        Me.pnlRightsControls.Controls.Add(Me.lblGrossExposure)
        Me.pnlRightsControls.Controls.Add(Me.lblRLSellOutstandingAmount)
        Me.pnlRightsControls.Controls.Add(Me.txtRLSellAmount)
        Me.pnlRightsControls.Controls.Add(Me.lblRLTotalBuyAmount)
        Me.pnlRightsControls.Controls.Add(Me.lblRLTotalSellAmount)
        Me.pnlRightsControls.Controls.Add(Me.lblRLMaxOrderQuantity)
        Me.pnlRightsControls.Controls.Add(Me.lblRLTurnoverLimit)
        Me.pnlRightsControls.Controls.Add(Me.lblRLNetExposure)
        Me.pnlRightsControls.Controls.Add(Me.txtRLBuyAmount)
        Me.pnlRightsControls.Controls.Add(Me.lblRLTradeTurnoverLimit)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTradeTurnoverLimit)
        Me.pnlRightsControls.Controls.Add(Me.lblTradeGrossExposure)
        Me.pnlRightsControls.Controls.Add(Me.txtRLTradeGrossExposure)
        Me.pnlRightsControls.Controls.Add(Me.lblTradeNetExposure)
        Me.pnlRightsControls.Controls.Add(Me.lblRLBuyAmount)
        Me.pnlRightsControls.Controls.Add(Me.lblRLSellAmount)
        Me.pnlRightsControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRightsControls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlRightsControls.Location = New System.Drawing.Point(3, 150)
        Me.pnlRightsControls.Name = "pnlRightsControls"
        Me.pnlRightsControls.Size = New System.Drawing.Size(688, 256)
        Me.pnlRightsControls.SkipBackColorOverride = False
        Me.pnlRightsControls.SkipForeColorOverride = False
        Me.pnlRightsControls.TabIndex = 14
        '
        'txtRLTotalNetQuantity
        '
        Me.txtRLTotalNetQuantity.BackColor = System.Drawing.Color.White
        Me.txtRLTotalNetQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTotalNetQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTotalNetQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTotalNetQuantity.Location = New System.Drawing.Point(158, 191)
        Me.txtRLTotalNetQuantity.MaxLength = 13
        Me.txtRLTotalNetQuantity.Name = "txtRLTotalNetQuantity"
        Me.txtRLTotalNetQuantity.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTotalNetQuantity.TabIndex = 18
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(5, 160)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(106, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 136
        Me.CmpLabel1.Text = "* Total Order Qty/Lot"
        '
        'txtRLTotalOrderValue
        '
        Me.txtRLTotalOrderValue.BackColor = System.Drawing.Color.White
        Me.txtRLTotalOrderValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTotalOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTotalOrderValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTotalOrderValue.Location = New System.Drawing.Point(158, 133)
        Me.txtRLTotalOrderValue.MaxLength = 13
        Me.txtRLTotalOrderValue.Name = "txtRLTotalOrderValue"
        Me.txtRLTotalOrderValue.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTotalOrderValue.TabIndex = 14
        '
        'lblRLTotalOrderValue
        '
        Me.lblRLTotalOrderValue.AutoSize = True
        Me.lblRLTotalOrderValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTotalOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalOrderValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTotalOrderValue.Location = New System.Drawing.Point(5, 132)
        Me.lblRLTotalOrderValue.Name = "lblRLTotalOrderValue"
        Me.lblRLTotalOrderValue.Size = New System.Drawing.Size(97, 13)
        Me.lblRLTotalOrderValue.SkipBackColorOverride = False
        Me.lblRLTotalOrderValue.SkipFontOverride = False
        Me.lblRLTotalOrderValue.SkipForeColorOverride = False
        Me.lblRLTotalOrderValue.TabIndex = 134
        Me.lblRLTotalOrderValue.Text = "* Total Order Value"
        '
        'txtRLTotalOrderQuantity
        '
        Me.txtRLTotalOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtRLTotalOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTotalOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTotalOrderQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTotalOrderQuantity.Location = New System.Drawing.Point(158, 162)
        Me.txtRLTotalOrderQuantity.MaxLength = 13
        Me.txtRLTotalOrderQuantity.Name = "txtRLTotalOrderQuantity"
        Me.txtRLTotalOrderQuantity.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTotalOrderQuantity.TabIndex = 16
        '
        'lblRLTotalNetQuantity
        '
        Me.lblRLTotalNetQuantity.AutoSize = True
        Me.lblRLTotalNetQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTotalNetQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalNetQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalNetQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTotalNetQuantity.Location = New System.Drawing.Point(5, 188)
        Me.lblRLTotalNetQuantity.Name = "lblRLTotalNetQuantity"
        Me.lblRLTotalNetQuantity.Size = New System.Drawing.Size(100, 13)
        Me.lblRLTotalNetQuantity.SkipBackColorOverride = False
        Me.lblRLTotalNetQuantity.SkipFontOverride = False
        Me.lblRLTotalNetQuantity.SkipForeColorOverride = False
        Me.lblRLTotalNetQuantity.TabIndex = 132
        Me.lblRLTotalNetQuantity.Text = "* Total Net Quantity"
        '
        'lblRLPercentage
        '
        Me.lblRLPercentage.AutoSize = True
        Me.lblRLPercentage.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLPercentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLPercentage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLPercentage.Location = New System.Drawing.Point(637, 3)
        Me.lblRLPercentage.Name = "lblRLPercentage"
        Me.lblRLPercentage.Size = New System.Drawing.Size(33, 13)
        Me.lblRLPercentage.SkipBackColorOverride = False
        Me.lblRLPercentage.SkipFontOverride = False
        Me.lblRLPercentage.SkipForeColorOverride = False
        Me.lblRLPercentage.TabIndex = 131
        Me.lblRLPercentage.Text = "%age"
        Me.lblRLPercentage.Visible = False
        '
        'lblRLLimitPercentage
        '
        Me.lblRLLimitPercentage.AutoSize = True
        Me.lblRLLimitPercentage.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLLimitPercentage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLLimitPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLLimitPercentage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLLimitPercentage.Location = New System.Drawing.Point(299, 3)
        Me.lblRLLimitPercentage.Name = "lblRLLimitPercentage"
        Me.lblRLLimitPercentage.Size = New System.Drawing.Size(33, 13)
        Me.lblRLLimitPercentage.SkipBackColorOverride = False
        Me.lblRLLimitPercentage.SkipFontOverride = False
        Me.lblRLLimitPercentage.SkipForeColorOverride = False
        Me.lblRLLimitPercentage.TabIndex = 130
        Me.lblRLLimitPercentage.Text = "%age"
        Me.lblRLLimitPercentage.Visible = False
        '
        'chkRLSellOutstandingAmount
        '
        Me.chkRLSellOutstandingAmount.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLSellOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLSellOutstandingAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLSellOutstandingAmount.Location = New System.Drawing.Point(637, 107)
        Me.chkRLSellOutstandingAmount.Name = "chkRLSellOutstandingAmount"
        Me.chkRLSellOutstandingAmount.Size = New System.Drawing.Size(16, 16)
        Me.chkRLSellOutstandingAmount.SkipBackColorOverride = False
        Me.chkRLSellOutstandingAmount.SkipFontOverride = False
        Me.chkRLSellOutstandingAmount.SkipForeColorOverride = False
        Me.chkRLSellOutstandingAmount.TabIndex = 13
        Me.chkRLSellOutstandingAmount.Text = "CheckBox1"
        Me.chkRLSellOutstandingAmount.UseVisualStyleBackColor = False
        Me.chkRLSellOutstandingAmount.Visible = False
        '
        'chkRLTotalSellAmount
        '
        Me.chkRLTotalSellAmount.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLTotalSellAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLTotalSellAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLTotalSellAmount.Location = New System.Drawing.Point(637, 81)
        Me.chkRLTotalSellAmount.Name = "chkRLTotalSellAmount"
        Me.chkRLTotalSellAmount.Size = New System.Drawing.Size(16, 16)
        Me.chkRLTotalSellAmount.SkipBackColorOverride = False
        Me.chkRLTotalSellAmount.SkipFontOverride = False
        Me.chkRLTotalSellAmount.SkipForeColorOverride = False
        Me.chkRLTotalSellAmount.TabIndex = 9
        Me.chkRLTotalSellAmount.Text = "CheckBox1"
        Me.chkRLTotalSellAmount.UseVisualStyleBackColor = False
        Me.chkRLTotalSellAmount.Visible = False
        '
        'chkRLTotalBuyAmount
        '
        Me.chkRLTotalBuyAmount.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLTotalBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLTotalBuyAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLTotalBuyAmount.Location = New System.Drawing.Point(301, 76)
        Me.chkRLTotalBuyAmount.Name = "chkRLTotalBuyAmount"
        Me.chkRLTotalBuyAmount.Size = New System.Drawing.Size(16, 16)
        Me.chkRLTotalBuyAmount.SkipBackColorOverride = False
        Me.chkRLTotalBuyAmount.SkipFontOverride = False
        Me.chkRLTotalBuyAmount.SkipForeColorOverride = False
        Me.chkRLTotalBuyAmount.TabIndex = 7
        Me.chkRLTotalBuyAmount.Text = "CheckBox1"
        Me.chkRLTotalBuyAmount.UseVisualStyleBackColor = False
        Me.chkRLTotalBuyAmount.Visible = False
        '
        'chkRLNetExposure
        '
        Me.chkRLNetExposure.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLNetExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLNetExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLNetExposure.Location = New System.Drawing.Point(637, 55)
        Me.chkRLNetExposure.Name = "chkRLNetExposure"
        Me.chkRLNetExposure.Size = New System.Drawing.Size(16, 16)
        Me.chkRLNetExposure.SkipBackColorOverride = False
        Me.chkRLNetExposure.SkipFontOverride = False
        Me.chkRLNetExposure.SkipForeColorOverride = False
        Me.chkRLNetExposure.TabIndex = 5
        Me.chkRLNetExposure.Text = "CheckBox1"
        Me.chkRLNetExposure.UseVisualStyleBackColor = False
        Me.chkRLNetExposure.Visible = False
        '
        'chkRLGrossExposur
        '
        Me.chkRLGrossExposur.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLGrossExposur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLGrossExposur.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLGrossExposur.Location = New System.Drawing.Point(301, 48)
        Me.chkRLGrossExposur.Name = "chkRLGrossExposur"
        Me.chkRLGrossExposur.Size = New System.Drawing.Size(16, 16)
        Me.chkRLGrossExposur.SkipBackColorOverride = False
        Me.chkRLGrossExposur.SkipFontOverride = False
        Me.chkRLGrossExposur.SkipForeColorOverride = False
        Me.chkRLGrossExposur.TabIndex = 3
        Me.chkRLGrossExposur.Text = "CheckBox1"
        Me.chkRLGrossExposur.UseVisualStyleBackColor = False
        Me.chkRLGrossExposur.Visible = False
        '
        'chkRLTurnoverLimit
        '
        Me.chkRLTurnoverLimit.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLTurnoverLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLTurnoverLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLTurnoverLimit.Location = New System.Drawing.Point(301, 20)
        Me.chkRLTurnoverLimit.Name = "chkRLTurnoverLimit"
        Me.chkRLTurnoverLimit.Size = New System.Drawing.Size(16, 16)
        Me.chkRLTurnoverLimit.SkipBackColorOverride = False
        Me.chkRLTurnoverLimit.SkipFontOverride = False
        Me.chkRLTurnoverLimit.SkipForeColorOverride = False
        Me.chkRLTurnoverLimit.TabIndex = 1
        Me.chkRLTurnoverLimit.Text = "CheckBox1"
        Me.chkRLTurnoverLimit.UseVisualStyleBackColor = False
        Me.chkRLTurnoverLimit.Visible = False
        '
        'chkRLBuyOutStandingAmount
        '
        Me.chkRLBuyOutStandingAmount.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLBuyOutStandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLBuyOutStandingAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLBuyOutStandingAmount.Location = New System.Drawing.Point(301, 104)
        Me.chkRLBuyOutStandingAmount.Name = "chkRLBuyOutStandingAmount"
        Me.chkRLBuyOutStandingAmount.Size = New System.Drawing.Size(16, 16)
        Me.chkRLBuyOutStandingAmount.SkipBackColorOverride = False
        Me.chkRLBuyOutStandingAmount.SkipFontOverride = False
        Me.chkRLBuyOutStandingAmount.SkipForeColorOverride = False
        Me.chkRLBuyOutStandingAmount.TabIndex = 11
        Me.chkRLBuyOutStandingAmount.Text = "CheckBox1"
        Me.chkRLBuyOutStandingAmount.UseVisualStyleBackColor = False
        Me.chkRLBuyOutStandingAmount.Visible = False
        '
        'chkRLSellAmount
        '
        Me.chkRLSellAmount.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLSellAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLSellAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLSellAmount.Location = New System.Drawing.Point(637, 237)
        Me.chkRLSellAmount.Name = "chkRLSellAmount"
        Me.chkRLSellAmount.Size = New System.Drawing.Size(16, 16)
        Me.chkRLSellAmount.SkipBackColorOverride = False
        Me.chkRLSellAmount.SkipFontOverride = False
        Me.chkRLSellAmount.SkipForeColorOverride = False
        Me.chkRLSellAmount.TabIndex = 28
        Me.chkRLSellAmount.Text = "CheckBox1"
        Me.chkRLSellAmount.UseVisualStyleBackColor = False
        Me.chkRLSellAmount.Visible = False
        '
        'txtRLMaxOrderValue
        '
        Me.txtRLMaxOrderValue.BackColor = System.Drawing.Color.White
        Me.txtRLMaxOrderValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLMaxOrderValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLMaxOrderValue.Location = New System.Drawing.Point(502, 131)
        Me.txtRLMaxOrderValue.MaxLength = 13
        Me.txtRLMaxOrderValue.Name = "txtRLMaxOrderValue"
        Me.txtRLMaxOrderValue.Size = New System.Drawing.Size(128, 20)
        Me.txtRLMaxOrderValue.TabIndex = 15
        '
        'lblRLMaxOrderValue
        '
        Me.lblRLMaxOrderValue.AutoSize = True
        Me.lblRLMaxOrderValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLMaxOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLMaxOrderValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLMaxOrderValue.Location = New System.Drawing.Point(355, 133)
        Me.lblRLMaxOrderValue.Name = "lblRLMaxOrderValue"
        Me.lblRLMaxOrderValue.Size = New System.Drawing.Size(119, 13)
        Me.lblRLMaxOrderValue.SkipBackColorOverride = False
        Me.lblRLMaxOrderValue.SkipFontOverride = False
        Me.lblRLMaxOrderValue.SkipForeColorOverride = False
        Me.lblRLMaxOrderValue.TabIndex = 115
        Me.lblRLMaxOrderValue.Text = "*Single MaxOrder Value"
        '
        'chkRLBuyAmount
        '
        Me.chkRLBuyAmount.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLBuyAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLBuyAmount.Location = New System.Drawing.Point(637, 220)
        Me.chkRLBuyAmount.Name = "chkRLBuyAmount"
        Me.chkRLBuyAmount.Size = New System.Drawing.Size(16, 16)
        Me.chkRLBuyAmount.SkipBackColorOverride = False
        Me.chkRLBuyAmount.SkipFontOverride = False
        Me.chkRLBuyAmount.SkipForeColorOverride = False
        Me.chkRLBuyAmount.TabIndex = 26
        Me.chkRLBuyAmount.Text = "CheckBox1"
        Me.chkRLBuyAmount.UseVisualStyleBackColor = False
        Me.chkRLBuyAmount.Visible = False
        '
        'lblBuyOutstandingAmount
        '
        Me.lblBuyOutstandingAmount.AutoSize = True
        Me.lblBuyOutstandingAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblBuyOutstandingAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyOutstandingAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBuyOutstandingAmount.Location = New System.Drawing.Point(5, 104)
        Me.lblBuyOutstandingAmount.Name = "lblBuyOutstandingAmount"
        Me.lblBuyOutstandingAmount.Size = New System.Drawing.Size(131, 13)
        Me.lblBuyOutstandingAmount.SkipBackColorOverride = False
        Me.lblBuyOutstandingAmount.SkipFontOverride = False
        Me.lblBuyOutstandingAmount.SkipForeColorOverride = False
        Me.lblBuyOutstandingAmount.TabIndex = 114
        Me.lblBuyOutstandingAmount.Text = "* Buy Outstanding Amount"
        '
        'txtRLGrossExposure
        '
        Me.txtRLGrossExposure.BackColor = System.Drawing.Color.White
        Me.txtRLGrossExposure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLGrossExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLGrossExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLGrossExposure.Location = New System.Drawing.Point(158, 46)
        Me.txtRLGrossExposure.MaxLength = 13
        Me.txtRLGrossExposure.Name = "txtRLGrossExposure"
        Me.txtRLGrossExposure.Size = New System.Drawing.Size(128, 20)
        Me.txtRLGrossExposure.TabIndex = 2
        '
        'chkRLTradeNetExposure
        '
        Me.chkRLTradeNetExposure.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLTradeNetExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLTradeNetExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLTradeNetExposure.Location = New System.Drawing.Point(637, 200)
        Me.chkRLTradeNetExposure.Name = "chkRLTradeNetExposure"
        Me.chkRLTradeNetExposure.Size = New System.Drawing.Size(16, 16)
        Me.chkRLTradeNetExposure.SkipBackColorOverride = False
        Me.chkRLTradeNetExposure.SkipFontOverride = False
        Me.chkRLTradeNetExposure.SkipForeColorOverride = False
        Me.chkRLTradeNetExposure.TabIndex = 24
        Me.chkRLTradeNetExposure.Text = "CheckBox1"
        Me.chkRLTradeNetExposure.UseVisualStyleBackColor = False
        Me.chkRLTradeNetExposure.Visible = False
        '
        'txtRLTotalSellAmount
        '
        Me.txtRLTotalSellAmount.BackColor = System.Drawing.Color.White
        Me.txtRLTotalSellAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTotalSellAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTotalSellAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTotalSellAmount.Location = New System.Drawing.Point(502, 77)
        Me.txtRLTotalSellAmount.MaxLength = 13
        Me.txtRLTotalSellAmount.Name = "txtRLTotalSellAmount"
        Me.txtRLTotalSellAmount.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTotalSellAmount.TabIndex = 8
        '
        'txtRLBuyOutstandingAmount
        '
        Me.txtRLBuyOutstandingAmount.BackColor = System.Drawing.Color.White
        Me.txtRLBuyOutstandingAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLBuyOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLBuyOutstandingAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLBuyOutstandingAmount.Location = New System.Drawing.Point(158, 104)
        Me.txtRLBuyOutstandingAmount.MaxLength = 13
        Me.txtRLBuyOutstandingAmount.Name = "txtRLBuyOutstandingAmount"
        Me.txtRLBuyOutstandingAmount.Size = New System.Drawing.Size(128, 20)
        Me.txtRLBuyOutstandingAmount.TabIndex = 10
        '
        'chkRLTradeGrossExposure
        '
        Me.chkRLTradeGrossExposure.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLTradeGrossExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLTradeGrossExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLTradeGrossExposure.Location = New System.Drawing.Point(637, 177)
        Me.chkRLTradeGrossExposure.Name = "chkRLTradeGrossExposure"
        Me.chkRLTradeGrossExposure.Size = New System.Drawing.Size(16, 16)
        Me.chkRLTradeGrossExposure.SkipBackColorOverride = False
        Me.chkRLTradeGrossExposure.SkipFontOverride = False
        Me.chkRLTradeGrossExposure.SkipForeColorOverride = False
        Me.chkRLTradeGrossExposure.TabIndex = 20
        Me.chkRLTradeGrossExposure.Text = "CheckBox1"
        Me.chkRLTradeGrossExposure.UseVisualStyleBackColor = False
        Me.chkRLTradeGrossExposure.Visible = False
        '
        'txtRLTotalBuyAmount
        '
        Me.txtRLTotalBuyAmount.BackColor = System.Drawing.Color.White
        Me.txtRLTotalBuyAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTotalBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTotalBuyAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTotalBuyAmount.Location = New System.Drawing.Point(158, 75)
        Me.txtRLTotalBuyAmount.MaxLength = 13
        Me.txtRLTotalBuyAmount.Name = "txtRLTotalBuyAmount"
        Me.txtRLTotalBuyAmount.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTotalBuyAmount.TabIndex = 6
        '
        'txtRLSellOutstandingAmount
        '
        Me.txtRLSellOutstandingAmount.BackColor = System.Drawing.Color.White
        Me.txtRLSellOutstandingAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLSellOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLSellOutstandingAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLSellOutstandingAmount.Location = New System.Drawing.Point(502, 104)
        Me.txtRLSellOutstandingAmount.MaxLength = 13
        Me.txtRLSellOutstandingAmount.Name = "txtRLSellOutstandingAmount"
        Me.txtRLSellOutstandingAmount.Size = New System.Drawing.Size(128, 20)
        Me.txtRLSellOutstandingAmount.TabIndex = 12
        '
        'chkRLTradeTurnoverLimit
        '
        Me.chkRLTradeTurnoverLimit.BackColor = System.Drawing.SystemColors.Window
        Me.chkRLTradeTurnoverLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRLTradeTurnoverLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRLTradeTurnoverLimit.Location = New System.Drawing.Point(301, 222)
        Me.chkRLTradeTurnoverLimit.Name = "chkRLTradeTurnoverLimit"
        Me.chkRLTradeTurnoverLimit.Size = New System.Drawing.Size(16, 16)
        Me.chkRLTradeTurnoverLimit.SkipBackColorOverride = False
        Me.chkRLTradeTurnoverLimit.SkipFontOverride = False
        Me.chkRLTradeTurnoverLimit.SkipForeColorOverride = False
        Me.chkRLTradeTurnoverLimit.TabIndex = 22
        Me.chkRLTradeTurnoverLimit.Text = "CheckBox1"
        Me.chkRLTradeTurnoverLimit.UseVisualStyleBackColor = False
        Me.chkRLTradeTurnoverLimit.Visible = False
        '
        'txtRLMaxOrderQuantity
        '
        Me.txtRLMaxOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtRLMaxOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLMaxOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLMaxOrderQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLMaxOrderQuantity.Location = New System.Drawing.Point(502, 158)
        Me.txtRLMaxOrderQuantity.MaxLength = 13
        Me.txtRLMaxOrderQuantity.Name = "txtRLMaxOrderQuantity"
        Me.txtRLMaxOrderQuantity.Size = New System.Drawing.Size(128, 20)
        Me.txtRLMaxOrderQuantity.TabIndex = 17
        '
        'txtRLTurnoverLimit
        '
        Me.txtRLTurnoverLimit.BackColor = System.Drawing.Color.White
        Me.txtRLTurnoverLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTurnoverLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTurnoverLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTurnoverLimit.Location = New System.Drawing.Point(158, 17)
        Me.txtRLTurnoverLimit.MaxLength = 13
        Me.txtRLTurnoverLimit.Name = "txtRLTurnoverLimit"
        Me.txtRLTurnoverLimit.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTurnoverLimit.TabIndex = 0
        '
        'txtRLTradeNetExposure
        '
        Me.txtRLTradeNetExposure.BackColor = System.Drawing.Color.White
        Me.txtRLTradeNetExposure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTradeNetExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTradeNetExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTradeNetExposure.Location = New System.Drawing.Point(502, 198)
        Me.txtRLTradeNetExposure.MaxLength = 13
        Me.txtRLTradeNetExposure.Name = "txtRLTradeNetExposure"
        Me.txtRLTradeNetExposure.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTradeNetExposure.TabIndex = 23
        Me.txtRLTradeNetExposure.Visible = False
        '
        'txtRLNetExposure
        '
        Me.txtRLNetExposure.BackColor = System.Drawing.Color.White
        Me.txtRLNetExposure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLNetExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLNetExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLNetExposure.Location = New System.Drawing.Point(502, 50)
        Me.txtRLNetExposure.MaxLength = 13
        Me.txtRLNetExposure.Name = "txtRLNetExposure"
        Me.txtRLNetExposure.Size = New System.Drawing.Size(128, 20)
        Me.txtRLNetExposure.TabIndex = 4
        '
        'lblGrossExposure
        '
        Me.lblGrossExposure.AutoSize = True
        Me.lblGrossExposure.BackColor = System.Drawing.SystemColors.Window
        Me.lblGrossExposure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGrossExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGrossExposure.Location = New System.Drawing.Point(5, 48)
        Me.lblGrossExposure.Name = "lblGrossExposure"
        Me.lblGrossExposure.Size = New System.Drawing.Size(115, 13)
        Me.lblGrossExposure.SkipBackColorOverride = False
        Me.lblGrossExposure.SkipFontOverride = False
        Me.lblGrossExposure.SkipForeColorOverride = False
        Me.lblGrossExposure.TabIndex = 113
        Me.lblGrossExposure.Text = "* Total Gross Exposure"
        '
        'lblRLSellOutstandingAmount
        '
        Me.lblRLSellOutstandingAmount.AutoSize = True
        Me.lblRLSellOutstandingAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLSellOutstandingAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLSellOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLSellOutstandingAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLSellOutstandingAmount.Location = New System.Drawing.Point(355, 106)
        Me.lblRLSellOutstandingAmount.Name = "lblRLSellOutstandingAmount"
        Me.lblRLSellOutstandingAmount.Size = New System.Drawing.Size(109, 13)
        Me.lblRLSellOutstandingAmount.SkipBackColorOverride = False
        Me.lblRLSellOutstandingAmount.SkipFontOverride = False
        Me.lblRLSellOutstandingAmount.SkipForeColorOverride = False
        Me.lblRLSellOutstandingAmount.TabIndex = 111
        Me.lblRLSellOutstandingAmount.Text = "*Sell Outstanding Amt"
        '
        'txtRLSellAmount
        '
        Me.txtRLSellAmount.BackColor = System.Drawing.Color.White
        Me.txtRLSellAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLSellAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLSellAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLSellAmount.Location = New System.Drawing.Point(502, 236)
        Me.txtRLSellAmount.MaxLength = 13
        Me.txtRLSellAmount.Name = "txtRLSellAmount"
        Me.txtRLSellAmount.Size = New System.Drawing.Size(128, 20)
        Me.txtRLSellAmount.TabIndex = 27
        Me.txtRLSellAmount.Visible = False
        '
        'lblRLTotalBuyAmount
        '
        Me.lblRLTotalBuyAmount.AutoSize = True
        Me.lblRLTotalBuyAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTotalBuyAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalBuyAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTotalBuyAmount.Location = New System.Drawing.Point(5, 76)
        Me.lblRLTotalBuyAmount.Name = "lblRLTotalBuyAmount"
        Me.lblRLTotalBuyAmount.Size = New System.Drawing.Size(98, 13)
        Me.lblRLTotalBuyAmount.SkipBackColorOverride = False
        Me.lblRLTotalBuyAmount.SkipFontOverride = False
        Me.lblRLTotalBuyAmount.SkipForeColorOverride = False
        Me.lblRLTotalBuyAmount.TabIndex = 109
        Me.lblRLTotalBuyAmount.Text = "* Total Buy Amount"
        '
        'lblRLTotalSellAmount
        '
        Me.lblRLTotalSellAmount.AutoSize = True
        Me.lblRLTotalSellAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTotalSellAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalSellAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalSellAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTotalSellAmount.Location = New System.Drawing.Point(355, 79)
        Me.lblRLTotalSellAmount.Name = "lblRLTotalSellAmount"
        Me.lblRLTotalSellAmount.Size = New System.Drawing.Size(94, 13)
        Me.lblRLTotalSellAmount.SkipBackColorOverride = False
        Me.lblRLTotalSellAmount.SkipFontOverride = False
        Me.lblRLTotalSellAmount.SkipForeColorOverride = False
        Me.lblRLTotalSellAmount.TabIndex = 108
        Me.lblRLTotalSellAmount.Text = "*Total Sell Amount"
        '
        'lblRLMaxOrderQuantity
        '
        Me.lblRLMaxOrderQuantity.AutoSize = True
        Me.lblRLMaxOrderQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLMaxOrderQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLMaxOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLMaxOrderQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLMaxOrderQuantity.Location = New System.Drawing.Point(355, 160)
        Me.lblRLMaxOrderQuantity.Name = "lblRLMaxOrderQuantity"
        Me.lblRLMaxOrderQuantity.Size = New System.Drawing.Size(128, 13)
        Me.lblRLMaxOrderQuantity.SkipBackColorOverride = False
        Me.lblRLMaxOrderQuantity.SkipFontOverride = False
        Me.lblRLMaxOrderQuantity.SkipForeColorOverride = False
        Me.lblRLMaxOrderQuantity.TabIndex = 106
        Me.lblRLMaxOrderQuantity.Text = "*Single MaxOrder Qty/Lot"
        '
        'lblRLTurnoverLimit
        '
        Me.lblRLTurnoverLimit.AutoSize = True
        Me.lblRLTurnoverLimit.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTurnoverLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTurnoverLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTurnoverLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTurnoverLimit.Location = New System.Drawing.Point(5, 20)
        Me.lblRLTurnoverLimit.Name = "lblRLTurnoverLimit"
        Me.lblRLTurnoverLimit.Size = New System.Drawing.Size(108, 13)
        Me.lblRLTurnoverLimit.SkipBackColorOverride = False
        Me.lblRLTurnoverLimit.SkipFontOverride = False
        Me.lblRLTurnoverLimit.SkipForeColorOverride = False
        Me.lblRLTurnoverLimit.TabIndex = 103
        Me.lblRLTurnoverLimit.Text = "* Total Turnover Limit"
        '
        'lblRLNetExposure
        '
        Me.lblRLNetExposure.AutoSize = True
        Me.lblRLNetExposure.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLNetExposure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLNetExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLNetExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLNetExposure.Location = New System.Drawing.Point(355, 52)
        Me.lblRLNetExposure.Name = "lblRLNetExposure"
        Me.lblRLNetExposure.Size = New System.Drawing.Size(102, 13)
        Me.lblRLNetExposure.SkipBackColorOverride = False
        Me.lblRLNetExposure.SkipFontOverride = False
        Me.lblRLNetExposure.SkipForeColorOverride = False
        Me.lblRLNetExposure.TabIndex = 102
        Me.lblRLNetExposure.Text = "*Total Net Exposure"
        '
        'txtRLBuyAmount
        '
        Me.txtRLBuyAmount.BackColor = System.Drawing.Color.White
        Me.txtRLBuyAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLBuyAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLBuyAmount.Location = New System.Drawing.Point(502, 216)
        Me.txtRLBuyAmount.MaxLength = 13
        Me.txtRLBuyAmount.Name = "txtRLBuyAmount"
        Me.txtRLBuyAmount.Size = New System.Drawing.Size(128, 20)
        Me.txtRLBuyAmount.TabIndex = 25
        Me.txtRLBuyAmount.Visible = False
        '
        'lblRLTradeTurnoverLimit
        '
        Me.lblRLTradeTurnoverLimit.AutoSize = True
        Me.lblRLTradeTurnoverLimit.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTradeTurnoverLimit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTradeTurnoverLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTradeTurnoverLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLTradeTurnoverLimit.Location = New System.Drawing.Point(5, 216)
        Me.lblRLTradeTurnoverLimit.Name = "lblRLTradeTurnoverLimit"
        Me.lblRLTradeTurnoverLimit.Size = New System.Drawing.Size(112, 13)
        Me.lblRLTradeTurnoverLimit.SkipBackColorOverride = False
        Me.lblRLTradeTurnoverLimit.SkipFontOverride = False
        Me.lblRLTradeTurnoverLimit.SkipForeColorOverride = False
        Me.lblRLTradeTurnoverLimit.TabIndex = 105
        Me.lblRLTradeTurnoverLimit.Text = "* Trade Turnover Limit"
        Me.lblRLTradeTurnoverLimit.Visible = False
        '
        'txtRLTradeTurnoverLimit
        '
        Me.txtRLTradeTurnoverLimit.BackColor = System.Drawing.Color.White
        Me.txtRLTradeTurnoverLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTradeTurnoverLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTradeTurnoverLimit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTradeTurnoverLimit.Location = New System.Drawing.Point(158, 220)
        Me.txtRLTradeTurnoverLimit.MaxLength = 13
        Me.txtRLTradeTurnoverLimit.Name = "txtRLTradeTurnoverLimit"
        Me.txtRLTradeTurnoverLimit.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTradeTurnoverLimit.TabIndex = 21
        Me.txtRLTradeTurnoverLimit.Visible = False
        '
        'lblTradeGrossExposure
        '
        Me.lblTradeGrossExposure.AutoSize = True
        Me.lblTradeGrossExposure.BackColor = System.Drawing.SystemColors.Window
        Me.lblTradeGrossExposure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeGrossExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradeGrossExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTradeGrossExposure.Location = New System.Drawing.Point(355, 179)
        Me.lblTradeGrossExposure.Name = "lblTradeGrossExposure"
        Me.lblTradeGrossExposure.Size = New System.Drawing.Size(119, 13)
        Me.lblTradeGrossExposure.SkipBackColorOverride = False
        Me.lblTradeGrossExposure.SkipFontOverride = False
        Me.lblTradeGrossExposure.SkipForeColorOverride = False
        Me.lblTradeGrossExposure.TabIndex = 104
        Me.lblTradeGrossExposure.Text = "* Trade Gross Exposure"
        Me.lblTradeGrossExposure.Visible = False
        '
        'txtRLTradeGrossExposure
        '
        Me.txtRLTradeGrossExposure.BackColor = System.Drawing.Color.White
        Me.txtRLTradeGrossExposure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLTradeGrossExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLTradeGrossExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLTradeGrossExposure.Location = New System.Drawing.Point(502, 176)
        Me.txtRLTradeGrossExposure.MaxLength = 13
        Me.txtRLTradeGrossExposure.Name = "txtRLTradeGrossExposure"
        Me.txtRLTradeGrossExposure.Size = New System.Drawing.Size(128, 20)
        Me.txtRLTradeGrossExposure.TabIndex = 19
        Me.txtRLTradeGrossExposure.Visible = False
        '
        'lblTradeNetExposure
        '
        Me.lblTradeNetExposure.AutoSize = True
        Me.lblTradeNetExposure.BackColor = System.Drawing.SystemColors.Window
        Me.lblTradeNetExposure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradeNetExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradeNetExposure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTradeNetExposure.Location = New System.Drawing.Point(355, 201)
        Me.lblTradeNetExposure.Name = "lblTradeNetExposure"
        Me.lblTradeNetExposure.Size = New System.Drawing.Size(109, 13)
        Me.lblTradeNetExposure.SkipBackColorOverride = False
        Me.lblTradeNetExposure.SkipFontOverride = False
        Me.lblTradeNetExposure.SkipForeColorOverride = False
        Me.lblTradeNetExposure.TabIndex = 112
        Me.lblTradeNetExposure.Text = "* Trade Net Exposure"
        Me.lblTradeNetExposure.Visible = False
        '
        'lblRLBuyAmount
        '
        Me.lblRLBuyAmount.AutoSize = True
        Me.lblRLBuyAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLBuyAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLBuyAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLBuyAmount.Location = New System.Drawing.Point(355, 221)
        Me.lblRLBuyAmount.Name = "lblRLBuyAmount"
        Me.lblRLBuyAmount.Size = New System.Drawing.Size(105, 13)
        Me.lblRLBuyAmount.SkipBackColorOverride = False
        Me.lblRLBuyAmount.SkipFontOverride = False
        Me.lblRLBuyAmount.SkipForeColorOverride = False
        Me.lblRLBuyAmount.TabIndex = 101
        Me.lblRLBuyAmount.Text = "* Trade  Buy Amount"
        Me.lblRLBuyAmount.Visible = False
        '
        'lblRLSellAmount
        '
        Me.lblRLSellAmount.AutoSize = True
        Me.lblRLSellAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLSellAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLSellAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLSellAmount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLSellAmount.Location = New System.Drawing.Point(355, 240)
        Me.lblRLSellAmount.Name = "lblRLSellAmount"
        Me.lblRLSellAmount.Size = New System.Drawing.Size(101, 13)
        Me.lblRLSellAmount.SkipBackColorOverride = False
        Me.lblRLSellAmount.SkipFontOverride = False
        Me.lblRLSellAmount.SkipForeColorOverride = False
        Me.lblRLSellAmount.TabIndex = 107
        Me.lblRLSellAmount.Text = "* Trade Sell Amount"
        Me.lblRLSellAmount.Visible = False
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbolSeries.Controls.Add(Me.txtRLSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.txtRLSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSymbol)
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(10, 79)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(323, 32)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.SkipForeColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 9
        '
        'txtRLSeries
        '
        Me.txtRLSeries.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRLSeries.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtRLSeries.BackColor = System.Drawing.Color.White
        Me.txtRLSeries.Choices = New String(-1) {}
        Me.txtRLSeries.ChoiceswithBlank = New String(-1) {}
        Me.txtRLSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtRLSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLSeries.IS_ReadOnly = False
        Me.txtRLSeries.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", ""})
        Me.txtRLSeries.Location = New System.Drawing.Point(233, 6)
        Me.txtRLSeries.MaxLength = 2
        Me.txtRLSeries.Name = "txtRLSeries"
        Me.txtRLSeries.Size = New System.Drawing.Size(72, 21)
        Me.txtRLSeries.TabIndex = 3
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSeries.Location = New System.Drawing.Point(158, 9)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(70, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 2
        Me.lblSeries.Text = "Series/Group"
        '
        'txtRLSymbol
        '
        Me.txtRLSymbol.BackColor = System.Drawing.Color.White
        Me.txtRLSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLSymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRLSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLSymbol.Location = New System.Drawing.Point(58, 6)
        Me.txtRLSymbol.MaxLength = 10
        Me.txtRLSymbol.Name = "txtRLSymbol"
        Me.txtRLSymbol.Size = New System.Drawing.Size(98, 20)
        Me.txtRLSymbol.TabIndex = 1
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(10, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        '
        'pnlSecurity
        '
        Me.pnlSecurity.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecurity.Controls.Add(Me.txtRLSecurityGroup)
        Me.pnlSecurity.Controls.Add(Me.lblSecurityGroup)
        Me.pnlSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSecurity.Location = New System.Drawing.Point(144, 80)
        Me.pnlSecurity.Name = "pnlSecurity"
        Me.pnlSecurity.Size = New System.Drawing.Size(182, 29)
        Me.pnlSecurity.SkipBackColorOverride = False
        Me.pnlSecurity.SkipForeColorOverride = False
        Me.pnlSecurity.TabIndex = 20
        '
        'txtRLSecurityGroup
        '
        Me.txtRLSecurityGroup.AcceptsTab = True
        Me.txtRLSecurityGroup.BackColor = System.Drawing.Color.White
        Me.txtRLSecurityGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLSecurityGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtRLSecurityGroup.Location = New System.Drawing.Point(88, 5)
        Me.txtRLSecurityGroup.Name = "txtRLSecurityGroup"
        Me.txtRLSecurityGroup.Size = New System.Drawing.Size(80, 20)
        Me.txtRLSecurityGroup.TabIndex = 8
        '
        'lblSecurityGroup
        '
        Me.lblSecurityGroup.AutoSize = True
        Me.lblSecurityGroup.BackColor = System.Drawing.SystemColors.Window
        Me.lblSecurityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecurityGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSecurityGroup.Location = New System.Drawing.Point(8, 12)
        Me.lblSecurityGroup.Name = "lblSecurityGroup"
        Me.lblSecurityGroup.Size = New System.Drawing.Size(77, 13)
        Me.lblSecurityGroup.SkipBackColorOverride = False
        Me.lblSecurityGroup.SkipFontOverride = False
        Me.lblSecurityGroup.SkipForeColorOverride = False
        Me.lblSecurityGroup.TabIndex = 8
        Me.lblSecurityGroup.Text = "Security Group"
        '
        'cmdCancel
        '
        Me.cmdCancel.ChangeBackGroundImageAtRunTime = False
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.Location = New System.Drawing.Point(597, 412)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.OverrideForeColor = False
        Me.cmdCancel.Size = New System.Drawing.Size(68, 24)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Cancel"
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(510, 412)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(68, 24)
        Me.btnSubmit.TabIndex = 15
        Me.btnSubmit.Text = "&Save"
        '
        'txtRLExpiryDate
        '
        Me.txtRLExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtRLExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLExpiryDate.Location = New System.Drawing.Point(104, 583)
        Me.txtRLExpiryDate.Name = "txtRLExpiryDate"
        Me.txtRLExpiryDate.Size = New System.Drawing.Size(100, 20)
        Me.txtRLExpiryDate.TabIndex = 103
        Me.txtRLExpiryDate.Visible = False
        '
        'btnFindSymbol
        '
        Me.btnFindSymbol.ChangeBackGroundImageAtRunTime = False
        Me.btnFindSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindSymbol.Location = New System.Drawing.Point(339, 83)
        Me.btnFindSymbol.Name = "btnFindSymbol"
        Me.btnFindSymbol.OverrideForeColor = False
        Me.btnFindSymbol.Size = New System.Drawing.Size(102, 24)
        Me.btnFindSymbol.TabIndex = 10
        Me.btnFindSymbol.Text = "Select Security"
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Window
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMandatory.Location = New System.Drawing.Point(17, 408)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(151, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 118
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        '
        'btnSelectContract
        '
        Me.btnSelectContract.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectContract.Location = New System.Drawing.Point(552, 83)
        Me.btnSelectContract.Name = "btnSelectContract"
        Me.btnSelectContract.OverrideForeColor = False
        Me.btnSelectContract.Size = New System.Drawing.Size(96, 24)
        Me.btnSelectContract.TabIndex = 12
        Me.btnSelectContract.Text = "Select Contract"
        '
        'grpLevel
        '
        Me.grpLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpLevel.Controls.Add(Me.optUserGroup)
        Me.grpLevel.Controls.Add(Me.optUser)
        Me.grpLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpLevel.Location = New System.Drawing.Point(8, 3)
        Me.grpLevel.Name = "grpLevel"
        Me.grpLevel.Size = New System.Drawing.Size(146, 40)
        Me.grpLevel.SkipBackColorOverride = False
        Me.grpLevel.SkipFontOverride = False
        Me.grpLevel.SkipForeColorOverride = False
        Me.grpLevel.TabIndex = 0
        Me.grpLevel.TabStop = False
        Me.grpLevel.Text = "Level"
        '
        'optUserGroup
        '
        Me.optUserGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.optUserGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optUserGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optUserGroup.Location = New System.Drawing.Point(56, 17)
        Me.optUserGroup.Name = "optUserGroup"
        Me.optUserGroup.Size = New System.Drawing.Size(86, 16)
        Me.optUserGroup.SkipBackColorOverride = False
        Me.optUserGroup.SkipFontOverride = False
        Me.optUserGroup.SkipForeColorOverride = False
        Me.optUserGroup.TabIndex = 2
        Me.optUserGroup.TabStop = True
        Me.optUserGroup.Text = "User Group"
        Me.optUserGroup.UseVisualStyleBackColor = False
        '
        'optUser
        '
        Me.optUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.optUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optUser.Location = New System.Drawing.Point(5, 17)
        Me.optUser.Name = "optUser"
        Me.optUser.Size = New System.Drawing.Size(48, 16)
        Me.optUser.SkipBackColorOverride = False
        Me.optUser.SkipFontOverride = False
        Me.optUser.SkipForeColorOverride = False
        Me.optUser.TabIndex = 1
        Me.optUser.TabStop = True
        Me.optUser.Text = "User"
        Me.optUser.UseVisualStyleBackColor = False
        '
        'chkDefault
        '
        Me.chkDefault.BackColor = System.Drawing.SystemColors.Window
        Me.chkDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDefault.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDefault.Location = New System.Drawing.Point(160, 19)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(16, 16)
        Me.chkDefault.SkipBackColorOverride = False
        Me.chkDefault.SkipFontOverride = False
        Me.chkDefault.SkipForeColorOverride = False
        Me.chkDefault.TabIndex = 121
        Me.chkDefault.UseVisualStyleBackColor = False
        '
        'txtRLUSID
        '
        Me.txtRLUSID.BackColor = System.Drawing.Color.White
        Me.txtRLUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLUSID.Location = New System.Drawing.Point(104, 463)
        Me.txtRLUSID.Name = "txtRLUSID"
        Me.txtRLUSID.Size = New System.Drawing.Size(88, 20)
        Me.txtRLUSID.TabIndex = 122
        Me.txtRLUSID.Visible = False
        '
        'btnClearContract
        '
        Me.btnClearContract.ChangeBackGroundImageAtRunTime = False
        Me.btnClearContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearContract.Location = New System.Drawing.Point(448, 83)
        Me.btnClearContract.Name = "btnClearContract"
        Me.btnClearContract.OverrideForeColor = False
        Me.btnClearContract.Size = New System.Drawing.Size(96, 24)
        Me.btnClearContract.TabIndex = 11
        Me.btnClearContract.Text = "Clear Contract"
        '
        'cboRLMarket
        '
        Me.cboRLMarket.BackColor = System.Drawing.Color.White
        Me.cboRLMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRLMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRLMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRLMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRLMarket.IS_ReadOnly = False
        Me.cboRLMarket.Location = New System.Drawing.Point(336, 56)
        Me.cboRLMarket.Name = "cboRLMarket"
        Me.cboRLMarket.Size = New System.Drawing.Size(90, 21)
        Me.cboRLMarket.TabIndex = 7
        '
        'lblRLMarket
        '
        Me.lblRLMarket.AutoSize = True
        Me.lblRLMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRLMarket.Location = New System.Drawing.Point(293, 60)
        Me.lblRLMarket.Name = "lblRLMarket"
        Me.lblRLMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblRLMarket.SkipBackColorOverride = False
        Me.lblRLMarket.SkipFontOverride = False
        Me.lblRLMarket.SkipForeColorOverride = False
        Me.lblRLMarket.TabIndex = 124
        Me.lblRLMarket.Text = "Market"
        '
        'lbxRLOrderType
        '
        Me.lbxRLOrderType.Location = New System.Drawing.Point(224, 456)
        Me.lbxRLOrderType.Name = "lbxRLOrderType"
        Me.lbxRLOrderType.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbxRLOrderType.Size = New System.Drawing.Size(128, 30)
        Me.lbxRLOrderType.TabIndex = 143
        Me.lbxRLOrderType.Visible = False
        '
        'txtRLPFID
        '
        Me.txtRLPFID.BackColor = System.Drawing.Color.White
        Me.txtRLPFID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRLPFID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRLPFID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRLPFID.Location = New System.Drawing.Point(400, 448)
        Me.txtRLPFID.Name = "txtRLPFID"
        Me.txtRLPFID.Size = New System.Drawing.Size(128, 20)
        Me.txtRLPFID.TabIndex = 142
        Me.txtRLPFID.Visible = False
        '
        'dtpRLValidTill
        '
        Me.dtpRLValidTill.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRLValidTill.Location = New System.Drawing.Point(400, 475)
        Me.dtpRLValidTill.Name = "dtpRLValidTill"
        Me.dtpRLValidTill.Size = New System.Drawing.Size(128, 20)
        Me.dtpRLValidTill.TabIndex = 141
        Me.dtpRLValidTill.Visible = False
        '
        'lblPFName
        '
        Me.lblPFName.AutoSize = True
        Me.lblPFName.BackColor = System.Drawing.SystemColors.Window
        Me.lblPFName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPFName.Location = New System.Drawing.Point(0, 16)
        Me.lblPFName.Name = "lblPFName"
        Me.lblPFName.Size = New System.Drawing.Size(67, 13)
        Me.lblPFName.SkipBackColorOverride = False
        Me.lblPFName.SkipFontOverride = False
        Me.lblPFName.SkipForeColorOverride = False
        Me.lblPFName.TabIndex = 0
        Me.lblPFName.Text = "Profile Name"
        '
        'txtUSProfileId
        '
        Me.txtUSProfileId.BackColor = System.Drawing.Color.White
        Me.txtUSProfileId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSProfileId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSProfileId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUSProfileId.Location = New System.Drawing.Point(72, 14)
        Me.txtUSProfileId.MaxLength = 16
        Me.txtUSProfileId.Name = "txtUSProfileId"
        Me.txtUSProfileId.Size = New System.Drawing.Size(77, 20)
        Me.txtUSProfileId.TabIndex = 1
        '
        'btnProfileSearch
        '
        Me.btnProfileSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnProfileSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProfileSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnProfileSearch.Location = New System.Drawing.Point(160, 14)
        Me.btnProfileSearch.Name = "btnProfileSearch"
        Me.btnProfileSearch.OverrideForeColor = False
        Me.btnProfileSearch.Size = New System.Drawing.Size(16, 20)
        Me.btnProfileSearch.TabIndex = 2
        Me.btnProfileSearch.Text = "+"
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ByPassSymChange = False
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ctlContractSelector.ContractDetail = Nothing
        Me.ctlContractSelector.ContractSelectorResize = True
        Me.ctlContractSelector.ContractSymbol = New String(-1) {}
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.IsBlankExpiryAllow = True
        Me.ctlContractSelector.Location = New System.Drawing.Point(12, 117)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.MCFMNF = ""
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.NewToken = 0
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.RollOver = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.SelectFirstSymbol = -1
        Me.ctlContractSelector.SetContractSelectorOwner = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowNameInSymbol = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 40)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 13
        '
        'CmpCombobox1
        '
        Me.CmpCombobox1.BackColor = System.Drawing.Color.White
        Me.CmpCombobox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmpCombobox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpCombobox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.CmpCombobox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmpCombobox1.IS_ReadOnly = False
        Me.CmpCombobox1.Location = New System.Drawing.Point(480, 8)
        Me.CmpCombobox1.Name = "CmpCombobox1"
        Me.CmpCombobox1.Size = New System.Drawing.Size(56, 21)
        Me.CmpCombobox1.TabIndex = 3
        Me.CmpCombobox1.Visible = False
        '
        'CmpTextbox2
        '
        Me.CmpTextbox2.BackColor = System.Drawing.Color.White
        Me.CmpTextbox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CmpTextbox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmpTextbox2.Location = New System.Drawing.Point(184, 8)
        Me.CmpTextbox2.MaxLength = 10
        Me.CmpTextbox2.Name = "CmpTextbox2"
        Me.CmpTextbox2.Size = New System.Drawing.Size(88, 20)
        Me.CmpTextbox2.TabIndex = 1
        '
        'cboUserProfileLevel
        '
        Me.cboUserProfileLevel.BackColor = System.Drawing.Color.White
        Me.cboUserProfileLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserProfileLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUserProfileLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserProfileLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserProfileLevel.IS_ReadOnly = False
        Me.cboUserProfileLevel.Location = New System.Drawing.Point(182, 16)
        Me.cboUserProfileLevel.Name = "cboUserProfileLevel"
        Me.cboUserProfileLevel.Size = New System.Drawing.Size(72, 21)
        Me.cboUserProfileLevel.TabIndex = 1
        '
        'pnlProfile
        '
        Me.pnlProfile.BackColor = System.Drawing.SystemColors.Window
        Me.pnlProfile.Controls.Add(Me.lblPFName)
        Me.pnlProfile.Controls.Add(Me.txtUSProfileId)
        Me.pnlProfile.Controls.Add(Me.btnProfileSearch)
        Me.pnlProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlProfile.Location = New System.Drawing.Point(552, 3)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(184, 40)
        Me.pnlProfile.SkipBackColorOverride = False
        Me.pnlProfile.SkipForeColorOverride = False
        Me.pnlProfile.TabIndex = 4
        '
        'cboRLCategory
        '
        Me.cboRLCategory.BackColor = System.Drawing.Color.White
        Me.cboRLCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRLCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRLCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRLCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRLCategory.IS_ReadOnly = False
        Me.cboRLCategory.Location = New System.Drawing.Point(67, 56)
        Me.cboRLCategory.Name = "cboRLCategory"
        Me.cboRLCategory.Size = New System.Drawing.Size(80, 21)
        Me.cboRLCategory.TabIndex = 5
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lblCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCategory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCategory.Location = New System.Drawing.Point(13, 60)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(49, 13)
        Me.lblCategory.SkipBackColorOverride = False
        Me.lblCategory.SkipFontOverride = False
        Me.lblCategory.SkipForeColorOverride = False
        Me.lblCategory.TabIndex = 145
        Me.lblCategory.Text = "Category"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel2.Location = New System.Drawing.Point(194, 408)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(153, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 146
        Me.CmpLabel2.Text = "Note :- Zero Indicates Full Limit"
        '
        'RightsLimits
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.CmpLabel2)
        Me.Controls.Add(Me.pnlSymbolSeries)
        Me.Controls.Add(Me.pnlRightsControls)
        Me.Controls.Add(Me.cboRLCategory)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.pnlProfile)
        Me.Controls.Add(Me.cboUserProfileLevel)
        Me.Controls.Add(Me.lbxRLOrderType)
        Me.Controls.Add(Me.txtRLPFID)
        Me.Controls.Add(Me.dtpRLValidTill)
        Me.Controls.Add(Me.cboRLMarket)
        Me.Controls.Add(Me.lblRLMarket)
        Me.Controls.Add(Me.btnClearContract)
        Me.Controls.Add(Me.txtRLUSID)
        Me.Controls.Add(Me.txtRLExpiryDate)
        Me.Controls.Add(Me.txtUSLOGINID)
        Me.Controls.Add(Me.txtRLFIELD4)
        Me.Controls.Add(Me.txtRLFIELD1)
        Me.Controls.Add(Me.txtRLFIELD3)
        Me.Controls.Add(Me.txtRLFIELD2)
        Me.Controls.Add(Me.txtRLOptionType)
        Me.Controls.Add(Me.txtRLStrikePrice)
        Me.Controls.Add(Me.txtRLInstrumentName)
        Me.Controls.Add(Me.txtRLType)
        Me.Controls.Add(Me.txtRLBRID)
        Me.Controls.Add(Me.txtRLUserLevel)
        Me.Controls.Add(Me.txtUSBackOfficeId)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.grpLevel)
        Me.Controls.Add(Me.btnSelectContract)
        Me.Controls.Add(Me.btnFindSymbol)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnFindUser)
        Me.Controls.Add(Me.cboRLExchange)
        Me.Controls.Add(Me.cboRLSegment)
        Me.Controls.Add(Me.cboRLCommInstType)
        Me.Controls.Add(Me.lblRLFIELD2)
        Me.Controls.Add(Me.lblRLFIELD1)
        Me.Controls.Add(Me.lblRLFIELD3)
        Me.Controls.Add(Me.lblRLFIELD4)
        Me.Controls.Add(Me.lblOptionType)
        Me.Controls.Add(Me.lblInstName)
        Me.Controls.Add(Me.lblExpiryDate)
        Me.Controls.Add(Me.lblStrikePrice)
        Me.Controls.Add(Me.lblRLType)
        Me.Controls.Add(Me.lblRLBRID)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblUSERLEVEL)
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.lblInstType)
        Me.Controls.Add(Me.lblUSID)
        Me.Controls.Add(Me.lblLoginId)
        Me.Controls.Add(Me.grpRLPermissions)
        Me.Controls.Add(Me.lblMandatory)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.pnlSecurity)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "RightsLimits"
        Me.Size = New System.Drawing.Size(734, 436)
        Me.grpRLPermissions.ResumeLayout(False)
        Me.pnlRightsControls.ResumeLayout(False)
        Me.pnlRightsControls.PerformLayout()
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlSymbolSeries.PerformLayout()
        Me.pnlSecurity.ResumeLayout(False)
        Me.pnlSecurity.PerformLayout()
        Me.grpLevel.ResumeLayout(False)
        Me.pnlProfile.ResumeLayout(False)
        Me.pnlProfile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
