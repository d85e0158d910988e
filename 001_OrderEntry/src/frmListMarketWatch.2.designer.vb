Partial Class frmListMarketWatch
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnSaveDefaultMW = New GUI.cmpButton(Me.components)
        Me.chkSetDefault = New GUI.cmpCheckbox(Me.components)
        Me.tbUserDefined = New GUI.cmpTabPage(Me.components)
        Me.btnImportMw = New GUI.cmpButton(Me.components)
        Me.cmdOpen = New GUI.cmpButton(Me.components)
        Me.cmdDelete = New GUI.cmpButton(Me.components)
        Me.cmdEdit = New GUI.cmpButton(Me.components)
        Me.cmdNew = New GUI.cmpButton(Me.components)
        Me.cmbMarketWatch = New GUI.cmpCombobox(Me.components)
        Me.tbMarketwatch = New GUI.cmpTabControl(Me.components)
        Me.tapPredefine = New GUI.cmpTabPage(Me.components)
        Me.btnReaturesFeed = New GUI.cmpButton(Me.components)
        Me.btnMyStocks = New GUI.cmpButton(Me.components)
        Me.btnTopLosers = New GUI.cmpButton(Me.components)
        Me.btnTopGainers = New GUI.cmpButton(Me.components)
        Me.btnActiveByVal = New GUI.cmpButton(Me.components)
        Me.btnActiveByVol = New GUI.cmpButton(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.tapIndex = New GUI.cmpTabPage(Me.components)
        Me.btnIndexOpen = New GUI.cmpButton(Me.components)
        Me.cboIndices = New GUI.cmpCombobox(Me.components)
        Me.lblIndices = New GUI.cmpLabel(Me.components)
        Me.cboIndicesMarket = New GUI.cmpCombobox(Me.components)
        Me.lblIndicesMarket = New GUI.cmpLabel(Me.components)
        Me.cboIndicesExchange = New GUI.cmpCombobox(Me.components)
        Me.lblIndicesExchange = New GUI.cmpLabel(Me.components)
        Me.tapIndustries = New GUI.cmpTabPage(Me.components)
        Me.btnIndustries = New GUI.cmpButton(Me.components)
        Me.cboIndustries = New GUI.cmpCombobox(Me.components)
        Me.lblIndustries = New GUI.cmpLabel(Me.components)
        Me.cboIndustriesMarket = New GUI.cmpCombobox(Me.components)
        Me.lblIndustriesMarket = New GUI.cmpLabel(Me.components)
        Me.cboIndustriesExchange = New GUI.cmpCombobox(Me.components)
        Me.lblIndustriesExchange = New GUI.cmpLabel(Me.components)
        Me.tbOptionChain = New GUI.cmpTabPage(Me.components)
        Me.grpScripSelection = New GUI.cmpGroupBox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.cboOSymbol = New GUI.AutoCompleteTextBox()
        Me.grpOptionChainType = New GUI.cmpGroupBox(Me.components)
        Me.btnOpenOptionChainMW = New GUI.cmpButton(Me.components)
        Me.pnlExpiryDateSelector = New GUI.cmpPanel(Me.components)
        Me.cboOExpiry = New GUI.cmpCombobox(Me.components)
        Me.radBasedOnStrikePrice = New GUI.cmpRadioButton(Me.components)
        Me.radBasedOnExpiryDate = New GUI.cmpRadioButton(Me.components)
        Me.pnlStrikePriceSelector = New GUI.cmpPanel(Me.components)
        Me.cboOStrikePrice = New GUI.cmpCombobox(Me.components)
        Me.cboOMarket = New GUI.cmpCombobox(Me.components)
        Me.lblOmkt = New GUI.cmpLabel(Me.components)
        Me.cboOExchange = New GUI.cmpCombobox(Me.components)
        Me.lblOIndex = New GUI.cmpLabel(Me.components)
        Me.tbUserDefined.SuspendLayout()
        Me.tbMarketwatch.SuspendLayout()
        Me.tapPredefine.SuspendLayout()
        Me.tapIndex.SuspendLayout()
        Me.tapIndustries.SuspendLayout()
        Me.tbOptionChain.SuspendLayout()
        Me.grpScripSelection.SuspendLayout()
        Me.grpOptionChainType.SuspendLayout()
        Me.pnlExpiryDateSelector.SuspendLayout()
        Me.pnlStrikePriceSelector.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSaveDefaultMW
        '
        Me.btnSaveDefaultMW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveDefaultMW.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveDefaultMW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveDefaultMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveDefaultMW.Location = New System.Drawing.Point(193, 155)
        Me.btnSaveDefaultMW.Name = "btnSaveDefaultMW"
        Me.btnSaveDefaultMW.OverrideForeColor = False
        Me.btnSaveDefaultMW.Size = New System.Drawing.Size(72, 18)
        Me.btnSaveDefaultMW.TabIndex = 8
        Me.btnSaveDefaultMW.Text = "&Save"
        Me.btnSaveDefaultMW.UseVisualStyleBackColor = False
        '
        'chkSetDefault
        '
        Me.chkSetDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSetDefault.BackColor = System.Drawing.SystemColors.Control
        Me.chkSetDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSetDefault.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSetDefault.Location = New System.Drawing.Point(12, 156)
        Me.chkSetDefault.Name = "chkSetDefault"
        Me.chkSetDefault.Size = New System.Drawing.Size(96, 15)
        Me.chkSetDefault.SkipBackColorOverride = False
        Me.chkSetDefault.SkipFontOverride = False
        Me.chkSetDefault.SkipForeColorOverride = False
        Me.chkSetDefault.TabIndex = 4
        Me.chkSetDefault.Text = "Set Default"
        Me.chkSetDefault.UseVisualStyleBackColor = False
        '
        'tbUserDefined
        '
        Me.tbUserDefined.BackColor = System.Drawing.SystemColors.Control
        Me.tbUserDefined.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbUserDefined.Controls.Add(Me.btnImportMw)
        Me.tbUserDefined.Controls.Add(Me.cmdOpen)
        Me.tbUserDefined.Controls.Add(Me.cmdDelete)
        Me.tbUserDefined.Controls.Add(Me.cmdEdit)
        Me.tbUserDefined.Controls.Add(Me.cmdNew)
        Me.tbUserDefined.Controls.Add(Me.cmbMarketWatch)
        Me.tbUserDefined.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbUserDefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbUserDefined.Location = New System.Drawing.Point(4, 25)
        Me.tbUserDefined.MyText = "UserDefined   "
        Me.tbUserDefined.Name = "tbUserDefined"
        Me.tbUserDefined.ShowCloseButton = False
        Me.tbUserDefined.Size = New System.Drawing.Size(381, 121)
        Me.tbUserDefined.TabIndex = 2
        Me.tbUserDefined.Text = "UserDefined   "
        '
        'btnImportMw
        '
        Me.btnImportMw.ChangeBackGroundImageAtRunTime = False
        Me.btnImportMw.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImportMw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnImportMw.Location = New System.Drawing.Point(188, 94)
        Me.btnImportMw.Name = "btnImportMw"
        Me.btnImportMw.OverrideForeColor = False
        Me.btnImportMw.Size = New System.Drawing.Size(72, 21)
        Me.btnImportMw.TabIndex = 8
        Me.btnImportMw.Text = "Import MW"
        '
        'cmdOpen
        '
        Me.cmdOpen.ChangeBackGroundImageAtRunTime = False
        Me.cmdOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdOpen.Location = New System.Drawing.Point(188, 1)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.OverrideForeColor = False
        Me.cmdOpen.Size = New System.Drawing.Size(72, 21)
        Me.cmdOpen.TabIndex = 4
        Me.cmdOpen.Text = "&Open"
        '
        'cmdDelete
        '
        Me.cmdDelete.ChangeBackGroundImageAtRunTime = False
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdDelete.Location = New System.Drawing.Point(188, 72)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.OverrideForeColor = False
        Me.cmdDelete.Size = New System.Drawing.Size(72, 21)
        Me.cmdDelete.TabIndex = 7
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdEdit
        '
        Me.cmdEdit.ChangeBackGroundImageAtRunTime = False
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdEdit.Location = New System.Drawing.Point(188, 48)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.OverrideForeColor = False
        Me.cmdEdit.Size = New System.Drawing.Size(72, 21)
        Me.cmdEdit.TabIndex = 6
        Me.cmdEdit.Text = "&Edit"
        '
        'cmdNew
        '
        Me.cmdNew.ChangeBackGroundImageAtRunTime = False
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdNew.Location = New System.Drawing.Point(188, 24)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.OverrideForeColor = False
        Me.cmdNew.Size = New System.Drawing.Size(72, 21)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.Text = "&New"
        '
        'cmbMarketWatch
        '
        Me.cmbMarketWatch.BackColor = System.Drawing.Color.White
        Me.cmbMarketWatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMarketWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarketWatch.ForeColor = System.Drawing.Color.Black
        Me.cmbMarketWatch.IS_ReadOnly = True
        Me.cmbMarketWatch.ItemHeight = 13
        Me.cmbMarketWatch.Location = New System.Drawing.Point(61, 4)
        Me.cmbMarketWatch.Name = "cmbMarketWatch"
        Me.cmbMarketWatch.Size = New System.Drawing.Size(120, 21)
        Me.cmbMarketWatch.TabIndex = 3
        '
        'tbMarketwatch
        '
        Me.tbMarketwatch.Active = True
        Me.tbMarketwatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMarketwatch.BackColor = System.Drawing.SystemColors.Control
        Me.tbMarketwatch.Controls.Add(Me.tbUserDefined)
        Me.tbMarketwatch.Controls.Add(Me.tapPredefine)
        Me.tbMarketwatch.Controls.Add(Me.tapIndex)
        Me.tbMarketwatch.Controls.Add(Me.tapIndustries)
        Me.tbMarketwatch.Controls.Add(Me.tbOptionChain)
        Me.tbMarketwatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.tbMarketwatch.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tbMarketwatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tbMarketwatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbMarketwatch.HotTrack = True
        Me.tbMarketwatch.ItemSize = New System.Drawing.Size(80, 21)
        Me.tbMarketwatch.Location = New System.Drawing.Point(0, -1)
        Me.tbMarketwatch.Multiline = True
        Me.tbMarketwatch.Name = "tbMarketwatch"
        Me.tbMarketwatch.SelectedIndex = 0
        Me.tbMarketwatch.Size = New System.Drawing.Size(389, 150)
        Me.tbMarketwatch.TabIndex = 2
        Me.tbMarketwatch.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapPredefine
        '
        Me.tapPredefine.BackColor = System.Drawing.SystemColors.Control
        Me.tapPredefine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapPredefine.Controls.Add(Me.btnReaturesFeed)
        Me.tapPredefine.Controls.Add(Me.btnMyStocks)
        Me.tapPredefine.Controls.Add(Me.btnTopLosers)
        Me.tapPredefine.Controls.Add(Me.btnTopGainers)
        Me.tapPredefine.Controls.Add(Me.btnActiveByVal)
        Me.tapPredefine.Controls.Add(Me.btnActiveByVol)
        Me.tapPredefine.Controls.Add(Me.cboMarket)
        Me.tapPredefine.Controls.Add(Me.lblMarket)
        Me.tapPredefine.Controls.Add(Me.cboExchange)
        Me.tapPredefine.Controls.Add(Me.lblExchange)
        Me.tapPredefine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapPredefine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapPredefine.Location = New System.Drawing.Point(4, 25)
        Me.tapPredefine.MyText = "PreDefined   "
        Me.tapPredefine.Name = "tapPredefine"
        Me.tapPredefine.ShowCloseButton = False
        Me.tapPredefine.Size = New System.Drawing.Size(192, 71)
        Me.tapPredefine.TabIndex = 3
        Me.tapPredefine.Text = "PreDefined   "
        '
        'btnReaturesFeed
        '
        Me.btnReaturesFeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReaturesFeed.ChangeBackGroundImageAtRunTime = False
        Me.btnReaturesFeed.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReaturesFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReaturesFeed.Location = New System.Drawing.Point(113, 45)
        Me.btnReaturesFeed.Name = "btnReaturesFeed"
        Me.btnReaturesFeed.OverrideForeColor = False
        Me.btnReaturesFeed.Size = New System.Drawing.Size(136, 21)
        Me.btnReaturesFeed.TabIndex = 19
        Me.btnReaturesFeed.Text = "Reuter/NewsWire Feed"
        '
        'btnMyStocks
        '
        Me.btnMyStocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMyStocks.ChangeBackGroundImageAtRunTime = False
        Me.btnMyStocks.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMyStocks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnMyStocks.Location = New System.Drawing.Point(9, -2)
        Me.btnMyStocks.Name = "btnMyStocks"
        Me.btnMyStocks.OverrideForeColor = False
        Me.btnMyStocks.Size = New System.Drawing.Size(100, 21)
        Me.btnMyStocks.TabIndex = 14
        Me.btnMyStocks.Text = "My Stocks"
        '
        'btnTopLosers
        '
        Me.btnTopLosers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTopLosers.ChangeBackGroundImageAtRunTime = False
        Me.btnTopLosers.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTopLosers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTopLosers.Location = New System.Drawing.Point(9, 21)
        Me.btnTopLosers.Name = "btnTopLosers"
        Me.btnTopLosers.OverrideForeColor = False
        Me.btnTopLosers.Size = New System.Drawing.Size(100, 21)
        Me.btnTopLosers.TabIndex = 15
        Me.btnTopLosers.Text = "Top Losers"
        '
        'btnTopGainers
        '
        Me.btnTopGainers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTopGainers.ChangeBackGroundImageAtRunTime = False
        Me.btnTopGainers.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTopGainers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnTopGainers.Location = New System.Drawing.Point(9, 44)
        Me.btnTopGainers.Name = "btnTopGainers"
        Me.btnTopGainers.OverrideForeColor = False
        Me.btnTopGainers.Size = New System.Drawing.Size(100, 21)
        Me.btnTopGainers.TabIndex = 16
        Me.btnTopGainers.Text = "Top Gainers"
        '
        'btnActiveByVal
        '
        Me.btnActiveByVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnActiveByVal.ChangeBackGroundImageAtRunTime = False
        Me.btnActiveByVal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActiveByVal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnActiveByVal.Location = New System.Drawing.Point(114, 22)
        Me.btnActiveByVal.Name = "btnActiveByVal"
        Me.btnActiveByVal.OverrideForeColor = False
        Me.btnActiveByVal.Size = New System.Drawing.Size(136, 21)
        Me.btnActiveByVal.TabIndex = 18
        Me.btnActiveByVal.Text = "Most Active By Value"
        '
        'btnActiveByVol
        '
        Me.btnActiveByVol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnActiveByVol.ChangeBackGroundImageAtRunTime = False
        Me.btnActiveByVol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActiveByVol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnActiveByVol.Location = New System.Drawing.Point(115, -2)
        Me.btnActiveByVol.Name = "btnActiveByVol"
        Me.btnActiveByVol.OverrideForeColor = False
        Me.btnActiveByVol.Size = New System.Drawing.Size(136, 21)
        Me.btnActiveByVol.TabIndex = 17
        Me.btnActiveByVol.Text = "Most Active By Volume"
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.Color.Black
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(155, 8)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(90, 21)
        Me.cboMarket.TabIndex = 13
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarket.Location = New System.Drawing.Point(131, 11)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(25, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 12
        Me.lblMarket.Text = "Mkt"
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.Color.Black
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(40, 8)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(85, 21)
        Me.cboExchange.TabIndex = 11
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(8, 10)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(31, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 10
        Me.lblExchange.Text = "Exch"
        '
        'tapIndex
        '
        Me.tapIndex.BackColor = System.Drawing.SystemColors.Control
        Me.tapIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapIndex.Controls.Add(Me.btnIndexOpen)
        Me.tapIndex.Controls.Add(Me.cboIndices)
        Me.tapIndex.Controls.Add(Me.lblIndices)
        Me.tapIndex.Controls.Add(Me.cboIndicesMarket)
        Me.tapIndex.Controls.Add(Me.lblIndicesMarket)
        Me.tapIndex.Controls.Add(Me.cboIndicesExchange)
        Me.tapIndex.Controls.Add(Me.lblIndicesExchange)
        Me.tapIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapIndex.Location = New System.Drawing.Point(4, 46)
        Me.tapIndex.MyText = "Index/ETF   "
        Me.tapIndex.Name = "tapIndex"
        Me.tapIndex.ShowCloseButton = False
        Me.tapIndex.Size = New System.Drawing.Size(192, 50)
        Me.tapIndex.TabIndex = 4
        Me.tapIndex.Text = "Index/ETF   "
        '
        'btnIndexOpen
        '
        Me.btnIndexOpen.ChangeBackGroundImageAtRunTime = False
        Me.btnIndexOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIndexOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnIndexOpen.Location = New System.Drawing.Point(250, 67)
        Me.btnIndexOpen.Name = "btnIndexOpen"
        Me.btnIndexOpen.OverrideForeColor = False
        Me.btnIndexOpen.Size = New System.Drawing.Size(72, 23)
        Me.btnIndexOpen.TabIndex = 6
        Me.btnIndexOpen.Text = "Open"
        '
        'cboIndices
        '
        Me.cboIndices.BackColor = System.Drawing.Color.White
        Me.cboIndices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndices.ForeColor = System.Drawing.Color.Black
        Me.cboIndices.IS_ReadOnly = False
        Me.cboIndices.Location = New System.Drawing.Point(77, 40)
        Me.cboIndices.Name = "cboIndices"
        Me.cboIndices.Size = New System.Drawing.Size(250, 21)
        Me.cboIndices.TabIndex = 5
        '
        'lblIndices
        '
        Me.lblIndices.AutoSize = True
        Me.lblIndices.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIndices.Location = New System.Drawing.Point(8, 40)
        Me.lblIndices.Name = "lblIndices"
        Me.lblIndices.Size = New System.Drawing.Size(66, 13)
        Me.lblIndices.SkipBackColorOverride = False
        Me.lblIndices.SkipFontOverride = False
        Me.lblIndices.SkipForeColorOverride = False
        Me.lblIndices.TabIndex = 4
        Me.lblIndices.Text = "Indices/ETF"
        '
        'cboIndicesMarket
        '
        Me.cboIndicesMarket.BackColor = System.Drawing.Color.White
        Me.cboIndicesMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndicesMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndicesMarket.ForeColor = System.Drawing.Color.Black
        Me.cboIndicesMarket.IS_ReadOnly = False
        Me.cboIndicesMarket.Location = New System.Drawing.Point(224, 8)
        Me.cboIndicesMarket.Name = "cboIndicesMarket"
        Me.cboIndicesMarket.Size = New System.Drawing.Size(40, 21)
        Me.cboIndicesMarket.TabIndex = 3
        Me.cboIndicesMarket.Visible = False
        '
        'lblIndicesMarket
        '
        Me.lblIndicesMarket.AutoSize = True
        Me.lblIndicesMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndicesMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndicesMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIndicesMarket.Location = New System.Drawing.Point(176, 8)
        Me.lblIndicesMarket.Name = "lblIndicesMarket"
        Me.lblIndicesMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblIndicesMarket.SkipBackColorOverride = False
        Me.lblIndicesMarket.SkipFontOverride = False
        Me.lblIndicesMarket.SkipForeColorOverride = False
        Me.lblIndicesMarket.TabIndex = 2
        Me.lblIndicesMarket.Text = "Market"
        Me.lblIndicesMarket.Visible = False
        '
        'cboIndicesExchange
        '
        Me.cboIndicesExchange.BackColor = System.Drawing.Color.White
        Me.cboIndicesExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndicesExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndicesExchange.ForeColor = System.Drawing.Color.Black
        Me.cboIndicesExchange.IS_ReadOnly = False
        Me.cboIndicesExchange.Location = New System.Drawing.Point(72, 8)
        Me.cboIndicesExchange.Name = "cboIndicesExchange"
        Me.cboIndicesExchange.Size = New System.Drawing.Size(83, 21)
        Me.cboIndicesExchange.TabIndex = 1
        '
        'lblIndicesExchange
        '
        Me.lblIndicesExchange.AutoSize = True
        Me.lblIndicesExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndicesExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndicesExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIndicesExchange.Location = New System.Drawing.Point(8, 8)
        Me.lblIndicesExchange.Name = "lblIndicesExchange"
        Me.lblIndicesExchange.Size = New System.Drawing.Size(31, 13)
        Me.lblIndicesExchange.SkipBackColorOverride = False
        Me.lblIndicesExchange.SkipFontOverride = False
        Me.lblIndicesExchange.SkipForeColorOverride = False
        Me.lblIndicesExchange.TabIndex = 0
        Me.lblIndicesExchange.Text = "Exch"
        '
        'tapIndustries
        '
        Me.tapIndustries.BackColor = System.Drawing.SystemColors.Control
        Me.tapIndustries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapIndustries.Controls.Add(Me.btnIndustries)
        Me.tapIndustries.Controls.Add(Me.cboIndustries)
        Me.tapIndustries.Controls.Add(Me.lblIndustries)
        Me.tapIndustries.Controls.Add(Me.cboIndustriesMarket)
        Me.tapIndustries.Controls.Add(Me.lblIndustriesMarket)
        Me.tapIndustries.Controls.Add(Me.cboIndustriesExchange)
        Me.tapIndustries.Controls.Add(Me.lblIndustriesExchange)
        Me.tapIndustries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapIndustries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapIndustries.Location = New System.Drawing.Point(4, 46)
        Me.tapIndustries.MyText = "Industries   "
        Me.tapIndustries.Name = "tapIndustries"
        Me.tapIndustries.ShowCloseButton = False
        Me.tapIndustries.Size = New System.Drawing.Size(192, 50)
        Me.tapIndustries.TabIndex = 5
        Me.tapIndustries.Text = "Industries   "
        '
        'btnIndustries
        '
        Me.btnIndustries.ChangeBackGroundImageAtRunTime = False
        Me.btnIndustries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIndustries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnIndustries.Location = New System.Drawing.Point(192, 67)
        Me.btnIndustries.Name = "btnIndustries"
        Me.btnIndustries.OverrideForeColor = False
        Me.btnIndustries.Size = New System.Drawing.Size(72, 24)
        Me.btnIndustries.TabIndex = 13
        Me.btnIndustries.Text = "Open"
        '
        'cboIndustries
        '
        Me.cboIndustries.BackColor = System.Drawing.Color.White
        Me.cboIndustries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndustries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndustries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndustries.ForeColor = System.Drawing.Color.Black
        Me.cboIndustries.IS_ReadOnly = False
        Me.cboIndustries.Location = New System.Drawing.Point(72, 40)
        Me.cboIndustries.Name = "cboIndustries"
        Me.cboIndustries.Size = New System.Drawing.Size(192, 21)
        Me.cboIndustries.TabIndex = 12
        '
        'lblIndustries
        '
        Me.lblIndustries.AutoSize = True
        Me.lblIndustries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndustries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndustries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIndustries.Location = New System.Drawing.Point(8, 40)
        Me.lblIndustries.Name = "lblIndustries"
        Me.lblIndustries.Size = New System.Drawing.Size(52, 13)
        Me.lblIndustries.SkipBackColorOverride = False
        Me.lblIndustries.SkipFontOverride = False
        Me.lblIndustries.SkipForeColorOverride = False
        Me.lblIndustries.TabIndex = 11
        Me.lblIndustries.Text = "Industries"
        '
        'cboIndustriesMarket
        '
        Me.cboIndustriesMarket.BackColor = System.Drawing.Color.White
        Me.cboIndustriesMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndustriesMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndustriesMarket.ForeColor = System.Drawing.Color.Black
        Me.cboIndustriesMarket.IS_ReadOnly = False
        Me.cboIndustriesMarket.Location = New System.Drawing.Point(216, 8)
        Me.cboIndustriesMarket.Name = "cboIndustriesMarket"
        Me.cboIndustriesMarket.Size = New System.Drawing.Size(48, 21)
        Me.cboIndustriesMarket.TabIndex = 10
        Me.cboIndustriesMarket.Visible = False
        '
        'lblIndustriesMarket
        '
        Me.lblIndustriesMarket.AutoSize = True
        Me.lblIndustriesMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndustriesMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndustriesMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIndustriesMarket.Location = New System.Drawing.Point(168, 8)
        Me.lblIndustriesMarket.Name = "lblIndustriesMarket"
        Me.lblIndustriesMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblIndustriesMarket.SkipBackColorOverride = False
        Me.lblIndustriesMarket.SkipFontOverride = False
        Me.lblIndustriesMarket.SkipForeColorOverride = False
        Me.lblIndustriesMarket.TabIndex = 9
        Me.lblIndustriesMarket.Text = "Market"
        Me.lblIndustriesMarket.Visible = False
        '
        'cboIndustriesExchange
        '
        Me.cboIndustriesExchange.BackColor = System.Drawing.Color.White
        Me.cboIndustriesExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboIndustriesExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboIndustriesExchange.ForeColor = System.Drawing.Color.Black
        Me.cboIndustriesExchange.IS_ReadOnly = False
        Me.cboIndustriesExchange.Location = New System.Drawing.Point(72, 8)
        Me.cboIndustriesExchange.Name = "cboIndustriesExchange"
        Me.cboIndustriesExchange.Size = New System.Drawing.Size(88, 21)
        Me.cboIndustriesExchange.TabIndex = 8
        '
        'lblIndustriesExchange
        '
        Me.lblIndustriesExchange.AutoSize = True
        Me.lblIndustriesExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIndustriesExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIndustriesExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblIndustriesExchange.Location = New System.Drawing.Point(8, 8)
        Me.lblIndustriesExchange.Name = "lblIndustriesExchange"
        Me.lblIndustriesExchange.Size = New System.Drawing.Size(31, 13)
        Me.lblIndustriesExchange.SkipBackColorOverride = False
        Me.lblIndustriesExchange.SkipFontOverride = False
        Me.lblIndustriesExchange.SkipForeColorOverride = False
        Me.lblIndustriesExchange.TabIndex = 7
        Me.lblIndustriesExchange.Text = "Exch"
        '
        'tbOptionChain
        '
        Me.tbOptionChain.BackColor = System.Drawing.SystemColors.Control
        Me.tbOptionChain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbOptionChain.Controls.Add(Me.grpScripSelection)
        Me.tbOptionChain.Controls.Add(Me.cboOMarket)
        Me.tbOptionChain.Controls.Add(Me.lblOmkt)
        Me.tbOptionChain.Controls.Add(Me.cboOExchange)
        Me.tbOptionChain.Controls.Add(Me.lblOIndex)
        Me.tbOptionChain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbOptionChain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tbOptionChain.Location = New System.Drawing.Point(4, 25)
        Me.tbOptionChain.MyText = "OptionChain   "
        Me.tbOptionChain.Name = "tbOptionChain"
        Me.tbOptionChain.ShowCloseButton = False
        Me.tbOptionChain.Size = New System.Drawing.Size(381, 121)
        Me.tbOptionChain.TabIndex = 6
        Me.tbOptionChain.Text = "OptionChain   "
        '
        'grpScripSelection
        '
        Me.grpScripSelection.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpScripSelection.Controls.Add(Me.lblSymbol)
        Me.grpScripSelection.Controls.Add(Me.cboOSymbol)
        Me.grpScripSelection.Controls.Add(Me.grpOptionChainType)
        Me.grpScripSelection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpScripSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpScripSelection.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpScripSelection.Location = New System.Drawing.Point(10, 26)
        Me.grpScripSelection.Name = "grpScripSelection"
        Me.grpScripSelection.Size = New System.Drawing.Size(332, 92)
        Me.grpScripSelection.SkipBackColorOverride = False
        Me.grpScripSelection.SkipFontOverride = False
        Me.grpScripSelection.SkipForeColorOverride = False
        Me.grpScripSelection.TabIndex = 24
        Me.grpScripSelection.TabStop = False
        Me.grpScripSelection.Text = "Scrip Selection"
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(9, 18)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 18
        Me.lblSymbol.Text = "Symbol"
        '
        'cboOSymbol
        '
        Me.cboOSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboOSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboOSymbol.BackColor = System.Drawing.Color.White
        Me.cboOSymbol.Choices = New String(-1) {}
        Me.cboOSymbol.ChoiceswithBlank = New String(-1) {}
        Me.cboOSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboOSymbol.IS_ReadOnly = False
        Me.cboOSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.cboOSymbol.Location = New System.Drawing.Point(67, 14)
        Me.cboOSymbol.Name = "cboOSymbol"
        Me.cboOSymbol.Size = New System.Drawing.Size(187, 21)
        Me.cboOSymbol.TabIndex = 19
        '
        'grpOptionChainType
        '
        Me.grpOptionChainType.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpOptionChainType.Controls.Add(Me.btnOpenOptionChainMW)
        Me.grpOptionChainType.Controls.Add(Me.pnlExpiryDateSelector)
        Me.grpOptionChainType.Controls.Add(Me.radBasedOnStrikePrice)
        Me.grpOptionChainType.Controls.Add(Me.radBasedOnExpiryDate)
        Me.grpOptionChainType.Controls.Add(Me.pnlStrikePriceSelector)
        Me.grpOptionChainType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOptionChainType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOptionChainType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpOptionChainType.Location = New System.Drawing.Point(4, 35)
        Me.grpOptionChainType.Name = "grpOptionChainType"
        Me.grpOptionChainType.Size = New System.Drawing.Size(322, 51)
        Me.grpOptionChainType.SkipBackColorOverride = False
        Me.grpOptionChainType.SkipFontOverride = False
        Me.grpOptionChainType.SkipForeColorOverride = False
        Me.grpOptionChainType.TabIndex = 24
        Me.grpOptionChainType.TabStop = False
        Me.grpOptionChainType.Text = "Option Chain Type"
        '
        'btnOpenOptionChainMW
        '
        Me.btnOpenOptionChainMW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpenOptionChainMW.ChangeBackGroundImageAtRunTime = False
        Me.btnOpenOptionChainMW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenOptionChainMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnOpenOptionChainMW.Location = New System.Drawing.Point(260, 16)
        Me.btnOpenOptionChainMW.Name = "btnOpenOptionChainMW"
        Me.btnOpenOptionChainMW.OverrideForeColor = False
        Me.btnOpenOptionChainMW.Size = New System.Drawing.Size(58, 21)
        Me.btnOpenOptionChainMW.TabIndex = 9
        Me.btnOpenOptionChainMW.Text = "Open"
        Me.btnOpenOptionChainMW.UseVisualStyleBackColor = False
        '
        'pnlExpiryDateSelector
        '
        Me.pnlExpiryDateSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlExpiryDateSelector.Controls.Add(Me.cboOExpiry)
        Me.pnlExpiryDateSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExpiryDateSelector.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlExpiryDateSelector.Location = New System.Drawing.Point(146, 13)
        Me.pnlExpiryDateSelector.Name = "pnlExpiryDateSelector"
        Me.pnlExpiryDateSelector.Size = New System.Drawing.Size(111, 32)
        Me.pnlExpiryDateSelector.SkipBackColorOverride = False
        Me.pnlExpiryDateSelector.SkipForeColorOverride = False
        Me.pnlExpiryDateSelector.TabIndex = 2
        '
        'cboOExpiry
        '
        Me.cboOExpiry.BackColor = System.Drawing.Color.White
        Me.cboOExpiry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOExpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOExpiry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOExpiry.IS_ReadOnly = False
        Me.cboOExpiry.Location = New System.Drawing.Point(6, 4)
        Me.cboOExpiry.Name = "cboOExpiry"
        Me.cboOExpiry.Size = New System.Drawing.Size(105, 21)
        Me.cboOExpiry.TabIndex = 21
        '
        'radBasedOnStrikePrice
        '
        Me.radBasedOnStrikePrice.AutoSize = True
        Me.radBasedOnStrikePrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.radBasedOnStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radBasedOnStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.radBasedOnStrikePrice.Location = New System.Drawing.Point(8, 30)
        Me.radBasedOnStrikePrice.Name = "radBasedOnStrikePrice"
        Me.radBasedOnStrikePrice.Size = New System.Drawing.Size(129, 17)
        Me.radBasedOnStrikePrice.SkipBackColorOverride = False
        Me.radBasedOnStrikePrice.SkipFontOverride = False
        Me.radBasedOnStrikePrice.SkipForeColorOverride = False
        Me.radBasedOnStrikePrice.TabIndex = 1
        Me.radBasedOnStrikePrice.TabStop = True
        Me.radBasedOnStrikePrice.Text = "Based On Strike Price"
        Me.radBasedOnStrikePrice.UseVisualStyleBackColor = False
        '
        'radBasedOnExpiryDate
        '
        Me.radBasedOnExpiryDate.AutoSize = True
        Me.radBasedOnExpiryDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.radBasedOnExpiryDate.Checked = True
        Me.radBasedOnExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radBasedOnExpiryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.radBasedOnExpiryDate.Location = New System.Drawing.Point(8, 13)
        Me.radBasedOnExpiryDate.Name = "radBasedOnExpiryDate"
        Me.radBasedOnExpiryDate.Size = New System.Drawing.Size(129, 17)
        Me.radBasedOnExpiryDate.SkipBackColorOverride = False
        Me.radBasedOnExpiryDate.SkipFontOverride = False
        Me.radBasedOnExpiryDate.SkipForeColorOverride = False
        Me.radBasedOnExpiryDate.TabIndex = 0
        Me.radBasedOnExpiryDate.TabStop = True
        Me.radBasedOnExpiryDate.Text = "Based On Expiry Date"
        Me.radBasedOnExpiryDate.UseVisualStyleBackColor = False
        '
        'pnlStrikePriceSelector
        '
        Me.pnlStrikePriceSelector.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlStrikePriceSelector.Controls.Add(Me.cboOStrikePrice)
        Me.pnlStrikePriceSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlStrikePriceSelector.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlStrikePriceSelector.Location = New System.Drawing.Point(146, 13)
        Me.pnlStrikePriceSelector.Name = "pnlStrikePriceSelector"
        Me.pnlStrikePriceSelector.Size = New System.Drawing.Size(110, 32)
        Me.pnlStrikePriceSelector.SkipBackColorOverride = False
        Me.pnlStrikePriceSelector.SkipForeColorOverride = False
        Me.pnlStrikePriceSelector.TabIndex = 3
        Me.pnlStrikePriceSelector.Visible = False
        '
        'cboOStrikePrice
        '
        Me.cboOStrikePrice.BackColor = System.Drawing.Color.White
        Me.cboOStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOStrikePrice.IS_ReadOnly = False
        Me.cboOStrikePrice.Location = New System.Drawing.Point(6, 4)
        Me.cboOStrikePrice.Name = "cboOStrikePrice"
        Me.cboOStrikePrice.Size = New System.Drawing.Size(105, 21)
        Me.cboOStrikePrice.TabIndex = 24
        '
        'cboOMarket
        '
        Me.cboOMarket.BackColor = System.Drawing.Color.White
        Me.cboOMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOMarket.ForeColor = System.Drawing.Color.Black
        Me.cboOMarket.IS_ReadOnly = False
        Me.cboOMarket.Location = New System.Drawing.Point(224, 4)
        Me.cboOMarket.Name = "cboOMarket"
        Me.cboOMarket.Size = New System.Drawing.Size(103, 21)
        Me.cboOMarket.TabIndex = 17
        '
        'lblOmkt
        '
        Me.lblOmkt.AutoSize = True
        Me.lblOmkt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOmkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOmkt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOmkt.Location = New System.Drawing.Point(178, 10)
        Me.lblOmkt.Name = "lblOmkt"
        Me.lblOmkt.Size = New System.Drawing.Size(40, 13)
        Me.lblOmkt.SkipBackColorOverride = False
        Me.lblOmkt.SkipFontOverride = False
        Me.lblOmkt.SkipForeColorOverride = False
        Me.lblOmkt.TabIndex = 16
        Me.lblOmkt.Text = "Market"
        '
        'cboOExchange
        '
        Me.cboOExchange.BackColor = System.Drawing.Color.White
        Me.cboOExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOExchange.ForeColor = System.Drawing.Color.Black
        Me.cboOExchange.IS_ReadOnly = False
        Me.cboOExchange.Location = New System.Drawing.Point(75, 5)
        Me.cboOExchange.Name = "cboOExchange"
        Me.cboOExchange.Size = New System.Drawing.Size(93, 21)
        Me.cboOExchange.TabIndex = 15
        '
        'lblOIndex
        '
        Me.lblOIndex.AutoSize = True
        Me.lblOIndex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOIndex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOIndex.Location = New System.Drawing.Point(17, 8)
        Me.lblOIndex.Name = "lblOIndex"
        Me.lblOIndex.Size = New System.Drawing.Size(55, 13)
        Me.lblOIndex.SkipBackColorOverride = False
        Me.lblOIndex.SkipFontOverride = False
        Me.lblOIndex.SkipForeColorOverride = False
        Me.lblOIndex.TabIndex = 14
        Me.lblOIndex.Text = "Exchange"
        '
        'frmListMarketWatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(390, 172)
        Me.Controls.Add(Me.chkSetDefault)
        Me.Controls.Add(Me.btnSaveDefaultMW)
        Me.Controls.Add(Me.tbMarketwatch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(50, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "MarketWatch"
        Me.Name = "frmListMarketWatch"
        Me.Text = "MarketWatch"
        Me.Controls.SetChildIndex(Me.tbMarketwatch, 0)
        Me.Controls.SetChildIndex(Me.btnSaveDefaultMW, 0)
        Me.Controls.SetChildIndex(Me.chkSetDefault, 0)
        Me.tbUserDefined.ResumeLayout(False)
        Me.tbMarketwatch.ResumeLayout(False)
        Me.tapPredefine.ResumeLayout(False)
        Me.tapPredefine.PerformLayout()
        Me.tapIndex.ResumeLayout(False)
        Me.tapIndex.PerformLayout()
        Me.tapIndustries.ResumeLayout(False)
        Me.tapIndustries.PerformLayout()
        Me.tbOptionChain.ResumeLayout(False)
        Me.tbOptionChain.PerformLayout()
        Me.grpScripSelection.ResumeLayout(False)
        Me.grpScripSelection.PerformLayout()
        Me.grpOptionChainType.ResumeLayout(False)
        Me.grpOptionChainType.PerformLayout()
        Me.pnlExpiryDateSelector.ResumeLayout(False)
        Me.pnlStrikePriceSelector.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
