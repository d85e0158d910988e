Partial Class ContractMargin
    Inherits GUI.cmpUserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cboCMEXID = New GUI.cmpCombobox(Me.components)
        Me.cboCMSegmentId = New GUI.cmpCombobox(Me.components)
        Me.cboCMMarginType = New GUI.cmpCombobox(Me.components)
        Me.cboCMSpecialMarginType = New GUI.cmpCombobox(Me.components)
        Me.cboCMLienMarginType = New GUI.cmpCombobox(Me.components)
        Me.txtCMSpecialValue = New GUI.cmpTextbox(Me.components)
        Me.txtCMValue = New GUI.cmpTextbox(Me.components)
        Me.txtCMFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtCMLienValue = New GUI.cmpTextbox(Me.components)
        Me.txtCMFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.lblCMSegmentId = New GUI.cmpLabel(Me.components)
        Me.lblCMMarginType = New GUI.cmpLabel(Me.components)
        Me.lblCMSpecialMarginType = New GUI.cmpLabel(Me.components)
        Me.lblCMLienMarginType = New GUI.cmpLabel(Me.components)
        Me.lblCMLienValue = New GUI.cmpLabel(Me.components)
        Me.lblSpecialValue = New GUI.cmpLabel(Me.components)
        Me.lblCmValue = New GUI.cmpLabel(Me.components)
        Me.lblCMUSID = New GUI.cmpLabel(Me.components)
        Me.lblCMEXID = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.txtCMUSID = New GUI.cmpTextbox(Me.components)
        Me.txtCMCNID = New GUI.cmpTextbox(Me.components)
        Me.txtCMSGId = New GUI.cmpTextbox(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.txtCMGroup = New GUI.cmpTextbox(Me.components)
        Me.btnFindUserId = New GUI.cmpButton(Me.components)
        Me.btnSelectContract = New GUI.cmpButton(Me.components)
        Me.btnSelectSecurity = New GUI.cmpButton(Me.components)
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.lblCMLoginId = New GUI.cmpLabel(Me.components)
        Me.txtCMExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtCMOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtCMStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtCMInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.pnlSymbolSeries = New GUI.cmpPanel(Me.components)
        Me.txtCMSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtCMSeries = New GUI.AutoCompleteTextBox
        Me.lblCMSeries = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.btnClearContract = New GUI.cmpButton(Me.components)
        Me.lblCMMarket = New GUI.cmpLabel(Me.components)
        Me.cboCMMarketId = New GUI.cmpCombobox(Me.components)
        Me.dtpCMValidTill = New System.Windows.Forms.DateTimePicker
        Me.lbxCMOrderType = New System.Windows.Forms.ListBox
        Me.txtCMPFID = New GUI.cmpTextbox(Me.components)
        Me.cboUserProfilelevel = New GUI.cmpCombobox(Me.components)
        Me.txtUSProfileId = New GUI.cmpTextbox(Me.components)
        Me.lblPFName = New GUI.cmpLabel(Me.components)
        Me.btnProfileSearch = New GUI.cmpButton(Me.components)
        Me.pnlProfile = New GUI.cmpPanel(Me.components)
        Me.txtCMFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.lblCMField1 = New GUI.cmpLabel(Me.components)
        Me.lblCMField3 = New GUI.cmpLabel(Me.components)
        Me.cboCMFIELD3 = New GUI.cmpCombobox(Me.components)
        Me.lblUserProfileLevel = New GUI.cmpLabel(Me.components)
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlProfile.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboCMEXID
        '
        Me.cboCMEXID.BackColor = System.Drawing.Color.White
        Me.cboCMEXID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMEXID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCMEXID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCMEXID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCMEXID.IS_ReadOnly = False
        Me.cboCMEXID.Location = New System.Drawing.Point(72, 32)
        Me.cboCMEXID.Name = "cboCMEXID"
        Me.cboCMEXID.Size = New System.Drawing.Size(125, 21)
        Me.cboCMEXID.TabIndex = 5
        '
        'cboCMSegmentId
        '
        Me.cboCMSegmentId.BackColor = System.Drawing.Color.White
        Me.cboCMSegmentId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMSegmentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCMSegmentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCMSegmentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCMSegmentId.IS_ReadOnly = False
        Me.cboCMSegmentId.Location = New System.Drawing.Point(448, 32)
        Me.cboCMSegmentId.Name = "cboCMSegmentId"
        Me.cboCMSegmentId.Size = New System.Drawing.Size(154, 21)
        Me.cboCMSegmentId.TabIndex = 7
        '
        'cboCMMarginType
        '
        Me.cboCMMarginType.BackColor = System.Drawing.Color.White
        Me.cboCMMarginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCMMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCMMarginType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCMMarginType.IS_ReadOnly = False
        Me.cboCMMarginType.Location = New System.Drawing.Point(120, 136)
        Me.cboCMMarginType.Name = "cboCMMarginType"
        Me.cboCMMarginType.Size = New System.Drawing.Size(125, 21)
        Me.cboCMMarginType.TabIndex = 13
        '
        'cboCMSpecialMarginType
        '
        Me.cboCMSpecialMarginType.BackColor = System.Drawing.Color.White
        Me.cboCMSpecialMarginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMSpecialMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCMSpecialMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCMSpecialMarginType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCMSpecialMarginType.IS_ReadOnly = False
        Me.cboCMSpecialMarginType.Location = New System.Drawing.Point(120, 184)
        Me.cboCMSpecialMarginType.Name = "cboCMSpecialMarginType"
        Me.cboCMSpecialMarginType.Size = New System.Drawing.Size(125, 21)
        Me.cboCMSpecialMarginType.TabIndex = 15
        Me.cboCMSpecialMarginType.Visible = False
        '
        'cboCMLienMarginType
        '
        Me.cboCMLienMarginType.BackColor = System.Drawing.Color.White
        Me.cboCMLienMarginType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMLienMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCMLienMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCMLienMarginType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCMLienMarginType.IS_ReadOnly = False
        Me.cboCMLienMarginType.Location = New System.Drawing.Point(120, 208)
        Me.cboCMLienMarginType.Name = "cboCMLienMarginType"
        Me.cboCMLienMarginType.Size = New System.Drawing.Size(125, 21)
        Me.cboCMLienMarginType.TabIndex = 17
        Me.cboCMLienMarginType.Visible = False
        '
        'txtCMSpecialValue
        '
        Me.txtCMSpecialValue.BackColor = System.Drawing.Color.White
        Me.txtCMSpecialValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMSpecialValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMSpecialValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMSpecialValue.Location = New System.Drawing.Point(376, 184)
        Me.txtCMSpecialValue.Name = "txtCMSpecialValue"
        Me.txtCMSpecialValue.Size = New System.Drawing.Size(125, 20)
        Me.txtCMSpecialValue.TabIndex = 16
        Me.txtCMSpecialValue.Visible = False
        '
        'txtCMValue
        '
        Me.txtCMValue.BackColor = System.Drawing.Color.White
        Me.txtCMValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMValue.Location = New System.Drawing.Point(376, 136)
        Me.txtCMValue.MaxLength = 10
        Me.txtCMValue.Name = "txtCMValue"
        Me.txtCMValue.Size = New System.Drawing.Size(125, 20)
        Me.txtCMValue.TabIndex = 14
        '
        'txtCMFIELD2
        '
        Me.txtCMFIELD2.BackColor = System.Drawing.Color.White
        Me.txtCMFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMFIELD2.Location = New System.Drawing.Point(13, 392)
        Me.txtCMFIELD2.Name = "txtCMFIELD2"
        Me.txtCMFIELD2.Size = New System.Drawing.Size(84, 20)
        Me.txtCMFIELD2.TabIndex = 16
        Me.txtCMFIELD2.Visible = False
        '
        'txtCMLienValue
        '
        Me.txtCMLienValue.BackColor = System.Drawing.Color.White
        Me.txtCMLienValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMLienValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMLienValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMLienValue.Location = New System.Drawing.Point(376, 208)
        Me.txtCMLienValue.Name = "txtCMLienValue"
        Me.txtCMLienValue.Size = New System.Drawing.Size(125, 20)
        Me.txtCMLienValue.TabIndex = 18
        Me.txtCMLienValue.Visible = False
        '
        'txtCMFIELD4
        '
        Me.txtCMFIELD4.BackColor = System.Drawing.Color.White
        Me.txtCMFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMFIELD4.Location = New System.Drawing.Point(107, 392)
        Me.txtCMFIELD4.Name = "txtCMFIELD4"
        Me.txtCMFIELD4.Size = New System.Drawing.Size(83, 20)
        Me.txtCMFIELD4.TabIndex = 20
        Me.txtCMFIELD4.Visible = False
        '
        'lblCMSegmentId
        '
        Me.lblCMSegmentId.AutoSize = True
        Me.lblCMSegmentId.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMSegmentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMSegmentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMSegmentId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMSegmentId.Location = New System.Drawing.Point(376, 32)
        Me.lblCMSegmentId.Name = "lblCMSegmentId"
        Me.lblCMSegmentId.Size = New System.Drawing.Size(49, 13)
        Me.lblCMSegmentId.SkipBackColorOverride = False
        Me.lblCMSegmentId.SkipFontOverride = False
        Me.lblCMSegmentId.SkipForeColorOverride = False
        Me.lblCMSegmentId.TabIndex = 23
        Me.lblCMSegmentId.Text = "Segment"
        '
        'lblCMMarginType
        '
        Me.lblCMMarginType.AutoSize = True
        Me.lblCMMarginType.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMMarginType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMMarginType.Location = New System.Drawing.Point(8, 136)
        Me.lblCMMarginType.Name = "lblCMMarginType"
        Me.lblCMMarginType.Size = New System.Drawing.Size(80, 13)
        Me.lblCMMarginType.SkipBackColorOverride = False
        Me.lblCMMarginType.SkipFontOverride = False
        Me.lblCMMarginType.SkipForeColorOverride = False
        Me.lblCMMarginType.TabIndex = 27
        Me.lblCMMarginType.Text = "Intraday Margin"
        '
        'lblCMSpecialMarginType
        '
        Me.lblCMSpecialMarginType.AutoSize = True
        Me.lblCMSpecialMarginType.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMSpecialMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMSpecialMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMSpecialMarginType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMSpecialMarginType.Location = New System.Drawing.Point(8, 184)
        Me.lblCMSpecialMarginType.Name = "lblCMSpecialMarginType"
        Me.lblCMSpecialMarginType.Size = New System.Drawing.Size(104, 13)
        Me.lblCMSpecialMarginType.SkipBackColorOverride = False
        Me.lblCMSpecialMarginType.SkipFontOverride = False
        Me.lblCMSpecialMarginType.SkipForeColorOverride = False
        Me.lblCMSpecialMarginType.TabIndex = 28
        Me.lblCMSpecialMarginType.Text = "Special Margin Type"
        Me.lblCMSpecialMarginType.Visible = False
        '
        'lblCMLienMarginType
        '
        Me.lblCMLienMarginType.AutoSize = True
        Me.lblCMLienMarginType.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMLienMarginType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMLienMarginType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMLienMarginType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMLienMarginType.Location = New System.Drawing.Point(8, 208)
        Me.lblCMLienMarginType.Name = "lblCMLienMarginType"
        Me.lblCMLienMarginType.Size = New System.Drawing.Size(89, 13)
        Me.lblCMLienMarginType.SkipBackColorOverride = False
        Me.lblCMLienMarginType.SkipFontOverride = False
        Me.lblCMLienMarginType.SkipForeColorOverride = False
        Me.lblCMLienMarginType.TabIndex = 29
        Me.lblCMLienMarginType.Text = "Lien Margin Type"
        Me.lblCMLienMarginType.Visible = False
        '
        'lblCMLienValue
        '
        Me.lblCMLienValue.AutoSize = True
        Me.lblCMLienValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMLienValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMLienValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMLienValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMLienValue.Location = New System.Drawing.Point(272, 208)
        Me.lblCMLienValue.Name = "lblCMLienValue"
        Me.lblCMLienValue.Size = New System.Drawing.Size(57, 13)
        Me.lblCMLienValue.SkipBackColorOverride = False
        Me.lblCMLienValue.SkipFontOverride = False
        Me.lblCMLienValue.SkipForeColorOverride = False
        Me.lblCMLienValue.TabIndex = 34
        Me.lblCMLienValue.Text = "Lein Value"
        Me.lblCMLienValue.Visible = False
        '
        'lblSpecialValue
        '
        Me.lblSpecialValue.AutoSize = True
        Me.lblSpecialValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblSpecialValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSpecialValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSpecialValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSpecialValue.Location = New System.Drawing.Point(272, 184)
        Me.lblSpecialValue.Name = "lblSpecialValue"
        Me.lblSpecialValue.Size = New System.Drawing.Size(72, 13)
        Me.lblSpecialValue.SkipBackColorOverride = False
        Me.lblSpecialValue.SkipFontOverride = False
        Me.lblSpecialValue.SkipForeColorOverride = False
        Me.lblSpecialValue.TabIndex = 35
        Me.lblSpecialValue.Text = "Special Value"
        Me.lblSpecialValue.Visible = False
        '
        'lblCmValue
        '
        Me.lblCmValue.AutoSize = True
        Me.lblCmValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblCmValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCmValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCmValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCmValue.Location = New System.Drawing.Point(272, 136)
        Me.lblCmValue.Name = "lblCmValue"
        Me.lblCmValue.Size = New System.Drawing.Size(34, 13)
        Me.lblCmValue.SkipBackColorOverride = False
        Me.lblCmValue.SkipFontOverride = False
        Me.lblCmValue.SkipForeColorOverride = False
        Me.lblCmValue.TabIndex = 36
        Me.lblCmValue.Text = "Value"
        '
        'lblCMUSID
        '
        Me.lblCMUSID.AutoSize = True
        Me.lblCMUSID.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMUSID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMUSID.Location = New System.Drawing.Point(392, 8)
        Me.lblCMUSID.Name = "lblCMUSID"
        Me.lblCMUSID.Size = New System.Drawing.Size(49, 13)
        Me.lblCMUSID.SkipBackColorOverride = False
        Me.lblCMUSID.SkipFontOverride = False
        Me.lblCMUSID.SkipForeColorOverride = False
        Me.lblCMUSID.TabIndex = 42
        Me.lblCMUSID.Text = "Login/ID"
        '
        'lblCMEXID
        '
        Me.lblCMEXID.AutoSize = True
        Me.lblCMEXID.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMEXID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMEXID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMEXID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMEXID.Location = New System.Drawing.Point(8, 32)
        Me.lblCMEXID.Name = "lblCMEXID"
        Me.lblCMEXID.Size = New System.Drawing.Size(58, 13)
        Me.lblCMEXID.SkipBackColorOverride = False
        Me.lblCMEXID.SkipFontOverride = False
        Me.lblCMEXID.SkipForeColorOverride = False
        Me.lblCMEXID.TabIndex = 43
        Me.lblCMEXID.Text = "Exchange "
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(366, 236)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(63, 24)
        Me.btnSave.TabIndex = 21
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(437, 236)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(62, 24)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "&Cancel"
        '
        'txtCMUSID
        '
        Me.txtCMUSID.BackColor = System.Drawing.Color.White
        Me.txtCMUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMUSID.Location = New System.Drawing.Point(336, 384)
        Me.txtCMUSID.Name = "txtCMUSID"
        Me.txtCMUSID.Size = New System.Drawing.Size(60, 20)
        Me.txtCMUSID.TabIndex = 0
        Me.txtCMUSID.Visible = False
        '
        'txtCMCNID
        '
        Me.txtCMCNID.BackColor = System.Drawing.Color.White
        Me.txtCMCNID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMCNID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMCNID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMCNID.Location = New System.Drawing.Point(220, 392)
        Me.txtCMCNID.Name = "txtCMCNID"
        Me.txtCMCNID.Size = New System.Drawing.Size(83, 20)
        Me.txtCMCNID.TabIndex = 47
        Me.txtCMCNID.Visible = False
        '
        'txtCMSGId
        '
        Me.txtCMSGId.BackColor = System.Drawing.Color.White
        Me.txtCMSGId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMSGId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMSGId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMSGId.Location = New System.Drawing.Point(220, 360)
        Me.txtCMSGId.Name = "txtCMSGId"
        Me.txtCMSGId.Size = New System.Drawing.Size(83, 20)
        Me.txtCMSGId.TabIndex = 13
        Me.txtCMSGId.Visible = False
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ByPassSymChange = False
        Me.ctlContractSelector.CallFromSetControl = False
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ctlContractSelector.ContractDetail = Nothing
        Me.ctlContractSelector.ContractSelectorResize = False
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
        Me.ctlContractSelector.Location = New System.Drawing.Point(9, 56)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.MCFMNF = ""
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.NewToken = 0
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.RollOver = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.SelectFirstSymbol = 0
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
        Me.ctlContractSelector.TabIndex = 8
        '
        'txtCMGroup
        '
        Me.txtCMGroup.BackColor = System.Drawing.Color.White
        Me.txtCMGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMGroup.Location = New System.Drawing.Point(220, 336)
        Me.txtCMGroup.Name = "txtCMGroup"
        Me.txtCMGroup.Size = New System.Drawing.Size(83, 20)
        Me.txtCMGroup.TabIndex = 49
        Me.txtCMGroup.Visible = False
        '
        'btnFindUserId
        '
        Me.btnFindUserId.ChangeBackGroundImageAtRunTime = False
        Me.btnFindUserId.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindUserId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindUserId.Location = New System.Drawing.Point(584, 6)
        Me.btnFindUserId.Name = "btnFindUserId"
        Me.btnFindUserId.OverrideForeColor = False
        Me.btnFindUserId.Size = New System.Drawing.Size(17, 20)
        Me.btnFindUserId.TabIndex = 3
        Me.btnFindUserId.Text = "+"
        '
        'btnSelectContract
        '
        Me.btnSelectContract.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectContract.Location = New System.Drawing.Point(600, 92)
        Me.btnSelectContract.Name = "btnSelectContract"
        Me.btnSelectContract.OverrideForeColor = False
        Me.btnSelectContract.Size = New System.Drawing.Size(100, 24)
        Me.btnSelectContract.TabIndex = 10
        Me.btnSelectContract.Text = "Select Contract"
        '
        'btnSelectSecurity
        '
        Me.btnSelectSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelectSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectSecurity.Location = New System.Drawing.Point(384, 92)
        Me.btnSelectSecurity.Name = "btnSelectSecurity"
        Me.btnSelectSecurity.OverrideForeColor = False
        Me.btnSelectSecurity.Size = New System.Drawing.Size(100, 24)
        Me.btnSelectSecurity.TabIndex = 12
        Me.btnSelectSecurity.Text = "Select Security"
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(251, 6)
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(122, 20)
        Me.txtUSLOGINID.TabIndex = 1
        '
        'lblCMLoginId
        '
        Me.lblCMLoginId.AutoSize = True
        Me.lblCMLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMLoginId.Location = New System.Drawing.Point(200, 8)
        Me.lblCMLoginId.Name = "lblCMLoginId"
        Me.lblCMLoginId.Size = New System.Drawing.Size(45, 13)
        Me.lblCMLoginId.SkipBackColorOverride = False
        Me.lblCMLoginId.SkipFontOverride = False
        Me.lblCMLoginId.SkipForeColorOverride = False
        Me.lblCMLoginId.TabIndex = 54
        Me.lblCMLoginId.Text = "Login Id"
        '
        'txtCMExpiryDate
        '
        Me.txtCMExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtCMExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMExpiryDate.Location = New System.Drawing.Point(112, 336)
        Me.txtCMExpiryDate.Name = "txtCMExpiryDate"
        Me.txtCMExpiryDate.Size = New System.Drawing.Size(83, 20)
        Me.txtCMExpiryDate.TabIndex = 57
        Me.txtCMExpiryDate.Visible = False
        '
        'txtCMOptionType
        '
        Me.txtCMOptionType.BackColor = System.Drawing.Color.White
        Me.txtCMOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMOptionType.Location = New System.Drawing.Point(328, 360)
        Me.txtCMOptionType.Name = "txtCMOptionType"
        Me.txtCMOptionType.Size = New System.Drawing.Size(83, 20)
        Me.txtCMOptionType.TabIndex = 58
        Me.txtCMOptionType.Visible = False
        '
        'txtCMStrikePrice
        '
        Me.txtCMStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtCMStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMStrikePrice.Location = New System.Drawing.Point(327, 336)
        Me.txtCMStrikePrice.Name = "txtCMStrikePrice"
        Me.txtCMStrikePrice.Size = New System.Drawing.Size(83, 20)
        Me.txtCMStrikePrice.TabIndex = 59
        Me.txtCMStrikePrice.Visible = False
        '
        'txtCMInstrumentName
        '
        Me.txtCMInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtCMInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMInstrumentName.Location = New System.Drawing.Point(16, 336)
        Me.txtCMInstrumentName.Name = "txtCMInstrumentName"
        Me.txtCMInstrumentName.Size = New System.Drawing.Size(83, 20)
        Me.txtCMInstrumentName.TabIndex = 60
        Me.txtCMInstrumentName.Visible = False
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbolSeries.Controls.Add(Me.txtCMSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.txtCMSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblCMSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSymbol)
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(8, 88)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(368, 30)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.SkipForeColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 11
        '
        'txtCMSymbol
        '
        Me.txtCMSymbol.BackColor = System.Drawing.Color.White
        Me.txtCMSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtCMSymbol.Location = New System.Drawing.Point(64, 5)
        Me.txtCMSymbol.Name = "txtCMSymbol"
        Me.txtCMSymbol.Size = New System.Drawing.Size(125, 20)
        Me.txtCMSymbol.TabIndex = 0
        '
        'txtCMSeries
        '
        Me.txtCMSeries.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCMSeries.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCMSeries.BackColor = System.Drawing.Color.White
        Me.txtCMSeries.Choices = New String(-1) {}
        Me.txtCMSeries.ChoiceswithBlank = New String(-1) {}
        Me.txtCMSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCMSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMSeries.IS_ReadOnly = False
        Me.txtCMSeries.Items.AddRange(New Object() {"", ""})
        Me.txtCMSeries.Location = New System.Drawing.Point(240, 5)
        Me.txtCMSeries.Name = "txtCMSeries"
        Me.txtCMSeries.Size = New System.Drawing.Size(125, 21)
        Me.txtCMSeries.TabIndex = 1
        '
        'lblCMSeries
        '
        Me.lblCMSeries.AutoSize = True
        Me.lblCMSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMSeries.Location = New System.Drawing.Point(192, 7)
        Me.lblCMSeries.Name = "lblCMSeries"
        Me.lblCMSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblCMSeries.SkipBackColorOverride = False
        Me.lblCMSeries.SkipFontOverride = False
        Me.lblCMSeries.SkipForeColorOverride = False
        Me.lblCMSeries.TabIndex = 57
        Me.lblCMSeries.Text = "Series"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(0, 7)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 60
        Me.lblSymbol.Text = "Symbol"
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(448, 6)
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(125, 20)
        Me.txtUSBackOfficeId.TabIndex = 2
        '
        'btnClearContract
        '
        Me.btnClearContract.ChangeBackGroundImageAtRunTime = False
        Me.btnClearContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearContract.Location = New System.Drawing.Point(496, 92)
        Me.btnClearContract.Name = "btnClearContract"
        Me.btnClearContract.OverrideForeColor = False
        Me.btnClearContract.Size = New System.Drawing.Size(100, 24)
        Me.btnClearContract.TabIndex = 9
        Me.btnClearContract.Text = "Clear Contract"
        '
        'lblCMMarket
        '
        Me.lblCMMarket.AutoSize = True
        Me.lblCMMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMMarket.Location = New System.Drawing.Point(200, 32)
        Me.lblCMMarket.Name = "lblCMMarket"
        Me.lblCMMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblCMMarket.SkipBackColorOverride = False
        Me.lblCMMarket.SkipFontOverride = False
        Me.lblCMMarket.SkipForeColorOverride = False
        Me.lblCMMarket.TabIndex = 64
        Me.lblCMMarket.Text = "Market"
        '
        'cboCMMarketId
        '
        Me.cboCMMarketId.BackColor = System.Drawing.Color.White
        Me.cboCMMarketId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMMarketId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCMMarketId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCMMarketId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCMMarketId.IS_ReadOnly = False
        Me.cboCMMarketId.Location = New System.Drawing.Point(248, 32)
        Me.cboCMMarketId.Name = "cboCMMarketId"
        Me.cboCMMarketId.Size = New System.Drawing.Size(125, 21)
        Me.cboCMMarketId.TabIndex = 6
        '
        'dtpCMValidTill
        '
        Me.dtpCMValidTill.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCMValidTill.Location = New System.Drawing.Point(512, 136)
        Me.dtpCMValidTill.Name = "dtpCMValidTill"
        Me.dtpCMValidTill.Size = New System.Drawing.Size(125, 20)
        Me.dtpCMValidTill.TabIndex = 139
        Me.dtpCMValidTill.Visible = False
        '
        'lbxCMOrderType
        '
        Me.lbxCMOrderType.Location = New System.Drawing.Point(520, 184)
        Me.lbxCMOrderType.Name = "lbxCMOrderType"
        Me.lbxCMOrderType.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbxCMOrderType.Size = New System.Drawing.Size(107, 17)
        Me.lbxCMOrderType.TabIndex = 142
        Me.lbxCMOrderType.Visible = False
        '
        'txtCMPFID
        '
        Me.txtCMPFID.BackColor = System.Drawing.Color.White
        Me.txtCMPFID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMPFID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMPFID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMPFID.Location = New System.Drawing.Point(512, 160)
        Me.txtCMPFID.Name = "txtCMPFID"
        Me.txtCMPFID.Size = New System.Drawing.Size(125, 20)
        Me.txtCMPFID.TabIndex = 141
        Me.txtCMPFID.Visible = False
        '
        'cboUserProfilelevel
        '
        Me.cboUserProfilelevel.BackColor = System.Drawing.Color.White
        Me.cboUserProfilelevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserProfilelevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUserProfilelevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserProfilelevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserProfilelevel.IS_ReadOnly = False
        Me.cboUserProfilelevel.Location = New System.Drawing.Point(72, 6)
        Me.cboUserProfilelevel.Name = "cboUserProfilelevel"
        Me.cboUserProfilelevel.Size = New System.Drawing.Size(125, 21)
        Me.cboUserProfilelevel.TabIndex = 0
        '
        'txtUSProfileId
        '
        Me.txtUSProfileId.BackColor = System.Drawing.Color.White
        Me.txtUSProfileId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSProfileId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSProfileId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUSProfileId.Location = New System.Drawing.Point(72, 6)
        Me.txtUSProfileId.Name = "txtUSProfileId"
        Me.txtUSProfileId.Size = New System.Drawing.Size(125, 20)
        Me.txtUSProfileId.TabIndex = 1
        '
        'lblPFName
        '
        Me.lblPFName.AutoSize = True
        Me.lblPFName.BackColor = System.Drawing.SystemColors.Window
        Me.lblPFName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPFName.Location = New System.Drawing.Point(0, 8)
        Me.lblPFName.Name = "lblPFName"
        Me.lblPFName.Size = New System.Drawing.Size(67, 13)
        Me.lblPFName.SkipBackColorOverride = False
        Me.lblPFName.SkipFontOverride = False
        Me.lblPFName.SkipForeColorOverride = False
        Me.lblPFName.TabIndex = 0
        Me.lblPFName.Text = "Profile Name"
        '
        'btnProfileSearch
        '
        Me.btnProfileSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnProfileSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProfileSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnProfileSearch.Location = New System.Drawing.Point(200, 6)
        Me.btnProfileSearch.Name = "btnProfileSearch"
        Me.btnProfileSearch.OverrideForeColor = False
        Me.btnProfileSearch.Size = New System.Drawing.Size(17, 20)
        Me.btnProfileSearch.TabIndex = 2
        Me.btnProfileSearch.Text = "+"
        '
        'pnlProfile
        '
        Me.pnlProfile.BackColor = System.Drawing.SystemColors.Window
        Me.pnlProfile.Controls.Add(Me.lblPFName)
        Me.pnlProfile.Controls.Add(Me.txtUSProfileId)
        Me.pnlProfile.Controls.Add(Me.btnProfileSearch)
        Me.pnlProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlProfile.Location = New System.Drawing.Point(608, 1)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(224, 32)
        Me.pnlProfile.SkipBackColorOverride = False
        Me.pnlProfile.SkipForeColorOverride = False
        Me.pnlProfile.TabIndex = 4
        '
        'txtCMFIELD1
        '
        Me.txtCMFIELD1.BackColor = System.Drawing.Color.White
        Me.txtCMFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCMFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCMFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCMFIELD1.Location = New System.Drawing.Point(376, 160)
        Me.txtCMFIELD1.MaxLength = 10
        Me.txtCMFIELD1.Name = "txtCMFIELD1"
        Me.txtCMFIELD1.Size = New System.Drawing.Size(125, 20)
        Me.txtCMFIELD1.TabIndex = 20
        '
        'lblCMField1
        '
        Me.lblCMField1.AutoSize = True
        Me.lblCMField1.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMField1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMField1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMField1.Location = New System.Drawing.Point(272, 160)
        Me.lblCMField1.Name = "lblCMField1"
        Me.lblCMField1.Size = New System.Drawing.Size(88, 13)
        Me.lblCMField1.SkipBackColorOverride = False
        Me.lblCMField1.SkipFontOverride = False
        Me.lblCMField1.SkipForeColorOverride = False
        Me.lblCMField1.TabIndex = 146
        Me.lblCMField1.Text = "Cash Carry Value"
        '
        'lblCMField3
        '
        Me.lblCMField3.AutoSize = True
        Me.lblCMField3.BackColor = System.Drawing.SystemColors.Window
        Me.lblCMField3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCMField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCMField3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCMField3.Location = New System.Drawing.Point(8, 160)
        Me.lblCMField3.Name = "lblCMField3"
        Me.lblCMField3.Size = New System.Drawing.Size(93, 13)
        Me.lblCMField3.SkipBackColorOverride = False
        Me.lblCMField3.SkipFontOverride = False
        Me.lblCMField3.SkipForeColorOverride = False
        Me.lblCMField3.TabIndex = 145
        Me.lblCMField3.Text = "Cash Carry Margin"
        '
        'cboCMFIELD3
        '
        Me.cboCMFIELD3.BackColor = System.Drawing.Color.White
        Me.cboCMFIELD3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCMFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCMFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCMFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCMFIELD3.IS_ReadOnly = False
        Me.cboCMFIELD3.Location = New System.Drawing.Point(120, 160)
        Me.cboCMFIELD3.Name = "cboCMFIELD3"
        Me.cboCMFIELD3.Size = New System.Drawing.Size(125, 21)
        Me.cboCMFIELD3.TabIndex = 19
        '
        'lblUserProfileLevel
        '
        Me.lblUserProfileLevel.AutoSize = True
        Me.lblUserProfileLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblUserProfileLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserProfileLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserProfileLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUserProfileLevel.Location = New System.Drawing.Point(8, 8)
        Me.lblUserProfileLevel.Name = "lblUserProfileLevel"
        Me.lblUserProfileLevel.Size = New System.Drawing.Size(33, 13)
        Me.lblUserProfileLevel.SkipBackColorOverride = False
        Me.lblUserProfileLevel.SkipFontOverride = False
        Me.lblUserProfileLevel.SkipForeColorOverride = False
        Me.lblUserProfileLevel.TabIndex = 147
        Me.lblUserProfileLevel.Text = "Level"
        '
        'ContractMargin
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.lblUserProfileLevel)
        Me.Controls.Add(Me.txtCMFIELD1)
        Me.Controls.Add(Me.lblCMField1)
        Me.Controls.Add(Me.lblCMField3)
        Me.Controls.Add(Me.cboCMFIELD3)
        Me.Controls.Add(Me.pnlProfile)
        Me.Controls.Add(Me.cboUserProfilelevel)
        Me.Controls.Add(Me.lbxCMOrderType)
        Me.Controls.Add(Me.txtCMPFID)
        Me.Controls.Add(Me.dtpCMValidTill)
        Me.Controls.Add(Me.cboCMMarketId)
        Me.Controls.Add(Me.lblCMMarket)
        Me.Controls.Add(Me.btnClearContract)
        Me.Controls.Add(Me.txtUSBackOfficeId)
        Me.Controls.Add(Me.pnlSymbolSeries)
        Me.Controls.Add(Me.txtCMInstrumentName)
        Me.Controls.Add(Me.txtCMStrikePrice)
        Me.Controls.Add(Me.txtCMOptionType)
        Me.Controls.Add(Me.txtCMExpiryDate)
        Me.Controls.Add(Me.lblCMLoginId)
        Me.Controls.Add(Me.txtUSLOGINID)
        Me.Controls.Add(Me.btnSelectSecurity)
        Me.Controls.Add(Me.btnSelectContract)
        Me.Controls.Add(Me.btnFindUserId)
        Me.Controls.Add(Me.txtCMGroup)
        Me.Controls.Add(Me.txtCMSGId)
        Me.Controls.Add(Me.txtCMCNID)
        Me.Controls.Add(Me.txtCMUSID)
        Me.Controls.Add(Me.txtCMFIELD4)
        Me.Controls.Add(Me.txtCMLienValue)
        Me.Controls.Add(Me.txtCMFIELD2)
        Me.Controls.Add(Me.txtCMValue)
        Me.Controls.Add(Me.txtCMSpecialValue)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblCMEXID)
        Me.Controls.Add(Me.lblCMUSID)
        Me.Controls.Add(Me.lblCmValue)
        Me.Controls.Add(Me.lblSpecialValue)
        Me.Controls.Add(Me.lblCMLienValue)
        Me.Controls.Add(Me.lblCMLienMarginType)
        Me.Controls.Add(Me.lblCMMarginType)
        Me.Controls.Add(Me.lblCMSegmentId)
        Me.Controls.Add(Me.cboCMLienMarginType)
        Me.Controls.Add(Me.cboCMSpecialMarginType)
        Me.Controls.Add(Me.cboCMMarginType)
        Me.Controls.Add(Me.cboCMSegmentId)
        Me.Controls.Add(Me.cboCMEXID)
        Me.Controls.Add(Me.lblCMSpecialMarginType)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "ContractMargin"
        Me.Size = New System.Drawing.Size(864, 440)
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlSymbolSeries.PerformLayout()
        Me.pnlProfile.ResumeLayout(False)
        Me.pnlProfile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
