Namespace OrderEntry
Partial Class BuySellFuturesControl
    Inherits BuySellControlBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblProtPerc = New GUI.cmpLabel(Me.components)
        Me.lblBookType = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblOptType = New GUI.cmpLabel(Me.components)
        Me.lblStrikePrc = New GUI.cmpLabel(Me.components)
        Me.lblExpDate = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.lblInstName = New GUI.cmpLabel(Me.components)
        Me.cboProClient = New GUI.cmpCombobox(Me.components)
        Me.txtGTD = New GUI.cmpTextbox(Me.components)
        Me.cboProductType = New GUI.cmpCombobox(Me.components)
        Me.txtTriggerPrice = New GUI.cmpTextbox(Me.components)
        Me.txtDisclosedVolume = New GUI.cmpTextbox(Me.components)
        Me.txtVolume = New GUI.cmpTextbox(Me.components)
        Me.txtQtyMCX = New GUI.cmpTextbox(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.txtProcPerc = New GUI.cmpTextbox(Me.components)
        Me.btnSaveModifiedOrder = New GUI.cmpButton(Me.components)
        Me.btnSaveOrder = New GUI.cmpButton(Me.components)
        Me.txtUserRemarks = New GUI.cmpTextbox(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector
        Me.cboCPCode = New GUI.cmpCombobox(Me.components)
        Me.dtpGoodTillDate = New System.Windows.Forms.DateTimePicker
        Me.cboRetensionStatus = New GUI.cmpCombobox(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.cboDMABrokers = New GUI.cmpCombobox(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.lblQtyMCX = New GUI.cmpLabel(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.lblDMABrokers = New GUI.cmpLabel(Me.components)
        Me.lblDisclosedVolume = New GUI.cmpLabel(Me.components)
        Me.lblTriggerPrice = New GUI.cmpLabel(Me.components)
        Me.lblProdType = New GUI.cmpLabel(Me.components)
        Me.lblOrderRetention = New GUI.cmpLabel(Me.components)
        Me.lblProCli = New GUI.cmpLabel(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblParticipantCode = New GUI.cmpLabel(Me.components)
        Me.lblUserRemarks = New GUI.cmpLabel(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.BkgrdWrk_PopulateSym = New System.ComponentModel.BackgroundWorker
        Me.lblGTDDate = New GUI.cmpLabel(Me.components)
        Me.pnlBkofficeId = New GUI.cmpPanel(Me.components)
        Me.btnBrokerage = New GUI.cmpButton(Me.components)
        Me.pnlBkofficeId.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProtPerc
        '
        Me.lblProtPerc.AutoSize = True
        Me.lblProtPerc.BackColor = System.Drawing.SystemColors.Control
        Me.lblProtPerc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProtPerc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProtPerc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProtPerc.Location = New System.Drawing.Point(904, 4)
        Me.lblProtPerc.Name = "lblProtPerc"
        Me.lblProtPerc.Size = New System.Drawing.Size(34, 13)
        Me.lblProtPerc.SkipBackColorOverride = False
        Me.lblProtPerc.SkipFontOverride = False
        Me.lblProtPerc.SkipForeColorOverride = False
        Me.lblProtPerc.TabIndex = 14
        Me.lblProtPerc.Text = "Prot%"
        '
        'lblBookType
        '
        Me.lblBookType.AutoSize = True
        Me.lblBookType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBookType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBookType.Location = New System.Drawing.Point(164, 3)
        Me.lblBookType.Name = "lblBookType"
        Me.lblBookType.Size = New System.Drawing.Size(57, 13)
        Me.lblBookType.SkipBackColorOverride = False
        Me.lblBookType.SkipFontOverride = True
        Me.lblBookType.SkipForeColorOverride = False
        Me.lblBookType.TabIndex = 4
        Me.lblBookType.Text = "OrderType"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(4, 3)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = True
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        '
        'lblOptType
        '
        Me.lblOptType.AutoSize = True
        Me.lblOptType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOptType.Location = New System.Drawing.Point(659, 4)
        Me.lblOptType.Name = "lblOptType"
        Me.lblOptType.Size = New System.Drawing.Size(48, 13)
        Me.lblOptType.SkipBackColorOverride = False
        Me.lblOptType.SkipFontOverride = True
        Me.lblOptType.SkipForeColorOverride = False
        Me.lblOptType.TabIndex = 54
        Me.lblOptType.Text = "OptType"
        '
        'lblStrikePrc
        '
        Me.lblStrikePrc.AutoSize = True
        Me.lblStrikePrc.BackColor = System.Drawing.SystemColors.Control
        Me.lblStrikePrc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStrikePrc.Location = New System.Drawing.Point(588, 4)
        Me.lblStrikePrc.Name = "lblStrikePrc"
        Me.lblStrikePrc.Size = New System.Drawing.Size(61, 13)
        Me.lblStrikePrc.SkipBackColorOverride = False
        Me.lblStrikePrc.SkipFontOverride = True
        Me.lblStrikePrc.SkipForeColorOverride = False
        Me.lblStrikePrc.TabIndex = 53
        Me.lblStrikePrc.Text = "Strike Price"
        '
        'lblExpDate
        '
        Me.lblExpDate.AutoSize = True
        Me.lblExpDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExpDate.Location = New System.Drawing.Point(509, 4)
        Me.lblExpDate.Name = "lblExpDate"
        Me.lblExpDate.Size = New System.Drawing.Size(61, 13)
        Me.lblExpDate.SkipBackColorOverride = False
        Me.lblExpDate.SkipFontOverride = True
        Me.lblExpDate.SkipForeColorOverride = False
        Me.lblExpDate.TabIndex = 52
        Me.lblExpDate.Text = "Expiry Date"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(370, 4)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = True
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 51
        Me.lblSymbol.Text = "Symbol"
        '
        'lblInstName
        '
        Me.lblInstName.AutoSize = True
        Me.lblInstName.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInstName.Location = New System.Drawing.Point(240, 3)
        Me.lblInstName.Name = "lblInstName"
        Me.lblInstName.Size = New System.Drawing.Size(55, 13)
        Me.lblInstName.SkipBackColorOverride = False
        Me.lblInstName.SkipFontOverride = True
        Me.lblInstName.SkipForeColorOverride = False
        Me.lblInstName.TabIndex = 6
        Me.lblInstName.Text = "Inst Name"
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
        Me.cboProClient.Location = New System.Drawing.Point(398, 59)
        Me.cboProClient.Name = "cboProClient"
        Me.cboProClient.Size = New System.Drawing.Size(73, 21)
        Me.cboProClient.TabIndex = 30
        '
        'txtGTD
        '
        Me.txtGTD.BackColor = System.Drawing.Color.White
        Me.txtGTD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGTD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGTD.Location = New System.Drawing.Point(301, 59)
        Me.txtGTD.MaxLength = 2
        Me.txtGTD.Name = "txtGTD"
        Me.txtGTD.Size = New System.Drawing.Size(97, 20)
        Me.txtGTD.TabIndex = 28
        '
        'cboProductType
        '
        Me.cboProductType.BackColor = System.Drawing.Color.White
        Me.cboProductType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProductType.FormattingEnabled = True
        Me.cboProductType.IS_ReadOnly = False
        Me.cboProductType.Location = New System.Drawing.Point(126, 59)
        Me.cboProductType.Name = "cboProductType"
        Me.cboProductType.Size = New System.Drawing.Size(106, 21)
        Me.cboProductType.TabIndex = 23
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTriggerPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTriggerPrice.Location = New System.Drawing.Point(59, 59)
        Me.txtTriggerPrice.MaxLength = 10
        Me.txtTriggerPrice.Name = "txtTriggerPrice"
        Me.txtTriggerPrice.Size = New System.Drawing.Size(67, 20)
        Me.txtTriggerPrice.TabIndex = 21
        '
        'txtDisclosedVolume
        '
        Me.txtDisclosedVolume.BackColor = System.Drawing.Color.White
        Me.txtDisclosedVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisclosedVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDisclosedVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDisclosedVolume.Location = New System.Drawing.Point(3, 59)
        Me.txtDisclosedVolume.MaxLength = 9
        Me.txtDisclosedVolume.Name = "txtDisclosedVolume"
        Me.txtDisclosedVolume.Size = New System.Drawing.Size(56, 20)
        Me.txtDisclosedVolume.TabIndex = 19
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtVolume.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVolume.Location = New System.Drawing.Point(708, 19)
        Me.txtVolume.MaxLength = 9
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(53, 20)
        Me.txtVolume.TabIndex = 9
        '
        'txtQtyMCX
        '
        Me.txtQtyMCX.BackColor = System.Drawing.Color.White
        Me.txtQtyMCX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQtyMCX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQtyMCX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQtyMCX.Location = New System.Drawing.Point(760, 19)
        Me.txtQtyMCX.MaxLength = 9
        Me.txtQtyMCX.Name = "txtQtyMCX"
        Me.txtQtyMCX.Size = New System.Drawing.Size(62, 20)
        Me.txtQtyMCX.TabIndex = 11
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrice.Location = New System.Drawing.Point(821, 19)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(67, 20)
        Me.txtPrice.TabIndex = 13
        '
        'txtProcPerc
        '
        Me.txtProcPerc.BackColor = System.Drawing.Color.White
        Me.txtProcPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProcPerc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtProcPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProcPerc.Location = New System.Drawing.Point(888, 19)
        Me.txtProcPerc.MaxLength = 6
        Me.txtProcPerc.Name = "txtProcPerc"
        Me.txtProcPerc.Size = New System.Drawing.Size(48, 20)
        Me.txtProcPerc.TabIndex = 15
        '
        'btnSaveModifiedOrder
        '
        Me.btnSaveModifiedOrder.CausesValidation = False
        Me.btnSaveModifiedOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveModifiedOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveModifiedOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveModifiedOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveModifiedOrder.Location = New System.Drawing.Point(872, 54)
        Me.btnSaveModifiedOrder.Name = "btnSaveModifiedOrder"
        Me.btnSaveModifiedOrder.OverrideForeColor = False
        Me.btnSaveModifiedOrder.Size = New System.Drawing.Size(67, 29)
        Me.btnSaveModifiedOrder.TabIndex = 38
        Me.btnSaveModifiedOrder.Text = "Modify"
        Me.btnSaveModifiedOrder.UseVisualStyleBackColor = False
        Me.btnSaveModifiedOrder.Visible = False
        '
        'btnSaveOrder
        '
        Me.btnSaveOrder.CausesValidation = False
        Me.btnSaveOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveOrder.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveOrder.Location = New System.Drawing.Point(872, 54)
        Me.btnSaveOrder.Name = "btnSaveOrder"
        Me.btnSaveOrder.OverrideForeColor = False
        Me.btnSaveOrder.Size = New System.Drawing.Size(64, 29)
        Me.btnSaveOrder.TabIndex = 37
        '
        'txtUserRemarks
        '
        Me.txtUserRemarks.BackColor = System.Drawing.Color.White
        Me.txtUserRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserRemarks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserRemarks.Location = New System.Drawing.Point(774, 59)
        Me.txtUserRemarks.MaxLength = 50
        Me.txtUserRemarks.Name = "txtUserRemarks"
        Me.txtUserRemarks.Size = New System.Drawing.Size(88, 20)
        Me.txtUserRemarks.TabIndex = 36
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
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
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.IsBlankExpiryAllow = False
        Me.ctlContractSelector.Location = New System.Drawing.Point(237, 19)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.MCFMNF = ""
        Me.ctlContractSelector.Name = "ctlContractSelector"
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
        Me.ctlContractSelector.Size = New System.Drawing.Size(470, 36)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 7
        '
        'cboCPCode
        '
        Me.cboCPCode.BackColor = System.Drawing.Color.White
        Me.cboCPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCPCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCPCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCPCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCPCode.IS_ReadOnly = True
        Me.cboCPCode.Location = New System.Drawing.Point(654, 59)
        Me.cboCPCode.Name = "cboCPCode"
        Me.cboCPCode.Size = New System.Drawing.Size(119, 21)
        Me.cboCPCode.TabIndex = 34
        '
        'dtpGoodTillDate
        '
        Me.dtpGoodTillDate.CustomFormat = "yyyy-MMM-dd"
        Me.dtpGoodTillDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpGoodTillDate.Location = New System.Drawing.Point(301, 59)
        Me.dtpGoodTillDate.Name = "dtpGoodTillDate"
        Me.dtpGoodTillDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpGoodTillDate.TabIndex = 27
        Me.dtpGoodTillDate.Visible = False
        '
        'cboRetensionStatus
        '
        Me.cboRetensionStatus.BackColor = System.Drawing.Color.White
        Me.cboRetensionStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRetensionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRetensionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRetensionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRetensionStatus.IS_ReadOnly = False
        Me.cboRetensionStatus.Location = New System.Drawing.Point(232, 59)
        Me.cboRetensionStatus.Name = "cboRetensionStatus"
        Me.cboRetensionStatus.Size = New System.Drawing.Size(69, 21)
        Me.cboRetensionStatus.TabIndex = 25
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ctlBackOfficeId.CheckInstrumentFlag = False
        Me.ctlBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(0, 0)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(182, 21)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 0
        Me.ctlBackOfficeId.UserId = CType(0, Long)
        '
        'cboDMABrokers
        '
        Me.cboDMABrokers.BackColor = System.Drawing.Color.White
        Me.cboDMABrokers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDMABrokers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDMABrokers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDMABrokers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDMABrokers.IS_ReadOnly = False
        Me.cboDMABrokers.Location = New System.Drawing.Point(937, 19)
        Me.cboDMABrokers.Name = "cboDMABrokers"
        Me.cboDMABrokers.Size = New System.Drawing.Size(45, 21)
        Me.cboDMABrokers.TabIndex = 17
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.IS_ReadOnly = False
        Me.cboBookType.Location = New System.Drawing.Point(163, 19)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(74, 21)
        Me.cboBookType.TabIndex = 5
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(3, 19)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(69, 21)
        Me.cboExchange.TabIndex = 1
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblQuantity.Location = New System.Drawing.Point(712, 4)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(23, 13)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 8
        Me.lblQuantity.Text = "Qty"
        '
        'lblQtyMCX
        '
        Me.lblQtyMCX.AutoSize = True
        Me.lblQtyMCX.BackColor = System.Drawing.SystemColors.Control
        Me.lblQtyMCX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQtyMCX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQtyMCX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblQtyMCX.Location = New System.Drawing.Point(756, 4)
        Me.lblQtyMCX.Name = "lblQtyMCX"
        Me.lblQtyMCX.Size = New System.Drawing.Size(24, 13)
        Me.lblQtyMCX.SkipBackColorOverride = False
        Me.lblQtyMCX.SkipFontOverride = False
        Me.lblQtyMCX.SkipForeColorOverride = False
        Me.lblQtyMCX.TabIndex = 10
        Me.lblQtyMCX.Text = "Wt."
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPrice.Location = New System.Drawing.Point(820, 4)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(23, 13)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 12
        Me.lblPrice.Text = "Prc"
        '
        'lblDMABrokers
        '
        Me.lblDMABrokers.AutoSize = True
        Me.lblDMABrokers.BackColor = System.Drawing.SystemColors.Control
        Me.lblDMABrokers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDMABrokers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDMABrokers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDMABrokers.Location = New System.Drawing.Point(938, 3)
        Me.lblDMABrokers.Name = "lblDMABrokers"
        Me.lblDMABrokers.Size = New System.Drawing.Size(38, 13)
        Me.lblDMABrokers.SkipBackColorOverride = False
        Me.lblDMABrokers.SkipFontOverride = False
        Me.lblDMABrokers.SkipForeColorOverride = False
        Me.lblDMABrokers.TabIndex = 16
        Me.lblDMABrokers.Text = "Broker"
        '
        'lblDisclosedVolume
        '
        Me.lblDisclosedVolume.AutoSize = True
        Me.lblDisclosedVolume.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisclosedVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDisclosedVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDisclosedVolume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDisclosedVolume.Location = New System.Drawing.Point(4, 43)
        Me.lblDisclosedVolume.Name = "lblDisclosedVolume"
        Me.lblDisclosedVolume.Size = New System.Drawing.Size(34, 13)
        Me.lblDisclosedVolume.SkipBackColorOverride = False
        Me.lblDisclosedVolume.SkipFontOverride = False
        Me.lblDisclosedVolume.SkipForeColorOverride = False
        Me.lblDisclosedVolume.TabIndex = 18
        Me.lblDisclosedVolume.Text = "D.Qty"
        '
        'lblTriggerPrice
        '
        Me.lblTriggerPrice.AutoSize = True
        Me.lblTriggerPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblTriggerPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTriggerPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTriggerPrice.Location = New System.Drawing.Point(65, 43)
        Me.lblTriggerPrice.Name = "lblTriggerPrice"
        Me.lblTriggerPrice.Size = New System.Drawing.Size(53, 13)
        Me.lblTriggerPrice.SkipBackColorOverride = False
        Me.lblTriggerPrice.SkipFontOverride = False
        Me.lblTriggerPrice.SkipForeColorOverride = False
        Me.lblTriggerPrice.TabIndex = 20
        Me.lblTriggerPrice.Text = "Trg. Price"
        '
        'lblProdType
        '
        Me.lblProdType.AutoSize = True
        Me.lblProdType.BackColor = System.Drawing.SystemColors.Control
        Me.lblProdType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProdType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProdType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProdType.Location = New System.Drawing.Point(145, 43)
        Me.lblProdType.Name = "lblProdType"
        Me.lblProdType.Size = New System.Drawing.Size(68, 13)
        Me.lblProdType.SkipBackColorOverride = False
        Me.lblProdType.SkipFontOverride = False
        Me.lblProdType.SkipForeColorOverride = False
        Me.lblProdType.TabIndex = 22
        Me.lblProdType.Text = "ProductType"
        '
        'lblOrderRetention
        '
        Me.lblOrderRetention.AutoSize = True
        Me.lblOrderRetention.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderRetention.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderRetention.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderRetention.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrderRetention.Location = New System.Drawing.Point(240, 43)
        Me.lblOrderRetention.Name = "lblOrderRetention"
        Me.lblOrderRetention.Size = New System.Drawing.Size(40, 13)
        Me.lblOrderRetention.SkipBackColorOverride = False
        Me.lblOrderRetention.SkipFontOverride = False
        Me.lblOrderRetention.SkipForeColorOverride = False
        Me.lblOrderRetention.TabIndex = 24
        Me.lblOrderRetention.Text = "Validity"
        '
        'lblProCli
        '
        Me.lblProCli.AutoSize = True
        Me.lblProCli.BackColor = System.Drawing.SystemColors.Control
        Me.lblProCli.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProCli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProCli.Location = New System.Drawing.Point(412, 43)
        Me.lblProCli.Name = "lblProCli"
        Me.lblProCli.Size = New System.Drawing.Size(39, 13)
        Me.lblProCli.SkipBackColorOverride = False
        Me.lblProCli.SkipFontOverride = False
        Me.lblProCli.SkipForeColorOverride = False
        Me.lblProCli.TabIndex = 29
        Me.lblProCli.Text = "Pro/Cli"
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBackOfficeId.Location = New System.Drawing.Point(541, 43)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(33, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 31
        Me.lblBackOfficeId.Text = "Client"
        '
        'lblParticipantCode
        '
        Me.lblParticipantCode.AutoSize = True
        Me.lblParticipantCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblParticipantCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblParticipantCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParticipantCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblParticipantCode.Location = New System.Drawing.Point(674, 43)
        Me.lblParticipantCode.Name = "lblParticipantCode"
        Me.lblParticipantCode.Size = New System.Drawing.Size(82, 13)
        Me.lblParticipantCode.SkipBackColorOverride = False
        Me.lblParticipantCode.SkipFontOverride = False
        Me.lblParticipantCode.SkipForeColorOverride = False
        Me.lblParticipantCode.TabIndex = 33
        Me.lblParticipantCode.Text = "ParticipantCode"
        '
        'lblUserRemarks
        '
        Me.lblUserRemarks.AutoSize = True
        Me.lblUserRemarks.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserRemarks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUserRemarks.Location = New System.Drawing.Point(793, 43)
        Me.lblUserRemarks.Name = "lblUserRemarks"
        Me.lblUserRemarks.Size = New System.Drawing.Size(49, 13)
        Me.lblUserRemarks.SkipBackColorOverride = False
        Me.lblUserRemarks.SkipFontOverride = False
        Me.lblUserRemarks.SkipForeColorOverride = False
        Me.lblUserRemarks.TabIndex = 35
        Me.lblUserRemarks.Text = "Remarks"
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarket.Location = New System.Drawing.Point(84, 3)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 2
        Me.lblMarket.Text = "Market"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(72, 19)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(91, 21)
        Me.cboMarket.TabIndex = 3
        '
        'lblGTDDate
        '
        Me.lblGTDDate.AutoSize = True
        Me.lblGTDDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGTDDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGTDDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGTDDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGTDDate.Location = New System.Drawing.Point(321, 43)
        Me.lblGTDDate.Name = "lblGTDDate"
        Me.lblGTDDate.Size = New System.Drawing.Size(56, 13)
        Me.lblGTDDate.SkipBackColorOverride = False
        Me.lblGTDDate.SkipFontOverride = False
        Me.lblGTDDate.SkipForeColorOverride = False
        Me.lblGTDDate.TabIndex = 26
        Me.lblGTDDate.Text = "GTD Date"
        '
        'pnlBkofficeId
        '
        Me.pnlBkofficeId.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBkofficeId.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlBkofficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBkofficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBkofficeId.Location = New System.Drawing.Point(471, 59)
        Me.pnlBkofficeId.Name = "pnlBkofficeId"
        Me.pnlBkofficeId.Size = New System.Drawing.Size(182, 21)
        Me.pnlBkofficeId.SkipBackColorOverride = False
        Me.pnlBkofficeId.SkipForeColorOverride = False
        Me.pnlBkofficeId.TabIndex = 32
        '
        'btnBrokerage
        '
        Me.btnBrokerage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrokerage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrokerage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBrokerage.Location = New System.Drawing.Point(944, 54)
        Me.btnBrokerage.Name = "btnBrokerage"
        Me.btnBrokerage.OverrideForeColor = False
        Me.btnBrokerage.Size = New System.Drawing.Size(64, 29)
        Me.btnBrokerage.TabIndex = 55
        Me.btnBrokerage.Text = "Brokerage"
        Me.btnBrokerage.Visible = False
        Me.btnBrokerage.UseVisualStyleBackColor = False
        '
        'BuySellFuturesControl
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.btnBrokerage)
        Me.Controls.Add(Me.pnlBkofficeId)
        Me.Controls.Add(Me.lblGTDDate)
        Me.Controls.Add(Me.cboMarket)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.lblUserRemarks)
        Me.Controls.Add(Me.lblParticipantCode)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.lblProCli)
        Me.Controls.Add(Me.lblOrderRetention)
        Me.Controls.Add(Me.lblProdType)
        Me.Controls.Add(Me.lblTriggerPrice)
        Me.Controls.Add(Me.lblDisclosedVolume)
        Me.Controls.Add(Me.lblDMABrokers)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.lblQtyMCX)
        Me.Controls.Add(Me.lblQuantity)
        Me.Controls.Add(Me.lblProtPerc)
        Me.Controls.Add(Me.lblBookType)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblOptType)
        Me.Controls.Add(Me.lblStrikePrc)
        Me.Controls.Add(Me.lblExpDate)
        Me.Controls.Add(Me.lblSymbol)
        Me.Controls.Add(Me.lblInstName)
        Me.Controls.Add(Me.cboProClient)
        Me.Controls.Add(Me.txtGTD)
        Me.Controls.Add(Me.cboProductType)
        Me.Controls.Add(Me.txtTriggerPrice)
        Me.Controls.Add(Me.txtDisclosedVolume)
        Me.Controls.Add(Me.txtVolume)
        Me.Controls.Add(Me.txtQtyMCX)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.txtProcPerc)
        Me.Controls.Add(Me.btnSaveModifiedOrder)
        Me.Controls.Add(Me.btnSaveOrder)
        Me.Controls.Add(Me.txtUserRemarks)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.cboCPCode)
        Me.Controls.Add(Me.dtpGoodTillDate)
        Me.Controls.Add(Me.cboRetensionStatus)
        Me.Controls.Add(Me.cboDMABrokers)
        Me.Controls.Add(Me.cboBookType)
        Me.Controls.Add(Me.cboExchange)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "BuySellFuturesControl"
        Me.Size = New System.Drawing.Size(1027, 85)
        Me.SkipOverride = True
        Me.pnlBkofficeId.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
