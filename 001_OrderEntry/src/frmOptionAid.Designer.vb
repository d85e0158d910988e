Partial Class frmOptionAid
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        ' Mono's charting leaves the Chart half built (BeginInit and EndInit throw, a ChartArea has no
        ' axes nor 3D style): a chart setting that fails is skipped, and the rest of the form builds.
        On Error Resume Next
        Me.components = New System.ComponentModel.Container()
        Me.tbpMain = New GUI.cmpTabControl(Me.components)
        Me.TabPage1 = New GUI.cmpTabPage(Me.components)
        Me.tblpmain = New System.Windows.Forms.TableLayoutPanel()
        Me.gbInputValue = New GUI.cmpGroupBox(Me.components)
        Me.tblpInputdata = New System.Windows.Forms.TableLayoutPanel()
        Me.grpAutoManual = New GUI.cmpGroupBox(Me.components)
        Me.rdoRealTime = New System.Windows.Forms.RadioButton()
        Me.rdoManual = New System.Windows.Forms.RadioButton()
        Me.lblVolatility = New GUI.cmpLabel(Me.components)
        Me.nudVolatility = New System.Windows.Forms.NumericUpDown()
        Me.tkbVolatility = New System.Windows.Forms.TrackBar()
        Me.btnCalulate = New GUI.cmpButton(Me.components)
        Me.llblDivident = New System.Windows.Forms.LinkLabel()
        Me.nudDivRate = New System.Windows.Forms.NumericUpDown()
        Me.tkbDivRate = New System.Windows.Forms.TrackBar()
        Me.tkbIntRate = New System.Windows.Forms.TrackBar()
        Me.nudIntRate = New System.Windows.Forms.NumericUpDown()
        Me.lblIntRate = New GUI.cmpLabel(Me.components)
        Me.lblExpDate = New GUI.cmpLabel(Me.components)
        Me.txtExpDays = New GUI.cmpTextbox(Me.components)
        Me.txtStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.lblStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblAssetPrice = New GUI.cmpLabel(Me.components)
        Me.nudAssetPrice = New System.Windows.Forms.NumericUpDown()
        Me.tkbAssetPrice = New System.Windows.Forms.TrackBar()
        Me.lblCostom = New GUI.cmpLabel(Me.components)
        Me.grpbStock = New GUI.cmpGroupBox(Me.components)
        Me.rdoFutures = New System.Windows.Forms.RadioButton()
        Me.rdoStock = New System.Windows.Forms.RadioButton()
        Me.grpOutputValue = New GUI.cmpGroupBox(Me.components)
        Me.tblpOutputValue = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBidAsk = New GUI.cmpLabel(Me.components)
        Me.rdoRho = New GUI.cmpRadioButton(Me.components)
        Me.txtCallRho = New System.Windows.Forms.Label()
        Me.txtPutRho = New System.Windows.Forms.Label()
        Me.txtPutTheta = New System.Windows.Forms.Label()
        Me.txtCallTheta = New System.Windows.Forms.Label()
        Me.rdoTheta = New GUI.cmpRadioButton(Me.components)
        Me.rdoVega = New GUI.cmpRadioButton(Me.components)
        Me.txtCallVega = New System.Windows.Forms.Label()
        Me.txtPutVega = New System.Windows.Forms.Label()
        Me.txtPutGamma = New System.Windows.Forms.Label()
        Me.txtCallGamma = New System.Windows.Forms.Label()
        Me.txtPutDelta = New System.Windows.Forms.Label()
        Me.txtCallDelta = New System.Windows.Forms.Label()
        Me.rdoGamma = New GUI.cmpRadioButton(Me.components)
        Me.rdoDelta = New GUI.cmpRadioButton(Me.components)
        Me.lblDispCallBidAsk = New GUI.cmpLabel(Me.components)
        Me.lblDispPutBidAsk = New GUI.cmpLabel(Me.components)
        Me.lblFairValue = New GUI.cmpLabel(Me.components)
        Me.lblGreeks = New GUI.cmpLabel(Me.components)
        Me.txtCallFairValue = New System.Windows.Forms.Label()
        Me.lblCallValue = New GUI.cmpLabel(Me.components)
        Me.txtPutFairValue = New System.Windows.Forms.Label()
        Me.lblPutValue = New GUI.cmpLabel(Me.components)
        Me.tblpChart = New System.Windows.Forms.TableLayoutPanel()
        Me.crtPutFairValue = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.crtCallFairValue = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.crtCallDelta = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.crtPutDelta = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblChartCallDelta = New GUI.cmpLabel(Me.components)
        Me.lblChartCallFairValue = New GUI.cmpLabel(Me.components)
        Me.lblChartPutFairValue = New GUI.cmpLabel(Me.components)
        Me.lblChartPutDelta = New GUI.cmpLabel(Me.components)
        Me.TabPage3 = New GUI.cmpTabPage(Me.components)
        Me.tbplExpactations = New System.Windows.Forms.TableLayoutPanel()
        Me.crtNormalDistribution = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.grpExpInputValue = New GUI.cmpGroupBox(Me.components)
        Me.tbplInputData = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpCustomValue = New GUI.cmpLabel(Me.components)
        Me.lblExpPrice = New GUI.cmpLabel(Me.components)
        Me.nudExpPrice = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpPrice = New System.Windows.Forms.TrackBar()
        Me.lblExpStrikePrice = New GUI.cmpLabel(Me.components)
        Me.txtExpStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.lblExpDayToExpire = New GUI.cmpLabel(Me.components)
        Me.txtExpDayToExpire = New GUI.cmpTextbox(Me.components)
        Me.lblExpIntRate = New GUI.cmpLabel(Me.components)
        Me.nudExpIntRate = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpIntRate = New System.Windows.Forms.TrackBar()
        Me.llblExpDivident = New System.Windows.Forms.LinkLabel()
        Me.nudExpDivident = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpDivident = New System.Windows.Forms.TrackBar()
        Me.lblExpVolatility = New GUI.cmpLabel(Me.components)
        Me.nudExpVolatility = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpVolatility = New System.Windows.Forms.TrackBar()
        Me.lblExpFirstTarget = New GUI.cmpLabel(Me.components)
        Me.nudExpFirstTarget = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpFirstTarget = New System.Windows.Forms.TrackBar()
        Me.lblExpSecondTarget = New GUI.cmpLabel(Me.components)
        Me.nudExpSecondTarget = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpSecondTarget = New System.Windows.Forms.TrackBar()
        Me.lblExpOptionPrice = New GUI.cmpLabel(Me.components)
        Me.nudExpOptionPrice = New System.Windows.Forms.NumericUpDown()
        Me.tkbExpOptionPrice = New System.Windows.Forms.TrackBar()
        Me.tkbExpOptionPriceGoal = New System.Windows.Forms.TrackBar()
        Me.nudExpOptionPriceGoal = New System.Windows.Forms.NumericUpDown()
        Me.lblExpOptionPriceGoal = New GUI.cmpLabel(Me.components)
        Me.CmpGroupBox3 = New GUI.cmpGroupBox(Me.components)
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.btnExpCalculate = New GUI.cmpButton(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpExpAssetChange = New GUI.cmpGroupBox(Me.components)
        Me.tbplExpAssetChange = New System.Windows.Forms.TableLayoutPanel()
        Me.txtExpAssetChangeGoalPrice = New GUI.cmpTextbox(Me.components)
        Me.lblExpPerToGoal = New GUI.cmpLabel(Me.components)
        Me.lblExpAssetChangePrice = New GUI.cmpLabel(Me.components)
        Me.lblExpToDoubleMoneyPrice = New GUI.cmpLabel(Me.components)
        Me.lblExpPerToDouble = New GUI.cmpLabel(Me.components)
        Me.lblExpToDoubleMoney = New GUI.cmpLabel(Me.components)
        Me.lblExpGoal = New GUI.cmpLabel(Me.components)
        Me.txtExpAssetChangeGoalPerGoal = New GUI.cmpTextbox(Me.components)
        Me.txtExpAssetChangeDoublePrice = New GUI.cmpTextbox(Me.components)
        Me.txtExpAssetChangePerDouble = New GUI.cmpTextbox(Me.components)
        Me.grpProbOfMaking = New GUI.cmpGroupBox(Me.components)
        Me.tbplProbOfMaking = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpProbPriceGreterThen = New GUI.cmpLabel(Me.components)
        Me.lblExpInTheMoneyProb = New GUI.cmpLabel(Me.components)
        Me.lblExpProbtoExpire = New GUI.cmpLabel(Me.components)
        Me.lblExpProbLessthen = New GUI.cmpLabel(Me.components)
        Me.lblExpProbPriceBetween = New GUI.cmpLabel(Me.components)
        Me.txtExpProbPriceBetween = New GUI.cmpTextbox(Me.components)
        Me.txtExpProbPriceGretarThen = New GUI.cmpTextbox(Me.components)
        Me.txtExpProbPriceLessThen = New GUI.cmpTextbox(Me.components)
        Me.txtExpProbtoExpire = New GUI.cmpTextbox(Me.components)
        Me.txtExpIntheMoneyProb = New GUI.cmpTextbox(Me.components)
        Me.grpExpPriceatAllSD = New GUI.cmpGroupBox(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtExpMinusThreeSD = New System.Windows.Forms.Label()
        Me.txtExpZeroSD = New System.Windows.Forms.Label()
        Me.txtExpMinusOneSD = New System.Windows.Forms.Label()
        Me.txtExpMinusTwoSD = New System.Windows.Forms.Label()
        Me.txtExpThreeSD = New System.Windows.Forms.Label()
        Me.txtExpTwoSD = New System.Windows.Forms.Label()
        Me.txtExpOneSD = New System.Windows.Forms.Label()
        Me.lblExpMinusThreeSD = New GUI.cmpLabel(Me.components)
        Me.lblExpMinusTwoSD = New GUI.cmpLabel(Me.components)
        Me.lblExpMinusOneSD = New GUI.cmpLabel(Me.components)
        Me.lblExpZeroSD = New GUI.cmpLabel(Me.components)
        Me.lblExpOneSD = New GUI.cmpLabel(Me.components)
        Me.lblExpTwoSD = New GUI.cmpLabel(Me.components)
        Me.lblExpThreeSD = New GUI.cmpLabel(Me.components)
        Me.tblpContractSelector = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDispFuturePrice = New System.Windows.Forms.Label()
        Me.lblFuturePrice = New GUI.cmpLabel(Me.components)
        Me.lblDispCashPrice = New System.Windows.Forms.Label()
        Me.lblCashPrice = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.pnlContractSelector = New GUI.cmpPanel(Me.components)
        Me.btnGo = New GUI.cmpButton(Me.components)
        Me.ContractSelector1 = New ContractSelector.ContractSelector()
        Me.tbpMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tblpmain.SuspendLayout()
        Me.gbInputValue.SuspendLayout()
        Me.tblpInputdata.SuspendLayout()
        Me.grpAutoManual.SuspendLayout()
        CType(Me.nudVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDivRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbDivRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAssetPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbAssetPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpbStock.SuspendLayout()
        Me.grpOutputValue.SuspendLayout()
        Me.tblpOutputValue.SuspendLayout()
        Me.tblpChart.SuspendLayout()
        CType(Me.crtPutFairValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.crtCallFairValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.crtCallDelta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.crtPutDelta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.tbplExpactations.SuspendLayout()
        CType(Me.crtNormalDistribution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExpInputValue.SuspendLayout()
        Me.tbplInputData.SuspendLayout()
        CType(Me.nudExpPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpIntRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpDivident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpDivident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpVolatility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpFirstTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpFirstTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpSecondTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpSecondTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpOptionPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpOptionPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpOptionPriceGoal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CmpGroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpExpAssetChange.SuspendLayout()
        Me.tbplExpAssetChange.SuspendLayout()
        Me.grpProbOfMaking.SuspendLayout()
        Me.tbplProbOfMaking.SuspendLayout()
        Me.grpExpPriceatAllSD.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tblpContractSelector.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlContractSelector.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbpMain
        '
        Me.tbpMain.Active = True
        Me.tbpMain.BackColor = System.Drawing.SystemColors.Control
        Me.tbpMain.Controls.Add(Me.TabPage1)
        Me.tbpMain.Controls.Add(Me.TabPage3)
        Me.tbpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbpMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tbpMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tbpMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbpMain.HotTrack = True
        Me.tbpMain.ItemSize = New System.Drawing.Size(0, 26)
        Me.tbpMain.Location = New System.Drawing.Point(3, 63)
        Me.tbpMain.Name = "tbpMain"
        Me.tbpMain.SelectedIndex = 0
        Me.tbpMain.Size = New System.Drawing.Size(677, 487)
        Me.tbpMain.TabIndex = 0
        Me.tbpMain.TabTextAlignment = System.Drawing.StringAlignment.Near
        Me.tbpMain.Padding = New System.Drawing.Point(10, 0)
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.tblpmain)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabPage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.MyText = "Fair Value/Greeks   "
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.ShowCloseButton = False
        Me.TabPage1.Size = New System.Drawing.Size(669, 453)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Fair Value/Greeks   "
        '
        'tblpmain
        '
        Me.tblpmain.ColumnCount = 2
        Me.tblpmain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpmain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpmain.Controls.Add(Me.gbInputValue, 0, 0)
        Me.tblpmain.Controls.Add(Me.grpOutputValue, 1, 0)
        Me.tblpmain.Controls.Add(Me.tblpChart, 0, 1)
        Me.tblpmain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpmain.Location = New System.Drawing.Point(3, 3)
        Me.tblpmain.Name = "tblpmain"
        Me.tblpmain.RowCount = 2
        Me.tblpmain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpmain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpmain.Size = New System.Drawing.Size(661, 445)
        Me.tblpmain.TabIndex = 3
        '
        'gbInputValue
        '
        Me.gbInputValue.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gbInputValue.Controls.Add(Me.tblpInputdata)
        Me.gbInputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbInputValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbInputValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gbInputValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.gbInputValue.Location = New System.Drawing.Point(3, 3)
        Me.gbInputValue.Name = "gbInputValue"
        Me.gbInputValue.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.gbInputValue.Size = New System.Drawing.Size(324, 216)
        Me.gbInputValue.SkipBackColorOverride = False
        Me.gbInputValue.SkipFontOverride = False
        Me.gbInputValue.SkipForeColorOverride = False
        Me.gbInputValue.TabIndex = 1
        Me.gbInputValue.TabStop = False
        Me.gbInputValue.Text = "Input Value"
        '
        'tblpInputdata
        '
        Me.tblpInputdata.ColumnCount = 3
        Me.tblpInputdata.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.tblpInputdata.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.tblpInputdata.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 165.0!))
        Me.tblpInputdata.Controls.Add(Me.grpAutoManual, 0, 0)
        Me.tblpInputdata.Controls.Add(Me.lblVolatility, 0, 6)
        Me.tblpInputdata.Controls.Add(Me.nudVolatility, 1, 6)
        Me.tblpInputdata.Controls.Add(Me.tkbVolatility, 2, 6)
        Me.tblpInputdata.Controls.Add(Me.btnCalulate, 2, 7)
        Me.tblpInputdata.Controls.Add(Me.llblDivident, 0, 5)
        Me.tblpInputdata.Controls.Add(Me.nudDivRate, 1, 5)
        Me.tblpInputdata.Controls.Add(Me.tkbDivRate, 2, 5)
        Me.tblpInputdata.Controls.Add(Me.tkbIntRate, 2, 4)
        Me.tblpInputdata.Controls.Add(Me.nudIntRate, 1, 4)
        Me.tblpInputdata.Controls.Add(Me.lblIntRate, 0, 4)
        Me.tblpInputdata.Controls.Add(Me.lblExpDate, 0, 3)
        Me.tblpInputdata.Controls.Add(Me.txtExpDays, 1, 3)
        Me.tblpInputdata.Controls.Add(Me.txtStrikePrice, 1, 2)
        Me.tblpInputdata.Controls.Add(Me.lblStrikePrice, 0, 2)
        Me.tblpInputdata.Controls.Add(Me.lblAssetPrice, 0, 1)
        Me.tblpInputdata.Controls.Add(Me.nudAssetPrice, 1, 1)
        Me.tblpInputdata.Controls.Add(Me.tkbAssetPrice, 2, 1)
        Me.tblpInputdata.Controls.Add(Me.lblCostom, 2, 0)
        Me.tblpInputdata.Controls.Add(Me.grpbStock, 0, 7)
        Me.tblpInputdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpInputdata.Location = New System.Drawing.Point(3, 13)
        Me.tblpInputdata.Name = "tblpInputdata"
        Me.tblpInputdata.RowCount = 8
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.5!))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.5!))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.0!))
        Me.tblpInputdata.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.0!))
        Me.tblpInputdata.Size = New System.Drawing.Size(318, 200)
        Me.tblpInputdata.TabIndex = 0
        '
        'grpAutoManual
        '
        Me.grpAutoManual.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tblpInputdata.SetColumnSpan(Me.grpAutoManual, 2)
        Me.grpAutoManual.Controls.Add(Me.rdoRealTime)
        Me.grpAutoManual.Controls.Add(Me.rdoManual)
        Me.grpAutoManual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAutoManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpAutoManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpAutoManual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.grpAutoManual.Location = New System.Drawing.Point(0, 0)
        Me.grpAutoManual.Margin = New System.Windows.Forms.Padding(0)
        Me.grpAutoManual.Name = "grpAutoManual"
        Me.grpAutoManual.Padding = New System.Windows.Forms.Padding(0)
        Me.grpAutoManual.Size = New System.Drawing.Size(172, 27)
        Me.grpAutoManual.SkipBackColorOverride = False
        Me.grpAutoManual.SkipFontOverride = False
        Me.grpAutoManual.SkipForeColorOverride = False
        Me.grpAutoManual.TabIndex = 25
        Me.grpAutoManual.TabStop = False
        '
        'rdoRealTime
        '
        Me.rdoRealTime.AutoSize = True
        Me.rdoRealTime.Checked = True
        Me.rdoRealTime.Location = New System.Drawing.Point(17, 8)
        Me.rdoRealTime.Name = "rdoRealTime"
        Me.rdoRealTime.Size = New System.Drawing.Size(70, 17)
        Me.rdoRealTime.TabIndex = 0
        Me.rdoRealTime.TabStop = True
        Me.rdoRealTime.Text = "RealTime"
        Me.rdoRealTime.UseVisualStyleBackColor = True
        '
        'rdoManual
        '
        Me.rdoManual.AutoSize = True
        Me.rdoManual.Location = New System.Drawing.Point(93, 8)
        Me.rdoManual.Name = "rdoManual"
        Me.rdoManual.Size = New System.Drawing.Size(60, 17)
        Me.rdoManual.TabIndex = 1
        Me.rdoManual.Text = "Manual"
        Me.rdoManual.UseVisualStyleBackColor = True
        '
        'lblVolatility
        '
        Me.lblVolatility.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblVolatility.AutoSize = True
        Me.lblVolatility.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblVolatility.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVolatility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblVolatility.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblVolatility.Location = New System.Drawing.Point(35, 149)
        Me.lblVolatility.Name = "lblVolatility"
        Me.lblVolatility.Size = New System.Drawing.Size(48, 13)
        Me.lblVolatility.SkipBackColorOverride = False
        Me.lblVolatility.SkipFontOverride = False
        Me.lblVolatility.SkipForeColorOverride = False
        Me.lblVolatility.TabIndex = 6
        Me.lblVolatility.Text = "Volatility "
        '
        'nudVolatility
        '
        Me.nudVolatility.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudVolatility.DecimalPlaces = 2
        Me.nudVolatility.Location = New System.Drawing.Point(89, 147)
        Me.nudVolatility.Name = "nudVolatility"
        Me.nudVolatility.Size = New System.Drawing.Size(80, 20)
        Me.nudVolatility.TabIndex = 14
        '
        'tkbVolatility
        '
        Me.tkbVolatility.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tkbVolatility.Enabled = False
        Me.tkbVolatility.Location = New System.Drawing.Point(175, 147)
        Me.tkbVolatility.Maximum = 100
        Me.tkbVolatility.Name = "tkbVolatility"
        Me.tkbVolatility.Size = New System.Drawing.Size(140, 18)
        Me.tkbVolatility.TabIndex = 20
        Me.tkbVolatility.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'btnCalulate
        '
        Me.btnCalulate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCalulate.ChangeBackGroundImageAtRunTime = False
        Me.btnCalulate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalulate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCalulate.Location = New System.Drawing.Point(182, 174)
        Me.btnCalulate.Margin = New System.Windows.Forms.Padding(10, 0, 0, 3)
        Me.btnCalulate.Name = "btnCalulate"
        Me.btnCalulate.OverrideForeColor = False
        Me.btnCalulate.Size = New System.Drawing.Size(72, 23)
        Me.btnCalulate.TabIndex = 21
        Me.btnCalulate.Text = "Calculate"
        Me.btnCalulate.UseVisualStyleBackColor = True
        '
        'llblDivident
        '
        Me.llblDivident.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.llblDivident.AutoSize = True
        Me.llblDivident.Location = New System.Drawing.Point(11, 125)
        Me.llblDivident.Name = "llblDivident"
        Me.llblDivident.Size = New System.Drawing.Size(72, 13)
        Me.llblDivident.TabIndex = 22
        Me.llblDivident.TabStop = True
        Me.llblDivident.Text = "Divident Yield"
        '
        'nudDivRate
        '
        Me.nudDivRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudDivRate.DecimalPlaces = 2
        Me.nudDivRate.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudDivRate.Location = New System.Drawing.Point(89, 123)
        Me.nudDivRate.Name = "nudDivRate"
        Me.nudDivRate.Size = New System.Drawing.Size(80, 20)
        Me.nudDivRate.TabIndex = 11
        '
        'tkbDivRate
        '
        Me.tkbDivRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tkbDivRate.Enabled = False
        Me.tkbDivRate.Location = New System.Drawing.Point(175, 123)
        Me.tkbDivRate.Maximum = 999
        Me.tkbDivRate.Name = "tkbDivRate"
        Me.tkbDivRate.Size = New System.Drawing.Size(140, 18)
        Me.tkbDivRate.TabIndex = 16
        Me.tkbDivRate.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tkbIntRate
        '
        Me.tkbIntRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tkbIntRate.Enabled = False
        Me.tkbIntRate.Location = New System.Drawing.Point(175, 99)
        Me.tkbIntRate.Maximum = 100
        Me.tkbIntRate.Name = "tkbIntRate"
        Me.tkbIntRate.Size = New System.Drawing.Size(140, 18)
        Me.tkbIntRate.TabIndex = 17
        Me.tkbIntRate.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'nudIntRate
        '
        Me.nudIntRate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudIntRate.DecimalPlaces = 2
        Me.nudIntRate.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudIntRate.Location = New System.Drawing.Point(89, 99)
        Me.nudIntRate.Name = "nudIntRate"
        Me.nudIntRate.Size = New System.Drawing.Size(80, 20)
        Me.nudIntRate.TabIndex = 10
        '
        'lblIntRate
        '
        Me.lblIntRate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblIntRate.AutoSize = True
        Me.lblIntRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblIntRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIntRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblIntRate.Location = New System.Drawing.Point(32, 101)
        Me.lblIntRate.Name = "lblIntRate"
        Me.lblIntRate.Size = New System.Drawing.Size(51, 13)
        Me.lblIntRate.SkipBackColorOverride = False
        Me.lblIntRate.SkipFontOverride = False
        Me.lblIntRate.SkipForeColorOverride = False
        Me.lblIntRate.TabIndex = 4
        Me.lblIntRate.Text = "Int. Rate "
        '
        'lblExpDate
        '
        Me.lblExpDate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblExpDate.AutoSize = True
        Me.lblExpDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExpDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblExpDate.Location = New System.Drawing.Point(21, 77)
        Me.lblExpDate.Name = "lblExpDate"
        Me.lblExpDate.Size = New System.Drawing.Size(62, 13)
        Me.lblExpDate.SkipBackColorOverride = False
        Me.lblExpDate.SkipFontOverride = False
        Me.lblExpDate.SkipForeColorOverride = False
        Me.lblExpDate.TabIndex = 3
        Me.lblExpDate.Text = "Day to Exp."
        '
        'txtExpDays
        '
        Me.txtExpDays.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtExpDays.BackColor = System.Drawing.Color.White
        Me.txtExpDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExpDays.Enabled = False
        Me.txtExpDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtExpDays.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.txtExpDays.Location = New System.Drawing.Point(89, 75)
        Me.txtExpDays.Name = "txtExpDays"
        Me.txtExpDays.Size = New System.Drawing.Size(80, 20)
        Me.txtExpDays.TabIndex = 9
        '
        'txtStrikePrice
        '
        Me.txtStrikePrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStrikePrice.Enabled = False
        Me.txtStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.txtStrikePrice.Location = New System.Drawing.Point(89, 51)
        Me.txtStrikePrice.Name = "txtStrikePrice"
        Me.txtStrikePrice.Size = New System.Drawing.Size(80, 20)
        Me.txtStrikePrice.TabIndex = 23
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblStrikePrice.AutoSize = True
        Me.lblStrikePrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblStrikePrice.Location = New System.Drawing.Point(19, 53)
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.Size = New System.Drawing.Size(64, 13)
        Me.lblStrikePrice.SkipBackColorOverride = False
        Me.lblStrikePrice.SkipFontOverride = False
        Me.lblStrikePrice.SkipForeColorOverride = False
        Me.lblStrikePrice.TabIndex = 2
        Me.lblStrikePrice.Text = "Strike Price "
        '
        'lblAssetPrice
        '
        Me.lblAssetPrice.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAssetPrice.AutoSize = True
        Me.lblAssetPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblAssetPrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAssetPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblAssetPrice.Location = New System.Drawing.Point(20, 29)
        Me.lblAssetPrice.Name = "lblAssetPrice"
        Me.lblAssetPrice.Size = New System.Drawing.Size(63, 13)
        Me.lblAssetPrice.SkipBackColorOverride = False
        Me.lblAssetPrice.SkipFontOverride = False
        Me.lblAssetPrice.SkipForeColorOverride = False
        Me.lblAssetPrice.TabIndex = 5
        Me.lblAssetPrice.Text = "Asset Price "
        '
        'nudAssetPrice
        '
        Me.nudAssetPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.nudAssetPrice.DecimalPlaces = 2
        Me.nudAssetPrice.Location = New System.Drawing.Point(89, 27)
        Me.nudAssetPrice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 131072})
        Me.nudAssetPrice.Name = "nudAssetPrice"
        Me.nudAssetPrice.Size = New System.Drawing.Size(80, 20)
        Me.nudAssetPrice.TabIndex = 12
        '
        'tkbAssetPrice
        '
        Me.tkbAssetPrice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tkbAssetPrice.Enabled = False
        Me.tkbAssetPrice.Location = New System.Drawing.Point(175, 27)
        Me.tkbAssetPrice.Maximum = 999999
        Me.tkbAssetPrice.Name = "tkbAssetPrice"
        Me.tkbAssetPrice.Size = New System.Drawing.Size(140, 18)
        Me.tkbAssetPrice.TabIndex = 18
        Me.tkbAssetPrice.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblCostom
        '
        Me.lblCostom.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCostom.AutoSize = True
        Me.lblCostom.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblCostom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCostom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCostom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblCostom.Location = New System.Drawing.Point(218, 5)
        Me.lblCostom.Name = "lblCostom"
        Me.lblCostom.Size = New System.Drawing.Size(72, 13)
        Me.lblCostom.SkipBackColorOverride = False
        Me.lblCostom.SkipFontOverride = False
        Me.lblCostom.SkipForeColorOverride = False
        Me.lblCostom.TabIndex = 24
        Me.lblCostom.Text = "Custom Value"
        '
        'grpbStock
        '
        Me.grpbStock.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tblpInputdata.SetColumnSpan(Me.grpbStock, 2)
        Me.grpbStock.Controls.Add(Me.rdoFutures)
        Me.grpbStock.Controls.Add(Me.rdoStock)
        Me.grpbStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpbStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpbStock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.grpbStock.Location = New System.Drawing.Point(0, 168)
        Me.grpbStock.Margin = New System.Windows.Forms.Padding(0)
        Me.grpbStock.Name = "grpbStock"
        Me.grpbStock.Padding = New System.Windows.Forms.Padding(0)
        Me.grpbStock.Size = New System.Drawing.Size(166, 26)
        Me.grpbStock.SkipBackColorOverride = False
        Me.grpbStock.SkipFontOverride = False
        Me.grpbStock.SkipForeColorOverride = False
        Me.grpbStock.TabIndex = 26
        Me.grpbStock.TabStop = False
        '
        'rdoFutures
        '
        Me.rdoFutures.Location = New System.Drawing.Point(91, 8)
        Me.rdoFutures.Name = "rdoFutures"
        Me.rdoFutures.Size = New System.Drawing.Size(60, 15)
        Me.rdoFutures.TabIndex = 1
        Me.rdoFutures.Text = "Futures"
        Me.rdoFutures.UseVisualStyleBackColor = True
        '
        'rdoStock
        '
        Me.rdoStock.Checked = True
        Me.rdoStock.Location = New System.Drawing.Point(17, 8)
        Me.rdoStock.Name = "rdoStock"
        Me.rdoStock.Size = New System.Drawing.Size(53, 15)
        Me.rdoStock.TabIndex = 0
        Me.rdoStock.TabStop = True
        Me.rdoStock.Text = "Stock"
        Me.rdoStock.UseVisualStyleBackColor = True
        '
        'grpOutputValue
        '
        Me.grpOutputValue.Controls.Add(Me.tblpOutputValue)
        Me.grpOutputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpOutputValue.Location = New System.Drawing.Point(333, 3)
        Me.grpOutputValue.Name = "grpOutputValue"
        Me.grpOutputValue.Size = New System.Drawing.Size(325, 216)
        Me.grpOutputValue.TabIndex = 2
        Me.grpOutputValue.TabStop = False
        Me.grpOutputValue.Text = "Output Value"
        '
        'tblpOutputValue
        '
        Me.tblpOutputValue.ColumnCount = 3
        Me.tblpOutputValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.tblpOutputValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tblpOutputValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tblpOutputValue.Controls.Add(Me.lblBidAsk, 0, 2)
        Me.tblpOutputValue.Controls.Add(Me.rdoRho, 0, 7)
        Me.tblpOutputValue.Controls.Add(Me.txtCallRho, 1, 7)
        Me.tblpOutputValue.Controls.Add(Me.txtPutRho, 2, 7)
        Me.tblpOutputValue.Controls.Add(Me.txtPutTheta, 2, 6)
        Me.tblpOutputValue.Controls.Add(Me.txtCallTheta, 1, 6)
        Me.tblpOutputValue.Controls.Add(Me.rdoTheta, 0, 6)
        Me.tblpOutputValue.Controls.Add(Me.rdoVega, 0, 5)
        Me.tblpOutputValue.Controls.Add(Me.txtCallVega, 1, 5)
        Me.tblpOutputValue.Controls.Add(Me.txtPutVega, 2, 5)
        Me.tblpOutputValue.Controls.Add(Me.txtPutGamma, 2, 4)
        Me.tblpOutputValue.Controls.Add(Me.txtCallGamma, 1, 4)
        Me.tblpOutputValue.Controls.Add(Me.txtPutDelta, 2, 3)
        Me.tblpOutputValue.Controls.Add(Me.txtCallDelta, 1, 3)
        Me.tblpOutputValue.Controls.Add(Me.rdoGamma, 0, 4)
        Me.tblpOutputValue.Controls.Add(Me.rdoDelta, 0, 3)
        Me.tblpOutputValue.Controls.Add(Me.lblDispCallBidAsk, 1, 2)
        Me.tblpOutputValue.Controls.Add(Me.lblDispPutBidAsk, 2, 2)
        Me.tblpOutputValue.Controls.Add(Me.lblFairValue, 0, 1)
        Me.tblpOutputValue.Controls.Add(Me.lblGreeks, 0, 0)
        Me.tblpOutputValue.Controls.Add(Me.txtCallFairValue, 1, 1)
        Me.tblpOutputValue.Controls.Add(Me.lblCallValue, 1, 0)
        Me.tblpOutputValue.Controls.Add(Me.txtPutFairValue, 2, 1)
        Me.tblpOutputValue.Controls.Add(Me.lblPutValue, 2, 0)
        Me.tblpOutputValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpOutputValue.Location = New System.Drawing.Point(3, 16)
        Me.tblpOutputValue.Name = "tblpOutputValue"
        Me.tblpOutputValue.RowCount = 8
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tblpOutputValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpOutputValue.Size = New System.Drawing.Size(319, 197)
        Me.tblpOutputValue.TabIndex = 0
        '
        'lblBidAsk
        '
        Me.lblBidAsk.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblBidAsk.AutoSize = True
        Me.lblBidAsk.BackColor = System.Drawing.SystemColors.Control
        Me.lblBidAsk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBidAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBidAsk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblBidAsk.Location = New System.Drawing.Point(49, 53)
        Me.lblBidAsk.Name = "lblBidAsk"
        Me.lblBidAsk.Size = New System.Drawing.Size(54, 13)
        Me.lblBidAsk.SkipBackColorOverride = False
        Me.lblBidAsk.SkipFontOverride = False
        Me.lblBidAsk.SkipForeColorOverride = False
        Me.lblBidAsk.TabIndex = 30
        Me.lblBidAsk.Text = "Bid / Ask "
        Me.lblBidAsk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoRho
        '
        Me.rdoRho.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rdoRho.BackColor = System.Drawing.SystemColors.Control
        Me.rdoRho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rdoRho.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.rdoRho.Location = New System.Drawing.Point(40, 174)
        Me.rdoRho.Name = "rdoRho"
        Me.rdoRho.Size = New System.Drawing.Size(63, 17)
        Me.rdoRho.SkipBackColorOverride = False
        Me.rdoRho.SkipFontOverride = False
        Me.rdoRho.SkipForeColorOverride = False
        Me.rdoRho.TabIndex = 25
        Me.rdoRho.TabStop = True
        Me.rdoRho.Text = "Rho "
        Me.rdoRho.UseVisualStyleBackColor = False
        '
        'txtCallRho
        '
        Me.txtCallRho.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallRho.BackColor = System.Drawing.Color.Transparent
        Me.txtCallRho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallRho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCallRho.Location = New System.Drawing.Point(109, 172)
        Me.txtCallRho.Name = "txtCallRho"
        Me.txtCallRho.Size = New System.Drawing.Size(81, 20)
        Me.txtCallRho.TabIndex = 13
        '
        'txtPutRho
        '
        Me.txtPutRho.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutRho.BackColor = System.Drawing.Color.Transparent
        Me.txtPutRho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPutRho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPutRho.Location = New System.Drawing.Point(215, 172)
        Me.txtPutRho.Name = "txtPutRho"
        Me.txtPutRho.Size = New System.Drawing.Size(81, 20)
        Me.txtPutRho.TabIndex = 20
        '
        'txtPutTheta
        '
        Me.txtPutTheta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtPutTheta.BackColor = System.Drawing.Color.Transparent
        Me.txtPutTheta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPutTheta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPutTheta.Location = New System.Drawing.Point(215, 146)
        Me.txtPutTheta.Name = "txtPutTheta"
        Me.txtPutTheta.Size = New System.Drawing.Size(81, 20)
        Me.txtPutTheta.TabIndex = 19
        '
        'txtCallTheta
        '
        Me.txtCallTheta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtCallTheta.BackColor = System.Drawing.Color.Transparent
        Me.txtCallTheta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallTheta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCallTheta.Location = New System.Drawing.Point(109, 146)
        Me.txtCallTheta.Name = "txtCallTheta"
        Me.txtCallTheta.Size = New System.Drawing.Size(81, 20)
        Me.txtCallTheta.TabIndex = 12
        '
        'rdoTheta
        '
        Me.rdoTheta.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rdoTheta.BackColor = System.Drawing.SystemColors.Control
        Me.rdoTheta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rdoTheta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.rdoTheta.Location = New System.Drawing.Point(40, 147)
        Me.rdoTheta.Name = "rdoTheta"
        Me.rdoTheta.Size = New System.Drawing.Size(63, 17)
        Me.rdoTheta.SkipBackColorOverride = False
        Me.rdoTheta.SkipFontOverride = False
        Me.rdoTheta.SkipForeColorOverride = False
        Me.rdoTheta.TabIndex = 24
        Me.rdoTheta.TabStop = True
        Me.rdoTheta.Text = "Theta "
        Me.rdoTheta.UseVisualStyleBackColor = False
        '
        'rdoVega
        '
        Me.rdoVega.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.rdoVega.BackColor = System.Drawing.SystemColors.Control
        Me.rdoVega.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.rdoVega.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.rdoVega.Location = New System.Drawing.Point(40, 123)
        Me.rdoVega.Name = "rdoVega"
        Me.rdoVega.Size = New System.Drawing.Size(63, 17)
        Me.rdoVega.SkipBackColorOverride = False
        Me.rdoVega.SkipFontOverride = False
        Me.rdoVega.SkipForeColorOverride = False
        Me.rdoVega.TabIndex = 23
        Me.rdoVega.TabStop = True
        Me.rdoVega.Text = "Vega "
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
