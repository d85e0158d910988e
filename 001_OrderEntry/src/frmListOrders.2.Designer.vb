<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListOrders
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdFind = New GUI.cmpButton(Me.components)
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnDeleteAll = New GUI.cmpButton(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBook = New GUI.cmpLabel(Me.components)
        Me.chkShowCombinedBook = New GUI.cmpCheckbox(Me.components)
        Me.cboBookType = New GUI.cmpCombobox(Me.components)
        Me.txtOrderNumber = New GUI.cmpTextbox(Me.components)
        Me.lblStatus = New GUI.cmpLabel(Me.components)
        Me.lblOrderNumber = New GUI.cmpLabel(Me.components)
        Me.cboStatus = New GUI.cmpCombobox(Me.components)
        Me.chkDoNotShowSLOrders = New GUI.cmpCheckbox(Me.components)
        Me.dtOrderFromTime = New System.Windows.Forms.DateTimePicker()
        Me.dtOrderToTime = New System.Windows.Forms.DateTimePicker()
        Me.dtFromTime = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.ctlSearchControl = New SearchControl.SearchControl()
        Me.plnSearchControlExtraControls = New GUI.cmpPanel(Me.components)
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.lblfrmname = New System.Windows.Forms.Label()
        Me.btnResetFilters = New GUI.cmpButton(Me.components)
        Me.btnReleaseAll = New GUI.cmpButton(Me.components)
        Me.btnRelease = New GUI.cmpButton(Me.components)
        Me.btnEditorder = New GUI.cmpButton(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.pnlTrade = New GUI.cmpPanel(Me.components)
        Me.ctlTradeInheritedListview = New InheritedList.InheritedVirtualListfast()
        Me.pnlSeperator = New GUI.cmpPanel(Me.components)
        Me.lblTrades = New System.Windows.Forms.Label()
        Me.SplitterDtls = New System.Windows.Forms.Splitter()
        Me.pnlOrder = New GUI.cmpPanel(Me.components)
        Me.sbpTradesTotal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpQty = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpPendingQty = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpTradedValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlSearch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.plnSearchControlExtraControls.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlTrade.SuspendLayout()
        CType(Me.ctlTradeInheritedListview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSeperator.SuspendLayout()
        Me.pnlOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFind
        '
        Me.cmdFind.ChangeBackGroundImageAtRunTime = False
        Me.cmdFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdFind.Location = New System.Drawing.Point(0, 0)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.OverrideForeColor = False
        Me.cmdFind.Size = New System.Drawing.Size(65, 25)
        Me.cmdFind.TabIndex = 1
        Me.cmdFind.Text = "Refresh"
        '
        'btnDelete
        '
        Me.btnDelete.ChangeBackGroundImageAtRunTime = False
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(345, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.OverrideForeColor = False
        Me.btnDelete.Size = New System.Drawing.Size(65, 25)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Cancel"
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDeleteAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteAll.Location = New System.Drawing.Point(260, 0)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.OverrideForeColor = False
        Me.btnDeleteAll.Size = New System.Drawing.Size(85, 25)
        Me.btnDeleteAll.TabIndex = 4
        Me.btnDeleteAll.Text = "Cancel All"
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 515)
        Me.pnlSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintMinorR, Byte), Integer), CType(CType(modMDI.gintMinorG, Byte), Integer), CType(CType(modMDI.gintMinorB, Byte), Integer))
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = True
        Me.pnlSearch.TabIndex = 0
        Me.pnlSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblBook, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkShowCombinedBook, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboBookType, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtOrderNumber, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatus, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOrderNumber, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboStatus, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDoNotShowSLOrders, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.dtOrderFromTime, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.dtOrderToTime, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.dtFromTime, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.CmpLabel2, 0, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 320)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.TableLayoutPanel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(230, 200)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'lblBook
        '
        Me.lblBook.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBook.AutoSize = True
        Me.lblBook.BackColor = System.Drawing.SystemColors.Control
        Me.lblBook.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBook.Location = New System.Drawing.Point(3, 7)
        Me.lblBook.Name = "lblBook"
        Me.lblBook.Size = New System.Drawing.Size(63, 13)
        Me.lblBook.SkipBackColorOverride = False
        Me.lblBook.SkipFontOverride = False
        Me.lblBook.SkipForeColorOverride = False
        Me.lblBook.TabIndex = 12
        Me.lblBook.Text = "BookType"
        Me.lblBook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBook.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'chkShowCombinedBook
        '
        Me.chkShowCombinedBook.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowCombinedBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowCombinedBook.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowCombinedBook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowCombinedBook.Location = New System.Drawing.Point(72, 87)
        Me.chkShowCombinedBook.Name = "chkShowCombinedBook"
        Me.chkShowCombinedBook.Size = New System.Drawing.Size(155, 22)
        Me.chkShowCombinedBook.SkipBackColorOverride = False
        Me.chkShowCombinedBook.SkipFontOverride = False
        Me.chkShowCombinedBook.SkipForeColorOverride = False
        Me.chkShowCombinedBook.TabIndex = 18
        Me.chkShowCombinedBook.Text = "Show Executed Orders"
        Me.chkShowCombinedBook.UseVisualStyleBackColor = False
        Me.chkShowCombinedBook.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'cboBookType
        '
        Me.cboBookType.BackColor = System.Drawing.Color.White
        Me.cboBookType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBookType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBookType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboBookType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBookType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBookType.IS_ReadOnly = False
        Me.cboBookType.Location = New System.Drawing.Point(72, 3)
        Me.cboBookType.Name = "cboBookType"
        Me.cboBookType.Size = New System.Drawing.Size(155, 21)
        Me.cboBookType.TabIndex = 13
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.BackColor = System.Drawing.Color.White
        Me.txtOrderNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrderNumber.Location = New System.Drawing.Point(72, 59)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(155, 20)
        Me.txtOrderNumber.TabIndex = 17
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(3, 35)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(63, 13)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = False
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'lblOrderNumber
        '
        Me.lblOrderNumber.AutoSize = True
        Me.lblOrderNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrderNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrderNumber.Location = New System.Drawing.Point(3, 63)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(63, 13)
        Me.lblOrderNumber.SkipBackColorOverride = False
        Me.lblOrderNumber.SkipFontOverride = False
        Me.lblOrderNumber.SkipForeColorOverride = False
        Me.lblOrderNumber.TabIndex = 16
        Me.lblOrderNumber.Text = "Ord. No."
        Me.lblOrderNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrderNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'cboStatus
        '
        Me.cboStatus.BackColor = System.Drawing.Color.White
        Me.cboStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStatus.IS_ReadOnly = False
        Me.cboStatus.Location = New System.Drawing.Point(72, 31)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(155, 21)
        Me.cboStatus.TabIndex = 15
        '
        'chkDoNotShowSLOrders
        '
        Me.chkDoNotShowSLOrders.AutoSize = True
        Me.chkDoNotShowSLOrders.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoNotShowSLOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDoNotShowSLOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDoNotShowSLOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoNotShowSLOrders.Location = New System.Drawing.Point(72, 115)
        Me.chkDoNotShowSLOrders.Name = "chkDoNotShowSLOrders"
        Me.chkDoNotShowSLOrders.Size = New System.Drawing.Size(155, 22)
        Me.chkDoNotShowSLOrders.SkipBackColorOverride = False
        Me.chkDoNotShowSLOrders.SkipFontOverride = False
        Me.chkDoNotShowSLOrders.SkipForeColorOverride = False
        Me.chkDoNotShowSLOrders.TabIndex = 19
        Me.chkDoNotShowSLOrders.Text = "Do Not Show SL Orders"
        Me.chkDoNotShowSLOrders.UseVisualStyleBackColor = False
        Me.chkDoNotShowSLOrders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'dtOrderFromTime
        '
        Me.dtOrderFromTime.Checked = False
        Me.dtOrderFromTime.CustomFormat = "HH24:MM:SS"
        Me.dtOrderFromTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtOrderFromTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtOrderFromTime.Location = New System.Drawing.Point(72, 143)
        Me.dtOrderFromTime.Name = "dtOrderFromTime"
        Me.dtOrderFromTime.ShowCheckBox = True
        Me.dtOrderFromTime.ShowUpDown = True
        Me.dtOrderFromTime.Size = New System.Drawing.Size(117, 20)
        Me.dtOrderFromTime.TabIndex = 20
        '
        'dtOrderToTime
        '
        Me.dtOrderToTime.Checked = False
        Me.dtOrderToTime.CustomFormat = "HH24:MM:SS"
        Me.dtOrderToTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtOrderToTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtOrderToTime.Location = New System.Drawing.Point(72, 171)
        Me.dtOrderToTime.Name = "dtOrderToTime"
        Me.dtOrderToTime.ShowCheckBox = True
        Me.dtOrderToTime.ShowUpDown = True
        Me.dtOrderToTime.Size = New System.Drawing.Size(117, 20)
        Me.dtOrderToTime.TabIndex = 21
        '
        'dtFromTime
        '
        Me.dtFromTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtFromTime.AutoSize = True
        Me.dtFromTime.BackColor = System.Drawing.SystemColors.Control
        Me.dtFromTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.dtFromTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtFromTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dtFromTime.Location = New System.Drawing.Point(3, 147)
        Me.dtFromTime.Name = "dtFromTime"
        Me.dtFromTime.Size = New System.Drawing.Size(63, 13)
        Me.dtFromTime.SkipBackColorOverride = False
        Me.dtFromTime.SkipFontOverride = False
        Me.dtFromTime.SkipForeColorOverride = False
        Me.dtFromTime.TabIndex = 22
        Me.dtFromTime.Text = "FromTime"
        Me.dtFromTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        '
        'CmpLabel2
        '
        Me.CmpLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmpLabel2.AutoSize = False
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(3, 168)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(63, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 23
        Me.CmpLabel2.Text = "ToTime"
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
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
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.ctlSearchControl.ShowOptionType = True
        Me.ctlSearchControl.ShowOptionType_PaymentForm = True
        Me.ctlSearchControl.ShowProduct = False
        Me.ctlSearchControl.ShowProfile = False
        Me.ctlSearchControl.ShowSegment = True
        Me.ctlSearchControl.ShowSeries = True
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowStrikePrice_PaymentForm = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = True
        Me.ctlSearchControl.Size = New System.Drawing.Size(250, 544)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        '
        'plnSearchControlExtraControls
        '
        Me.plnSearchControlExtraControls.BackColor = System.Drawing.SystemColors.Control
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblNote)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnCancel)
        Me.plnSearchControlExtraControls.Controls.Add(Me.lblfrmname)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnResetFilters)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnDelete)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnDeleteAll)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnReleaseAll)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnRelease)
        Me.plnSearchControlExtraControls.Controls.Add(Me.btnEditorder)
        Me.plnSearchControlExtraControls.Controls.Add(Me.cmdFind)
        Me.plnSearchControlExtraControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.plnSearchControlExtraControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.plnSearchControlExtraControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.plnSearchControlExtraControls.Location = New System.Drawing.Point(0, 0)
        Me.plnSearchControlExtraControls.Name = "plnSearchControlExtraControls"
        Me.plnSearchControlExtraControls.Size = New System.Drawing.Size(987, 25)
        Me.plnSearchControlExtraControls.SkipBackColorOverride = False
        Me.plnSearchControlExtraControls.SkipForeColorOverride = False
        Me.plnSearchControlExtraControls.TabIndex = 0
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote.AutoSize = True
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.lblNote.Location = New System.Drawing.Point(566, 0)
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
        Me.btnCancel.Location = New System.Drawing.Point(489, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblfrmname
        '
        Me.lblfrmname.AutoSize = True
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblfrmname.Location = New System.Drawing.Point(916, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(71, 13)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Order Book"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnResetFilters
        '
        Me.btnResetFilters.ChangeBackGroundImageAtRunTime = False
        Me.btnResetFilters.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnResetFilters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResetFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnResetFilters.Location = New System.Drawing.Point(410, 0)
        Me.btnResetFilters.Name = "btnResetFilters"
        Me.btnResetFilters.OverrideForeColor = False
        Me.btnResetFilters.Size = New System.Drawing.Size(79, 25)
        Me.btnResetFilters.TabIndex = 6
        Me.btnResetFilters.Text = "Reset Filters"
        '
        'btnReleaseAll
        '
        Me.btnReleaseAll.ChangeBackGroundImageAtRunTime = False
        Me.btnReleaseAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnReleaseAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReleaseAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReleaseAll.Location = New System.Drawing.Point(195, 0)
        Me.btnReleaseAll.Name = "btnReleaseAll"
        Me.btnReleaseAll.OverrideForeColor = False
        Me.btnReleaseAll.Size = New System.Drawing.Size(65, 25)
        Me.btnReleaseAll.TabIndex = 3
        Me.btnReleaseAll.Text = "ReleaseAll"
        Me.btnReleaseAll.Visible = False
        '
        'btnRelease
        '
        Me.btnRelease.ChangeBackGroundImageAtRunTime = False
        Me.btnRelease.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnRelease.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRelease.Location = New System.Drawing.Point(130, 0)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.OverrideForeColor = False
        Me.btnRelease.Size = New System.Drawing.Size(65, 25)
        Me.btnRelease.TabIndex = 2
        Me.btnRelease.Text = "Release"
        Me.btnRelease.Visible = False
        '
        'btnEditorder
        '
        Me.btnEditorder.ChangeBackGroundImageAtRunTime = False
        Me.btnEditorder.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnEditorder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditorder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditorder.Location = New System.Drawing.Point(65, 0)
        Me.btnEditorder.Name = "btnEditorder"
        Me.btnEditorder.OverrideForeColor = False
        Me.btnEditorder.Size = New System.Drawing.Size(65, 25)
        Me.btnEditorder.TabIndex = 1
        Me.btnEditorder.Text = "Modify"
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
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.MaxID = CType(0, Long)
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = False
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "4"
        Me.ctlInheritedList.SecurityInfo = Nothing
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = True
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(987, 101)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.UseFiltering = True
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.pnlTrade)
        Me.pnlSearchResult.Controls.Add(Me.SplitterDtls)
        Me.pnlSearchResult.Controls.Add(Me.pnlOrder)
        Me.pnlSearchResult.Controls.Add(Me.plnSearchControlExtraControls)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(987, 515)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 1
        '
        'pnlTrade
        '
        Me.pnlTrade.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTrade.Controls.Add(Me.ctlTradeInheritedListview)
        Me.pnlTrade.Controls.Add(Me.pnlSeperator)
        Me.pnlTrade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTrade.Location = New System.Drawing.Point(0, 131)
        Me.pnlTrade.Name = "pnlTrade"
        Me.pnlTrade.Size = New System.Drawing.Size(987, 384)
        Me.pnlTrade.SkipBackColorOverride = False
        Me.pnlTrade.SkipForeColorOverride = False
        Me.pnlTrade.TabIndex = 3
        Me.pnlTrade.Visible = False
        '
        'ctlTradeInheritedListview
        '
        Me.ctlTradeInheritedListview.AllowColumnReorder = True
        Me.ctlTradeInheritedListview.AllowTextFileSaveOption = False
        Me.ctlTradeInheritedListview.AutoAdjustSize = False
        Me.ctlTradeInheritedListview.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlTradeInheritedListview.CheckBoxes = False
        Me.ctlTradeInheritedListview.ColumnsChanged = True
        Me.ctlTradeInheritedListview.ContractInfo = Nothing
        Me.ctlTradeInheritedListview.ControlIndex = CType(1, Short)
        Me.ctlTradeInheritedListview.DisableRightClick = False
        Me.ctlTradeInheritedListview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlTradeInheritedListview.FetchNSaveToZALRORO = False
        Me.ctlTradeInheritedListview.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlTradeInheritedListview.ForeColor = System.Drawing.Color.Black
        Me.ctlTradeInheritedListview.FullRowSelect = True
        Me.ctlTradeInheritedListview.GetSearchText = ""
        Me.ctlTradeInheritedListview.HideSelection = False
        Me.ctlTradeInheritedListview.IsCollapsed = False
        Me.ctlTradeInheritedListview.IsSkipOverrideBackColor = False
        Me.ctlTradeInheritedListview.IsSkipOverrideFont = False
        Me.ctlTradeInheritedListview.IsSkipOverrideForeColor = False
        Me.ctlTradeInheritedListview.IsTotalIncluded = False
        Me.ctlTradeInheritedListview.LabelEdit = True
        Me.ctlTradeInheritedListview.Location = New System.Drawing.Point(0, 15)
        Me.ctlTradeInheritedListview.MaxID = CType(0, Long)
        Me.ctlTradeInheritedListview.MaxIdColumnIndex = 0
        Me.ctlTradeInheritedListview.MaxIdColumnName = Nothing
        Me.ctlTradeInheritedListview.Name = "ctlTradeInheritedListview"
        Me.ctlTradeInheritedListview.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlTradeInheritedListview.OverriddeFont = Nothing
        Me.ctlTradeInheritedListview.RetainListViewEvenAfterClosingForm = False
        Me.ctlTradeInheritedListview.RowIndexOfTotals = -1
        Me.ctlTradeInheritedListview.SaveCheckBoxColumn = False
        Me.ctlTradeInheritedListview.ScreenId = "5"
        Me.ctlTradeInheritedListview.SecurityInfo = Nothing
        Me.ctlTradeInheritedListview.ShowCommandMenuOnRightClick = True
        Me.ctlTradeInheritedListview.ShowContextMenu = True
        Me.ctlTradeInheritedListview.ShowGetColumnsWidth = False
        Me.ctlTradeInheritedListview.ShowGroups = False
        Me.ctlTradeInheritedListview.ShowListviewColorSetting = False
        Me.ctlTradeInheritedListview.ShowSaveSettings = True
        Me.ctlTradeInheritedListview.ShowSaveToTextFile = True
        Me.ctlTradeInheritedListview.ShowSelectColumns = True
        Me.ctlTradeInheritedListview.Size = New System.Drawing.Size(987, 369)
        Me.ctlTradeInheritedListview.stopFlicker = False
        Me.ctlTradeInheritedListview.TabIndex = 3
        Me.ctlTradeInheritedListview.Title = ""
        Me.ctlTradeInheritedListview.TotalIncluded = False
        Me.ctlTradeInheritedListview.UseCompatibleStateImageBehavior = False
        Me.ctlTradeInheritedListview.UseFiltering = True
        Me.ctlTradeInheritedListview.UseHotItem = True
        Me.ctlTradeInheritedListview.UseTranslucentHotItem = True
        Me.ctlTradeInheritedListview.View = System.Windows.Forms.View.Details
        Me.ctlTradeInheritedListview.VirtualMode = True
        '
        'pnlSeperator
        '
        Me.pnlSeperator.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSeperator.Controls.Add(Me.lblTrades)
        Me.pnlSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSeperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSeperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSeperator.Location = New System.Drawing.Point(0, 0)
        Me.pnlSeperator.Name = "pnlSeperator"
        Me.pnlSeperator.Size = New System.Drawing.Size(987, 15)
        Me.pnlSeperator.SkipBackColorOverride = False
        Me.pnlSeperator.SkipForeColorOverride = False
        Me.pnlSeperator.TabIndex = 14
        Me.pnlSeperator.Visible = False
        '
        'lblTrades
        '
        Me.lblTrades.AutoSize = True
        Me.lblTrades.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTrades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrades.Location = New System.Drawing.Point(841, 0)
        Me.lblTrades.Name = "lblTrades"
        Me.lblTrades.Size = New System.Drawing.Size(146, 13)
        Me.lblTrades.TabIndex = 0
        Me.lblTrades.Text = "Executed Orders/Trades"
        '
        'SplitterDtls
        '
        Me.SplitterDtls.BackColor = System.Drawing.SystemColors.GrayText
        Me.SplitterDtls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitterDtls.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterDtls.Location = New System.Drawing.Point(0, 126)
        Me.SplitterDtls.Name = "SplitterDtls"
        Me.SplitterDtls.Size = New System.Drawing.Size(987, 5)
        Me.SplitterDtls.TabIndex = 13
        Me.SplitterDtls.TabStop = False
        '
        'pnlOrder
        '
        Me.pnlOrder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrder.Controls.Add(Me.ctlInheritedList)
        Me.pnlOrder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrder.Location = New System.Drawing.Point(0, 25)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Size = New System.Drawing.Size(987, 101)
        Me.pnlOrder.SkipBackColorOverride = False
        Me.pnlOrder.SkipForeColorOverride = False
        Me.pnlOrder.TabIndex = 1
        '
        'sbpTradesTotal
        '
        Me.sbpTradesTotal.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpTradesTotal.Name = "sbpTradesTotal"
        Me.sbpTradesTotal.Size = New System.Drawing.Size(4, 17)
        '
        'sbpQty
        '
        Me.sbpQty.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpQty.Name = "sbpQty"
        Me.sbpQty.Size = New System.Drawing.Size(4, 17)
        '
        'sbpPendingQty
        '
        Me.sbpPendingQty.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpPendingQty.Name = "sbpPendingQty"
        Me.sbpPendingQty.Size = New System.Drawing.Size(4, 17)
        '
        'sbpValue
        '
        Me.sbpValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpValue.Name = "sbpValue"
        Me.sbpValue.Size = New System.Drawing.Size(4, 17)
        '
        'sbpTradedValue
        '
        Me.sbpTradedValue.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpTradedValue.Name = "sbpTradedValue"
        Me.sbpTradedValue.Size = New System.Drawing.Size(4, 17)
        '
        'frmListOrders
        '
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(987, 537)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Order Book - GLOBAL "
        Me.Name = "frmListOrders"
        Me.ShowInTaskbar = False
        Me.Text = "Order Book - GLOBAL "
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.plnSearchControlExtraControls.ResumeLayout(False)
        Me.plnSearchControlExtraControls.PerformLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlTrade.ResumeLayout(False)
        CType(Me.ctlTradeInheritedListview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSeperator.ResumeLayout(False)
        Me.pnlSeperator.PerformLayout()
        Me.pnlOrder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
