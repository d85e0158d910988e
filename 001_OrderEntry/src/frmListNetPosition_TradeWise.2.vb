' Lays out the trade-wise net position form: a filter panel on the left with the search control, a
' hidden report-type row and a day-position checkbox, and a virtual-mode list with Refresh, Reset
' Filter and Close buttons on the right, plus properties that preset the search filters.
Imports ContractSelector.frmSearchScript
Imports GUI.CommonFuctionsForms
Imports GUI.Constants.Constants
Imports GUI
Imports Utilities.DateControl
Imports Utilities.PriceFormater
Imports SearchControl
Imports Utilities

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.lblNote = New System.Windows.Forms.Label()
        Me.lblfrmname = New System.Windows.Forms.Label()
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnResetFilters = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.pnlHeader = New GUI.cmpPanel(Me.components)
        Me.chkdayposition = New GUI.cmpCheckbox(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.pnlReportType = New System.Windows.Forms.TableLayoutPanel()
        Me.cboReportType = New GUI.cmpCombobox(Me.components)
        Me.lblReportType = New GUI.cmpLabel(Me.components)
        Me.scNetPosition = New SearchControl.SearchControl()
        Me.sbpBV = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpSV = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpBQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpSQ = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetM2M = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetValue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetMTM = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetQty = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpNetProfit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlSearchResult.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlReportType.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlSearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSearchResult.Location = New System.Drawing.Point(228, 0)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(644, 491)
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
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 17)
        Me.ctlInheritedList.MaxID = 0
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList_TradeWise"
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
        Me.ctlInheritedList.ShowListviewColorSetting = True
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(644, 474)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 5
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.UseFiltering = True
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnlButtons.Controls.Add(Me.lblNote)
        Me.pnlButtons.Controls.Add(Me.lblfrmname)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnResetFilters)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(644, 17)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 3
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNote.Location = New System.Drawing.Point(276, 0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(371, 17)
        Me.lblNote.TabIndex = 16
        Me.lblNote.Text = "COLUMN REPOSITIONING will only take place after ""Save Setting"""
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblfrmname
        '
        Me.lblfrmname.BackColor = System.Drawing.Color.Transparent
        Me.lblfrmname.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblfrmname.Location = New System.Drawing.Point(207, 0)
        Me.lblfrmname.Name = "lblfrmname"
        Me.lblfrmname.Size = New System.Drawing.Size(69, 17)
        Me.lblfrmname.TabIndex = 15
        Me.lblfrmname.Text = "Net Position(Trade Wise)"
        Me.lblfrmname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(142, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 17)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        '
        'btnResetFilters
        '
        Me.btnResetFilters.ChangeBackGroundImageAtRunTime = False
        Me.btnResetFilters.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnResetFilters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResetFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnResetFilters.Location = New System.Drawing.Point(65, 0)
        Me.btnResetFilters.Name = "btnResetFilters"
        Me.btnResetFilters.OverrideForeColor = False
        Me.btnResetFilters.Size = New System.Drawing.Size(77, 17)
        Me.btnResetFilters.TabIndex = 3
        Me.btnResetFilters.Text = "Reset Filter"
        Me.btnResetFilters.UseVisualStyleBackColor = True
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
        Me.btnFind.Size = New System.Drawing.Size(65, 17)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "Refresh"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.chkdayposition)
        Me.pnlHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlHeader.Location = New System.Drawing.Point(3, 397)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(225, 75)
        Me.pnlHeader.SkipBackColorOverride = True
        Me.pnlHeader.SkipForeColorOverride = False
        Me.pnlHeader.TabIndex = 2
        '
        'chkdayposition
        '
        Me.chkdayposition.AutoSize = True
        Me.chkdayposition.BackColor = System.Drawing.SystemColors.Control
        Me.chkdayposition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkdayposition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkdayposition.Location = New System.Drawing.Point(10, 15)
        Me.chkdayposition.Name = "chkdayposition"
        Me.chkdayposition.Size = New System.Drawing.Size(139, 17)
        Me.chkdayposition.SkipBackColorOverride = False
        Me.chkdayposition.SkipFontOverride = False
        Me.chkdayposition.SkipForeColorOverride = False
        Me.chkdayposition.TabIndex = 0
        Me.chkdayposition.Text = "Show Day Position Only"
        Me.chkdayposition.UseVisualStyleBackColor = False
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.pnlHeader)
        Me.pnlSearch.Controls.Add(Me.pnlReportType)
        Me.pnlSearch.Controls.Add(Me.scNetPosition)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(228, 491)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = False
        Me.pnlSearch.TabIndex = 5
        '
        'pnlReportType
        '
        Me.pnlReportType.ColumnCount = 2
        Me.pnlReportType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.pnlReportType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.pnlReportType.Controls.Add(Me.cboReportType, 1, 0)
        Me.pnlReportType.Controls.Add(Me.lblReportType, 0, 0)
        Me.pnlReportType.Location = New System.Drawing.Point(3, 369)
        Me.pnlReportType.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlReportType.Name = "pnlReportType"
        Me.pnlReportType.RowCount = 1
        Me.pnlReportType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlReportType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.pnlReportType.Size = New System.Drawing.Size(225, 27)
        Me.pnlReportType.TabIndex = 3
        Me.pnlReportType.Visible = False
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
        Me.cboReportType.TabIndex = 1
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.BackColor = System.Drawing.SystemColors.Control
        Me.lblReportType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReportType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblReportType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReportType.Location = New System.Drawing.Point(3, 0)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(61, 27)
        Me.lblReportType.SkipBackColorOverride = False
        Me.lblReportType.SkipFontOverride = False
        Me.lblReportType.SkipForeColorOverride = False
        Me.lblReportType.TabIndex = 1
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
        Me.scNetPosition.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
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
        Me.scNetPosition.SelectedMaturityDate = ""
        Me.scNetPosition.SelectedOptionType = ""
        Me.scNetPosition.selectedProduct = ""
        Me.scNetPosition.SelectedProductId = ""
        Me.scNetPosition.SelectedRepoSymbol = ""
        Me.scNetPosition.SelectedRepoTenure = ""
        Me.scNetPosition.SelectedRepoType = ""
        Me.scNetPosition.SelectedSecurityType = ""
        Me.scNetPosition.selectedSegment = ""
        Me.scNetPosition.SelectedSegmentId = ""
        Me.scNetPosition.SelectedSeries = ""
        Me.scNetPosition.SelectedSettlementType = ""
        Me.scNetPosition.SelectedSymbol = ""
        Me.scNetPosition.SetProduct = ""
        Me.scNetPosition.ShowAccount = True
        Me.scNetPosition.ShowAggregate = False
        Me.scNetPosition.ShowAggregate_PaymentForm = False
        Me.scNetPosition.ShowBackOfficeNProfile = True
        Me.scNetPosition.ShowBuySell = False
        Me.scNetPosition.ShowDeliverySegments = False
        Me.scNetPosition.ShowExchange = True
        Me.scNetPosition.ShowExpiryDate = True
        Me.scNetPosition.ShowExpiryDate_PaymentForm = True
        Me.scNetPosition.ShowId = False
        Me.scNetPosition.ShowInstrumentType = True
        Me.scNetPosition.ShowIntraDay = True
        Me.scNetPosition.ShowIntraDayBuySell = True
        Me.scNetPosition.ShowIntraDayBuySell_PaymentForm = True
        Me.scNetPosition.ShowMarket = True
        Me.scNetPosition.ShowOptionType = True
        Me.scNetPosition.ShowOptionType_PaymentForm = True
        Me.scNetPosition.ShowProduct = False
        Me.scNetPosition.ShowProfile = False
        Me.scNetPosition.ShowSegment = True
        Me.scNetPosition.ShowSeries = False
        Me.scNetPosition.ShowStrikePrice = True
        Me.scNetPosition.ShowStrikePrice_PaymentForm = True
        Me.scNetPosition.ShowSymbol = True
        Me.scNetPosition.ShowUserTypeSelection = True
        Me.scNetPosition.Size = New System.Drawing.Size(292, 544)
        Me.scNetPosition.SkipOverride = False
        Me.scNetPosition.TabIndex = 0
        '
        'sbpBV
        '
        Me.sbpBV.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpBV.Name = "sbpBV"
        Me.sbpBV.Size = New System.Drawing.Size(23, 23)
        '
        'sbpSV
        '
        Me.sbpSV.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpSV.Name = "sbpSV"
        Me.sbpSV.Size = New System.Drawing.Size(23, 23)
        '
        'sbpBQ
        '
        Me.sbpBQ.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpBQ.Name = "sbpBQ"
        Me.sbpBQ.Size = New System.Drawing.Size(23, 23)
        '
        'sbpSQ
        '
        Me.sbpSQ.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpSQ.Name = "sbpSQ"
        Me.sbpSQ.Size = New System.Drawing.Size(23, 23)
        '
        'sbpNetM2M
        '
        Me.sbpNetM2M.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetM2M.Name = "sbpNetM2M"
        Me.sbpNetM2M.Size = New System.Drawing.Size(23, 23)
        '
        'sbpNetValue
        '
        Me.sbpNetValue.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetValue.Name = "sbpNetValue"
        Me.sbpNetValue.Size = New System.Drawing.Size(23, 23)
        '
        'sbpNetMTM
        '
        Me.sbpNetMTM.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetMTM.Name = "sbpNetMTM"
        Me.sbpNetMTM.Size = New System.Drawing.Size(4, 17)
        '
        'sbpNetQty
        '
        Me.sbpNetQty.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetQty.Name = "sbpNetQty"
        Me.sbpNetQty.Size = New System.Drawing.Size(4, 17)
        '
        'sbpNetProfit
        '
        Me.sbpNetProfit.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpNetProfit.Name = "sbpNetProfit"
        Me.sbpNetProfit.Size = New System.Drawing.Size(0, 17)
        '
        'frmListNetPosition_TradeWise
        '
        Me.AcceptButton = Me.btnFind
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 513)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Net Position (Trade Wise)"
        Me.Name = "frmListNetPosition_TradeWise"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = "Net Position (Trade Wise)"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlSearchResult, 0)
        Me.pnlSearchResult.ResumeLayout(False)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlReportType.ResumeLayout(False)
        Me.pnlReportType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public ReadOnly Property ManualRefresh() As Boolean
        Get
            Return mblnIsServletRefresh
        End Get
    End Property

    ''' <summary>
    ''' Each setter stores the value and also turns on the matching field, so a preset filter is
    ''' always shown.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            scNetPosition.SelectedSymbol = value
            scNetPosition.ShowSymbol = True
        End Set
    End Property
    ''' <summary>
    ''' Series starts hidden (ShowSeries is False in the designer), so this setter is what makes it
    ''' appear.
    ''' </summary>
    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            scNetPosition.SelectedSeries = value
            scNetPosition.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            scNetPosition.SelectedInstrumentName = value
            scNetPosition.ShowInstrumentType = True
        End Set
    End Property

End Class
