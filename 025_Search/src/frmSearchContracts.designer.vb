Partial Class frmSearchContracts
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSearchContracts = New GUI.cmpPanel(Me.components)
        Me.btnClear = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.lvwSearchedContracts = New InheritedList.InheritedVirtualListfast
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cboRollOver = New GUI.cmpCombobox(Me.components)
        Me.lblRollover = New GUI.cmpLabel(Me.components)
        Me.cboMCFMNF = New GUI.cmpCombobox(Me.components)
        Me.lblMCFMNF = New GUI.cmpLabel(Me.components)
        Me.cbocapacityGroup = New GUI.cmpCombobox(Me.components)
        Me.lblcapacityGroup = New GUI.cmpLabel(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.txtCompany = New GUI.AutoCompleteTextBox
        Me.lblCompany = New GUI.cmpLabel(Me.components)
        Me.cboInstType = New GUI.cmpCombobox(Me.components)
        Me.lblInstType = New GUI.cmpLabel(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.ctlRepoContractSelector = New ContractSelector.REPOContractSelector
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60 = New GUI.cmpPanel(Me.components)
        Me.object_21de0041_1988_45f5_b621_57025f8116e1 = New GUI.cmpPanel(Me.components)
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8 = New GUI.cmpPanel(Me.components)
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba = New GUI.cmpPanel(Me.components)
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400 = New GUI.cmpPanel(Me.components)
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e = New GUI.cmpPanel(Me.components)
        Me.pnlExpiryDate = New GUI.cmpPanel(Me.components)
        Me.pnlRepoTenor = New GUI.cmpPanel(Me.components)
        Me.pnlRepoType = New GUI.cmpPanel(Me.components)
        Me.pnlSettlementType = New GUI.cmpPanel(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.pnlSecurityType = New GUI.cmpPanel(Me.components)
        Me.txtname = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.cboGroupName = New GUI.cmpCombobox(Me.components)
        Me.lblGroupName = New GUI.cmpLabel(Me.components)
        Me.cboSeries = New GUI.cmpCombobox(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.cboOptionType = New GUI.cmpCombobox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.cmbExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        CType(Me.lvwSearchedContracts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ctlExpiryDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchContracts
        '
        Me.pnlSearchContracts.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSearchContracts.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchContracts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearchContracts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearchContracts.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchContracts.Name = "pnlSearchContracts"
        Me.pnlSearchContracts.Size = New System.Drawing.Size(1200, 97)
        Me.pnlSearchContracts.SkipBackColorOverride = False
        Me.pnlSearchContracts.SkipForeColorOverride = False
        Me.pnlSearchContracts.TabIndex = 0
        Me.pnlSearchContracts.Tag = ""
        '
        'btnClear
        '
        Me.btnClear.ChangeBackGroundImageAtRunTime = False
        Me.btnClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClear.Location = New System.Drawing.Point(1050, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.OverrideForeColor = False
        Me.btnClear.Size = New System.Drawing.Size(72, 24)
        Me.btnClear.TabIndex = 4
        Me.btnClear.Text = "Clear"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(978, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "&Add"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(1122, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(906, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Refresh"
        '
        'lvwSearchedContracts
        '
        Me.lvwSearchedContracts.AllowColumnReorder = True
        Me.lvwSearchedContracts.AllowTextFileSaveOption = False
        Me.lvwSearchedContracts.AutoAdjustSize = False
        Me.lvwSearchedContracts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvwSearchedContracts.CheckBoxes = False
        Me.lvwSearchedContracts.ColumnsChanged = True
        Me.lvwSearchedContracts.ControlIndex = CType(1, Short)
        Me.lvwSearchedContracts.DisableRightClick = False
        Me.lvwSearchedContracts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSearchedContracts.FetchNSaveToZALRORO = False
        Me.lvwSearchedContracts.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lvwSearchedContracts.ForeColor = System.Drawing.Color.Black
        Me.lvwSearchedContracts.FullRowSelect = True
        Me.lvwSearchedContracts.GridLines = True
        Me.lvwSearchedContracts.HideSelection = False
        Me.lvwSearchedContracts.IsCollapsed = False
        Me.lvwSearchedContracts.IsSkipOverrideBackColor = False
        Me.lvwSearchedContracts.IsSkipOverrideFont = False
        Me.lvwSearchedContracts.IsSkipOverrideForeColor = False
        Me.lvwSearchedContracts.IsTotalIncluded = False
        Me.lvwSearchedContracts.Location = New System.Drawing.Point(0, 97)
        Me.lvwSearchedContracts.MaxID = CType(0, Long)
        Me.lvwSearchedContracts.MaxIdColumnIndex = 0
        Me.lvwSearchedContracts.MaxIdColumnName = Nothing
        Me.lvwSearchedContracts.Name = "lvwSearchedContracts"
        Me.lvwSearchedContracts.OverlayText.TextColor = System.Drawing.Color.Red
        Me.lvwSearchedContracts.OverriddeFont = Nothing
        Me.lvwSearchedContracts.RetainListViewEvenAfterClosingForm = False
        Me.lvwSearchedContracts.RowIndexOfTotals = -1
        Me.lvwSearchedContracts.SaveCheckBoxColumn = False
        Me.lvwSearchedContracts.ScreenId = Nothing
        Me.lvwSearchedContracts.ShowCommandMenuOnRightClick = True
        Me.lvwSearchedContracts.ShowContextMenu = True
        Me.lvwSearchedContracts.ShowGetColumnsWidth = False
        Me.lvwSearchedContracts.ShowGroups = False
        Me.lvwSearchedContracts.ShowListviewColorSetting = False
        Me.lvwSearchedContracts.ShowSaveSettings = False
        Me.lvwSearchedContracts.ShowSaveToTextFile = True
        Me.lvwSearchedContracts.ShowSelectColumns = False
        Me.lvwSearchedContracts.Size = New System.Drawing.Size(1200, 281)
        Me.lvwSearchedContracts.stopFlicker = False
        Me.lvwSearchedContracts.TabIndex = 2
        Me.lvwSearchedContracts.Title = ""
        Me.lvwSearchedContracts.TotalIncluded = False
        Me.lvwSearchedContracts.UseCompatibleStateImageBehavior = False
        Me.lvwSearchedContracts.View = System.Windows.Forms.View.Details
        Me.lvwSearchedContracts.VirtualMode = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(-2, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1200, 90)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cboRollOver)
        Me.Panel3.Controls.Add(Me.lblRollover)
        Me.Panel3.Controls.Add(Me.cboMCFMNF)
        Me.Panel3.Controls.Add(Me.lblMCFMNF)
        Me.Panel3.Controls.Add(Me.cbocapacityGroup)
        Me.Panel3.Controls.Add(Me.lblcapacityGroup)
        Me.Panel3.Controls.Add(Me.btnRefresh)
        Me.Panel3.Controls.Add(Me.btnAdd)
        Me.Panel3.Controls.Add(Me.btnClear)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 63)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1194, 24)
        Me.Panel3.TabIndex = 2
        '
        'cboRollOver
        '
        Me.cboRollOver.BackColor = System.Drawing.Color.White
        Me.cboRollOver.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboRollOver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRollOver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRollOver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRollOver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRollOver.IS_ReadOnly = False
        Me.cboRollOver.Location = New System.Drawing.Point(361, 0)
        Me.cboRollOver.Name = "cboRollOver"
        Me.cboRollOver.Size = New System.Drawing.Size(119, 21)
        Me.cboRollOver.TabIndex = 9
        '
        'lblRollover
        '
        Me.lblRollover.AutoSize = True
        Me.lblRollover.BackColor = System.Drawing.SystemColors.Control
        Me.lblRollover.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRollover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRollover.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRollover.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRollover.Location = New System.Drawing.Point(313, 0)
        Me.lblRollover.Name = "lblRollover"
        Me.lblRollover.Size = New System.Drawing.Size(48, 13)
        Me.lblRollover.SkipBackColorOverride = False
        Me.lblRollover.SkipFontOverride = False
        Me.lblRollover.SkipForeColorOverride = False
        Me.lblRollover.TabIndex = 8
        Me.lblRollover.Tag = ""
        Me.lblRollover.Text = "RollOver"
        Me.lblRollover.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMCFMNF
        '
        Me.cboMCFMNF.BackColor = System.Drawing.Color.White
        Me.cboMCFMNF.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboMCFMNF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMCFMNF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMCFMNF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMCFMNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMCFMNF.IS_ReadOnly = False
        Me.cboMCFMNF.Location = New System.Drawing.Point(225, 0)
        Me.cboMCFMNF.Name = "cboMCFMNF"
        Me.cboMCFMNF.Size = New System.Drawing.Size(88, 21)
        Me.cboMCFMNF.TabIndex = 7
        '
        'lblMCFMNF
        '
        Me.lblMCFMNF.AutoSize = True
        Me.lblMCFMNF.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCFMNF.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMCFMNF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCFMNF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMCFMNF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCFMNF.Location = New System.Drawing.Point(168, 0)
        Me.lblMCFMNF.Name = "lblMCFMNF"
        Me.lblMCFMNF.Size = New System.Drawing.Size(57, 13)
        Me.lblMCFMNF.SkipBackColorOverride = False
        Me.lblMCFMNF.SkipFontOverride = False
        Me.lblMCFMNF.SkipForeColorOverride = False
        Me.lblMCFMNF.TabIndex = 6
        Me.lblMCFMNF.Tag = ""
        Me.lblMCFMNF.Text = "MCF/MNF"
        Me.lblMCFMNF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbocapacityGroup
        '
        Me.cbocapacityGroup.BackColor = System.Drawing.Color.White
        Me.cbocapacityGroup.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbocapacityGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbocapacityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbocapacityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cbocapacityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbocapacityGroup.IS_ReadOnly = False
        Me.cbocapacityGroup.Location = New System.Drawing.Point(80, 0)
        Me.cbocapacityGroup.Name = "cbocapacityGroup"
        Me.cbocapacityGroup.Size = New System.Drawing.Size(88, 21)
        Me.cbocapacityGroup.TabIndex = 1
        '
        'lblcapacityGroup
        '
        Me.lblcapacityGroup.AutoSize = True
        Me.lblcapacityGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblcapacityGroup.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblcapacityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblcapacityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblcapacityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcapacityGroup.Location = New System.Drawing.Point(0, 0)
        Me.lblcapacityGroup.Name = "lblcapacityGroup"
        Me.lblcapacityGroup.Size = New System.Drawing.Size(80, 13)
        Me.lblcapacityGroup.SkipBackColorOverride = False
        Me.lblcapacityGroup.SkipFontOverride = False
        Me.lblcapacityGroup.SkipForeColorOverride = False
        Me.lblcapacityGroup.TabIndex = 0
        Me.lblcapacityGroup.Tag = ""
        Me.lblcapacityGroup.Text = "Capacity Group"
        Me.lblcapacityGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSymbol)
        Me.Panel1.Controls.Add(Me.lblSymbol)
        Me.Panel1.Controls.Add(Me.txtCompany)
        Me.Panel1.Controls.Add(Me.lblCompany)
        Me.Panel1.Controls.Add(Me.cboInstType)
        Me.Panel1.Controls.Add(Me.lblInstType)
        Me.Panel1.Controls.Add(Me.cboMarket)
        Me.Panel1.Controls.Add(Me.lblMarket)
        Me.Panel1.Controls.Add(Me.cboExchange)
        Me.Panel1.Controls.Add(Me.lblExchange)
        Me.Panel1.Controls.Add(Me.ctlRepoContractSelector)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1194, 24)
        Me.Panel1.TabIndex = 0
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(655, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(250, 21)
        Me.txtSymbol.TabIndex = 9
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(614, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 8
        Me.lblSymbol.Tag = ""
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCompany
        '
        Me.txtCompany.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCompany.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtCompany.BackColor = System.Drawing.Color.White
        Me.txtCompany.Choices = New String(-1) {}
        Me.txtCompany.ChoiceswithBlank = New String(-1) {}
        Me.txtCompany.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompany.IS_ReadOnly = False
        Me.txtCompany.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", ""})
        Me.txtCompany.Location = New System.Drawing.Point(476, 0)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(200, 21)
        Me.txtCompany.TabIndex = 7
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompany.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompany.Location = New System.Drawing.Point(425, 0)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(51, 13)
        Me.lblCompany.SkipBackColorOverride = False
        Me.lblCompany.SkipFontOverride = False
        Me.lblCompany.SkipForeColorOverride = False
        Me.lblCompany.TabIndex = 6
        Me.lblCompany.Tag = ""
        Me.lblCompany.Text = "Company"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboInstType
        '
        Me.cboInstType.BackColor = System.Drawing.Color.White
        Me.cboInstType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboInstType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboInstType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboInstType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboInstType.IS_ReadOnly = False
        Me.cboInstType.Location = New System.Drawing.Point(329, 0)
        Me.cboInstType.Name = "cboInstType"
        Me.cboInstType.Size = New System.Drawing.Size(96, 21)
        Me.cboInstType.TabIndex = 5
        '
        'lblInstType
        '
        Me.lblInstType.AutoSize = True
        Me.lblInstType.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblInstType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstType.Location = New System.Drawing.Point(278, 0)
        Me.lblInstType.Name = "lblInstType"
        Me.lblInstType.Size = New System.Drawing.Size(51, 13)
        Me.lblInstType.SkipBackColorOverride = False
        Me.lblInstType.SkipFontOverride = False
        Me.lblInstType.SkipForeColorOverride = False
        Me.lblInstType.TabIndex = 4
        Me.lblInstType.Tag = ""
        Me.lblInstType.Text = "Inst.Type"
        Me.lblInstType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(187, 0)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(91, 21)
        Me.cboMarket.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.Location = New System.Drawing.Point(147, 0)
        Me.lblMarket.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 2
        Me.lblMarket.Tag = ""
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(55, 0)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(95, 21)
        Me.cboExchange.TabIndex = 1
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(0, 0)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Tag = ""
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlRepoContractSelector
        '
        Me.ctlRepoContractSelector.AutoSize = True
        Me.ctlRepoContractSelector.BackColor = System.Drawing.SystemColors.Control
        Me.ctlRepoContractSelector.CurrentToken = 0
        Me.ctlRepoContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlRepoContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRepoContractSelector.Location = New System.Drawing.Point(300, 0)
        Me.ctlRepoContractSelector.MaturityDate = ""
        Me.ctlRepoContractSelector.MinimumSize = New System.Drawing.Size(900, 30)
        Me.ctlRepoContractSelector.Name = "ctlRepoContractSelector"
        Me.ctlRepoContractSelector.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.ctlRepoContractSelector.RepoTenure = ""
        Me.ctlRepoContractSelector.RepoType = ""
        Me.ctlRepoContractSelector.SecurityType = ""
        Me.ctlRepoContractSelector.SettlementType = ""
        Me.ctlRepoContractSelector.Size = New System.Drawing.Size(900, 30)
        Me.ctlRepoContractSelector.SkipOverride = False
        Me.ctlRepoContractSelector.Symbol = ""
        Me.ctlRepoContractSelector.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.object_76af7a56_0098_4700_b417_4b94d08dcd60)
        Me.Panel2.Controls.Add(Me.object_21de0041_1988_45f5_b621_57025f8116e1)
        Me.Panel2.Controls.Add(Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8)
        Me.Panel2.Controls.Add(Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba)
        Me.Panel2.Controls.Add(Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400)
        Me.Panel2.Controls.Add(Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e)
        Me.Panel2.Controls.Add(Me.pnlExpiryDate)
        Me.Panel2.Controls.Add(Me.pnlRepoTenor)
        Me.Panel2.Controls.Add(Me.pnlRepoType)
        Me.Panel2.Controls.Add(Me.pnlSettlementType)
        Me.Panel2.Controls.Add(Me.pnlSymbol)
        Me.Panel2.Controls.Add(Me.pnlSecurityType)
        Me.Panel2.Controls.Add(Me.txtname)
        Me.Panel2.Controls.Add(Me.CmpLabel1)
        Me.Panel2.Controls.Add(Me.cboGroupName)
        Me.Panel2.Controls.Add(Me.lblGroupName)
        Me.Panel2.Controls.Add(Me.cboSeries)
        Me.Panel2.Controls.Add(Me.lblSeries)
        Me.Panel2.Controls.Add(Me.cboOptionType)
        Me.Panel2.Controls.Add(Me.lblOptionType)
        Me.Panel2.Controls.Add(Me.ctlExpiryDate)
        Me.Panel2.Controls.Add(Me.lblExpiryDate)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 33)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1250, 24)
        Me.Panel2.TabIndex = 1
        '
        'object_76af7a56_0098_4700_b417_4b94d08dcd60
        '
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.AutoSize = True
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.BackColor = System.Drawing.SystemColors.Control
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.Dock = System.Windows.Forms.DockStyle.Left
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.Location = New System.Drawing.Point(712, 0)
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.Margin = New System.Windows.Forms.Padding(1)
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.Name = "object_76af7a56_0098_4700_b417_4b94d08dcd60"
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.Size = New System.Drawing.Size(0, 24)
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.SkipBackColorOverride = False
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.SkipForeColorOverride = False
        Me.object_76af7a56_0098_4700_b417_4b94d08dcd60.TabIndex = 232
        '
        'object_21de0041_1988_45f5_b621_57025f8116e1
        '
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.AutoSize = True
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.BackColor = System.Drawing.SystemColors.Control
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.Dock = System.Windows.Forms.DockStyle.Left
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.Location = New System.Drawing.Point(712, 0)
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.Margin = New System.Windows.Forms.Padding(1)
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.Name = "object_21de0041_1988_45f5_b621_57025f8116e1"
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.Size = New System.Drawing.Size(0, 24)
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.SkipBackColorOverride = False
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.SkipForeColorOverride = False
        Me.object_21de0041_1988_45f5_b621_57025f8116e1.TabIndex = 231
        '
        'object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8
        '
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.AutoSize = True
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.BackColor = System.Drawing.SystemColors.Control
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.Dock = System.Windows.Forms.DockStyle.Left
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.Location = New System.Drawing.Point(712, 0)
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.Margin = New System.Windows.Forms.Padding(1)
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.Name = "object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8"
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.Size = New System.Drawing.Size(0, 24)
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.SkipBackColorOverride = False
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.SkipForeColorOverride = False
        Me.object_13f7a98f_0450_440f_bf6b_d9fd8b3d73a8.TabIndex = 230
        '
        'object_684dc1fb_bb93_4f24_b33e_fd005349b9ba
        '
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.AutoSize = True
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.BackColor = System.Drawing.SystemColors.Control
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.Dock = System.Windows.Forms.DockStyle.Left
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.ForeColor = System.Drawing.SystemColors.ControlText
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.Location = New System.Drawing.Point(712, 0)
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.Margin = New System.Windows.Forms.Padding(1)
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.Name = "object_684dc1fb_bb93_4f24_b33e_fd005349b9ba"
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.Size = New System.Drawing.Size(0, 24)
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.SkipBackColorOverride = False
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.SkipForeColorOverride = False
        Me.object_684dc1fb_bb93_4f24_b33e_fd005349b9ba.TabIndex = 229
        '
        'object_8dd7611c_2850_4be5_9ef3_a03a67e01400
        '
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.AutoSize = True
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.BackColor = System.Drawing.SystemColors.Control
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.Dock = System.Windows.Forms.DockStyle.Left
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.ForeColor = System.Drawing.SystemColors.ControlText
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.Location = New System.Drawing.Point(712, 0)
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.Margin = New System.Windows.Forms.Padding(1)
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.Name = "object_8dd7611c_2850_4be5_9ef3_a03a67e01400"
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.Size = New System.Drawing.Size(0, 24)
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.SkipBackColorOverride = False
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.SkipForeColorOverride = False
        Me.object_8dd7611c_2850_4be5_9ef3_a03a67e01400.TabIndex = 228
        '
        'object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e
        '
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.AutoSize = True
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.BackColor = System.Drawing.SystemColors.Control
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.Dock = System.Windows.Forms.DockStyle.Left
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.ForeColor = System.Drawing.SystemColors.ControlText
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.Location = New System.Drawing.Point(712, 0)
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.Margin = New System.Windows.Forms.Padding(1)
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.Name = "object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e"
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.Size = New System.Drawing.Size(0, 24)
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.SkipBackColorOverride = False
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.SkipForeColorOverride = False
        Me.object_14b95b40_fa13_4f6e_8c1e_3621b2e0311e.TabIndex = 227
        '
        'pnlExpiryDate
        '
        Me.pnlExpiryDate.AutoSize = True
        Me.pnlExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.pnlExpiryDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlExpiryDate.Location = New System.Drawing.Point(712, 0)
        Me.pnlExpiryDate.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlExpiryDate.Name = "pnlExpiryDate"
        Me.pnlExpiryDate.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlExpiryDate.Size = New System.Drawing.Size(0, 24)
        Me.pnlExpiryDate.SkipBackColorOverride = False
        Me.pnlExpiryDate.SkipForeColorOverride = False
        Me.pnlExpiryDate.TabIndex = 226
        '
        'pnlRepoTenor
        '
        Me.pnlRepoTenor.AutoSize = True
        Me.pnlRepoTenor.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRepoTenor.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRepoTenor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRepoTenor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRepoTenor.Location = New System.Drawing.Point(712, 0)
        Me.pnlRepoTenor.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlRepoTenor.Name = "pnlRepoTenor"
        Me.pnlRepoTenor.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlRepoTenor.Size = New System.Drawing.Size(0, 24)
        Me.pnlRepoTenor.SkipBackColorOverride = False
        Me.pnlRepoTenor.SkipForeColorOverride = False
        Me.pnlRepoTenor.TabIndex = 225
        '
        'pnlRepoType
        '
        Me.pnlRepoType.AutoSize = True
        Me.pnlRepoType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRepoType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRepoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRepoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRepoType.Location = New System.Drawing.Point(712, 0)
        Me.pnlRepoType.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlRepoType.Name = "pnlRepoType"
        Me.pnlRepoType.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlRepoType.Size = New System.Drawing.Size(0, 24)
        Me.pnlRepoType.SkipBackColorOverride = False
        Me.pnlRepoType.SkipForeColorOverride = False
        Me.pnlRepoType.TabIndex = 224
        '
        'pnlSettlementType
        '
        Me.pnlSettlementType.AutoSize = True
        Me.pnlSettlementType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSettlementType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSettlementType.Location = New System.Drawing.Point(712, 0)
        Me.pnlSettlementType.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlSettlementType.Name = "pnlSettlementType"
        Me.pnlSettlementType.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlSettlementType.Size = New System.Drawing.Size(0, 24)
        Me.pnlSettlementType.SkipBackColorOverride = False
        Me.pnlSettlementType.SkipForeColorOverride = False
        Me.pnlSettlementType.TabIndex = 223
        '
        'pnlSymbol
        '
        Me.pnlSymbol.AutoSize = True
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSymbol.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSymbol.Location = New System.Drawing.Point(712, 0)
        Me.pnlSymbol.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlSymbol.Size = New System.Drawing.Size(0, 24)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.SkipForeColorOverride = False
        Me.pnlSymbol.TabIndex = 222
        '
        'pnlSecurityType
        '
        Me.pnlSecurityType.AutoSize = True
        Me.pnlSecurityType.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSecurityType.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSecurityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSecurityType.Location = New System.Drawing.Point(712, 0)
        Me.pnlSecurityType.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlSecurityType.Name = "pnlSecurityType"
        Me.pnlSecurityType.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlSecurityType.Size = New System.Drawing.Size(0, 24)
        Me.pnlSecurityType.SkipBackColorOverride = False
        Me.pnlSecurityType.SkipForeColorOverride = False
        Me.pnlSecurityType.TabIndex = 221
        '
        'txtname
        '
        Me.txtname.BackColor = System.Drawing.Color.White
        Me.txtname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtname.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtname.Location = New System.Drawing.Point(624, 0)
        Me.txtname.Name = "txtname"
        Me.txtname.Size = New System.Drawing.Size(200, 20)
        Me.txtname.TabIndex = 5
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(589, 0)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(35, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 220
        Me.CmpLabel1.Text = "Name"
        '
        'cboGroupName
        '
        Me.cboGroupName.BackColor = System.Drawing.Color.White
        Me.cboGroupName.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboGroupName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboGroupName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboGroupName.IS_ReadOnly = False
        Me.cboGroupName.Location = New System.Drawing.Point(493, 0)
        Me.cboGroupName.Name = "cboGroupName"
        Me.cboGroupName.Size = New System.Drawing.Size(96, 21)
        Me.cboGroupName.TabIndex = 4
        '
        'lblGroupName
        '
        Me.lblGroupName.AutoSize = True
        Me.lblGroupName.BackColor = System.Drawing.SystemColors.Control
        Me.lblGroupName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblGroupName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGroupName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGroupName.Location = New System.Drawing.Point(429, 0)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.Size = New System.Drawing.Size(64, 13)
        Me.lblGroupName.SkipBackColorOverride = False
        Me.lblGroupName.SkipFontOverride = False
        Me.lblGroupName.SkipForeColorOverride = False
        Me.lblGroupName.TabIndex = 218
        Me.lblGroupName.Text = "GroupName"
        '
        'cboSeries
        '
        Me.cboSeries.BackColor = System.Drawing.Color.White
        Me.cboSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSeries.IS_ReadOnly = False
        Me.cboSeries.Location = New System.Drawing.Point(350, 0)
        Me.cboSeries.Name = "cboSeries"
        Me.cboSeries.Size = New System.Drawing.Size(79, 21)
        Me.cboSeries.TabIndex = 3
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(314, 0)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 216
        Me.lblSeries.Tag = ""
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboOptionType
        '
        Me.cboOptionType.BackColor = System.Drawing.Color.White
        Me.cboOptionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboOptionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOptionType.IS_ReadOnly = False
        Me.cboOptionType.Location = New System.Drawing.Point(226, 0)
        Me.cboOptionType.Name = "cboOptionType"
        Me.cboOptionType.Size = New System.Drawing.Size(88, 21)
        Me.cboOptionType.TabIndex = 2
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptionType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(161, 0)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(65, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 1
        Me.lblOptionType.Tag = ""
        Me.lblOptionType.Text = "Option Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.Controls.Add(Me.cmbExpiryDate)
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = New String() {""}
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(61, 0)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(100, 24)
        Me.ctlExpiryDate.TabIndex = 1
        '
        'cmbExpiryDate
        '
        Me.cmbExpiryDate.BackColor = System.Drawing.Color.White
        Me.cmbExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExpiryDate.IS_ReadOnly = False
        Me.cmbExpiryDate.Items.AddRange(New Object() {""})
        Me.cmbExpiryDate.Location = New System.Drawing.Point(0, 0)
        Me.cmbExpiryDate.Name = "cmbExpiryDate"
        Me.cmbExpiryDate.Size = New System.Drawing.Size(100, 21)
        Me.cmbExpiryDate.TabIndex = 0
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(0, 0)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(61, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 0
        Me.lblExpiryDate.Tag = ""
        Me.lblExpiryDate.Text = "Expiry Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSearchContracts
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1200, 400)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lvwSearchedContracts)
        Me.Controls.Add(Me.pnlSearchContracts)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Scrip Search"
        Me.Name = "frmSearchContracts"
        Me.Text = "Scrip Search"
        Me.Controls.SetChildIndex(Me.pnlSearchContracts, 0)
        Me.Controls.SetChildIndex(Me.lvwSearchedContracts, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        CType(Me.lvwSearchedContracts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ctlExpiryDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
