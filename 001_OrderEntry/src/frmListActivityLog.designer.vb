<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListActivityLog
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents chkRejOrders As System.Windows.Forms.CheckBox
    Friend WithEvents pnlsearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents chkAutoRefresh As GUI.cmpCheckbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents dtpActivityLogTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpActivityLog As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTimeTo As GUI.cmpLabel
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnResetFilter As GUI.cmpButton
    Friend WithEvents dtActivityTimeLimit As System.Windows.Forms.DateTimePicker
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ctlSearchControl = New SearchControl.SearchControl
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.txtOrderNumber = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.lblTimeTo = New GUI.cmpLabel(Me.components)
        Me.dtActivityTimeLimit = New System.Windows.Forms.DateTimePicker
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.dtpActivityLog = New System.Windows.Forms.DateTimePicker
        Me.chkRejOrders = New System.Windows.Forms.CheckBox
        Me.pnlsearchResult = New GUI.cmpPanel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast
        Me.pnlButtons = New GUI.cmpPanel(Me.components)
        Me.btnResetFilter = New GUI.cmpButton(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdClose = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.chkAutoRefresh = New GUI.cmpCheckbox(Me.components)
        Me.pnlSearch.SuspendLayout()
        Me.pnlsearchResult.SuspendLayout()
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlSearchControl
        '
        Me.ctlSearchControl.Account = ""
        Me.ctlSearchControl.Aggregate = False
        Me.ctlSearchControl.BackColor = System.Drawing.SystemColors.Control
        Me.ctlSearchControl.DisableBuyIntra = True
        Me.ctlSearchControl.DisableFields = True
        Me.ctlSearchControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlSearchControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSearchControl.Group = True
        Me.ctlSearchControl.Individual = False
        Me.ctlSearchControl.Location = New System.Drawing.Point(0, 8)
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
        Me.ctlSearchControl.ShowExpiryDate = False
        Me.ctlSearchControl.ShowExpiryDate_PaymentForm = False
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
        Me.ctlSearchControl.ShowSeries = False
        Me.ctlSearchControl.ShowStrikePrice = True
        Me.ctlSearchControl.ShowStrikePrice_PaymentForm = True
        Me.ctlSearchControl.ShowSymbol = True
        Me.ctlSearchControl.ShowUserTypeSelection = True
        Me.ctlSearchControl.Size = New System.Drawing.Size(245, 303)
        Me.ctlSearchControl.SkipOverride = False
        Me.ctlSearchControl.TabIndex = 0
        Me.ctlSearchControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'pnlSearch
        '
        Me.pnlSearch.AutoScroll = True
        Me.pnlSearch.Controls.Add(Me.txtOrderNumber)
        Me.pnlSearch.Controls.Add(Me.CmpLabel2)
        Me.pnlSearch.Controls.Add(Me.lblTimeTo)
        Me.pnlSearch.Controls.Add(Me.dtActivityTimeLimit)
        Me.pnlSearch.Controls.Add(Me.CmpLabel1)
        Me.pnlSearch.Controls.Add(Me.dtpActivityLog)
        Me.pnlSearch.Controls.Add(Me.chkRejOrders)
        Me.pnlSearch.Controls.Add(Me.ctlSearchControl)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(245, 424)
        Me.pnlSearch.SkipBackColorOverride = True
        Me.pnlSearch.SkipForeColorOverride = True
        Me.pnlSearch.TabIndex = 4
        Me.pnlSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.BackColor = System.Drawing.Color.White
        Me.txtOrderNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrderNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOrderNumber.Location = New System.Drawing.Point(77, 372)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(162, 20)
        Me.txtOrderNumber.TabIndex = 72
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(10, 375)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(50, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 71
        Me.CmpLabel2.Text = "OrderNo."
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'lblTimeTo
        '
        Me.lblTimeTo.AutoSize = True
        Me.lblTimeTo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTimeTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTimeTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeTo.Location = New System.Drawing.Point(7, 345)
        Me.lblTimeTo.Name = "lblTimeTo"
        Me.lblTimeTo.Size = New System.Drawing.Size(20, 13)
        Me.lblTimeTo.SkipBackColorOverride = False
        Me.lblTimeTo.SkipFontOverride = False
        Me.lblTimeTo.SkipForeColorOverride = False
        Me.lblTimeTo.TabIndex = 69
        Me.lblTimeTo.Text = "To"
        Me.lblTimeTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'dtActivityTimeLimit
        '
        Me.dtActivityTimeLimit.Checked = False
        Me.dtActivityTimeLimit.CustomFormat = "HH24:MM:SS"
        Me.dtActivityTimeLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtActivityTimeLimit.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtActivityTimeLimit.Location = New System.Drawing.Point(77, 345)
        Me.dtActivityTimeLimit.Name = "dtActivityTimeLimit"
        Me.dtActivityTimeLimit.ShowCheckBox = True
        Me.dtActivityTimeLimit.ShowUpDown = True
        Me.dtActivityTimeLimit.Size = New System.Drawing.Size(136, 20)
        Me.dtActivityTimeLimit.TabIndex = 70
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(7, 321)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(30, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 67
        Me.CmpLabel1.Text = "From"
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'dtpActivityLog
        '
        Me.dtpActivityLog.Checked = False
        Me.dtpActivityLog.CustomFormat = "HH24:MM:SS"
        Me.dtpActivityLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpActivityLog.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpActivityLog.Location = New System.Drawing.Point(77, 321)
        Me.dtpActivityLog.Name = "dtpActivityLog"
        Me.dtpActivityLog.ShowCheckBox = True
        Me.dtpActivityLog.ShowUpDown = True
        Me.dtpActivityLog.Size = New System.Drawing.Size(136, 20)
        Me.dtpActivityLog.TabIndex = 68
        '
        'chkRejOrders
        '
        Me.chkRejOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRejOrders.Location = New System.Drawing.Point(8, 303)
        Me.chkRejOrders.Name = "chkRejOrders"
        Me.chkRejOrders.Size = New System.Drawing.Size(120, 16)
        Me.chkRejOrders.TabIndex = 4
        Me.chkRejOrders.Text = "Rejected Orders"
        Me.chkRejOrders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'pnlsearchResult
        '
        Me.pnlsearchResult.BackColor = System.Drawing.SystemColors.Control
        Me.pnlsearchResult.Controls.Add(Me.ctlInheritedList)
        Me.pnlsearchResult.Controls.Add(Me.pnlButtons)
        Me.pnlsearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlsearchResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlsearchResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlsearchResult.Location = New System.Drawing.Point(245, 0)
        Me.pnlsearchResult.Name = "pnlsearchResult"
        Me.pnlsearchResult.Size = New System.Drawing.Size(627, 424)
        Me.pnlsearchResult.SkipBackColorOverride = False
        Me.pnlsearchResult.SkipForeColorOverride = False
        Me.pnlsearchResult.TabIndex = 5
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
        Me.ctlInheritedList.MaxID = CType(0, Long)
        Me.ctlInheritedList.MaxIdColumnIndex = 0
        Me.ctlInheritedList.MaxIdColumnName = Nothing
        Me.ctlInheritedList.Name = "ctlInheritedList"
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
        Me.ctlInheritedList.Size = New System.Drawing.Size(627, 399)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 4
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
        Me.pnlButtons.Controls.Add(Me.btnResetFilter)
        Me.pnlButtons.Controls.Add(Me.Label1)
        Me.pnlButtons.Controls.Add(Me.cmdClose)
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.pnlButtons.Controls.Add(Me.chkAutoRefresh)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(627, 25)
        Me.pnlButtons.SkipBackColorOverride = False
        Me.pnlButtons.SkipForeColorOverride = False
        Me.pnlButtons.TabIndex = 0
        '
        'btnResetFilter
        '
        Me.btnResetFilter.ChangeBackGroundImageAtRunTime = False
        Me.btnResetFilter.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnResetFilter.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnResetFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResetFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnResetFilter.Location = New System.Drawing.Point(162, 0)
        Me.btnResetFilter.Name = "btnResetFilter"
        Me.btnResetFilter.OverrideForeColor = False
        Me.btnResetFilter.Size = New System.Drawing.Size(89, 25)
        Me.btnResetFilter.TabIndex = 8
        Me.btnResetFilter.Text = "&Reset Filters"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(319, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Please wait..."
        '
        'cmdClose
        '
        Me.cmdClose.ChangeBackGroundImageAtRunTime = False
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdClose.Location = New System.Drawing.Point(249, -1)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.OverrideForeColor = False
        Me.cmdClose.Size = New System.Drawing.Size(66, 25)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(98, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(64, 25)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = "&Refresh"
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoRefresh.Checked = True
        Me.chkAutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoRefresh.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAutoRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoRefresh.Location = New System.Drawing.Point(0, 0)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(98, 25)
        Me.chkAutoRefresh.SkipBackColorOverride = False
        Me.chkAutoRefresh.SkipFontOverride = True
        Me.chkAutoRefresh.SkipForeColorOverride = False
        Me.chkAutoRefresh.TabIndex = 6
        Me.chkAutoRefresh.Text = "Auto Refresh"
        Me.chkAutoRefresh.UseVisualStyleBackColor = False
        Me.chkAutoRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        '
        'frmListActivityLog
        '
        Me.AcceptButton = Me.btnFind
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(872, 446)
        Me.Controls.Add(Me.pnlsearchResult)
        Me.Controls.Add(Me.pnlSearch)
        Me.IS_DockObjReq = True
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MyText = "Activity Log"
        Me.Name = "frmListActivityLog"
        Me.Text = "Activity Log"
        Me.Controls.SetChildIndex(Me.pnlSearch, 0)
        Me.Controls.SetChildIndex(Me.pnlsearchResult, 0)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlsearchResult.ResumeLayout(False)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlButtons.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
