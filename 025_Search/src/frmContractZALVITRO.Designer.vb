Partial Class frmContractZALVITRO
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapZALVITROContract = New GUI.cmpTabPage(Me.components)
        Me.txtBCNSequenceId = New GUI.cmpTextbox(Me.components)
        Me.lblTradingUnit = New GUI.cmpLabel(Me.components)
        Me.txtBCNTradingUnit = New GUI.cmpTextbox(Me.components)
        Me.lblPriceQuotationFactor = New GUI.cmpLabel(Me.components)
        Me.lblSettlementType = New GUI.cmpLabel(Me.components)
        Me.lblDecimalLocator = New GUI.cmpLabel(Me.components)
        Me.lblContractMonth = New GUI.cmpLabel(Me.components)
        Me.lblFarMonthSeriesId = New GUI.cmpLabel(Me.components)
        Me.lblNearMonthSeriesId = New GUI.cmpLabel(Me.components)
        Me.lblCallPut = New GUI.cmpLabel(Me.components)
        Me.lblCeilingDepth = New GUI.cmpLabel(Me.components)
        Me.lblMultiplier = New GUI.cmpLabel(Me.components)
        Me.lblSeriesName = New GUI.cmpLabel(Me.components)
        Me.lblSeriesType = New GUI.cmpLabel(Me.components)
        Me.lblScriptId = New GUI.cmpLabel(Me.components)
        Me.lblAssetType = New GUI.cmpLabel(Me.components)
        Me.lblAssetId = New GUI.cmpLabel(Me.components)
        Me.lblProductCode = New GUI.cmpLabel(Me.components)
        Me.lblProductType = New GUI.cmpLabel(Me.components)
        Me.txtBCNPQFactor = New GUI.cmpTextbox(Me.components)
        Me.txtBCNSettlementType = New GUI.cmpTextbox(Me.components)
        Me.txtBCNDecimalLocator = New GUI.cmpTextbox(Me.components)
        Me.txtBCNContractMonth = New GUI.cmpTextbox(Me.components)
        Me.txtBCNFarMonthSeriesId = New GUI.cmpTextbox(Me.components)
        Me.txtBCNNearMonthSeriesId = New GUI.cmpTextbox(Me.components)
        Me.txtBCNCallPut = New GUI.cmpTextbox(Me.components)
        Me.txtBSEilingDepth = New GUI.cmpTextbox(Me.components)
        Me.txtBCBCNultiplier = New GUI.cmpTextbox(Me.components)
        Me.txtBCNSeriesName = New GUI.cmpTextbox(Me.components)
        Me.txtBCNSeriesType = New GUI.cmpTextbox(Me.components)
        Me.txtBCNScriptId = New GUI.cmpTextbox(Me.components)
        Me.txtBCNAssetType = New GUI.cmpTextbox(Me.components)
        Me.txtBCNAssetId = New GUI.cmpTextbox(Me.components)
        Me.txtBCNProductCode = New GUI.cmpTextbox(Me.components)
        Me.txtBCNProductType = New GUI.cmpTextbox(Me.components)
        Me.txtBCNProductId = New GUI.cmpTextbox(Me.components)
        Me.lblProductId = New GUI.cmpLabel(Me.components)
        Me.txtBCNExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtBCNID = New GUI.cmpTextbox(Me.components)
        Me.txtBCNLogTime = New GUI.cmpTextbox(Me.components)
        Me.txtBCNToken = New GUI.cmpTextbox(Me.components)
        Me.txtBCNInstrumentType = New GUI.cmpTextbox(Me.components)
        Me.txtBCNSeriesCode = New GUI.cmpTextbox(Me.components)
        Me.txtBCNStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtBCNOptionStyle = New GUI.cmpTextbox(Me.components)
        Me.txtBCNMarketLot = New GUI.cmpTextbox(Me.components)
        Me.txtBCNTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtBCNAssetCode = New GUI.cmpTextbox(Me.components)
        Me.txtBCNCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtBCNCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtBCNLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtBCNLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtBCNField1 = New GUI.cmpTextbox(Me.components)
        Me.txtBCNField2 = New GUI.cmpTextbox(Me.components)
        Me.txtBCNField3 = New GUI.cmpTextbox(Me.components)
        Me.txtBCNField4 = New GUI.cmpTextbox(Me.components)
        Me.txtBCNRowState = New GUI.cmpTextbox(Me.components)
        Me.BCNToken = New GUI.cmpLabel(Me.components)
        Me.BCNInstrumentName = New GUI.cmpLabel(Me.components)
        Me.BCNSeries = New GUI.cmpLabel(Me.components)
        Me.lblBCNExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblBCNStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblBCNOptionType = New GUI.cmpLabel(Me.components)
        Me.lblBCBCNarketLot = New GUI.cmpLabel(Me.components)
        Me.lblBCNTickSize = New GUI.cmpLabel(Me.components)
        Me.lblBCNExerciseStartDate = New GUI.cmpLabel(Me.components)
        Me.lblBCNAssetCode = New GUI.cmpLabel(Me.components)
        Me.txtBCNStartDate = New GUI.cmpTextbox(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView
        Me.splContract2 = New System.Windows.Forms.Splitter
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabContract.SuspendLayout()
        Me.tapZALVITROContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.Active = True
        Me.tabContract.Controls.Add(Me.tapZALVITROContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.HotTrack = True
        Me.tabContract.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(610, 569)
        Me.tabContract.TabIndex = 6
        Me.tabContract.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapZALVITROContract
        '
        Me.tapZALVITROContract.AutoScroll = True
        Me.tapZALVITROContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapZALVITROContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNSequenceId)
        Me.tapZALVITROContract.Controls.Add(Me.lblTradingUnit)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNTradingUnit)
        Me.tapZALVITROContract.Controls.Add(Me.lblPriceQuotationFactor)
        Me.tapZALVITROContract.Controls.Add(Me.lblSettlementType)
        Me.tapZALVITROContract.Controls.Add(Me.lblDecimalLocator)
        Me.tapZALVITROContract.Controls.Add(Me.lblContractMonth)
        Me.tapZALVITROContract.Controls.Add(Me.lblFarMonthSeriesId)
        Me.tapZALVITROContract.Controls.Add(Me.lblNearMonthSeriesId)
        Me.tapZALVITROContract.Controls.Add(Me.lblCallPut)
        Me.tapZALVITROContract.Controls.Add(Me.lblCeilingDepth)
        Me.tapZALVITROContract.Controls.Add(Me.lblMultiplier)
        Me.tapZALVITROContract.Controls.Add(Me.lblSeriesName)
        Me.tapZALVITROContract.Controls.Add(Me.lblSeriesType)
        Me.tapZALVITROContract.Controls.Add(Me.lblScriptId)
        Me.tapZALVITROContract.Controls.Add(Me.lblAssetType)
        Me.tapZALVITROContract.Controls.Add(Me.lblAssetId)
        Me.tapZALVITROContract.Controls.Add(Me.lblProductCode)
        Me.tapZALVITROContract.Controls.Add(Me.lblProductType)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNPQFactor)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNSettlementType)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNDecimalLocator)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNContractMonth)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNFarMonthSeriesId)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNNearMonthSeriesId)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNCallPut)
        Me.tapZALVITROContract.Controls.Add(Me.txtBSEilingDepth)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCBCNultiplier)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNSeriesName)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNSeriesType)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNScriptId)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNAssetType)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNAssetId)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNProductCode)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNProductType)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNProductId)
        Me.tapZALVITROContract.Controls.Add(Me.lblProductId)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNExpiryDate)
        Me.tapZALVITROContract.Controls.Add(Me.lblMandatory)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNID)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNLogTime)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNToken)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNInstrumentType)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNSeriesCode)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNStrikePrice)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNOptionStyle)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNMarketLot)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNTickSize)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNAssetCode)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNCreatedBy)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNCreatedAt)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNLastUpdatedBy)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNLastUpdatedAt)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNField1)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNField2)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNField3)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNField4)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNRowState)
        Me.tapZALVITROContract.Controls.Add(Me.BCNToken)
        Me.tapZALVITROContract.Controls.Add(Me.BCNInstrumentName)
        Me.tapZALVITROContract.Controls.Add(Me.BCNSeries)
        Me.tapZALVITROContract.Controls.Add(Me.lblBCNExpiryDate)
        Me.tapZALVITROContract.Controls.Add(Me.lblBCNStrikePrice)
        Me.tapZALVITROContract.Controls.Add(Me.lblBCNOptionType)
        Me.tapZALVITROContract.Controls.Add(Me.lblBCBCNarketLot)
        Me.tapZALVITROContract.Controls.Add(Me.lblBCNTickSize)
        Me.tapZALVITROContract.Controls.Add(Me.lblBCNExerciseStartDate)
        Me.tapZALVITROContract.Controls.Add(Me.lblBCNAssetCode)
        Me.tapZALVITROContract.Controls.Add(Me.txtBCNStartDate)
        Me.tapZALVITROContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapZALVITROContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapZALVITROContract.Location = New System.Drawing.Point(4, 30)
        Me.tapZALVITROContract.MyText = "ZALVITRO Contract "
        Me.tapZALVITROContract.Name = "tapZALVITROContract"
        Me.tapZALVITROContract.ShowCloseButton = False
        Me.tapZALVITROContract.Size = New System.Drawing.Size(602, 535)
        Me.tapZALVITROContract.TabIndex = 0
        Me.tapZALVITROContract.Text = "ZALVITRO Contract   "
        '
        'txtBCNSequenceId
        '
        Me.txtBCNSequenceId.BackColor = System.Drawing.Color.White
        Me.txtBCNSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNSequenceId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNSequenceId.Location = New System.Drawing.Point(318, 364)
        Me.txtBCNSequenceId.Name = "txtBCNSequenceId"
        Me.txtBCNSequenceId.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNSequenceId.TabIndex = 300
        Me.txtBCNSequenceId.Visible = False
        '
        'lblTradingUnit
        '
        Me.lblTradingUnit.AutoSize = True
        Me.lblTradingUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradingUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradingUnit.Location = New System.Drawing.Point(360, 297)
        Me.lblTradingUnit.Name = "lblTradingUnit"
        Me.lblTradingUnit.Size = New System.Drawing.Size(65, 13)
        Me.lblTradingUnit.SkipBackColorOverride = False
        Me.lblTradingUnit.SkipFontOverride = False
        Me.lblTradingUnit.SkipForeColorOverride = False
        Me.lblTradingUnit.TabIndex = 299
        Me.lblTradingUnit.Text = "Trading Unit"
        '
        'txtBCNTradingUnit
        '
        Me.txtBCNTradingUnit.BackColor = System.Drawing.Color.White
        Me.txtBCNTradingUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNTradingUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNTradingUnit.Location = New System.Drawing.Point(504, 297)
        Me.txtBCNTradingUnit.Name = "txtBCNTradingUnit"
        Me.txtBCNTradingUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNTradingUnit.TabIndex = 298
        '
        'lblPriceQuotationFactor
        '
        Me.lblPriceQuotationFactor.AutoSize = True
        Me.lblPriceQuotationFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceQuotationFactor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceQuotationFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceQuotationFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceQuotationFactor.Location = New System.Drawing.Point(360, 275)
        Me.lblPriceQuotationFactor.Name = "lblPriceQuotationFactor"
        Me.lblPriceQuotationFactor.Size = New System.Drawing.Size(113, 13)
        Me.lblPriceQuotationFactor.SkipBackColorOverride = False
        Me.lblPriceQuotationFactor.SkipFontOverride = False
        Me.lblPriceQuotationFactor.SkipForeColorOverride = False
        Me.lblPriceQuotationFactor.TabIndex = 297
        Me.lblPriceQuotationFactor.Text = "Price Quotation Factor"
        '
        'lblSettlementType
        '
        Me.lblSettlementType.AutoSize = True
        Me.lblSettlementType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettlementType.Location = New System.Drawing.Point(360, 253)
        Me.lblSettlementType.Name = "lblSettlementType"
        Me.lblSettlementType.Size = New System.Drawing.Size(81, 13)
        Me.lblSettlementType.SkipBackColorOverride = False
        Me.lblSettlementType.SkipFontOverride = False
        Me.lblSettlementType.SkipForeColorOverride = False
        Me.lblSettlementType.TabIndex = 296
        Me.lblSettlementType.Text = "SettlementType"
        '
        'lblDecimalLocator
        '
        Me.lblDecimalLocator.AutoSize = True
        Me.lblDecimalLocator.BackColor = System.Drawing.SystemColors.Control
        Me.lblDecimalLocator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDecimalLocator.Location = New System.Drawing.Point(360, 230)
        Me.lblDecimalLocator.Name = "lblDecimalLocator"
        Me.lblDecimalLocator.Size = New System.Drawing.Size(84, 13)
        Me.lblDecimalLocator.SkipBackColorOverride = False
        Me.lblDecimalLocator.SkipFontOverride = False
        Me.lblDecimalLocator.SkipForeColorOverride = False
        Me.lblDecimalLocator.TabIndex = 295
        Me.lblDecimalLocator.Text = "Decimal Locator"
        '
        'lblContractMonth
        '
        Me.lblContractMonth.AutoSize = True
        Me.lblContractMonth.BackColor = System.Drawing.SystemColors.Control
        Me.lblContractMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractMonth.Location = New System.Drawing.Point(16, 186)
        Me.lblContractMonth.Name = "lblContractMonth"
        Me.lblContractMonth.Size = New System.Drawing.Size(80, 13)
        Me.lblContractMonth.SkipBackColorOverride = False
        Me.lblContractMonth.SkipFontOverride = False
        Me.lblContractMonth.SkipForeColorOverride = False
        Me.lblContractMonth.TabIndex = 294
        Me.lblContractMonth.Text = "Contract Month"
        '
        'lblFarMonthSeriesId
        '
        Me.lblFarMonthSeriesId.AutoSize = True
        Me.lblFarMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblFarMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFarMonthSeriesId.Location = New System.Drawing.Point(360, 208)
        Me.lblFarMonthSeriesId.Name = "lblFarMonthSeriesId"
        Me.lblFarMonthSeriesId.Size = New System.Drawing.Size(96, 13)
        Me.lblFarMonthSeriesId.SkipBackColorOverride = False
        Me.lblFarMonthSeriesId.SkipFontOverride = False
        Me.lblFarMonthSeriesId.SkipForeColorOverride = False
        Me.lblFarMonthSeriesId.TabIndex = 293
        Me.lblFarMonthSeriesId.Text = "Far Month SeriesId"
        '
        'lblNearMonthSeriesId
        '
        Me.lblNearMonthSeriesId.AutoSize = True
        Me.lblNearMonthSeriesId.BackColor = System.Drawing.SystemColors.Control
        Me.lblNearMonthSeriesId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNearMonthSeriesId.Location = New System.Drawing.Point(360, 186)
        Me.lblNearMonthSeriesId.Name = "lblNearMonthSeriesId"
        Me.lblNearMonthSeriesId.Size = New System.Drawing.Size(104, 13)
        Me.lblNearMonthSeriesId.SkipBackColorOverride = False
        Me.lblNearMonthSeriesId.SkipFontOverride = False
        Me.lblNearMonthSeriesId.SkipForeColorOverride = False
        Me.lblNearMonthSeriesId.TabIndex = 292
        Me.lblNearMonthSeriesId.Text = "Near Month SeriesId"
        '
        'lblCallPut
        '
        Me.lblCallPut.AutoSize = True
        Me.lblCallPut.BackColor = System.Drawing.SystemColors.Control
        Me.lblCallPut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCallPut.Location = New System.Drawing.Point(360, 163)
        Me.lblCallPut.Name = "lblCallPut"
        Me.lblCallPut.Size = New System.Drawing.Size(43, 13)
        Me.lblCallPut.SkipBackColorOverride = False
        Me.lblCallPut.SkipFontOverride = False
        Me.lblCallPut.SkipForeColorOverride = False
        Me.lblCallPut.TabIndex = 291
        Me.lblCallPut.Text = "Call Put"
        '
        'lblCeilingDepth
        '
        Me.lblCeilingDepth.AutoSize = True
        Me.lblCeilingDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblCeilingDepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCeilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCeilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCeilingDepth.Location = New System.Drawing.Point(360, 141)
        Me.lblCeilingDepth.Name = "lblCeilingDepth"
        Me.lblCeilingDepth.Size = New System.Drawing.Size(70, 13)
        Me.lblCeilingDepth.SkipBackColorOverride = False
        Me.lblCeilingDepth.SkipFontOverride = False
        Me.lblCeilingDepth.SkipForeColorOverride = False
        Me.lblCeilingDepth.TabIndex = 290
        Me.lblCeilingDepth.Text = "Ceiling Depth"
        '
        'lblMultiplier
        '
        Me.lblMultiplier.AutoSize = True
        Me.lblMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultiplier.Location = New System.Drawing.Point(360, 74)
        Me.lblMultiplier.Name = "lblMultiplier"
        Me.lblMultiplier.Size = New System.Drawing.Size(48, 13)
        Me.lblMultiplier.SkipBackColorOverride = False
        Me.lblMultiplier.SkipFontOverride = False
        Me.lblMultiplier.SkipForeColorOverride = False
        Me.lblMultiplier.TabIndex = 289
        Me.lblMultiplier.Text = "Multiplier"
        '
        'lblSeriesName
        '
        Me.lblSeriesName.AutoSize = True
        Me.lblSeriesName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesName.Location = New System.Drawing.Point(360, 52)
        Me.lblSeriesName.Name = "lblSeriesName"
        Me.lblSeriesName.Size = New System.Drawing.Size(67, 13)
        Me.lblSeriesName.SkipBackColorOverride = False
        Me.lblSeriesName.SkipFontOverride = False
        Me.lblSeriesName.SkipForeColorOverride = False
        Me.lblSeriesName.TabIndex = 288
        Me.lblSeriesName.Text = "Series Name"
        '
        'lblSeriesType
        '
        Me.lblSeriesType.AutoSize = True
        Me.lblSeriesType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesType.Location = New System.Drawing.Point(360, 30)
        Me.lblSeriesType.Name = "lblSeriesType"
        Me.lblSeriesType.Size = New System.Drawing.Size(63, 13)
        Me.lblSeriesType.SkipBackColorOverride = False
        Me.lblSeriesType.SkipFontOverride = False
        Me.lblSeriesType.SkipForeColorOverride = False
        Me.lblSeriesType.TabIndex = 287
        Me.lblSeriesType.Text = "Series Type"
        '
        'lblScriptId
        '
        Me.lblScriptId.AutoSize = True
        Me.lblScriptId.BackColor = System.Drawing.SystemColors.Control
        Me.lblScriptId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScriptId.Location = New System.Drawing.Point(360, 7)
        Me.lblScriptId.Name = "lblScriptId"
        Me.lblScriptId.Size = New System.Drawing.Size(46, 13)
        Me.lblScriptId.SkipBackColorOverride = False
        Me.lblScriptId.SkipFontOverride = False
        Me.lblScriptId.SkipForeColorOverride = False
        Me.lblScriptId.TabIndex = 286
        Me.lblScriptId.Text = "Script Id"
        '
        'lblAssetType
        '
        Me.lblAssetType.AutoSize = True
        Me.lblAssetType.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetType.Location = New System.Drawing.Point(16, 297)
        Me.lblAssetType.Name = "lblAssetType"
        Me.lblAssetType.Size = New System.Drawing.Size(57, 13)
        Me.lblAssetType.SkipBackColorOverride = False
        Me.lblAssetType.SkipFontOverride = False
        Me.lblAssetType.SkipForeColorOverride = False
        Me.lblAssetType.TabIndex = 285
        Me.lblAssetType.Text = "AssetType"
        '
        'lblAssetId
        '
        Me.lblAssetId.AutoSize = True
        Me.lblAssetId.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetId.Location = New System.Drawing.Point(16, 275)
        Me.lblAssetId.Name = "lblAssetId"
        Me.lblAssetId.Size = New System.Drawing.Size(45, 13)
        Me.lblAssetId.SkipBackColorOverride = False
        Me.lblAssetId.SkipFontOverride = False
        Me.lblAssetId.SkipForeColorOverride = False
        Me.lblAssetId.TabIndex = 284
        Me.lblAssetId.Text = "Asset Id"
        '
        'lblProductCode
        '
        Me.lblProductCode.AutoSize = True
        Me.lblProductCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductCode.Location = New System.Drawing.Point(16, 253)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(72, 13)
        Me.lblProductCode.SkipBackColorOverride = False
        Me.lblProductCode.SkipFontOverride = False
        Me.lblProductCode.SkipForeColorOverride = False
        Me.lblProductCode.TabIndex = 283
        Me.lblProductCode.Text = "Product Code"
        '
        'lblProductType
        '
        Me.lblProductType.AutoSize = True
        Me.lblProductType.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductType.Location = New System.Drawing.Point(16, 230)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.Size = New System.Drawing.Size(71, 13)
        Me.lblProductType.SkipBackColorOverride = False
        Me.lblProductType.SkipFontOverride = False
        Me.lblProductType.SkipForeColorOverride = False
        Me.lblProductType.TabIndex = 282
        Me.lblProductType.Text = "Product Type"
        '
        'txtBCNPQFactor
        '
        Me.txtBCNPQFactor.BackColor = System.Drawing.Color.White
        Me.txtBCNPQFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNPQFactor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNPQFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNPQFactor.Location = New System.Drawing.Point(504, 275)
        Me.txtBCNPQFactor.Name = "txtBCNPQFactor"
        Me.txtBCNPQFactor.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNPQFactor.TabIndex = 281
        '
        'txtBCNSettlementType
        '
        Me.txtBCNSettlementType.BackColor = System.Drawing.Color.White
        Me.txtBCNSettlementType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNSettlementType.Location = New System.Drawing.Point(504, 253)
        Me.txtBCNSettlementType.Name = "txtBCNSettlementType"
        Me.txtBCNSettlementType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNSettlementType.TabIndex = 280
        '
        'txtBCNDecimalLocator
        '
        Me.txtBCNDecimalLocator.BackColor = System.Drawing.Color.White
        Me.txtBCNDecimalLocator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNDecimalLocator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNDecimalLocator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNDecimalLocator.Location = New System.Drawing.Point(504, 230)
        Me.txtBCNDecimalLocator.Name = "txtBCNDecimalLocator"
        Me.txtBCNDecimalLocator.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNDecimalLocator.TabIndex = 279
        '
        'txtBCNContractMonth
        '
        Me.txtBCNContractMonth.BackColor = System.Drawing.Color.White
        Me.txtBCNContractMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNContractMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNContractMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNContractMonth.Location = New System.Drawing.Point(144, 186)
        Me.txtBCNContractMonth.Name = "txtBCNContractMonth"
        Me.txtBCNContractMonth.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNContractMonth.TabIndex = 278
        '
        'txtBCNFarMonthSeriesId
        '
        Me.txtBCNFarMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtBCNFarMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNFarMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNFarMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNFarMonthSeriesId.Location = New System.Drawing.Point(504, 208)
        Me.txtBCNFarMonthSeriesId.Name = "txtBCNFarMonthSeriesId"
        Me.txtBCNFarMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNFarMonthSeriesId.TabIndex = 277
        '
        'txtBCNNearMonthSeriesId
        '
        Me.txtBCNNearMonthSeriesId.BackColor = System.Drawing.Color.White
        Me.txtBCNNearMonthSeriesId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNNearMonthSeriesId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNNearMonthSeriesId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNNearMonthSeriesId.Location = New System.Drawing.Point(504, 186)
        Me.txtBCNNearMonthSeriesId.Name = "txtBCNNearMonthSeriesId"
        Me.txtBCNNearMonthSeriesId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNNearMonthSeriesId.TabIndex = 276
        '
        'txtBCNCallPut
        '
        Me.txtBCNCallPut.BackColor = System.Drawing.Color.White
        Me.txtBCNCallPut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNCallPut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNCallPut.Location = New System.Drawing.Point(504, 163)
        Me.txtBCNCallPut.Name = "txtBCNCallPut"
        Me.txtBCNCallPut.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNCallPut.TabIndex = 275
        '
        'txtBSEilingDepth
        '
        Me.txtBSEilingDepth.BackColor = System.Drawing.Color.White
        Me.txtBSEilingDepth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSEilingDepth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSEilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSEilingDepth.Location = New System.Drawing.Point(504, 141)
        Me.txtBSEilingDepth.Name = "txtBSEilingDepth"
        Me.txtBSEilingDepth.Size = New System.Drawing.Size(125, 20)
        Me.txtBSEilingDepth.TabIndex = 274
        '
        'txtBCBCNultiplier
        '
        Me.txtBCBCNultiplier.BackColor = System.Drawing.Color.White
        Me.txtBCBCNultiplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCBCNultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCBCNultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCBCNultiplier.Location = New System.Drawing.Point(504, 74)
        Me.txtBCBCNultiplier.Name = "txtBCBCNultiplier"
        Me.txtBCBCNultiplier.Size = New System.Drawing.Size(125, 20)
        Me.txtBCBCNultiplier.TabIndex = 273
        '
        'txtBCNSeriesName
        '
        Me.txtBCNSeriesName.BackColor = System.Drawing.Color.White
        Me.txtBCNSeriesName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNSeriesName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNSeriesName.Location = New System.Drawing.Point(504, 52)
        Me.txtBCNSeriesName.Name = "txtBCNSeriesName"
        Me.txtBCNSeriesName.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNSeriesName.TabIndex = 272
        '
        'txtBCNSeriesType
        '
        Me.txtBCNSeriesType.BackColor = System.Drawing.Color.White
        Me.txtBCNSeriesType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNSeriesType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNSeriesType.Location = New System.Drawing.Point(504, 30)
        Me.txtBCNSeriesType.Name = "txtBCNSeriesType"
        Me.txtBCNSeriesType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNSeriesType.TabIndex = 271
        '
        'txtBCNScriptId
        '
        Me.txtBCNScriptId.BackColor = System.Drawing.Color.White
        Me.txtBCNScriptId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNScriptId.Location = New System.Drawing.Point(504, 7)
        Me.txtBCNScriptId.Name = "txtBCNScriptId"
        Me.txtBCNScriptId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNScriptId.TabIndex = 270
        '
        'txtBCNAssetType
        '
        Me.txtBCNAssetType.BackColor = System.Drawing.Color.White
        Me.txtBCNAssetType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNAssetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNAssetType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNAssetType.Location = New System.Drawing.Point(144, 297)
        Me.txtBCNAssetType.Name = "txtBCNAssetType"
        Me.txtBCNAssetType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNAssetType.TabIndex = 269
        '
        'txtBCNAssetId
        '
        Me.txtBCNAssetId.BackColor = System.Drawing.Color.White
        Me.txtBCNAssetId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNAssetId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNAssetId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNAssetId.Location = New System.Drawing.Point(144, 275)
        Me.txtBCNAssetId.Name = "txtBCNAssetId"
        Me.txtBCNAssetId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNAssetId.TabIndex = 268
        '
        'txtBCNProductCode
        '
        Me.txtBCNProductCode.BackColor = System.Drawing.Color.White
        Me.txtBCNProductCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNProductCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNProductCode.Location = New System.Drawing.Point(144, 253)
        Me.txtBCNProductCode.Name = "txtBCNProductCode"
        Me.txtBCNProductCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNProductCode.TabIndex = 267
        '
        'txtBCNProductType
        '
        Me.txtBCNProductType.BackColor = System.Drawing.Color.White
        Me.txtBCNProductType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNProductType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNProductType.Location = New System.Drawing.Point(144, 230)
        Me.txtBCNProductType.Name = "txtBCNProductType"
        Me.txtBCNProductType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNProductType.TabIndex = 266
        '
        'txtBCNProductId
        '
        Me.txtBCNProductId.BackColor = System.Drawing.Color.White
        Me.txtBCNProductId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNProductId.Location = New System.Drawing.Point(144, 208)
        Me.txtBCNProductId.Name = "txtBCNProductId"
        Me.txtBCNProductId.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNProductId.TabIndex = 265
        '
        'lblProductId
        '
        Me.lblProductId.AutoSize = True
        Me.lblProductId.BackColor = System.Drawing.SystemColors.Control
        Me.lblProductId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProductId.Location = New System.Drawing.Point(16, 208)
        Me.lblProductId.Name = "lblProductId"
        Me.lblProductId.Size = New System.Drawing.Size(56, 13)
        Me.lblProductId.SkipBackColorOverride = False
        Me.lblProductId.SkipFontOverride = False
        Me.lblProductId.SkipForeColorOverride = False
        Me.lblProductId.TabIndex = 264
        Me.lblProductId.Text = "Product Id"
        '
        'txtBCNExpiryDate
        '
        Me.txtBCNExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtBCNExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNExpiryDate.Location = New System.Drawing.Point(144, 97)
        Me.txtBCNExpiryDate.Name = "txtBCNExpiryDate"
        Me.txtBCNExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNExpiryDate.TabIndex = 263
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(16, 342)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(144, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 254
        Me.lblMandatory.Text = "Represents Mandatory Fields"
        Me.lblMandatory.Visible = False
        '
        'txtBCNID
        '
        Me.txtBCNID.BackColor = System.Drawing.Color.White
        Me.txtBCNID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNID.Location = New System.Drawing.Point(318, 386)
        Me.txtBCNID.Name = "txtBCNID"
        Me.txtBCNID.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNID.TabIndex = 190
        Me.txtBCNID.Visible = False
        '
        'txtBCNLogTime
        '
        Me.txtBCNLogTime.BackColor = System.Drawing.Color.White
        Me.txtBCNLogTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNLogTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNLogTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNLogTime.Location = New System.Drawing.Point(318, 409)
        Me.txtBCNLogTime.Name = "txtBCNLogTime"
        Me.txtBCNLogTime.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNLogTime.TabIndex = 192
        Me.txtBCNLogTime.Visible = False
        '
        'txtBCNToken
        '
        Me.txtBCNToken.BackColor = System.Drawing.Color.White
        Me.txtBCNToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNToken.Location = New System.Drawing.Point(144, 8)
        Me.txtBCNToken.Name = "txtBCNToken"
        Me.txtBCNToken.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNToken.TabIndex = 193
        '
        'txtBCNInstrumentType
        '
        Me.txtBCNInstrumentType.BackColor = System.Drawing.Color.White
        Me.txtBCNInstrumentType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNInstrumentType.Location = New System.Drawing.Point(144, 30)
        Me.txtBCNInstrumentType.Name = "txtBCNInstrumentType"
        Me.txtBCNInstrumentType.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNInstrumentType.TabIndex = 194
        '
        'txtBCNSeriesCode
        '
        Me.txtBCNSeriesCode.BackColor = System.Drawing.Color.White
        Me.txtBCNSeriesCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNSeriesCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNSeriesCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNSeriesCode.Location = New System.Drawing.Point(144, 74)
        Me.txtBCNSeriesCode.Name = "txtBCNSeriesCode"
        Me.txtBCNSeriesCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNSeriesCode.TabIndex = 196
        '
        'txtBCNStrikePrice
        '
        Me.txtBCNStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtBCNStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNStrikePrice.Location = New System.Drawing.Point(144, 119)
        Me.txtBCNStrikePrice.Name = "txtBCNStrikePrice"
        Me.txtBCNStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNStrikePrice.TabIndex = 197
        '
        'txtBCNOptionStyle
        '
        Me.txtBCNOptionStyle.BackColor = System.Drawing.Color.White
        Me.txtBCNOptionStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNOptionStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNOptionStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNOptionStyle.Location = New System.Drawing.Point(144, 141)
        Me.txtBCNOptionStyle.Name = "txtBCNOptionStyle"
        Me.txtBCNOptionStyle.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNOptionStyle.TabIndex = 198
        '
        'txtBCNMarketLot
        '
        Me.txtBCNMarketLot.BackColor = System.Drawing.Color.White
        Me.txtBCNMarketLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNMarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNMarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNMarketLot.Location = New System.Drawing.Point(504, 97)
        Me.txtBCNMarketLot.Name = "txtBCNMarketLot"
        Me.txtBCNMarketLot.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNMarketLot.TabIndex = 211
        '
        'txtBCNTickSize
        '
        Me.txtBCNTickSize.BackColor = System.Drawing.Color.White
        Me.txtBCNTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNTickSize.Location = New System.Drawing.Point(504, 119)
        Me.txtBCNTickSize.Name = "txtBCNTickSize"
        Me.txtBCNTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNTickSize.TabIndex = 212
        '
        'txtBCNAssetCode
        '
        Me.txtBCNAssetCode.BackColor = System.Drawing.Color.White
        Me.txtBCNAssetCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNAssetCode.Location = New System.Drawing.Point(144, 52)
        Me.txtBCNAssetCode.Name = "txtBCNAssetCode"
        Me.txtBCNAssetCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNAssetCode.TabIndex = 219
        '
        'txtBCNCreatedBy
        '
        Me.txtBCNCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCNCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNCreatedBy.Location = New System.Drawing.Point(246, 386)
        Me.txtBCNCreatedBy.Name = "txtBCNCreatedBy"
        Me.txtBCNCreatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtBCNCreatedBy.TabIndex = 226
        Me.txtBCNCreatedBy.Visible = False
        '
        'txtBCNCreatedAt
        '
        Me.txtBCNCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCNCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNCreatedAt.Location = New System.Drawing.Point(246, 409)
        Me.txtBCNCreatedAt.Name = "txtBCNCreatedAt"
        Me.txtBCNCreatedAt.Size = New System.Drawing.Size(64, 20)
        Me.txtBCNCreatedAt.TabIndex = 227
        Me.txtBCNCreatedAt.Visible = False
        '
        'txtBCNLastUpdatedBy
        '
        Me.txtBCNLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtBCNLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNLastUpdatedBy.Location = New System.Drawing.Point(246, 431)
        Me.txtBCNLastUpdatedBy.Name = "txtBCNLastUpdatedBy"
        Me.txtBCNLastUpdatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtBCNLastUpdatedBy.TabIndex = 228
        Me.txtBCNLastUpdatedBy.Visible = False
        '
        'txtBCNLastUpdatedAt
        '
        Me.txtBCNLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtBCNLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNLastUpdatedAt.Location = New System.Drawing.Point(318, 431)
        Me.txtBCNLastUpdatedAt.Name = "txtBCNLastUpdatedAt"
        Me.txtBCNLastUpdatedAt.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNLastUpdatedAt.TabIndex = 229
        Me.txtBCNLastUpdatedAt.Visible = False
        '
        'txtBCNField1
        '
        Me.txtBCNField1.BackColor = System.Drawing.Color.White
        Me.txtBCNField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNField1.Location = New System.Drawing.Point(382, 364)
        Me.txtBCNField1.Name = "txtBCNField1"
        Me.txtBCNField1.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNField1.TabIndex = 230
        Me.txtBCNField1.Visible = False
        '
        'txtBCNField2
        '
        Me.txtBCNField2.BackColor = System.Drawing.Color.White
        Me.txtBCNField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNField2.Location = New System.Drawing.Point(382, 386)
        Me.txtBCNField2.Name = "txtBCNField2"
        Me.txtBCNField2.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNField2.TabIndex = 231
        Me.txtBCNField2.Visible = False
        '
        'txtBCNField3
        '
        Me.txtBCNField3.BackColor = System.Drawing.Color.White
        Me.txtBCNField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNField3.Location = New System.Drawing.Point(382, 409)
        Me.txtBCNField3.Name = "txtBCNField3"
        Me.txtBCNField3.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNField3.TabIndex = 232
        Me.txtBCNField3.Visible = False
        '
        'txtBCNField4
        '
        Me.txtBCNField4.BackColor = System.Drawing.Color.White
        Me.txtBCNField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNField4.Location = New System.Drawing.Point(382, 431)
        Me.txtBCNField4.Name = "txtBCNField4"
        Me.txtBCNField4.Size = New System.Drawing.Size(56, 20)
        Me.txtBCNField4.TabIndex = 233
        Me.txtBCNField4.Visible = False
        '
        'txtBCNRowState
        '
        Me.txtBCNRowState.BackColor = System.Drawing.Color.White
        Me.txtBCNRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNRowState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNRowState.Location = New System.Drawing.Point(246, 364)
        Me.txtBCNRowState.Name = "txtBCNRowState"
        Me.txtBCNRowState.Size = New System.Drawing.Size(64, 20)
        Me.txtBCNRowState.TabIndex = 234
        Me.txtBCNRowState.Visible = False
        '
        'BCNToken
        '
        Me.BCNToken.AutoSize = True
        Me.BCNToken.BackColor = System.Drawing.SystemColors.Control
        Me.BCNToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCNToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCNToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCNToken.Location = New System.Drawing.Point(16, 8)
        Me.BCNToken.Name = "BCNToken"
        Me.BCNToken.Size = New System.Drawing.Size(38, 13)
        Me.BCNToken.SkipBackColorOverride = False
        Me.BCNToken.SkipFontOverride = False
        Me.BCNToken.SkipForeColorOverride = False
        Me.BCNToken.TabIndex = 145
        Me.BCNToken.Text = "Token"
        '
        'BCNInstrumentName
        '
        Me.BCNInstrumentName.AutoSize = True
        Me.BCNInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.BCNInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCNInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCNInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCNInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.BCNInstrumentName.Name = "BCNInstrumentName"
        Me.BCNInstrumentName.Size = New System.Drawing.Size(90, 13)
        Me.BCNInstrumentName.SkipBackColorOverride = False
        Me.BCNInstrumentName.SkipFontOverride = False
        Me.BCNInstrumentName.SkipForeColorOverride = False
        Me.BCNInstrumentName.TabIndex = 146
        Me.BCNInstrumentName.Text = " Instrument Name"
        '
        'BCNSeries
        '
        Me.BCNSeries.AutoSize = True
        Me.BCNSeries.BackColor = System.Drawing.SystemColors.Control
        Me.BCNSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCNSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BCNSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCNSeries.Location = New System.Drawing.Point(16, 74)
        Me.BCNSeries.Name = "BCNSeries"
        Me.BCNSeries.Size = New System.Drawing.Size(64, 13)
        Me.BCNSeries.SkipBackColorOverride = False
        Me.BCNSeries.SkipFontOverride = False
        Me.BCNSeries.SkipForeColorOverride = False
        Me.BCNSeries.TabIndex = 148
        Me.BCNSeries.Text = "Series Code"
        '
        'lblBCNExpiryDate
        '
        Me.lblBCNExpiryDate.AutoSize = True
        Me.lblBCNExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCNExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNExpiryDate.Location = New System.Drawing.Point(16, 97)
        Me.lblBCNExpiryDate.Name = "lblBCNExpiryDate"
        Me.lblBCNExpiryDate.Size = New System.Drawing.Size(61, 13)
        Me.lblBCNExpiryDate.SkipBackColorOverride = False
        Me.lblBCNExpiryDate.SkipFontOverride = False
        Me.lblBCNExpiryDate.SkipForeColorOverride = False
        Me.lblBCNExpiryDate.TabIndex = 149
        Me.lblBCNExpiryDate.Text = "Expiry Date"
        '
        'lblBCNStrikePrice
        '
        Me.lblBCNStrikePrice.AutoSize = True
        Me.lblBCNStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCNStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNStrikePrice.Location = New System.Drawing.Point(16, 119)
        Me.lblBCNStrikePrice.Name = "lblBCNStrikePrice"
        Me.lblBCNStrikePrice.Size = New System.Drawing.Size(61, 13)
        Me.lblBCNStrikePrice.SkipBackColorOverride = False
        Me.lblBCNStrikePrice.SkipFontOverride = False
        Me.lblBCNStrikePrice.SkipForeColorOverride = False
        Me.lblBCNStrikePrice.TabIndex = 150
        Me.lblBCNStrikePrice.Text = "Strike Price"
        '
        'lblBCNOptionType
        '
        Me.lblBCNOptionType.AutoSize = True
        Me.lblBCNOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCNOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNOptionType.Location = New System.Drawing.Point(16, 141)
        Me.lblBCNOptionType.Name = "lblBCNOptionType"
        Me.lblBCNOptionType.Size = New System.Drawing.Size(65, 13)
        Me.lblBCNOptionType.SkipBackColorOverride = False
        Me.lblBCNOptionType.SkipFontOverride = False
        Me.lblBCNOptionType.SkipForeColorOverride = False
        Me.lblBCNOptionType.TabIndex = 151
        Me.lblBCNOptionType.Text = "Option Type"
        '
        'lblBCBCNarketLot
        '
        Me.lblBCBCNarketLot.AutoSize = True
        Me.lblBCBCNarketLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCBCNarketLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCBCNarketLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCBCNarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCBCNarketLot.Location = New System.Drawing.Point(360, 97)
        Me.lblBCBCNarketLot.Name = "lblBCBCNarketLot"
        Me.lblBCBCNarketLot.Size = New System.Drawing.Size(100, 13)
        Me.lblBCBCNarketLot.SkipBackColorOverride = False
        Me.lblBCBCNarketLot.SkipFontOverride = False
        Me.lblBCBCNarketLot.SkipForeColorOverride = False
        Me.lblBCBCNarketLot.TabIndex = 166
        Me.lblBCBCNarketLot.Text = "Market Lot Quantity"
        '
        'lblBCNTickSize
        '
        Me.lblBCNTickSize.AutoSize = True
        Me.lblBCNTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCNTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNTickSize.Location = New System.Drawing.Point(360, 119)
        Me.lblBCNTickSize.Name = "lblBCNTickSize"
        Me.lblBCNTickSize.Size = New System.Drawing.Size(51, 13)
        Me.lblBCNTickSize.SkipBackColorOverride = False
        Me.lblBCNTickSize.SkipFontOverride = False
        Me.lblBCNTickSize.SkipForeColorOverride = False
        Me.lblBCNTickSize.TabIndex = 167
        Me.lblBCNTickSize.Text = "Tick Size"
        '
        'lblBCNExerciseStartDate
        '
        Me.lblBCNExerciseStartDate.AutoSize = True
        Me.lblBCNExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCNExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNExerciseStartDate.Location = New System.Drawing.Point(16, 163)
        Me.lblBCNExerciseStartDate.Name = "lblBCNExerciseStartDate"
        Me.lblBCNExerciseStartDate.Size = New System.Drawing.Size(95, 13)
        Me.lblBCNExerciseStartDate.SkipBackColorOverride = False
        Me.lblBCNExerciseStartDate.SkipFontOverride = False
        Me.lblBCNExerciseStartDate.SkipForeColorOverride = False
        Me.lblBCNExerciseStartDate.TabIndex = 181
        Me.lblBCNExerciseStartDate.Text = "Exercise StartDate"
        '
        'lblBCNAssetCode
        '
        Me.lblBCNAssetCode.AutoSize = True
        Me.lblBCNAssetCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNAssetCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNAssetCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBCNAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNAssetCode.Location = New System.Drawing.Point(16, 52)
        Me.lblBCNAssetCode.Name = "lblBCNAssetCode"
        Me.lblBCNAssetCode.Size = New System.Drawing.Size(61, 13)
        Me.lblBCNAssetCode.SkipBackColorOverride = False
        Me.lblBCNAssetCode.SkipFontOverride = False
        Me.lblBCNAssetCode.SkipForeColorOverride = False
        Me.lblBCNAssetCode.TabIndex = 185
        Me.lblBCNAssetCode.Text = "Asset Code"
        '
        'txtBCNStartDate
        '
        Me.txtBCNStartDate.BackColor = System.Drawing.Color.White
        Me.txtBCNStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCNStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBCNStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBCNStartDate.Location = New System.Drawing.Point(144, 163)
        Me.txtBCNStartDate.Name = "txtBCNStartDate"
        Me.txtBCNStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBCNStartDate.TabIndex = 261
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 378)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 191)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(71, 80)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOptionType.Location = New System.Drawing.Point(72, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(55, 13)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Inst Name"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(72, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 19)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(124, 112)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "&Clear All"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.ForeColor = System.Drawing.Color.White
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(52, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(141, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "&Get Selected Contract"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 60)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Exp Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(52, 112)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "&Find"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Location = New System.Drawing.Point(72, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(72, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = "Opt Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 569)
        Me.pnlFindContract.SkipBackColorOverride = True
        Me.pnlFindContract.SkipForeColorOverride = False
        Me.pnlFindContract.TabIndex = 7
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 368)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 368)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 10)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(610, 569)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractZALVITRO
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(855, 591)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = "ZALVITRO Contract"
        Me.Name = "frmContractZALVITRO"
        Me.Text = "ZALVITRO Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tapZALVITROContract.ResumeLayout(False)
        Me.tapZALVITROContract.PerformLayout()
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents txtBCNID As GUI.cmpTextbox
    Friend WithEvents txtBCNLogTime As GUI.cmpTextbox
    Friend WithEvents txtBCNToken As GUI.cmpTextbox
    Friend WithEvents txtBCNStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtBCNTickSize As GUI.cmpTextbox
    Friend WithEvents txtBCNCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCNCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtBCNLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCNLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents BCNToken As GUI.cmpLabel
    Friend WithEvents BCNInstrumentName As GUI.cmpLabel
    Friend WithEvents BCNSeries As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtBCNExpiryDate As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents tapZALVITROContract As GUI.cmpTabPage
    Friend WithEvents txtBCNSeriesCode As GUI.cmpTextbox
    Friend WithEvents txtBCNAssetCode As GUI.cmpTextbox
    Friend WithEvents lblProductId As GUI.cmpLabel
    Friend WithEvents txtBCNProductId As GUI.cmpTextbox
    Friend WithEvents txtBCNProductType As GUI.cmpTextbox
    Friend WithEvents txtBCNProductCode As GUI.cmpTextbox
    Friend WithEvents txtBCNAssetId As GUI.cmpTextbox
    Friend WithEvents txtBCNAssetType As GUI.cmpTextbox
    Friend WithEvents txtBCNScriptId As GUI.cmpTextbox
    Friend WithEvents lblProductType As GUI.cmpLabel
    Friend WithEvents lblProductCode As GUI.cmpLabel
    Friend WithEvents lblAssetType As GUI.cmpLabel
    Friend WithEvents lblScriptId As GUI.cmpLabel
    Friend WithEvents txtBCNSeriesType As GUI.cmpTextbox
    Friend WithEvents txtBCNSeriesName As GUI.cmpTextbox
    Friend WithEvents txtBCBCNultiplier As GUI.cmpTextbox
    Friend WithEvents lblSeriesType As GUI.cmpLabel
    Friend WithEvents txtBCNInstrumentType As GUI.cmpTextbox
    Friend WithEvents txtBSEilingDepth As GUI.cmpTextbox
    Friend WithEvents txtBCNCallPut As GUI.cmpTextbox
    Friend WithEvents txtBCNNearMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtBCNFarMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtBCNContractMonth As GUI.cmpTextbox
    Friend WithEvents txtBCNDecimalLocator As GUI.cmpTextbox
    Friend WithEvents txtBCNSettlementType As GUI.cmpTextbox
    Friend WithEvents txtBCNPQFactor As GUI.cmpTextbox
    Friend WithEvents txtBCNTradingUnit As GUI.cmpTextbox
    Friend WithEvents lblTradingUnit As GUI.cmpLabel
    Friend WithEvents lblBCNExpiryDate As GUI.cmpLabel
    Friend WithEvents lblBCNStrikePrice As GUI.cmpLabel
    Friend WithEvents lblBCNAssetCode As GUI.cmpLabel
    Friend WithEvents txtBCNOptionStyle As GUI.cmpTextbox
    Friend WithEvents txtBCNField1 As GUI.cmpTextbox
    Friend WithEvents txtBCNField2 As GUI.cmpTextbox
    Friend WithEvents txtBCNField3 As GUI.cmpTextbox
    Friend WithEvents txtBCNField4 As GUI.cmpTextbox
    Friend WithEvents txtBCNRowState As GUI.cmpTextbox
    Friend WithEvents lblBCNOptionType As GUI.cmpLabel
    Friend WithEvents txtBCNStartDate As GUI.cmpTextbox
    Friend WithEvents txtBCNSequenceId As GUI.cmpTextbox
    Friend WithEvents lblCeilingDepth As GUI.cmpLabel
    Friend WithEvents lblPriceQuotationFactor As GUI.cmpLabel
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents lblDecimalLocator As GUI.cmpLabel
    Friend WithEvents lblFarMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblNearMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblCallPut As GUI.cmpLabel
    Friend WithEvents lblBCNTickSize As GUI.cmpLabel
    Friend WithEvents lblContractMonth As GUI.cmpLabel
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblSeriesName As GUI.cmpLabel
    Friend WithEvents lblAssetId As GUI.cmpLabel
    Friend WithEvents lblBCNExerciseStartDate As GUI.cmpLabel
    Friend WithEvents txtBCNMarketLot As GUI.cmpTextbox
    Friend WithEvents lblBCBCNarketLot As GUI.cmpLabel
End Class
