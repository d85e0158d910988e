Imports System.ComponentModel

Partial Public Class frmUserAlerts
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New Container()
        lblUAExchange = New GUI.cmpLabel(components)
        cboUAEXID = New GUI.cmpCombobox(components)
        cboUASegmentId = New GUI.cmpCombobox(components)
        lblUAMarket = New GUI.cmpLabel(components)
        rbnUASecurity = New GUI.cmpRadioButton(components)
        rbnUAIndex = New GUI.cmpRadioButton(components)
        pnlSymbolSeries = New GUI.cmpPanel(components)
        txtUASymbol = New GUI.AutoCompleteTextBox()
        txtUASeries = New GUI.cmpTextbox(components)
        lblUASeries = New GUI.cmpLabel(components)
        lblUASymbol = New GUI.cmpLabel(components)
        pnlSecurityAlert = New GUI.cmpPanel(components)
        chkTradeValue = New GUI.cmpCheckbox(components)
        txtTradeValue = New GUI.cmpTextbox(components)
        cboTradeValue = New GUI.cmpCombobox(components)
        CmpLabel4 = New GUI.cmpLabel(components)
        CmpLabel3 = New GUI.cmpLabel(components)
        CmpLabel2 = New GUI.cmpLabel(components)
        CmpLabel1 = New GUI.cmpLabel(components)
        chkUpperCircuit = New GUI.cmpCheckbox(components)
        chkLowerCircuit = New GUI.cmpCheckbox(components)
        chkTradeVolume = New GUI.cmpCheckbox(components)
        chkArbitrage = New GUI.cmpCheckbox(components)
        chkMBPSell = New GUI.cmpCheckbox(components)
        chkMBPBuy = New GUI.cmpCheckbox(components)
        chkUALTPChange = New GUI.cmpCheckbox(components)
        chkLTP = New GUI.cmpCheckbox(components)
        pnlArbitrage = New GUI.cmpPanel(components)
        rbnArbitragePercent = New GUI.cmpRadioButton(components)
        rbnArbitrageAmount = New GUI.cmpRadioButton(components)
        pnlUALTPChange = New GUI.cmpPanel(components)
        rbnUALTPChangePercent = New GUI.cmpRadioButton(components)
        rbnUALTPChangeAmount = New GUI.cmpRadioButton(components)
        txtUpperCircuit = New GUI.cmpTextbox(components)
        txtLowerCircuit = New GUI.cmpTextbox(components)
        txtTradeVolume = New GUI.cmpTextbox(components)
        txtArbitrage = New GUI.cmpTextbox(components)
        txtMBPSell = New GUI.cmpTextbox(components)
        txtMBPBuy = New GUI.cmpTextbox(components)
        txtUALTPChange = New GUI.cmpTextbox(components)
        txtLTP = New GUI.cmpTextbox(components)
        cboLTP = New GUI.cmpCombobox(components)
        cboTradeVolume = New GUI.cmpCombobox(components)
        cboArbitrage = New GUI.cmpCombobox(components)
        cboMBPSell = New GUI.cmpCombobox(components)
        cboMBPBuy = New GUI.cmpCombobox(components)
        cboUALTPChange = New GUI.cmpCombobox(components)
        pnlIndexAlert = New GUI.cmpPanel(components)
        CmpLabel5 = New GUI.cmpLabel(components)
        CmpLabel6 = New GUI.cmpLabel(components)
        CmpLabel7 = New GUI.cmpLabel(components)
        CmpLabel8 = New GUI.cmpLabel(components)
        chkUAIndexChange = New GUI.cmpCheckbox(components)
        chkIndex = New GUI.cmpCheckbox(components)
        txtUAIndexChange = New GUI.cmpTextbox(components)
        cboUAIndexChange = New GUI.cmpCombobox(components)
        pnlUAIndexChange = New GUI.cmpPanel(components)
        rbnUAIndexChangePercent = New GUI.cmpRadioButton(components)
        rbnUAIndexChangeAmount = New GUI.cmpRadioButton(components)
        txtIndex = New GUI.cmpTextbox(components)
        cboIndex = New GUI.cmpCombobox(components)
        lblValidUpTo = New GUI.cmpLabel(components)
        dtpUAValidUpto = New DateTimePicker()
        cboUAInterval = New GUI.cmpCombobox(components)
        txtUACount = New GUI.cmpTextbox(components)
        lblCount = New GUI.cmpLabel(components)
        lblInterval = New GUI.cmpLabel(components)
        btnSave = New GUI.cmpButton(components)
        btnCancel = New GUI.cmpButton(components)
        lblIndices = New GUI.cmpLabel(components)
        cboUAIndexName = New GUI.cmpCombobox(components)
        gbxLevels = New GUI.cmpGroupBox(components)
        ctlContractSelector = New ContractSelector.ContractSelector()
        txtUABSEToken = New GUI.cmpTextbox(components)
        txtUALastUpdatedAt = New GUI.cmpTextbox(components)
        txtUAFIELD4 = New GUI.cmpTextbox(components)
        lblUABSEToken = New GUI.cmpLabel(components)
        lblUAFIELD4 = New GUI.cmpLabel(components)
        lblUALastUpdatedAt = New GUI.cmpLabel(components)
        lblIndexId = New GUI.cmpLabel(components)
        txtIndexId = New GUI.cmpTextbox(components)
        txtUAREMARKS = New System.Windows.Forms.RichTextBox()
        lblRemarks = New GUI.cmpLabel(components)
        pnlIndices = New GUI.cmpPanel(components)
        txtUAToken = New TextBox()
        txtUANSEToken = New TextBox()
        pnlSymbolSeries.SuspendLayout()
        pnlSecurityAlert.SuspendLayout()
        pnlArbitrage.SuspendLayout()
        pnlUALTPChange.SuspendLayout()
        pnlIndexAlert.SuspendLayout()
        pnlUAIndexChange.SuspendLayout()
        gbxLevels.SuspendLayout()
        pnlIndices.SuspendLayout()
        SuspendLayout()
        '
        'lblUAExchange
        '
        lblUAExchange.AutoSize = True
        lblUAExchange.BackColor = System.Drawing.SystemColors.Control
        lblUAExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUAExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblUAExchange.ForeColor = System.Drawing.SystemColors.ControlText
        lblUAExchange.Location = New System.Drawing.Point(19, 54)
        lblUAExchange.Name = "lblUAExchange"
        lblUAExchange.Size = New System.Drawing.Size(55, 13)
        lblUAExchange.SkipBackColorOverride = False
        lblUAExchange.SkipFontOverride = False
        lblUAExchange.SkipForeColorOverride = False
        lblUAExchange.TabIndex = 3
        lblUAExchange.Text = "Exchange"
        '
        'cboUAEXID
        '
        cboUAEXID.BackColor = System.Drawing.Color.White
        cboUAEXID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUAEXID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboUAEXID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboUAEXID.ForeColor = System.Drawing.SystemColors.ControlText
        cboUAEXID.IS_ReadOnly = False
        cboUAEXID.Location = New System.Drawing.Point(81, 53)
        cboUAEXID.Name = "cboUAEXID"
        cboUAEXID.Size = New System.Drawing.Size(67, 21)
        cboUAEXID.TabIndex = 4
        '
        'cboUASegmentId
        '
        cboUASegmentId.BackColor = System.Drawing.Color.White
        cboUASegmentId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUASegmentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboUASegmentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboUASegmentId.ForeColor = System.Drawing.SystemColors.ControlText
        cboUASegmentId.IS_ReadOnly = False
        cboUASegmentId.Location = New System.Drawing.Point(199, 53)
        cboUASegmentId.Name = "cboUASegmentId"
        cboUASegmentId.Size = New System.Drawing.Size(88, 21)
        cboUASegmentId.TabIndex = 5
        '
        'lblUAMarket
        '
        lblUAMarket.AutoSize = True
        lblUAMarket.BackColor = System.Drawing.SystemColors.Control
        lblUAMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUAMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblUAMarket.ForeColor = System.Drawing.SystemColors.ControlText
        lblUAMarket.Location = New System.Drawing.Point(153, 54)
        lblUAMarket.Name = "lblUAMarket"
        lblUAMarket.Size = New System.Drawing.Size(40, 13)
        lblUAMarket.SkipBackColorOverride = False
        lblUAMarket.SkipFontOverride = False
        lblUAMarket.SkipForeColorOverride = False
        lblUAMarket.TabIndex = 6
        lblUAMarket.Text = "Market"
        '
        'rbnUASecurity
        '
        rbnUASecurity.BackColor = System.Drawing.SystemColors.Control
        rbnUASecurity.Checked = True
        rbnUASecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnUASecurity.ForeColor = System.Drawing.SystemColors.ControlText
        rbnUASecurity.Location = New System.Drawing.Point(5, 13)
        rbnUASecurity.Name = "rbnUASecurity"
        rbnUASecurity.Size = New System.Drawing.Size(80, 16)
        rbnUASecurity.SkipBackColorOverride = False
        rbnUASecurity.SkipFontOverride = False
        rbnUASecurity.SkipForeColorOverride = False
        rbnUASecurity.TabIndex = 7
        rbnUASecurity.TabStop = True
        rbnUASecurity.Text = "Securities"
        rbnUASecurity.UseVisualStyleBackColor = False
        '
        'rbnUAIndex
        '
        rbnUAIndex.BackColor = System.Drawing.SystemColors.Control
        rbnUAIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnUAIndex.ForeColor = System.Drawing.SystemColors.ControlText
        rbnUAIndex.Location = New System.Drawing.Point(92, 13)
        rbnUAIndex.Name = "rbnUAIndex"
        rbnUAIndex.Size = New System.Drawing.Size(64, 16)
        rbnUAIndex.SkipBackColorOverride = False
        rbnUAIndex.SkipFontOverride = False
        rbnUAIndex.SkipForeColorOverride = False
        rbnUAIndex.TabIndex = 8
        rbnUAIndex.Text = "Indices"
        rbnUAIndex.UseVisualStyleBackColor = False
        '
        'pnlSymbolSeries
        '
        pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Control
        pnlSymbolSeries.Controls.Add(txtUASymbol)
        pnlSymbolSeries.Controls.Add(txtUASeries)
        pnlSymbolSeries.Controls.Add(lblUASeries)
        pnlSymbolSeries.Controls.Add(lblUASymbol)
        pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        pnlSymbolSeries.ForeColor = System.Drawing.SystemColors.ControlText
        pnlSymbolSeries.Location = New System.Drawing.Point(17, 106)
        pnlSymbolSeries.Name = "pnlSymbolSeries"
        pnlSymbolSeries.Size = New System.Drawing.Size(295, 34)
        pnlSymbolSeries.SkipBackColorOverride = False
        pnlSymbolSeries.SkipForeColorOverride = False
        pnlSymbolSeries.TabIndex = 67
        '
        'txtUASymbol
        '
        txtUASymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        txtUASymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        txtUASymbol.BackColor = System.Drawing.Color.White
        txtUASymbol.Choices = New String() {}
        txtUASymbol.ChoiceswithBlank = New String() {}
        txtUASymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        txtUASymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUASymbol.ForeColor = System.Drawing.SystemColors.ControlText
        txtUASymbol.IS_ReadOnly = False
        txtUASymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        txtUASymbol.Location = New System.Drawing.Point(51, 5)
        txtUASymbol.Name = "txtUASymbol"
        txtUASymbol.Size = New System.Drawing.Size(135, 21)
        txtUASymbol.TabIndex = 0
        '
        'txtUASeries
        '
        txtUASeries.BackColor = System.Drawing.Color.White
        txtUASeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUASeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUASeries.ForeColor = System.Drawing.SystemColors.ControlText
        txtUASeries.Location = New System.Drawing.Point(234, 5)
        txtUASeries.Name = "txtUASeries"
        txtUASeries.Size = New System.Drawing.Size(42, 20)
        txtUASeries.TabIndex = 1
        '
        'lblUASeries
        '
        lblUASeries.AutoSize = True
        lblUASeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUASeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblUASeries.ForeColor = System.Drawing.SystemColors.ControlText
        lblUASeries.Location = New System.Drawing.Point(192, 7)
        lblUASeries.Name = "lblUASeries"
        lblUASeries.Size = New System.Drawing.Size(36, 13)
        lblUASeries.SkipBackColorOverride = False
        lblUASeries.SkipFontOverride = False
        lblUASeries.SkipForeColorOverride = False
        lblUASeries.TabIndex = 57
        lblUASeries.Text = "Series"
        '
        'lblUASymbol
        '
        lblUASymbol.AutoSize = True
        lblUASymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUASymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblUASymbol.ForeColor = System.Drawing.SystemColors.ControlText
        lblUASymbol.Location = New System.Drawing.Point(6, 7)
        lblUASymbol.Name = "lblUASymbol"
        lblUASymbol.Size = New System.Drawing.Size(41, 13)
        lblUASymbol.SkipBackColorOverride = False
        lblUASymbol.SkipFontOverride = False
        lblUASymbol.SkipForeColorOverride = False
        lblUASymbol.TabIndex = 60
        lblUASymbol.Text = "Symbol"
        '
        'pnlSecurityAlert
        '
        pnlSecurityAlert.BackColor = System.Drawing.SystemColors.Control
        pnlSecurityAlert.Controls.Add(chkTradeValue)
        pnlSecurityAlert.Controls.Add(txtTradeValue)
        pnlSecurityAlert.Controls.Add(cboTradeValue)
        pnlSecurityAlert.Controls.Add(CmpLabel4)
        pnlSecurityAlert.Controls.Add(CmpLabel3)
        pnlSecurityAlert.Controls.Add(CmpLabel2)
        pnlSecurityAlert.Controls.Add(CmpLabel1)
        pnlSecurityAlert.Controls.Add(chkUpperCircuit)
        pnlSecurityAlert.Controls.Add(chkLowerCircuit)
        pnlSecurityAlert.Controls.Add(chkTradeVolume)
        pnlSecurityAlert.Controls.Add(chkArbitrage)
        pnlSecurityAlert.Controls.Add(chkMBPSell)
        pnlSecurityAlert.Controls.Add(chkMBPBuy)
        pnlSecurityAlert.Controls.Add(chkUALTPChange)
        pnlSecurityAlert.Controls.Add(chkLTP)
        pnlSecurityAlert.Controls.Add(pnlArbitrage)
        pnlSecurityAlert.Controls.Add(pnlUALTPChange)
        pnlSecurityAlert.Controls.Add(txtUpperCircuit)
        pnlSecurityAlert.Controls.Add(txtLowerCircuit)
        pnlSecurityAlert.Controls.Add(txtTradeVolume)
        pnlSecurityAlert.Controls.Add(txtArbitrage)
        pnlSecurityAlert.Controls.Add(txtMBPSell)
        pnlSecurityAlert.Controls.Add(txtMBPBuy)
        pnlSecurityAlert.Controls.Add(txtUALTPChange)
        pnlSecurityAlert.Controls.Add(txtLTP)
        pnlSecurityAlert.Controls.Add(cboLTP)
        pnlSecurityAlert.Controls.Add(cboTradeVolume)
        pnlSecurityAlert.Controls.Add(cboArbitrage)
        pnlSecurityAlert.Controls.Add(cboMBPSell)
        pnlSecurityAlert.Controls.Add(cboMBPBuy)
        pnlSecurityAlert.Controls.Add(cboUALTPChange)
        pnlSecurityAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        pnlSecurityAlert.ForeColor = System.Drawing.SystemColors.ControlText
        pnlSecurityAlert.Location = New System.Drawing.Point(15, 144)
        pnlSecurityAlert.Name = "pnlSecurityAlert"
        pnlSecurityAlert.Size = New System.Drawing.Size(640, 259)
        pnlSecurityAlert.SkipBackColorOverride = False
        pnlSecurityAlert.SkipForeColorOverride = False
        pnlSecurityAlert.TabIndex = 70
        '
        'chkTradeValue
        '
        chkTradeValue.BackColor = System.Drawing.SystemColors.Control
        chkTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        chkTradeValue.Location = New System.Drawing.Point(15, 147)
        chkTradeValue.Name = "chkTradeValue"
        chkTradeValue.Size = New System.Drawing.Size(96, 16)
        chkTradeValue.SkipBackColorOverride = False
        chkTradeValue.SkipFontOverride = False
        chkTradeValue.SkipForeColorOverride = False
        chkTradeValue.TabIndex = 108
        chkTradeValue.Text = "Trade Value"
        chkTradeValue.UseVisualStyleBackColor = False
        '
        'txtTradeValue
        '
        txtTradeValue.BackColor = System.Drawing.Color.White
        txtTradeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        txtTradeValue.Location = New System.Drawing.Point(295, 147)
        txtTradeValue.Name = "txtTradeValue"
        txtTradeValue.Size = New System.Drawing.Size(112, 20)
        txtTradeValue.TabIndex = 107
        '
        'cboTradeValue
        '
        cboTradeValue.BackColor = System.Drawing.Color.White
        cboTradeValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboTradeValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboTradeValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboTradeValue.ForeColor = System.Drawing.SystemColors.ControlText
        cboTradeValue.IS_ReadOnly = False
        cboTradeValue.Location = New System.Drawing.Point(127, 147)
        cboTradeValue.Name = "cboTradeValue"
        cboTradeValue.Size = New System.Drawing.Size(104, 21)
        cboTradeValue.TabIndex = 106
        '
        'CmpLabel4
        '
        CmpLabel4.AutoSize = True
        CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel4.Location = New System.Drawing.Point(328, 5)
        CmpLabel4.Name = "CmpLabel4"
        CmpLabel4.Size = New System.Drawing.Size(37, 13)
        CmpLabel4.SkipBackColorOverride = False
        CmpLabel4.SkipFontOverride = False
        CmpLabel4.SkipForeColorOverride = False
        CmpLabel4.TabIndex = 105
        CmpLabel4.Text = "Value "
        CmpLabel4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel3
        '
        CmpLabel3.AutoSize = True
        CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel3.Location = New System.Drawing.Point(471, 5)
        CmpLabel3.Name = "CmpLabel3"
        CmpLabel3.Size = New System.Drawing.Size(61, 13)
        CmpLabel3.SkipBackColorOverride = False
        CmpLabel3.SkipFontOverride = False
        CmpLabel3.SkipForeColorOverride = False
        CmpLabel3.TabIndex = 104
        CmpLabel3.Text = "Value Type"
        '
        'CmpLabel2
        '
        CmpLabel2.AutoSize = True
        CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel2.Location = New System.Drawing.Point(153, 5)
        CmpLabel2.Name = "CmpLabel2"
        CmpLabel2.Size = New System.Drawing.Size(34, 13)
        CmpLabel2.SkipBackColorOverride = False
        CmpLabel2.SkipFontOverride = False
        CmpLabel2.SkipForeColorOverride = False
        CmpLabel2.TabIndex = 103
        CmpLabel2.Text = " Type"
        CmpLabel2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel1
        '
        CmpLabel1.AutoSize = True
        CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel1.Location = New System.Drawing.Point(6, 5)
        CmpLabel1.Name = "CmpLabel1"
        CmpLabel1.Size = New System.Drawing.Size(58, 13)
        CmpLabel1.SkipBackColorOverride = False
        CmpLabel1.SkipFontOverride = False
        CmpLabel1.SkipForeColorOverride = False
        CmpLabel1.TabIndex = 102
        CmpLabel1.Text = "Price Type"
        '
        'chkUpperCircuit
        '
        chkUpperCircuit.BackColor = System.Drawing.SystemColors.Control
        chkUpperCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkUpperCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        chkUpperCircuit.Location = New System.Drawing.Point(15, 194)
        chkUpperCircuit.Name = "chkUpperCircuit"
        chkUpperCircuit.Size = New System.Drawing.Size(96, 16)
        chkUpperCircuit.SkipBackColorOverride = False
        chkUpperCircuit.SkipFontOverride = False
        chkUpperCircuit.SkipForeColorOverride = False
        chkUpperCircuit.TabIndex = 101
        chkUpperCircuit.Text = "Upper Circuit"
        chkUpperCircuit.UseVisualStyleBackColor = False
        '
        'chkLowerCircuit
        '
        chkLowerCircuit.BackColor = System.Drawing.SystemColors.Control
        chkLowerCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkLowerCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        chkLowerCircuit.Location = New System.Drawing.Point(15, 170)
        chkLowerCircuit.Name = "chkLowerCircuit"
        chkLowerCircuit.Size = New System.Drawing.Size(96, 16)
        chkLowerCircuit.SkipBackColorOverride = False
        chkLowerCircuit.SkipFontOverride = False
        chkLowerCircuit.SkipForeColorOverride = False
        chkLowerCircuit.TabIndex = 100
        chkLowerCircuit.Text = "Lower Circuit"
        chkLowerCircuit.UseVisualStyleBackColor = False
        '
        'chkTradeVolume
        '
        chkTradeVolume.BackColor = System.Drawing.SystemColors.Control
        chkTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        chkTradeVolume.Location = New System.Drawing.Point(15, 123)
        chkTradeVolume.Name = "chkTradeVolume"
        chkTradeVolume.Size = New System.Drawing.Size(96, 16)
        chkTradeVolume.SkipBackColorOverride = False
        chkTradeVolume.SkipFontOverride = False
        chkTradeVolume.SkipForeColorOverride = False
        chkTradeVolume.TabIndex = 99
        chkTradeVolume.Text = "Trade Volume"
        chkTradeVolume.UseVisualStyleBackColor = False
        '
        'chkArbitrage
        '
        chkArbitrage.BackColor = System.Drawing.SystemColors.Control
        chkArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        chkArbitrage.Location = New System.Drawing.Point(15, 218)
        chkArbitrage.Name = "chkArbitrage"
        chkArbitrage.Size = New System.Drawing.Size(105, 21)
        chkArbitrage.SkipBackColorOverride = False
        chkArbitrage.SkipFontOverride = False
        chkArbitrage.SkipForeColorOverride = False
        chkArbitrage.TabIndex = 98
        chkArbitrage.Text = "Arbitrage"
        chkArbitrage.UseVisualStyleBackColor = False
        '
        'chkMBPSell
        '
        chkMBPSell.BackColor = System.Drawing.SystemColors.Control
        chkMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        chkMBPSell.Location = New System.Drawing.Point(15, 99)
        chkMBPSell.Name = "chkMBPSell"
        chkMBPSell.Size = New System.Drawing.Size(88, 16)
        chkMBPSell.SkipBackColorOverride = False
        chkMBPSell.SkipFontOverride = False
        chkMBPSell.SkipForeColorOverride = False
        chkMBPSell.TabIndex = 97
        chkMBPSell.Text = "MBP Sell"
        chkMBPSell.UseVisualStyleBackColor = False
        '
        'chkMBPBuy
        '
        chkMBPBuy.BackColor = System.Drawing.SystemColors.Control
        chkMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        chkMBPBuy.Location = New System.Drawing.Point(15, 74)
        chkMBPBuy.Name = "chkMBPBuy"
        chkMBPBuy.Size = New System.Drawing.Size(88, 16)
        chkMBPBuy.SkipBackColorOverride = False
        chkMBPBuy.SkipFontOverride = False
        chkMBPBuy.SkipForeColorOverride = False
        chkMBPBuy.TabIndex = 96
        chkMBPBuy.Text = "MBP Buy"
        chkMBPBuy.UseVisualStyleBackColor = False
        '
        'chkUALTPChange
        '
        chkUALTPChange.BackColor = System.Drawing.SystemColors.Control
        chkUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        chkUALTPChange.Location = New System.Drawing.Point(15, 50)
        chkUALTPChange.Name = "chkUALTPChange"
        chkUALTPChange.Size = New System.Drawing.Size(96, 16)
        chkUALTPChange.SkipBackColorOverride = False
        chkUALTPChange.SkipFontOverride = False
        chkUALTPChange.SkipForeColorOverride = False
        chkUALTPChange.TabIndex = 95
        chkUALTPChange.Text = "LTP Change"
        chkUALTPChange.UseVisualStyleBackColor = False
        '
        'chkLTP
        '
        chkLTP.BackColor = System.Drawing.SystemColors.Control
        chkLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkLTP.ForeColor = System.Drawing.SystemColors.ControlText
        chkLTP.Location = New System.Drawing.Point(15, 25)
        chkLTP.Name = "chkLTP"
        chkLTP.Size = New System.Drawing.Size(64, 16)
        chkLTP.SkipBackColorOverride = False
        chkLTP.SkipFontOverride = False
        chkLTP.SkipForeColorOverride = False
        chkLTP.TabIndex = 94
        chkLTP.Text = "LTP"
        chkLTP.UseVisualStyleBackColor = False
        '
        'pnlArbitrage
        '
        pnlArbitrage.BackColor = System.Drawing.SystemColors.Control
        pnlArbitrage.Controls.Add(rbnArbitragePercent)
        pnlArbitrage.Controls.Add(rbnArbitrageAmount)
        pnlArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        pnlArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        pnlArbitrage.Location = New System.Drawing.Point(439, 215)
        pnlArbitrage.Name = "pnlArbitrage"
        pnlArbitrage.Size = New System.Drawing.Size(185, 24)
        pnlArbitrage.SkipBackColorOverride = False
        pnlArbitrage.SkipForeColorOverride = False
        pnlArbitrage.TabIndex = 87
        '
        'rbnArbitragePercent
        '
        rbnArbitragePercent.BackColor = System.Drawing.SystemColors.Control
        rbnArbitragePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnArbitragePercent.ForeColor = System.Drawing.SystemColors.ControlText
        rbnArbitragePercent.Location = New System.Drawing.Point(92, 2)
        rbnArbitragePercent.Name = "rbnArbitragePercent"
        rbnArbitragePercent.Size = New System.Drawing.Size(90, 19)
        rbnArbitragePercent.SkipBackColorOverride = False
        rbnArbitragePercent.SkipFontOverride = False
        rbnArbitragePercent.SkipForeColorOverride = False
        rbnArbitragePercent.TabIndex = 83
        rbnArbitragePercent.Text = "Percentage"
        rbnArbitragePercent.UseVisualStyleBackColor = False
        '
        'rbnArbitrageAmount
        '
        rbnArbitrageAmount.BackColor = System.Drawing.SystemColors.Control
        rbnArbitrageAmount.Checked = True
        rbnArbitrageAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnArbitrageAmount.ForeColor = System.Drawing.SystemColors.ControlText
        rbnArbitrageAmount.Location = New System.Drawing.Point(12, 1)
        rbnArbitrageAmount.Name = "rbnArbitrageAmount"
        rbnArbitrageAmount.Size = New System.Drawing.Size(77, 21)
        rbnArbitrageAmount.SkipBackColorOverride = False
        rbnArbitrageAmount.SkipFontOverride = False
        rbnArbitrageAmount.SkipForeColorOverride = False
        rbnArbitrageAmount.TabIndex = 82
        rbnArbitrageAmount.TabStop = True
        rbnArbitrageAmount.Text = "Amount"
        rbnArbitrageAmount.UseVisualStyleBackColor = False
        '
        'pnlUALTPChange
        '
        pnlUALTPChange.BackColor = System.Drawing.SystemColors.Control
        pnlUALTPChange.Controls.Add(rbnUALTPChangePercent)
        pnlUALTPChange.Controls.Add(rbnUALTPChangeAmount)
        pnlUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        pnlUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        pnlUALTPChange.Location = New System.Drawing.Point(439, 45)
        pnlUALTPChange.Name = "pnlUALTPChange"
        pnlUALTPChange.Size = New System.Drawing.Size(185, 26)
        pnlUALTPChange.SkipBackColorOverride = False
        pnlUALTPChange.SkipForeColorOverride = False
        pnlUALTPChange.TabIndex = 86
        '
        'rbnUALTPChangePercent
        '
        rbnUALTPChangePercent.BackColor = System.Drawing.SystemColors.Control
        rbnUALTPChangePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnUALTPChangePercent.ForeColor = System.Drawing.SystemColors.ControlText
        rbnUALTPChangePercent.Location = New System.Drawing.Point(92, 1)
        rbnUALTPChangePercent.Name = "rbnUALTPChangePercent"
        rbnUALTPChangePercent.Size = New System.Drawing.Size(90, 22)
        rbnUALTPChangePercent.SkipBackColorOverride = False
        rbnUALTPChangePercent.SkipFontOverride = False
        rbnUALTPChangePercent.SkipForeColorOverride = False
        rbnUALTPChangePercent.TabIndex = 83
        rbnUALTPChangePercent.Text = "Percentage"
        rbnUALTPChangePercent.UseVisualStyleBackColor = False
        '
        'rbnUALTPChangeAmount
        '
        rbnUALTPChangeAmount.BackColor = System.Drawing.SystemColors.Control
        rbnUALTPChangeAmount.Checked = True
        rbnUALTPChangeAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnUALTPChangeAmount.ForeColor = System.Drawing.SystemColors.ControlText
        rbnUALTPChangeAmount.Location = New System.Drawing.Point(9, 1)
        rbnUALTPChangeAmount.Name = "rbnUALTPChangeAmount"
        rbnUALTPChangeAmount.Size = New System.Drawing.Size(80, 22)
        rbnUALTPChangeAmount.SkipBackColorOverride = False
        rbnUALTPChangeAmount.SkipFontOverride = False
        rbnUALTPChangeAmount.SkipForeColorOverride = False
        rbnUALTPChangeAmount.TabIndex = 82
        rbnUALTPChangeAmount.TabStop = True
        rbnUALTPChangeAmount.Text = "Amount"
        rbnUALTPChangeAmount.UseVisualStyleBackColor = False
        '
        'txtUpperCircuit
        '
        txtUpperCircuit.BackColor = System.Drawing.Color.White
        txtUpperCircuit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUpperCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUpperCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        txtUpperCircuit.Location = New System.Drawing.Point(295, 194)
        txtUpperCircuit.Name = "txtUpperCircuit"
        txtUpperCircuit.Size = New System.Drawing.Size(112, 20)
        txtUpperCircuit.TabIndex = 81
        txtUpperCircuit.Visible = False
        txtUpperCircuit.WordWrap = False
        '
        'txtLowerCircuit
        '
        txtLowerCircuit.BackColor = System.Drawing.Color.White
        txtLowerCircuit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtLowerCircuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtLowerCircuit.ForeColor = System.Drawing.SystemColors.ControlText
        txtLowerCircuit.Location = New System.Drawing.Point(295, 170)
        txtLowerCircuit.Name = "txtLowerCircuit"
        txtLowerCircuit.Size = New System.Drawing.Size(112, 20)
        txtLowerCircuit.TabIndex = 80
        txtLowerCircuit.Visible = False
        txtLowerCircuit.WordWrap = False
        '
        'txtTradeVolume
        '
        txtTradeVolume.BackColor = System.Drawing.Color.White
        txtTradeVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        txtTradeVolume.Location = New System.Drawing.Point(295, 123)
        txtTradeVolume.Name = "txtTradeVolume"
        txtTradeVolume.Size = New System.Drawing.Size(112, 20)
        txtTradeVolume.TabIndex = 79
        '
        'txtArbitrage
        '
        txtArbitrage.BackColor = System.Drawing.Color.White
        txtArbitrage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        txtArbitrage.Location = New System.Drawing.Point(295, 218)
        txtArbitrage.Name = "txtArbitrage"
        txtArbitrage.Size = New System.Drawing.Size(112, 20)
        txtArbitrage.TabIndex = 78
        '
        'txtMBPSell
        '
        txtMBPSell.BackColor = System.Drawing.Color.White
        txtMBPSell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        txtMBPSell.Location = New System.Drawing.Point(295, 99)
        txtMBPSell.Name = "txtMBPSell"
        txtMBPSell.Size = New System.Drawing.Size(112, 20)
        txtMBPSell.TabIndex = 77
        '
        'txtMBPBuy
        '
        txtMBPBuy.BackColor = System.Drawing.Color.White
        txtMBPBuy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        txtMBPBuy.Location = New System.Drawing.Point(295, 74)
        txtMBPBuy.Name = "txtMBPBuy"
        txtMBPBuy.Size = New System.Drawing.Size(112, 20)
        txtMBPBuy.TabIndex = 76
        '
        'txtUALTPChange
        '
        txtUALTPChange.BackColor = System.Drawing.Color.White
        txtUALTPChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        txtUALTPChange.Location = New System.Drawing.Point(295, 50)
        txtUALTPChange.Name = "txtUALTPChange"
        txtUALTPChange.Size = New System.Drawing.Size(111, 20)
        txtUALTPChange.TabIndex = 75
        '
        'txtLTP
        '
        txtLTP.BackColor = System.Drawing.Color.White
        txtLTP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtLTP.ForeColor = System.Drawing.SystemColors.ControlText
        txtLTP.Location = New System.Drawing.Point(295, 25)
        txtLTP.Name = "txtLTP"
        txtLTP.Size = New System.Drawing.Size(112, 20)
        txtLTP.TabIndex = 74
        '
        'cboLTP
        '
        cboLTP.BackColor = System.Drawing.Color.White
        cboLTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboLTP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboLTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboLTP.ForeColor = System.Drawing.SystemColors.ControlText
        cboLTP.IS_ReadOnly = False
        cboLTP.Location = New System.Drawing.Point(128, 25)
        cboLTP.Name = "cboLTP"
        cboLTP.Size = New System.Drawing.Size(104, 21)
        cboLTP.TabIndex = 73
        '
        'cboTradeVolume
        '
        cboTradeVolume.BackColor = System.Drawing.Color.White
        cboTradeVolume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboTradeVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboTradeVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboTradeVolume.ForeColor = System.Drawing.SystemColors.ControlText
        cboTradeVolume.IS_ReadOnly = False
        cboTradeVolume.Location = New System.Drawing.Point(127, 123)
        cboTradeVolume.Name = "cboTradeVolume"
        cboTradeVolume.Size = New System.Drawing.Size(104, 21)
        cboTradeVolume.TabIndex = 70
        '
        'cboArbitrage
        '
        cboArbitrage.BackColor = System.Drawing.Color.White
        cboArbitrage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboArbitrage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboArbitrage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboArbitrage.ForeColor = System.Drawing.SystemColors.ControlText
        cboArbitrage.IS_ReadOnly = False
        cboArbitrage.Location = New System.Drawing.Point(127, 218)
        cboArbitrage.Name = "cboArbitrage"
        cboArbitrage.Size = New System.Drawing.Size(104, 21)
        cboArbitrage.TabIndex = 69
        '
        'cboMBPSell
        '
        cboMBPSell.BackColor = System.Drawing.Color.White
        cboMBPSell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboMBPSell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboMBPSell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboMBPSell.ForeColor = System.Drawing.SystemColors.ControlText
        cboMBPSell.IS_ReadOnly = False
        cboMBPSell.Location = New System.Drawing.Point(127, 99)
        cboMBPSell.Name = "cboMBPSell"
        cboMBPSell.Size = New System.Drawing.Size(104, 21)
        cboMBPSell.TabIndex = 68
        '
        'cboMBPBuy
        '
        cboMBPBuy.BackColor = System.Drawing.Color.White
        cboMBPBuy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboMBPBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboMBPBuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboMBPBuy.ForeColor = System.Drawing.SystemColors.ControlText
        cboMBPBuy.IS_ReadOnly = False
        cboMBPBuy.Location = New System.Drawing.Point(127, 74)
        cboMBPBuy.Name = "cboMBPBuy"
        cboMBPBuy.Size = New System.Drawing.Size(104, 21)
        cboMBPBuy.TabIndex = 67
        '
        'cboUALTPChange
        '
        cboUALTPChange.BackColor = System.Drawing.Color.White
        cboUALTPChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUALTPChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboUALTPChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboUALTPChange.ForeColor = System.Drawing.SystemColors.ControlText
        cboUALTPChange.IS_ReadOnly = False
        cboUALTPChange.Location = New System.Drawing.Point(127, 50)
        cboUALTPChange.Name = "cboUALTPChange"
        cboUALTPChange.Size = New System.Drawing.Size(104, 21)
        cboUALTPChange.TabIndex = 66
        '
        'pnlIndexAlert
        '
        pnlIndexAlert.BackColor = System.Drawing.SystemColors.Control
        pnlIndexAlert.Controls.Add(CmpLabel5)
        pnlIndexAlert.Controls.Add(CmpLabel6)
        pnlIndexAlert.Controls.Add(CmpLabel7)
        pnlIndexAlert.Controls.Add(CmpLabel8)
        pnlIndexAlert.Controls.Add(chkUAIndexChange)
        pnlIndexAlert.Controls.Add(chkIndex)
        pnlIndexAlert.Controls.Add(txtUAIndexChange)
        pnlIndexAlert.Controls.Add(cboUAIndexChange)
        pnlIndexAlert.Controls.Add(pnlUAIndexChange)
        pnlIndexAlert.Controls.Add(txtIndex)
        pnlIndexAlert.Controls.Add(cboIndex)
        pnlIndexAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        pnlIndexAlert.ForeColor = System.Drawing.SystemColors.ControlText
        pnlIndexAlert.Location = New System.Drawing.Point(16, 194)
        pnlIndexAlert.Name = "pnlIndexAlert"
        pnlIndexAlert.Size = New System.Drawing.Size(640, 128)
        pnlIndexAlert.SkipBackColorOverride = False
        pnlIndexAlert.SkipForeColorOverride = False
        pnlIndexAlert.TabIndex = 72
        '
        'CmpLabel5
        '
        CmpLabel5.AutoSize = True
        CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel5.Location = New System.Drawing.Point(287, 5)
        CmpLabel5.Name = "CmpLabel5"
        CmpLabel5.Size = New System.Drawing.Size(37, 13)
        CmpLabel5.SkipBackColorOverride = False
        CmpLabel5.SkipFontOverride = False
        CmpLabel5.SkipForeColorOverride = False
        CmpLabel5.TabIndex = 109
        CmpLabel5.Text = "Value "
        CmpLabel5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel6
        '
        CmpLabel6.AutoSize = True
        CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel6.Location = New System.Drawing.Point(463, 5)
        CmpLabel6.Name = "CmpLabel6"
        CmpLabel6.Size = New System.Drawing.Size(61, 13)
        CmpLabel6.SkipBackColorOverride = False
        CmpLabel6.SkipFontOverride = False
        CmpLabel6.SkipForeColorOverride = False
        CmpLabel6.TabIndex = 108
        CmpLabel6.Text = "Value Type"
        '
        'CmpLabel7
        '
        CmpLabel7.AutoSize = True
        CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel7.Location = New System.Drawing.Point(127, 5)
        CmpLabel7.Name = "CmpLabel7"
        CmpLabel7.Size = New System.Drawing.Size(34, 13)
        CmpLabel7.SkipBackColorOverride = False
        CmpLabel7.SkipFontOverride = False
        CmpLabel7.SkipForeColorOverride = False
        CmpLabel7.TabIndex = 107
        CmpLabel7.Text = " Type"
        CmpLabel7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CmpLabel8
        '
        CmpLabel8.AutoSize = True
        CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel8.Location = New System.Drawing.Point(15, 5)
        CmpLabel8.Name = "CmpLabel8"
        CmpLabel8.Size = New System.Drawing.Size(58, 13)
        CmpLabel8.SkipBackColorOverride = False
        CmpLabel8.SkipFontOverride = False
        CmpLabel8.SkipForeColorOverride = False
        CmpLabel8.TabIndex = 106
        CmpLabel8.Text = "Price Type"
        '
        'chkUAIndexChange
        '
        chkUAIndexChange.BackColor = System.Drawing.SystemColors.Control
        chkUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        chkUAIndexChange.Location = New System.Drawing.Point(15, 77)
        chkUAIndexChange.Name = "chkUAIndexChange"
        chkUAIndexChange.Size = New System.Drawing.Size(104, 16)
        chkUAIndexChange.SkipBackColorOverride = False
        chkUAIndexChange.SkipFontOverride = False
        chkUAIndexChange.SkipForeColorOverride = False
        chkUAIndexChange.TabIndex = 95
        chkUAIndexChange.Text = "Index Change"
        chkUAIndexChange.UseVisualStyleBackColor = False
        '
        'chkIndex
        '
        chkIndex.BackColor = System.Drawing.SystemColors.Control
        chkIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        chkIndex.ForeColor = System.Drawing.SystemColors.ControlText
        chkIndex.Location = New System.Drawing.Point(15, 37)
        chkIndex.Name = "chkIndex"
        chkIndex.Size = New System.Drawing.Size(96, 16)
        chkIndex.SkipBackColorOverride = False
        chkIndex.SkipFontOverride = False
        chkIndex.SkipForeColorOverride = False
        chkIndex.TabIndex = 94
        chkIndex.Text = "Index"
        chkIndex.UseVisualStyleBackColor = False
        '
        'txtUAIndexChange
        '
        txtUAIndexChange.BackColor = System.Drawing.Color.White
        txtUAIndexChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        txtUAIndexChange.Location = New System.Drawing.Point(295, 77)
        txtUAIndexChange.Name = "txtUAIndexChange"
        txtUAIndexChange.Size = New System.Drawing.Size(111, 20)
        txtUAIndexChange.TabIndex = 93
        '
        'cboUAIndexChange
        '
        cboUAIndexChange.BackColor = System.Drawing.Color.White
        cboUAIndexChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUAIndexChange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        cboUAIndexChange.IS_ReadOnly = False
        cboUAIndexChange.Location = New System.Drawing.Point(127, 77)
        cboUAIndexChange.Name = "cboUAIndexChange"
        cboUAIndexChange.Size = New System.Drawing.Size(104, 21)
        cboUAIndexChange.TabIndex = 92
        '
        'pnlUAIndexChange
        '
        pnlUAIndexChange.BackColor = System.Drawing.SystemColors.Control
        pnlUAIndexChange.Controls.Add(rbnUAIndexChangePercent)
        pnlUAIndexChange.Controls.Add(rbnUAIndexChangeAmount)
        pnlUAIndexChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        pnlUAIndexChange.ForeColor = System.Drawing.SystemColors.ControlText
        pnlUAIndexChange.Location = New System.Drawing.Point(439, 69)
        pnlUAIndexChange.Name = "pnlUAIndexChange"
        pnlUAIndexChange.Size = New System.Drawing.Size(168, 27)
        pnlUAIndexChange.SkipBackColorOverride = False
        pnlUAIndexChange.SkipForeColorOverride = False
        pnlUAIndexChange.TabIndex = 90
        '
        'rbnUAIndexChangePercent
        '
        rbnUAIndexChangePercent.BackColor = System.Drawing.SystemColors.Control
        rbnUAIndexChangePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnUAIndexChangePercent.ForeColor = System.Drawing.SystemColors.ControlText
        rbnUAIndexChangePercent.Location = New System.Drawing.Point(76, 3)
        rbnUAIndexChangePercent.Name = "rbnUAIndexChangePercent"
        rbnUAIndexChangePercent.Size = New System.Drawing.Size(90, 22)
        rbnUAIndexChangePercent.SkipBackColorOverride = False
        rbnUAIndexChangePercent.SkipFontOverride = False
        rbnUAIndexChangePercent.SkipForeColorOverride = False
        rbnUAIndexChangePercent.TabIndex = 83
        rbnUAIndexChangePercent.Text = "Percentage"
        rbnUAIndexChangePercent.UseVisualStyleBackColor = False
        '
        'rbnUAIndexChangeAmount
        '
        rbnUAIndexChangeAmount.BackColor = System.Drawing.SystemColors.Control
        rbnUAIndexChangeAmount.Checked = True
        rbnUAIndexChangeAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        rbnUAIndexChangeAmount.ForeColor = System.Drawing.SystemColors.ControlText
        rbnUAIndexChangeAmount.Location = New System.Drawing.Point(12, 3)
        rbnUAIndexChangeAmount.Name = "rbnUAIndexChangeAmount"
        rbnUAIndexChangeAmount.Size = New System.Drawing.Size(77, 21)
        rbnUAIndexChangeAmount.SkipBackColorOverride = False
        rbnUAIndexChangeAmount.SkipFontOverride = False
        rbnUAIndexChangeAmount.SkipForeColorOverride = False
        rbnUAIndexChangeAmount.TabIndex = 82
        rbnUAIndexChangeAmount.TabStop = True
        rbnUAIndexChangeAmount.Text = "Amount"
        rbnUAIndexChangeAmount.UseVisualStyleBackColor = False
        '
        'txtIndex
        '
        txtIndex.BackColor = System.Drawing.Color.White
        txtIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtIndex.ForeColor = System.Drawing.SystemColors.ControlText
        txtIndex.Location = New System.Drawing.Point(295, 37)
        txtIndex.Name = "txtIndex"
        txtIndex.Size = New System.Drawing.Size(111, 20)
        txtIndex.TabIndex = 89
        '
        'cboIndex
        '
        cboIndex.BackColor = System.Drawing.Color.White
        cboIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboIndex.ForeColor = System.Drawing.SystemColors.ControlText
        cboIndex.IS_ReadOnly = False
        cboIndex.Location = New System.Drawing.Point(127, 37)
        cboIndex.Name = "cboIndex"
        cboIndex.Size = New System.Drawing.Size(104, 21)
        cboIndex.TabIndex = 88
        '
        'lblValidUpTo
        '
        lblValidUpTo.AutoSize = True
        lblValidUpTo.BackColor = System.Drawing.SystemColors.Control
        lblValidUpTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblValidUpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblValidUpTo.ForeColor = System.Drawing.SystemColors.ControlText
        lblValidUpTo.Location = New System.Drawing.Point(477, 54)
        lblValidUpTo.Name = "lblValidUpTo"
        lblValidUpTo.Size = New System.Drawing.Size(63, 13)
        lblValidUpTo.SkipBackColorOverride = False
        lblValidUpTo.SkipFontOverride = False
        lblValidUpTo.SkipForeColorOverride = False
        lblValidUpTo.TabIndex = 75
        lblValidUpTo.Text = "Valid Up To"
        '
        'dtpUAValidUpto
        '
        dtpUAValidUpto.CustomFormat = "MMMM dd, yyyy"
        dtpUAValidUpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        dtpUAValidUpto.Location = New System.Drawing.Point(551, 52)
        dtpUAValidUpto.MinDate = New Date(2012, 4, 23, 0, 0, 0, 0)
        dtpUAValidUpto.Name = "dtpUAValidUpto"
        dtpUAValidUpto.Size = New System.Drawing.Size(170, 20)
        dtpUAValidUpto.TabIndex = 76
        dtpUAValidUpto.Value = New Date(2012, 4, 23, 0, 0, 0, 0)
        '
        'cboUAInterval
        '
        cboUAInterval.BackColor = System.Drawing.Color.White
        cboUAInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboUAInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboUAInterval.ForeColor = System.Drawing.SystemColors.ControlText
        cboUAInterval.IS_ReadOnly = False
        cboUAInterval.Location = New System.Drawing.Point(346, 52)
        cboUAInterval.Name = "cboUAInterval"
        cboUAInterval.Size = New System.Drawing.Size(54, 21)
        cboUAInterval.TabIndex = 77
        '
        'txtUACount
        '
        txtUACount.BackColor = System.Drawing.Color.White
        txtUACount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUACount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUACount.ForeColor = System.Drawing.SystemColors.ControlText
        txtUACount.Location = New System.Drawing.Point(443, 52)
        txtUACount.Name = "txtUACount"
        txtUACount.Size = New System.Drawing.Size(32, 20)
        txtUACount.TabIndex = 78
        '
        'lblCount
        '
        lblCount.AutoSize = True
        lblCount.BackColor = System.Drawing.SystemColors.Control
        lblCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblCount.ForeColor = System.Drawing.SystemColors.ControlText
        lblCount.Location = New System.Drawing.Point(406, 55)
        lblCount.Name = "lblCount"
        lblCount.Size = New System.Drawing.Size(35, 13)
        lblCount.SkipBackColorOverride = False
        lblCount.SkipFontOverride = False
        lblCount.SkipForeColorOverride = False
        lblCount.TabIndex = 79
        lblCount.Text = "Count"
        '
        'lblInterval
        '
        lblInterval.AutoSize = True
        lblInterval.BackColor = System.Drawing.SystemColors.Control
        lblInterval.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblInterval.ForeColor = System.Drawing.SystemColors.ControlText
        lblInterval.Location = New System.Drawing.Point(296, 54)
        lblInterval.Name = "lblInterval"
        lblInterval.Size = New System.Drawing.Size(42, 13)
        lblInterval.SkipBackColorOverride = False
        lblInterval.SkipFontOverride = False
        lblInterval.SkipForeColorOverride = False
        lblInterval.TabIndex = 80
        lblInterval.Text = "Interval"
        '
        'btnSave
        '
        btnSave.ChangeBackGroundImageAtRunTime = False
        btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        btnSave.Location = New System.Drawing.Point(463, 439)
        btnSave.Name = "btnSave"
        btnSave.OverrideForeColor = False
        btnSave.Size = New System.Drawing.Size(80, 24)
        btnSave.TabIndex = 81
        btnSave.Text = "&Save"
        '
        'btnCancel
        '
        btnCancel.ChangeBackGroundImageAtRunTime = False
        btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        btnCancel.Location = New System.Drawing.Point(551, 439)
        btnCancel.Name = "btnCancel"
        btnCancel.OverrideForeColor = False
        btnCancel.Size = New System.Drawing.Size(88, 24)
        btnCancel.TabIndex = 82
        btnCancel.Text = "&Cancel"
        '
        'lblIndices
        '
        lblIndices.AutoSize = True
        lblIndices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblIndices.ForeColor = System.Drawing.SystemColors.ControlText
        lblIndices.Location = New System.Drawing.Point(2, 6)
        lblIndices.Name = "lblIndices"
        lblIndices.Size = New System.Drawing.Size(41, 13)
        lblIndices.SkipBackColorOverride = False
        lblIndices.SkipFontOverride = False
        lblIndices.SkipForeColorOverride = False
        lblIndices.TabIndex = 83
        lblIndices.Text = "Indices"
        lblIndices.Visible = False
        '
        'cboUAIndexName
        '
        cboUAIndexName.BackColor = System.Drawing.Color.White
        cboUAIndexName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUAIndexName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboUAIndexName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        cboUAIndexName.ForeColor = System.Drawing.SystemColors.ControlText
        cboUAIndexName.IS_ReadOnly = False
        cboUAIndexName.Location = New System.Drawing.Point(50, 6)
        cboUAIndexName.Name = "cboUAIndexName"
        cboUAIndexName.Size = New System.Drawing.Size(120, 21)
        cboUAIndexName.TabIndex = 84
        cboUAIndexName.Visible = False
        '
        'gbxLevels
        '
        gbxLevels.Controls.Add(rbnUASecurity)
        gbxLevels.Controls.Add(rbnUAIndex)
        gbxLevels.Location = New System.Drawing.Point(15, 7)
        gbxLevels.Name = "gbxLevels"
        gbxLevels.Size = New System.Drawing.Size(160, 40)
        gbxLevels.TabIndex = 85
        gbxLevels.TabStop = False
        gbxLevels.Text = "Levels"
        '
        'ctlContractSelector
        '
        ctlContractSelector.BackColor = System.Drawing.SystemColors.Control
        ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        ctlContractSelector.ContractSelectorResize = False
        ctlContractSelector.CurrentToken = 0
        ctlContractSelector.DisplayStrikePrice = "-1"
        ctlContractSelector.ExpiryDate = ""
        ctlContractSelector.ExpiryDates = Nothing
        ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        ctlContractSelector.InstrumentName = ""
        ctlContractSelector.InstrumentNames = Nothing
        ctlContractSelector.IsBlankExpiryAllow = False
        ctlContractSelector.Location = New System.Drawing.Point(15, 79)
        ctlContractSelector.MakeLablesBold = False
        ctlContractSelector.Name = "ctlContractSelector"
        ctlContractSelector.OptionType = ""
        ctlContractSelector.SelectFirstExpiryDate = False
        ctlContractSelector.ShowExpiryDate = True
        ctlContractSelector.ShowInstrumentName = True
        ctlContractSelector.ShowMultipleStrikePrice = False
        ctlContractSelector.ShowNameInSymbol = False
        ctlContractSelector.ShowOptionType = True
        ctlContractSelector.ShowStrikePrice = True
        ctlContractSelector.ShowSymbol = True
        ctlContractSelector.Size = New System.Drawing.Size(650, 40)
        ctlContractSelector.SkipOverride = False
        ctlContractSelector.StrikePrices = Nothing
        ctlContractSelector.Symbol = ""
        ctlContractSelector.TabIndex = 86
        '
        'txtUABSEToken
        '
        txtUABSEToken.BackColor = System.Drawing.Color.White
        txtUABSEToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUABSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUABSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        txtUABSEToken.Location = New System.Drawing.Point(79, 781)
        txtUABSEToken.Name = "txtUABSEToken"
        txtUABSEToken.Size = New System.Drawing.Size(104, 20)
        txtUABSEToken.TabIndex = 93
        txtUABSEToken.Visible = False
        '
        'txtUALastUpdatedAt
        '
        txtUALastUpdatedAt.BackColor = System.Drawing.Color.White
        txtUALastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUALastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUALastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        txtUALastUpdatedAt.Location = New System.Drawing.Point(527, 781)
        txtUALastUpdatedAt.Name = "txtUALastUpdatedAt"
        txtUALastUpdatedAt.Size = New System.Drawing.Size(104, 20)
        txtUALastUpdatedAt.TabIndex = 98
        txtUALastUpdatedAt.Visible = False
        '
        'txtUAFIELD4
        '
        txtUAFIELD4.BackColor = System.Drawing.Color.White
        txtUAFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUAFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtUAFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        txtUAFIELD4.Location = New System.Drawing.Point(287, 781)
        txtUAFIELD4.Name = "txtUAFIELD4"
        txtUAFIELD4.Size = New System.Drawing.Size(104, 20)
        txtUAFIELD4.TabIndex = 97
        txtUAFIELD4.Visible = False
        '
        'lblUABSEToken
        '
        lblUABSEToken.AutoSize = True
        lblUABSEToken.BackColor = System.Drawing.SystemColors.Control
        lblUABSEToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUABSEToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblUABSEToken.ForeColor = System.Drawing.SystemColors.ControlText
        lblUABSEToken.Location = New System.Drawing.Point(15, 781)
        lblUABSEToken.Name = "lblUABSEToken"
        lblUABSEToken.Size = New System.Drawing.Size(62, 13)
        lblUABSEToken.SkipBackColorOverride = False
        lblUABSEToken.SkipFontOverride = False
        lblUABSEToken.SkipForeColorOverride = False
        lblUABSEToken.TabIndex = 101
        lblUABSEToken.Text = "ZALVITRO Token"
        lblUABSEToken.Visible = False
        '
        'lblUAFIELD4
        '
        lblUAFIELD4.AutoSize = True
        lblUAFIELD4.BackColor = System.Drawing.SystemColors.Control
        lblUAFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUAFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblUAFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        lblUAFIELD4.Location = New System.Drawing.Point(223, 781)
        lblUAFIELD4.Name = "lblUAFIELD4"
        lblUAFIELD4.Size = New System.Drawing.Size(43, 13)
        lblUAFIELD4.SkipBackColorOverride = False
        lblUAFIELD4.SkipFontOverride = False
        lblUAFIELD4.SkipForeColorOverride = False
        lblUAFIELD4.TabIndex = 106
        lblUAFIELD4.Text = "FIELD4"
        lblUAFIELD4.Visible = False
        '
        'lblUALastUpdatedAt
        '
        lblUALastUpdatedAt.AutoSize = True
        lblUALastUpdatedAt.BackColor = System.Drawing.SystemColors.Control
        lblUALastUpdatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUALastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblUALastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        lblUALastUpdatedAt.Location = New System.Drawing.Point(415, 781)
        lblUALastUpdatedAt.Name = "lblUALastUpdatedAt"
        lblUALastUpdatedAt.Size = New System.Drawing.Size(96, 13)
        lblUALastUpdatedAt.SkipBackColorOverride = False
        lblUALastUpdatedAt.SkipFontOverride = False
        lblUALastUpdatedAt.SkipForeColorOverride = False
        lblUALastUpdatedAt.TabIndex = 110
        lblUALastUpdatedAt.Text = "UALast UpdatedAt"
        lblUALastUpdatedAt.Visible = False
        '
        'lblIndexId
        '
        lblIndexId.AutoSize = True
        lblIndexId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblIndexId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblIndexId.ForeColor = System.Drawing.SystemColors.ControlText
        lblIndexId.Location = New System.Drawing.Point(174, 10)
        lblIndexId.Name = "lblIndexId"
        lblIndexId.Size = New System.Drawing.Size(45, 13)
        lblIndexId.SkipBackColorOverride = False
        lblIndexId.SkipFontOverride = False
        lblIndexId.SkipForeColorOverride = False
        lblIndexId.TabIndex = 118
        lblIndexId.Text = "Index Id"
        lblIndexId.Visible = False
        '
        'txtIndexId
        '
        txtIndexId.BackColor = System.Drawing.Color.White
        txtIndexId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtIndexId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        txtIndexId.ForeColor = System.Drawing.SystemColors.ControlText
        txtIndexId.Location = New System.Drawing.Point(219, 7)
        txtIndexId.Name = "txtIndexId"
        txtIndexId.Size = New System.Drawing.Size(56, 20)
        txtIndexId.TabIndex = 117
        txtIndexId.Visible = False
        '
        'txtUAREMARKS
        '
        txtUAREMARKS.Location = New System.Drawing.Point(143, 407)
        txtUAREMARKS.MaxLength = 254
        txtUAREMARKS.Name = "txtUAREMARKS"
        txtUAREMARKS.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        txtUAREMARKS.Size = New System.Drawing.Size(281, 68)
        txtUAREMARKS.TabIndex = 119
        txtUAREMARKS.Text = ""
        '
        'lblRemarks
        '
        lblRemarks.AutoSize = True
        lblRemarks.BackColor = System.Drawing.SystemColors.Control
        lblRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        lblRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        lblRemarks.Location = New System.Drawing.Point(42, 424)
        lblRemarks.Name = "lblRemarks"
        lblRemarks.Size = New System.Drawing.Size(49, 13)
        lblRemarks.SkipBackColorOverride = False
        lblRemarks.SkipFontOverride = False
        lblRemarks.SkipForeColorOverride = False
        lblRemarks.TabIndex = 120
        lblRemarks.Text = "Remarks"
        '
        'pnlIndices
        '
        pnlIndices.BackColor = System.Drawing.SystemColors.Control
        pnlIndices.Controls.Add(txtIndexId)
        pnlIndices.Controls.Add(lblIndices)
        pnlIndices.Controls.Add(cboUAIndexName)
        pnlIndices.Controls.Add(lblIndexId)
        pnlIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        pnlIndices.ForeColor = System.Drawing.SystemColors.ControlText
        pnlIndices.Location = New System.Drawing.Point(16, 107)
        pnlIndices.Name = "pnlIndices"
        pnlIndices.Size = New System.Drawing.Size(294, 34)
        pnlIndices.SkipBackColorOverride = False
        pnlIndices.SkipForeColorOverride = False
        pnlIndices.TabIndex = 124
        '
        'txtUAToken
        '
        txtUAToken.Location = New System.Drawing.Point(849, 55)
        txtUAToken.Name = "txtUAToken"
        txtUAToken.Size = New System.Drawing.Size(39, 20)
        txtUAToken.TabIndex = 125
        txtUAToken.Visible = False
        '
        'txtUANSEToken
        '
        txtUANSEToken.Location = New System.Drawing.Point(849, 118)
        txtUANSEToken.Name = "txtUANSEToken"
        txtUANSEToken.Size = New System.Drawing.Size(39, 20)
        txtUANSEToken.TabIndex = 126
        txtUANSEToken.Visible = False
        '
        'frmUserAlerts
        '
        AcceptButton = btnSave
        AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        CancelButton = btnCancel
        ClientSize = New System.Drawing.Size(733, 487)
        Controls.Add(txtUACount)
        Controls.Add(gbxLevels)
        Controls.Add(txtUANSEToken)
        Controls.Add(txtUAToken)
        Controls.Add(lblRemarks)
        Controls.Add(txtUAREMARKS)
        Controls.Add(lblUALastUpdatedAt)
        Controls.Add(lblUAFIELD4)
        Controls.Add(lblUABSEToken)
        Controls.Add(txtUALastUpdatedAt)
        Controls.Add(txtUAFIELD4)
        Controls.Add(txtUABSEToken)
        Controls.Add(lblValidUpTo)
        Controls.Add(dtpUAValidUpto)
        Controls.Add(lblInterval)
        Controls.Add(lblCount)
        Controls.Add(cboUAInterval)
        Controls.Add(btnCancel)
        Controls.Add(btnSave)
        Controls.Add(lblUAMarket)
        Controls.Add(cboUASegmentId)
        Controls.Add(cboUAEXID)
        Controls.Add(lblUAExchange)
        Controls.Add(pnlSymbolSeries)
        Controls.Add(pnlIndices)
        Controls.Add(ctlContractSelector)
        Controls.Add(pnlSecurityAlert)
        Controls.Add(pnlIndexAlert)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        MaximizeBox = False
        MyText = "User Alerts"
        Name = "frmUserAlerts"
        Text = "User Alerts"
        Controls.SetChildIndex(pnlIndexAlert, 0)
        Controls.SetChildIndex(pnlSecurityAlert, 0)
        Controls.SetChildIndex(ctlContractSelector, 0)
        Controls.SetChildIndex(pnlIndices, 0)
        Controls.SetChildIndex(pnlSymbolSeries, 0)
        Controls.SetChildIndex(lblUAExchange, 0)
        Controls.SetChildIndex(cboUAEXID, 0)
        Controls.SetChildIndex(cboUASegmentId, 0)
        Controls.SetChildIndex(lblUAMarket, 0)
        Controls.SetChildIndex(btnSave, 0)
        Controls.SetChildIndex(btnCancel, 0)
        Controls.SetChildIndex(cboUAInterval, 0)
        Controls.SetChildIndex(lblCount, 0)
        Controls.SetChildIndex(lblInterval, 0)
        Controls.SetChildIndex(dtpUAValidUpto, 0)
        Controls.SetChildIndex(lblValidUpTo, 0)
        Controls.SetChildIndex(txtUABSEToken, 0)
        Controls.SetChildIndex(txtUAFIELD4, 0)
        Controls.SetChildIndex(txtUALastUpdatedAt, 0)
        Controls.SetChildIndex(lblUABSEToken, 0)
        Controls.SetChildIndex(lblUAFIELD4, 0)
        Controls.SetChildIndex(lblUALastUpdatedAt, 0)
        Controls.SetChildIndex(txtUAREMARKS, 0)
        Controls.SetChildIndex(lblRemarks, 0)
        Controls.SetChildIndex(txtUAToken, 0)
        Controls.SetChildIndex(txtUANSEToken, 0)
        Controls.SetChildIndex(gbxLevels, 0)
        Controls.SetChildIndex(txtUACount, 0)
        pnlSymbolSeries.ResumeLayout(False)
        pnlSymbolSeries.PerformLayout()
        pnlSecurityAlert.ResumeLayout(False)
        pnlSecurityAlert.PerformLayout()
        pnlArbitrage.ResumeLayout(False)
        pnlUALTPChange.ResumeLayout(False)
        pnlIndexAlert.ResumeLayout(False)
        pnlIndexAlert.PerformLayout()
        pnlUAIndexChange.ResumeLayout(False)
        gbxLevels.ResumeLayout(False)
        pnlIndices.ResumeLayout(False)
        pnlIndices.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
