Partial Class TradingRights
    Inherits GUI.cmpUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.txtTRGUSID = New GUI.cmpTextbox(Me.components)
        Me.btnFindUser = New GUI.cmpButton(Me.components)
        Me.cboTRGExchange = New GUI.cmpCombobox(Me.components)
        Me.cboTRGSegment = New GUI.cmpCombobox(Me.components)
        Me.grpTRGPermissions = New GUI.cmpGroupBox(Me.components)
        Me.chkBroadcastAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkProOrdersAllowed = New GUI.cmpCheckbox(Me.components)
        Me.lblOtherPermissions = New GUI.cmpLabel(Me.components)
        Me.lblSelf = New GUI.cmpLabel(Me.components)
        Me.lblOtherUsers = New GUI.cmpLabel(Me.components)
        Me.chkCancelForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkModificationForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSellForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkBuyForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSquareOffForOtherAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkModificationAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSquareOffAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSellAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkBuyAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkCancellationAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSelectALL = New GUI.cmpCheckbox(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.txtTRGFIELD41 = New GUI.cmpTextbox(Me.components)
        Me.txtTRGFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtTRGFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtTRGFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtTRGOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtTRGStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtTRGInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtTRGType = New GUI.cmpTextbox(Me.components)
        Me.txtTRGBRID = New GUI.cmpTextbox(Me.components)
        Me.txtTRGUserLevel = New GUI.cmpTextbox(Me.components)
        Me.txtTRGSecurityGroup = New GUI.cmpTextbox(Me.components)
        Me.lblTRGFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblTRGFIELD1 = New GUI.cmpLabel(Me.components)
        Me.lblTRGFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblTRGFIELD4 = New GUI.cmpLabel(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.lblInstName = New GUI.cmpLabel(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblTRGType = New GUI.cmpLabel(Me.components)
        Me.lblTRGBRID = New GUI.cmpLabel(Me.components)
        Me.lblUSERLEVEL = New GUI.cmpLabel(Me.components)
        Me.lblSecurityGroup = New GUI.cmpLabel(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.txtTRGExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.pnlSymbolSeries = New GUI.cmpPanel(Me.components)
        Me.txtTRGSeries = New GUI.AutoCompleteTextBox()
        Me.lblTRGSeries = New GUI.cmpLabel(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.Label1 = New GUI.cmpLabel(Me.components)
        Me.txtTRGSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.btnFindSymbol = New GUI.cmpButton(Me.components)
        Me.btnFindContract = New GUI.cmpButton(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.btnClearContract = New GUI.cmpButton(Me.components)
        Me.cboTRGMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.ctlContractSelector = New ContractSelector.ContractSelector()
        Me.dtpTRGValidTill = New System.Windows.Forms.DateTimePicker()
        Me.txtTRGPFID = New GUI.cmpTextbox(Me.components)
        Me.lbxTRGOrderType = New System.Windows.Forms.ListBox()
        Me.cboUserLevel = New GUI.cmpCombobox(Me.components)
        Me.lblPFName = New GUI.cmpLabel(Me.components)
        Me.txtUSProfileId = New GUI.cmpTextbox(Me.components)
        Me.btnProfileSearch = New GUI.cmpButton(Me.components)
        Me.pnlProfile = New GUI.cmpPanel(Me.components)
        Me.cboTRGCategory = New GUI.cmpCombobox(Me.components)
        Me.lblCategory = New GUI.cmpLabel(Me.components)
        Me.lblLevel = New GUI.cmpLabel(Me.components)
        Me.lblRemarks = New GUI.cmpLabel(Me.components)
        Me.txtTRGFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.cboProduct = New GUI.cmpCombobox(Me.components)
        Me.lblProduct = New GUI.cmpLabel(Me.components)
        Me.grpTRGPermissions.SuspendLayout()
        Me.pnlSymbolSeries.SuspendLayout()
        Me.pnlProfile.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(248, 5)
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(125, 20)
        Me.txtUSLOGINID.TabIndex = 1
        '
        'txtTRGUSID
        '
        Me.txtTRGUSID.BackColor = System.Drawing.Color.White
        Me.txtTRGUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGUSID.Location = New System.Drawing.Point(496, 194)
        Me.txtTRGUSID.Name = "txtTRGUSID"
        Me.txtTRGUSID.Size = New System.Drawing.Size(56, 20)
        Me.txtTRGUSID.TabIndex = 0
        Me.txtTRGUSID.Visible = False
        '
        'btnFindUser
        '
        Me.btnFindUser.ChangeBackGroundImageAtRunTime = False
        Me.btnFindUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindUser.Location = New System.Drawing.Point(581, 5)
        Me.btnFindUser.Name = "btnFindUser"
        Me.btnFindUser.OverrideForeColor = False
        Me.btnFindUser.Size = New System.Drawing.Size(16, 20)
        Me.btnFindUser.TabIndex = 2
        Me.btnFindUser.Text = "+"
        Me.btnFindUser.UseVisualStyleBackColor = False
        '
        'cboTRGExchange
        '
        Me.cboTRGExchange.BackColor = System.Drawing.Color.White
        Me.cboTRGExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTRGExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGExchange.IS_ReadOnly = False
        Me.cboTRGExchange.Location = New System.Drawing.Point(248, 40)
        Me.cboTRGExchange.Name = "cboTRGExchange"
        Me.cboTRGExchange.Size = New System.Drawing.Size(110, 21)
        Me.cboTRGExchange.TabIndex = 5
        '
        'cboTRGSegment
        '
        Me.cboTRGSegment.BackColor = System.Drawing.Color.White
        Me.cboTRGSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTRGSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGSegment.IS_ReadOnly = False
        Me.cboTRGSegment.Location = New System.Drawing.Point(769, 41)
        Me.cboTRGSegment.Name = "cboTRGSegment"
        Me.cboTRGSegment.Size = New System.Drawing.Size(122, 21)
        Me.cboTRGSegment.TabIndex = 7
        '
        'grpTRGPermissions
        '
        Me.grpTRGPermissions.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpTRGPermissions.Controls.Add(Me.chkBroadcastAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkProOrdersAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.lblOtherPermissions)
        Me.grpTRGPermissions.Controls.Add(Me.lblSelf)
        Me.grpTRGPermissions.Controls.Add(Me.lblOtherUsers)
        Me.grpTRGPermissions.Controls.Add(Me.chkCancelForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkModificationForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSellForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkBuyForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSquareOffForOtherAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkModificationAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSquareOffAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkSellAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkBuyAllowed)
        Me.grpTRGPermissions.Controls.Add(Me.chkCancellationAllowed)
        Me.grpTRGPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpTRGPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpTRGPermissions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpTRGPermissions.Location = New System.Drawing.Point(14, 194)
        Me.grpTRGPermissions.Name = "grpTRGPermissions"
        Me.grpTRGPermissions.Size = New System.Drawing.Size(609, 162)
        Me.grpTRGPermissions.SkipBackColorOverride = False
        Me.grpTRGPermissions.SkipFontOverride = False
        Me.grpTRGPermissions.SkipForeColorOverride = False
        Me.grpTRGPermissions.TabIndex = 14
        Me.grpTRGPermissions.TabStop = False
        Me.grpTRGPermissions.Text = "Permissions"
        '
        'chkBroadcastAllowed
        '
        Me.chkBroadcastAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBroadcastAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBroadcastAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBroadcastAllowed.Location = New System.Drawing.Point(405, 64)
        Me.chkBroadcastAllowed.Name = "chkBroadcastAllowed"
        Me.chkBroadcastAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkBroadcastAllowed.SkipBackColorOverride = False
        Me.chkBroadcastAllowed.SkipFontOverride = False
        Me.chkBroadcastAllowed.SkipForeColorOverride = False
        Me.chkBroadcastAllowed.TabIndex = 14
        Me.chkBroadcastAllowed.Text = "Broadcast Allowed"
        Me.chkBroadcastAllowed.UseVisualStyleBackColor = False
        Me.chkBroadcastAllowed.Visible = False
        '
        'chkProOrdersAllowed
        '
        Me.chkProOrdersAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkProOrdersAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProOrdersAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkProOrdersAllowed.Location = New System.Drawing.Point(405, 40)
        Me.chkProOrdersAllowed.Name = "chkProOrdersAllowed"
        Me.chkProOrdersAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkProOrdersAllowed.SkipBackColorOverride = False
        Me.chkProOrdersAllowed.SkipFontOverride = False
        Me.chkProOrdersAllowed.SkipForeColorOverride = False
        Me.chkProOrdersAllowed.TabIndex = 13
        Me.chkProOrdersAllowed.Text = "ProOrders Allowed"
        Me.chkProOrdersAllowed.UseVisualStyleBackColor = False
        '
        'lblOtherPermissions
        '
        Me.lblOtherPermissions.AutoSize = True
        Me.lblOtherPermissions.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblOtherPermissions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOtherPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOtherPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOtherPermissions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOtherPermissions.Location = New System.Drawing.Point(417, 16)
        Me.lblOtherPermissions.Name = "lblOtherPermissions"
        Me.lblOtherPermissions.Size = New System.Drawing.Size(124, 15)
        Me.lblOtherPermissions.SkipBackColorOverride = False
        Me.lblOtherPermissions.SkipFontOverride = False
        Me.lblOtherPermissions.SkipForeColorOverride = False
        Me.lblOtherPermissions.TabIndex = 12
        Me.lblOtherPermissions.Text = "OTHER PERMISSIONS"
        Me.lblOtherPermissions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSelf
        '
        Me.lblSelf.AutoSize = True
        Me.lblSelf.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblSelf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSelf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSelf.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSelf.Location = New System.Drawing.Point(8, 16)
        Me.lblSelf.Name = "lblSelf"
        Me.lblSelf.Size = New System.Drawing.Size(35, 15)
        Me.lblSelf.SkipBackColorOverride = False
        Me.lblSelf.SkipFontOverride = False
        Me.lblSelf.SkipForeColorOverride = False
        Me.lblSelf.TabIndex = 0
        Me.lblSelf.Text = "SELF"
        Me.lblSelf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOtherUsers
        '
        Me.lblOtherUsers.AutoSize = True
        Me.lblOtherUsers.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblOtherUsers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOtherUsers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOtherUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOtherUsers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOtherUsers.Location = New System.Drawing.Point(226, 16)
        Me.lblOtherUsers.Name = "lblOtherUsers"
        Me.lblOtherUsers.Size = New System.Drawing.Size(87, 15)
        Me.lblOtherUsers.SkipBackColorOverride = False
        Me.lblOtherUsers.SkipFontOverride = False
        Me.lblOtherUsers.SkipForeColorOverride = False
        Me.lblOtherUsers.TabIndex = 6
        Me.lblOtherUsers.Text = "OTHER USERS"
        Me.lblOtherUsers.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkCancelForOtherAllowed
        '
        Me.chkCancelForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCancelForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancelForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCancelForOtherAllowed.Location = New System.Drawing.Point(209, 132)
        Me.chkCancelForOtherAllowed.Name = "chkCancelForOtherAllowed"
        Me.chkCancelForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkCancelForOtherAllowed.SkipBackColorOverride = False
        Me.chkCancelForOtherAllowed.SkipFontOverride = False
        Me.chkCancelForOtherAllowed.SkipForeColorOverride = False
        Me.chkCancelForOtherAllowed.TabIndex = 11
        Me.chkCancelForOtherAllowed.Text = "Cancel all Allowed"
        Me.chkCancelForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkModificationForOtherAllowed
        '
        Me.chkModificationForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkModificationForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkModificationForOtherAllowed.Location = New System.Drawing.Point(209, 112)
        Me.chkModificationForOtherAllowed.Name = "chkModificationForOtherAllowed"
        Me.chkModificationForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkModificationForOtherAllowed.SkipBackColorOverride = False
        Me.chkModificationForOtherAllowed.SkipFontOverride = False
        Me.chkModificationForOtherAllowed.SkipForeColorOverride = False
        Me.chkModificationForOtherAllowed.TabIndex = 10
        Me.chkModificationForOtherAllowed.Text = "Modification Allowed"
        Me.chkModificationForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkSellForOtherAllowed
        '
        Me.chkSellForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSellForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSellForOtherAllowed.Location = New System.Drawing.Point(209, 64)
        Me.chkSellForOtherAllowed.Name = "chkSellForOtherAllowed"
        Me.chkSellForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkSellForOtherAllowed.SkipBackColorOverride = False
        Me.chkSellForOtherAllowed.SkipFontOverride = False
        Me.chkSellForOtherAllowed.SkipForeColorOverride = False
        Me.chkSellForOtherAllowed.TabIndex = 8
        Me.chkSellForOtherAllowed.Text = "Sell Allowed"
        Me.chkSellForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkBuyForOtherAllowed
        '
        Me.chkBuyForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBuyForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBuyForOtherAllowed.Location = New System.Drawing.Point(209, 40)
        Me.chkBuyForOtherAllowed.Name = "chkBuyForOtherAllowed"
        Me.chkBuyForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkBuyForOtherAllowed.SkipBackColorOverride = False
        Me.chkBuyForOtherAllowed.SkipFontOverride = False
        Me.chkBuyForOtherAllowed.SkipForeColorOverride = False
        Me.chkBuyForOtherAllowed.TabIndex = 7
        Me.chkBuyForOtherAllowed.Text = "Buy Allowed"
        Me.chkBuyForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkSquareOffForOtherAllowed
        '
        Me.chkSquareOffForOtherAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSquareOffForOtherAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffForOtherAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSquareOffForOtherAllowed.Location = New System.Drawing.Point(209, 88)
        Me.chkSquareOffForOtherAllowed.Name = "chkSquareOffForOtherAllowed"
        Me.chkSquareOffForOtherAllowed.Size = New System.Drawing.Size(136, 24)
        Me.chkSquareOffForOtherAllowed.SkipBackColorOverride = False
        Me.chkSquareOffForOtherAllowed.SkipFontOverride = False
        Me.chkSquareOffForOtherAllowed.SkipForeColorOverride = False
        Me.chkSquareOffForOtherAllowed.TabIndex = 9
        Me.chkSquareOffForOtherAllowed.Text = "Square Allowed"
        Me.chkSquareOffForOtherAllowed.UseVisualStyleBackColor = False
        '
        'chkModificationAllowed
        '
        Me.chkModificationAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkModificationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkModificationAllowed.Location = New System.Drawing.Point(8, 112)
        Me.chkModificationAllowed.Name = "chkModificationAllowed"
        Me.chkModificationAllowed.Size = New System.Drawing.Size(146, 24)
        Me.chkModificationAllowed.SkipBackColorOverride = False
        Me.chkModificationAllowed.SkipFontOverride = False
        Me.chkModificationAllowed.SkipForeColorOverride = False
        Me.chkModificationAllowed.TabIndex = 4
        Me.chkModificationAllowed.Text = "Modification Allowed"
        Me.chkModificationAllowed.UseVisualStyleBackColor = False
        '
        'chkSquareOffAllowed
        '
        Me.chkSquareOffAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSquareOffAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSquareOffAllowed.Location = New System.Drawing.Point(8, 88)
        Me.chkSquareOffAllowed.Name = "chkSquareOffAllowed"
        Me.chkSquareOffAllowed.Size = New System.Drawing.Size(146, 24)
        Me.chkSquareOffAllowed.SkipBackColorOverride = False
        Me.chkSquareOffAllowed.SkipFontOverride = False
        Me.chkSquareOffAllowed.SkipForeColorOverride = False
        Me.chkSquareOffAllowed.TabIndex = 3
        Me.chkSquareOffAllowed.Text = "Square-Off Allowed"
        Me.chkSquareOffAllowed.UseVisualStyleBackColor = False
        '
        'chkSellAllowed
        '
        Me.chkSellAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkSellAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSellAllowed.Location = New System.Drawing.Point(8, 64)
        Me.chkSellAllowed.Name = "chkSellAllowed"
        Me.chkSellAllowed.Size = New System.Drawing.Size(130, 24)
        Me.chkSellAllowed.SkipBackColorOverride = False
        Me.chkSellAllowed.SkipFontOverride = False
        Me.chkSellAllowed.SkipForeColorOverride = False
        Me.chkSellAllowed.TabIndex = 2
        Me.chkSellAllowed.Text = "Sell Allowed"
        Me.chkSellAllowed.UseVisualStyleBackColor = False
        '
        'chkBuyAllowed
        '
        Me.chkBuyAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBuyAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBuyAllowed.Location = New System.Drawing.Point(8, 40)
        Me.chkBuyAllowed.Name = "chkBuyAllowed"
        Me.chkBuyAllowed.Size = New System.Drawing.Size(128, 24)
        Me.chkBuyAllowed.SkipBackColorOverride = False
        Me.chkBuyAllowed.SkipFontOverride = False
        Me.chkBuyAllowed.SkipForeColorOverride = False
        Me.chkBuyAllowed.TabIndex = 1
        Me.chkBuyAllowed.Text = "Buy Allowed"
        Me.chkBuyAllowed.UseVisualStyleBackColor = False
        '
        'chkCancellationAllowed
        '
        Me.chkCancellationAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCancellationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancellationAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCancellationAllowed.Location = New System.Drawing.Point(8, 136)
        Me.chkCancellationAllowed.Name = "chkCancellationAllowed"
        Me.chkCancellationAllowed.Size = New System.Drawing.Size(146, 24)
        Me.chkCancellationAllowed.SkipBackColorOverride = False
        Me.chkCancellationAllowed.SkipFontOverride = False
        Me.chkCancellationAllowed.SkipForeColorOverride = False
        Me.chkCancellationAllowed.TabIndex = 5
        Me.chkCancellationAllowed.Text = "Cancel all Allowed "
        Me.chkCancellationAllowed.UseVisualStyleBackColor = False
        '
        'chkSelectALL
        '
        Me.chkSelectALL.BackColor = System.Drawing.SystemColors.Window
        Me.chkSelectALL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSelectALL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkSelectALL.Location = New System.Drawing.Point(16, 170)
        Me.chkSelectALL.Name = "chkSelectALL"
        Me.chkSelectALL.Size = New System.Drawing.Size(136, 24)
        Me.chkSelectALL.SkipBackColorOverride = False
        Me.chkSelectALL.SkipFontOverride = False
        Me.chkSelectALL.SkipForeColorOverride = False
        Me.chkSelectALL.TabIndex = 13
        Me.chkSelectALL.Text = "All Permissions"
        Me.chkSelectALL.UseVisualStyleBackColor = False
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(187, 44)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 96
        Me.lblExchange.Text = "Exchange"
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSegment.Location = New System.Drawing.Point(714, 44)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(49, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 94
        Me.lblSegment.Text = "Segment"
        '
        'lblBackOfficeId
        '
        Me.lblBackOfficeId.AutoSize = True
        Me.lblBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBackOfficeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBackOfficeId.Location = New System.Drawing.Point(390, 8)
        Me.lblBackOfficeId.Name = "lblBackOfficeId"
        Me.lblBackOfficeId.Size = New System.Drawing.Size(49, 13)
        Me.lblBackOfficeId.SkipBackColorOverride = False
        Me.lblBackOfficeId.SkipFontOverride = False
        Me.lblBackOfficeId.SkipForeColorOverride = False
        Me.lblBackOfficeId.TabIndex = 91
        Me.lblBackOfficeId.Text = "Login/ID"
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLoginId.Location = New System.Drawing.Point(197, 8)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(45, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 100
        Me.lblLoginId.Text = "Login Id"
        '
        'txtTRGFIELD41
        '
        Me.txtTRGFIELD41.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD41.Location = New System.Drawing.Point(96, 450)
        Me.txtTRGFIELD41.Name = "txtTRGFIELD41"
        Me.txtTRGFIELD41.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD41.TabIndex = 123
        Me.txtTRGFIELD41.Visible = False
        '
        'txtTRGFIELD1
        '
        Me.txtTRGFIELD1.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD1.Location = New System.Drawing.Point(96, 378)
        Me.txtTRGFIELD1.Name = "txtTRGFIELD1"
        Me.txtTRGFIELD1.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD1.TabIndex = 120
        Me.txtTRGFIELD1.Visible = False
        '
        'txtTRGFIELD3
        '
        Me.txtTRGFIELD3.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD3.Location = New System.Drawing.Point(96, 426)
        Me.txtTRGFIELD3.Name = "txtTRGFIELD3"
        Me.txtTRGFIELD3.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD3.TabIndex = 122
        Me.txtTRGFIELD3.Visible = False
        '
        'txtTRGFIELD2
        '
        Me.txtTRGFIELD2.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD2.Location = New System.Drawing.Point(96, 402)
        Me.txtTRGFIELD2.Name = "txtTRGFIELD2"
        Me.txtTRGFIELD2.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGFIELD2.TabIndex = 121
        Me.txtTRGFIELD2.Visible = False
        '
        'txtTRGOptionType
        '
        Me.txtTRGOptionType.BackColor = System.Drawing.Color.White
        Me.txtTRGOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGOptionType.Enabled = False
        Me.txtTRGOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGOptionType.Location = New System.Drawing.Point(400, 443)
        Me.txtTRGOptionType.Name = "txtTRGOptionType"
        Me.txtTRGOptionType.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGOptionType.TabIndex = 113
        Me.txtTRGOptionType.Visible = False
        '
        'txtTRGStrikePrice
        '
        Me.txtTRGStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtTRGStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGStrikePrice.Location = New System.Drawing.Point(528, 393)
        Me.txtTRGStrikePrice.Name = "txtTRGStrikePrice"
        Me.txtTRGStrikePrice.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGStrikePrice.TabIndex = 111
        Me.txtTRGStrikePrice.Visible = False
        '
        'txtTRGInstrumentName
        '
        Me.txtTRGInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtTRGInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGInstrumentName.Enabled = False
        Me.txtTRGInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGInstrumentName.Location = New System.Drawing.Point(400, 391)
        Me.txtTRGInstrumentName.Name = "txtTRGInstrumentName"
        Me.txtTRGInstrumentName.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGInstrumentName.TabIndex = 109
        Me.txtTRGInstrumentName.Visible = False
        '
        'txtTRGType
        '
        Me.txtTRGType.BackColor = System.Drawing.Color.White
        Me.txtTRGType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGType.Location = New System.Drawing.Point(240, 402)
        Me.txtTRGType.Name = "txtTRGType"
        Me.txtTRGType.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGType.TabIndex = 103
        Me.txtTRGType.Visible = False
        '
        'txtTRGBRID
        '
        Me.txtTRGBRID.BackColor = System.Drawing.Color.White
        Me.txtTRGBRID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGBRID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGBRID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGBRID.Location = New System.Drawing.Point(240, 378)
        Me.txtTRGBRID.Name = "txtTRGBRID"
        Me.txtTRGBRID.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGBRID.TabIndex = 102
        Me.txtTRGBRID.Visible = False
        '
        'txtTRGUserLevel
        '
        Me.txtTRGUserLevel.BackColor = System.Drawing.Color.White
        Me.txtTRGUserLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGUserLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGUserLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGUserLevel.Location = New System.Drawing.Point(240, 426)
        Me.txtTRGUserLevel.Name = "txtTRGUserLevel"
        Me.txtTRGUserLevel.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGUserLevel.TabIndex = 104
        Me.txtTRGUserLevel.Visible = False
        '
        'txtTRGSecurityGroup
        '
        Me.txtTRGSecurityGroup.BackColor = System.Drawing.Color.White
        Me.txtTRGSecurityGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGSecurityGroup.Enabled = False
        Me.txtTRGSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGSecurityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGSecurityGroup.Location = New System.Drawing.Point(400, 417)
        Me.txtTRGSecurityGroup.Name = "txtTRGSecurityGroup"
        Me.txtTRGSecurityGroup.Size = New System.Drawing.Size(40, 20)
        Me.txtTRGSecurityGroup.TabIndex = 106
        Me.txtTRGSecurityGroup.Visible = False
        '
        'lblTRGFIELD2
        '
        Me.lblTRGFIELD2.AutoSize = True
        Me.lblTRGFIELD2.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTRGFIELD2.Location = New System.Drawing.Point(16, 402)
        Me.lblTRGFIELD2.Name = "lblTRGFIELD2"
        Me.lblTRGFIELD2.Size = New System.Drawing.Size(66, 13)
        Me.lblTRGFIELD2.SkipBackColorOverride = False
        Me.lblTRGFIELD2.SkipFontOverride = False
        Me.lblTRGFIELD2.SkipForeColorOverride = False
        Me.lblTRGFIELD2.TabIndex = 127
        Me.lblTRGFIELD2.Text = "TRGFIELD2"
        Me.lblTRGFIELD2.Visible = False
        '
        'lblTRGFIELD1
        '
        Me.lblTRGFIELD1.AutoSize = True
        Me.lblTRGFIELD1.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTRGFIELD1.Location = New System.Drawing.Point(16, 378)
        Me.lblTRGFIELD1.Name = "lblTRGFIELD1"
        Me.lblTRGFIELD1.Size = New System.Drawing.Size(66, 13)
        Me.lblTRGFIELD1.SkipBackColorOverride = False
        Me.lblTRGFIELD1.SkipFontOverride = False
        Me.lblTRGFIELD1.SkipForeColorOverride = False
        Me.lblTRGFIELD1.TabIndex = 126
        Me.lblTRGFIELD1.Text = "TRGFIELD1"
        Me.lblTRGFIELD1.Visible = False
        '
        'lblTRGFIELD3
        '
        Me.lblTRGFIELD3.AutoSize = True
        Me.lblTRGFIELD3.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTRGFIELD3.Location = New System.Drawing.Point(16, 426)
        Me.lblTRGFIELD3.Name = "lblTRGFIELD3"
        Me.lblTRGFIELD3.Size = New System.Drawing.Size(66, 13)
        Me.lblTRGFIELD3.SkipBackColorOverride = False
        Me.lblTRGFIELD3.SkipFontOverride = False
        Me.lblTRGFIELD3.SkipForeColorOverride = False
        Me.lblTRGFIELD3.TabIndex = 125
        Me.lblTRGFIELD3.Text = "TRGFIELD3"
        Me.lblTRGFIELD3.Visible = False
        '
        'lblTRGFIELD4
        '
        Me.lblTRGFIELD4.AutoSize = True
        Me.lblTRGFIELD4.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGFIELD4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTRGFIELD4.Location = New System.Drawing.Point(16, 450)
        Me.lblTRGFIELD4.Name = "lblTRGFIELD4"
        Me.lblTRGFIELD4.Size = New System.Drawing.Size(66, 13)
        Me.lblTRGFIELD4.SkipBackColorOverride = False
        Me.lblTRGFIELD4.SkipFontOverride = False
        Me.lblTRGFIELD4.SkipForeColorOverride = False
        Me.lblTRGFIELD4.TabIndex = 124
        Me.lblTRGFIELD4.Text = "TRGFIELD4"
        Me.lblTRGFIELD4.Visible = False
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Window
        Me.lblOptionType.Enabled = False
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOptionType.Location = New System.Drawing.Point(304, 450)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(65, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 119
        Me.lblOptionType.Text = "Option Type"
        Me.lblOptionType.Visible = False
        '
        'lblInstName
        '
        Me.lblInstName.AutoSize = True
        Me.lblInstName.BackColor = System.Drawing.SystemColors.Window
        Me.lblInstName.Enabled = False
        Me.lblInstName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblInstName.Location = New System.Drawing.Point(304, 393)
        Me.lblInstName.Name = "lblInstName"
        Me.lblInstName.Size = New System.Drawing.Size(87, 13)
        Me.lblInstName.SkipBackColorOverride = False
        Me.lblInstName.SkipFontOverride = False
        Me.lblInstName.SkipForeColorOverride = False
        Me.lblInstName.TabIndex = 118
        Me.lblInstName.Text = "Instrument Name"
        Me.lblInstName.Visible = False
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblExpiryDate.Enabled = False
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExpiryDate.Location = New System.Drawing.Point(456, 426)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(61, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 117
        Me.lblExpiryDate.Text = "Expiry Date"
        Me.lblExpiryDate.Visible = False
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.AutoSize = True
        Me.lblStrikePrice.BackColor = System.Drawing.SystemColors.Window
        Me.lblStrikePrice.Enabled = False
        Me.lblStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStrikePrice.Location = New System.Drawing.Point(456, 395)
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.Size = New System.Drawing.Size(61, 13)
        Me.lblStrikePrice.SkipBackColorOverride = False
        Me.lblStrikePrice.SkipFontOverride = False
        Me.lblStrikePrice.SkipForeColorOverride = False
        Me.lblStrikePrice.TabIndex = 116
        Me.lblStrikePrice.Text = "Strike Price"
        Me.lblStrikePrice.Visible = False
        '
        'lblTRGType
        '
        Me.lblTRGType.AutoSize = True
        Me.lblTRGType.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTRGType.Location = New System.Drawing.Point(176, 402)
        Me.lblTRGType.Name = "lblTRGType"
        Me.lblTRGType.Size = New System.Drawing.Size(57, 13)
        Me.lblTRGType.SkipBackColorOverride = False
        Me.lblTRGType.SkipFontOverride = False
        Me.lblTRGType.SkipForeColorOverride = False
        Me.lblTRGType.TabIndex = 114
        Me.lblTRGType.Text = "TRG Type"
        Me.lblTRGType.Visible = False
        '
        'lblTRGBRID
        '
        Me.lblTRGBRID.AutoSize = True
        Me.lblTRGBRID.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGBRID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGBRID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGBRID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTRGBRID.Location = New System.Drawing.Point(152, 378)
        Me.lblTRGBRID.Name = "lblTRGBRID"
        Me.lblTRGBRID.Size = New System.Drawing.Size(78, 13)
        Me.lblTRGBRID.SkipBackColorOverride = False
        Me.lblTRGBRID.SkipFontOverride = False
        Me.lblTRGBRID.SkipForeColorOverride = False
        Me.lblTRGBRID.TabIndex = 112
        Me.lblTRGBRID.Text = "TRG Broker ID"
        Me.lblTRGBRID.Visible = False
        '
        'lblUSERLEVEL
        '
        Me.lblUSERLEVEL.AutoSize = True
        Me.lblUSERLEVEL.BackColor = System.Drawing.SystemColors.Window
        Me.lblUSERLEVEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSERLEVEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSERLEVEL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUSERLEVEL.Location = New System.Drawing.Point(176, 426)
        Me.lblUSERLEVEL.Name = "lblUSERLEVEL"
        Me.lblUSERLEVEL.Size = New System.Drawing.Size(58, 13)
        Me.lblUSERLEVEL.SkipBackColorOverride = False
        Me.lblUSERLEVEL.SkipFontOverride = False
        Me.lblUSERLEVEL.SkipForeColorOverride = False
        Me.lblUSERLEVEL.TabIndex = 108
        Me.lblUSERLEVEL.Text = "User Level"
        Me.lblUSERLEVEL.Visible = False
        '
        'lblSecurityGroup
        '
        Me.lblSecurityGroup.AutoSize = True
        Me.lblSecurityGroup.BackColor = System.Drawing.SystemColors.Window
        Me.lblSecurityGroup.Enabled = False
        Me.lblSecurityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecurityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecurityGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSecurityGroup.Location = New System.Drawing.Point(304, 419)
        Me.lblSecurityGroup.Name = "lblSecurityGroup"
        Me.lblSecurityGroup.Size = New System.Drawing.Size(77, 13)
        Me.lblSecurityGroup.SkipBackColorOverride = False
        Me.lblSecurityGroup.SkipFontOverride = False
        Me.lblSecurityGroup.SkipForeColorOverride = False
        Me.lblSecurityGroup.TabIndex = 105
        Me.lblSecurityGroup.Text = "Security Group"
        Me.lblSecurityGroup.Visible = False
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(301, 356)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(68, 24)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'txtTRGExpiryDate
        '
        Me.txtTRGExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtTRGExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGExpiryDate.Location = New System.Drawing.Point(528, 419)
        Me.txtTRGExpiryDate.Name = "txtTRGExpiryDate"
        Me.txtTRGExpiryDate.Size = New System.Drawing.Size(48, 20)
        Me.txtTRGExpiryDate.TabIndex = 130
        Me.txtTRGExpiryDate.Visible = False
        '
        'pnlSymbolSeries
        '
        Me.pnlSymbolSeries.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbolSeries.Controls.Add(Me.txtTRGSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblTRGSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSeries)
        Me.pnlSymbolSeries.Controls.Add(Me.Label1)
        Me.pnlSymbolSeries.Controls.Add(Me.txtTRGSymbol)
        Me.pnlSymbolSeries.Controls.Add(Me.lblSymbol)
        Me.pnlSymbolSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSymbolSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSymbolSeries.Location = New System.Drawing.Point(-8, 95)
        Me.pnlSymbolSeries.Name = "pnlSymbolSeries"
        Me.pnlSymbolSeries.Size = New System.Drawing.Size(332, 32)
        Me.pnlSymbolSeries.SkipBackColorOverride = False
        Me.pnlSymbolSeries.SkipForeColorOverride = False
        Me.pnlSymbolSeries.TabIndex = 11
        '
        'txtTRGSeries
        '
        Me.txtTRGSeries.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtTRGSeries.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtTRGSeries.BackColor = System.Drawing.Color.White
        Me.txtTRGSeries.Choices = New String(-1) {}
        Me.txtTRGSeries.ChoiceswithBlank = New String(-1) {}
        Me.txtTRGSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtTRGSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGSeries.IS_ReadOnly = False
        Me.txtTRGSeries.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtTRGSeries.Location = New System.Drawing.Point(247, 8)
        Me.txtTRGSeries.MaxLength = 2
        Me.txtTRGSeries.Name = "txtTRGSeries"
        Me.txtTRGSeries.Size = New System.Drawing.Size(82, 21)
        Me.txtTRGSeries.TabIndex = 1
        '
        'lblTRGSeries
        '
        Me.lblTRGSeries.AutoSize = True
        Me.lblTRGSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblTRGSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTRGSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTRGSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTRGSeries.Location = New System.Drawing.Point(171, 9)
        Me.lblTRGSeries.Name = "lblTRGSeries"
        Me.lblTRGSeries.Size = New System.Drawing.Size(70, 13)
        Me.lblTRGSeries.SkipBackColorOverride = False
        Me.lblTRGSeries.SkipFontOverride = False
        Me.lblTRGSeries.SkipForeColorOverride = False
        Me.lblTRGSeries.TabIndex = 3
        Me.lblTRGSeries.Text = "Series/Group"
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSeries.Location = New System.Drawing.Point(176, 112)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 135
        Me.lblSeries.Text = "Series"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(24, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.SkipBackColorOverride = False
        Me.Label1.SkipFontOverride = False
        Me.Label1.SkipForeColorOverride = False
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Symbol"
        Me.Label1.Visible = False
        '
        'txtTRGSymbol
        '
        Me.txtTRGSymbol.BackColor = System.Drawing.Color.White
        Me.txtTRGSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTRGSymbol.Location = New System.Drawing.Point(64, 8)
        Me.txtTRGSymbol.MaxLength = 10
        Me.txtTRGSymbol.Name = "txtTRGSymbol"
        Me.txtTRGSymbol.Size = New System.Drawing.Size(104, 20)
        Me.txtTRGSymbol.TabIndex = 0
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(14, 9)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 2
        Me.lblSymbol.Text = "Symbol"
        '
        'btnFindSymbol
        '
        Me.btnFindSymbol.ChangeBackGroundImageAtRunTime = False
        Me.btnFindSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindSymbol.Location = New System.Drawing.Point(330, 99)
        Me.btnFindSymbol.Name = "btnFindSymbol"
        Me.btnFindSymbol.OverrideForeColor = False
        Me.btnFindSymbol.Size = New System.Drawing.Size(104, 24)
        Me.btnFindSymbol.TabIndex = 12
        Me.btnFindSymbol.Text = "Security Search"
        Me.btnFindSymbol.UseVisualStyleBackColor = False
        '
        'btnFindContract
        '
        Me.btnFindContract.ChangeBackGroundImageAtRunTime = False
        Me.btnFindContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindContract.Location = New System.Drawing.Point(541, 99)
        Me.btnFindContract.Name = "btnFindContract"
        Me.btnFindContract.OverrideForeColor = False
        Me.btnFindContract.Size = New System.Drawing.Size(112, 24)
        Me.btnFindContract.TabIndex = 10
        Me.btnFindContract.Text = "Contract Search"
        Me.btnFindContract.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(375, 356)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(68, 24)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(453, 5)
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(125, 20)
        Me.txtUSBackOfficeId.TabIndex = 2
        '
        'btnClearContract
        '
        Me.btnClearContract.ChangeBackGroundImageAtRunTime = False
        Me.btnClearContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearContract.Location = New System.Drawing.Point(436, 99)
        Me.btnClearContract.Name = "btnClearContract"
        Me.btnClearContract.OverrideForeColor = False
        Me.btnClearContract.Size = New System.Drawing.Size(104, 24)
        Me.btnClearContract.TabIndex = 9
        Me.btnClearContract.Text = "Clear Contract"
        Me.btnClearContract.UseVisualStyleBackColor = False
        '
        'cboTRGMarket
        '
        Me.cboTRGMarket.BackColor = System.Drawing.Color.White
        Me.cboTRGMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTRGMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGMarket.IS_ReadOnly = False
        Me.cboTRGMarket.Location = New System.Drawing.Point(406, 40)
        Me.cboTRGMarket.Name = "cboTRGMarket"
        Me.cboTRGMarket.Size = New System.Drawing.Size(125, 21)
        Me.cboTRGMarket.TabIndex = 6
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarket.Location = New System.Drawing.Point(362, 44)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 136
        Me.lblMarket.Text = "Market"
        '
        'ctlContractSelector
        '
        Me.ctlContractSelector.AutoSize = True
        Me.ctlContractSelector.BackColor = System.Drawing.SystemColors.Window
        Me.ctlContractSelector.ByPassSymChange = False
        Me.ctlContractSelector.ChangeStrikeNOptionOnExpiryDate = "True"
        Me.ctlContractSelector.ContractDetail = Nothing
        Me.ctlContractSelector.ContractSelectorResize = True
        Me.ctlContractSelector.ContractSymbol = New String(-1) {}
        Me.ctlContractSelector.CurrentToken = 0
        Me.ctlContractSelector.DisplayStrikePrice = "-1"
        Me.ctlContractSelector.ExpiryDate = ""
        Me.ctlContractSelector.ExpiryDates = Nothing
        Me.ctlContractSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlContractSelector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlContractSelector.InstrumentName = ""
        Me.ctlContractSelector.InstrumentNames = Nothing
        Me.ctlContractSelector.IsBlankExpiryAllow = True
        Me.ctlContractSelector.Location = New System.Drawing.Point(57, 68)
        Me.ctlContractSelector.MakeLablesBold = False
        Me.ctlContractSelector.MCFMNF = ""
        Me.ctlContractSelector.Name = "ctlContractSelector"
        Me.ctlContractSelector.NewToken = 0
        Me.ctlContractSelector.OptionType = ""
        Me.ctlContractSelector.RollOver = ""
        Me.ctlContractSelector.SelectFirstExpiryDate = False
        Me.ctlContractSelector.SelectFirstSymbol = -1
        Me.ctlContractSelector.SetContractSelectorOwner = False
        Me.ctlContractSelector.ShowExpiryDate = True
        Me.ctlContractSelector.ShowInstrumentName = True
        Me.ctlContractSelector.ShowMultipleStrikePrice = False
        Me.ctlContractSelector.ShowNameInSymbol = False
        Me.ctlContractSelector.ShowOptionType = True
        Me.ctlContractSelector.ShowStrikePrice = True
        Me.ctlContractSelector.ShowSymbol = True
        Me.ctlContractSelector.Size = New System.Drawing.Size(546, 24)
        Me.ctlContractSelector.SkipOverride = False
        Me.ctlContractSelector.StrikePrices = Nothing
        Me.ctlContractSelector.Symbol = ""
        Me.ctlContractSelector.TabIndex = 8
        '
        'dtpTRGValidTill
        '
        Me.dtpTRGValidTill.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTRGValidTill.Location = New System.Drawing.Point(629, 220)
        Me.dtpTRGValidTill.Name = "dtpTRGValidTill"
        Me.dtpTRGValidTill.Size = New System.Drawing.Size(128, 20)
        Me.dtpTRGValidTill.TabIndex = 138
        Me.dtpTRGValidTill.Visible = False
        '
        'txtTRGPFID
        '
        Me.txtTRGPFID.BackColor = System.Drawing.Color.White
        Me.txtTRGPFID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGPFID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGPFID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGPFID.Location = New System.Drawing.Point(629, 246)
        Me.txtTRGPFID.Name = "txtTRGPFID"
        Me.txtTRGPFID.Size = New System.Drawing.Size(128, 20)
        Me.txtTRGPFID.TabIndex = 139
        Me.txtTRGPFID.Visible = False
        '
        'lbxTRGOrderType
        '
        Me.lbxTRGOrderType.Location = New System.Drawing.Point(629, 272)
        Me.lbxTRGOrderType.Name = "lbxTRGOrderType"
        Me.lbxTRGOrderType.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbxTRGOrderType.Size = New System.Drawing.Size(128, 30)
        Me.lbxTRGOrderType.TabIndex = 140
        Me.lbxTRGOrderType.Visible = False
        '
        'cboUserLevel
        '
        Me.cboUserLevel.BackColor = System.Drawing.Color.White
        Me.cboUserLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUserLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUserLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboUserLevel.IS_ReadOnly = False
        Me.cboUserLevel.Location = New System.Drawing.Point(58, 5)
        Me.cboUserLevel.Name = "cboUserLevel"
        Me.cboUserLevel.Size = New System.Drawing.Size(125, 21)
        Me.cboUserLevel.TabIndex = 0
        '
        'lblPFName
        '
        Me.lblPFName.AutoSize = True
        Me.lblPFName.BackColor = System.Drawing.SystemColors.Window
        Me.lblPFName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPFName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPFName.Location = New System.Drawing.Point(8, 8)
        Me.lblPFName.Name = "lblPFName"
        Me.lblPFName.Size = New System.Drawing.Size(67, 13)
        Me.lblPFName.SkipBackColorOverride = False
        Me.lblPFName.SkipFontOverride = False
        Me.lblPFName.SkipForeColorOverride = False
        Me.lblPFName.TabIndex = 142
        Me.lblPFName.Text = "Profile Name"
        '
        'txtUSProfileId
        '
        Me.txtUSProfileId.BackColor = System.Drawing.Color.White
        Me.txtUSProfileId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSProfileId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSProfileId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtUSProfileId.Location = New System.Drawing.Point(72, 5)
        Me.txtUSProfileId.Name = "txtUSProfileId"
        Me.txtUSProfileId.Size = New System.Drawing.Size(125, 20)
        Me.txtUSProfileId.TabIndex = 0
        '
        'btnProfileSearch
        '
        Me.btnProfileSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnProfileSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnProfileSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnProfileSearch.Location = New System.Drawing.Point(200, 5)
        Me.btnProfileSearch.Name = "btnProfileSearch"
        Me.btnProfileSearch.OverrideForeColor = False
        Me.btnProfileSearch.Size = New System.Drawing.Size(16, 20)
        Me.btnProfileSearch.TabIndex = 144
        Me.btnProfileSearch.Text = "+"
        Me.btnProfileSearch.UseVisualStyleBackColor = False
        '
        'pnlProfile
        '
        Me.pnlProfile.BackColor = System.Drawing.SystemColors.Window
        Me.pnlProfile.Controls.Add(Me.txtUSProfileId)
        Me.pnlProfile.Controls.Add(Me.lblPFName)
        Me.pnlProfile.Controls.Add(Me.btnProfileSearch)
        Me.pnlProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlProfile.Location = New System.Drawing.Point(608, 2)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(224, 32)
        Me.pnlProfile.SkipBackColorOverride = False
        Me.pnlProfile.SkipForeColorOverride = False
        Me.pnlProfile.TabIndex = 3
        '
        'cboTRGCategory
        '
        Me.cboTRGCategory.BackColor = System.Drawing.Color.White
        Me.cboTRGCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTRGCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTRGCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTRGCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTRGCategory.IS_ReadOnly = False
        Me.cboTRGCategory.Location = New System.Drawing.Point(57, 40)
        Me.cboTRGCategory.Name = "cboTRGCategory"
        Me.cboTRGCategory.Size = New System.Drawing.Size(125, 21)
        Me.cboTRGCategory.TabIndex = 4
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lblCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCategory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCategory.Location = New System.Drawing.Point(3, 44)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(49, 13)
        Me.lblCategory.SkipBackColorOverride = False
        Me.lblCategory.SkipFontOverride = False
        Me.lblCategory.SkipForeColorOverride = False
        Me.lblCategory.TabIndex = 147
        Me.lblCategory.Text = "Category"
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Window
        Me.lblLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLevel.Location = New System.Drawing.Point(15, 8)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(33, 13)
        Me.lblLevel.SkipBackColorOverride = False
        Me.lblLevel.SkipFontOverride = False
        Me.lblLevel.SkipForeColorOverride = False
        Me.lblLevel.TabIndex = 148
        Me.lblLevel.Text = "Level"
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.BackColor = System.Drawing.SystemColors.Window
        Me.lblRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRemarks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRemarks.Location = New System.Drawing.Point(2, 140)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(52, 13)
        Me.lblRemarks.SkipBackColorOverride = False
        Me.lblRemarks.SkipFontOverride = False
        Me.lblRemarks.SkipForeColorOverride = False
        Me.lblRemarks.TabIndex = 149
        Me.lblRemarks.Text = "Remarks "
        '
        'txtTRGFIELD4
        '
        Me.txtTRGFIELD4.BackColor = System.Drawing.Color.White
        Me.txtTRGFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTRGFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTRGFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTRGFIELD4.Location = New System.Drawing.Point(57, 138)
        Me.txtTRGFIELD4.MaxLength = 100
        Me.txtTRGFIELD4.Multiline = True
        Me.txtTRGFIELD4.Name = "txtTRGFIELD4"
        Me.txtTRGFIELD4.Size = New System.Drawing.Size(446, 23)
        Me.txtTRGFIELD4.TabIndex = 11
        '
        'cboProduct
        '
        Me.cboProduct.BackColor = System.Drawing.Color.White
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboProduct.IS_ReadOnly = False
        Me.cboProduct.Location = New System.Drawing.Point(585, 40)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(125, 21)
        Me.cboProduct.TabIndex = 150
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.SystemColors.Window
        Me.lblProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProduct.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProduct.Location = New System.Drawing.Point(538, 44)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(44, 13)
        Me.lblProduct.SkipBackColorOverride = False
        Me.lblProduct.SkipFontOverride = False
        Me.lblProduct.SkipForeColorOverride = False
        Me.lblProduct.TabIndex = 151
        Me.lblProduct.Text = "Product"
        '
        'TradingRights
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.cboProduct)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.txtTRGFIELD4)
        Me.Controls.Add(Me.lblRemarks)
        Me.Controls.Add(Me.lblLevel)
        Me.Controls.Add(Me.cboTRGCategory)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.pnlProfile)
        Me.Controls.Add(Me.cboUserLevel)
        Me.Controls.Add(Me.lbxTRGOrderType)
        Me.Controls.Add(Me.txtTRGPFID)
        Me.Controls.Add(Me.dtpTRGValidTill)
        Me.Controls.Add(Me.ctlContractSelector)
        Me.Controls.Add(Me.cboTRGMarket)
        Me.Controls.Add(Me.lblMarket)
        Me.Controls.Add(Me.btnClearContract)
        Me.Controls.Add(Me.txtUSBackOfficeId)
        Me.Controls.Add(Me.txtTRGExpiryDate)
        Me.Controls.Add(Me.txtTRGFIELD41)
        Me.Controls.Add(Me.txtTRGFIELD1)
        Me.Controls.Add(Me.txtTRGFIELD3)
        Me.Controls.Add(Me.txtTRGFIELD2)
        Me.Controls.Add(Me.txtTRGOptionType)
        Me.Controls.Add(Me.txtTRGStrikePrice)
        Me.Controls.Add(Me.txtTRGInstrumentName)
        Me.Controls.Add(Me.txtTRGType)
        Me.Controls.Add(Me.txtTRGBRID)
        Me.Controls.Add(Me.txtTRGUserLevel)
        Me.Controls.Add(Me.txtTRGSecurityGroup)
        Me.Controls.Add(Me.txtUSLOGINID)
        Me.Controls.Add(Me.txtTRGUSID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFindContract)
        Me.Controls.Add(Me.btnFindSymbol)
        Me.Controls.Add(Me.pnlSymbolSeries)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblTRGFIELD2)
        Me.Controls.Add(Me.lblTRGFIELD1)
        Me.Controls.Add(Me.lblTRGFIELD3)
        Me.Controls.Add(Me.lblTRGFIELD4)
        Me.Controls.Add(Me.lblOptionType)
        Me.Controls.Add(Me.lblInstName)
        Me.Controls.Add(Me.lblExpiryDate)
        Me.Controls.Add(Me.lblStrikePrice)
        Me.Controls.Add(Me.lblTRGType)
        Me.Controls.Add(Me.lblTRGBRID)
        Me.Controls.Add(Me.lblUSERLEVEL)
        Me.Controls.Add(Me.lblSecurityGroup)
        Me.Controls.Add(Me.btnFindUser)
        Me.Controls.Add(Me.cboTRGExchange)
        Me.Controls.Add(Me.cboTRGSegment)
        Me.Controls.Add(Me.grpTRGPermissions)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.lblBackOfficeId)
        Me.Controls.Add(Me.lblLoginId)
        Me.Controls.Add(Me.chkSelectALL)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "TradingRights"
        Me.Size = New System.Drawing.Size(836, 238)
        Me.grpTRGPermissions.ResumeLayout(False)
        Me.grpTRGPermissions.PerformLayout()
        Me.pnlSymbolSeries.ResumeLayout(False)
        Me.pnlSymbolSeries.PerformLayout()
        Me.pnlProfile.ResumeLayout(False)
        Me.pnlProfile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
