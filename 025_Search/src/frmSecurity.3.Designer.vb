Imports GUI

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlFindSecurity = New GUI.cmpPanel(Me.components)
        Me.lvwSecurity = New System.Windows.Forms.ListView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedSecurity = New GUI.cmpButton(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtCompanyName = New GUI.cmpTextbox(Me.components)
        Me.lblCompanyName = New GUI.cmpLabel(Me.components)
        Me.tabSecurity = New GUI.cmpTabControl(Me.components)
        Me.tapSecurity = New GUI.cmpTabPage(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtSCROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.txtSCID = New GUI.cmpTextbox(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnAddSecurity = New GUI.cmpButton(Me.components)
        Me.btnEditSecurity = New GUI.cmpButton(Me.components)
        Me.btnFindSymbol = New GUI.cmpButton(Me.components)
        Me.dtpSCField2 = New System.Windows.Forms.DateTimePicker()
        Me.txtSCField1 = New GUI.cmpTextbox(Me.components)
        Me.txtSCField4 = New GUI.cmpTextbox(Me.components)
        Me.txtSCField3 = New GUI.cmpTextbox(Me.components)
        Me.txtSCSeries = New GUI.cmpTextbox(Me.components)
        Me.txtSCBuyBack = New GUI.cmpTextbox(Me.components)
        Me.txtSCCompanyName = New GUI.cmpTextbox(Me.components)
        Me.txtSCCorporateAction = New GUI.cmpTextbox(Me.components)
        Me.txtSCSymbol = New GUI.cmpTextbox(Me.components)
        Me.lblSCField4 = New GUI.cmpLabel(Me.components)
        Me.lblSCField3 = New GUI.cmpLabel(Me.components)
        Me.lblSCField2 = New GUI.cmpLabel(Me.components)
        Me.lblSCField1 = New GUI.cmpLabel(Me.components)
        Me.btnCancelSecurity = New GUI.cmpButton(Me.components)
        Me.btnSaveSecurity = New GUI.cmpButton(Me.components)
        Me.lblEndDate = New GUI.cmpLabel(Me.components)
        Me.lblStartDate = New GUI.cmpLabel(Me.components)
        Me.grpSCPermissions = New GUI.cmpGroupBox(Me.components)
        Me.chkModificationAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSquareOffAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkSellAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkBuyAllowed = New GUI.cmpCheckbox(Me.components)
        Me.chkCancellationAllowed = New GUI.cmpCheckbox(Me.components)
        Me.lblBuyBack = New GUI.cmpLabel(Me.components)
        Me.lblCorporateAction = New GUI.cmpLabel(Me.components)
        Me.lblSecCompanyName = New GUI.cmpLabel(Me.components)
        Me.lblSCSeries = New GUI.cmpLabel(Me.components)
        Me.lblSCSymbol = New GUI.cmpLabel(Me.components)
        Me.dtpSCCAEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpSCCAStartDate = New System.Windows.Forms.DateTimePicker()
        Me.tapNSESecurity = New GUI.cmpTabPage(Me.components)
        Me.txtNSCReAdmissionDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCInstrumentType = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFaceValue = New GUI.cmpTextbox(Me.components)
        Me.lblNSCFaceValue = New GUI.cmpLabel(Me.components)
        Me.txtNSCExpulsionDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCRecordDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCNoDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCBookClosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCBookClosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCNoDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCListingDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssueMaturityDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssueStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.chkNSCFaceValue = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCEGM = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCAGM = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCInterest = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCBonus = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCRights = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCDividend = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCParticipateInIndex = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCAuctionEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCSpotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCOddlotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCNormalEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCDeleteFlag = New GUI.cmpCheckbox(Me.components)
        Me.txtNSCFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSCID = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtNSCRemarks = New GUI.cmpTextbox(Me.components)
        Me.txtNSCStage = New GUI.cmpTextbox(Me.components)
        Me.lblNSCStage = New GUI.cmpLabel(Me.components)
        Me.txtNSCEligibilityIndicators = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssueRate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCInterestPayment = New GUI.cmpTextbox(Me.components)
        Me.txtNSCBoardLotQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtNSCName = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssuedCapital = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFreezePercent = New GUI.cmpTextbox(Me.components)
        Me.txtNSCAuctionStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtNSCCreditRating = New GUI.cmpTextbox(Me.components)
        Me.txtNSCNormalStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtNSCOddlotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSpotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCPurpose = New GUI.cmpTextbox(Me.components)
        Me.txtNSCWarningPercent = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSeries = New GUI.cmpTextbox(Me.components)
        Me.txtNSCPermittedToTrade = New GUI.cmpTextbox(Me.components)
        Me.txtNSCToken = New GUI.cmpTextbox(Me.components)
        Me.chkNSCMinimumFill = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCAON = New GUI.cmpCheckbox(Me.components)
        Me.cboNSCInstrumentType = New GUI.cmpButton(Me.components)
        Me.lblNSCPurpose = New GUI.cmpLabel(Me.components)
        Me.lblNSCToken = New GUI.cmpLabel(Me.components)
        Me.lblNSCSymbol = New GUI.cmpLabel(Me.components)
        Me.lblNSCSeries = New GUI.cmpLabel(Me.components)
        Me.lblNSCInstrumentType = New GUI.cmpLabel(Me.components)
        Me.lblNSCPermittedToTrade = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssuedCapital = New GUI.cmpLabel(Me.components)
        Me.lblNSCWarningPercent = New GUI.cmpLabel(Me.components)
        Me.lblNSCFreezePercent = New GUI.cmpLabel(Me.components)
        Me.lblNSCCreditRating = New GUI.cmpLabel(Me.components)
        Me.lblNSCNormalStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCOddlotStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCSpotStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCAuctionStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssueRate = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssueStartDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCInterestPayment = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssueMaturityDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCBoardLotQuantity = New GUI.cmpLabel(Me.components)
        Me.lblNSCTickSize = New GUI.cmpLabel(Me.components)
        Me.lblNSCName = New GUI.cmpLabel(Me.components)
        Me.lblNSCListingDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCExpulsionDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCReAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCRecordDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCNoDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCNoDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCEligibilityIndicators = New GUI.cmpLabel(Me.components)
        Me.lblNSCBookClosureStartDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCBookClosureEndDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCRemarks = New GUI.cmpLabel(Me.components)
        Me.lblNSCSCID = New GUI.cmpLabel(Me.components)
        Me.lblNSCFIELD1 = New GUI.cmpLabel(Me.components)
        Me.lblNSCFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblNSCFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblNSCFIELD4 = New GUI.cmpLabel(Me.components)
        Me.tapZALVITROSecurity = New GUI.cmpTabPage(Me.components)
        Me.txtBSCFaceValue = New GUI.cmpTextbox(Me.components)
        Me.txtBSCNonDisclosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtBSCSpotStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtBSCBookClosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtBSCRecordDate = New GUI.cmpTextbox(Me.components)
        Me.txtBSCBookClosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtBSCSpotEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtBSCNonDisclosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtBSCRating = New GUI.cmpTextbox(Me.components)
        Me.txtBSCDividendFinancialYear = New GUI.cmpTextbox(Me.components)
        Me.txtBSCExDateD = New GUI.cmpTextbox(Me.components)
        Me.txtBSCExDateR = New GUI.cmpTextbox(Me.components)
        Me.txtBSCDividend = New GUI.cmpTextbox(Me.components)
        Me.txtBSCBuySpecificationMargin = New GUI.cmpTextbox(Me.components)
        Me.txtBSCScriptName = New GUI.cmpTextbox(Me.components)
        Me.txtBSCAdditionalVolatilitySellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtBSCBoardLot = New GUI.cmpTextbox(Me.components)
        Me.txtBSCFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.lblBSCSpotEndDate = New GUI.cmpLabel(Me.components)
        Me.lblBSCSpotStartDate = New GUI.cmpLabel(Me.components)
        Me.lblBSCNonDisclosureEndDate = New GUI.cmpLabel(Me.components)
        Me.txtBSCFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtBSCFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtBSCFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.lblBSCFIELD4 = New GUI.cmpLabel(Me.components)
        Me.lblBSCFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblBSCFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblBSCFaceValue = New GUI.cmpLabel(Me.components)
        Me.lblBSCRating = New GUI.cmpLabel(Me.components)
        Me.lblBSCRecordDate = New GUI.cmpLabel(Me.components)
        Me.lblBSCBookClosureEndDate = New GUI.cmpLabel(Me.components)
        Me.lblBSCBookClosureStartDate = New GUI.cmpLabel(Me.components)
        Me.lblBSCDividendFinancialYear = New GUI.cmpLabel(Me.components)
        Me.lblBSCISIN = New GUI.cmpLabel(Me.components)
        Me.lblBSCExDateD = New GUI.cmpLabel(Me.components)
        Me.lblBSCExDateB = New GUI.cmpLabel(Me.components)
        Me.lblBSCExDateR = New GUI.cmpLabel(Me.components)
        Me.btnZALVITROMapping = New GUI.cmpLabel(Me.components)
        Me.lblBSCBitWiseInfo = New GUI.cmpLabel(Me.components)
        Me.lblBSCBuySpecificationMargin = New GUI.cmpLabel(Me.components)
        Me.lblBSCGroupName = New GUI.cmpLabel(Me.components)
        Me.lblBSCScriptName = New GUI.cmpLabel(Me.components)
        Me.lblBSCSciptId = New GUI.cmpLabel(Me.components)
        Me.lblBSCAdditionalVolatilitySellMargin = New GUI.cmpLabel(Me.components)
        Me.lblBSCBoardLot = New GUI.cmpLabel(Me.components)
        Me.lblBSCScripCode = New GUI.cmpLabel(Me.components)
        Me.lblBSCFIELD1 = New GUI.cmpLabel(Me.components)
        Me.txtBSCISIN = New GUI.cmpTextbox(Me.components)
        Me.txtBSCExDateB = New GUI.cmpTextbox(Me.components)
        Me.txtBSCBitWiseInfo = New GUI.cmpTextbox(Me.components)
        Me.txtBSCSellSpecificationMargin = New GUI.cmpTextbox(Me.components)
        Me.txtBSCGroupName = New GUI.cmpTextbox(Me.components)
        Me.txtBSCScriptId = New GUI.cmpTextbox(Me.components)
        Me.txtBSCAdditionalVolatilityBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtBSCScripCode = New GUI.cmpTextbox(Me.components)
        Me.chkBSCSuspendedStatus = New GUI.cmpCheckbox(Me.components)
        Me.chkBSCNonDisclosureFlag = New GUI.cmpCheckbox(Me.components)
        Me.chkBSCAdditionalVolatilityFlag = New GUI.cmpCheckbox(Me.components)
        Me.chkBSCBroadCast = New GUI.cmpCheckbox(Me.components)
        Me.chkBSCBuyMarginFlag = New GUI.cmpCheckbox(Me.components)
        Me.chkBSCSellMarginFlag = New GUI.cmpCheckbox(Me.components)
        Me.lblBSCNonDisclosureStartDate = New GUI.cmpLabel(Me.components)
        Me.lblBSCSellSpecificationMargin = New GUI.cmpLabel(Me.components)
        Me.lblBSCAdditionalVolatilityBuyMargin = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.txtSCStage = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.txtNSCSpecificationMargin = New GUI.cmpTextbox(Me.components)
        Me.lblVarELM = New GUI.cmpLabel(Me.components)
        Me.pnlFindSecurity.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.tabSecurity.SuspendLayout()
        Me.tapSecurity.SuspendLayout()
        Me.grpSCPermissions.SuspendLayout()
        Me.tapNSESecurity.SuspendLayout()
        Me.tapZALVITROSecurity.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFindSecurity
        '
        Me.pnlFindSecurity.Controls.Add(Me.lvwSecurity)
        Me.pnlFindSecurity.Controls.Add(Me.Splitter1)
        Me.pnlFindSecurity.Controls.Add(Me.pnlFind)
        Me.pnlFindSecurity.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindSecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindSecurity.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindSecurity.Name = "pnlFindSecurity"
        Me.pnlFindSecurity.Size = New System.Drawing.Size(245, 613)
        Me.pnlFindSecurity.SkipBackColorOverride = True
        Me.pnlFindSecurity.SkipForeColorOverride = False
        Me.pnlFindSecurity.TabIndex = 4
        Me.pnlFindSecurity.Visible = False
        '
        'lvwSecurity
        '
        Me.lvwSecurity.AllowColumnReorder = True
        Me.lvwSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSecurity.FullRowSelect = True
        Me.lvwSecurity.HideSelection = False
        Me.lvwSecurity.Location = New System.Drawing.Point(0, 0)
        Me.lvwSecurity.MultiSelect = False
        Me.lvwSecurity.Name = "lvwSecurity"
        Me.lvwSecurity.Size = New System.Drawing.Size(245, 493)
        Me.lvwSecurity.TabIndex = 4
        Me.lvwSecurity.UseCompatibleStateImageBehavior = False
        Me.lvwSecurity.View = System.Windows.Forms.View.Details
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 493)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(245, 7)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.lblSeries)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedSecurity)
        Me.pnlFind.Controls.Add(Me.txtSeries)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtCompanyName)
        Me.pnlFind.Controls.Add(Me.lblCompanyName)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 500)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 113)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(16, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeries.Location = New System.Drawing.Point(16, 56)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 10
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(33, 103)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(56, 23)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "&Clear All"
        Me.btnClearAll.Visible = False
        '
        'btnGetSelectedSecurity
        '
        Me.btnGetSelectedSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedSecurity.ForeColor = System.Drawing.Color.White
        Me.btnGetSelectedSecurity.Location = New System.Drawing.Point(90, 80)
        Me.btnGetSelectedSecurity.Name = "btnGetSelectedSecurity"
        Me.btnGetSelectedSecurity.OverrideForeColor = False
        Me.btnGetSelectedSecurity.Size = New System.Drawing.Size(120, 20)
        Me.btnGetSelectedSecurity.TabIndex = 6
        Me.btnGetSelectedSecurity.Text = "&Get Security Detail"
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSeries.Location = New System.Drawing.Point(72, 56)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(125, 20)
        Me.txtSeries.TabIndex = 4
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(34, 80)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(48, 20)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "&Find"
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(72, 8)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BackColor = System.Drawing.Color.White
        Me.txtCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCompanyName.Location = New System.Drawing.Point(72, 32)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(125, 20)
        Me.txtCompanyName.TabIndex = 1
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompanyName.Location = New System.Drawing.Point(16, 32)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(54, 13)
        Me.lblCompanyName.SkipBackColorOverride = False
        Me.lblCompanyName.SkipFontOverride = False
        Me.lblCompanyName.SkipForeColorOverride = False
        Me.lblCompanyName.TabIndex = 12
        Me.lblCompanyName.Text = "Co. Name"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabSecurity
        '
        Me.tabSecurity.Active = True
        Me.tabSecurity.Controls.Add(Me.tapSecurity)
        Me.tabSecurity.Controls.Add(Me.tapNSESecurity)
        Me.tabSecurity.Controls.Add(Me.tapZALVITROSecurity)
        Me.tabSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSecurity.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabSecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabSecurity.HotTrack = True
        Me.tabSecurity.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabSecurity.Location = New System.Drawing.Point(0, 0)
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.SelectedIndex = 0
        Me.tabSecurity.Size = New System.Drawing.Size(650, 613)
        Me.tabSecurity.TabIndex = 0
        Me.tabSecurity.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapSecurity
        '
        Me.tapSecurity.AutoScroll = True
        Me.tapSecurity.BackColor = System.Drawing.SystemColors.Control
        Me.tapSecurity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapSecurity.Controls.Add(Me.lblMandatory)
        Me.tapSecurity.Controls.Add(Me.txtSCROWSTATE)
        Me.tapSecurity.Controls.Add(Me.txtSCID)
        Me.tapSecurity.Controls.Add(Me.btnClose)
        Me.tapSecurity.Controls.Add(Me.btnAddSecurity)
        Me.tapSecurity.Controls.Add(Me.btnEditSecurity)
        Me.tapSecurity.Controls.Add(Me.btnFindSymbol)
        Me.tapSecurity.Controls.Add(Me.dtpSCField2)
        Me.tapSecurity.Controls.Add(Me.txtSCField1)
        Me.tapSecurity.Controls.Add(Me.txtSCField4)
        Me.tapSecurity.Controls.Add(Me.txtSCField3)
        Me.tapSecurity.Controls.Add(Me.txtSCSeries)
        Me.tapSecurity.Controls.Add(Me.txtSCBuyBack)
        Me.tapSecurity.Controls.Add(Me.txtSCCompanyName)
        Me.tapSecurity.Controls.Add(Me.txtSCCorporateAction)
        Me.tapSecurity.Controls.Add(Me.txtSCSymbol)
        Me.tapSecurity.Controls.Add(Me.lblSCField4)
        Me.tapSecurity.Controls.Add(Me.lblSCField3)
        Me.tapSecurity.Controls.Add(Me.lblSCField2)
        Me.tapSecurity.Controls.Add(Me.lblSCField1)
        Me.tapSecurity.Controls.Add(Me.btnCancelSecurity)
        Me.tapSecurity.Controls.Add(Me.btnSaveSecurity)
        Me.tapSecurity.Controls.Add(Me.lblEndDate)
        Me.tapSecurity.Controls.Add(Me.lblStartDate)
        Me.tapSecurity.Controls.Add(Me.grpSCPermissions)
        Me.tapSecurity.Controls.Add(Me.lblBuyBack)
        Me.tapSecurity.Controls.Add(Me.lblCorporateAction)
        Me.tapSecurity.Controls.Add(Me.lblSecCompanyName)
        Me.tapSecurity.Controls.Add(Me.lblSCSeries)
        Me.tapSecurity.Controls.Add(Me.lblSCSymbol)
        Me.tapSecurity.Controls.Add(Me.dtpSCCAEndDate)
        Me.tapSecurity.Controls.Add(Me.dtpSCCAStartDate)
        Me.tapSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapSecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapSecurity.Location = New System.Drawing.Point(4, 30)
        Me.tapSecurity.MyText = "Security   "
        Me.tapSecurity.Name = "tapSecurity"
        Me.tapSecurity.ShowCloseButton = False
        Me.tapSecurity.Size = New System.Drawing.Size(642, 579)
        Me.tapSecurity.TabIndex = 0
        Me.tapSecurity.Text = "Security   "
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(24, 230)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(151, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 119
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        Me.lblMandatory.Visible = False
        '
        'txtSCROWSTATE
        '
        Me.txtSCROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtSCROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCROWSTATE.Location = New System.Drawing.Point(191, 328)
        Me.txtSCROWSTATE.Name = "txtSCROWSTATE"
        Me.txtSCROWSTATE.Size = New System.Drawing.Size(125, 20)
        Me.txtSCROWSTATE.TabIndex = 50
        Me.txtSCROWSTATE.Visible = False
        '
        'txtSCID
        '
        Me.txtSCID.BackColor = System.Drawing.Color.White
        Me.txtSCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCID.Location = New System.Drawing.Point(58, 328)
        Me.txtSCID.Name = "txtSCID"
        Me.txtSCID.Size = New System.Drawing.Size(125, 20)
        Me.txtSCID.TabIndex = 49
        Me.txtSCID.Visible = False
        Me.txtSCID.WordWrap = False
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(415, 186)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(68, 20)
        Me.btnClose.TabIndex = 48
        Me.btnClose.Text = "&Close"
        '
        'btnAddSecurity
        '
        Me.btnAddSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnAddSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddSecurity.ForeColor = System.Drawing.Color.White
        Me.btnAddSecurity.Location = New System.Drawing.Point(103, 186)
        Me.btnAddSecurity.Name = "btnAddSecurity"
        Me.btnAddSecurity.OverrideForeColor = False
        Me.btnAddSecurity.Size = New System.Drawing.Size(68, 20)
        Me.btnAddSecurity.TabIndex = 8
        Me.btnAddSecurity.Text = "&Add"
        '
        'btnEditSecurity
        '
        Me.btnEditSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnEditSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditSecurity.ForeColor = System.Drawing.Color.White
        Me.btnEditSecurity.Location = New System.Drawing.Point(181, 186)
        Me.btnEditSecurity.Name = "btnEditSecurity"
        Me.btnEditSecurity.OverrideForeColor = False
        Me.btnEditSecurity.Size = New System.Drawing.Size(68, 20)
        Me.btnEditSecurity.TabIndex = 9
        Me.btnEditSecurity.Text = "&Edit"
        '
        'btnFindSymbol
        '
        Me.btnFindSymbol.ChangeBackGroundImageAtRunTime = False
        Me.btnFindSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindSymbol.ForeColor = System.Drawing.Color.White
        Me.btnFindSymbol.Location = New System.Drawing.Point(280, 40)
        Me.btnFindSymbol.Name = "btnFindSymbol"
        Me.btnFindSymbol.OverrideForeColor = False
        Me.btnFindSymbol.Size = New System.Drawing.Size(16, 22)
        Me.btnFindSymbol.TabIndex = 1
        Me.btnFindSymbol.Text = "+"
        '
        'dtpSCField2
        '
        Me.dtpSCField2.Checked = False
        Me.dtpSCField2.CustomFormat = "dd-MMM-yyyy"
        Me.dtpSCField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpSCField2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSCField2.Location = New System.Drawing.Point(136, 290)
        Me.dtpSCField2.Name = "dtpSCField2"
        Me.dtpSCField2.ShowCheckBox = True
        Me.dtpSCField2.Size = New System.Drawing.Size(125, 20)
        Me.dtpSCField2.TabIndex = 13
        Me.dtpSCField2.Visible = False
        '
        'txtSCField1
        '
        Me.txtSCField1.BackColor = System.Drawing.Color.White
        Me.txtSCField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCField1.Location = New System.Drawing.Point(136, 264)
        Me.txtSCField1.Name = "txtSCField1"
        Me.txtSCField1.Size = New System.Drawing.Size(125, 20)
        Me.txtSCField1.TabIndex = 11
        Me.txtSCField1.Visible = False
        '
        'txtSCField4
        '
        Me.txtSCField4.BackColor = System.Drawing.Color.White
        Me.txtSCField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCField4.Location = New System.Drawing.Point(457, 327)
        Me.txtSCField4.Name = "txtSCField4"
        Me.txtSCField4.Size = New System.Drawing.Size(125, 20)
        Me.txtSCField4.TabIndex = 14
        Me.txtSCField4.Visible = False
        '
        'txtSCField3
        '
        Me.txtSCField3.BackColor = System.Drawing.Color.White
        Me.txtSCField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCField3.Location = New System.Drawing.Point(324, 327)
        Me.txtSCField3.Name = "txtSCField3"
        Me.txtSCField3.Size = New System.Drawing.Size(125, 20)
        Me.txtSCField3.TabIndex = 12
        Me.txtSCField3.Visible = False
        '
        'txtSCSeries
        '
        Me.txtSCSeries.BackColor = System.Drawing.Color.White
        Me.txtSCSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCSeries.Location = New System.Drawing.Point(112, 64)
        Me.txtSCSeries.Name = "txtSCSeries"
        Me.txtSCSeries.Size = New System.Drawing.Size(126, 20)
        Me.txtSCSeries.TabIndex = 2
        '
        'txtSCBuyBack
        '
        Me.txtSCBuyBack.BackColor = System.Drawing.Color.White
        Me.txtSCBuyBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCBuyBack.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSCBuyBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCBuyBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCBuyBack.Location = New System.Drawing.Point(112, 112)
        Me.txtSCBuyBack.Name = "txtSCBuyBack"
        Me.txtSCBuyBack.Size = New System.Drawing.Size(126, 20)
        Me.txtSCBuyBack.TabIndex = 5
        '
        'txtSCCompanyName
        '
        Me.txtSCCompanyName.BackColor = System.Drawing.Color.White
        Me.txtSCCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCCompanyName.Location = New System.Drawing.Point(112, 88)
        Me.txtSCCompanyName.Name = "txtSCCompanyName"
        Me.txtSCCompanyName.Size = New System.Drawing.Size(185, 20)
        Me.txtSCCompanyName.TabIndex = 3
        '
        'txtSCCorporateAction
        '
        Me.txtSCCorporateAction.BackColor = System.Drawing.Color.White
        Me.txtSCCorporateAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCCorporateAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCCorporateAction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCCorporateAction.Location = New System.Drawing.Point(112, 16)
        Me.txtSCCorporateAction.Name = "txtSCCorporateAction"
        Me.txtSCCorporateAction.Size = New System.Drawing.Size(185, 20)
        Me.txtSCCorporateAction.TabIndex = 4
        '
        'txtSCSymbol
        '
        Me.txtSCSymbol.BackColor = System.Drawing.Color.White
        Me.txtSCSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCSymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCSymbol.Location = New System.Drawing.Point(113, 40)
        Me.txtSCSymbol.Name = "txtSCSymbol"
        Me.txtSCSymbol.Size = New System.Drawing.Size(126, 20)
        Me.txtSCSymbol.TabIndex = 0
        '
        'lblSCField4
        '
        Me.lblSCField4.AutoSize = True
        Me.lblSCField4.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCField4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCField4.Location = New System.Drawing.Point(272, 290)
        Me.lblSCField4.Name = "lblSCField4"
        Me.lblSCField4.Size = New System.Drawing.Size(49, 13)
        Me.lblSCField4.SkipBackColorOverride = False
        Me.lblSCField4.SkipFontOverride = False
        Me.lblSCField4.SkipForeColorOverride = False
        Me.lblSCField4.TabIndex = 47
        Me.lblSCField4.Text = "SCField4"
        Me.lblSCField4.Visible = False
        '
        'lblSCField3
        '
        Me.lblSCField3.AutoSize = True
        Me.lblSCField3.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCField3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCField3.Location = New System.Drawing.Point(272, 264)
        Me.lblSCField3.Name = "lblSCField3"
        Me.lblSCField3.Size = New System.Drawing.Size(49, 13)
        Me.lblSCField3.SkipBackColorOverride = False
        Me.lblSCField3.SkipFontOverride = False
        Me.lblSCField3.SkipForeColorOverride = False
        Me.lblSCField3.TabIndex = 46
        Me.lblSCField3.Text = "SCField3"
        Me.lblSCField3.Visible = False
        '
        'lblSCField2
        '
        Me.lblSCField2.AutoSize = True
        Me.lblSCField2.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCField2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCField2.Location = New System.Drawing.Point(8, 290)
        Me.lblSCField2.Name = "lblSCField2"
        Me.lblSCField2.Size = New System.Drawing.Size(49, 13)
        Me.lblSCField2.SkipBackColorOverride = False
        Me.lblSCField2.SkipFontOverride = False
        Me.lblSCField2.SkipForeColorOverride = False
        Me.lblSCField2.TabIndex = 45
        Me.lblSCField2.Text = "SCField2"
        Me.lblSCField2.Visible = False
        '
        'lblSCField1
        '
        Me.lblSCField1.AutoSize = True
        Me.lblSCField1.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCField1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCField1.Location = New System.Drawing.Point(8, 264)
        Me.lblSCField1.Name = "lblSCField1"
        Me.lblSCField1.Size = New System.Drawing.Size(49, 13)
        Me.lblSCField1.SkipBackColorOverride = False
        Me.lblSCField1.SkipFontOverride = False
        Me.lblSCField1.SkipForeColorOverride = False
        Me.lblSCField1.TabIndex = 44
        Me.lblSCField1.Text = "SCField1"
        Me.lblSCField1.Visible = False
        '
        'btnCancelSecurity
        '
        Me.btnCancelSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelSecurity.ForeColor = System.Drawing.Color.White
        Me.btnCancelSecurity.Location = New System.Drawing.Point(337, 186)
        Me.btnCancelSecurity.Name = "btnCancelSecurity"
        Me.btnCancelSecurity.OverrideForeColor = False
        Me.btnCancelSecurity.Size = New System.Drawing.Size(68, 20)
        Me.btnCancelSecurity.TabIndex = 11
        Me.btnCancelSecurity.Text = "&Cancel"
        '
        'btnSaveSecurity
        '
        Me.btnSaveSecurity.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveSecurity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveSecurity.ForeColor = System.Drawing.Color.White
        Me.btnSaveSecurity.Location = New System.Drawing.Point(259, 186)
        Me.btnSaveSecurity.Name = "btnSaveSecurity"
        Me.btnSaveSecurity.OverrideForeColor = False
        Me.btnSaveSecurity.Size = New System.Drawing.Size(68, 20)
        Me.btnSaveSecurity.TabIndex = 10
        Me.btnSaveSecurity.Text = "&Save"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndDate.Location = New System.Drawing.Point(384, 288)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.SkipBackColorOverride = False
        Me.lblEndDate.SkipFontOverride = False
        Me.lblEndDate.SkipForeColorOverride = False
        Me.lblEndDate.TabIndex = 41
        Me.lblEndDate.Text = "End Date"
        Me.lblEndDate.Visible = False
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartDate.Location = New System.Drawing.Point(384, 264)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
