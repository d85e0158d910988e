Partial Public Class frmSecurity

    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        '
        'lblStartDate
        '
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
        Me.grpSCPermissions.BackColor = System.Drawing.SystemColors.Control
        Me.grpSCPermissions.Controls.Add(Me.chkModificationAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkSquareOffAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkSellAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkBuyAllowed)
        Me.grpSCPermissions.Controls.Add(Me.chkCancellationAllowed)
        Me.grpSCPermissions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpSCPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpSCPermissions.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.chkModificationAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkModificationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModificationAllowed.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.chkSquareOffAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkSquareOffAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSquareOffAllowed.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.chkSellAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkSellAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSellAllowed.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.chkBuyAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkBuyAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBuyAllowed.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.chkCancellationAllowed.BackColor = System.Drawing.SystemColors.Control
        Me.chkCancellationAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancellationAllowed.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.lblBuyBack.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyBack.Location = New System.Drawing.Point(8, 112)
        Me.lblBuyBack.Name = "lblBuyBack"
        Me.lblBuyBack.Size = New System.Drawing.Size(60, 13)
        Me.lblBuyBack.SkipBackColorOverride = False
        Me.lblBuyBack.SkipFontOverride = False
        Me.lblBuyBack.SkipForeColorOverride = False
        Me.lblBuyBack.TabIndex = 39
        Me.lblBuyBack.Text = " Buy Back"
        '
        'lblCorporateAction
        '
        Me.lblCorporateAction.AutoSize = True
        Me.lblCorporateAction.BackColor = System.Drawing.SystemColors.Control
        Me.lblCorporateAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCorporateAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblCorporateAction.ForeColor = System.Drawing.SystemColors.ControlText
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
        Me.lblSecCompanyName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSecCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSecCompanyName.Location = New System.Drawing.Point(8, 88)
        Me.lblSecCompanyName.Name = "lblSecCompanyName"
        Me.lblSecCompanyName.Size = New System.Drawing.Size(89, 13)
        Me.lblSecCompanyName.SkipBackColorOverride = False
        Me.lblSecCompanyName.SkipFontOverride = False
        Me.lblSecCompanyName.SkipForeColorOverride = False
        Me.lblSecCompanyName.TabIndex = 37
        Me.lblSecCompanyName.Text = " Company Name"
        '
        'lblSCSeries
        '
        Me.lblSCSeries.AutoSize = True
        Me.lblSCSeries.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCSeries.Location = New System.Drawing.Point(8, 64)
        Me.lblSCSeries.Name = "lblSCSeries"
        Me.lblSCSeries.Size = New System.Drawing.Size(84, 13)
        Me.lblSCSeries.SkipBackColorOverride = False
        Me.lblSCSeries.SkipFontOverride = False
        Me.lblSCSeries.SkipForeColorOverride = False
        Me.lblSCSeries.TabIndex = 36
        Me.lblSCSeries.Text = " Security Series"
        '
        'lblSCSymbol
        '
        Me.lblSCSymbol.AutoSize = True
        Me.lblSCSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSCSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSCSymbol.Location = New System.Drawing.Point(8, 40)
        Me.lblSCSymbol.Name = "lblSCSymbol"
        Me.lblSCSymbol.Size = New System.Drawing.Size(89, 13)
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
        'tapNSESecurity
        '
        Me.tapNSESecurity.AutoScroll = True
        Me.tapNSESecurity.BackColor = System.Drawing.SystemColors.Control
        Me.tapNSESecurity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSpecificationMargin)
        Me.tapNSESecurity.Controls.Add(Me.lblVarELM)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCReAdmissionDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCInstrumentType)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFaceValue)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFaceValue)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCExpulsionDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCRecordDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCNoDeliveryStartDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCBookClosureEndDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCBookClosureStartDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCNoDeliveryEndDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCExpiryDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCListingDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssueMaturityDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssueStartDate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD2)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCFaceValue)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCEGM)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCAGM)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCInterest)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCBonus)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCRights)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCDividend)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCParticipateInIndex)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCAuctionEligibility)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCSpotEligibility)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCOddlotEligibility)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCNormalEligibility)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCDeleteFlag)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD1)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD3)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSCID)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFIELD4)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCRemarks)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCStage)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCStage)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCEligibilityIndicators)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssueRate)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCInterestPayment)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCBoardLotQuantity)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCName)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCIssuedCapital)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCFreezePercent)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCAuctionStatus)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCTickSize)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCCreditRating)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCNormalStatus)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSymbol)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCOddlotStatus)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSpotStatus)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCPurpose)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCWarningPercent)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCSeries)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCPermittedToTrade)
        Me.tapNSESecurity.Controls.Add(Me.txtNSCToken)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCMinimumFill)
        Me.tapNSESecurity.Controls.Add(Me.chkNSCAON)
        Me.tapNSESecurity.Controls.Add(Me.cboNSCInstrumentType)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCPurpose)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCToken)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSymbol)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSeries)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCInstrumentType)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCPermittedToTrade)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssuedCapital)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCWarningPercent)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFreezePercent)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCCreditRating)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCNormalStatus)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCOddlotStatus)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSpotStatus)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCAuctionStatus)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssueRate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssueStartDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCInterestPayment)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCIssueMaturityDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCBoardLotQuantity)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCTickSize)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCName)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCListingDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCExpulsionDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCReAdmissionDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCRecordDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCExpiryDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCNoDeliveryStartDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCNoDeliveryEndDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCEligibilityIndicators)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCBookClosureStartDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCBookClosureEndDate)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCRemarks)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCSCID)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD1)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD2)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD3)
        Me.tapNSESecurity.Controls.Add(Me.lblNSCFIELD4)
        Me.tapNSESecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNSESecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNSESecurity.Location = New System.Drawing.Point(4, 30)
        Me.tapNSESecurity.MyText = "NSE Security   "
        Me.tapNSESecurity.Name = "tapNSESecurity"
        Me.tapNSESecurity.ShowCloseButton = False
        Me.tapNSESecurity.Size = New System.Drawing.Size(192, 66)
        Me.tapNSESecurity.TabIndex = 1
        Me.tapNSESecurity.Text = "NSE Security   "
        '
        'txtNSCReAdmissionDate
        '
        Me.txtNSCReAdmissionDate.BackColor = System.Drawing.Color.White
        Me.txtNSCReAdmissionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCReAdmissionDate.Location = New System.Drawing.Point(127, 301)
        Me.txtNSCReAdmissionDate.Name = "txtNSCReAdmissionDate"
        Me.txtNSCReAdmissionDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCReAdmissionDate.TabIndex = 159
        '
        'txtNSCInstrumentType
        '
        Me.txtNSCInstrumentType.BackColor = System.Drawing.Color.White
        Me.txtNSCInstrumentType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCInstrumentType.Location = New System.Drawing.Point(458, 59)
        Me.txtNSCInstrumentType.Name = "txtNSCInstrumentType"
        Me.txtNSCInstrumentType.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCInstrumentType.TabIndex = 169
        '
        'txtNSCFaceValue
        '
        Me.txtNSCFaceValue.BackColor = System.Drawing.Color.White
        Me.txtNSCFaceValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFaceValue.Location = New System.Drawing.Point(458, 103)
        Me.txtNSCFaceValue.Name = "txtNSCFaceValue"
        Me.txtNSCFaceValue.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFaceValue.TabIndex = 168
        '
        'lblNSCFaceValue
        '
        Me.lblNSCFaceValue.AutoSize = True
        Me.lblNSCFaceValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblNSCFaceValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCFaceValue.Location = New System.Drawing.Point(339, 106)
        Me.lblNSCFaceValue.Name = "lblNSCFaceValue"
        Me.lblNSCFaceValue.Size = New System.Drawing.Size(61, 13)
        Me.lblNSCFaceValue.SkipBackColorOverride = False
        Me.lblNSCFaceValue.SkipFontOverride = False
        Me.lblNSCFaceValue.SkipForeColorOverride = False
        Me.lblNSCFaceValue.TabIndex = 167
        Me.lblNSCFaceValue.Text = "Face Value"
        '
        'txtNSCExpulsionDate
        '
        Me.txtNSCExpulsionDate.BackColor = System.Drawing.Color.White
        Me.txtNSCExpulsionDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCExpulsionDate.Location = New System.Drawing.Point(127, 279)
        Me.txtNSCExpulsionDate.Name = "txtNSCExpulsionDate"
        Me.txtNSCExpulsionDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCExpulsionDate.TabIndex = 166
        '
        'txtNSCRecordDate
        '
        Me.txtNSCRecordDate.BackColor = System.Drawing.Color.White
        Me.txtNSCRecordDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCRecordDate.Location = New System.Drawing.Point(494, 428)
        Me.txtNSCRecordDate.Name = "txtNSCRecordDate"
        Me.txtNSCRecordDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCRecordDate.TabIndex = 165
        '
        'txtNSCNoDeliveryStartDate
        '
        Me.txtNSCNoDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtNSCNoDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCNoDeliveryStartDate.Location = New System.Drawing.Point(494, 473)
        Me.txtNSCNoDeliveryStartDate.Name = "txtNSCNoDeliveryStartDate"
        Me.txtNSCNoDeliveryStartDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCNoDeliveryStartDate.TabIndex = 164
        '
        'txtNSCBookClosureEndDate
        '
        Me.txtNSCBookClosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtNSCBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCBookClosureEndDate.Location = New System.Drawing.Point(494, 450)
        Me.txtNSCBookClosureEndDate.Name = "txtNSCBookClosureEndDate"
        Me.txtNSCBookClosureEndDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCBookClosureEndDate.TabIndex = 163
        '
        'txtNSCBookClosureStartDate
        '
        Me.txtNSCBookClosureStartDate.BackColor = System.Drawing.Color.White
        Me.txtNSCBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCBookClosureStartDate.Location = New System.Drawing.Point(152, 450)
        Me.txtNSCBookClosureStartDate.Name = "txtNSCBookClosureStartDate"
        Me.txtNSCBookClosureStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCBookClosureStartDate.TabIndex = 162
        '
        'txtNSCNoDeliveryEndDate
        '
        Me.txtNSCNoDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtNSCNoDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCNoDeliveryEndDate.Location = New System.Drawing.Point(152, 473)
        Me.txtNSCNoDeliveryEndDate.Name = "txtNSCNoDeliveryEndDate"
        Me.txtNSCNoDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCNoDeliveryEndDate.TabIndex = 161
        '
        'txtNSCExpiryDate
        '
        Me.txtNSCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtNSCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCExpiryDate.Location = New System.Drawing.Point(152, 428)
        Me.txtNSCExpiryDate.Name = "txtNSCExpiryDate"
        Me.txtNSCExpiryDate.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCExpiryDate.TabIndex = 160
        '
        'txtNSCListingDate
        '
        Me.txtNSCListingDate.BackColor = System.Drawing.Color.White
        Me.txtNSCListingDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCListingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCListingDate.Location = New System.Drawing.Point(127, 257)
        Me.txtNSCListingDate.Name = "txtNSCListingDate"
        Me.txtNSCListingDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCListingDate.TabIndex = 158
        '
        'txtNSCIssueMaturityDate
        '
        Me.txtNSCIssueMaturityDate.BackColor = System.Drawing.Color.White
        Me.txtNSCIssueMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCIssueMaturityDate.Location = New System.Drawing.Point(127, 191)
        Me.txtNSCIssueMaturityDate.Name = "txtNSCIssueMaturityDate"
        Me.txtNSCIssueMaturityDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssueMaturityDate.TabIndex = 157
        '
        'txtNSCIssueStartDate
        '
        Me.txtNSCIssueStartDate.BackColor = System.Drawing.Color.White
        Me.txtNSCIssueStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCIssueStartDate.Location = New System.Drawing.Point(127, 169)
        Me.txtNSCIssueStartDate.Name = "txtNSCIssueStartDate"
        Me.txtNSCIssueStartDate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssueStartDate.TabIndex = 156
        '
        'txtNSCFIELD2
        '
        Me.txtNSCFIELD2.BackColor = System.Drawing.Color.White
        Me.txtNSCFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFIELD2.Location = New System.Drawing.Point(120, 644)
        Me.txtNSCFIELD2.Name = "txtNSCFIELD2"
        Me.txtNSCFIELD2.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFIELD2.TabIndex = 154
        Me.txtNSCFIELD2.Visible = False
        '
        'chkNSCFaceValue
        '
        Me.chkNSCFaceValue.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCFaceValue.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCEGM
        '
        Me.chkNSCEGM.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCEGM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCEGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCEGM.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCAGM
        '
        Me.chkNSCAGM.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCAGM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAGM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCAGM.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCInterest
        '
        Me.chkNSCInterest.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCInterest.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCInterest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCInterest.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCBonus
        '
        Me.chkNSCBonus.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCBonus.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCBonus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCBonus.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCRights
        '
        Me.chkNSCRights.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCRights.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCRights.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCDividend
        '
        Me.chkNSCDividend.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCDividend.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCDividend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCDividend.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCParticipateInIndex
        '
        Me.chkNSCParticipateInIndex.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCParticipateInIndex.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCParticipateInIndex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCParticipateInIndex.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCAuctionEligibility
        '
        Me.chkNSCAuctionEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCAuctionEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAuctionEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCAuctionEligibility.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCSpotEligibility
        '
        Me.chkNSCSpotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCSpotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCSpotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCSpotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCOddlotEligibility
        '
        Me.chkNSCOddlotEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCOddlotEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCOddlotEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCOddlotEligibility.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCNormalEligibility
        '
        Me.chkNSCNormalEligibility.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCNormalEligibility.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCNormalEligibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCNormalEligibility.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCDeleteFlag
        '
        Me.chkNSCDeleteFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCDeleteFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCDeleteFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCDeleteFlag.ForeColor = System.Drawing.SystemColors.ControlText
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
        'txtNSCFIELD1
        '
        Me.txtNSCFIELD1.BackColor = System.Drawing.Color.White
        Me.txtNSCFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    End Sub

End Class
