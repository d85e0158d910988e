Partial Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblStrategyName = New GUI.cmpLabel(Me.components)
        Me.txtStrategyName = New GUI.cmpTextbox(Me.components)
        Me.lblUser = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.pnlStaticControls = New GUI.cmpPanel(Me.components)
        Me.pnlExMktLogin = New GUI.cmpPanel(Me.components)
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.pnlName = New GUI.cmpPanel(Me.components)
        Me.chkRetainClient = New GUI.cmpCheckbox(Me.components)
        Me.pnlScripSelector = New GUI.cmpPanel(Me.components)
        Me.pnQuotelDetails = New GUI.cmpPanel(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.ctlUserControl = New LoginBackOfficeIdControl.BackOffice()
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtBuyPrice = New GUI.cmpTextbox(Me.components)
        Me.txtSellPriceDiff = New GUI.cmpTextbox(Me.components)
        Me.txtSellPrice = New GUI.cmpTextbox(Me.components)
        Me.lblSellPrice = New GUI.cmpLabel(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.lblBuyLimitPrice = New GUI.cmpLabel(Me.components)
        Me.lblSellPriceDifference = New GUI.cmpLabel(Me.components)
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.pnlScripSearch = New GUI.cmpPanel(Me.components)
        Me.pnlContractSearch = New GUI.cmpPanel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector()
        Me.pnlSecuritySearch = New GUI.cmpPanel(Me.components)
        Me.ctlSymbol = New GUI.AutoCompleteTextBox
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlScheme = New GUI.cmpPanel(Me.components)
        Me.chkAutoUpgradeQuote = New GUI.cmpCheckbox(Me.components)
        Me.txtDuration = New GUI.cmpTextbox(Me.components)
        Me.lblDuration = New GUI.cmpLabel(Me.components)
        Me.txtRounds = New GUI.cmpTextbox(Me.components)
        Me.lblNoOfRounds = New GUI.cmpLabel(Me.components)
        Me.cboFrequency = New GUI.cmpCombobox(Me.components)
        Me.lblFrequency = New GUI.cmpLabel(Me.components)
        Me.btnStart = New GUI.cmpButton(Me.components)
        Me.btnPause = New GUI.cmpButton(Me.components)
        Me.btnStop = New GUI.cmpButton(Me.components)
        Me.bntCancel = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.pnlSummary = New GUI.cmpPanel(Me.components)
        Me.lblStartTime = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnOrderDetails = New GUI.cmpButton(Me.components)
        Me.btnTrade = New GUI.cmpButton(Me.components)
        Me.lblSellPendingLots = New System.Windows.Forms.Label
        Me.lblBuyPendingLots = New System.Windows.Forms.Label
        Me.lblSellExecutedLots = New System.Windows.Forms.Label
        Me.lblBuyExecutedLots = New System.Windows.Forms.Label
        Me.lblSellPendingRounds = New System.Windows.Forms.Label
        Me.lblBuyPendingRounds = New System.Windows.Forms.Label
        Me.lblSellExecutedRounds = New System.Windows.Forms.Label
        Me.lblBuyExecutedRounds = New System.Windows.Forms.Label
        Me.lblQuantityPending = New System.Windows.Forms.Label
        Me.lblQuantityExecuted = New System.Windows.Forms.Label
        Me.lblPendingRounds = New System.Windows.Forms.Label
        Me.lblExecutedRounds = New System.Windows.Forms.Label
        Me.lblSell = New System.Windows.Forms.Label
        Me.lblBuy = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblCurrentSummary = New System.Windows.Forms.Label
        Me.pnlStaticControls.SuspendLayout()
        Me.pnlExMktLogin.SuspendLayout()
        Me.pnlName.SuspendLayout()
        Me.pnlScripSelector.SuspendLayout()
        Me.pnQuotelDetails.SuspendLayout()
        Me.pnlScripSearch.SuspendLayout()
        Me.pnlContractSearch.SuspendLayout()
        Me.pnlSecuritySearch.SuspendLayout()
        Me.pnlScheme.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 292)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(642, 22)
        '
        'lblStrategyName
        '
        Me.lblStrategyName.AutoSize = True
        Me.lblStrategyName.BackColor = System.Drawing.SystemColors.Control
        Me.lblStrategyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrategyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrategyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStrategyName.Location = New System.Drawing.Point(0, 2)
        Me.lblStrategyName.Name = "lblStrategyName"
        Me.lblStrategyName.Size = New System.Drawing.Size(34, 16)
        Me.lblStrategyName.SkipBackColorOverride = False
        Me.lblStrategyName.SkipFontOverride = False
        Me.lblStrategyName.SkipForeColorOverride = False
        Me.lblStrategyName.TabIndex = 0
        Me.lblStrategyName.Text = "Name"
        '
        'txtStrategyName
        '
        Me.txtStrategyName.BackColor = System.Drawing.Color.White
        Me.txtStrategyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStrategyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtStrategyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtStrategyName.Location = New System.Drawing.Point(40, 2)
        Me.txtStrategyName.Name = "txtStrategyName"
        Me.txtStrategyName.Size = New System.Drawing.Size(256, 20)
        Me.txtStrategyName.TabIndex = 0
        Me.txtStrategyName.Text = ""
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.BackColor = System.Drawing.SystemColors.Control
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUser.Location = New System.Drawing.Point(112, 2)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(41, 16)
        Me.lblUser.SkipBackColorOverride = False
        Me.lblUser.SkipFontOverride = False
        Me.lblUser.SkipForeColorOverride = False
        Me.lblUser.TabIndex = 2
        Me.lblUser.Text = "LoginId"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(64, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(64, 21)
        Me.cboExchange.TabIndex = 1
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(8, 2)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 16)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 1
        Me.lblExchange.Text = "Exchange"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.Location = New System.Drawing.Point(208, 0)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(96, 21)
        Me.cboMarket.TabIndex = 2
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(168, 2)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(39, 16)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 8
        Me.lblMarket.Text = "Market"
        '
        'pnlStaticControls
        '
        Me.pnlStaticControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlStaticControls.Controls.Add(Me.pnlExMktLogin)
        Me.pnlStaticControls.Controls.Add(Me.pnlName)
        Me.pnlStaticControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStaticControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlStaticControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlStaticControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlStaticControls.Name = "pnlStaticControls"
        Me.pnlStaticControls.Size = New System.Drawing.Size(642, 24)
        Me.pnlStaticControls.SkipBackColorOverride = False
        Me.pnlStaticControls.SkipForeColorOverride = False
        Me.pnlStaticControls.TabIndex = 10
        '
        'pnlExMktLogin
        '
        Me.pnlExMktLogin.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExMktLogin.Controls.Add(Me.cboExchange)
        Me.pnlExMktLogin.Controls.Add(Me.lblExchange)
        Me.pnlExMktLogin.Controls.Add(Me.cboMarket)
        Me.pnlExMktLogin.Controls.Add(Me.lblMarket)
        Me.pnlExMktLogin.Controls.Add(Me.lblConfirm)
        Me.pnlExMktLogin.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExMktLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExMktLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExMktLogin.Location = New System.Drawing.Point(304, 0)
        Me.pnlExMktLogin.Name = "pnlExMktLogin"
        Me.pnlExMktLogin.Size = New System.Drawing.Size(568, 24)
        Me.pnlExMktLogin.SkipBackColorOverride = False
        Me.pnlExMktLogin.SkipForeColorOverride = False
        Me.pnlExMktLogin.TabIndex = 0
        '
        'lblConfirm
        '
        Me.lblConfirm.AutoSize = True
        Me.lblConfirm.BackColor = System.Drawing.Color.Red
        Me.lblConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblConfirm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConfirm.Location = New System.Drawing.Point(344, 0)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(110, 16)
        Me.lblConfirm.TabIndex = 29
        Me.lblConfirm.Text = "Press Ctr. to Confirm"
        '
        'pnlName
        '
        Me.pnlName.BackColor = System.Drawing.SystemColors.Control
        Me.pnlName.Controls.Add(Me.txtStrategyName)
        Me.pnlName.Controls.Add(Me.lblStrategyName)
        Me.pnlName.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlName.Location = New System.Drawing.Point(0, 0)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(304, 24)
        Me.pnlName.SkipBackColorOverride = False
        Me.pnlName.SkipForeColorOverride = False
        Me.pnlName.TabIndex = 11
        '
        'chkRetainClient
        '
        Me.chkRetainClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRetainClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRetainClient.Location = New System.Drawing.Point(72, -3)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.Size = New System.Drawing.Size(47, 24)
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = False
        Me.chkRetainClient.TabIndex = 4
        Me.chkRetainClient.Text = "Acc"
        '
        'pnlScripSelector
        '
        Me.pnlScripSelector.BackColor = System.Drawing.SystemColors.Control
        Me.pnlScripSelector.Controls.Add(Me.pnQuotelDetails)
        Me.pnlScripSelector.Controls.Add(Me.pnlScripSearch)
        Me.pnlScripSelector.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScripSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlScripSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlScripSelector.Location = New System.Drawing.Point(0, 24)
        Me.pnlScripSelector.Name = "pnlScripSelector"
        Me.pnlScripSelector.Size = New System.Drawing.Size(642, 48)
        Me.pnlScripSelector.SkipBackColorOverride = False
        Me.pnlScripSelector.SkipForeColorOverride = False
        Me.pnlScripSelector.TabIndex = 11
        '
        'pnQuotelDetails
        '
        Me.pnQuotelDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnQuotelDetails.Controls.Add(Me.chkProClient)
        Me.pnQuotelDetails.Controls.Add(Me.ctlUserControl)
        Me.pnQuotelDetails.Controls.Add(Me.lblUser)
        Me.pnQuotelDetails.Controls.Add(Me.txtQuantity)
        Me.pnQuotelDetails.Controls.Add(Me.txtBuyPrice)
        Me.pnQuotelDetails.Controls.Add(Me.txtSellPriceDiff)
        Me.pnQuotelDetails.Controls.Add(Me.txtSellPrice)
        Me.pnQuotelDetails.Controls.Add(Me.lblSellPrice)
        Me.pnQuotelDetails.Controls.Add(Me.lblQuantity)
        Me.pnQuotelDetails.Controls.Add(Me.lblBuyLimitPrice)
        Me.pnQuotelDetails.Controls.Add(Me.lblSellPriceDifference)
        Me.pnQuotelDetails.Controls.Add(Me.chkRetainClient)
        Me.pnQuotelDetails.Controls.Add(Me.txtUserID)
        Me.pnQuotelDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnQuotelDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnQuotelDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnQuotelDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnQuotelDetails.Name = "pnQuotelDetails"
        Me.pnQuotelDetails.Size = New System.Drawing.Size(642, 24)
        Me.pnQuotelDetails.SkipBackColorOverride = False
        Me.pnQuotelDetails.SkipForeColorOverride = False
        Me.pnQuotelDetails.TabIndex = 0
        '
        'chkProClient
        '
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProClient.Location = New System.Drawing.Point(0, -3)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(72, 24)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = False
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 24
        Me.chkProClient.Text = "ProClient"
        '
        'ctlUserControl
        '
        Me.ctlUserControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUserControl.CheckInstrumentFlag = False
        Me.ctlUserControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUserControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUserControl.Location = New System.Drawing.Point(154, 0)
        Me.ctlUserControl.LoginDetails = Nothing
        Me.ctlUserControl.Name = "ctlUserControl"
        Me.ctlUserControl.SearchInstitutionalClientsOnly = False
        Me.ctlUserControl.ShowAccountPrefix = False
        Me.ctlUserControl.Size = New System.Drawing.Size(144, 20)
        Me.ctlUserControl.SkipOverride = False
        Me.ctlUserControl.TabIndex = 5
        Me.ctlUserControl.UserId = 0
        '
        'txtQuantity
        '
        Me.txtQuantity.BackColor = System.Drawing.Color.White
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQuantity.Location = New System.Drawing.Point(327, 0)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(40, 20)
        Me.txtQuantity.TabIndex = 6
        Me.txtQuantity.Text = ""
        '
        'txtBuyPrice
        '
        Me.txtBuyPrice.BackColor = System.Drawing.Color.White
        Me.txtBuyPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuyPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBuyPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBuyPrice.Location = New System.Drawing.Point(415, 0)
        Me.txtBuyPrice.Name = "txtBuyPrice"
        Me.txtBuyPrice.Size = New System.Drawing.Size(40, 20)
        Me.txtBuyPrice.TabIndex = 7
        Me.txtBuyPrice.Text = ""
        '
        'txtSellPriceDiff
        '
        Me.txtSellPriceDiff.BackColor = System.Drawing.Color.White
        Me.txtSellPriceDiff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSellPriceDiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSellPriceDiff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSellPriceDiff.Location = New System.Drawing.Point(511, 0)
        Me.txtSellPriceDiff.Name = "txtSellPriceDiff"
        Me.txtSellPriceDiff.Size = New System.Drawing.Size(40, 20)
        Me.txtSellPriceDiff.TabIndex = 9
        Me.txtSellPriceDiff.Text = ""
        '
        'txtSellPrice
        '
        Me.txtSellPrice.BackColor = System.Drawing.Color.White
        Me.txtSellPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSellPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSellPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSellPrice.Location = New System.Drawing.Point(599, 0)
        Me.txtSellPrice.Name = "txtSellPrice"
        Me.txtSellPrice.Size = New System.Drawing.Size(40, 20)
        Me.txtSellPrice.TabIndex = 11
        Me.txtSellPrice.Text = ""
        '
        'lblSellPrice
        '
        Me.lblSellPrice.AutoSize = True
        Me.lblSellPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSellPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellPrice.Location = New System.Drawing.Point(559, 2)
        Me.lblSellPrice.Name = "lblSellPrice"
        Me.lblSellPrice.Size = New System.Drawing.Size(46, 16)
        Me.lblSellPrice.SkipBackColorOverride = False
        Me.lblSellPrice.SkipFontOverride = False
        Me.lblSellPrice.SkipForeColorOverride = False
        Me.lblSellPrice.TabIndex = 10
        Me.lblSellPrice.Text = "Sell Prc."
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantity.Location = New System.Drawing.Point(303, 2)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(22, 16)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 21
        Me.lblQuantity.Text = "Qty"
        '
        'lblBuyLimitPrice
        '
        Me.lblBuyLimitPrice.AutoSize = True
        Me.lblBuyLimitPrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyLimitPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyLimitPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyLimitPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyLimitPrice.Location = New System.Drawing.Point(375, 2)
        Me.lblBuyLimitPrice.Name = "lblBuyLimitPrice"
        Me.lblBuyLimitPrice.Size = New System.Drawing.Size(47, 16)
        Me.lblBuyLimitPrice.SkipBackColorOverride = False
        Me.lblBuyLimitPrice.SkipFontOverride = False
        Me.lblBuyLimitPrice.SkipForeColorOverride = False
        Me.lblBuyLimitPrice.TabIndex = 23
        Me.lblBuyLimitPrice.Text = "Buy Prc."
        '
        'lblSellPriceDifference
        '
        Me.lblSellPriceDifference.AutoSize = True
        Me.lblSellPriceDifference.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellPriceDifference.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellPriceDifference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSellPriceDifference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellPriceDifference.Location = New System.Drawing.Point(463, 2)
        Me.lblSellPriceDifference.Name = "lblSellPriceDifference"
        Me.lblSellPriceDifference.Size = New System.Drawing.Size(51, 16)
        Me.lblSellPriceDifference.SkipBackColorOverride = False
        Me.lblSellPriceDifference.SkipFontOverride = False
        Me.lblSellPriceDifference.SkipForeColorOverride = False
        Me.lblSellPriceDifference.TabIndex = 8
        Me.lblSellPriceDifference.Text = " Prc. Diff."
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(160, 0)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(48, 20)
        Me.txtUserID.TabIndex = 25
        Me.txtUserID.Text = ""
        Me.txtUserID.Visible = False
        '
        'pnlScripSearch
        '
        Me.pnlScripSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlScripSearch.Controls.Add(Me.pnlContractSearch)
        Me.pnlScripSearch.Controls.Add(Me.pnlSecuritySearch)
        Me.pnlScripSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlScripSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlScripSearch.Location = New System.Drawing.Point(0, 24)
        Me.pnlScripSearch.Name = "pnlScripSearch"
        Me.pnlScripSearch.Size = New System.Drawing.Size(658, 24)
        Me.pnlScripSearch.SkipBackColorOverride = False
        Me.pnlScripSearch.SkipForeColorOverride = False
        Me.pnlScripSearch.TabIndex = 25
        '
        'pnlContractSearch
        '
        Me.pnlContractSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContractSearch.Controls.Add(Me.ctlContractSelector)
        Me.pnlContractSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlContractSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlContractSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlContractSearch.Name = "pnlContractSearch"
        Me.pnlContractSearch.Size = New System.Drawing.Size(800, 24)
        Me.pnlContractSearch.SkipBackColorOverride = False
        Me.pnlContractSearch.SkipForeColorOverride = False
        Me.pnlContractSearch.TabIndex = 1
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ctlContractSelector.ContractSelectorResize = False
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.Location = New System.Drawing.Point(0, -8)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(696, 40)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 0
        '
        'pnlSecuritySearch
        '
        Me.pnlSecuritySearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSecuritySearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSecuritySearch.Controls.Add(Me.ctlSymbol)
        Me.pnlSecuritySearch.Controls.Add(Me.lblSeries)
        Me.pnlSecuritySearch.Controls.Add(Me.txtSeries)
        Me.pnlSecuritySearch.Controls.Add(Me.lblSymbol)
        Me.pnlSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecuritySearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecuritySearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSecuritySearch.Name = "pnlSecuritySearch"
        Me.pnlSecuritySearch.Size = New System.Drawing.Size(660, 24)
        Me.pnlSecuritySearch.SkipBackColorOverride = False
        Me.pnlSecuritySearch.SkipForeColorOverride = False
        Me.pnlSecuritySearch.TabIndex = 0
        '
        'ctlSymbol
        '
        Me.ctlSymbol.BackColor = System.Drawing.Color.White
        Me.ctlSymbol.Choices = New String(-1) {}
        Me.ctlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSymbol.Location = New System.Drawing.Point(40, 0)
        Me.ctlSymbol.Name = "ctlSymbol"
        Me.ctlSymbol.Size = New System.Drawing.Size(112, 21)
        Me.ctlSymbol.TabIndex = 0
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(160, 0)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 4
        Me.lblSeries.Text = "Series"
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(207, 1)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(41, 20)
        Me.txtSeries.TabIndex = 1
        Me.txtSeries.Text = ""
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(0, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(42, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 2
        Me.lblSymbol.Text = "Symbol"
        '
        'pnlScheme
        '
        Me.pnlScheme.BackColor = System.Drawing.SystemColors.Control
        Me.pnlScheme.Controls.Add(Me.chkAutoUpgradeQuote)
        Me.pnlScheme.Controls.Add(Me.txtDuration)
        Me.pnlScheme.Controls.Add(Me.lblDuration)
        Me.pnlScheme.Controls.Add(Me.txtRounds)
        Me.pnlScheme.Controls.Add(Me.lblNoOfRounds)
        Me.pnlScheme.Controls.Add(Me.cboFrequency)
        Me.pnlScheme.Controls.Add(Me.lblFrequency)
        Me.pnlScheme.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScheme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlScheme.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlScheme.Location = New System.Drawing.Point(0, 72)
        Me.pnlScheme.Name = "pnlScheme"
        Me.pnlScheme.Size = New System.Drawing.Size(642, 48)
        Me.pnlScheme.SkipBackColorOverride = False
        Me.pnlScheme.SkipForeColorOverride = False
        Me.pnlScheme.TabIndex = 12
        '
        'chkAutoUpgradeQuote
        '
        Me.chkAutoUpgradeQuote.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoUpgradeQuote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAutoUpgradeQuote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoUpgradeQuote.Location = New System.Drawing.Point(64, 24)
        Me.chkAutoUpgradeQuote.Name = "chkAutoUpgradeQuote"
        Me.chkAutoUpgradeQuote.Size = New System.Drawing.Size(128, 24)
        Me.chkAutoUpgradeQuote.SkipBackColorOverride = False
        Me.chkAutoUpgradeQuote.SkipFontOverride = False
        Me.chkAutoUpgradeQuote.SkipForeColorOverride = False
        Me.chkAutoUpgradeQuote.TabIndex = 25
        Me.chkAutoUpgradeQuote.Text = "Auto Upgrade Quote"
        '
        'txtDuration
        '
        Me.txtDuration.BackColor = System.Drawing.Color.White
        Me.txtDuration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDuration.Location = New System.Drawing.Point(430, 24)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(108, 20)
        Me.txtDuration.TabIndex = 5
        Me.txtDuration.Text = "0"
        '
        'lblDuration
        '
        Me.lblDuration.AutoSize = True
        Me.lblDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblDuration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuration.Location = New System.Drawing.Point(200, 24)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(171, 16)
        Me.lblDuration.SkipBackColorOverride = False
        Me.lblDuration.SkipFontOverride = False
        Me.lblDuration.SkipForeColorOverride = False
        Me.lblDuration.TabIndex = 4
        Me.lblDuration.Text = "Duration In Mins.(If Limited Time)"
        '
        'txtRounds
        '
        Me.txtRounds.BackColor = System.Drawing.Color.White
        Me.txtRounds.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRounds.Location = New System.Drawing.Point(430, 1)
        Me.txtRounds.Name = "txtRounds"
        Me.txtRounds.Size = New System.Drawing.Size(108, 20)
        Me.txtRounds.TabIndex = 3
        Me.txtRounds.Text = "0"
        '
        'lblNoOfRounds
        '
        Me.lblNoOfRounds.AutoSize = True
        Me.lblNoOfRounds.BackColor = System.Drawing.SystemColors.Control
        Me.lblNoOfRounds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNoOfRounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNoOfRounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoOfRounds.Location = New System.Drawing.Point(200, 5)
        Me.lblNoOfRounds.Name = "lblNoOfRounds"
        Me.lblNoOfRounds.Size = New System.Drawing.Size(151, 16)
        Me.lblNoOfRounds.SkipBackColorOverride = False
        Me.lblNoOfRounds.SkipFontOverride = False
        Me.lblNoOfRounds.SkipForeColorOverride = False
        Me.lblNoOfRounds.TabIndex = 2
        Me.lblNoOfRounds.Text = "No. Of Rounds(If Limited Lot)"
        '
        'cboFrequency
        '
        Me.cboFrequency.BackColor = System.Drawing.Color.White
        Me.cboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboFrequency.Items.AddRange(New Object() {"Limited Rounds", "Limited Time", "Unlimited"})
        Me.cboFrequency.Location = New System.Drawing.Point(64, 1)
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(122, 21)
        Me.cboFrequency.TabIndex = 1
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.BackColor = System.Drawing.SystemColors.Control
        Me.lblFrequency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrequency.Location = New System.Drawing.Point(5, 1)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(58, 16)
        Me.lblFrequency.SkipBackColorOverride = False
        Me.lblFrequency.SkipFontOverride = False
        Me.lblFrequency.SkipForeColorOverride = False
        Me.lblFrequency.TabIndex = 0
        Me.lblFrequency.Text = "Frequency"
        '
        'btnStart
        '
        Me.btnStart.ChangeBackGroundImageAtRunTime = False
        Me.btnStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnStart.Location = New System.Drawing.Point(64, 0)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.OverrideForeColor = False
        Me.btnStart.Size = New System.Drawing.Size(60, 28)
        Me.btnStart.TabIndex = 13
        Me.btnStart.Text = "&Start"
        '
        'btnPause
        '
        Me.btnPause.ChangeBackGroundImageAtRunTime = False
        Me.btnPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPause.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPause.Location = New System.Drawing.Point(184, 0)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.OverrideForeColor = False
        Me.btnPause.Size = New System.Drawing.Size(60, 28)
        Me.btnPause.TabIndex = 14
        Me.btnPause.Text = "Pause"
        '
        'btnStop
        '
        Me.btnStop.ChangeBackGroundImageAtRunTime = False
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnStop.Location = New System.Drawing.Point(304, 0)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.OverrideForeColor = False
        Me.btnStop.Size = New System.Drawing.Size(60, 28)
        Me.btnStop.TabIndex = 15
        Me.btnStop.Text = "Stop"
        '
        'bntCancel
        '
        Me.bntCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bntCancel.ChangeBackGroundImageAtRunTime = False
        Me.bntCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bntCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bntCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.bntCancel.Location = New System.Drawing.Point(554, 0)
        Me.bntCancel.Name = "bntCancel"
        Me.bntCancel.OverrideForeColor = False
        Me.bntCancel.Size = New System.Drawing.Size(60, 28)
        Me.bntCancel.TabIndex = 17
        Me.bntCancel.Text = "Hide"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(429, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(60, 28)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.bntCancel)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnPause)
        Me.pnlButtons.Controls.Add(Me.btnStart)
        Me.pnlButtons.Controls.Add(Me.btnStop)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 120)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(642, 24)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 18
        '
        'pnlSummary
        '
        Me.pnlSummary.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSummary.Controls.Add(Me.lblStartTime)
        Me.pnlSummary.Controls.Add(Me.lblStatus)
        Me.pnlSummary.Controls.Add(Me.btnOrderDetails)
        Me.pnlSummary.Controls.Add(Me.btnTrade)
        Me.pnlSummary.Controls.Add(Me.lblSellPendingLots)
        Me.pnlSummary.Controls.Add(Me.lblBuyPendingLots)
        Me.pnlSummary.Controls.Add(Me.lblSellExecutedLots)
        Me.pnlSummary.Controls.Add(Me.lblBuyExecutedLots)
        Me.pnlSummary.Controls.Add(Me.lblSellPendingRounds)
        Me.pnlSummary.Controls.Add(Me.lblBuyPendingRounds)
        Me.pnlSummary.Controls.Add(Me.lblSellExecutedRounds)
        Me.pnlSummary.Controls.Add(Me.lblBuyExecutedRounds)
        Me.pnlSummary.Controls.Add(Me.lblQuantityPending)
        Me.pnlSummary.Controls.Add(Me.lblQuantityExecuted)
        Me.pnlSummary.Controls.Add(Me.lblPendingRounds)
        Me.pnlSummary.Controls.Add(Me.lblExecutedRounds)
        Me.pnlSummary.Controls.Add(Me.lblSell)
        Me.pnlSummary.Controls.Add(Me.lblBuy)
        Me.pnlSummary.Controls.Add(Me.lblTime)
        Me.pnlSummary.Controls.Add(Me.lblCurrentSummary)
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSummary.Location = New System.Drawing.Point(0, 144)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.Size = New System.Drawing.Size(642, 152)
        Me.pnlSummary.SkipBackColorOverride = False
        Me.pnlSummary.SkipForeColorOverride = False
        Me.pnlSummary.TabIndex = 19
        '
        'lblStartTime
        '
        Me.lblStartTime.Location = New System.Drawing.Point(64, 26)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(120, 23)
        Me.lblStartTime.TabIndex = 1
        Me.lblStartTime.Text = "Start Time:"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Gray
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(388, 3)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 19
        Me.lblStatus.Text = "InActive"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOrderDetails
        '
        Me.btnOrderDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnOrderDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOrderDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOrderDetails.Location = New System.Drawing.Point(496, 123)
        Me.btnOrderDetails.Name = "btnOrderDetails"
        Me.btnOrderDetails.OverrideForeColor = False
        Me.btnOrderDetails.Size = New System.Drawing.Size(144, 23)
        Me.btnOrderDetails.TabIndex = 18
        Me.btnOrderDetails.Text = "Order Details"
        '
        'btnTrade
        '
        Me.btnTrade.ChangeBackGroundImageAtRunTime = False
        Me.btnTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTrade.Location = New System.Drawing.Point(496, 99)
        Me.btnTrade.Name = "btnTrade"
        Me.btnTrade.OverrideForeColor = False
        Me.btnTrade.Size = New System.Drawing.Size(144, 23)
        Me.btnTrade.TabIndex = 17
        Me.btnTrade.Text = "Trade Details"
        '
        'lblSellPendingLots
        '
        Me.lblSellPendingLots.BackColor = System.Drawing.Color.Red
        Me.lblSellPendingLots.Location = New System.Drawing.Point(401, 122)
        Me.lblSellPendingLots.Name = "lblSellPendingLots"
        Me.lblSellPendingLots.Size = New System.Drawing.Size(87, 23)
        Me.lblSellPendingLots.TabIndex = 16
        Me.lblSellPendingLots.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyPendingLots
        '
        Me.lblBuyPendingLots.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBuyPendingLots.Location = New System.Drawing.Point(312, 122)
        Me.lblBuyPendingLots.Name = "lblBuyPendingLots"
        Me.lblBuyPendingLots.Size = New System.Drawing.Size(88, 23)
        Me.lblBuyPendingLots.TabIndex = 15
        Me.lblBuyPendingLots.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellExecutedLots
        '
        Me.lblSellExecutedLots.BackColor = System.Drawing.Color.Red
        Me.lblSellExecutedLots.Location = New System.Drawing.Point(401, 98)
        Me.lblSellExecutedLots.Name = "lblSellExecutedLots"
        Me.lblSellExecutedLots.Size = New System.Drawing.Size(87, 23)
        Me.lblSellExecutedLots.TabIndex = 14
        Me.lblSellExecutedLots.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyExecutedLots
        '
        Me.lblBuyExecutedLots.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBuyExecutedLots.Location = New System.Drawing.Point(312, 98)
        Me.lblBuyExecutedLots.Name = "lblBuyExecutedLots"
        Me.lblBuyExecutedLots.Size = New System.Drawing.Size(88, 23)
        Me.lblBuyExecutedLots.TabIndex = 13
        Me.lblBuyExecutedLots.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellPendingRounds
        '
        Me.lblSellPendingRounds.BackColor = System.Drawing.Color.Red
        Me.lblSellPendingRounds.Location = New System.Drawing.Point(401, 74)
        Me.lblSellPendingRounds.Name = "lblSellPendingRounds"
        Me.lblSellPendingRounds.Size = New System.Drawing.Size(87, 23)
        Me.lblSellPendingRounds.TabIndex = 12
        Me.lblSellPendingRounds.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyPendingRounds
        '
        Me.lblBuyPendingRounds.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBuyPendingRounds.Location = New System.Drawing.Point(312, 74)
        Me.lblBuyPendingRounds.Name = "lblBuyPendingRounds"
        Me.lblBuyPendingRounds.Size = New System.Drawing.Size(88, 23)
        Me.lblBuyPendingRounds.TabIndex = 11
        Me.lblBuyPendingRounds.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSellExecutedRounds
        '
        Me.lblSellExecutedRounds.BackColor = System.Drawing.Color.Red
        Me.lblSellExecutedRounds.Location = New System.Drawing.Point(401, 50)
        Me.lblSellExecutedRounds.Name = "lblSellExecutedRounds"
        Me.lblSellExecutedRounds.Size = New System.Drawing.Size(87, 23)
        Me.lblSellExecutedRounds.TabIndex = 10
        Me.lblSellExecutedRounds.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuyExecutedRounds
        '
        Me.lblBuyExecutedRounds.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBuyExecutedRounds.Location = New System.Drawing.Point(312, 50)
        Me.lblBuyExecutedRounds.Name = "lblBuyExecutedRounds"
        Me.lblBuyExecutedRounds.Size = New System.Drawing.Size(88, 23)
        Me.lblBuyExecutedRounds.TabIndex = 9
        Me.lblBuyExecutedRounds.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQuantityPending
        '
        Me.lblQuantityPending.Location = New System.Drawing.Point(64, 122)
        Me.lblQuantityPending.Name = "lblQuantityPending"
        Me.lblQuantityPending.Size = New System.Drawing.Size(248, 23)
        Me.lblQuantityPending.TabIndex = 8
        Me.lblQuantityPending.Text = "Quantity/Lots ( Pending )"
        '
        'lblQuantityExecuted
        '
        Me.lblQuantityExecuted.Location = New System.Drawing.Point(64, 98)
        Me.lblQuantityExecuted.Name = "lblQuantityExecuted"
        Me.lblQuantityExecuted.Size = New System.Drawing.Size(248, 23)
        Me.lblQuantityExecuted.TabIndex = 7
        Me.lblQuantityExecuted.Text = "Quantity/Lots ( Executed )"
        '
        'lblPendingRounds
        '
        Me.lblPendingRounds.Location = New System.Drawing.Point(64, 74)
        Me.lblPendingRounds.Name = "lblPendingRounds"
        Me.lblPendingRounds.Size = New System.Drawing.Size(248, 23)
        Me.lblPendingRounds.TabIndex = 6
        Me.lblPendingRounds.Text = "Pending Rounds"
        '
        'lblExecutedRounds
        '
        Me.lblExecutedRounds.Location = New System.Drawing.Point(64, 50)
        Me.lblExecutedRounds.Name = "lblExecutedRounds"
        Me.lblExecutedRounds.Size = New System.Drawing.Size(248, 23)
        Me.lblExecutedRounds.TabIndex = 5
        Me.lblExecutedRounds.Text = "ExecutedRounds"
        '
        'lblSell
        '
        Me.lblSell.BackColor = System.Drawing.Color.Gray
        Me.lblSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSell.Location = New System.Drawing.Point(400, 26)
        Me.lblSell.Name = "lblSell"
        Me.lblSell.Size = New System.Drawing.Size(88, 23)
        Me.lblSell.TabIndex = 4
        Me.lblSell.Text = "Sell"
        Me.lblSell.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBuy
        '
        Me.lblBuy.BackColor = System.Drawing.Color.Gray
        Me.lblBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBuy.Location = New System.Drawing.Point(312, 26)
        Me.lblBuy.Name = "lblBuy"
        Me.lblBuy.Size = New System.Drawing.Size(88, 23)
        Me.lblBuy.TabIndex = 3
        Me.lblBuy.Text = "Buy"
        Me.lblBuy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTime
        '
        Me.lblTime.Location = New System.Drawing.Point(184, 26)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(128, 23)
        Me.lblTime.TabIndex = 2
        '
        'lblCurrentSummary
        '
        Me.lblCurrentSummary.BackColor = System.Drawing.Color.Gray
        Me.lblCurrentSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentSummary.Location = New System.Drawing.Point(64, 3)
        Me.lblCurrentSummary.Name = "lblCurrentSummary"
        Me.lblCurrentSummary.Size = New System.Drawing.Size(424, 23)
        Me.lblCurrentSummary.TabIndex = 0
        Me.lblCurrentSummary.Text = "Current Summary"
        Me.lblCurrentSummary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmQuoteOrderEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(642, 314)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlScheme)
        Me.Controls.Add(Me.pnlScripSelector)
        Me.Controls.Add(Me.pnlStaticControls)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_MWLinked = True
        Me.MyText = "Quote Order Entry"
        Me.Name = "frmQuoteOrderEntry"
        Me.Text = "Quote Order Entry"
        Me.Controls.SetChildIndex(Me.pnlStaticControls, 0)
        Me.Controls.SetChildIndex(Me.pnlScripSelector, 0)
        Me.Controls.SetChildIndex(Me.pnlScheme, 0)
        Me.Controls.SetChildIndex(Me.pnlButtons, 0)
        Me.Controls.SetChildIndex(Me.pnlSummary, 0)
        Me.pnlStaticControls.ResumeLayout(False)
        Me.pnlExMktLogin.ResumeLayout(False)
        Me.pnlName.ResumeLayout(False)
        Me.pnlScripSelector.ResumeLayout(False)
        Me.pnQuotelDetails.ResumeLayout(False)
        Me.pnlScripSearch.ResumeLayout(False)
        Me.pnlContractSearch.ResumeLayout(False)
        Me.pnlSecuritySearch.ResumeLayout(False)
        Me.pnlScheme.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlSummary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
