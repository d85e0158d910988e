Partial Class frmOrderSlicing
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblUser = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.pnlStaticControls = New GUI.cmpPanel(Me.components)
        Me.chkRetainClient = New GUI.cmpCheckbox(Me.components)
        Me.chkProClient = New GUI.cmpCheckbox(Me.components)
        Me.ctlLoginBackOfficeID = New LoginBackOfficeIdControl.BackOffice()
        Me.pnlScripSelector = New GUI.cmpPanel(Me.components)
        Me.pnlScripSearch = New GUI.cmpPanel(Me.components)
        Me.pnlContractSearch = New GUI.cmpPanel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector()
        Me.pnlSecuritySearch = New GUI.cmpPanel(Me.components)
        Me.ctlSymbol = New GUI.AutoCompleteTextBox()
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.ctlSeries = New GUI.AutoCompleteTextBox()
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.pnQuotelDetails = New GUI.cmpPanel(Me.components)
        Me.lblBuySell = New GUI.cmpLabel(Me.components)
        Me.cboBuySell = New GUI.cmpCombobox(Me.components)
        Me.txtPriceTick = New GUI.cmpTextbox(Me.components)
        Me.lblIncrimentDecrimentFactor = New GUI.cmpLabel(Me.components)
        Me.cboPriceType = New GUI.cmpCombobox(Me.components)
        Me.txtMaxSliceQuantity = New GUI.cmpTextbox(Me.components)
        Me.lblPriceType = New GUI.cmpLabel(Me.components)
        Me.cboOrderType = New GUI.cmpCombobox(Me.components)
        Me.txtPrice = New GUI.cmpTextbox(Me.components)
        Me.txtTriggerPrice = New GUI.cmpTextbox(Me.components)
        Me.lblMaxQty = New GUI.cmpLabel(Me.components)
        Me.txtQuantity = New GUI.cmpTextbox(Me.components)
        Me.lblTriggerPrice = New GUI.cmpLabel(Me.components)
        Me.lblPrice = New GUI.cmpLabel(Me.components)
        Me.lblOrderType = New GUI.cmpLabel(Me.components)
        Me.lblQuantity = New GUI.cmpLabel(Me.components)
        Me.pnlScheme = New GUI.cmpPanel(Me.components)
        Me.grpInterval = New GUI.cmpGroupBox(Me.components)
        Me.numIntervalSeconds = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numIntervalMinutes = New System.Windows.Forms.NumericUpDown()
        Me.lblMinutes = New System.Windows.Forms.Label()
        Me.numIntervalHour = New System.Windows.Forms.NumericUpDown()
        Me.lblHour = New System.Windows.Forms.Label()
        Me.pnlSlicingIndicator = New System.Windows.Forms.Panel()
        Me.lblSlicingIndicator = New System.Windows.Forms.Label()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OvalShape1 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.cboSliceType = New GUI.cmpCombobox(Me.components)
        Me.lblFrequency = New GUI.cmpLabel(Me.components)
        Me.pnlQtyPerSlice = New GUI.cmpPanel(Me.components)
        Me.txtQtyPerSlice = New GUI.cmpTextbox(Me.components)
        Me.lblQtyPerSlice = New GUI.cmpLabel(Me.components)
        Me.pnlNoOfRounds = New GUI.cmpPanel(Me.components)
        Me.txtRounds = New GUI.cmpTextbox(Me.components)
        Me.lblNoOfRounds = New GUI.cmpLabel(Me.components)
        Me.pnlTime = New GUI.cmpGroupBox(Me.components)
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker()
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.dtpStartTime = New System.Windows.Forms.DateTimePicker()
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.btnPlace = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.btnStop = New GUI.cmpButton(Me.components)
        Me.btnSlice = New GUI.cmpButton(Me.components)
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.pnlTestStrategy = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlStaticControls.SuspendLayout()
        Me.pnlScripSelector.SuspendLayout()
        Me.pnlScripSearch.SuspendLayout()
        Me.pnlContractSearch.SuspendLayout()
        Me.pnlSecuritySearch.SuspendLayout()
        Me.pnQuotelDetails.SuspendLayout()
        Me.pnlScheme.SuspendLayout()
        Me.grpInterval.SuspendLayout()
        CType(Me.numIntervalSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numIntervalMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numIntervalHour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSlicingIndicator.SuspendLayout()
        Me.pnlQtyPerSlice.SuspendLayout()
        Me.pnlNoOfRounds.SuspendLayout()
        Me.pnlTime.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.pnlTestStrategy.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUser.Location = New System.Drawing.Point(416, 6)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(42, 13)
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
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = True
        Me.cboExchange.Location = New System.Drawing.Point(64, 1)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(68, 21)
        Me.cboExchange.TabIndex = 0
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(1, 4)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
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
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = True
        Me.cboMarket.Location = New System.Drawing.Point(184, 2)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(88, 21)
        Me.cboMarket.TabIndex = 1
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(135, 5)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 8
        Me.lblMarket.Text = "Market"
        '
        'pnlStaticControls
        '
        Me.pnlStaticControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlStaticControls.Controls.Add(Me.lblUser)
        Me.pnlStaticControls.Controls.Add(Me.cboExchange)
        Me.pnlStaticControls.Controls.Add(Me.chkRetainClient)
        Me.pnlStaticControls.Controls.Add(Me.lblExchange)
        Me.pnlStaticControls.Controls.Add(Me.chkProClient)
        Me.pnlStaticControls.Controls.Add(Me.cboMarket)
        Me.pnlStaticControls.Controls.Add(Me.lblMarket)
        Me.pnlStaticControls.Controls.Add(Me.ctlLoginBackOfficeID)
        Me.pnlStaticControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStaticControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlStaticControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlStaticControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlStaticControls.Name = "pnlStaticControls"
        Me.pnlStaticControls.Size = New System.Drawing.Size(642, 24)
        Me.pnlStaticControls.SkipBackColorOverride = False
        Me.pnlStaticControls.SkipForeColorOverride = False
        Me.pnlStaticControls.TabIndex = 0
        '
        'chkRetainClient
        '
        Me.chkRetainClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRetainClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRetainClient.Location = New System.Drawing.Point(355, 1)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.Size = New System.Drawing.Size(47, 24)
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = False
        Me.chkRetainClient.TabIndex = 4
        Me.chkRetainClient.Text = "Acc"
        Me.chkRetainClient.UseVisualStyleBackColor = False
        '
        'chkProClient
        '
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProClient.Location = New System.Drawing.Point(283, -1)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(72, 24)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = False
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 2
        Me.chkProClient.Text = "ProClient"
        Me.chkProClient.UseVisualStyleBackColor = False
        '
        'ctlLoginBackOfficeID
        '
        Me.ctlLoginBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.ctlLoginBackOfficeID.CheckInstrumentFlag = False
        Me.ctlLoginBackOfficeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlLoginBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlLoginBackOfficeID.Location = New System.Drawing.Point(461, 2)
        Me.ctlLoginBackOfficeID.LoginDetails = Nothing
        Me.ctlLoginBackOfficeID.Name = "ctlLoginBackOfficeID"
        Me.ctlLoginBackOfficeID.SearchInstitutionalClientsOnly = False
        Me.ctlLoginBackOfficeID.ShowAccountPrefix = False
        Me.ctlLoginBackOfficeID.Size = New System.Drawing.Size(177, 20)
        Me.ctlLoginBackOfficeID.SkipOverride = False
        Me.ctlLoginBackOfficeID.TabIndex = 5
        Me.ctlLoginBackOfficeID.UserId = 0
        '
        'pnlScripSelector
        '
        Me.pnlScripSelector.BackColor = System.Drawing.SystemColors.Control
        Me.pnlScripSelector.Controls.Add(Me.pnlScripSearch)
        Me.pnlScripSelector.Controls.Add(Me.pnQuotelDetails)
        Me.pnlScripSelector.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScripSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlScripSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlScripSelector.Location = New System.Drawing.Point(0, 24)
        Me.pnlScripSelector.Name = "pnlScripSelector"
        Me.pnlScripSelector.Size = New System.Drawing.Size(642, 77)
        Me.pnlScripSelector.SkipBackColorOverride = False
        Me.pnlScripSelector.SkipForeColorOverride = False
        Me.pnlScripSelector.TabIndex = 1
        '
        'pnlScripSearch
        '
        Me.pnlScripSearch.BackColor = System.Drawing.SystemColors.Control
        Me.pnlScripSearch.Controls.Add(Me.pnlContractSearch)
        Me.pnlScripSearch.Controls.Add(Me.pnlSecuritySearch)
        Me.pnlScripSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScripSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlScripSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlScripSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlScripSearch.Name = "pnlScripSearch"
        Me.pnlScripSearch.Size = New System.Drawing.Size(642, 26)
        Me.pnlScripSearch.SkipBackColorOverride = False
        Me.pnlScripSearch.SkipForeColorOverride = False
        Me.pnlScripSearch.TabIndex = 0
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
        Me.ctlContractSelector.Location = New System.Drawing.Point(0, -6)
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
        Me.pnlSecuritySearch.Controls.Add(Me.ctlSeries)
        Me.pnlSecuritySearch.Controls.Add(Me.lblSymbol)
        Me.pnlSecuritySearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecuritySearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecuritySearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSecuritySearch.Name = "pnlSecuritySearch"
        Me.pnlSecuritySearch.Size = New System.Drawing.Size(644, 24)
        Me.pnlSecuritySearch.SkipBackColorOverride = False
        Me.pnlSecuritySearch.SkipForeColorOverride = False
        Me.pnlSecuritySearch.TabIndex = 0
        '
        'ctlSymbol
        '
        Me.ctlSymbol.BackColor = System.Drawing.Color.White
        Me.ctlSymbol.Choices = New String(-1) {}
        Me.ctlSymbol.ChoiceswithBlank = New String(-1) {}
        Me.ctlSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ctlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSymbol.IS_ReadOnly = False
        Me.ctlSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            ""})
        Me.ctlSymbol.Location = New System.Drawing.Point(40, 0)
        Me.ctlSymbol.Name = "ctlSymbol"
        Me.ctlSymbol.Size = New System.Drawing.Size(112, 21)
        Me.ctlSymbol.TabIndex = 0
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(160, 0)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 4
        Me.lblSeries.Text = "Series"
        '
        'ctlSeries
        '
        Me.ctlSeries.BackColor = System.Drawing.Color.White
        Me.ctlSeries.Choices = New String(-1) {}
        Me.ctlSeries.ChoiceswithBlank = New String(-1) {}
        Me.ctlSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ctlSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSeries.IS_ReadOnly = False
        Me.ctlSeries.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", "", "", _
            "", "", "", "", "", "", "", "", ""})
        Me.ctlSeries.Location = New System.Drawing.Point(207, 1)
        Me.ctlSeries.Name = "ctlSeries"
        Me.ctlSeries.Size = New System.Drawing.Size(41, 21)
        Me.ctlSeries.TabIndex = 1
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(0, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 2
        Me.lblSymbol.Text = "Symbol"
        '
        'pnQuotelDetails
        '
        Me.pnQuotelDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnQuotelDetails.Controls.Add(Me.lblBuySell)
        Me.pnQuotelDetails.Controls.Add(Me.cboBuySell)
        Me.pnQuotelDetails.Controls.Add(Me.txtPriceTick)
        Me.pnQuotelDetails.Controls.Add(Me.lblIncrimentDecrimentFactor)
        Me.pnQuotelDetails.Controls.Add(Me.cboPriceType)
        Me.pnQuotelDetails.Controls.Add(Me.txtMaxSliceQuantity)
        Me.pnQuotelDetails.Controls.Add(Me.lblPriceType)
        Me.pnQuotelDetails.Controls.Add(Me.cboOrderType)
        Me.pnQuotelDetails.Controls.Add(Me.txtPrice)
        Me.pnQuotelDetails.Controls.Add(Me.txtTriggerPrice)
        Me.pnQuotelDetails.Controls.Add(Me.lblMaxQty)
        Me.pnQuotelDetails.Controls.Add(Me.txtQuantity)
        Me.pnQuotelDetails.Controls.Add(Me.lblTriggerPrice)
        Me.pnQuotelDetails.Controls.Add(Me.lblPrice)
        Me.pnQuotelDetails.Controls.Add(Me.lblOrderType)
        Me.pnQuotelDetails.Controls.Add(Me.lblQuantity)
        Me.pnQuotelDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnQuotelDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnQuotelDetails.Location = New System.Drawing.Point(0, 27)
        Me.pnQuotelDetails.Name = "pnQuotelDetails"
        Me.pnQuotelDetails.Size = New System.Drawing.Size(642, 49)
        Me.pnQuotelDetails.SkipBackColorOverride = False
        Me.pnQuotelDetails.SkipForeColorOverride = False
        Me.pnQuotelDetails.TabIndex = 1
        '
        'lblBuySell
        '
        Me.lblBuySell.AutoSize = True
        Me.lblBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuySell.Location = New System.Drawing.Point(6, 4)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(53, 13)
        Me.lblBuySell.SkipBackColorOverride = False
        Me.lblBuySell.SkipFontOverride = False
        Me.lblBuySell.SkipForeColorOverride = False
        Me.lblBuySell.TabIndex = 40
        Me.lblBuySell.Text = "Buy / Sell"
        '
        'cboBuySell
        '
        Me.cboBuySell.BackColor = System.Drawing.Color.White
        Me.cboBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBuySell.FormattingEnabled = True
        Me.cboBuySell.IS_ReadOnly = True
        Me.cboBuySell.Items.AddRange(New Object() {"BUY", "SELL"})
        Me.cboBuySell.Location = New System.Drawing.Point(7, 19)
        Me.cboBuySell.Name = "cboBuySell"
        Me.cboBuySell.Size = New System.Drawing.Size(67, 21)
        Me.cboBuySell.TabIndex = 0
        '
        'txtPriceTick
        '
        Me.txtPriceTick.BackColor = System.Drawing.Color.White
        Me.txtPriceTick.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPriceTick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPriceTick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPriceTick.Location = New System.Drawing.Point(565, 25)
        Me.txtPriceTick.Name = "txtPriceTick"
        Me.txtPriceTick.Size = New System.Drawing.Size(73, 20)
        Me.txtPriceTick.TabIndex = 7
        Me.txtPriceTick.Text = "0"
        '
        'lblIncrimentDecrimentFactor
        '
        Me.lblIncrimentDecrimentFactor.AutoSize = True
        Me.lblIncrimentDecrimentFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIncrimentDecrimentFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIncrimentDecrimentFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIncrimentDecrimentFactor.Location = New System.Drawing.Point(508, 25)
        Me.lblIncrimentDecrimentFactor.Name = "lblIncrimentDecrimentFactor"
        Me.lblIncrimentDecrimentFactor.Size = New System.Drawing.Size(59, 13)
        Me.lblIncrimentDecrimentFactor.SkipBackColorOverride = False
        Me.lblIncrimentDecrimentFactor.SkipFontOverride = False
        Me.lblIncrimentDecrimentFactor.SkipForeColorOverride = False
        Me.lblIncrimentDecrimentFactor.TabIndex = 36
        Me.lblIncrimentDecrimentFactor.Text = "Prc. Factor"
        '
        'cboPriceType
        '
        Me.cboPriceType.BackColor = System.Drawing.Color.White
        Me.cboPriceType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboPriceType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboPriceType.FormattingEnabled = True
        Me.cboPriceType.IS_ReadOnly = True
        Me.cboPriceType.Items.AddRange(New Object() {"ASK", "BID", "LTP", "MANUAL", "MID"})
        Me.cboPriceType.Location = New System.Drawing.Point(272, 24)
        Me.cboPriceType.Name = "cboPriceType"
        Me.cboPriceType.Size = New System.Drawing.Size(83, 21)
        Me.cboPriceType.TabIndex = 3
        '
        'txtMaxSliceQuantity
        '
        Me.txtMaxSliceQuantity.BackColor = System.Drawing.Color.White
        Me.txtMaxSliceQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxSliceQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMaxSliceQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMaxSliceQuantity.Location = New System.Drawing.Point(185, 24)
        Me.txtMaxSliceQuantity.Name = "txtMaxSliceQuantity"
        Me.txtMaxSliceQuantity.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxSliceQuantity.TabIndex = 2
        Me.txtMaxSliceQuantity.Text = "0"
        '
        'lblPriceType
        '
        Me.lblPriceType.AutoSize = True
        Me.lblPriceType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType.Location = New System.Drawing.Point(271, 4)
        Me.lblPriceType.Name = "lblPriceType"
        Me.lblPriceType.Size = New System.Drawing.Size(58, 13)
        Me.lblPriceType.SkipBackColorOverride = False
        Me.lblPriceType.SkipFontOverride = False
        Me.lblPriceType.SkipForeColorOverride = False
        Me.lblPriceType.TabIndex = 34
        Me.lblPriceType.Text = "Price Type"
        '
        'cboOrderType
        '
        Me.cboOrderType.BackColor = System.Drawing.Color.White
        Me.cboOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOrderType.IS_ReadOnly = True
        Me.cboOrderType.Items.AddRange(New Object() {"LIMIT", "Stop Loss"})
        Me.cboOrderType.Location = New System.Drawing.Point(410, 3)
        Me.cboOrderType.Name = "cboOrderType"
        Me.cboOrderType.Size = New System.Drawing.Size(89, 21)
        Me.cboOrderType.TabIndex = 4
        '
        'txtPrice
        '
        Me.txtPrice.BackColor = System.Drawing.Color.White
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPrice.Location = New System.Drawing.Point(565, 3)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(73, 20)
        Me.txtPrice.TabIndex = 6
        Me.txtPrice.Text = "0"
        '
        'txtTriggerPrice
        '
        Me.txtTriggerPrice.BackColor = System.Drawing.Color.White
        Me.txtTriggerPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTriggerPrice.Enabled = False
        Me.txtTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTriggerPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTriggerPrice.Location = New System.Drawing.Point(410, 25)
        Me.txtTriggerPrice.Name = "txtTriggerPrice"
        Me.txtTriggerPrice.Size = New System.Drawing.Size(89, 20)
        Me.txtTriggerPrice.TabIndex = 6
        '
        'lblMaxQty
        '
        Me.lblMaxQty.AutoSize = True
        Me.lblMaxQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxQty.Location = New System.Drawing.Point(112, 24)
        Me.lblMaxQty.Name = "lblMaxQty"
        Me.lblMaxQty.Size = New System.Drawing.Size(72, 13)
        Me.lblMaxQty.SkipBackColorOverride = False
        Me.lblMaxQty.SkipFontOverride = False
        Me.lblMaxQty.SkipForeColorOverride = False
        Me.lblMaxQty.TabIndex = 33
        Me.lblMaxQty.Text = "Max Slice Qty"
        '
        'txtQuantity
        '
        Me.txtQuantity.BackColor = System.Drawing.Color.White
        Me.txtQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQuantity.Location = New System.Drawing.Point(185, 2)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(64, 20)
        Me.txtQuantity.TabIndex = 1
        Me.txtQuantity.Text = "0"
        '
        'lblTriggerPrice
        '
        Me.lblTriggerPrice.AutoSize = True
        Me.lblTriggerPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTriggerPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTriggerPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTriggerPrice.Location = New System.Drawing.Point(364, 25)
        Me.lblTriggerPrice.Name = "lblTriggerPrice"
        Me.lblTriggerPrice.Size = New System.Drawing.Size(47, 13)
        Me.lblTriggerPrice.SkipBackColorOverride = False
        Me.lblTriggerPrice.SkipFontOverride = False
        Me.lblTriggerPrice.SkipForeColorOverride = False
        Me.lblTriggerPrice.TabIndex = 10
        Me.lblTriggerPrice.Text = "Trig Prc."
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrice.Location = New System.Drawing.Point(509, 4)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(31, 13)
        Me.lblPrice.SkipBackColorOverride = False
        Me.lblPrice.SkipFontOverride = False
        Me.lblPrice.SkipForeColorOverride = False
        Me.lblPrice.TabIndex = 23
        Me.lblPrice.Text = "Price"
        '
        'lblOrderType
        '
        Me.lblOrderType.AutoSize = True
        Me.lblOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderType.Location = New System.Drawing.Point(364, 4)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Size = New System.Drawing.Size(48, 13)
        Me.lblOrderType.SkipBackColorOverride = False
        Me.lblOrderType.SkipFontOverride = False
        Me.lblOrderType.SkipForeColorOverride = False
        Me.lblOrderType.TabIndex = 8
        Me.lblOrderType.Text = "OrdType"
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuantity.Location = New System.Drawing.Point(114, 4)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.Size = New System.Drawing.Size(65, 13)
        Me.lblQuantity.SkipBackColorOverride = False
        Me.lblQuantity.SkipFontOverride = False
        Me.lblQuantity.SkipForeColorOverride = False
        Me.lblQuantity.TabIndex = 21
        Me.lblQuantity.Text = "Qty To Slice"
        '
        'pnlScheme
        '
        Me.pnlScheme.BackColor = System.Drawing.SystemColors.Control
        Me.pnlScheme.Controls.Add(Me.grpInterval)
        Me.pnlScheme.Controls.Add(Me.pnlSlicingIndicator)
        Me.pnlScheme.Controls.Add(Me.cboSliceType)
        Me.pnlScheme.Controls.Add(Me.lblFrequency)
        Me.pnlScheme.Controls.Add(Me.pnlQtyPerSlice)
        Me.pnlScheme.Controls.Add(Me.pnlNoOfRounds)
        Me.pnlScheme.Controls.Add(Me.pnlTime)
        Me.pnlScheme.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScheme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlScheme.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlScheme.Location = New System.Drawing.Point(0, 101)
        Me.pnlScheme.Name = "pnlScheme"
        Me.pnlScheme.Size = New System.Drawing.Size(642, 63)
        Me.pnlScheme.SkipBackColorOverride = False
        Me.pnlScheme.SkipForeColorOverride = False
        Me.pnlScheme.TabIndex = 2
        '
        'grpInterval
        '
        Me.grpInterval.BackColor = System.Drawing.SystemColors.Control
        Me.grpInterval.Controls.Add(Me.numIntervalSeconds)
        Me.grpInterval.Controls.Add(Me.Label2)
        Me.grpInterval.Controls.Add(Me.numIntervalMinutes)
        Me.grpInterval.Controls.Add(Me.lblMinutes)
        Me.grpInterval.Controls.Add(Me.numIntervalHour)
        Me.grpInterval.Controls.Add(Me.lblHour)
        Me.grpInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpInterval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpInterval.Location = New System.Drawing.Point(184, 1)
        Me.grpInterval.Name = "grpInterval"
        Me.grpInterval.Size = New System.Drawing.Size(140, 58)
        Me.grpInterval.SkipBackColorOverride = False
        Me.grpInterval.SkipFontOverride = False
        Me.grpInterval.SkipForeColorOverride = False
        Me.grpInterval.TabIndex = 1
        Me.grpInterval.TabStop = False
        Me.grpInterval.Text = "Slice Interval"
        '
        'numIntervalSeconds
        '
        Me.numIntervalSeconds.BackColor = System.Drawing.Color.White
        Me.numIntervalSeconds.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numIntervalSeconds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.numIntervalSeconds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.numIntervalSeconds.Location = New System.Drawing.Point(94, 25)
        Me.numIntervalSeconds.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numIntervalSeconds.Name = "numIntervalSeconds"
        Me.numIntervalSeconds.Size = New System.Drawing.Size(36, 20)
        Me.numIntervalSeconds.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(91, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Secs."
        '
        'numIntervalMinutes
        '
        Me.numIntervalMinutes.BackColor = System.Drawing.Color.White
        Me.numIntervalMinutes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numIntervalMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.numIntervalMinutes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.numIntervalMinutes.Location = New System.Drawing.Point(52, 26)
        Me.numIntervalMinutes.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numIntervalMinutes.Name = "numIntervalMinutes"
        Me.numIntervalMinutes.Size = New System.Drawing.Size(36, 20)
        Me.numIntervalMinutes.TabIndex = 2
        '
        'lblMinutes
        '
        Me.lblMinutes.AutoSize = True
        Me.lblMinutes.Location = New System.Drawing.Point(49, 12)
        Me.lblMinutes.Name = "lblMinutes"
        Me.lblMinutes.Size = New System.Drawing.Size(44, 13)
        Me.lblMinutes.TabIndex = 4
        Me.lblMinutes.Text = "Minutes"
        '
        'numIntervalHour
        '
        Me.numIntervalHour.BackColor = System.Drawing.Color.White
        Me.numIntervalHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numIntervalHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.numIntervalHour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.numIntervalHour.Location = New System.Drawing.Point(10, 26)
        Me.numIntervalHour.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numIntervalHour.Name = "numIntervalHour"
        Me.numIntervalHour.Size = New System.Drawing.Size(36, 20)
        Me.numIntervalHour.TabIndex = 0
        '
        'lblHour
        '
        Me.lblHour.AutoSize = True
        Me.lblHour.Location = New System.Drawing.Point(7, 12)
        Me.lblHour.Name = "lblHour"
        Me.lblHour.Size = New System.Drawing.Size(30, 13)
        Me.lblHour.TabIndex = 0
        Me.lblHour.Text = "Hour"
        '
        'pnlSlicingIndicator
        '
        Me.pnlSlicingIndicator.Controls.Add(Me.lblSlicingIndicator)
        Me.pnlSlicingIndicator.Controls.Add(Me.ShapeContainer2)
        Me.pnlSlicingIndicator.Location = New System.Drawing.Point(6, 28)
        Me.pnlSlicingIndicator.Name = "pnlSlicingIndicator"
        Me.pnlSlicingIndicator.Size = New System.Drawing.Size(171, 25)
        Me.pnlSlicingIndicator.TabIndex = 4
        Me.pnlSlicingIndicator.Visible = False
        '
        'lblSlicingIndicator
        '
        Me.lblSlicingIndicator.Location = New System.Drawing.Point(35, 6)
        Me.lblSlicingIndicator.Name = "lblSlicingIndicator"
        Me.lblSlicingIndicator.Size = New System.Drawing.Size(130, 13)
        Me.lblSlicingIndicator.TabIndex = 1
        Me.lblSlicingIndicator.Text = "Slicing In Process..."
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape1})
        Me.ShapeContainer2.Size = New System.Drawing.Size(171, 25)
        Me.ShapeContainer2.TabIndex = 0
        Me.ShapeContainer2.TabStop = False
        '
        'OvalShape1
        '
        Me.OvalShape1.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.OvalShape1.FillGradientColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OvalShape1.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.BackwardDiagonal
        Me.OvalShape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.OvalShape1.Location = New System.Drawing.Point(8, 3)
        Me.OvalShape1.Name = "OvalShape1"
        Me.OvalShape1.Size = New System.Drawing.Size(18, 16)
        '
        'cboSliceType
        '
        Me.cboSliceType.BackColor = System.Drawing.Color.White
        Me.cboSliceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSliceType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSliceType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSliceType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSliceType.IS_ReadOnly = True
        Me.cboSliceType.Items.AddRange(New Object() {"Limited Rounds", "Limited Time", "Unlimited"})
        Me.cboSliceType.Location = New System.Drawing.Point(68, 3)
        Me.cboSliceType.Name = "cboSliceType"
        Me.cboSliceType.Size = New System.Drawing.Size(111, 21)
        Me.cboSliceType.TabIndex = 0
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrequency.Location = New System.Drawing.Point(3, 3)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(57, 13)
        Me.lblFrequency.SkipBackColorOverride = False
        Me.lblFrequency.SkipFontOverride = False
        Me.lblFrequency.SkipForeColorOverride = False
        Me.lblFrequency.TabIndex = 0
        Me.lblFrequency.Text = "Slice Type"
        '
        'pnlQtyPerSlice
        '
        Me.pnlQtyPerSlice.BackColor = System.Drawing.SystemColors.Control
        Me.pnlQtyPerSlice.Controls.Add(Me.txtQtyPerSlice)
        Me.pnlQtyPerSlice.Controls.Add(Me.lblQtyPerSlice)
        Me.pnlQtyPerSlice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlQtyPerSlice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlQtyPerSlice.Location = New System.Drawing.Point(499, 3)
        Me.pnlQtyPerSlice.Name = "pnlQtyPerSlice"
        Me.pnlQtyPerSlice.Size = New System.Drawing.Size(142, 27)
        Me.pnlQtyPerSlice.SkipBackColorOverride = False
        Me.pnlQtyPerSlice.SkipForeColorOverride = False
        Me.pnlQtyPerSlice.TabIndex = 4
        '
        'txtQtyPerSlice
        '
        Me.txtQtyPerSlice.BackColor = System.Drawing.Color.White
        Me.txtQtyPerSlice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQtyPerSlice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQtyPerSlice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtQtyPerSlice.Location = New System.Drawing.Point(66, 4)
        Me.txtQtyPerSlice.Name = "txtQtyPerSlice"
        Me.txtQtyPerSlice.Size = New System.Drawing.Size(73, 20)
        Me.txtQtyPerSlice.TabIndex = 5
        Me.txtQtyPerSlice.Text = "0"
        '
        'lblQtyPerSlice
        '
        Me.lblQtyPerSlice.AutoSize = True
        Me.lblQtyPerSlice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQtyPerSlice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQtyPerSlice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtyPerSlice.Location = New System.Drawing.Point(0, 7)
        Me.lblQtyPerSlice.Name = "lblQtyPerSlice"
        Me.lblQtyPerSlice.Size = New System.Drawing.Size(68, 13)
        Me.lblQtyPerSlice.SkipBackColorOverride = False
        Me.lblQtyPerSlice.SkipFontOverride = False
        Me.lblQtyPerSlice.SkipForeColorOverride = False
        Me.lblQtyPerSlice.TabIndex = 4
        Me.lblQtyPerSlice.Text = "Qty Per Slice"
        '
        'pnlNoOfRounds
        '
        Me.pnlNoOfRounds.BackColor = System.Drawing.SystemColors.Control
        Me.pnlNoOfRounds.Controls.Add(Me.txtRounds)
        Me.pnlNoOfRounds.Controls.Add(Me.lblNoOfRounds)
        Me.pnlNoOfRounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlNoOfRounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlNoOfRounds.Location = New System.Drawing.Point(329, 3)
        Me.pnlNoOfRounds.Name = "pnlNoOfRounds"
        Me.pnlNoOfRounds.Size = New System.Drawing.Size(142, 27)
        Me.pnlNoOfRounds.SkipBackColorOverride = False
        Me.pnlNoOfRounds.SkipForeColorOverride = False
        Me.pnlNoOfRounds.TabIndex = 1
        '
        'txtRounds
        '
        Me.txtRounds.BackColor = System.Drawing.Color.White
        Me.txtRounds.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRounds.Location = New System.Drawing.Point(82, 4)
        Me.txtRounds.Name = "txtRounds"
        Me.txtRounds.Size = New System.Drawing.Size(50, 20)
        Me.txtRounds.TabIndex = 3
        Me.txtRounds.Text = "0"
        '
        'lblNoOfRounds
        '
        Me.lblNoOfRounds.AutoSize = True
        Me.lblNoOfRounds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNoOfRounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNoOfRounds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoOfRounds.Location = New System.Drawing.Point(0, 7)
        Me.lblNoOfRounds.Name = "lblNoOfRounds"
        Me.lblNoOfRounds.Size = New System.Drawing.Size(69, 13)
        Me.lblNoOfRounds.SkipBackColorOverride = False
        Me.lblNoOfRounds.SkipFontOverride = False
        Me.lblNoOfRounds.SkipForeColorOverride = False
        Me.lblNoOfRounds.TabIndex = 2
        Me.lblNoOfRounds.Text = "No. Of Slices"
        '
        'pnlTime
        '
        Me.pnlTime.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTime.Controls.Add(Me.dtpEndTime)
        Me.pnlTime.Controls.Add(Me.CmpLabel1)
        Me.pnlTime.Controls.Add(Me.dtpStartTime)
        Me.pnlTime.Controls.Add(Me.CmpLabel2)
        Me.pnlTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pnlTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.pnlTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTime.Location = New System.Drawing.Point(335, 3)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(307, 58)
        Me.pnlTime.SkipBackColorOverride = False
        Me.pnlTime.SkipFontOverride = False
        Me.pnlTime.SkipForeColorOverride = False
        Me.pnlTime.TabIndex = 2
        Me.pnlTime.TabStop = False
        Me.pnlTime.Text = "Time"
        '
        'dtpEndTime
        '
        Me.dtpEndTime.CustomFormat = "dd/MM/ yyyy HH:mm"
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndTime.Location = New System.Drawing.Point(157, 25)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.Size = New System.Drawing.Size(142, 20)
        Me.dtpEndTime.TabIndex = 2
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(160, 12)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(52, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 4
        Me.CmpLabel1.Text = "End Time"
        '
        'dtpStartTime
        '
        Me.dtpStartTime.CustomFormat = "dd/MM/ yyyy HH:mm"
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartTime.Location = New System.Drawing.Point(6, 25)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.Size = New System.Drawing.Size(144, 20)
        Me.dtpStartTime.TabIndex = 0
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(4, 12)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(55, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 1
        Me.CmpLabel2.Text = "Start Time"
        '
        'btnPlace
        '
        Me.btnPlace.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPlace.ChangeBackGroundImageAtRunTime = False
        Me.btnPlace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPlace.Location = New System.Drawing.Point(231, 0)
        Me.btnPlace.Name = "btnPlace"
        Me.btnPlace.OverrideForeColor = False
        Me.btnPlace.Size = New System.Drawing.Size(60, 28)
        Me.btnPlace.TabIndex = 1
        Me.btnPlace.Text = "&Place"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(90, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(60, 28)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Refresh"
        '
        'btnStop
        '
        Me.btnStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnStop.ChangeBackGroundImageAtRunTime = False
        Me.btnStop.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnStop.Location = New System.Drawing.Point(509, 0)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.OverrideForeColor = False
        Me.btnStop.Size = New System.Drawing.Size(60, 28)
        Me.btnStop.TabIndex = 5
        Me.btnStop.Text = "Stop"
        '
        'btnSlice
        '
        Me.btnSlice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSlice.ChangeBackGroundImageAtRunTime = False
        Me.btnSlice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSlice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSlice.Location = New System.Drawing.Point(375, 0)
        Me.btnSlice.Name = "btnSlice"
        Me.btnSlice.OverrideForeColor = False
        Me.btnSlice.Size = New System.Drawing.Size(60, 28)
        Me.btnSlice.TabIndex = 0
        Me.btnSlice.Text = mstrOrderReason
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.btnStop)
        Me.pnlButtons.Controls.Add(Me.btnSlice)
        Me.pnlButtons.Controls.Add(Me.btnRefresh)
        Me.pnlButtons.Controls.Add(Me.btnPlace)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 164)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(642, 24)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 4
        '
        'pnlTestStrategy
        '
        Me.pnlTestStrategy.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTestStrategy.Controls.Add(Me.ctlInheritedList)
        Me.pnlTestStrategy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTestStrategy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTestStrategy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTestStrategy.Location = New System.Drawing.Point(0, 188)
        Me.pnlTestStrategy.Name = "pnlTestStrategy"
        Me.pnlTestStrategy.Size = New System.Drawing.Size(642, 310)
        Me.pnlTestStrategy.SkipBackColorOverride = False
        Me.pnlTestStrategy.SkipForeColorOverride = False
        Me.pnlTestStrategy.TabIndex = 20
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(642, 310)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 1
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'frmOrderSlicing
        '
        Me.AcceptButton = Me.btnSlice
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnStop
        Me.ClientSize = New System.Drawing.Size(642, 520)
        Me.Controls.Add(Me.pnlTestStrategy)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlScheme)
        Me.Controls.Add(Me.pnlScripSelector)
        Me.Controls.Add(Me.pnlStaticControls)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_MWLinked = True
        Me.MyText = "Order Slicing"
        Me.Name = "frmOrderSlicing"
        Me.Text = "Order Slicing"
        Me.Controls.SetChildIndex(Me.pnlStaticControls, 0)
        Me.Controls.SetChildIndex(Me.pnlScripSelector, 0)
        Me.Controls.SetChildIndex(Me.pnlScheme, 0)
        Me.Controls.SetChildIndex(Me.pnlButtons, 0)
        Me.Controls.SetChildIndex(Me.pnlTestStrategy, 0)
        Me.pnlStaticControls.ResumeLayout(False)
        Me.pnlStaticControls.PerformLayout()
        Me.pnlScripSelector.ResumeLayout(False)
        Me.pnlScripSearch.ResumeLayout(False)
        Me.pnlContractSearch.ResumeLayout(False)
        Me.pnlSecuritySearch.ResumeLayout(False)
        Me.pnlSecuritySearch.PerformLayout()
        Me.pnQuotelDetails.ResumeLayout(False)
        Me.pnQuotelDetails.PerformLayout()
        Me.pnlScheme.ResumeLayout(False)
        Me.pnlScheme.PerformLayout()
        Me.grpInterval.ResumeLayout(False)
        Me.grpInterval.PerformLayout()
        CType(Me.numIntervalSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numIntervalMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numIntervalHour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSlicingIndicator.ResumeLayout(False)
        Me.pnlQtyPerSlice.ResumeLayout(False)
        Me.pnlQtyPerSlice.PerformLayout()
        Me.pnlNoOfRounds.ResumeLayout(False)
        Me.pnlNoOfRounds.PerformLayout()
        Me.pnlTime.ResumeLayout(False)
        Me.pnlTime.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlTestStrategy.ResumeLayout(False)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
