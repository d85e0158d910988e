Imports GUI

Partial Public Class frmUserDeposit
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.txtUDUSID = New GUI.cmpTextbox(Me.components)
        Me.lblUDUSID = New GUI.cmpLabel(Me.components)
        Me.ctlUSBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.lblUserLevelDeposits = New GUI.cmpLabel(Me.components)
        Me.lblOtherLevelDeposits = New GUI.cmpLabel(Me.components)
        Me.cboCommodityDepositLevel = New GUI.cmpCombobox(Me.components)
        Me.lblDepositLevelCommodities = New GUI.cmpLabel(Me.components)
        Me.lbxOrderType = New System.Windows.Forms.ListBox()
        Me.lblDepositLevelSecurities = New GUI.cmpLabel(Me.components)
        Me.cboDepositLevel = New GUI.cmpCombobox(Me.components)
        Me.lblDepType = New GUI.cmpLabel(Me.components)
        Me.lblActAmount = New GUI.cmpLabel(Me.components)
        Me.lblAdhocAmount = New GUI.cmpLabel(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel8 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel9 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel10 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel11 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel15 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel14 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel17 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel20 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel21 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel12 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel13 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel16 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel18 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel19 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel22 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel23 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel24 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel25 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel26 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel27 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel28 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel29 = New GUI.cmpLabel(Me.components)
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(373, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(72, 19)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = "&Cancel"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(295, 28)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(72, 19)
        Me.btnSave.TabIndex = 52
        Me.btnSave.Text = "&Save"
        '
        'txtUDUSID
        '
        Me.txtUDUSID.BackColor = System.Drawing.Color.White
        Me.txtUDUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUDUSID.Location = New System.Drawing.Point(16, 423)
        Me.txtUDUSID.Name = "txtUDUSID"
        Me.txtUDUSID.Size = New System.Drawing.Size(40, 20)
        Me.txtUDUSID.TabIndex = 62
        Me.txtUDUSID.Visible = False
        '
        'lblUDUSID
        '
        Me.lblUDUSID.AutoSize = True
        Me.lblUDUSID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUDUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUDUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUDUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUDUSID.Location = New System.Drawing.Point(8, 28)
        Me.lblUDUSID.Name = "lblUDUSID"
        Me.lblUDUSID.Size = New System.Drawing.Size(52, 13)
        Me.lblUDUSID.SkipBackColorOverride = False
        Me.lblUDUSID.SkipFontOverride = False
        Me.lblUDUSID.SkipForeColorOverride = False
        Me.lblUDUSID.TabIndex = 17
        Me.lblUDUSID.Text = "Login/ ID"
        Me.lblUDUSID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlUSBackOfficeId
        '
        Me.ctlUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlUSBackOfficeId.CheckInstrumentFlag = False
        Me.ctlUSBackOfficeId.CurrentDMA_Broker = Nothing
        Me.ctlUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlUSBackOfficeId.Location = New System.Drawing.Point(80, 28)
        Me.ctlUSBackOfficeId.LoginDetails = Nothing
        Me.ctlUSBackOfficeId.Name = "ctlUSBackOfficeId"
        Me.ctlUSBackOfficeId.SearchInstitutionalClientsOnly = False
        Me.ctlUSBackOfficeId.ShowAccountPrefix = False
        Me.ctlUSBackOfficeId.Size = New System.Drawing.Size(156, 19)
        Me.ctlUSBackOfficeId.SkipOverride = False
        Me.ctlUSBackOfficeId.TabIndex = 68
        Me.ctlUSBackOfficeId.UserId = 0
        '
        'lblUserLevelDeposits
        '
        Me.lblUserLevelDeposits.AutoSize = True
        Me.lblUserLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserLevelDeposits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserLevelDeposits.Location = New System.Drawing.Point(8, 58)
        Me.lblUserLevelDeposits.Name = "lblUserLevelDeposits"
        Me.lblUserLevelDeposits.Size = New System.Drawing.Size(102, 13)
        Me.lblUserLevelDeposits.SkipBackColorOverride = False
        Me.lblUserLevelDeposits.SkipFontOverride = False
        Me.lblUserLevelDeposits.SkipForeColorOverride = False
        Me.lblUserLevelDeposits.TabIndex = 3
        Me.lblUserLevelDeposits.Text = "User Level Deposits"
        '
        'lblOtherLevelDeposits
        '
        Me.lblOtherLevelDeposits.AutoSize = True
        Me.lblOtherLevelDeposits.BackColor = System.Drawing.SystemColors.Control
        Me.lblOtherLevelDeposits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOtherLevelDeposits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOtherLevelDeposits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOtherLevelDeposits.Location = New System.Drawing.Point(8, 130)
        Me.lblOtherLevelDeposits.Name = "lblOtherLevelDeposits"
        Me.lblOtherLevelDeposits.Size = New System.Drawing.Size(106, 13)
        Me.lblOtherLevelDeposits.SkipBackColorOverride = False
        Me.lblOtherLevelDeposits.SkipFontOverride = False
        Me.lblOtherLevelDeposits.SkipForeColorOverride = False
        Me.lblOtherLevelDeposits.TabIndex = 3
        Me.lblOtherLevelDeposits.Text = "Other Level Deposits"
        '
        'cboCommodityDepositLevel
        '
        Me.cboCommodityDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboCommodityDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommodityDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCommodityDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCommodityDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCommodityDepositLevel.IS_ReadOnly = False
        Me.cboCommodityDepositLevel.Location = New System.Drawing.Point(200, 181)
        Me.cboCommodityDepositLevel.Name = "cboCommodityDepositLevel"
        Me.cboCommodityDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboCommodityDepositLevel.TabIndex = 6
        '
        'lblDepositLevelCommodities
        '
        Me.lblDepositLevelCommodities.AutoSize = True
        Me.lblDepositLevelCommodities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelCommodities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelCommodities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelCommodities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelCommodities.Location = New System.Drawing.Point(8, 184)
        Me.lblDepositLevelCommodities.Name = "lblDepositLevelCommodities"
        Me.lblDepositLevelCommodities.Size = New System.Drawing.Size(98, 13)
        Me.lblDepositLevelCommodities.SkipBackColorOverride = False
        Me.lblDepositLevelCommodities.SkipFontOverride = False
        Me.lblDepositLevelCommodities.SkipForeColorOverride = False
        Me.lblDepositLevelCommodities.TabIndex = 11
        Me.lblDepositLevelCommodities.Text = "Commodities  Level"
        '
        'lbxOrderType
        '
        Me.lbxOrderType.Location = New System.Drawing.Point(32, 431)
        Me.lbxOrderType.Name = "lbxOrderType"
        Me.lbxOrderType.Size = New System.Drawing.Size(32, 4)
        Me.lbxOrderType.TabIndex = 63
        Me.lbxOrderType.Visible = False
        '
        'lblDepositLevelSecurities
        '
        Me.lblDepositLevelSecurities.AutoSize = True
        Me.lblDepositLevelSecurities.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepositLevelSecurities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepositLevelSecurities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepositLevelSecurities.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepositLevelSecurities.Location = New System.Drawing.Point(8, 157)
        Me.lblDepositLevelSecurities.Name = "lblDepositLevelSecurities"
        Me.lblDepositLevelSecurities.Size = New System.Drawing.Size(125, 13)
        Me.lblDepositLevelSecurities.SkipBackColorOverride = False
        Me.lblDepositLevelSecurities.SkipFontOverride = False
        Me.lblDepositLevelSecurities.SkipForeColorOverride = False
        Me.lblDepositLevelSecurities.TabIndex = 11
        Me.lblDepositLevelSecurities.Text = "Cash && Derivatives Level"
        '
        'cboDepositLevel
        '
        Me.cboDepositLevel.BackColor = System.Drawing.Color.White
        Me.cboDepositLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepositLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDepositLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDepositLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDepositLevel.IS_ReadOnly = False
        Me.cboDepositLevel.ItemHeight = 13
        Me.cboDepositLevel.Location = New System.Drawing.Point(200, 149)
        Me.cboDepositLevel.Name = "cboDepositLevel"
        Me.cboDepositLevel.Size = New System.Drawing.Size(136, 21)
        Me.cboDepositLevel.TabIndex = 5
        '
        'lblDepType
        '
        Me.lblDepType.AutoSize = True
        Me.lblDepType.BackColor = System.Drawing.SystemColors.Control
        Me.lblDepType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDepType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDepType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDepType.Location = New System.Drawing.Point(8, 210)
        Me.lblDepType.Name = "lblDepType"
        Me.lblDepType.Size = New System.Drawing.Size(61, 13)
        Me.lblDepType.SkipBackColorOverride = False
        Me.lblDepType.SkipFontOverride = False
        Me.lblDepType.SkipForeColorOverride = False
        Me.lblDepType.TabIndex = 64
        Me.lblDepType.Text = "Deposit For"
        '
        'lblActAmount
        '
        Me.lblActAmount.AutoSize = True
        Me.lblActAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblActAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblActAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblActAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActAmount.Location = New System.Drawing.Point(197, 210)
        Me.lblActAmount.Name = "lblActAmount"
        Me.lblActAmount.Size = New System.Drawing.Size(70, 13)
        Me.lblActAmount.SkipBackColorOverride = False
        Me.lblActAmount.SkipFontOverride = False
        Me.lblActAmount.SkipForeColorOverride = False
        Me.lblActAmount.TabIndex = 65
        Me.lblActAmount.Text = "Cash Deposit"
        '
        'lblAdhocAmount
        '
        Me.lblAdhocAmount.AutoSize = True
        Me.lblAdhocAmount.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdhocAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAdhocAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAdhocAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdhocAmount.Location = New System.Drawing.Point(357, 210)
        Me.lblAdhocAmount.Name = "lblAdhocAmount"
        Me.lblAdhocAmount.Size = New System.Drawing.Size(59, 13)
        Me.lblAdhocAmount.SkipBackColorOverride = False
        Me.lblAdhocAmount.SkipFontOverride = False
        Me.lblAdhocAmount.SkipForeColorOverride = False
        Me.lblAdhocAmount.TabIndex = 69
        Me.lblAdhocAmount.Text = "Adhoc Amt"
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(8, 79)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(61, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 70
        Me.CmpLabel1.Text = "Deposit For"
        '
        'CmpLabel2
        '
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(197, 79)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(70, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 71
        Me.CmpLabel2.Text = "Cash Deposit"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(732, 79)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(48, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 72
        Me.CmpLabel3.Text = "Multiplier"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(793, 64)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(43, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 73
        Me.CmpLabel4.Text = "Eff Dep"
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(357, 79)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(59, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 74
        Me.CmpLabel5.Text = "Adhoc Amt"
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(1203, 79)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(53, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 69
        Me.CmpLabel7.Text = "Add Entry"
        '
        'CmpLabel8
        '
        Me.CmpLabel8.AutoSize = True
        Me.CmpLabel8.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel8.Location = New System.Drawing.Point(276, 79)
        Me.CmpLabel8.Name = "CmpLabel8"
        Me.CmpLabel8.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel8.SkipBackColorOverride = False
        Me.CmpLabel8.SkipFontOverride = False
        Me.CmpLabel8.SkipForeColorOverride = False
        Me.CmpLabel8.TabIndex = 70
        Me.CmpLabel8.Text = "Add Adhoc"
        '
        'CmpLabel9
        '
        Me.CmpLabel9.AutoSize = True
        Me.CmpLabel9.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel9.Location = New System.Drawing.Point(276, 210)
        Me.CmpLabel9.Name = "CmpLabel9"
        Me.CmpLabel9.Size = New System.Drawing.Size(60, 13)
        Me.CmpLabel9.SkipBackColorOverride = False
        Me.CmpLabel9.SkipFontOverride = False
        Me.CmpLabel9.SkipForeColorOverride = False
        Me.CmpLabel9.TabIndex = 69
        Me.CmpLabel9.Text = "Add Adhoc"
        '
        'CmpLabel10
        '
        Me.CmpLabel10.AutoSize = True
        Me.CmpLabel10.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel10.Location = New System.Drawing.Point(495, 78)
        Me.CmpLabel10.Name = "CmpLabel10"
        Me.CmpLabel10.Size = New System.Drawing.Size(91, 13)
        Me.CmpLabel10.SkipBackColorOverride = False
        Me.CmpLabel10.SkipFontOverride = False
        Me.CmpLabel10.SkipForeColorOverride = False
        Me.CmpLabel10.TabIndex = 75
        Me.CmpLabel10.Text = "Manual Collateral "
        '
        'CmpLabel11
        '
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel11.Location = New System.Drawing.Point(645, 77)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(77, 13)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = False
        Me.CmpLabel11.SkipForeColorOverride = False
        Me.CmpLabel11.TabIndex = 76
        Me.CmpLabel11.Text = "Other Deposits"
        '
        'CmpLabel15
        '
        Me.CmpLabel15.AutoSize = True
        Me.CmpLabel15.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel15.Location = New System.Drawing.Point(890, 38)
        Me.CmpLabel15.Name = "CmpLabel15"
        Me.CmpLabel15.Size = New System.Drawing.Size(19, 13)
        Me.CmpLabel15.SkipBackColorOverride = False
        Me.CmpLabel15.SkipFontOverride = False
        Me.CmpLabel15.SkipForeColorOverride = False
        Me.CmpLabel15.TabIndex = 70
        Me.CmpLabel15.Text = "ab"
        '
        'CmpLabel14
        '
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel14.Location = New System.Drawing.Point(1108, 80)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(56, 13)
        Me.CmpLabel14.SkipBackColorOverride = False
        Me.CmpLabel14.SkipFontOverride = False
        Me.CmpLabel14.SkipForeColorOverride = False
        Me.CmpLabel14.TabIndex = 80
        Me.CmpLabel14.Text = "MTM Limit"
        '
        'CmpLabel17
        '
        Me.CmpLabel17.AutoSize = True
        Me.CmpLabel17.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel17.Location = New System.Drawing.Point(1022, 80)
        Me.CmpLabel17.Name = "CmpLabel17"
        Me.CmpLabel17.Size = New System.Drawing.Size(76, 13)
        Me.CmpLabel17.SkipBackColorOverride = False
        Me.CmpLabel17.SkipFontOverride = False
        Me.CmpLabel17.SkipForeColorOverride = False
        Me.CmpLabel17.TabIndex = 79
        Me.CmpLabel17.Text = "MTM Multiplier"
        '
        'CmpLabel20
        '
        Me.CmpLabel20.AutoSize = True
        Me.CmpLabel20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel20.Location = New System.Drawing.Point(432, 65)
        Me.CmpLabel20.Name = "CmpLabel20"
        Me.CmpLabel20.Size = New System.Drawing.Size(0, 13)
        Me.CmpLabel20.SkipBackColorOverride = False
        Me.CmpLabel20.SkipFontOverride = False
        Me.CmpLabel20.SkipForeColorOverride = False
        Me.CmpLabel20.TabIndex = 83
        '
        'CmpLabel21
        '
        Me.CmpLabel21.AutoSize = True
        Me.CmpLabel21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel21.Location = New System.Drawing.Point(591, 54)
        Me.CmpLabel21.Name = "CmpLabel21"
        Me.CmpLabel21.Size = New System.Drawing.Size(0, 13)
        Me.CmpLabel21.SkipBackColorOverride = False
        Me.CmpLabel21.SkipFontOverride = False
        Me.CmpLabel21.SkipForeColorOverride = False
        Me.CmpLabel21.TabIndex = 84
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel6.Location = New System.Drawing.Point(587, 181)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(0, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 94
        '
        'CmpLabel12
        '
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel12.Location = New System.Drawing.Point(432, 181)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(0, 13)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = False
        Me.CmpLabel12.SkipForeColorOverride = False
        Me.CmpLabel12.TabIndex = 93
        '
        'CmpLabel13
        '
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel13.Location = New System.Drawing.Point(1120, 209)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(56, 13)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = False
        Me.CmpLabel13.SkipForeColorOverride = False
        Me.CmpLabel13.TabIndex = 92
        Me.CmpLabel13.Text = "MTM Limit"
        '
        'CmpLabel16
        '
        Me.CmpLabel16.AutoSize = True
        Me.CmpLabel16.BackColor = System.Drawing.SystemColors.Control
        Me.CmpLabel16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel16.Location = New System.Drawing.Point(1022, 210)
        Me.CmpLabel16.Name = "CmpLabel16"
        Me.CmpLabel16.Size = New System.Drawing.Size(76, 13)
        Me.CmpLabel16.SkipBackColorOverride = False
        Me.CmpLabel16.SkipFontOverride = False
        Me.CmpLabel16.SkipForeColorOverride = False
        Me.CmpLabel16.TabIndex = 91
        Me.CmpLabel16.Text = "MTM Multiplier"
        '
        'CmpLabel18
        '
        Me.CmpLabel18.AutoSize = True
        Me.CmpLabel18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel18.Location = New System.Drawing.Point(890, 167)
        Me.CmpLabel18.Name = "CmpLabel18"
        Me.CmpLabel18.Size = New System.Drawing.Size(37, 13)
        Me.CmpLabel18.SkipBackColorOverride = False
        Me.CmpLabel18.SkipFontOverride = False
        Me.CmpLabel18.SkipForeColorOverride = False
        Me.CmpLabel18.TabIndex = 86
        Me.CmpLabel18.Text = "adhoc"
        '
        'CmpLabel19
        '
        Me.CmpLabel19.AutoSize = True
        Me.CmpLabel19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel19.Location = New System.Drawing.Point(645, 206)
        Me.CmpLabel19.Name = "CmpLabel19"
        Me.CmpLabel19.Size = New System.Drawing.Size(77, 13)
        Me.CmpLabel19.SkipBackColorOverride = False
        Me.CmpLabel19.SkipFontOverride = False
        Me.CmpLabel19.SkipForeColorOverride = False
        Me.CmpLabel19.TabIndex = 90
        Me.CmpLabel19.Text = "Other Deposits"
        '
        'CmpLabel22
        '
        Me.CmpLabel22.AutoSize = True
        Me.CmpLabel22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel22.Location = New System.Drawing.Point(495, 207)
        Me.CmpLabel22.Name = "CmpLabel22"
        Me.CmpLabel22.Size = New System.Drawing.Size(91, 13)
        Me.CmpLabel22.SkipBackColorOverride = False
        Me.CmpLabel22.SkipFontOverride = False
        Me.CmpLabel22.SkipForeColorOverride = False
        Me.CmpLabel22.TabIndex = 89
        Me.CmpLabel22.Text = "Manual Collateral "
        '
        'CmpLabel23
        '
        Me.CmpLabel23.AutoSize = True
        Me.CmpLabel23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel23.Location = New System.Drawing.Point(1203, 208)
        Me.CmpLabel23.Name = "CmpLabel23"
        Me.CmpLabel23.Size = New System.Drawing.Size(53, 13)
        Me.CmpLabel23.SkipBackColorOverride = False
        Me.CmpLabel23.SkipFontOverride = False
        Me.CmpLabel23.SkipForeColorOverride = False
        Me.CmpLabel23.TabIndex = 85
        Me.CmpLabel23.Text = "Add Entry"
        '
        'CmpLabel24
        '
        Me.CmpLabel24.AutoSize = True
        Me.CmpLabel24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel24.Location = New System.Drawing.Point(793, 193)
        Me.CmpLabel24.Name = "CmpLabel24"
        Me.CmpLabel24.Size = New System.Drawing.Size(41, 13)
        Me.CmpLabel24.SkipBackColorOverride = False
        Me.CmpLabel24.SkipFontOverride = False
        Me.CmpLabel24.SkipForeColorOverride = False
        Me.CmpLabel24.TabIndex = 88
        Me.CmpLabel24.Text = "Eff dep"
        '
        'CmpLabel25
        '
        Me.CmpLabel25.AutoSize = True
        Me.CmpLabel25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel25.Location = New System.Drawing.Point(732, 208)
        Me.CmpLabel25.Name = "CmpLabel25"
        Me.CmpLabel25.Size = New System.Drawing.Size(48, 13)
        Me.CmpLabel25.SkipBackColorOverride = False
        Me.CmpLabel25.SkipFontOverride = False
        Me.CmpLabel25.SkipForeColorOverride = False
        Me.CmpLabel25.TabIndex = 87
        Me.CmpLabel25.Text = "Multiplier"
        '
        'CmpLabel26
        '
        Me.CmpLabel26.AutoSize = True
        Me.CmpLabel26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel26.Location = New System.Drawing.Point(939, 38)
        Me.CmpLabel26.Name = "CmpLabel26"
        Me.CmpLabel26.Size = New System.Drawing.Size(19, 13)
        Me.CmpLabel26.SkipBackColorOverride = False
        Me.CmpLabel26.SkipFontOverride = False
        Me.CmpLabel26.SkipForeColorOverride = False
        Me.CmpLabel26.TabIndex = 95
        Me.CmpLabel26.Text = "aa"
        '
        'CmpLabel27
        '
        Me.CmpLabel27.AutoSize = True
        Me.CmpLabel27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel27.Location = New System.Drawing.Point(981, 38)
        Me.CmpLabel27.Name = "CmpLabel27"
        Me.CmpLabel27.Size = New System.Drawing.Size(19, 13)
        Me.CmpLabel27.SkipBackColorOverride = False
        Me.CmpLabel27.SkipFontOverride = False
        Me.CmpLabel27.SkipForeColorOverride = False
        Me.CmpLabel27.TabIndex = 96
        Me.CmpLabel27.Text = "aa"
        '
        'CmpLabel28
        '
        Me.CmpLabel28.AutoSize = True
        Me.CmpLabel28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel28.Location = New System.Drawing.Point(939, 162)
        Me.CmpLabel28.Name = "CmpLabel28"
        Me.CmpLabel28.Size = New System.Drawing.Size(36, 13)
        Me.CmpLabel28.SkipBackColorOverride = False
        Me.CmpLabel28.SkipFontOverride = False
        Me.CmpLabel28.SkipForeColorOverride = False
        Me.CmpLabel28.TabIndex = 97
        Me.CmpLabel28.Text = "ad mn"
        '
        'CmpLabel29
        '
        Me.CmpLabel29.AutoSize = True
        Me.CmpLabel29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel29.Location = New System.Drawing.Point(981, 162)
        Me.CmpLabel29.Name = "CmpLabel29"
        Me.CmpLabel29.Size = New System.Drawing.Size(37, 13)
        Me.CmpLabel29.SkipBackColorOverride = False
        Me.CmpLabel29.SkipFontOverride = False
        Me.CmpLabel29.SkipForeColorOverride = False
        Me.CmpLabel29.TabIndex = 98
        Me.CmpLabel29.Text = "ad oth"
        '
        'frmUserDeposit
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1289, 473)
        Me.Controls.Add(Me.CmpLabel29)
        Me.Controls.Add(Me.CmpLabel28)
        Me.Controls.Add(Me.CmpLabel27)
        Me.Controls.Add(Me.CmpLabel26)
        Me.Controls.Add(Me.CmpLabel6)
        Me.Controls.Add(Me.CmpLabel12)
        Me.Controls.Add(Me.CmpLabel13)
        Me.Controls.Add(Me.CmpLabel16)
        Me.Controls.Add(Me.CmpLabel18)
        Me.Controls.Add(Me.CmpLabel19)
        Me.Controls.Add(Me.CmpLabel22)
        Me.Controls.Add(Me.CmpLabel23)
        Me.Controls.Add(Me.CmpLabel24)
        Me.Controls.Add(Me.CmpLabel25)
        Me.Controls.Add(Me.CmpLabel21)
        Me.Controls.Add(Me.CmpLabel20)
        Me.Controls.Add(Me.CmpLabel14)
        Me.Controls.Add(Me.CmpLabel17)
        Me.Controls.Add(Me.CmpLabel15)
        Me.Controls.Add(Me.CmpLabel11)
        Me.Controls.Add(Me.CmpLabel10)
        Me.Controls.Add(Me.CmpLabel9)
        Me.Controls.Add(Me.CmpLabel8)
        Me.Controls.Add(Me.CmpLabel7)
        Me.Controls.Add(Me.CmpLabel5)
        Me.Controls.Add(Me.CmpLabel4)
        Me.Controls.Add(Me.CmpLabel3)
        Me.Controls.Add(Me.CmpLabel2)
        Me.Controls.Add(Me.CmpLabel1)
        Me.Controls.Add(Me.lblAdhocAmount)
        Me.Controls.Add(Me.lblActAmount)
        Me.Controls.Add(Me.lblDepType)
        Me.Controls.Add(Me.lbxOrderType)
        Me.Controls.Add(Me.lblUserLevelDeposits)
        Me.Controls.Add(Me.ctlUSBackOfficeId)
        Me.Controls.Add(Me.txtUDUSID)
        Me.Controls.Add(Me.lblUDUSID)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblOtherLevelDeposits)
        Me.Controls.Add(Me.cboDepositLevel)
        Me.Controls.Add(Me.cboCommodityDepositLevel)
        Me.Controls.Add(Me.lblDepositLevelSecurities)
        Me.Controls.Add(Me.lblDepositLevelCommodities)
        Me.IS_OpenInTab = False
        Me.MaximizeBox = False
        Me.MyText = "User Deposit"
        Me.Name = "frmUserDeposit"
        Me.Text = "User Deposit"
        Me.Controls.SetChildIndex(Me.lblDepositLevelCommodities, 0)
        Me.Controls.SetChildIndex(Me.lblDepositLevelSecurities, 0)
        Me.Controls.SetChildIndex(Me.cboCommodityDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.cboDepositLevel, 0)
        Me.Controls.SetChildIndex(Me.lblOtherLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.lblUDUSID, 0)
        Me.Controls.SetChildIndex(Me.txtUDUSID, 0)
        Me.Controls.SetChildIndex(Me.ctlUSBackOfficeId, 0)
        Me.Controls.SetChildIndex(Me.lblUserLevelDeposits, 0)
        Me.Controls.SetChildIndex(Me.lbxOrderType, 0)
        Me.Controls.SetChildIndex(Me.lblDepType, 0)
        Me.Controls.SetChildIndex(Me.lblActAmount, 0)
        Me.Controls.SetChildIndex(Me.lblAdhocAmount, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel1, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel2, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel3, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel4, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel5, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel7, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel8, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel9, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel10, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel11, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel15, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel17, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel14, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel20, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel21, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel25, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel24, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel23, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel22, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel19, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel18, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel16, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel13, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel12, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel6, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel26, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel27, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel28, 0)
        Me.Controls.SetChildIndex(Me.CmpLabel29, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
