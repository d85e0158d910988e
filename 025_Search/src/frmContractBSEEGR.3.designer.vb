Partial Class frmContractBSEEGR
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabSecurity = New GUI.cmpTabControl(Me.components)
        Me.tapZALVITROSecurity = New GUI.cmpTabPage(Me.components)
        Me.txtSPTBookClosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtSPTBoardLot = New GUI.cmpTextbox(Me.components)
        Me.txtSPTNonDisclosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtSPTFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtSPTScriptName = New GUI.cmpTextbox(Me.components)
        Me.txtSPTFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.txtSPTFaceValue = New GUI.cmpTextbox(Me.components)
        Me.txtSPTISIN = New GUI.cmpTextbox(Me.components)
        Me.txtSPTNonDisclosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtSPTGroupName = New GUI.cmpTextbox(Me.components)
        Me.txtSPTScriptId = New GUI.cmpTextbox(Me.components)
        Me.txtSPTScripCode = New GUI.cmpTextbox(Me.components)
        Me.lblMultiplier = New GUI.cmpLabel(Me.components)
        Me.lblQuotationUnit = New GUI.cmpLabel(Me.components)
        Me.lblBSCISIN = New GUI.cmpLabel(Me.components)
        Me.lblSingleOrderMaxLot = New GUI.cmpLabel(Me.components)
        Me.lblClosePrice = New GUI.cmpLabel(Me.components)
        Me.lblQuotationQty = New GUI.cmpLabel(Me.components)
        Me.lblBSCGroupName = New GUI.cmpLabel(Me.components)
        Me.lblBSCScriptName = New GUI.cmpLabel(Me.components)
        Me.lblBSCSciptId = New GUI.cmpLabel(Me.components)
        Me.lblBSCBoardLot = New GUI.cmpLabel(Me.components)
        Me.lblBSCScripCode = New GUI.cmpLabel(Me.components)
        Me.lblBSCFIELD1 = New GUI.cmpLabel(Me.components)
        Me.chkSPTSuspendedStatus = New GUI.cmpCheckbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtSCROWSTATE = New GUI.cmpTextbox(Me.components)
        Me.txtSCID = New GUI.cmpTextbox(Me.components)
        Me.txtSCField1 = New GUI.cmpTextbox(Me.components)
        Me.txtSCField4 = New GUI.cmpTextbox(Me.components)
        Me.txtSCField3 = New GUI.cmpTextbox(Me.components)
        Me.txtSCSeries = New GUI.cmpTextbox(Me.components)
        Me.txtSCBuyBack = New GUI.cmpTextbox(Me.components)
        Me.txtSCCompanyName = New GUI.cmpTextbox(Me.components)
        Me.txtSCCorporateAction = New GUI.cmpTextbox(Me.components)
        Me.txtSCSymbol = New GUI.cmpTextbox(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.btnAddSecurity = New GUI.cmpButton(Me.components)
        Me.btnEditSecurity = New GUI.cmpButton(Me.components)
        Me.btnFindSymbol = New GUI.cmpButton(Me.components)
        Me.dtpSCField2 = New System.Windows.Forms.DateTimePicker()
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
        Me.lblNSCFIELD4 = New GUI.cmpLabel(Me.components)
        Me.lblNSCFIELD3 = New GUI.cmpLabel(Me.components)
        Me.lblNSCFIELD2 = New GUI.cmpLabel(Me.components)
        Me.lblNSCFIELD1 = New GUI.cmpLabel(Me.components)
        Me.lblNSCSCID = New GUI.cmpLabel(Me.components)
        Me.lblNSCRemarks = New GUI.cmpLabel(Me.components)
        Me.lblNSCBookClosureEndDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCBookClosureStartDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCEligibilityIndicators = New GUI.cmpLabel(Me.components)
        Me.lblNSCNoDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCNoDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCRecordDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCReAdmissionDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCExpulsionDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCListingDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCName = New GUI.cmpLabel(Me.components)
        Me.lblNSCTickSize = New GUI.cmpLabel(Me.components)
        Me.lblNSCBoardLotQuantity = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssueMaturityDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCInterestPayment = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssueStartDate = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssueRate = New GUI.cmpLabel(Me.components)
        Me.lblNSCAuctionStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCSpotStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCOddlotStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCNormalStatus = New GUI.cmpLabel(Me.components)
        Me.lblNSCCreditRating = New GUI.cmpLabel(Me.components)
        Me.lblNSCFreezePercent = New GUI.cmpLabel(Me.components)
        Me.lblNSCWarningPercent = New GUI.cmpLabel(Me.components)
        Me.lblNSCIssuedCapital = New GUI.cmpLabel(Me.components)
        Me.lblNSCPermittedToTrade = New GUI.cmpLabel(Me.components)
        Me.lblNSCInstrumentType = New GUI.cmpLabel(Me.components)
        Me.lblNSCSeries = New GUI.cmpLabel(Me.components)
        Me.lblNSCSymbol = New GUI.cmpLabel(Me.components)
        Me.lblNSCToken = New GUI.cmpLabel(Me.components)
        Me.lblNSCPurpose = New GUI.cmpLabel(Me.components)
        Me.cboNSCInstrumentType = New GUI.cmpButton(Me.components)
        Me.chkNSCAON = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCMinimumFill = New GUI.cmpCheckbox(Me.components)
        Me.txtNSCToken = New GUI.cmpTextbox(Me.components)
        Me.txtNSCPermittedToTrade = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSeries = New GUI.cmpTextbox(Me.components)
        Me.txtNSCWarningPercent = New GUI.cmpTextbox(Me.components)
        Me.txtNSCPurpose = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSpotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCOddlotStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtNSCNormalStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCCreditRating = New GUI.cmpTextbox(Me.components)
        Me.txtNSCTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtNSCAuctionStatus = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFreezePercent = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssuedCapital = New GUI.cmpTextbox(Me.components)
        Me.txtNSCName = New GUI.cmpTextbox(Me.components)
        Me.txtNSCBoardLotQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtNSCInterestPayment = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssueRate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCEligibilityIndicators = New GUI.cmpTextbox(Me.components)
        Me.lblNSCStage = New GUI.cmpLabel(Me.components)
        Me.txtNSCStage = New GUI.cmpTextbox(Me.components)
        Me.txtNSCRemarks = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFIELD4 = New GUI.cmpTextbox(Me.components)
        Me.txtNSCSCID = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFIELD3 = New GUI.cmpTextbox(Me.components)
        Me.txtNSCFIELD1 = New GUI.cmpTextbox(Me.components)
        Me.chkNSCDeleteFlag = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCNormalEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCOddlotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCSpotEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCAuctionEligibility = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCParticipateInIndex = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCDividend = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCRights = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCBonus = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCInterest = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCAGM = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCEGM = New GUI.cmpCheckbox(Me.components)
        Me.chkNSCFaceValue = New GUI.cmpCheckbox(Me.components)
        Me.txtNSCFIELD2 = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssueStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCIssueMaturityDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCListingDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCNoDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCBookClosureStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCBookClosureEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCNoDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCRecordDate = New GUI.cmpTextbox(Me.components)
        Me.txtNSCExpulsionDate = New GUI.cmpTextbox(Me.components)
        Me.lblNSCFaceValue = New GUI.cmpLabel(Me.components)
        Me.txtNSCFaceValue = New GUI.cmpTextbox(Me.components)
        Me.txtNSCInstrumentType = New GUI.cmpTextbox(Me.components)
        Me.txtNSCReAdmissionDate = New GUI.cmpTextbox(Me.components)
        Me.lblVarELM = New GUI.cmpLabel(Me.components)
        Me.txtNSCSpecificationMargin = New GUI.cmpTextbox(Me.components)
        Me.pnlAllControls.SuspendLayout()
        Me.tabSecurity.SuspendLayout()
        Me.tapZALVITROSecurity.SuspendLayout()
        Me.grpSCPermissions.SuspendLayout()
        Me.SuspendLayout()

        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control

        Me.pnlAllControls.Controls.Add(Me.tabSecurity)

        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.pnlAllControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(643, 254)

        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 264


        '
        'tabSecurity
        '
        Me.tabSecurity.Active = True
        Me.tabSecurity.Controls.Add(Me.tapZALVITROSecurity)
        Me.tabSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSecurity.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabSecurity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabSecurity.HotTrack = True
        Me.tabSecurity.ItemSize = New System.Drawing.Size(0, 26)

        Me.tabSecurity.Location = New System.Drawing.Point(0, 0)
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.SelectedIndex = 0
        Me.tabSecurity.Size = New System.Drawing.Size(643, 254)
        Me.tabSecurity.TabIndex = 1

        Me.tabSecurity.TabTextAlignment = System.Drawing.StringAlignment.Near

        '
        'tapZALVITROSecurity
        '
        Me.tapZALVITROSecurity.AutoScroll = True
        Me.tapZALVITROSecurity.BackColor = System.Drawing.SystemColors.Control

        Me.tapZALVITROSecurity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTBookClosureStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTBoardLot)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTNonDisclosureStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTFIELD3)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTScriptName)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTFIELD1)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTFaceValue)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTISIN)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTNonDisclosureEndDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTGroupName)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTScriptId)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSPTScripCode)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblMultiplier)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblQuotationUnit)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCISIN)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblSingleOrderMaxLot)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblClosePrice)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblQuotationQty)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCGroupName)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCScriptName)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSciptId)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBoardLot)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCScripCode)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD1)
        Me.tapZALVITROSecurity.Controls.Add(Me.chkSPTSuspendedStatus)
        Me.tapZALVITROSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapZALVITROSecurity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.tapZALVITROSecurity.Location = New System.Drawing.Point(4, 30)
        Me.tapZALVITROSecurity.MyText = "ZALVITRO EGR Security   "
        Me.tapZALVITROSecurity.Name = "tapZALVITROSecurity"
        Me.tapZALVITROSecurity.ShowCloseButton = False
        Me.tapZALVITROSecurity.Size = New System.Drawing.Size(635, 220)
        Me.tapZALVITROSecurity.TabIndex = 2
        Me.tapZALVITROSecurity.Text = "ZALVITRO EGR Security   "
        '
        'txtSPTBookClosureStartDate
        '
        Me.txtSPTBookClosureStartDate.BackColor = System.Drawing.Color.White

        Me.txtSPTBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTBookClosureStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTBookClosureStartDate.Location = New System.Drawing.Point(471, 135)
        Me.txtSPTBookClosureStartDate.Name = "txtSPTBookClosureStartDate"
        Me.txtSPTBookClosureStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTBookClosureStartDate.TabIndex = 95
        '
        'txtSPTBoardLot
        '
        Me.txtSPTBoardLot.BackColor = System.Drawing.Color.White

        Me.txtSPTBoardLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTBoardLot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTBoardLot.Location = New System.Drawing.Point(472, 68)
        Me.txtSPTBoardLot.Name = "txtSPTBoardLot"
        Me.txtSPTBoardLot.Size = New System.Drawing.Size(123, 20)
        Me.txtSPTBoardLot.TabIndex = 93
        '
        'txtSPTNonDisclosureStartDate
        '
        Me.txtSPTNonDisclosureStartDate.BackColor = System.Drawing.Color.White

        Me.txtSPTNonDisclosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTNonDisclosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTNonDisclosureStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTNonDisclosureStartDate.Location = New System.Drawing.Point(472, 160)
        Me.txtSPTNonDisclosureStartDate.Name = "txtSPTNonDisclosureStartDate"
        Me.txtSPTNonDisclosureStartDate.Size = New System.Drawing.Size(123, 20)
        Me.txtSPTNonDisclosureStartDate.TabIndex = 89
        '
        'txtSPTFIELD3
        '
        Me.txtSPTFIELD3.BackColor = System.Drawing.Color.White

        Me.txtSPTFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTFIELD3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTFIELD3.Location = New System.Drawing.Point(168, 137)
        Me.txtSPTFIELD3.Name = "txtSPTFIELD3"
        Me.txtSPTFIELD3.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTFIELD3.TabIndex = 87
        '
        'txtSPTScriptName
        '
        Me.txtSPTScriptName.BackColor = System.Drawing.Color.White

        Me.txtSPTScriptName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTScriptName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTScriptName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTScriptName.Location = New System.Drawing.Point(61, 14)
        Me.txtSPTScriptName.Name = "txtSPTScriptName"
        Me.txtSPTScriptName.Size = New System.Drawing.Size(536, 20)
        Me.txtSPTScriptName.TabIndex = 83
        '
        'txtSPTFIELD1
        '
        Me.txtSPTFIELD1.BackColor = System.Drawing.Color.White

        Me.txtSPTFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTFIELD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTFIELD1.Location = New System.Drawing.Point(472, 89)
        Me.txtSPTFIELD1.Name = "txtSPTFIELD1"
        Me.txtSPTFIELD1.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTFIELD1.TabIndex = 77
        Me.txtSPTFIELD1.Visible = False
        '
        'txtSPTFaceValue
        '
        Me.txtSPTFaceValue.BackColor = System.Drawing.Color.White

        Me.txtSPTFaceValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTFaceValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTFaceValue.Location = New System.Drawing.Point(168, 111)
        Me.txtSPTFaceValue.Name = "txtSPTFaceValue"
        Me.txtSPTFaceValue.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTFaceValue.TabIndex = 122
        Me.txtSPTFaceValue.Visible = False
        '
        'txtSPTISIN
        '
        Me.txtSPTISIN.BackColor = System.Drawing.Color.White

        Me.txtSPTISIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTISIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTISIN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTISIN.Location = New System.Drawing.Point(472, 45)
        Me.txtSPTISIN.Name = "txtSPTISIN"
        Me.txtSPTISIN.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTISIN.TabIndex = 92
        '
        'txtSPTNonDisclosureEndDate
        '
        Me.txtSPTNonDisclosureEndDate.BackColor = System.Drawing.Color.White

        Me.txtSPTNonDisclosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTNonDisclosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTNonDisclosureEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTNonDisclosureEndDate.Location = New System.Drawing.Point(168, 163)
        Me.txtSPTNonDisclosureEndDate.Name = "txtSPTNonDisclosureEndDate"
        Me.txtSPTNonDisclosureEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTNonDisclosureEndDate.TabIndex = 90
        '
        'txtSPTGroupName
        '
        Me.txtSPTGroupName.BackColor = System.Drawing.Color.White

        Me.txtSPTGroupName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTGroupName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTGroupName.Location = New System.Drawing.Point(168, 89)
        Me.txtSPTGroupName.Name = "txtSPTGroupName"
        Me.txtSPTGroupName.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTGroupName.TabIndex = 84
        '
        'txtSPTScriptId
        '
        Me.txtSPTScriptId.BackColor = System.Drawing.Color.White

        Me.txtSPTScriptId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTScriptId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTScriptId.Location = New System.Drawing.Point(168, 67)
        Me.txtSPTScriptId.Name = "txtSPTScriptId"
        Me.txtSPTScriptId.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTScriptId.TabIndex = 82
        '
        'txtSPTScripCode
        '
        Me.txtSPTScripCode.BackColor = System.Drawing.Color.White

        Me.txtSPTScripCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSPTScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSPTScripCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSPTScripCode.Location = New System.Drawing.Point(168, 45)
        Me.txtSPTScripCode.Name = "txtSPTScripCode"
        Me.txtSPTScripCode.Size = New System.Drawing.Size(125, 20)
        Me.txtSPTScripCode.TabIndex = 78
        '
        'lblMultiplier
        '
        Me.lblMultiplier.AutoSize = True
        Me.lblMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMultiplier.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblMultiplier.Location = New System.Drawing.Point(7, 116)
        Me.lblMultiplier.Name = "lblMultiplier"
        Me.lblMultiplier.Size = New System.Drawing.Size(48, 13)

        Me.lblMultiplier.SkipBackColorOverride = False
        Me.lblMultiplier.SkipFontOverride = False
        Me.lblMultiplier.SkipForeColorOverride = False
        Me.lblMultiplier.TabIndex = 119
        Me.lblMultiplier.Text = "Multiplier"
        Me.lblMultiplier.Visible = False
        '
        'lblQuotationUnit
        '
        Me.lblQuotationUnit.AutoSize = True
        Me.lblQuotationUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuotationUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuotationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuotationUnit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblQuotationUnit.Location = New System.Drawing.Point(306, 139)
        Me.lblQuotationUnit.Name = "lblQuotationUnit"
        Me.lblQuotationUnit.Size = New System.Drawing.Size(75, 13)

        Me.lblQuotationUnit.SkipBackColorOverride = False
        Me.lblQuotationUnit.SkipFontOverride = False
        Me.lblQuotationUnit.SkipForeColorOverride = False
        Me.lblQuotationUnit.TabIndex = 117
        Me.lblQuotationUnit.Text = "Quotation Unit"
        '
        'lblBSCISIN
        '
        Me.lblBSCISIN.AutoSize = True
        Me.lblBSCISIN.BackColor = System.Drawing.SystemColors.Control
        Me.lblBSCISIN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCISIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCISIN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBSCISIN.Location = New System.Drawing.Point(307, 47)
        Me.lblBSCISIN.Name = "lblBSCISIN"
        Me.lblBSCISIN.Size = New System.Drawing.Size(28, 13)

        Me.lblBSCISIN.SkipBackColorOverride = False
        Me.lblBSCISIN.SkipFontOverride = False
        Me.lblBSCISIN.SkipForeColorOverride = False
        Me.lblBSCISIN.TabIndex = 111
        Me.lblBSCISIN.Text = "ISIN"
        '
        'lblSingleOrderMaxLot
        '
        Me.lblSingleOrderMaxLot.AutoSize = True
        Me.lblSingleOrderMaxLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblSingleOrderMaxLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSingleOrderMaxLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSingleOrderMaxLot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblSingleOrderMaxLot.Location = New System.Drawing.Point(6, 165)
        Me.lblSingleOrderMaxLot.Name = "lblSingleOrderMaxLot"
        Me.lblSingleOrderMaxLot.Size = New System.Drawing.Size(90, 13)

        Me.lblSingleOrderMaxLot.SkipBackColorOverride = False
        Me.lblSingleOrderMaxLot.SkipFontOverride = False
        Me.lblSingleOrderMaxLot.SkipForeColorOverride = False
        Me.lblSingleOrderMaxLot.TabIndex = 109
        Me.lblSingleOrderMaxLot.Text = "Tradable Lot Size"
        '
        'lblClosePrice
        '
        Me.lblClosePrice.AutoSize = True
        Me.lblClosePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblClosePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClosePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblClosePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblClosePrice.Location = New System.Drawing.Point(307, 165)
        Me.lblClosePrice.Name = "lblClosePrice"
        Me.lblClosePrice.Size = New System.Drawing.Size(60, 13)

        Me.lblClosePrice.SkipBackColorOverride = False
        Me.lblClosePrice.SkipFontOverride = False
        Me.lblClosePrice.SkipForeColorOverride = False
        Me.lblClosePrice.TabIndex = 108
        Me.lblClosePrice.Text = "Close Price"
        '
        'lblQuotationQty
        '
        Me.lblQuotationQty.AutoSize = True
        Me.lblQuotationQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuotationQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQuotationQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblQuotationQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblQuotationQty.Location = New System.Drawing.Point(7, 139)
        Me.lblQuotationQty.Name = "lblQuotationQty"
        Me.lblQuotationQty.Size = New System.Drawing.Size(72, 13)

        Me.lblQuotationQty.SkipBackColorOverride = False
        Me.lblQuotationQty.SkipFontOverride = False
        Me.lblQuotationQty.SkipForeColorOverride = False
        Me.lblQuotationQty.TabIndex = 107
        Me.lblQuotationQty.Text = "Quotation Qty"
        '
        'lblBSCGroupName
        '
        Me.lblBSCGroupName.AutoSize = True
        Me.lblBSCGroupName.BackColor = System.Drawing.SystemColors.Control
        Me.lblBSCGroupName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCGroupName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBSCGroupName.Location = New System.Drawing.Point(8, 93)
        Me.lblBSCGroupName.Name = "lblBSCGroupName"
        Me.lblBSCGroupName.Size = New System.Drawing.Size(67, 13)

        Me.lblBSCGroupName.SkipBackColorOverride = False
        Me.lblBSCGroupName.SkipFontOverride = False
        Me.lblBSCGroupName.SkipForeColorOverride = False
        Me.lblBSCGroupName.TabIndex = 103
        Me.lblBSCGroupName.Text = "Group Name"
        '
        'lblBSCScriptName
        '
        Me.lblBSCScriptName.AutoSize = True
        Me.lblBSCScriptName.BackColor = System.Drawing.SystemColors.Control
        Me.lblBSCScriptName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCScriptName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCScriptName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBSCScriptName.Location = New System.Drawing.Point(10, 18)
        Me.lblBSCScriptName.Name = "lblBSCScriptName"
        Me.lblBSCScriptName.Size = New System.Drawing.Size(35, 13)

        Me.lblBSCScriptName.SkipBackColorOverride = False
        Me.lblBSCScriptName.SkipFontOverride = False
        Me.lblBSCScriptName.SkipForeColorOverride = False
        Me.lblBSCScriptName.TabIndex = 102
        Me.lblBSCScriptName.Text = "Name"
        '
        'lblBSCSciptId
        '
        Me.lblBSCSciptId.AutoSize = True
        Me.lblBSCSciptId.BackColor = System.Drawing.SystemColors.Control
        Me.lblBSCSciptId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCSciptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCSciptId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBSCSciptId.Location = New System.Drawing.Point(8, 70)
        Me.lblBSCSciptId.Name = "lblBSCSciptId"
        Me.lblBSCSciptId.Size = New System.Drawing.Size(46, 13)

        Me.lblBSCSciptId.SkipBackColorOverride = False
        Me.lblBSCSciptId.SkipFontOverride = False
        Me.lblBSCSciptId.SkipForeColorOverride = False
        Me.lblBSCSciptId.TabIndex = 101
        Me.lblBSCSciptId.Text = "Script Id"
        '
        'lblBSCBoardLot
        '
        Me.lblBSCBoardLot.AutoSize = True
        Me.lblBSCBoardLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblBSCBoardLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCBoardLot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBSCBoardLot.Location = New System.Drawing.Point(306, 70)
        Me.lblBSCBoardLot.Name = "lblBSCBoardLot"
        Me.lblBSCBoardLot.Size = New System.Drawing.Size(95, 13)

        Me.lblBSCBoardLot.SkipBackColorOverride = False
        Me.lblBSCBoardLot.SkipFontOverride = False
        Me.lblBSCBoardLot.SkipForeColorOverride = False
        Me.lblBSCBoardLot.TabIndex = 98
        Me.lblBSCBoardLot.Text = "Board Lot Quantity"
        '
        'lblBSCScripCode
        '
        Me.lblBSCScripCode.AutoSize = True
        Me.lblBSCScripCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBSCScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCScripCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBSCScripCode.Location = New System.Drawing.Point(8, 48)
        Me.lblBSCScripCode.Name = "lblBSCScripCode"
        Me.lblBSCScripCode.Size = New System.Drawing.Size(59, 13)

        Me.lblBSCScripCode.SkipBackColorOverride = False
        Me.lblBSCScripCode.SkipFontOverride = False
        Me.lblBSCScripCode.SkipForeColorOverride = False
        Me.lblBSCScripCode.TabIndex = 97
        Me.lblBSCScripCode.Text = "Scrip Code"
        '
        'lblBSCFIELD1
        '
        Me.lblBSCFIELD1.AutoSize = True
        Me.lblBSCFIELD1.BackColor = System.Drawing.SystemColors.Control
        Me.lblBSCFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCFIELD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBSCFIELD1.Location = New System.Drawing.Point(304, 93)
        Me.lblBSCFIELD1.Name = "lblBSCFIELD1"
        Me.lblBSCFIELD1.Size = New System.Drawing.Size(51, 13)

        Me.lblBSCFIELD1.SkipBackColorOverride = False
        Me.lblBSCFIELD1.SkipFontOverride = False
        Me.lblBSCFIELD1.SkipForeColorOverride = False
        Me.lblBSCFIELD1.TabIndex = 96
        Me.lblBSCFIELD1.Text = "Tick Size"
        Me.lblBSCFIELD1.Visible = False
        '
        'chkSPTSuspendedStatus
        '
        Me.chkSPTSuspendedStatus.BackColor = System.Drawing.SystemColors.Control

        Me.chkSPTSuspendedStatus.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSPTSuspendedStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSPTSuspendedStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkSPTSuspendedStatus.Location = New System.Drawing.Point(304, 113)
        Me.chkSPTSuspendedStatus.Name = "chkSPTSuspendedStatus"
        Me.chkSPTSuspendedStatus.Size = New System.Drawing.Size(185, 22)

        Me.chkSPTSuspendedStatus.SkipBackColorOverride = False
        Me.chkSPTSuspendedStatus.SkipFontOverride = False
        Me.chkSPTSuspendedStatus.SkipForeColorOverride = False
        Me.chkSPTSuspendedStatus.TabIndex = 72
        Me.chkSPTSuspendedStatus.Text = "Suspended Status"
        Me.chkSPTSuspendedStatus.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSPTSuspendedStatus.UseVisualStyleBackColor = False
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.txtSCROWSTATE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.txtSCID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSCID.Location = New System.Drawing.Point(58, 328)
        Me.txtSCID.Name = "txtSCID"
        Me.txtSCID.Size = New System.Drawing.Size(125, 20)
        Me.txtSCID.TabIndex = 49
        Me.txtSCID.Visible = False
        Me.txtSCID.WordWrap = False
        '
        'txtSCField1
        '
        Me.txtSCField1.BackColor = System.Drawing.Color.White

        Me.txtSCField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCField1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.txtSCField4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.txtSCField3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.txtSCSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.txtSCBuyBack.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSCBuyBack.Location = New System.Drawing.Point(112, 112)
        Me.txtSCBuyBack.Name = "txtSCBuyBack"
        Me.txtSCBuyBack.Size = New System.Drawing.Size(126, 20)
        Me.txtSCBuyBack.TabIndex = 5
        '
        'txtSCCompanyName
        '
        Me.txtSCCompanyName.BackColor = System.Drawing.Color.White

        Me.txtSCCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCCompanyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSCCompanyName.Location = New System.Drawing.Point(112, 88)
        Me.txtSCCompanyName.Name = "txtSCCompanyName"
        Me.txtSCCompanyName.Size = New System.Drawing.Size(185, 20)
        Me.txtSCCompanyName.TabIndex = 3
        '
        'txtSCCorporateAction
        '
        Me.txtSCCorporateAction.BackColor = System.Drawing.Color.White

        Me.txtSCCorporateAction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCCorporateAction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.txtSCSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtSCSymbol.Location = New System.Drawing.Point(113, 40)
        Me.txtSCSymbol.Name = "txtSCSymbol"
        Me.txtSCSymbol.Size = New System.Drawing.Size(126, 20)
        Me.txtSCSymbol.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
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
        'lblSCField4
        '
        Me.lblSCField4.AutoSize = True
        Me.lblSCField4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.lblSCField3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.lblSCField2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.lblSCField1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCField1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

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
        Me.lblStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblStartDate.Location = New System.Drawing.Point(384, 264)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(55, 13)

        Me.lblStartDate.SkipBackColorOverride = False
        Me.lblStartDate.SkipFontOverride = False
        Me.lblStartDate.SkipForeColorOverride = False
        Me.lblStartDate.TabIndex = 40
        Me.lblStartDate.Text = "Start Date"
        Me.lblStartDate.Visible = False
        '
        'grpSCPermissions
        '
        Me.grpSCPermissions.Controls.Add(Me.chkModificationAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkSquareOffAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkSellAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkBuyAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkCancellationAllowed)
        Me.grpSCPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSCPermissions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.grpSCPermissions.Location = New System.Drawing.Point(312, 8)
        Me.grpSCPermissions.Name = "grpSCPermissions"
        Me.grpSCPermissions.Size = New System.Drawing.Size(184, 152)

        Me.grpSCPermissions.SkipBackColorOverride = False
        Me.grpSCPermissions.SkipFontOverride = False
        Me.grpSCPermissions.SkipForeColorOverride = False
        Me.grpSCPermissions.TabIndex = 34
        Me.grpSCPermissions.TabStop = False
        Me.grpSCPermissions.Text = " Permissions"
        '
        'chkModificationAllowed
        '
        Me.chkModificationAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))

        Me.chkModificationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkModificationAllowed.Location = New System.Drawing.Point(16, 96)
        Me.chkModificationAllowed.Name = "chkModificationAllowed"
        Me.chkModificationAllowed.Size = New System.Drawing.Size(152, 24)

        Me.chkModificationAllowed.SkipBackColorOverride = False
        Me.chkModificationAllowed.SkipFontOverride = False
        Me.chkModificationAllowed.SkipForeColorOverride = False
        Me.chkModificationAllowed.TabIndex = 3
        Me.chkModificationAllowed.Text = "Modification Allowed"
        Me.chkModificationAllowed.UseVisualStyleBackColor = False
        '
        'chkSquareOffAllowed
        '
        Me.chkSquareOffAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))

        Me.chkSquareOffAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkSquareOffAllowed.Location = New System.Drawing.Point(16, 72)
        Me.chkSquareOffAllowed.Name = "chkSquareOffAllowed"
        Me.chkSquareOffAllowed.Size = New System.Drawing.Size(152, 24)

        Me.chkSquareOffAllowed.SkipBackColorOverride = False
        Me.chkSquareOffAllowed.SkipFontOverride = False
        Me.chkSquareOffAllowed.SkipForeColorOverride = False
        Me.chkSquareOffAllowed.TabIndex = 2
        Me.chkSquareOffAllowed.Text = "Square-Off Allowed"
        Me.chkSquareOffAllowed.UseVisualStyleBackColor = False
        '
        'chkSellAllowed
        '
        Me.chkSellAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))

        Me.chkSellAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkSellAllowed.Location = New System.Drawing.Point(16, 48)
        Me.chkSellAllowed.Name = "chkSellAllowed"
        Me.chkSellAllowed.Size = New System.Drawing.Size(152, 24)

        Me.chkSellAllowed.SkipBackColorOverride = False
        Me.chkSellAllowed.SkipFontOverride = False
        Me.chkSellAllowed.SkipForeColorOverride = False
        Me.chkSellAllowed.TabIndex = 1
        Me.chkSellAllowed.Text = "Sell Allowed"
        Me.chkSellAllowed.UseVisualStyleBackColor = False
        '
        'chkBuyAllowed
        '
        Me.chkBuyAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))

        Me.chkBuyAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkBuyAllowed.Location = New System.Drawing.Point(16, 24)
        Me.chkBuyAllowed.Name = "chkBuyAllowed"
        Me.chkBuyAllowed.Size = New System.Drawing.Size(152, 24)

        Me.chkBuyAllowed.SkipBackColorOverride = False
        Me.chkBuyAllowed.SkipFontOverride = False
        Me.chkBuyAllowed.SkipForeColorOverride = False
        Me.chkBuyAllowed.TabIndex = 0
        Me.chkBuyAllowed.Text = "Buy Allowed"
        Me.chkBuyAllowed.UseVisualStyleBackColor = False
        '
        'chkCancellationAllowed
        '
        Me.chkCancellationAllowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))

        Me.chkCancellationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancellationAllowed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkCancellationAllowed.Location = New System.Drawing.Point(16, 120)
        Me.chkCancellationAllowed.Name = "chkCancellationAllowed"
        Me.chkCancellationAllowed.Size = New System.Drawing.Size(152, 24)

        Me.chkCancellationAllowed.SkipBackColorOverride = False
        Me.chkCancellationAllowed.SkipFontOverride = False
        Me.chkCancellationAllowed.SkipForeColorOverride = False
        Me.chkCancellationAllowed.TabIndex = 4
        Me.chkCancellationAllowed.Text = "Cancellation Allowed "
        Me.chkCancellationAllowed.UseVisualStyleBackColor = False
        '
        'lblBuyBack
        '
        Me.lblBuyBack.AutoSize = True
        Me.lblBuyBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyBack.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblBuyBack.Location = New System.Drawing.Point(8, 112)
        Me.lblBuyBack.Name = "lblBuyBack"
        Me.lblBuyBack.Size = New System.Drawing.Size(56, 13)

        Me.lblBuyBack.SkipBackColorOverride = False
        Me.lblBuyBack.SkipFontOverride = False
        Me.lblBuyBack.SkipForeColorOverride = False
        Me.lblBuyBack.TabIndex = 39
        Me.lblBuyBack.Text = " Buy Back"
        '
        'lblCorporateAction
        '
        Me.lblCorporateAction.AutoSize = True
        Me.lblCorporateAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCorporateAction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblCorporateAction.Location = New System.Drawing.Point(8, 16)
        Me.lblCorporateAction.Name = "lblCorporateAction"
        Me.lblCorporateAction.Size = New System.Drawing.Size(92, 13)

        Me.lblCorporateAction.SkipBackColorOverride = False
        Me.lblCorporateAction.SkipFontOverride = False
        Me.lblCorporateAction.SkipForeColorOverride = False
        Me.lblCorporateAction.TabIndex = 38
        Me.lblCorporateAction.Text = "  Corporate Action"
        '
        'lblSecCompanyName
        '
        Me.lblSecCompanyName.AutoSize = True
        Me.lblSecCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecCompanyName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblSecCompanyName.Location = New System.Drawing.Point(8, 88)
        Me.lblSecCompanyName.Name = "lblSecCompanyName"
        Me.lblSecCompanyName.Size = New System.Drawing.Size(85, 13)

        Me.lblSecCompanyName.SkipBackColorOverride = False
        Me.lblSecCompanyName.SkipFontOverride = False
        Me.lblSecCompanyName.SkipForeColorOverride = False
        Me.lblSecCompanyName.TabIndex = 37
        Me.lblSecCompanyName.Text = " Company Name"
        '
        'lblSCSeries
        '
        Me.lblSCSeries.AutoSize = True
        Me.lblSCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblSCSeries.Location = New System.Drawing.Point(8, 64)
        Me.lblSCSeries.Name = "lblSCSeries"
        Me.lblSCSeries.Size = New System.Drawing.Size(80, 13)

        Me.lblSCSeries.SkipBackColorOverride = False
        Me.lblSCSeries.SkipFontOverride = False
        Me.lblSCSeries.SkipForeColorOverride = False
        Me.lblSCSeries.TabIndex = 36
        Me.lblSCSeries.Text = " Security Series"
        '
        'lblSCSymbol
        '
        Me.lblSCSymbol.AutoSize = True
        Me.lblSCSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblSCSymbol.Location = New System.Drawing.Point(8, 40)
        Me.lblSCSymbol.Name = "lblSCSymbol"
        Me.lblSCSymbol.Size = New System.Drawing.Size(85, 13)

        Me.lblSCSymbol.SkipBackColorOverride = False
        Me.lblSCSymbol.SkipFontOverride = False
        Me.lblSCSymbol.SkipForeColorOverride = False
        Me.lblSCSymbol.TabIndex = 35
        Me.lblSCSymbol.Text = " Security Symbol"
        '
        'dtpSCCAEndDate
        '
        Me.dtpSCCAEndDate.Checked = False
        Me.dtpSCCAEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpSCCAEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpSCCAEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom

        Me.dtpSCCAEndDate.Location = New System.Drawing.Point(464, 288)
        Me.dtpSCCAEndDate.Name = "dtpSCCAEndDate"
        Me.dtpSCCAEndDate.ShowCheckBox = True
        Me.dtpSCCAEndDate.Size = New System.Drawing.Size(125, 20)
        Me.dtpSCCAEndDate.TabIndex = 7
        Me.dtpSCCAEndDate.Visible = False
        '
        'dtpSCCAStartDate
        '
        Me.dtpSCCAStartDate.Checked = False
        Me.dtpSCCAStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpSCCAStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpSCCAStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom

        Me.dtpSCCAStartDate.Location = New System.Drawing.Point(464, 264)
        Me.dtpSCCAStartDate.Name = "dtpSCCAStartDate"
        Me.dtpSCCAStartDate.ShowCheckBox = True
        Me.dtpSCCAStartDate.Size = New System.Drawing.Size(125, 20)
        Me.dtpSCCAStartDate.TabIndex = 6
        Me.dtpSCCAStartDate.Visible = False
        '
        'lblNSCFIELD4
        '
        Me.lblNSCFIELD4.AutoSize = True
        Me.lblNSCFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCFIELD4.Location = New System.Drawing.Point(8, 579)
        Me.lblNSCFIELD4.Name = "lblNSCFIELD4"
        Me.lblNSCFIELD4.Size = New System.Drawing.Size(43, 13)

        Me.lblNSCFIELD4.SkipBackColorOverride = False
        Me.lblNSCFIELD4.SkipFontOverride = False
        Me.lblNSCFIELD4.SkipForeColorOverride = False
        Me.lblNSCFIELD4.TabIndex = 89
        Me.lblNSCFIELD4.Text = "FIELD4"
        Me.lblNSCFIELD4.Visible = False
        '
        'lblNSCFIELD3
        '
        Me.lblNSCFIELD3.AutoSize = True
        Me.lblNSCFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCFIELD3.Location = New System.Drawing.Point(7, 83)
        Me.lblNSCFIELD3.Name = "lblNSCFIELD3"
        Me.lblNSCFIELD3.Size = New System.Drawing.Size(28, 13)

        Me.lblNSCFIELD3.SkipBackColorOverride = False
        Me.lblNSCFIELD3.SkipFontOverride = False
        Me.lblNSCFIELD3.SkipForeColorOverride = False
        Me.lblNSCFIELD3.TabIndex = 88
        Me.lblNSCFIELD3.Text = "ISIN"
        '
        'lblNSCFIELD2
        '
        Me.lblNSCFIELD2.AutoSize = True
        Me.lblNSCFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCFIELD2.Location = New System.Drawing.Point(8, 646)
        Me.lblNSCFIELD2.Name = "lblNSCFIELD2"
        Me.lblNSCFIELD2.Size = New System.Drawing.Size(43, 13)

        Me.lblNSCFIELD2.SkipBackColorOverride = False
        Me.lblNSCFIELD2.SkipFontOverride = False
        Me.lblNSCFIELD2.SkipForeColorOverride = False
        Me.lblNSCFIELD2.TabIndex = 90
        Me.lblNSCFIELD2.Text = "FIELD2"
        Me.lblNSCFIELD2.Visible = False
        '
        'lblNSCFIELD1
        '
        Me.lblNSCFIELD1.AutoSize = True
        Me.lblNSCFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCFIELD1.Location = New System.Drawing.Point(8, 602)
        Me.lblNSCFIELD1.Name = "lblNSCFIELD1"
        Me.lblNSCFIELD1.Size = New System.Drawing.Size(43, 13)

        Me.lblNSCFIELD1.SkipBackColorOverride = False
        Me.lblNSCFIELD1.SkipFontOverride = False
        Me.lblNSCFIELD1.SkipForeColorOverride = False
        Me.lblNSCFIELD1.TabIndex = 92
        Me.lblNSCFIELD1.Text = "FIELD1"
        Me.lblNSCFIELD1.Visible = False
        '
        'lblNSCSCID
        '
        Me.lblNSCSCID.AutoSize = True
        Me.lblNSCSCID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSCID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCSCID.Location = New System.Drawing.Point(320, 646)
        Me.lblNSCSCID.Name = "lblNSCSCID"
        Me.lblNSCSCID.Size = New System.Drawing.Size(32, 13)

        Me.lblNSCSCID.SkipBackColorOverride = False
        Me.lblNSCSCID.SkipFontOverride = False
        Me.lblNSCSCID.SkipForeColorOverride = False
        Me.lblNSCSCID.TabIndex = 91
        Me.lblNSCSCID.Text = "SCID"
        Me.lblNSCSCID.Visible = False
        '
        'lblNSCRemarks
        '
        Me.lblNSCRemarks.AutoSize = True
        Me.lblNSCRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCRemarks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCRemarks.Location = New System.Drawing.Point(7, 349)
        Me.lblNSCRemarks.Name = "lblNSCRemarks"
        Me.lblNSCRemarks.Size = New System.Drawing.Size(91, 13)

        Me.lblNSCRemarks.SkipBackColorOverride = False
        Me.lblNSCRemarks.SkipFontOverride = False
        Me.lblNSCRemarks.SkipForeColorOverride = False
        Me.lblNSCRemarks.TabIndex = 84
        Me.lblNSCRemarks.Text = "Corporate Actions"
        '
        'lblNSCBookClosureEndDate
        '
        Me.lblNSCBookClosureEndDate.AutoSize = True
        Me.lblNSCBookClosureEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCBookClosureEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCBookClosureEndDate.Location = New System.Drawing.Point(338, 451)
        Me.lblNSCBookClosureEndDate.Name = "lblNSCBookClosureEndDate"
        Me.lblNSCBookClosureEndDate.Size = New System.Drawing.Size(118, 13)

        Me.lblNSCBookClosureEndDate.SkipBackColorOverride = False
        Me.lblNSCBookClosureEndDate.SkipFontOverride = False
        Me.lblNSCBookClosureEndDate.SkipForeColorOverride = False
        Me.lblNSCBookClosureEndDate.TabIndex = 83
        Me.lblNSCBookClosureEndDate.Text = "Book Closure End Date"
        '
        'lblNSCBookClosureStartDate
        '
        Me.lblNSCBookClosureStartDate.AutoSize = True
        Me.lblNSCBookClosureStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCBookClosureStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCBookClosureStartDate.Location = New System.Drawing.Point(7, 451)
        Me.lblNSCBookClosureStartDate.Name = "lblNSCBookClosureStartDate"
        Me.lblNSCBookClosureStartDate.Size = New System.Drawing.Size(121, 13)

        Me.lblNSCBookClosureStartDate.SkipBackColorOverride = False
        Me.lblNSCBookClosureStartDate.SkipFontOverride = False
        Me.lblNSCBookClosureStartDate.SkipForeColorOverride = False
        Me.lblNSCBookClosureStartDate.TabIndex = 85
        Me.lblNSCBookClosureStartDate.Text = "Book Closure Start Date"
        '
        'lblNSCEligibilityIndicators
        '
        Me.lblNSCEligibilityIndicators.AutoSize = True
        Me.lblNSCEligibilityIndicators.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCEligibilityIndicators.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCEligibilityIndicators.Location = New System.Drawing.Point(338, 194)
        Me.lblNSCEligibilityIndicators.Name = "lblNSCEligibilityIndicators"
        Me.lblNSCEligibilityIndicators.Size = New System.Drawing.Size(90, 13)

        Me.lblNSCEligibilityIndicators.SkipBackColorOverride = False
        Me.lblNSCEligibilityIndicators.SkipFontOverride = False
        Me.lblNSCEligibilityIndicators.SkipForeColorOverride = False
        Me.lblNSCEligibilityIndicators.TabIndex = 87
        Me.lblNSCEligibilityIndicators.Text = "Eligibility Indicator"
        '
        'lblNSCNoDeliveryEndDate
        '
        Me.lblNSCNoDeliveryEndDate.AutoSize = True
        Me.lblNSCNoDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCNoDeliveryEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCNoDeliveryEndDate.Location = New System.Drawing.Point(7, 473)
        Me.lblNSCNoDeliveryEndDate.Name = "lblNSCNoDeliveryEndDate"
        Me.lblNSCNoDeliveryEndDate.Size = New System.Drawing.Size(110, 13)

        Me.lblNSCNoDeliveryEndDate.SkipBackColorOverride = False
        Me.lblNSCNoDeliveryEndDate.SkipFontOverride = False
        Me.lblNSCNoDeliveryEndDate.SkipForeColorOverride = False
        Me.lblNSCNoDeliveryEndDate.TabIndex = 86
        Me.lblNSCNoDeliveryEndDate.Text = "No Delivery End Date"
        '
        'lblNSCNoDeliveryStartDate
        '
        Me.lblNSCNoDeliveryStartDate.AutoSize = True
        Me.lblNSCNoDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCNoDeliveryStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCNoDeliveryStartDate.Location = New System.Drawing.Point(338, 473)
        Me.lblNSCNoDeliveryStartDate.Name = "lblNSCNoDeliveryStartDate"
        Me.lblNSCNoDeliveryStartDate.Size = New System.Drawing.Size(113, 13)

        Me.lblNSCNoDeliveryStartDate.SkipBackColorOverride = False
        Me.lblNSCNoDeliveryStartDate.SkipFontOverride = False
        Me.lblNSCNoDeliveryStartDate.SkipForeColorOverride = False
        Me.lblNSCNoDeliveryStartDate.TabIndex = 98
        Me.lblNSCNoDeliveryStartDate.Text = "No Delivery Start Date"
        '
        'lblNSCExpiryDate
        '
        Me.lblNSCExpiryDate.AutoSize = True
        Me.lblNSCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCExpiryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCExpiryDate.Location = New System.Drawing.Point(7, 428)
        Me.lblNSCExpiryDate.Name = "lblNSCExpiryDate"
        Me.lblNSCExpiryDate.Size = New System.Drawing.Size(42, 13)

        Me.lblNSCExpiryDate.SkipBackColorOverride = False
        Me.lblNSCExpiryDate.SkipFontOverride = False
        Me.lblNSCExpiryDate.SkipForeColorOverride = False
        Me.lblNSCExpiryDate.TabIndex = 99
        Me.lblNSCExpiryDate.Text = "ExDate"
        '
        'lblNSCRecordDate
        '
        Me.lblNSCRecordDate.AutoSize = True
        Me.lblNSCRecordDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCRecordDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCRecordDate.Location = New System.Drawing.Point(338, 428)
        Me.lblNSCRecordDate.Name = "lblNSCRecordDate"
        Me.lblNSCRecordDate.Size = New System.Drawing.Size(68, 13)

        Me.lblNSCRecordDate.SkipBackColorOverride = False
        Me.lblNSCRecordDate.SkipFontOverride = False
        Me.lblNSCRecordDate.SkipForeColorOverride = False
        Me.lblNSCRecordDate.TabIndex = 100
        Me.lblNSCRecordDate.Text = "Record Date"
        '
        'lblNSCReAdmissionDate
        '
        Me.lblNSCReAdmissionDate.AutoSize = True
        Me.lblNSCReAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCReAdmissionDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCReAdmissionDate.Location = New System.Drawing.Point(8, 303)
        Me.lblNSCReAdmissionDate.Name = "lblNSCReAdmissionDate"
        Me.lblNSCReAdmissionDate.Size = New System.Drawing.Size(96, 13)

        Me.lblNSCReAdmissionDate.SkipBackColorOverride = False
        Me.lblNSCReAdmissionDate.SkipFontOverride = False
        Me.lblNSCReAdmissionDate.SkipForeColorOverride = False
        Me.lblNSCReAdmissionDate.TabIndex = 94
        Me.lblNSCReAdmissionDate.Text = "Re-admission Date"
        '
        'lblNSCExpulsionDate
        '
        Me.lblNSCExpulsionDate.AutoSize = True
        Me.lblNSCExpulsionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCExpulsionDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCExpulsionDate.Location = New System.Drawing.Point(8, 282)
        Me.lblNSCExpulsionDate.Name = "lblNSCExpulsionDate"
        Me.lblNSCExpulsionDate.Size = New System.Drawing.Size(78, 13)

        Me.lblNSCExpulsionDate.SkipBackColorOverride = False
        Me.lblNSCExpulsionDate.SkipFontOverride = False
        Me.lblNSCExpulsionDate.SkipForeColorOverride = False
        Me.lblNSCExpulsionDate.TabIndex = 93
        Me.lblNSCExpulsionDate.Text = "Expulsion Date"
        '
        'lblNSCListingDate
        '
        Me.lblNSCListingDate.AutoSize = True
        Me.lblNSCListingDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCListingDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCListingDate.Location = New System.Drawing.Point(8, 259)
        Me.lblNSCListingDate.Name = "lblNSCListingDate"
        Me.lblNSCListingDate.Size = New System.Drawing.Size(63, 13)

        Me.lblNSCListingDate.SkipBackColorOverride = False
        Me.lblNSCListingDate.SkipFontOverride = False
        Me.lblNSCListingDate.SkipForeColorOverride = False
        Me.lblNSCListingDate.TabIndex = 97
        Me.lblNSCListingDate.Text = "Listing Date"
        '
        'lblNSCName
        '
        Me.lblNSCName.AutoSize = True
        Me.lblNSCName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCName.Location = New System.Drawing.Point(8, 8)
        Me.lblNSCName.Name = "lblNSCName"
        Me.lblNSCName.Size = New System.Drawing.Size(35, 13)

        Me.lblNSCName.SkipBackColorOverride = False
        Me.lblNSCName.SkipFontOverride = False
        Me.lblNSCName.SkipForeColorOverride = False
        Me.lblNSCName.TabIndex = 96
        Me.lblNSCName.Text = "Name"
        '
        'lblNSCTickSize
        '
        Me.lblNSCTickSize.AutoSize = True
        Me.lblNSCTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCTickSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCTickSize.Location = New System.Drawing.Point(6, 129)
        Me.lblNSCTickSize.Name = "lblNSCTickSize"
        Me.lblNSCTickSize.Size = New System.Drawing.Size(72, 13)

        Me.lblNSCTickSize.SkipBackColorOverride = False
        Me.lblNSCTickSize.SkipFontOverride = False
        Me.lblNSCTickSize.SkipForeColorOverride = False
        Me.lblNSCTickSize.TabIndex = 95
        Me.lblNSCTickSize.Text = "Tick Size (Ps)"
        '
        'lblNSCBoardLotQuantity
        '
        Me.lblNSCBoardLotQuantity.AutoSize = True
        Me.lblNSCBoardLotQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCBoardLotQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCBoardLotQuantity.Location = New System.Drawing.Point(8, 107)
        Me.lblNSCBoardLotQuantity.Name = "lblNSCBoardLotQuantity"
        Me.lblNSCBoardLotQuantity.Size = New System.Drawing.Size(56, 13)

        Me.lblNSCBoardLotQuantity.SkipBackColorOverride = False
        Me.lblNSCBoardLotQuantity.SkipFontOverride = False
        Me.lblNSCBoardLotQuantity.SkipForeColorOverride = False
        Me.lblNSCBoardLotQuantity.TabIndex = 82
        Me.lblNSCBoardLotQuantity.Text = "Board Lot "
        '
        'lblNSCIssueMaturityDate
        '
        Me.lblNSCIssueMaturityDate.AutoSize = True
        Me.lblNSCIssueMaturityDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssueMaturityDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCIssueMaturityDate.Location = New System.Drawing.Point(7, 191)
        Me.lblNSCIssueMaturityDate.Name = "lblNSCIssueMaturityDate"
        Me.lblNSCIssueMaturityDate.Size = New System.Drawing.Size(98, 13)

        Me.lblNSCIssueMaturityDate.SkipBackColorOverride = False
        Me.lblNSCIssueMaturityDate.SkipFontOverride = False
        Me.lblNSCIssueMaturityDate.SkipForeColorOverride = False
        Me.lblNSCIssueMaturityDate.TabIndex = 70
        Me.lblNSCIssueMaturityDate.Text = "Issue Maturity Date"
        '
        'lblNSCInterestPayment
        '
        Me.lblNSCInterestPayment.AutoSize = True
        Me.lblNSCInterestPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCInterestPayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCInterestPayment.Location = New System.Drawing.Point(7, 236)
        Me.lblNSCInterestPayment.Name = "lblNSCInterestPayment"
        Me.lblNSCInterestPayment.Size = New System.Drawing.Size(86, 13)

        Me.lblNSCInterestPayment.SkipBackColorOverride = False
        Me.lblNSCInterestPayment.SkipFontOverride = False
        Me.lblNSCInterestPayment.SkipForeColorOverride = False
        Me.lblNSCInterestPayment.TabIndex = 69
        Me.lblNSCInterestPayment.Text = "Interest Payment"
        '
        'lblNSCIssueStartDate
        '
        Me.lblNSCIssueStartDate.AutoSize = True
        Me.lblNSCIssueStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssueStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCIssueStartDate.Location = New System.Drawing.Point(7, 169)
        Me.lblNSCIssueStartDate.Name = "lblNSCIssueStartDate"
        Me.lblNSCIssueStartDate.Size = New System.Drawing.Size(83, 13)

        Me.lblNSCIssueStartDate.SkipBackColorOverride = False
        Me.lblNSCIssueStartDate.SkipFontOverride = False
        Me.lblNSCIssueStartDate.SkipForeColorOverride = False
        Me.lblNSCIssueStartDate.TabIndex = 72
        Me.lblNSCIssueStartDate.Text = "Issue Start Date"
        '
        'lblNSCIssueRate
        '
        Me.lblNSCIssueRate.AutoSize = True
        Me.lblNSCIssueRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssueRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCIssueRate.Location = New System.Drawing.Point(7, 213)
        Me.lblNSCIssueRate.Name = "lblNSCIssueRate"
        Me.lblNSCIssueRate.Size = New System.Drawing.Size(58, 13)

        Me.lblNSCIssueRate.SkipBackColorOverride = False
        Me.lblNSCIssueRate.SkipFontOverride = False
        Me.lblNSCIssueRate.SkipForeColorOverride = False
        Me.lblNSCIssueRate.TabIndex = 77
        Me.lblNSCIssueRate.Text = "Issue Rate"
        '
        'lblNSCAuctionStatus
        '
        Me.lblNSCAuctionStatus.AutoSize = True
        Me.lblNSCAuctionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCAuctionStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCAuctionStatus.Location = New System.Drawing.Point(8, 518)
        Me.lblNSCAuctionStatus.Name = "lblNSCAuctionStatus"
        Me.lblNSCAuctionStatus.Size = New System.Drawing.Size(76, 13)

        Me.lblNSCAuctionStatus.SkipBackColorOverride = False
        Me.lblNSCAuctionStatus.SkipFontOverride = False
        Me.lblNSCAuctionStatus.SkipForeColorOverride = False
        Me.lblNSCAuctionStatus.TabIndex = 73
        Me.lblNSCAuctionStatus.Text = "Auction Status"
        Me.lblNSCAuctionStatus.Visible = False
        '
        'lblNSCSpotStatus
        '
        Me.lblNSCSpotStatus.AutoSize = True
        Me.lblNSCSpotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSpotStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCSpotStatus.Location = New System.Drawing.Point(338, 518)
        Me.lblNSCSpotStatus.Name = "lblNSCSpotStatus"
        Me.lblNSCSpotStatus.Size = New System.Drawing.Size(62, 13)

        Me.lblNSCSpotStatus.SkipBackColorOverride = False
        Me.lblNSCSpotStatus.SkipFontOverride = False
        Me.lblNSCSpotStatus.SkipForeColorOverride = False
        Me.lblNSCSpotStatus.TabIndex = 76
        Me.lblNSCSpotStatus.Text = "Spot Status"
        Me.lblNSCSpotStatus.Visible = False
        '
        'lblNSCOddlotStatus
        '
        Me.lblNSCOddlotStatus.AutoSize = True
        Me.lblNSCOddlotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCOddlotStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCOddlotStatus.Location = New System.Drawing.Point(338, 497)
        Me.lblNSCOddlotStatus.Name = "lblNSCOddlotStatus"
        Me.lblNSCOddlotStatus.Size = New System.Drawing.Size(71, 13)

        Me.lblNSCOddlotStatus.SkipBackColorOverride = False
        Me.lblNSCOddlotStatus.SkipFontOverride = False
        Me.lblNSCOddlotStatus.SkipForeColorOverride = False
        Me.lblNSCOddlotStatus.TabIndex = 75
        Me.lblNSCOddlotStatus.Text = "Oddlot Status"
        Me.lblNSCOddlotStatus.Visible = False
        '
        'lblNSCNormalStatus
        '
        Me.lblNSCNormalStatus.AutoSize = True
        Me.lblNSCNormalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCNormalStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCNormalStatus.Location = New System.Drawing.Point(8, 497)
        Me.lblNSCNormalStatus.Name = "lblNSCNormalStatus"
        Me.lblNSCNormalStatus.Size = New System.Drawing.Size(73, 13)

        Me.lblNSCNormalStatus.SkipBackColorOverride = False
        Me.lblNSCNormalStatus.SkipFontOverride = False
        Me.lblNSCNormalStatus.SkipForeColorOverride = False
        Me.lblNSCNormalStatus.TabIndex = 80
        Me.lblNSCNormalStatus.Text = "Normal Status"
        Me.lblNSCNormalStatus.Visible = False
        '
        'lblNSCCreditRating
        '
        Me.lblNSCCreditRating.AutoSize = True
        Me.lblNSCCreditRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCCreditRating.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCCreditRating.Location = New System.Drawing.Point(8, 151)
        Me.lblNSCCreditRating.Name = "lblNSCCreditRating"
        Me.lblNSCCreditRating.Size = New System.Drawing.Size(92, 13)

        Me.lblNSCCreditRating.SkipBackColorOverride = False
        Me.lblNSCCreditRating.SkipFontOverride = False
        Me.lblNSCCreditRating.SkipForeColorOverride = False
        Me.lblNSCCreditRating.TabIndex = 81
        Me.lblNSCCreditRating.Text = "Daily Price Range"
        '
        'lblNSCFreezePercent
        '
        Me.lblNSCFreezePercent.AutoSize = True
        Me.lblNSCFreezePercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFreezePercent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCFreezePercent.Location = New System.Drawing.Point(339, 128)
        Me.lblNSCFreezePercent.Name = "lblNSCFreezePercent"
        Me.lblNSCFreezePercent.Size = New System.Drawing.Size(79, 13)

        Me.lblNSCFreezePercent.SkipBackColorOverride = False
        Me.lblNSCFreezePercent.SkipFontOverride = False
        Me.lblNSCFreezePercent.SkipForeColorOverride = False
        Me.lblNSCFreezePercent.TabIndex = 67
        Me.lblNSCFreezePercent.Text = "Freeze Percent"
        '
        'lblNSCWarningPercent
        '
        Me.lblNSCWarningPercent.AutoSize = True
        Me.lblNSCWarningPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCWarningPercent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCWarningPercent.Location = New System.Drawing.Point(339, 150)
        Me.lblNSCWarningPercent.Name = "lblNSCWarningPercent"
        Me.lblNSCWarningPercent.Size = New System.Drawing.Size(84, 13)

        Me.lblNSCWarningPercent.SkipBackColorOverride = False
        Me.lblNSCWarningPercent.SkipFontOverride = False
        Me.lblNSCWarningPercent.SkipForeColorOverride = False
        Me.lblNSCWarningPercent.TabIndex = 64
        Me.lblNSCWarningPercent.Text = "Settlement Type"
        '
        'lblNSCIssuedCapital
        '
        Me.lblNSCIssuedCapital.AutoSize = True
        Me.lblNSCIssuedCapital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssuedCapital.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCIssuedCapital.Location = New System.Drawing.Point(337, 84)
        Me.lblNSCIssuedCapital.Name = "lblNSCIssuedCapital"
        Me.lblNSCIssuedCapital.Size = New System.Drawing.Size(73, 13)

        Me.lblNSCIssuedCapital.SkipBackColorOverride = False
        Me.lblNSCIssuedCapital.SkipFontOverride = False
        Me.lblNSCIssuedCapital.SkipForeColorOverride = False
        Me.lblNSCIssuedCapital.TabIndex = 68
        Me.lblNSCIssuedCapital.Text = "Issued Capital"
        '
        'lblNSCPermittedToTrade
        '
        Me.lblNSCPermittedToTrade.AutoSize = True
        Me.lblNSCPermittedToTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCPermittedToTrade.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCPermittedToTrade.Location = New System.Drawing.Point(339, 172)
        Me.lblNSCPermittedToTrade.Name = "lblNSCPermittedToTrade"
        Me.lblNSCPermittedToTrade.Size = New System.Drawing.Size(98, 13)

        Me.lblNSCPermittedToTrade.SkipBackColorOverride = False
        Me.lblNSCPermittedToTrade.SkipFontOverride = False
        Me.lblNSCPermittedToTrade.SkipForeColorOverride = False
        Me.lblNSCPermittedToTrade.TabIndex = 65
        Me.lblNSCPermittedToTrade.Text = "Permitted To Trade"
        '
        'lblNSCInstrumentType
        '
        Me.lblNSCInstrumentType.AutoSize = True
        Me.lblNSCInstrumentType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCInstrumentType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCInstrumentType.Location = New System.Drawing.Point(337, 63)
        Me.lblNSCInstrumentType.Name = "lblNSCInstrumentType"
        Me.lblNSCInstrumentType.Size = New System.Drawing.Size(83, 13)

        Me.lblNSCInstrumentType.SkipBackColorOverride = False
        Me.lblNSCInstrumentType.SkipFontOverride = False
        Me.lblNSCInstrumentType.SkipForeColorOverride = False
        Me.lblNSCInstrumentType.TabIndex = 66
        Me.lblNSCInstrumentType.Text = "Instrument Type"
        '
        'lblNSCSeries
        '
        Me.lblNSCSeries.AutoSize = True
        Me.lblNSCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCSeries.Location = New System.Drawing.Point(8, 63)
        Me.lblNSCSeries.Name = "lblNSCSeries"
        Me.lblNSCSeries.Size = New System.Drawing.Size(36, 13)

        Me.lblNSCSeries.SkipBackColorOverride = False
        Me.lblNSCSeries.SkipFontOverride = False
        Me.lblNSCSeries.SkipForeColorOverride = False
        Me.lblNSCSeries.TabIndex = 78
        Me.lblNSCSeries.Text = "Series"
        '
        'lblNSCSymbol
        '
        Me.lblNSCSymbol.AutoSize = True
        Me.lblNSCSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCSymbol.Location = New System.Drawing.Point(8, 41)
        Me.lblNSCSymbol.Name = "lblNSCSymbol"
        Me.lblNSCSymbol.Size = New System.Drawing.Size(41, 13)

        Me.lblNSCSymbol.SkipBackColorOverride = False
        Me.lblNSCSymbol.SkipFontOverride = False
        Me.lblNSCSymbol.SkipForeColorOverride = False
        Me.lblNSCSymbol.TabIndex = 79
        Me.lblNSCSymbol.Text = "Symbol"
        '
        'lblNSCToken
        '
        Me.lblNSCToken.AutoSize = True
        Me.lblNSCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCToken.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCToken.Location = New System.Drawing.Point(337, 44)
        Me.lblNSCToken.Name = "lblNSCToken"
        Me.lblNSCToken.Size = New System.Drawing.Size(38, 13)

        Me.lblNSCToken.SkipBackColorOverride = False
        Me.lblNSCToken.SkipFontOverride = False
        Me.lblNSCToken.SkipForeColorOverride = False
        Me.lblNSCToken.TabIndex = 71
        Me.lblNSCToken.Text = "Token"
        '
        'lblNSCPurpose
        '
        Me.lblNSCPurpose.AutoSize = True
        Me.lblNSCPurpose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCPurpose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCPurpose.Location = New System.Drawing.Point(340, 588)
        Me.lblNSCPurpose.Name = "lblNSCPurpose"
        Me.lblNSCPurpose.Size = New System.Drawing.Size(46, 13)

        Me.lblNSCPurpose.SkipBackColorOverride = False
        Me.lblNSCPurpose.SkipFontOverride = False
        Me.lblNSCPurpose.SkipForeColorOverride = False
        Me.lblNSCPurpose.TabIndex = 101
        Me.lblNSCPurpose.Text = "Purpose"
        Me.lblNSCPurpose.Visible = False
        '
        'cboNSCInstrumentType
        '
        Me.cboNSCInstrumentType.ChangeBackGroundImageAtRunTime = False

        Me.cboNSCInstrumentType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboNSCInstrumentType.ForeColor = System.Drawing.Color.White

        Me.cboNSCInstrumentType.Location = New System.Drawing.Point(472, 624)
        Me.cboNSCInstrumentType.Name = "cboNSCInstrumentType"
        Me.cboNSCInstrumentType.OverrideForeColor = False

        Me.cboNSCInstrumentType.Size = New System.Drawing.Size(120, 21)
        Me.cboNSCInstrumentType.TabIndex = 104
        Me.cboNSCInstrumentType.Visible = False
        '
        'chkNSCAON
        '
        Me.chkNSCAON.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAON.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCAON.Location = New System.Drawing.Point(338, 255)
        Me.chkNSCAON.Name = "chkNSCAON"
        Me.chkNSCAON.Size = New System.Drawing.Size(133, 17)

        Me.chkNSCAON.SkipBackColorOverride = False
        Me.chkNSCAON.SkipFontOverride = False
        Me.chkNSCAON.SkipForeColorOverride = False
        Me.chkNSCAON.TabIndex = 134
        Me.chkNSCAON.Text = "AON"
        Me.chkNSCAON.UseVisualStyleBackColor = False
        '
        'chkNSCMinimumFill
        '
        Me.chkNSCMinimumFill.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCMinimumFill.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCMinimumFill.Location = New System.Drawing.Point(480, 255)
        Me.chkNSCMinimumFill.Name = "chkNSCMinimumFill"
        Me.chkNSCMinimumFill.Size = New System.Drawing.Size(128, 17)

        Me.chkNSCMinimumFill.SkipBackColorOverride = False
        Me.chkNSCMinimumFill.SkipFontOverride = False
        Me.chkNSCMinimumFill.SkipForeColorOverride = False
        Me.chkNSCMinimumFill.TabIndex = 133
        Me.chkNSCMinimumFill.Text = "Minimum Fill"
        Me.chkNSCMinimumFill.UseVisualStyleBackColor = False
        '
        'txtNSCToken
        '
        Me.txtNSCToken.BackColor = System.Drawing.Color.White

        Me.txtNSCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCToken.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCToken.Location = New System.Drawing.Point(458, 37)
        Me.txtNSCToken.Name = "txtNSCToken"
        Me.txtNSCToken.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCToken.TabIndex = 74
        '
        'txtNSCPermittedToTrade
        '
        Me.txtNSCPermittedToTrade.BackColor = System.Drawing.Color.White

        Me.txtNSCPermittedToTrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCPermittedToTrade.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCPermittedToTrade.Location = New System.Drawing.Point(458, 169)
        Me.txtNSCPermittedToTrade.Name = "txtNSCPermittedToTrade"
        Me.txtNSCPermittedToTrade.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCPermittedToTrade.TabIndex = 103
        '
        'txtNSCSeries
        '
        Me.txtNSCSeries.BackColor = System.Drawing.Color.White

        Me.txtNSCSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNSCSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCSeries.Location = New System.Drawing.Point(127, 59)
        Me.txtNSCSeries.Name = "txtNSCSeries"
        Me.txtNSCSeries.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCSeries.TabIndex = 105
        '
        'txtNSCWarningPercent
        '
        Me.txtNSCWarningPercent.BackColor = System.Drawing.Color.White

        Me.txtNSCWarningPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCWarningPercent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCWarningPercent.Location = New System.Drawing.Point(458, 147)
        Me.txtNSCWarningPercent.Name = "txtNSCWarningPercent"
        Me.txtNSCWarningPercent.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCWarningPercent.TabIndex = 107
        '
        'txtNSCPurpose
        '
        Me.txtNSCPurpose.BackColor = System.Drawing.Color.White

        Me.txtNSCPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCPurpose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCPurpose.Location = New System.Drawing.Point(438, 588)
        Me.txtNSCPurpose.Name = "txtNSCPurpose"
        Me.txtNSCPurpose.Size = New System.Drawing.Size(94, 20)
        Me.txtNSCPurpose.TabIndex = 131
        Me.txtNSCPurpose.Visible = False
        '
        'txtNSCSpotStatus
        '
        Me.txtNSCSpotStatus.BackColor = System.Drawing.Color.White

        Me.txtNSCSpotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSpotStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCSpotStatus.Location = New System.Drawing.Point(494, 518)
        Me.txtNSCSpotStatus.Name = "txtNSCSpotStatus"
        Me.txtNSCSpotStatus.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCSpotStatus.TabIndex = 112
        Me.txtNSCSpotStatus.Visible = False
        '
        'txtNSCOddlotStatus
        '
        Me.txtNSCOddlotStatus.BackColor = System.Drawing.Color.White

        Me.txtNSCOddlotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCOddlotStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCOddlotStatus.Location = New System.Drawing.Point(494, 495)
        Me.txtNSCOddlotStatus.Name = "txtNSCOddlotStatus"
        Me.txtNSCOddlotStatus.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCOddlotStatus.TabIndex = 111
        Me.txtNSCOddlotStatus.Visible = False
        '
        'txtNSCSymbol
        '
        Me.txtNSCSymbol.BackColor = System.Drawing.Color.White

        Me.txtNSCSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNSCSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCSymbol.Location = New System.Drawing.Point(127, 37)
        Me.txtNSCSymbol.Name = "txtNSCSymbol"
        Me.txtNSCSymbol.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCSymbol.TabIndex = 102
        '
        'txtNSCNormalStatus
        '
        Me.txtNSCNormalStatus.BackColor = System.Drawing.Color.White

        Me.txtNSCNormalStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNormalStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCNormalStatus.Location = New System.Drawing.Point(152, 495)
        Me.txtNSCNormalStatus.Name = "txtNSCNormalStatus"
        Me.txtNSCNormalStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCNormalStatus.TabIndex = 110
        Me.txtNSCNormalStatus.Visible = False
        '
        'txtNSCCreditRating
        '
        Me.txtNSCCreditRating.BackColor = System.Drawing.Color.White

        Me.txtNSCCreditRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCCreditRating.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCCreditRating.Location = New System.Drawing.Point(127, 147)
        Me.txtNSCCreditRating.Name = "txtNSCCreditRating"
        Me.txtNSCCreditRating.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCCreditRating.TabIndex = 109
        '
        'txtNSCTickSize
        '
        Me.txtNSCTickSize.BackColor = System.Drawing.Color.White

        Me.txtNSCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCTickSize.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCTickSize.Location = New System.Drawing.Point(127, 125)
        Me.txtNSCTickSize.Name = "txtNSCTickSize"
        Me.txtNSCTickSize.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCTickSize.TabIndex = 119
        '
        'txtNSCAuctionStatus
        '
        Me.txtNSCAuctionStatus.BackColor = System.Drawing.Color.White

        Me.txtNSCAuctionStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCAuctionStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCAuctionStatus.Location = New System.Drawing.Point(152, 518)
        Me.txtNSCAuctionStatus.Name = "txtNSCAuctionStatus"
        Me.txtNSCAuctionStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCAuctionStatus.TabIndex = 113
        Me.txtNSCAuctionStatus.Visible = False
        '
        'txtNSCFreezePercent
        '
        Me.txtNSCFreezePercent.BackColor = System.Drawing.Color.White

        Me.txtNSCFreezePercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFreezePercent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCFreezePercent.Location = New System.Drawing.Point(458, 125)
        Me.txtNSCFreezePercent.Name = "txtNSCFreezePercent"
        Me.txtNSCFreezePercent.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFreezePercent.TabIndex = 108
        '
        'txtNSCIssuedCapital
        '
        Me.txtNSCIssuedCapital.BackColor = System.Drawing.Color.White

        Me.txtNSCIssuedCapital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssuedCapital.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCIssuedCapital.Location = New System.Drawing.Point(458, 81)
        Me.txtNSCIssuedCapital.Name = "txtNSCIssuedCapital"
        Me.txtNSCIssuedCapital.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssuedCapital.TabIndex = 106
        '
        'txtNSCName
        '
        Me.txtNSCName.BackColor = System.Drawing.Color.White

        Me.txtNSCName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCName.Location = New System.Drawing.Point(127, 11)
        Me.txtNSCName.Name = "txtNSCName"
        Me.txtNSCName.Size = New System.Drawing.Size(329, 20)
        Me.txtNSCName.TabIndex = 120
        '
        'txtNSCBoardLotQuantity
        '
        Me.txtNSCBoardLotQuantity.BackColor = System.Drawing.Color.White

        Me.txtNSCBoardLotQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBoardLotQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCBoardLotQuantity.Location = New System.Drawing.Point(127, 103)
        Me.txtNSCBoardLotQuantity.Name = "txtNSCBoardLotQuantity"
        Me.txtNSCBoardLotQuantity.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCBoardLotQuantity.TabIndex = 118
        '
        'txtNSCInterestPayment
        '
        Me.txtNSCInterestPayment.BackColor = System.Drawing.Color.White

        Me.txtNSCInterestPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCInterestPayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCInterestPayment.Location = New System.Drawing.Point(127, 235)
        Me.txtNSCInterestPayment.Name = "txtNSCInterestPayment"
        Me.txtNSCInterestPayment.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCInterestPayment.TabIndex = 116
        '
        'txtNSCIssueRate
        '
        Me.txtNSCIssueRate.BackColor = System.Drawing.Color.White

        Me.txtNSCIssueRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssueRate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCIssueRate.Location = New System.Drawing.Point(127, 213)
        Me.txtNSCIssueRate.Name = "txtNSCIssueRate"
        Me.txtNSCIssueRate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssueRate.TabIndex = 114
        '
        'txtNSCEligibilityIndicators
        '
        Me.txtNSCEligibilityIndicators.BackColor = System.Drawing.Color.White

        Me.txtNSCEligibilityIndicators.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCEligibilityIndicators.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCEligibilityIndicators.Location = New System.Drawing.Point(458, 191)
        Me.txtNSCEligibilityIndicators.Name = "txtNSCEligibilityIndicators"
        Me.txtNSCEligibilityIndicators.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCEligibilityIndicators.TabIndex = 128
        '
        'lblNSCStage
        '
        Me.lblNSCStage.AutoSize = True
        Me.lblNSCStage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCStage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCStage.Location = New System.Drawing.Point(7, 330)
        Me.lblNSCStage.Name = "lblNSCStage"
        Me.lblNSCStage.Size = New System.Drawing.Size(90, 13)

        Me.lblNSCStage.SkipBackColorOverride = False
        Me.lblNSCStage.SkipFontOverride = False
        Me.lblNSCStage.SkipForeColorOverride = False
        Me.lblNSCStage.TabIndex = 84
        Me.lblNSCStage.Text = "NSE Surveillance"
        '
        'txtNSCStage
        '
        Me.txtNSCStage.BackColor = System.Drawing.Color.White

        Me.txtNSCStage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCStage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCStage.Location = New System.Drawing.Point(127, 329)
        Me.txtNSCStage.Name = "txtNSCStage"
        Me.txtNSCStage.Size = New System.Drawing.Size(481, 20)
        Me.txtNSCStage.TabIndex = 132
        '
        'txtNSCRemarks
        '
        Me.txtNSCRemarks.BackColor = System.Drawing.Color.White

        Me.txtNSCRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCRemarks.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCRemarks.Location = New System.Drawing.Point(127, 349)
        Me.txtNSCRemarks.Name = "txtNSCRemarks"
        Me.txtNSCRemarks.Size = New System.Drawing.Size(481, 20)
        Me.txtNSCRemarks.TabIndex = 132
        '
        'txtNSCFIELD4
        '
        Me.txtNSCFIELD4.BackColor = System.Drawing.Color.White

        Me.txtNSCFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCFIELD4.Location = New System.Drawing.Point(152, 579)
        Me.txtNSCFIELD4.Name = "txtNSCFIELD4"
        Me.txtNSCFIELD4.Size = New System.Drawing.Size(76, 20)
        Me.txtNSCFIELD4.TabIndex = 139
        Me.txtNSCFIELD4.Visible = False
        '
        'txtNSCSCID
        '
        Me.txtNSCSCID.BackColor = System.Drawing.Color.White

        Me.txtNSCSCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSCID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCSCID.Location = New System.Drawing.Point(320, 624)
        Me.txtNSCSCID.Name = "txtNSCSCID"
        Me.txtNSCSCID.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCSCID.TabIndex = 135
        Me.txtNSCSCID.Visible = False
        '
        'txtNSCFIELD3
        '
        Me.txtNSCFIELD3.BackColor = System.Drawing.Color.White

        Me.txtNSCFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCFIELD3.Location = New System.Drawing.Point(127, 81)
        Me.txtNSCFIELD3.Name = "txtNSCFIELD3"
        Me.txtNSCFIELD3.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFIELD3.TabIndex = 141
        '
        'txtNSCFIELD1
        '
        Me.txtNSCFIELD1.BackColor = System.Drawing.Color.White

        Me.txtNSCFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCFIELD1.Location = New System.Drawing.Point(152, 602)
        Me.txtNSCFIELD1.Name = "txtNSCFIELD1"
        Me.txtNSCFIELD1.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCFIELD1.TabIndex = 136
        Me.txtNSCFIELD1.Visible = False
        '
        'chkNSCDeleteFlag
        '
        Me.chkNSCDeleteFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCDeleteFlag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCDeleteFlag.Location = New System.Drawing.Point(338, 552)
        Me.chkNSCDeleteFlag.Name = "chkNSCDeleteFlag"
        Me.chkNSCDeleteFlag.Size = New System.Drawing.Size(134, 20)

        Me.chkNSCDeleteFlag.SkipBackColorOverride = False
        Me.chkNSCDeleteFlag.SkipFontOverride = False
        Me.chkNSCDeleteFlag.SkipForeColorOverride = False
        Me.chkNSCDeleteFlag.TabIndex = 137
        Me.chkNSCDeleteFlag.Text = "Delete Flag"
        Me.chkNSCDeleteFlag.UseVisualStyleBackColor = False
        Me.chkNSCDeleteFlag.Visible = False
        '
        'chkNSCNormalEligibility
        '
        Me.chkNSCNormalEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCNormalEligibility.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCNormalEligibility.Location = New System.Drawing.Point(338, 217)
        Me.chkNSCNormalEligibility.Name = "chkNSCNormalEligibility"
        Me.chkNSCNormalEligibility.Size = New System.Drawing.Size(134, 16)

        Me.chkNSCNormalEligibility.SkipBackColorOverride = False
        Me.chkNSCNormalEligibility.SkipFontOverride = False
        Me.chkNSCNormalEligibility.SkipForeColorOverride = False
        Me.chkNSCNormalEligibility.TabIndex = 142
        Me.chkNSCNormalEligibility.Text = "Normal Eligibility"
        Me.chkNSCNormalEligibility.UseVisualStyleBackColor = False
        '
        'chkNSCOddlotEligibility
        '
        Me.chkNSCOddlotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCOddlotEligibility.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCOddlotEligibility.Location = New System.Drawing.Point(338, 236)
        Me.chkNSCOddlotEligibility.Name = "chkNSCOddlotEligibility"
        Me.chkNSCOddlotEligibility.Size = New System.Drawing.Size(134, 17)

        Me.chkNSCOddlotEligibility.SkipBackColorOverride = False
        Me.chkNSCOddlotEligibility.SkipFontOverride = False
        Me.chkNSCOddlotEligibility.SkipForeColorOverride = False
        Me.chkNSCOddlotEligibility.TabIndex = 143
        Me.chkNSCOddlotEligibility.Text = "OddLot Eligibility"
        Me.chkNSCOddlotEligibility.UseVisualStyleBackColor = False
        '
        'chkNSCSpotEligibility
        '
        Me.chkNSCSpotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCSpotEligibility.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCSpotEligibility.Location = New System.Drawing.Point(480, 235)
        Me.chkNSCSpotEligibility.Name = "chkNSCSpotEligibility"
        Me.chkNSCSpotEligibility.Size = New System.Drawing.Size(128, 17)

        Me.chkNSCSpotEligibility.SkipBackColorOverride = False
        Me.chkNSCSpotEligibility.SkipFontOverride = False
        Me.chkNSCSpotEligibility.SkipForeColorOverride = False
        Me.chkNSCSpotEligibility.TabIndex = 144
        Me.chkNSCSpotEligibility.Text = "Spot Eligibility"
        Me.chkNSCSpotEligibility.UseVisualStyleBackColor = False
        '
        'chkNSCAuctionEligibility
        '
        Me.chkNSCAuctionEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAuctionEligibility.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCAuctionEligibility.Location = New System.Drawing.Point(480, 217)
        Me.chkNSCAuctionEligibility.Name = "chkNSCAuctionEligibility"
        Me.chkNSCAuctionEligibility.Size = New System.Drawing.Size(128, 17)

        Me.chkNSCAuctionEligibility.SkipBackColorOverride = False
        Me.chkNSCAuctionEligibility.SkipFontOverride = False
        Me.chkNSCAuctionEligibility.SkipForeColorOverride = False
        Me.chkNSCAuctionEligibility.TabIndex = 145
        Me.chkNSCAuctionEligibility.Text = "Auction Eligibility"
        Me.chkNSCAuctionEligibility.UseVisualStyleBackColor = False
        '
        'chkNSCParticipateInIndex
        '
        Me.chkNSCParticipateInIndex.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCParticipateInIndex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCParticipateInIndex.Location = New System.Drawing.Point(475, 7)
        Me.chkNSCParticipateInIndex.Name = "chkNSCParticipateInIndex"
        Me.chkNSCParticipateInIndex.Size = New System.Drawing.Size(133, 17)

        Me.chkNSCParticipateInIndex.SkipBackColorOverride = False
        Me.chkNSCParticipateInIndex.SkipFontOverride = False
        Me.chkNSCParticipateInIndex.SkipForeColorOverride = False
        Me.chkNSCParticipateInIndex.TabIndex = 146
        Me.chkNSCParticipateInIndex.Text = "Participate In Index"
        Me.chkNSCParticipateInIndex.UseVisualStyleBackColor = False
        '
        'chkNSCDividend
        '
        Me.chkNSCDividend.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCDividend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCDividend.Location = New System.Drawing.Point(480, 371)
        Me.chkNSCDividend.Name = "chkNSCDividend"
        Me.chkNSCDividend.Size = New System.Drawing.Size(128, 17)

        Me.chkNSCDividend.SkipBackColorOverride = False
        Me.chkNSCDividend.SkipFontOverride = False
        Me.chkNSCDividend.SkipForeColorOverride = False
        Me.chkNSCDividend.TabIndex = 147
        Me.chkNSCDividend.Text = "Dividend"
        Me.chkNSCDividend.UseVisualStyleBackColor = False
        '
        'chkNSCRights
        '
        Me.chkNSCRights.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCRights.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCRights.Location = New System.Drawing.Point(480, 387)
        Me.chkNSCRights.Name = "chkNSCRights"
        Me.chkNSCRights.Size = New System.Drawing.Size(128, 17)

        Me.chkNSCRights.SkipBackColorOverride = False
        Me.chkNSCRights.SkipFontOverride = False
        Me.chkNSCRights.SkipForeColorOverride = False
        Me.chkNSCRights.TabIndex = 148
        Me.chkNSCRights.Text = "Rights"
        Me.chkNSCRights.UseVisualStyleBackColor = False
        '
        'chkNSCBonus
        '
        Me.chkNSCBonus.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCBonus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCBonus.Location = New System.Drawing.Point(338, 404)
        Me.chkNSCBonus.Name = "chkNSCBonus"
        Me.chkNSCBonus.Size = New System.Drawing.Size(134, 16)

        Me.chkNSCBonus.SkipBackColorOverride = False
        Me.chkNSCBonus.SkipFontOverride = False
        Me.chkNSCBonus.SkipForeColorOverride = False
        Me.chkNSCBonus.TabIndex = 149
        Me.chkNSCBonus.Text = "Bonus"
        Me.chkNSCBonus.UseVisualStyleBackColor = False
        '
        'chkNSCInterest
        '
        Me.chkNSCInterest.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCInterest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCInterest.Location = New System.Drawing.Point(480, 404)
        Me.chkNSCInterest.Name = "chkNSCInterest"
        Me.chkNSCInterest.Size = New System.Drawing.Size(128, 16)

        Me.chkNSCInterest.SkipBackColorOverride = False
        Me.chkNSCInterest.SkipFontOverride = False
        Me.chkNSCInterest.SkipForeColorOverride = False
        Me.chkNSCInterest.TabIndex = 150
        Me.chkNSCInterest.Text = "Interest"
        Me.chkNSCInterest.UseVisualStyleBackColor = False
        '
        'chkNSCAGM
        '
        Me.chkNSCAGM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAGM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCAGM.Location = New System.Drawing.Point(338, 371)
        Me.chkNSCAGM.Name = "chkNSCAGM"
        Me.chkNSCAGM.Size = New System.Drawing.Size(134, 16)

        Me.chkNSCAGM.SkipBackColorOverride = False
        Me.chkNSCAGM.SkipFontOverride = False
        Me.chkNSCAGM.SkipForeColorOverride = False
        Me.chkNSCAGM.TabIndex = 151
        Me.chkNSCAGM.Text = "AGM"
        Me.chkNSCAGM.UseVisualStyleBackColor = False
        '
        'chkNSCEGM
        '
        Me.chkNSCEGM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCEGM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCEGM.Location = New System.Drawing.Point(338, 387)
        Me.chkNSCEGM.Name = "chkNSCEGM"
        Me.chkNSCEGM.Size = New System.Drawing.Size(134, 17)

        Me.chkNSCEGM.SkipBackColorOverride = False
        Me.chkNSCEGM.SkipFontOverride = False
        Me.chkNSCEGM.SkipForeColorOverride = False
        Me.chkNSCEGM.TabIndex = 152
        Me.chkNSCEGM.Text = "EGM"
        Me.chkNSCEGM.UseVisualStyleBackColor = False
        '
        'chkNSCFaceValue
        '
        Me.chkNSCFaceValue.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCFaceValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.chkNSCFaceValue.Location = New System.Drawing.Point(10, 555)
        Me.chkNSCFaceValue.Name = "chkNSCFaceValue"
        Me.chkNSCFaceValue.Size = New System.Drawing.Size(131, 17)

        Me.chkNSCFaceValue.SkipBackColorOverride = False
        Me.chkNSCFaceValue.SkipFontOverride = False
        Me.chkNSCFaceValue.SkipForeColorOverride = False
        Me.chkNSCFaceValue.TabIndex = 153
        Me.chkNSCFaceValue.Text = "FaceValue"
        Me.chkNSCFaceValue.UseVisualStyleBackColor = False
        Me.chkNSCFaceValue.Visible = False
        '
        'txtNSCFIELD2
        '
        Me.txtNSCFIELD2.BackColor = System.Drawing.Color.White

        Me.txtNSCFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCFIELD2.Location = New System.Drawing.Point(120, 644)
        Me.txtNSCFIELD2.Name = "txtNSCFIELD2"
        Me.txtNSCFIELD2.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFIELD2.TabIndex = 154
        Me.txtNSCFIELD2.Visible = False
        '
        'txtNSCIssueStartDate
        '
        Me.txtNSCIssueStartDate.BackColor = System.Drawing.Color.White

        Me.txtNSCIssueStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssueStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCIssueStartDate.Location = New System.Drawing.Point(127, 169)
        Me.txtNSCIssueStartDate.Name = "txtNSCIssueStartDate"
        Me.txtNSCIssueStartDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssueStartDate.TabIndex = 156
        '
        'txtNSCIssueMaturityDate
        '
        Me.txtNSCIssueMaturityDate.BackColor = System.Drawing.Color.White

        Me.txtNSCIssueMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssueMaturityDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCIssueMaturityDate.Location = New System.Drawing.Point(127, 191)
        Me.txtNSCIssueMaturityDate.Name = "txtNSCIssueMaturityDate"
        Me.txtNSCIssueMaturityDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssueMaturityDate.TabIndex = 157
        '
        'txtNSCListingDate
        '
        Me.txtNSCListingDate.BackColor = System.Drawing.Color.White

        Me.txtNSCListingDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCListingDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCListingDate.Location = New System.Drawing.Point(127, 257)
        Me.txtNSCListingDate.Name = "txtNSCListingDate"
        Me.txtNSCListingDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCListingDate.TabIndex = 158
        '
        'txtNSCExpiryDate
        '
        Me.txtNSCExpiryDate.BackColor = System.Drawing.Color.White

        Me.txtNSCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCExpiryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCExpiryDate.Location = New System.Drawing.Point(152, 428)
        Me.txtNSCExpiryDate.Name = "txtNSCExpiryDate"
        Me.txtNSCExpiryDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCExpiryDate.TabIndex = 160
        '
        'txtNSCNoDeliveryEndDate
        '
        Me.txtNSCNoDeliveryEndDate.BackColor = System.Drawing.Color.White

        Me.txtNSCNoDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNoDeliveryEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCNoDeliveryEndDate.Location = New System.Drawing.Point(152, 473)
        Me.txtNSCNoDeliveryEndDate.Name = "txtNSCNoDeliveryEndDate"
        Me.txtNSCNoDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCNoDeliveryEndDate.TabIndex = 161
        '
        'txtNSCBookClosureStartDate
        '
        Me.txtNSCBookClosureStartDate.BackColor = System.Drawing.Color.White

        Me.txtNSCBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBookClosureStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCBookClosureStartDate.Location = New System.Drawing.Point(152, 450)
        Me.txtNSCBookClosureStartDate.Name = "txtNSCBookClosureStartDate"
        Me.txtNSCBookClosureStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCBookClosureStartDate.TabIndex = 162
        '
        'txtNSCBookClosureEndDate
        '
        Me.txtNSCBookClosureEndDate.BackColor = System.Drawing.Color.White

        Me.txtNSCBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBookClosureEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCBookClosureEndDate.Location = New System.Drawing.Point(494, 450)
        Me.txtNSCBookClosureEndDate.Name = "txtNSCBookClosureEndDate"
        Me.txtNSCBookClosureEndDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCBookClosureEndDate.TabIndex = 163
        '
        'txtNSCNoDeliveryStartDate
        '
        Me.txtNSCNoDeliveryStartDate.BackColor = System.Drawing.Color.White

        Me.txtNSCNoDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNoDeliveryStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCNoDeliveryStartDate.Location = New System.Drawing.Point(494, 473)
        Me.txtNSCNoDeliveryStartDate.Name = "txtNSCNoDeliveryStartDate"
        Me.txtNSCNoDeliveryStartDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCNoDeliveryStartDate.TabIndex = 164
        '
        'txtNSCRecordDate
        '
        Me.txtNSCRecordDate.BackColor = System.Drawing.Color.White

        Me.txtNSCRecordDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCRecordDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCRecordDate.Location = New System.Drawing.Point(494, 428)
        Me.txtNSCRecordDate.Name = "txtNSCRecordDate"
        Me.txtNSCRecordDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCRecordDate.TabIndex = 165
        '
        'txtNSCExpulsionDate
        '
        Me.txtNSCExpulsionDate.BackColor = System.Drawing.Color.White

        Me.txtNSCExpulsionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCExpulsionDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCExpulsionDate.Location = New System.Drawing.Point(127, 279)
        Me.txtNSCExpulsionDate.Name = "txtNSCExpulsionDate"
        Me.txtNSCExpulsionDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCExpulsionDate.TabIndex = 166
        '
        'lblNSCFaceValue
        '
        Me.lblNSCFaceValue.AutoSize = True
        Me.lblNSCFaceValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFaceValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblNSCFaceValue.Location = New System.Drawing.Point(339, 106)
        Me.lblNSCFaceValue.Name = "lblNSCFaceValue"
        Me.lblNSCFaceValue.Size = New System.Drawing.Size(61, 13)

        Me.lblNSCFaceValue.SkipBackColorOverride = False
        Me.lblNSCFaceValue.SkipFontOverride = False
        Me.lblNSCFaceValue.SkipForeColorOverride = False
        Me.lblNSCFaceValue.TabIndex = 167
        Me.lblNSCFaceValue.Text = "Face Value"
        '
        'txtNSCFaceValue
        '
        Me.txtNSCFaceValue.BackColor = System.Drawing.Color.White

        Me.txtNSCFaceValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFaceValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCFaceValue.Location = New System.Drawing.Point(458, 103)
        Me.txtNSCFaceValue.Name = "txtNSCFaceValue"
        Me.txtNSCFaceValue.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFaceValue.TabIndex = 168
        '
        'txtNSCInstrumentType
        '
        Me.txtNSCInstrumentType.BackColor = System.Drawing.Color.White

        Me.txtNSCInstrumentType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCInstrumentType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCInstrumentType.Location = New System.Drawing.Point(458, 59)
        Me.txtNSCInstrumentType.Name = "txtNSCInstrumentType"
        Me.txtNSCInstrumentType.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCInstrumentType.TabIndex = 169
        '
        'txtNSCReAdmissionDate
        '
        Me.txtNSCReAdmissionDate.BackColor = System.Drawing.Color.White

        Me.txtNSCReAdmissionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCReAdmissionDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCReAdmissionDate.Location = New System.Drawing.Point(127, 301)
        Me.txtNSCReAdmissionDate.Name = "txtNSCReAdmissionDate"
        Me.txtNSCReAdmissionDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCReAdmissionDate.TabIndex = 159
        '
        'lblVarELM
        '
        Me.lblVarELM.AutoSize = True
        Me.lblVarELM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVarELM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.lblVarELM.Location = New System.Drawing.Point(9, 375)
        Me.lblVarELM.Name = "lblVarELM"
        Me.lblVarELM.Size = New System.Drawing.Size(97, 13)

        Me.lblVarELM.SkipBackColorOverride = False
        Me.lblVarELM.SkipFontOverride = False
        Me.lblVarELM.SkipForeColorOverride = False
        Me.lblVarELM.TabIndex = 170
        Me.lblVarELM.Text = "VaR + ELM Margin"
        '
        'txtNSCSpecificationMargin
        '
        Me.txtNSCSpecificationMargin.BackColor = System.Drawing.Color.White

        Me.txtNSCSpecificationMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSpecificationMargin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))

        Me.txtNSCSpecificationMargin.Location = New System.Drawing.Point(128, 373)
        Me.txtNSCSpecificationMargin.Name = "txtNSCSpecificationMargin"
        Me.txtNSCSpecificationMargin.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCSpecificationMargin.TabIndex = 171
        '
        'frmContractBSEEGR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)


        Me.ClientSize = New System.Drawing.Size(643, 276)
        Me.Controls.Add(Me.pnlAllControls)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = "ZALVITRO EGR Contract"
        Me.Name = "frmContractBSEEGR"
        Me.Text = "ZALVITRO EGR Contract"
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.pnlAllControls.ResumeLayout(False)
        Me.tabSecurity.ResumeLayout(False)
        Me.tapZALVITROSecurity.ResumeLayout(False)
        Me.tapZALVITROSecurity.PerformLayout()
        Me.grpSCPermissions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
