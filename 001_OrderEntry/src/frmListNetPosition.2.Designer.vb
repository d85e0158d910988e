Partial Class frmListNetPosition
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.lblNote = New GUI.cmpLabel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnResetFilters = New GUI.cmpButton(Me.components)
        Me.btnPositionConversion = New GUI.cmpButton(Me.components)
        Me.btnSquareoffAll = New GUI.cmpButton(Me.components)
        Me.btnSquareOff = New GUI.cmpButton(Me.components)
        Me.btnPartialSquareOff = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.pnlHeader = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkCarryForward = New System.Windows.Forms.CheckBox()
        Me.chkBroughtForward = New System.Windows.Forms.CheckBox()
        Me.chkDaysPosition = New System.Windows.Forms.CheckBox()
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboReportType = New GUI.cmpCombobox(Me.components)
        Me.lblReportType = New GUI.cmpLabel(Me.components)
        Me.scNetPosition = New SearchControl.SearchControl()
        Me.sbpNetValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetMTM = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetProfit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpBV = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpSV = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpBQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpSQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetQty = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SquareOffALLDisableTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SquareOffSelectedDisableTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSearchResult.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchResult.Location = New System.Drawing.Point(228, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(948, 491)
        Me.pnlSearchResult.SkipBackColorOverride = False
        Me.pnlSearchResult.SkipForeColorOverride = False
        Me.pnlSearchResult.TabIndex = 8
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = True
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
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
        Me.ctlInheritedList.Name = "ctlInheritedList_NetPosition"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.OwnerDraw = True
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = "0"
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowImagesOnSubItems = True
        Me.ctlInheritedList.ShowListviewColorSetting = True
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(948, 466)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 5
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.UseFiltering = True
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        Me.ctlInheritedList.RetainListViewEvenAfterClosingForm = True
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.lblNote)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnResetFilters)
        Me.pnlButtons.Controls.Add(Me.btnPositionConversion)
        Me.pnlButtons.Controls.Add(Me.btnSquareoffAll)
        Me.pnlButtons.Controls.Add(Me.btnSquareOff)
        Me.pnlButtons.Controls.Add(Me.btnPartialSquareOff)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(948, 25)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 3
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblNote.Location = New System.Drawing.Point(595, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(371, 25)
        Me.lblNote.TabIndex = 16
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(518, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Close"
        '
        'btnResetFilters
        '
        Me.btnResetFilters.ChangeBackGroundImageAtRunTime = False
        Me.btnResetFilters.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnResetFilters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResetFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnResetFilters.Location = New System.Drawing.Point(441, 0)
        Me.btnResetFilters.Name = "btnResetFilters"
        Me.btnResetFilters.OverrideForeColor = False
        Me.btnResetFilters.Size = New System.Drawing.Size(77, 25)
        Me.btnResetFilters.TabIndex = 20
        Me.btnResetFilters.Text = "Reset Filter"
        Me.btnResetFilters.UseVisualStyleBackColor = True
        '
        'btnPositionConversion
        '
        Me.btnPositionConversion.ChangeBackGroundImageAtRunTime = False
        Me.btnPositionConversion.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPositionConversion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPositionConversion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPositionConversion.Location = New System.Drawing.Point(323, 0)
        Me.btnPositionConversion.Name = "btnPositionConversion"
        Me.btnPositionConversion.OverrideForeColor = False
        Me.btnPositionConversion.Size = New System.Drawing.Size(118, 25)
        Me.btnPositionConversion.TabIndex = 19
        Me.btnPositionConversion.Text = "Position Conversion"
        '
        'btnSquareoffAll
        '
        Me.btnSquareoffAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareoffAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareoffAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareoffAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareoffAll.Location = New System.Drawing.Point(233, 0)
        Me.btnSquareoffAll.Name = "btnSquareoffAll"
        Me.btnSquareoffAll.OverrideForeColor = False
        Me.btnSquareoffAll.Size = New System.Drawing.Size(90, 25)
        Me.btnSquareoffAll.TabIndex = 4
        Me.btnSquareoffAll.Text = "SquareOff All"
        '
        'btnSquareOff
        '
        Me.btnSquareOff.ChangeBackGroundImageAtRunTime = False
        Me.btnSquareOff.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSquareOff.Location = New System.Drawing.Point(168, 0)
        Me.btnSquareOff.Name = "btnSquareOff"
        Me.btnSquareOff.OverrideForeColor = False
        Me.btnSquareOff.Size = New System.Drawing.Size(65, 25)
        Me.btnSquareOff.TabIndex = 3
        Me.btnSquareOff.Text = "SquareOff"
        '
        'btnPartialSquareOff
        '
        Me.btnPartialSquareOff.ChangeBackGroundImageAtRunTime = False
        Me.btnPartialSquareOff.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPartialSquareOff.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPartialSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPartialSquareOff.Location = New System.Drawing.Point(65, 0)
        Me.btnPartialSquareOff.Name = "btnPartialSquareOff"
        Me.btnPartialSquareOff.OverrideForeColor = False
        Me.btnPartialSquareOff.Size = New System.Drawing.Size(103, 25)
        Me.btnPartialSquareOff.TabIndex = 17
        Me.btnPartialSquareOff.Text = "PartialSquareOff"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(0, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(65, 25)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "Refresh"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.TableLayoutPanel2)
        Me.pnlHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlHeader.Location = New System.Drawing.Point(3, 397)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(225, 75)
        Me.pnlHeader.SkipBackColorOverride = True
        Me.pnlHeader.SkipForeColorOverride = False
        Me.pnlHeader.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkCarryForward, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkBroughtForward, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDaysPosition, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(225, 75)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'chkCarryForward
        '
        Me.chkCarryForward.Checked = True
        Me.chkCarryForward.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCarryForward.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCarryForward.Location = New System.Drawing.Point(70, 53)
        Me.chkCarryForward.Name = "chkCarryForward"
        Me.chkCarryForward.Size = New System.Drawing.Size(152, 19)
        Me.chkCarryForward.TabIndex = 2
        Me.chkCarryForward.Text = "Carry Forward"
        '
        'chkBroughtForward
        '
        Me.chkBroughtForward.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBroughtForward.Location = New System.Drawing.Point(70, 3)
        Me.chkBroughtForward.Name = "chkBroughtForward"
        Me.chkBroughtForward.Size = New System.Drawing.Size(152, 19)
        Me.chkBroughtForward.TabIndex = 0
        Me.chkBroughtForward.Text = "Brought Forward"
        '
        'chkDaysPosition
        '
        Me.chkDaysPosition.Checked = True
        Me.chkDaysPosition.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDaysPosition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDaysPosition.Location = New System.Drawing.Point(70, 28)
        Me.chkDaysPosition.Name = "chkDaysPosition"
        Me.chkDaysPosition.Size = New System.Drawing.Size(152, 19)
        Me.chkDaysPosition.TabIndex = 1
        Me.chkDaysPosition.Text = "Days Postion"
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.pnlHeader)
        Me.pnlSearch.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlSearch.Controls.Add(Me.scNetPosition)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(228, 491)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = True
        Me.pnlSearch.TabIndex = 5
        Me.pnlSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboReportType, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblReportType, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 369)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(225, 27)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'cboReportType
        '
        Me.cboReportType.BackColor = System.Drawing.Color.White
        Me.cboReportType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboReportType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboReportType.IS_ReadOnly = False
        Me.cboReportType.Location = New System.Drawing.Point(70, 3)
        Me.cboReportType.Name = "cboReportType"
        Me.cboReportType.Size = New System.Drawing.Size(152, 21)
        Me.cboReportType.TabIndex = 0
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.BackColor = System.Drawing.SystemColors.Control
        Me.lblReportType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblReportType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblReportType.Location = New System.Drawing.Point(3, 0)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(61, 27)
        Me.lblReportType.SkipBackColorOverride = False
        Me.lblReportType.SkipFontOverride = False
        Me.lblReportType.SkipForeColorOverride = False
        Me.lblReportType.TabIndex = 0
        Me.lblReportType.Text = "Rpt Type"
        Me.lblReportType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'scNetPosition
        '
        Me.scNetPosition.Account = ""
        Me.scNetPosition.Aggregate = False
        Me.scNetPosition.AutoSize = True
        Me.scNetPosition.BackColor = System.Drawing.SystemColors.Control
        Me.scNetPosition.DisableBuyIntra = True
        Me.scNetPosition.DisableFields = True
        Me.scNetPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.scNetPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.scNetPosition.Group = True
        Me.scNetPosition.Individual = False
        Me.scNetPosition.Location = New System.Drawing.Point(0, -3)
        Me.scNetPosition.LoginDetails = Nothing
        Me.scNetPosition.Name = "scNetPosition"
        Me.scNetPosition.SelectedAccount = ""
        Me.scNetPosition.SelectedBuySell = "0"
        Me.scNetPosition.SelectedDisplayExpiryDate = ""
        Me.scNetPosition.SelectedDisplayStrikePrice = ""
        Me.scNetPosition.selectedExchange = ""
        Me.scNetPosition.SelectedExchangeId = "0"
        Me.scNetPosition.SelectedId = ""
        Me.scNetPosition.SelectedInstrumentName = ""
        Me.scNetPosition.selectedMarket = ""
        Me.scNetPosition.SelectedMarketId = "0"
        Me.scNetPosition.SelectedOptionType = ""
        Me.scNetPosition.selectedSegment = ""
        Me.scNetPosition.SelectedSegmentId = ""
        Me.scNetPosition.SelectedSeries = ""
        Me.scNetPosition.SelectedSymbol = ""
        Me.scNetPosition.ShowAccount = True
        Me.scNetPosition.ShowAggregate = False
        Me.scNetPosition.ShowBackOfficeNProfile = True
        Me.scNetPosition.ShowBuySell = False
        Me.scNetPosition.ShowExchange = True
        Me.scNetPosition.ShowExpiryDate = True
        Me.scNetPosition.ShowId = False
        Me.scNetPosition.ShowInstrumentType = True
        Me.scNetPosition.ShowIntraDay = True
        Me.scNetPosition.ShowIntraDayBuySell = True
        Me.scNetPosition.ShowOptionType = True
        Me.scNetPosition.ShowProfile = False
        Me.scNetPosition.ShowSegment = True
        Me.scNetPosition.ShowSeries = False
        Me.scNetPosition.ShowStrikePrice = True
        Me.scNetPosition.ShowSymbol = True
        Me.scNetPosition.ShowUserTypeSelection = True
        Me.scNetPosition.Size = New System.Drawing.Size(292, 544)
        Me.scNetPosition.SkipOverride = False
        Me.scNetPosition.TabIndex = 0
        '
        'sbpNetValue
        '
        Me.sbpNetValue.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetValue.Name = "sbpNetValue"
        Me.sbpNetValue.Size = New System.Drawing.Size(4, 17)
        Me.sbpNetValue.Text = "Net Value = "
        '
        'sbpNetMTM
        '
        Me.sbpNetMTM.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetMTM.Name = "sbpNetMTM"
        Me.sbpNetMTM.Size = New System.Drawing.Size(4, 17)
        '
        'sbpNetProfit
        '
        Me.sbpNetProfit.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetProfit.Name = "sbpNetProfit"
        Me.sbpNetProfit.Size = New System.Drawing.Size(0, 17)
        '
        'sbpBV
        '
        Me.sbpBV.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpBV.Name = "sbpBV"
        Me.sbpBV.Size = New System.Drawing.Size(0, 17)
        '
        'sbpSV
        '
        Me.sbpSV.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpSV.Name = "sbpSV"
        Me.sbpSV.Size = New System.Drawing.Size(0, 17)
        '
        'sbpBQ
        '
        Me.sbpBQ.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpBQ.Name = "sbpBQ"
        Me.sbpBQ.Size = New System.Drawing.Size(0, 17)
        '
        'sbpSQ
        '
        Me.sbpSQ.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpSQ.Name = "sbpSQ"
        Me.sbpSQ.Size = New System.Drawing.Size(0, 17)
        '
        'sbpNetQty
        '
        Me.sbpNetQty.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetQty.Name = "sbpNetQty"
        Me.sbpNetQty.Size = New System.Drawing.Size(0, 17)
        '
        'SquareOffALLDisableTimer
        '
        Me.SquareOffALLDisableTimer.Interval = 5000
        '
        'SquareOffSelectedDisableTimer
        '
        Me.SquareOffSelectedDisableTimer.Interval = 5000
        '
        'frmListNetPosition
        '
        Me.AcceptButton = Me.btnFind
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1176, 513)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Net Position"
        Me.Name = "frmListNetPosition"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = "Net Position"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.pnlSearchResult.ResumeLayout(False)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
