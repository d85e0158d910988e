Partial Class frmListTrades
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.chkReloadFull = New GUI.cmpCheckbox(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblOrderNumber = New GUI.cmpLabel(Me.components)
        Me.lblTrdTime = New GUI.cmpLabel(Me.components)
        Me.dtpToTradeTime = New System.Windows.Forms.DateTimePicker
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.dtpTradeTime = New System.Windows.Forms.DateTimePicker
        Me.txtOrderNumber = New GUI.cmpTextbox(Me.components)
        Me.pnlBookType = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBookType = New GUI.cmpLabel(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl()
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnResetFilters = New GUI.cmpButton(Me.components)
        Me.lblfrmname = New System.Windows.Forms.Label
        Me.btnPrint = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnMarkForIntraday = New GUI.cmpButton(Me.components)
        Me.btnMarkForDelivery = New GUI.cmpButton(Me.components)
        Me.btnModify = New GUI.cmpButton(Me.components)
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.sbpValue = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpVWAP = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbarTotalBuy = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbarTotalBuyValue = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpBuyAvgPrc = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbarTotalSell = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbarTotalSellValue = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbarNetQty = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbpSellAvgPrc = New System.Windows.Forms.ToolStripStatusLabel
        Me.pnlSearch.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlBookType.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlSearchResult.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.chkReloadFull)
        Me.pnlSearch.Controls.Add(Me.TableLayoutPanel2)
        Me.pnlSearch.Controls.Add(Me.pnlBookType)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(248, 542)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 0
        '
        'chkReloadFull
        '
        Me.chkReloadFull.AutoSize = True
        Me.chkReloadFull.BackColor = System.Drawing.SystemColors.Control
        Me.chkReloadFull.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkReloadFull.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkReloadFull.Location = New System.Drawing.Point(9, 448)
        Me.chkReloadFull.Name = "chkReloadFull"
        Me.chkReloadFull.Size = New System.Drawing.Size(79, 17)
        Me.chkReloadFull.SkipBackColorOverride = False
        Me.chkReloadFull.SkipFontOverride = False
        Me.chkReloadFull.SkipForeColorOverride = False
        Me.chkReloadFull.TabIndex = 69
        Me.chkReloadFull.Text = "Reload Full"
        Me.chkReloadFull.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblOrderNumber, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTrdTime, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpToTradeTime, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.CmpLabel1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.dtpTradeTime, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrderNumber, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 357)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(225, 78)
        Me.TableLayoutPanel2.TabIndex = 68
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.AutoSize = True
        Me.lblOrderNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrderNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrderNumber.Location = New System.Drawing.Point(3, 0)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(61, 26)
        Me.lblOrderNumber.SkipBackColorOverride = False
        Me.lblOrderNumber.SkipFontOverride = False
        Me.lblOrderNumber.SkipForeColorOverride = False
        Me.lblOrderNumber.TabIndex = 62
        Me.lblOrderNumber.Text = "Ord. No."
        Me.lblOrderNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrdTime
        '
        Me.lblTrdTime.AutoSize = True
        Me.lblTrdTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrdTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTrdTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrdTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTrdTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTrdTime.Location = New System.Drawing.Point(3, 26)
        Me.lblTrdTime.Name = "lblTrdTime"
        Me.lblTrdTime.Size = New System.Drawing.Size(61, 26)
        Me.lblTrdTime.SkipBackColorOverride = False
        Me.lblTrdTime.SkipFontOverride = False
        Me.lblTrdTime.SkipForeColorOverride = False
        Me.lblTrdTime.TabIndex = 65
        Me.lblTrdTime.Text = "From"
        Me.lblTrdTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpToTradeTime
        '
        Me.dtpToTradeTime.Checked = False
        Me.dtpToTradeTime.CustomFormat = "HH24:MM:SS"
        Me.dtpToTradeTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpToTradeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpToTradeTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpToTradeTime.Location = New System.Drawing.Point(70, 55)
        Me.dtpToTradeTime.Name = "dtpToTradeTime"
        Me.dtpToTradeTime.ShowCheckBox = True
        Me.dtpToTradeTime.ShowUpDown = True
        Me.dtpToTradeTime.Size = New System.Drawing.Size(152, 20)
        Me.dtpToTradeTime.TabIndex = 66
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 52)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(61, 26)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 67
        Me.CmpLabel1.Text = "To"
        Me.CmpLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtpTradeTime
        '
        Me.dtpTradeTime.Checked = False
        Me.dtpTradeTime.CustomFormat = "HH24:MM:SS"
        Me.dtpTradeTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpTradeTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpTradeTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTradeTime.Location = New System.Drawing.Point(70, 29)
        Me.dtpTradeTime.Name = "dtpTradeTime"
        Me.dtpTradeTime.ShowCheckBox = True
        Me.dtpTradeTime.ShowUpDown = True
        Me.dtpTradeTime.Size = New System.Drawing.Size(152, 20)
        Me.dtpTradeTime.TabIndex = 64
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.BackColor = System.Drawing.Color.White
        Me.txtOrderNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrderNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOrderNumber.Location = New System.Drawing.Point(70, 3)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(152, 20)
        Me.txtOrderNumber.TabIndex = 63
        '
        'pnlBookType
        '
        Me.pnlBookType.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlBookType.Location = New System.Drawing.Point(8, 330)
        Me.pnlBookType.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBookType.Name = "pnlBookType"
        Me.pnlBookType.Size = New System.Drawing.Size(223, 27)
        Me.pnlBookType.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblBookType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboBookType, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(223, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblBookType
        '
        Me.lblBookType.AutoSize = True
        Me.lblBookType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBookType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBookType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBookType.Location = New System.Drawing.Point(3, 0)
        Me.lblBookType.Name = "lblBookType"
        Me.lblBookType.Size = New System.Drawing.Size(60, 27)
        Me.lblBookType.SkipBackColorOverride = False
        Me.lblBookType.SkipFontOverride = False
        Me.lblBookType.SkipForeColorOverride = False
        Me.lblBookType.TabIndex = 61
        Me.lblBookType.Text = "BookType"
        Me.lblBookType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.IS_ReadOnly = False
        Me.cboBookType.Location = New System.Drawing.Point(69, 3)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(151, 21)
        Me.cboBookType.TabIndex = 60
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.AutoSize = True
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 0)
        Me.ctlSearchControl.LoginDetails = Nothing
        Me.ctlSearchControl.Name = "ctlSearchControl"
        Me.ctlSearchControl.SelectedAccount = ""
        Me.ctlSearchControl.SelectedBuySell = "0"
        Me.ctlSearchControl.SelectedDisplayExpiryDate = ""
        Me.ctlSearchControl.SelectedDisplayStrikePrice = ""
        Me.ctlSearchControl.selectedExchange = ""
        Me.ctlSearchControl.SelectedExchangeId = "0"
        Me.ctlSearchControl.SelectedId = ""
        Me.ctlSearchControl.SelectedInstrumentName = ""
        Me.ctlSearchControl.selectedMarket = ""
        Me.ctlSearchControl.SelectedMarketId = "0"
        Me.ctlSearchControl.SelectedMaturityDate = ""
        Me.ctlSearchControl.SelectedOptionType = ""
        Me.ctlSearchControl.selectedProduct = ""
        Me.ctlSearchControl.SelectedProductId = ""
        Me.ctlSearchControl.SelectedRepoSymbol = ""
        Me.ctlSearchControl.SelectedRepoTenure = ""
        Me.ctlSearchControl.SelectedRepoType = ""
        Me.ctlSearchControl.SelectedSecurityType = ""
        Me.ctlSearchControl.selectedSegment = ""
        Me.ctlSearchControl.SelectedSegmentId = ""
        Me.ctlSearchControl.SelectedSeries = ""
        Me.ctlSearchControl.SelectedSettlementType = ""
        Me.ctlSearchControl.SelectedSymbol = ""
        Me.ctlSearchControl.ShowAccount = True
        Me.ctlSearchControl.ShowAggregate = False
        Me.ctlSearchControl.ShowAggregate_PaymentForm = False
        Me.ctlSearchControl.ShowBackOfficeNProfile = True
        Me.ctlSearchControl.ShowBuySell = True
        Me.ctlSearchControl.ShowDeliverySegments = False
        Me.ctlSearchControl.ShowExchange = True
        Me.ctlSearchControl.ShowExpiryDate = True
        Me.ctlSearchControl.ShowExpiryDate_PaymentForm = True
        Me.ctlSearchControl.ShowId = False
        Me.ctlSearchControl.ShowInstrumentType = True
        Me.ctlSearchControl.ShowIntraDay = True
        Me.ctlSearchControl.ShowIntraDayBuySell = True
        Me.ctlSearchControl.ShowIntraDayBuySell_PaymentForm = True
        Me.ctlSearchControl.ShowMarket = True
        Me.ctlSearchControl.ShowOptionType_PaymentForm = True
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowProduct = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowStrikePrice_PaymentForm = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = True
        Me.ctlSearchControl.Size = New System.Drawing.Size(292, 544)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSearchResult.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(1026, 542)
        Me.pnlSearchResult.SkipBackColorOverride = True
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 10
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ContractInfo = Nothing
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GetSearchText = ""
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 25)
        Me.ctlInheritedList.MaxID = 0
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.SecurityInfo = Nothing
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowImagesOnSubItems = True
        Me.ctlInheritedList.ShowListviewColorSetting = True
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(1026, 517)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 10
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.UseFiltering = True
        Me.ctlInheritedList.UseHotItem = True
        Me.ctlInheritedList.UseTranslucentHotItem = True
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.lblNote)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnResetFilters)
        Me.pnlButtons.Controls.Add(Me.lblfrmname)
        Me.pnlButtons.Controls.Add(Me.btnPrint)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnMarkForIntraday)
        Me.pnlButtons.Controls.Add(Me.btnMarkForDelivery)
        Me.pnlButtons.Controls.Add(Me.btnModify)
        Me.pnlButtons.Controls.Add(Me.cmdFind)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(1026, 25)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 3
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(gintFontR, Byte), CType(gintFontG, Byte), CType(gintFontB, Byte))
        Me.lblNote.Location = New System.Drawing.Point(650, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(331, 13)
        Me.lblNote.TabIndex = 17
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(573, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnResetFilters
        '
        Me.btnResetFilters.ChangeBackGroundImageAtRunTime = False
        Me.btnResetFilters.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnResetFilters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResetFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnResetFilters.Location = New System.Drawing.Point(496, 0)
        Me.btnResetFilters.Name = "btnResetFilters"
        Me.btnResetFilters.OverrideForeColor = False
        Me.btnResetFilters.Size = New System.Drawing.Size(77, 25)
        Me.btnResetFilters.TabIndex = 18
        Me.btnResetFilters.Text = "Reset Filters"
        Me.btnResetFilters.UseVisualStyleBackColor = True
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(961, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(65, 25)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Trade Book : GLOBAL "
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPrint
        '
        Me.btnPrint.ChangeBackGroundImageAtRunTime = False
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPrint.Location = New System.Drawing.Point(431, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.OverrideForeColor = False
        Me.btnPrint.Size = New System.Drawing.Size(65, 25)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "Print"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(366, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(65, 25)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        '
        'btnMarkForIntraday
        '
        Me.btnMarkForIntraday.ChangeBackGroundImageAtRunTime = False
        Me.btnMarkForIntraday.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMarkForIntraday.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMarkForIntraday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMarkForIntraday.Location = New System.Drawing.Point(248, 0)
        Me.btnMarkForIntraday.Name = "btnMarkForIntraday"
        Me.btnMarkForIntraday.OverrideForeColor = False
        Me.btnMarkForIntraday.Size = New System.Drawing.Size(118, 25)
        Me.btnMarkForIntraday.TabIndex = 16
        Me.btnMarkForIntraday.Text = "Mark for Intraday"
        Me.btnMarkForIntraday.Visible = False
        '
        'btnMarkForDelivery
        '
        Me.btnMarkForDelivery.ChangeBackGroundImageAtRunTime = False
        Me.btnMarkForDelivery.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMarkForDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMarkForDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMarkForDelivery.Location = New System.Drawing.Point(130, 0)
        Me.btnMarkForDelivery.Name = "btnMarkForDelivery"
        Me.btnMarkForDelivery.OverrideForeColor = False
        Me.btnMarkForDelivery.Size = New System.Drawing.Size(118, 25)
        Me.btnMarkForDelivery.TabIndex = 5
        Me.btnMarkForDelivery.Text = "Mark for Delivery"
        Me.btnMarkForDelivery.Visible = False
        '
        'btnModify
        '
        Me.btnModify.ChangeBackGroundImageAtRunTime = False
        Me.btnModify.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnModify.Location = New System.Drawing.Point(65, 0)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.OverrideForeColor = False
        Me.btnModify.Size = New System.Drawing.Size(65, 25)
        Me.btnModify.TabIndex = 4
        Me.btnModify.Text = "Modify"
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(0, 0)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(65, 25)
        Me.cmdFind.TabIndex = 3
        Me.cmdFind.Text = "Refresh"
        '
        'sbpValue
        '
        Me.sbpValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpValue.Name = "sbpValue"
        Me.sbpValue.Size = New System.Drawing.Size(4, 17)
        '
        'sbpVWAP
        '
        Me.sbpVWAP.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpVWAP.Name = "sbpVWAP"
        Me.sbpVWAP.Size = New System.Drawing.Size(4, 17)
        Me.sbpVWAP.Visible = False
        '
        'sbarTotalBuy
        '
        Me.sbarTotalBuy.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbarTotalBuy.Name = "sbarTotalBuy"
        Me.sbarTotalBuy.Size = New System.Drawing.Size(4, 17)
        '
        'sbarTotalBuyValue
        '
        Me.sbarTotalBuyValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbarTotalBuyValue.Name = "sbarTotalBuyValue"
        Me.sbarTotalBuyValue.Size = New System.Drawing.Size(4, 17)
        '
        'sbpBuyAvgPrc
        '
        Me.sbpBuyAvgPrc.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpBuyAvgPrc.Name = "sbpBuyAvgPrc"
        Me.sbpBuyAvgPrc.Size = New System.Drawing.Size(4, 17)
        '
        'sbarTotalSell
        '
        Me.sbarTotalSell.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbarTotalSell.Name = "sbarTotalSell"
        Me.sbarTotalSell.Size = New System.Drawing.Size(4, 17)
        '
        'sbarTotalSellValue
        '
        Me.sbarTotalSellValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbarTotalSellValue.Name = "sbarTotalSellValue"
        Me.sbarTotalSellValue.Size = New System.Drawing.Size(4, 17)
        '
        'sbarNetQty
        '
        Me.sbarNetQty.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbarNetQty.Name = "sbarNetQty"
        Me.sbarNetQty.Size = New System.Drawing.Size(4, 17)
        '
        'sbpSellAvgPrc
        '
        Me.sbpSellAvgPrc.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpSellAvgPrc.Name = "sbpSellAvgPrc"
        Me.sbpSellAvgPrc.Size = New System.Drawing.Size(4, 17)
        '
        'frmListTrades
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1026, 564)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Trade Book : GLOBAL "
        Me.Name = "frmListTrades"
        Me.ShowInTaskbar = False
        Me.Text = "Trade Book : GLOBAL "
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.pnlBookType.ResumeLayout(False)
        Me.pnlBookType.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.pnlSearchResult.ResumeLayout(False)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
