Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.txtNSCFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFIELD1.Location = New System.Drawing.Point(152, 602)
        Me.txtNSCFIELD1.Name = "txtNSCFIELD1"
        Me.txtNSCFIELD1.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCFIELD1.TabIndex = 136
        Me.txtNSCFIELD1.Visible = False
        '
        'txtNSCFIELD3
        '
        Me.txtNSCFIELD3.BackColor = System.Drawing.Color.White
        Me.txtNSCFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFIELD3.Location = New System.Drawing.Point(127, 81)
        Me.txtNSCFIELD3.Name = "txtNSCFIELD3"
        Me.txtNSCFIELD3.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFIELD3.TabIndex = 141
        '
        'txtNSCSCID
        '
        Me.txtNSCSCID.BackColor = System.Drawing.Color.White
        Me.txtNSCSCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCSCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCSCID.Location = New System.Drawing.Point(320, 624)
        Me.txtNSCSCID.Name = "txtNSCSCID"
        Me.txtNSCSCID.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCSCID.TabIndex = 135
        Me.txtNSCSCID.Visible = False
        '
        'txtNSCFIELD4
        '
        Me.txtNSCFIELD4.BackColor = System.Drawing.Color.White
        Me.txtNSCFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFIELD4.Location = New System.Drawing.Point(152, 579)
        Me.txtNSCFIELD4.Name = "txtNSCFIELD4"
        Me.txtNSCFIELD4.Size = New System.Drawing.Size(76, 20)
        Me.txtNSCFIELD4.TabIndex = 139
        Me.txtNSCFIELD4.Visible = False
        '
        'txtNSCStage
        '
        Me.txtNSCStage.BackColor = System.Drawing.Color.White
        Me.txtNSCStage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCStage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCStage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCStage.Location = New System.Drawing.Point(127, 329)
        Me.txtNSCStage.Name = "txtNSCStage"
        Me.txtNSCStage.Size = New System.Drawing.Size(481, 20)
        Me.txtNSCStage.TabIndex = 132
        '
        'txtNSCRemarks
        '
        Me.txtNSCRemarks.BackColor = System.Drawing.Color.White
        Me.txtNSCRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCRemarks.Location = New System.Drawing.Point(127, 349)
        Me.txtNSCRemarks.Name = "txtNSCRemarks"
        Me.txtNSCRemarks.Size = New System.Drawing.Size(481, 20)
        Me.txtNSCRemarks.TabIndex = 132
        '
        'txtNSCEligibilityIndicators
        '
        Me.txtNSCEligibilityIndicators.BackColor = System.Drawing.Color.White
        Me.txtNSCEligibilityIndicators.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCEligibilityIndicators.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCEligibilityIndicators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCEligibilityIndicators.Location = New System.Drawing.Point(458, 191)
        Me.txtNSCEligibilityIndicators.Name = "txtNSCEligibilityIndicators"
        Me.txtNSCEligibilityIndicators.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCEligibilityIndicators.TabIndex = 128
        '
        'txtNSCIssueRate
        '
        Me.txtNSCIssueRate.BackColor = System.Drawing.Color.White
        Me.txtNSCIssueRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCIssueRate.Location = New System.Drawing.Point(127, 213)
        Me.txtNSCIssueRate.Name = "txtNSCIssueRate"
        Me.txtNSCIssueRate.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssueRate.TabIndex = 114
        '
        'txtNSCInterestPayment
        '
        Me.txtNSCInterestPayment.BackColor = System.Drawing.Color.White
        Me.txtNSCInterestPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCInterestPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCInterestPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCInterestPayment.Location = New System.Drawing.Point(127, 235)
        Me.txtNSCInterestPayment.Name = "txtNSCInterestPayment"
        Me.txtNSCInterestPayment.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCInterestPayment.TabIndex = 116
        '
        'txtNSCBoardLotQuantity
        '
        Me.txtNSCBoardLotQuantity.BackColor = System.Drawing.Color.White
        Me.txtNSCBoardLotQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCBoardLotQuantity.Location = New System.Drawing.Point(127, 103)
        Me.txtNSCBoardLotQuantity.Name = "txtNSCBoardLotQuantity"
        Me.txtNSCBoardLotQuantity.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCBoardLotQuantity.TabIndex = 118
        '
        'txtNSCName
        '
        Me.txtNSCName.BackColor = System.Drawing.Color.White
        Me.txtNSCName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCName.Location = New System.Drawing.Point(127, 11)
        Me.txtNSCName.Name = "txtNSCName"
        Me.txtNSCName.Size = New System.Drawing.Size(329, 20)
        Me.txtNSCName.TabIndex = 120
        '
        'txtNSCIssuedCapital
        '
        Me.txtNSCIssuedCapital.BackColor = System.Drawing.Color.White
        Me.txtNSCIssuedCapital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCIssuedCapital.Location = New System.Drawing.Point(458, 81)
        Me.txtNSCIssuedCapital.Name = "txtNSCIssuedCapital"
        Me.txtNSCIssuedCapital.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCIssuedCapital.TabIndex = 106
        '
        'txtNSCFreezePercent
        '
        Me.txtNSCFreezePercent.BackColor = System.Drawing.Color.White
        Me.txtNSCFreezePercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCFreezePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCFreezePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCFreezePercent.Location = New System.Drawing.Point(458, 125)
        Me.txtNSCFreezePercent.Name = "txtNSCFreezePercent"
        Me.txtNSCFreezePercent.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCFreezePercent.TabIndex = 108
        '
        'txtNSCAuctionStatus
        '
        Me.txtNSCAuctionStatus.BackColor = System.Drawing.Color.White
        Me.txtNSCAuctionStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCAuctionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCAuctionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCAuctionStatus.Location = New System.Drawing.Point(152, 518)
        Me.txtNSCAuctionStatus.Name = "txtNSCAuctionStatus"
        Me.txtNSCAuctionStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCAuctionStatus.TabIndex = 113
        Me.txtNSCAuctionStatus.Visible = False
        '
        'txtNSCTickSize
        '
        Me.txtNSCTickSize.BackColor = System.Drawing.Color.White
        Me.txtNSCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCTickSize.Location = New System.Drawing.Point(127, 125)
        Me.txtNSCTickSize.Name = "txtNSCTickSize"
        Me.txtNSCTickSize.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCTickSize.TabIndex = 119
        '
        'txtNSCCreditRating
        '
        Me.txtNSCCreditRating.BackColor = System.Drawing.Color.White
        Me.txtNSCCreditRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCCreditRating.Location = New System.Drawing.Point(127, 147)
        Me.txtNSCCreditRating.Name = "txtNSCCreditRating"
        Me.txtNSCCreditRating.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCCreditRating.TabIndex = 109
        '
        'txtNSCNormalStatus
        '
        Me.txtNSCNormalStatus.BackColor = System.Drawing.Color.White
        Me.txtNSCNormalStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCNormalStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCNormalStatus.Location = New System.Drawing.Point(152, 495)
        Me.txtNSCNormalStatus.Name = "txtNSCNormalStatus"
        Me.txtNSCNormalStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNSCNormalStatus.TabIndex = 110
        Me.txtNSCNormalStatus.Visible = False
        '
        'txtNSCSymbol
        '
        Me.txtNSCSymbol.BackColor = System.Drawing.Color.White
        Me.txtNSCSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSymbol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNSCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCSymbol.Location = New System.Drawing.Point(127, 37)
        Me.txtNSCSymbol.Name = "txtNSCSymbol"
        Me.txtNSCSymbol.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCSymbol.TabIndex = 102
        '
        'txtNSCOddlotStatus
        '
        Me.txtNSCOddlotStatus.BackColor = System.Drawing.Color.White
        Me.txtNSCOddlotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCOddlotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCOddlotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCOddlotStatus.Location = New System.Drawing.Point(494, 495)
        Me.txtNSCOddlotStatus.Name = "txtNSCOddlotStatus"
        Me.txtNSCOddlotStatus.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCOddlotStatus.TabIndex = 111
        Me.txtNSCOddlotStatus.Visible = False
        '
        'txtNSCSpotStatus
        '
        Me.txtNSCSpotStatus.BackColor = System.Drawing.Color.White
        Me.txtNSCSpotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSpotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCSpotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCSpotStatus.Location = New System.Drawing.Point(494, 518)
        Me.txtNSCSpotStatus.Name = "txtNSCSpotStatus"
        Me.txtNSCSpotStatus.Size = New System.Drawing.Size(114, 20)
        Me.txtNSCSpotStatus.TabIndex = 112
        Me.txtNSCSpotStatus.Visible = False
        '
        'txtNSCPurpose
        '
        Me.txtNSCPurpose.BackColor = System.Drawing.Color.White
        Me.txtNSCPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCPurpose.Location = New System.Drawing.Point(438, 588)
        Me.txtNSCPurpose.Name = "txtNSCPurpose"
        Me.txtNSCPurpose.Size = New System.Drawing.Size(94, 20)
        Me.txtNSCPurpose.TabIndex = 131
        Me.txtNSCPurpose.Visible = False
        '
        'txtNSCWarningPercent
        '
        Me.txtNSCWarningPercent.BackColor = System.Drawing.Color.White
        Me.txtNSCWarningPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCWarningPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCWarningPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCWarningPercent.Location = New System.Drawing.Point(458, 147)
        Me.txtNSCWarningPercent.Name = "txtNSCWarningPercent"
        Me.txtNSCWarningPercent.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCWarningPercent.TabIndex = 107
        '
        'txtNSCSeries
        '
        Me.txtNSCSeries.BackColor = System.Drawing.Color.White
        Me.txtNSCSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSeries.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNSCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCSeries.Location = New System.Drawing.Point(127, 59)
        Me.txtNSCSeries.Name = "txtNSCSeries"
        Me.txtNSCSeries.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCSeries.TabIndex = 105
        '
        'txtNSCPermittedToTrade
        '
        Me.txtNSCPermittedToTrade.BackColor = System.Drawing.Color.White
        Me.txtNSCPermittedToTrade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCPermittedToTrade.Location = New System.Drawing.Point(458, 169)
        Me.txtNSCPermittedToTrade.Name = "txtNSCPermittedToTrade"
        Me.txtNSCPermittedToTrade.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCPermittedToTrade.TabIndex = 103
        '
        'txtNSCToken
        '
        Me.txtNSCToken.BackColor = System.Drawing.Color.White
        Me.txtNSCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNSCToken.Location = New System.Drawing.Point(458, 37)
        Me.txtNSCToken.Name = "txtNSCToken"
        Me.txtNSCToken.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCToken.TabIndex = 74
        '
        'chkNSCMinimumFill
        '
        Me.chkNSCMinimumFill.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCMinimumFill.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCMinimumFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCMinimumFill.ForeColor = System.Drawing.SystemColors.ControlText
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
        'chkNSCAON
        '
        Me.chkNSCAON.BackColor = System.Drawing.SystemColors.Control
        Me.chkNSCAON.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNSCAON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkNSCAON.ForeColor = System.Drawing.SystemColors.ControlText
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
        'cboNSCInstrumentType
        '
        Me.cboNSCInstrumentType.ChangeBackGroundImageAtRunTime = False
        Me.cboNSCInstrumentType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboNSCInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cboNSCInstrumentType.ForeColor = System.Drawing.Color.White
        Me.cboNSCInstrumentType.Location = New System.Drawing.Point(472, 624)
        Me.cboNSCInstrumentType.Name = "cboNSCInstrumentType"
        Me.cboNSCInstrumentType.OverrideForeColor = False
        Me.cboNSCInstrumentType.Size = New System.Drawing.Size(120, 21)
        Me.cboNSCInstrumentType.TabIndex = 104
        Me.cboNSCInstrumentType.Visible = False
        '
        'lblNSCPurpose
        '
        Me.lblNSCPurpose.AutoSize = True
        Me.lblNSCPurpose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCPurpose.ForeColor = System.Drawing.SystemColors.ControlText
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
        'lblNSCToken
        '
        Me.lblNSCToken.AutoSize = True
        Me.lblNSCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCToken.Location = New System.Drawing.Point(337, 44)
        Me.lblNSCToken.Name = "lblNSCToken"
        Me.lblNSCToken.Size = New System.Drawing.Size(38, 13)
        Me.lblNSCToken.SkipBackColorOverride = False
        Me.lblNSCToken.SkipFontOverride = False
        Me.lblNSCToken.SkipForeColorOverride = False
        Me.lblNSCToken.TabIndex = 71
        Me.lblNSCToken.Text = "Token"
        '
        'lblNSCSymbol
        '
        Me.lblNSCSymbol.AutoSize = True
        Me.lblNSCSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCSymbol.Location = New System.Drawing.Point(8, 41)
        Me.lblNSCSymbol.Name = "lblNSCSymbol"
        Me.lblNSCSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblNSCSymbol.SkipBackColorOverride = False
        Me.lblNSCSymbol.SkipFontOverride = False
        Me.lblNSCSymbol.SkipForeColorOverride = False
        Me.lblNSCSymbol.TabIndex = 79
        Me.lblNSCSymbol.Text = "Symbol"
        '
        'lblNSCSeries
        '
        Me.lblNSCSeries.AutoSize = True
        Me.lblNSCSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCSeries.Location = New System.Drawing.Point(8, 63)
        Me.lblNSCSeries.Name = "lblNSCSeries"
        Me.lblNSCSeries.Size = New System.Drawing.Size(36, 13)
        Me.lblNSCSeries.SkipBackColorOverride = False
        Me.lblNSCSeries.SkipFontOverride = False
        Me.lblNSCSeries.SkipForeColorOverride = False
        Me.lblNSCSeries.TabIndex = 78
        Me.lblNSCSeries.Text = "Series"
        '
        'lblNSCInstrumentType
        '
        Me.lblNSCInstrumentType.AutoSize = True
        Me.lblNSCInstrumentType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCInstrumentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCInstrumentType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCInstrumentType.Location = New System.Drawing.Point(337, 63)
        Me.lblNSCInstrumentType.Name = "lblNSCInstrumentType"
        Me.lblNSCInstrumentType.Size = New System.Drawing.Size(83, 13)
        Me.lblNSCInstrumentType.SkipBackColorOverride = False
        Me.lblNSCInstrumentType.SkipFontOverride = False
        Me.lblNSCInstrumentType.SkipForeColorOverride = False
        Me.lblNSCInstrumentType.TabIndex = 66
        Me.lblNSCInstrumentType.Text = "Instrument Type"
        '
        'lblNSCPermittedToTrade
        '
        Me.lblNSCPermittedToTrade.AutoSize = True
        Me.lblNSCPermittedToTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCPermittedToTrade.Location = New System.Drawing.Point(339, 172)
        Me.lblNSCPermittedToTrade.Name = "lblNSCPermittedToTrade"
        Me.lblNSCPermittedToTrade.Size = New System.Drawing.Size(98, 13)
        Me.lblNSCPermittedToTrade.SkipBackColorOverride = False
        Me.lblNSCPermittedToTrade.SkipFontOverride = False
        Me.lblNSCPermittedToTrade.SkipForeColorOverride = False
        Me.lblNSCPermittedToTrade.TabIndex = 65
        Me.lblNSCPermittedToTrade.Text = "Permitted To Trade"
        '
        'lblNSCIssuedCapital
        '
        Me.lblNSCIssuedCapital.AutoSize = True
        Me.lblNSCIssuedCapital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCIssuedCapital.Location = New System.Drawing.Point(337, 84)
        Me.lblNSCIssuedCapital.Name = "lblNSCIssuedCapital"
        Me.lblNSCIssuedCapital.Size = New System.Drawing.Size(73, 13)
        Me.lblNSCIssuedCapital.SkipBackColorOverride = False
        Me.lblNSCIssuedCapital.SkipFontOverride = False
        Me.lblNSCIssuedCapital.SkipForeColorOverride = False
        Me.lblNSCIssuedCapital.TabIndex = 68
        Me.lblNSCIssuedCapital.Text = "Issued Capital"
        '
        'lblNSCWarningPercent
        '
        Me.lblNSCWarningPercent.AutoSize = True
        Me.lblNSCWarningPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCWarningPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCWarningPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCWarningPercent.Location = New System.Drawing.Point(339, 150)
        Me.lblNSCWarningPercent.Name = "lblNSCWarningPercent"
        Me.lblNSCWarningPercent.Size = New System.Drawing.Size(87, 13)
        Me.lblNSCWarningPercent.SkipBackColorOverride = False
        Me.lblNSCWarningPercent.SkipFontOverride = False
        Me.lblNSCWarningPercent.SkipForeColorOverride = False
        Me.lblNSCWarningPercent.TabIndex = 64
        Me.lblNSCWarningPercent.Text = "Settlement Type"
        '
        'lblNSCFreezePercent
        '
        Me.lblNSCFreezePercent.AutoSize = True
        Me.lblNSCFreezePercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFreezePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCFreezePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCFreezePercent.Location = New System.Drawing.Point(339, 128)
        Me.lblNSCFreezePercent.Name = "lblNSCFreezePercent"
        Me.lblNSCFreezePercent.Size = New System.Drawing.Size(79, 13)
        Me.lblNSCFreezePercent.SkipBackColorOverride = False
        Me.lblNSCFreezePercent.SkipFontOverride = False
        Me.lblNSCFreezePercent.SkipForeColorOverride = False
        Me.lblNSCFreezePercent.TabIndex = 67
        Me.lblNSCFreezePercent.Text = "Freeze Percent"
        '
        'lblNSCCreditRating
        '
        Me.lblNSCCreditRating.AutoSize = True
        Me.lblNSCCreditRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCCreditRating.Location = New System.Drawing.Point(8, 151)
        Me.lblNSCCreditRating.Name = "lblNSCCreditRating"
        Me.lblNSCCreditRating.Size = New System.Drawing.Size(92, 13)
        Me.lblNSCCreditRating.SkipBackColorOverride = False
        Me.lblNSCCreditRating.SkipFontOverride = False
        Me.lblNSCCreditRating.SkipForeColorOverride = False
        Me.lblNSCCreditRating.TabIndex = 81
        Me.lblNSCCreditRating.Text = "Daily Price Range"
        '
        'lblNSCNormalStatus
        '
        Me.lblNSCNormalStatus.AutoSize = True
        Me.lblNSCNormalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCNormalStatus.ForeColor = System.Drawing.SystemColors.ControlText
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
        'lblNSCOddlotStatus
        '
        Me.lblNSCOddlotStatus.AutoSize = True
        Me.lblNSCOddlotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCOddlotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCOddlotStatus.ForeColor = System.Drawing.SystemColors.ControlText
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
        'lblNSCSpotStatus
        '
        Me.lblNSCSpotStatus.AutoSize = True
        Me.lblNSCSpotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSpotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCSpotStatus.ForeColor = System.Drawing.SystemColors.ControlText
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
        'lblNSCAuctionStatus
        '
        Me.lblNSCAuctionStatus.AutoSize = True
        Me.lblNSCAuctionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCAuctionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCAuctionStatus.ForeColor = System.Drawing.SystemColors.ControlText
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
        'lblNSCIssueRate
        '
        Me.lblNSCIssueRate.AutoSize = True
        Me.lblNSCIssueRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCIssueRate.Location = New System.Drawing.Point(7, 213)
        Me.lblNSCIssueRate.Name = "lblNSCIssueRate"
        Me.lblNSCIssueRate.Size = New System.Drawing.Size(58, 13)
        Me.lblNSCIssueRate.SkipBackColorOverride = False
        Me.lblNSCIssueRate.SkipFontOverride = False
        Me.lblNSCIssueRate.SkipForeColorOverride = False
        Me.lblNSCIssueRate.TabIndex = 77
        Me.lblNSCIssueRate.Text = "Issue Rate"
        '
        'lblNSCIssueStartDate
        '
        Me.lblNSCIssueStartDate.AutoSize = True
        Me.lblNSCIssueStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCIssueStartDate.Location = New System.Drawing.Point(7, 169)
        Me.lblNSCIssueStartDate.Name = "lblNSCIssueStartDate"
        Me.lblNSCIssueStartDate.Size = New System.Drawing.Size(83, 13)
        Me.lblNSCIssueStartDate.SkipBackColorOverride = False
        Me.lblNSCIssueStartDate.SkipFontOverride = False
        Me.lblNSCIssueStartDate.SkipForeColorOverride = False
        Me.lblNSCIssueStartDate.TabIndex = 72
        Me.lblNSCIssueStartDate.Text = "Issue Start Date"
        '
        'lblNSCInterestPayment
        '
        Me.lblNSCInterestPayment.AutoSize = True
        Me.lblNSCInterestPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCInterestPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCInterestPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCInterestPayment.Location = New System.Drawing.Point(7, 236)
        Me.lblNSCInterestPayment.Name = "lblNSCInterestPayment"
        Me.lblNSCInterestPayment.Size = New System.Drawing.Size(86, 13)
        Me.lblNSCInterestPayment.SkipBackColorOverride = False
        Me.lblNSCInterestPayment.SkipFontOverride = False
        Me.lblNSCInterestPayment.SkipForeColorOverride = False
        Me.lblNSCInterestPayment.TabIndex = 69
        Me.lblNSCInterestPayment.Text = "Interest Payment"
        '
        'lblNSCIssueMaturityDate
        '
        Me.lblNSCIssueMaturityDate.AutoSize = True
        Me.lblNSCIssueMaturityDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCIssueMaturityDate.Location = New System.Drawing.Point(7, 191)
        Me.lblNSCIssueMaturityDate.Name = "lblNSCIssueMaturityDate"
        Me.lblNSCIssueMaturityDate.Size = New System.Drawing.Size(98, 13)
        Me.lblNSCIssueMaturityDate.SkipBackColorOverride = False
        Me.lblNSCIssueMaturityDate.SkipFontOverride = False
        Me.lblNSCIssueMaturityDate.SkipForeColorOverride = False
        Me.lblNSCIssueMaturityDate.TabIndex = 70
        Me.lblNSCIssueMaturityDate.Text = "Issue Maturity Date"
        '
        'lblNSCBoardLotQuantity
        '
        Me.lblNSCBoardLotQuantity.AutoSize = True
        Me.lblNSCBoardLotQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCBoardLotQuantity.Location = New System.Drawing.Point(8, 107)
        Me.lblNSCBoardLotQuantity.Name = "lblNSCBoardLotQuantity"
        Me.lblNSCBoardLotQuantity.Size = New System.Drawing.Size(56, 13)
        Me.lblNSCBoardLotQuantity.SkipBackColorOverride = False
        Me.lblNSCBoardLotQuantity.SkipFontOverride = False
        Me.lblNSCBoardLotQuantity.SkipForeColorOverride = False
        Me.lblNSCBoardLotQuantity.TabIndex = 82
        Me.lblNSCBoardLotQuantity.Text = "Board Lot "
        '
        'lblNSCTickSize
        '
        Me.lblNSCTickSize.AutoSize = True
        Me.lblNSCTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCTickSize.Location = New System.Drawing.Point(6, 129)
        Me.lblNSCTickSize.Name = "lblNSCTickSize"
        Me.lblNSCTickSize.Size = New System.Drawing.Size(72, 13)
        Me.lblNSCTickSize.SkipBackColorOverride = False
        Me.lblNSCTickSize.SkipFontOverride = False
        Me.lblNSCTickSize.SkipForeColorOverride = False
        Me.lblNSCTickSize.TabIndex = 95
        Me.lblNSCTickSize.Text = "Tick Size (Ps)"
        '
        'lblNSCName
        '
        Me.lblNSCName.AutoSize = True
        Me.lblNSCName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCName.Location = New System.Drawing.Point(8, 8)
        Me.lblNSCName.Name = "lblNSCName"
        Me.lblNSCName.Size = New System.Drawing.Size(35, 13)
        Me.lblNSCName.SkipBackColorOverride = False
        Me.lblNSCName.SkipFontOverride = False
        Me.lblNSCName.SkipForeColorOverride = False
        Me.lblNSCName.TabIndex = 96
        Me.lblNSCName.Text = "Name"
        '
        'lblNSCListingDate
        '
        Me.lblNSCListingDate.AutoSize = True
        Me.lblNSCListingDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCListingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCListingDate.Location = New System.Drawing.Point(8, 259)
        Me.lblNSCListingDate.Name = "lblNSCListingDate"
        Me.lblNSCListingDate.Size = New System.Drawing.Size(63, 13)
        Me.lblNSCListingDate.SkipBackColorOverride = False
        Me.lblNSCListingDate.SkipFontOverride = False
        Me.lblNSCListingDate.SkipForeColorOverride = False
        Me.lblNSCListingDate.TabIndex = 97
        Me.lblNSCListingDate.Text = "Listing Date"
        '
        'lblNSCExpulsionDate
        '
        Me.lblNSCExpulsionDate.AutoSize = True
        Me.lblNSCExpulsionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCExpulsionDate.Location = New System.Drawing.Point(8, 282)
        Me.lblNSCExpulsionDate.Name = "lblNSCExpulsionDate"
        Me.lblNSCExpulsionDate.Size = New System.Drawing.Size(78, 13)
        Me.lblNSCExpulsionDate.SkipBackColorOverride = False
        Me.lblNSCExpulsionDate.SkipFontOverride = False
        Me.lblNSCExpulsionDate.SkipForeColorOverride = False
        Me.lblNSCExpulsionDate.TabIndex = 93
        Me.lblNSCExpulsionDate.Text = "Expulsion Date"
        '
        'lblNSCReAdmissionDate
        '
        Me.lblNSCReAdmissionDate.AutoSize = True
        Me.lblNSCReAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCReAdmissionDate.Location = New System.Drawing.Point(8, 303)
        Me.lblNSCReAdmissionDate.Name = "lblNSCReAdmissionDate"
        Me.lblNSCReAdmissionDate.Size = New System.Drawing.Size(96, 13)
        Me.lblNSCReAdmissionDate.SkipBackColorOverride = False
        Me.lblNSCReAdmissionDate.SkipFontOverride = False
        Me.lblNSCReAdmissionDate.SkipForeColorOverride = False
        Me.lblNSCReAdmissionDate.TabIndex = 94
        Me.lblNSCReAdmissionDate.Text = "Re-admission Date"
        '
        'lblNSCRecordDate
        '
        Me.lblNSCRecordDate.AutoSize = True
        Me.lblNSCRecordDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCRecordDate.Location = New System.Drawing.Point(338, 428)
        Me.lblNSCRecordDate.Name = "lblNSCRecordDate"
        Me.lblNSCRecordDate.Size = New System.Drawing.Size(68, 13)
        Me.lblNSCRecordDate.SkipBackColorOverride = False
        Me.lblNSCRecordDate.SkipFontOverride = False
        Me.lblNSCRecordDate.SkipForeColorOverride = False
        Me.lblNSCRecordDate.TabIndex = 100
        Me.lblNSCRecordDate.Text = "Record Date"
        '
        'lblNSCExpiryDate
        '
        Me.lblNSCExpiryDate.AutoSize = True
        Me.lblNSCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCExpiryDate.Location = New System.Drawing.Point(7, 428)
        Me.lblNSCExpiryDate.Name = "lblNSCExpiryDate"
        Me.lblNSCExpiryDate.Size = New System.Drawing.Size(42, 13)
        Me.lblNSCExpiryDate.SkipBackColorOverride = False
        Me.lblNSCExpiryDate.SkipFontOverride = False
        Me.lblNSCExpiryDate.SkipForeColorOverride = False
        Me.lblNSCExpiryDate.TabIndex = 99
        Me.lblNSCExpiryDate.Text = "ExDate"
        '
        'lblNSCNoDeliveryStartDate
        '
        Me.lblNSCNoDeliveryStartDate.AutoSize = True
        Me.lblNSCNoDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCNoDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCNoDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCNoDeliveryStartDate.Location = New System.Drawing.Point(338, 473)
        Me.lblNSCNoDeliveryStartDate.Name = "lblNSCNoDeliveryStartDate"
        Me.lblNSCNoDeliveryStartDate.Size = New System.Drawing.Size(113, 13)
        Me.lblNSCNoDeliveryStartDate.SkipBackColorOverride = False
        Me.lblNSCNoDeliveryStartDate.SkipFontOverride = False
        Me.lblNSCNoDeliveryStartDate.SkipForeColorOverride = False
        Me.lblNSCNoDeliveryStartDate.TabIndex = 98
        Me.lblNSCNoDeliveryStartDate.Text = "No Delivery Start Date"
        '
        'lblNSCNoDeliveryEndDate
        '
        Me.lblNSCNoDeliveryEndDate.AutoSize = True
        Me.lblNSCNoDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCNoDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCNoDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCNoDeliveryEndDate.Location = New System.Drawing.Point(7, 473)
        Me.lblNSCNoDeliveryEndDate.Name = "lblNSCNoDeliveryEndDate"
        Me.lblNSCNoDeliveryEndDate.Size = New System.Drawing.Size(110, 13)
        Me.lblNSCNoDeliveryEndDate.SkipBackColorOverride = False
        Me.lblNSCNoDeliveryEndDate.SkipFontOverride = False
        Me.lblNSCNoDeliveryEndDate.SkipForeColorOverride = False
        Me.lblNSCNoDeliveryEndDate.TabIndex = 86
        Me.lblNSCNoDeliveryEndDate.Text = "No Delivery End Date"
        '
        'lblNSCEligibilityIndicators
        '
        Me.lblNSCEligibilityIndicators.AutoSize = True
        Me.lblNSCEligibilityIndicators.FlatStyle = System.Windows.Forms.FlatStyle.Flat

    End Sub
End Class
