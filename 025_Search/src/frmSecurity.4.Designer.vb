Partial Class frmSecurity
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.lblNSCEligibilityIndicators.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCEligibilityIndicators.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCEligibilityIndicators.Location = New System.Drawing.Point(338, 194)
        Me.lblNSCEligibilityIndicators.Name = "lblNSCEligibilityIndicators"
        Me.lblNSCEligibilityIndicators.Size = New System.Drawing.Size(90, 13)
        Me.lblNSCEligibilityIndicators.SkipBackColorOverride = False
        Me.lblNSCEligibilityIndicators.SkipFontOverride = False
        Me.lblNSCEligibilityIndicators.SkipForeColorOverride = False
        Me.lblNSCEligibilityIndicators.TabIndex = 87
        Me.lblNSCEligibilityIndicators.Text = "Eligibility Indicator"
        Me.lblNSCBookClosureStartDate.AutoSize = True
        Me.lblNSCBookClosureStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCBookClosureStartDate.Location = New System.Drawing.Point(7, 451)
        Me.lblNSCBookClosureStartDate.Name = "lblNSCBookClosureStartDate"
        Me.lblNSCBookClosureStartDate.Size = New System.Drawing.Size(121, 13)
        Me.lblNSCBookClosureStartDate.SkipBackColorOverride = False
        Me.lblNSCBookClosureStartDate.SkipFontOverride = False
        Me.lblNSCBookClosureStartDate.SkipForeColorOverride = False
        Me.lblNSCBookClosureStartDate.TabIndex = 85
        Me.lblNSCBookClosureStartDate.Text = "Book Closure Start Date"
        Me.lblNSCBookClosureEndDate.AutoSize = True
        Me.lblNSCBookClosureEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCBookClosureEndDate.Location = New System.Drawing.Point(338, 451)
        Me.lblNSCBookClosureEndDate.Name = "lblNSCBookClosureEndDate"
        Me.lblNSCBookClosureEndDate.Size = New System.Drawing.Size(118, 13)
        Me.lblNSCBookClosureEndDate.SkipBackColorOverride = False
        Me.lblNSCBookClosureEndDate.SkipFontOverride = False
        Me.lblNSCBookClosureEndDate.SkipForeColorOverride = False
        Me.lblNSCBookClosureEndDate.TabIndex = 83
        Me.lblNSCBookClosureEndDate.Text = "Book Closure End Date"
        Me.lblNSCStage.AutoSize = True
        Me.lblNSCStage.BackColor = System.Drawing.SystemColors.Control
        Me.lblNSCStage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCStage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCStage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCStage.Location = New System.Drawing.Point(7, 330)
        Me.lblNSCStage.Name = "lblNSCStage"
        Me.lblNSCStage.Size = New System.Drawing.Size(90, 13)
        Me.lblNSCStage.SkipBackColorOverride = False
        Me.lblNSCStage.SkipFontOverride = False
        Me.lblNSCStage.SkipForeColorOverride = False
        Me.lblNSCStage.TabIndex = 84
        Me.lblNSCStage.Text = "NSE Surveillance"
        Me.lblNSCRemarks.AutoSize = True
        Me.lblNSCRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCRemarks.Location = New System.Drawing.Point(7, 349)
        Me.lblNSCRemarks.Name = "lblNSCRemarks"
        Me.lblNSCRemarks.Size = New System.Drawing.Size(91, 13)
        Me.lblNSCRemarks.SkipBackColorOverride = False
        Me.lblNSCRemarks.SkipFontOverride = False
        Me.lblNSCRemarks.SkipForeColorOverride = False
        Me.lblNSCRemarks.TabIndex = 84
        Me.lblNSCRemarks.Text = "Corporate Actions"
        Me.lblNSCSCID.AutoSize = True
        Me.lblNSCSCID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCSCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCSCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCSCID.Location = New System.Drawing.Point(320, 646)
        Me.lblNSCSCID.Name = "lblNSCSCID"
        Me.lblNSCSCID.Size = New System.Drawing.Size(32, 13)
        Me.lblNSCSCID.SkipBackColorOverride = False
        Me.lblNSCSCID.SkipFontOverride = False
        Me.lblNSCSCID.SkipForeColorOverride = False
        Me.lblNSCSCID.TabIndex = 91
        Me.lblNSCSCID.Text = "SCID"
        Me.lblNSCSCID.Visible = False
        Me.lblNSCFIELD1.AutoSize = True
        Me.lblNSCFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCFIELD1.Location = New System.Drawing.Point(8, 602)
        Me.lblNSCFIELD1.Name = "lblNSCFIELD1"
        Me.lblNSCFIELD1.Size = New System.Drawing.Size(43, 13)
        Me.lblNSCFIELD1.SkipBackColorOverride = False
        Me.lblNSCFIELD1.SkipFontOverride = False
        Me.lblNSCFIELD1.SkipForeColorOverride = False
        Me.lblNSCFIELD1.TabIndex = 92
        Me.lblNSCFIELD1.Text = "FIELD1"
        Me.lblNSCFIELD1.Visible = False
        Me.lblNSCFIELD2.AutoSize = True
        Me.lblNSCFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCFIELD2.Location = New System.Drawing.Point(8, 646)
        Me.lblNSCFIELD2.Name = "lblNSCFIELD2"
        Me.lblNSCFIELD2.Size = New System.Drawing.Size(43, 13)
        Me.lblNSCFIELD2.SkipBackColorOverride = False
        Me.lblNSCFIELD2.SkipFontOverride = False
        Me.lblNSCFIELD2.SkipForeColorOverride = False
        Me.lblNSCFIELD2.TabIndex = 90
        Me.lblNSCFIELD2.Text = "FIELD2"
        Me.lblNSCFIELD2.Visible = False
        Me.lblNSCFIELD3.AutoSize = True
        Me.lblNSCFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCFIELD3.Location = New System.Drawing.Point(7, 83)
        Me.lblNSCFIELD3.Name = "lblNSCFIELD3"
        Me.lblNSCFIELD3.Size = New System.Drawing.Size(28, 13)
        Me.lblNSCFIELD3.SkipBackColorOverride = False
        Me.lblNSCFIELD3.SkipFontOverride = False
        Me.lblNSCFIELD3.SkipForeColorOverride = False
        Me.lblNSCFIELD3.TabIndex = 88
        Me.lblNSCFIELD3.Text = "ISIN"
        Me.lblNSCFIELD4.AutoSize = True
        Me.lblNSCFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNSCFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblNSCFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSCFIELD4.Location = New System.Drawing.Point(8, 579)
        Me.lblNSCFIELD4.Name = "lblNSCFIELD4"
        Me.lblNSCFIELD4.Size = New System.Drawing.Size(43, 13)
        Me.lblNSCFIELD4.SkipBackColorOverride = False
        Me.lblNSCFIELD4.SkipFontOverride = False
        Me.lblNSCFIELD4.SkipForeColorOverride = False
        Me.lblNSCFIELD4.TabIndex = 89
        Me.lblNSCFIELD4.Text = "FIELD4"
        Me.lblNSCFIELD4.Visible = False
        Me.tapZALVITROSecurity.AutoScroll = True
        Me.tapZALVITROSecurity.BackColor = System.Drawing.SystemColors.Control
        Me.tapZALVITROSecurity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapZALVITROSecurity.Controls.Add(Me.txtSCStage)
        Me.tapZALVITROSecurity.Controls.Add(Me.CmpLabel1)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFaceValue)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCNonDisclosureEndDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCSpotStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBookClosureEndDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCRecordDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBookClosureStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCSpotEndDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCNonDisclosureStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCRating)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCDividendFinancialYear)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCExDateD)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCExDateR)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCDividend)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBuySpecificationMargin)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCScriptName)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCAdditionalVolatilitySellMargin)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBoardLot)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD1)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSpotEndDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSpotStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCNonDisclosureEndDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD4)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD3)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCFIELD2)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD4)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD3)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD2)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFaceValue)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCRating)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCRecordDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBookClosureEndDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBookClosureStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCDividendFinancialYear)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCISIN)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCExDateD)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCExDateB)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCExDateR)
        Me.tapZALVITROSecurity.Controls.Add(Me.btnZALVITROMapping)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBitWiseInfo)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBuySpecificationMargin)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCGroupName)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCScriptName)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSciptId)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCAdditionalVolatilitySellMargin)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCBoardLot)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCScripCode)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCFIELD1)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCISIN)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCExDateB)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCBitWiseInfo)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCSellSpecificationMargin)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCGroupName)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCScriptId)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCAdditionalVolatilityBuyMargin)
        Me.tapZALVITROSecurity.Controls.Add(Me.txtBSCScripCode)
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCSuspendedStatus)
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCNonDisclosureFlag)
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCAdditionalVolatilityFlag)
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCBroadCast)
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCBuyMarginFlag)
        Me.tapZALVITROSecurity.Controls.Add(Me.chkBSCSellMarginFlag)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCNonDisclosureStartDate)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCSellSpecificationMargin)
        Me.tapZALVITROSecurity.Controls.Add(Me.lblBSCAdditionalVolatilityBuyMargin)
        Me.tapZALVITROSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapZALVITROSecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapZALVITROSecurity.Location = New System.Drawing.Point(4, 30)
        Me.tapZALVITROSecurity.MyText = "ZALVITRO Security   "
        Me.tapZALVITROSecurity.Name = "tapZALVITROSecurity"
        Me.tapZALVITROSecurity.ShowCloseButton = False
        Me.tapZALVITROSecurity.Size = New System.Drawing.Size(642, 579)
        Me.tapZALVITROSecurity.TabIndex = 2
        Me.tapZALVITROSecurity.Text = "ZALVITRO Security   "
        Me.txtBSCFaceValue.BackColor = System.Drawing.Color.White
        Me.txtBSCFaceValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCFaceValue.Location = New System.Drawing.Point(493, 205)
        Me.txtBSCFaceValue.Name = "txtBSCFaceValue"
        Me.txtBSCFaceValue.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCFaceValue.TabIndex = 95
        Me.txtBSCNonDisclosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtBSCNonDisclosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCNonDisclosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCNonDisclosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCNonDisclosureEndDate.Location = New System.Drawing.Point(472, 319)
        Me.txtBSCNonDisclosureEndDate.Name = "txtBSCNonDisclosureEndDate"
        Me.txtBSCNonDisclosureEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCNonDisclosureEndDate.TabIndex = 163
        Me.txtBSCSpotStartDate.BackColor = System.Drawing.Color.White
        Me.txtBSCSpotStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCSpotStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCSpotStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCSpotStartDate.Location = New System.Drawing.Point(168, 342)
        Me.txtBSCSpotStartDate.Name = "txtBSCSpotStartDate"
        Me.txtBSCSpotStartDate.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCSpotStartDate.TabIndex = 162
        Me.txtBSCBookClosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtBSCBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCBookClosureEndDate.Location = New System.Drawing.Point(472, 274)
        Me.txtBSCBookClosureEndDate.Name = "txtBSCBookClosureEndDate"
        Me.txtBSCBookClosureEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCBookClosureEndDate.TabIndex = 161
        Me.txtBSCRecordDate.BackColor = System.Drawing.Color.White
        Me.txtBSCRecordDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCRecordDate.Location = New System.Drawing.Point(168, 250)
        Me.txtBSCRecordDate.Name = "txtBSCRecordDate"
        Me.txtBSCRecordDate.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCRecordDate.TabIndex = 160
        Me.txtBSCBookClosureStartDate.BackColor = System.Drawing.Color.White
        Me.txtBSCBookClosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCBookClosureStartDate.Location = New System.Drawing.Point(168, 272)
        Me.txtBSCBookClosureStartDate.Name = "txtBSCBookClosureStartDate"
        Me.txtBSCBookClosureStartDate.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCBookClosureStartDate.TabIndex = 159
        Me.txtBSCSpotEndDate.BackColor = System.Drawing.Color.White
        Me.txtBSCSpotEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCSpotEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCSpotEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCSpotEndDate.Location = New System.Drawing.Point(472, 342)
        Me.txtBSCSpotEndDate.Name = "txtBSCSpotEndDate"
        Me.txtBSCSpotEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCSpotEndDate.TabIndex = 158
        Me.txtBSCNonDisclosureStartDate.BackColor = System.Drawing.Color.White
        Me.txtBSCNonDisclosureStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCNonDisclosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCNonDisclosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCNonDisclosureStartDate.Location = New System.Drawing.Point(168, 319)
        Me.txtBSCNonDisclosureStartDate.Name = "txtBSCNonDisclosureStartDate"
        Me.txtBSCNonDisclosureStartDate.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCNonDisclosureStartDate.TabIndex = 157
        Me.txtSCStage.BackColor = System.Drawing.Color.White
        Me.txtSCStage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSCStage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSCStage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSCStage.Location = New System.Drawing.Point(168, 161)
        Me.txtSCStage.Name = "txtSCStage"
        Me.txtSCStage.Size = New System.Drawing.Size(428, 20)
        Me.txtSCStage.TabIndex = 164
        Me.txtSCStage.Visible = True
        Me.txtBSCRating.BackColor = System.Drawing.Color.White
        Me.txtBSCRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCRating.Location = New System.Drawing.Point(168, 183)
        Me.txtBSCRating.Name = "txtBSCRating"
        Me.txtBSCRating.Size = New System.Drawing.Size(428, 20)
        Me.txtBSCRating.TabIndex = 94
        Me.txtBSCDividendFinancialYear.BackColor = System.Drawing.Color.White
        Me.txtBSCDividendFinancialYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCDividendFinancialYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCDividendFinancialYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCDividendFinancialYear.Location = New System.Drawing.Point(168, 205)
        Me.txtBSCDividendFinancialYear.Name = "txtBSCDividendFinancialYear"
        Me.txtBSCDividendFinancialYear.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCDividendFinancialYear.TabIndex = 93
        Me.txtBSCExDateD.BackColor = System.Drawing.Color.White
        Me.txtBSCExDateD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCExDateD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCExDateD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCExDateD.Location = New System.Drawing.Point(168, 228)
        Me.txtBSCExDateD.Name = "txtBSCExDateD"
        Me.txtBSCExDateD.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCExDateD.TabIndex = 91
        Me.txtBSCExDateR.BackColor = System.Drawing.Color.White
        Me.txtBSCExDateR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCExDateR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCExDateR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCExDateR.Location = New System.Drawing.Point(493, 227)
        Me.txtBSCExDateR.Name = "txtBSCExDateR"
        Me.txtBSCExDateR.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCExDateR.TabIndex = 89
        Me.txtBSCDividend.BackColor = System.Drawing.Color.White
        Me.txtBSCDividend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCDividend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCDividend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCDividend.Location = New System.Drawing.Point(331, 205)
        Me.txtBSCDividend.Name = "txtBSCDividend"
        Me.txtBSCDividend.Size = New System.Drawing.Size(97, 20)
        Me.txtBSCDividend.TabIndex = 87
        Me.txtBSCBuySpecificationMargin.BackColor = System.Drawing.Color.White
        Me.txtBSCBuySpecificationMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCBuySpecificationMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCBuySpecificationMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCBuySpecificationMargin.Location = New System.Drawing.Point(168, 417)
        Me.txtBSCBuySpecificationMargin.Name = "txtBSCBuySpecificationMargin"
        Me.txtBSCBuySpecificationMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCBuySpecificationMargin.TabIndex = 85
        Me.txtBSCScriptName.BackColor = System.Drawing.Color.White
        Me.txtBSCScriptName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCScriptName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCScriptName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCScriptName.Location = New System.Drawing.Point(48, 8)
        Me.txtBSCScriptName.Name = "txtBSCScriptName"
        Me.txtBSCScriptName.Size = New System.Drawing.Size(504, 20)
        Me.txtBSCScriptName.TabIndex = 83
        Me.txtBSCAdditionalVolatilitySellMargin.BackColor = System.Drawing.Color.White
        Me.txtBSCAdditionalVolatilitySellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCAdditionalVolatilitySellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCAdditionalVolatilitySellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCAdditionalVolatilitySellMargin.Location = New System.Drawing.Point(487, 462)
        Me.txtBSCAdditionalVolatilitySellMargin.Name = "txtBSCAdditionalVolatilitySellMargin"
        Me.txtBSCAdditionalVolatilitySellMargin.Size = New System.Drawing.Size(109, 20)
        Me.txtBSCAdditionalVolatilitySellMargin.TabIndex = 81
        Me.txtBSCAdditionalVolatilitySellMargin.Visible = False
        Me.txtBSCBoardLot.BackColor = System.Drawing.Color.White
        Me.txtBSCBoardLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCBoardLot.Location = New System.Drawing.Point(472, 67)
        Me.txtBSCBoardLot.Name = "txtBSCBoardLot"
        Me.txtBSCBoardLot.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCBoardLot.TabIndex = 79
        Me.txtBSCFIELD1.BackColor = System.Drawing.Color.White
        Me.txtBSCFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCFIELD1.Location = New System.Drawing.Point(472, 89)
        Me.txtBSCFIELD1.Name = "txtBSCFIELD1"
        Me.txtBSCFIELD1.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCFIELD1.TabIndex = 77
        Me.txtBSCFIELD1.Visible = False
        Me.lblBSCSpotEndDate.AutoSize = True
        Me.lblBSCSpotEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCSpotEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCSpotEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCSpotEndDate.Location = New System.Drawing.Point(312, 342)
        Me.lblBSCSpotEndDate.Name = "lblBSCSpotEndDate"
        Me.lblBSCSpotEndDate.Size = New System.Drawing.Size(77, 13)
        Me.lblBSCSpotEndDate.SkipBackColorOverride = False
        Me.lblBSCSpotEndDate.SkipFontOverride = False
        Me.lblBSCSpotEndDate.SkipForeColorOverride = False
        Me.lblBSCSpotEndDate.TabIndex = 127
        Me.lblBSCSpotEndDate.Text = "Spot End Date"
        Me.lblBSCSpotStartDate.AutoSize = True
        Me.lblBSCSpotStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCSpotStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCSpotStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCSpotStartDate.Location = New System.Drawing.Point(8, 342)
        Me.lblBSCSpotStartDate.Name = "lblBSCSpotStartDate"
        Me.lblBSCSpotStartDate.Size = New System.Drawing.Size(80, 13)
        Me.lblBSCSpotStartDate.SkipBackColorOverride = False
        Me.lblBSCSpotStartDate.SkipFontOverride = False
        Me.lblBSCSpotStartDate.SkipForeColorOverride = False
        Me.lblBSCSpotStartDate.TabIndex = 126
        Me.lblBSCSpotStartDate.Text = "Spot Start Date"
        Me.lblBSCNonDisclosureEndDate.AutoSize = True
        Me.lblBSCNonDisclosureEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCNonDisclosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCNonDisclosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCNonDisclosureEndDate.Location = New System.Drawing.Point(312, 319)
        Me.lblBSCNonDisclosureEndDate.Name = "lblBSCNonDisclosureEndDate"
        Me.lblBSCNonDisclosureEndDate.Size = New System.Drawing.Size(116, 13)
        Me.lblBSCNonDisclosureEndDate.SkipBackColorOverride = False
        Me.lblBSCNonDisclosureEndDate.SkipFontOverride = False
        Me.lblBSCNonDisclosureEndDate.SkipForeColorOverride = False
        Me.lblBSCNonDisclosureEndDate.TabIndex = 125
        Me.lblBSCNonDisclosureEndDate.Text = "Non Delivery End Date"
        Me.txtBSCFIELD4.BackColor = System.Drawing.Color.White
        Me.txtBSCFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCFIELD4.Location = New System.Drawing.Point(493, 517)
        Me.txtBSCFIELD4.Name = "txtBSCFIELD4"
        Me.txtBSCFIELD4.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCFIELD4.TabIndex = 123
        Me.txtBSCFIELD4.Visible = False
        Me.txtBSCFIELD3.BackColor = System.Drawing.Color.White
        Me.txtBSCFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCFIELD3.Location = New System.Drawing.Point(168, 111)
        Me.txtBSCFIELD3.Name = "txtBSCFIELD3"
        Me.txtBSCFIELD3.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCFIELD3.TabIndex = 122
        Me.txtBSCFIELD3.Visible = False
        Me.txtBSCFIELD2.BackColor = System.Drawing.Color.White
        Me.txtBSCFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCFIELD2.Location = New System.Drawing.Point(326, 517)
        Me.txtBSCFIELD2.Name = "txtBSCFIELD2"
        Me.txtBSCFIELD2.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCFIELD2.TabIndex = 121
        Me.txtBSCFIELD2.Visible = False
        Me.lblBSCFIELD4.AutoSize = True
        Me.lblBSCFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCFIELD4.Location = New System.Drawing.Point(433, 517)
        Me.lblBSCFIELD4.Name = "lblBSCFIELD4"
        Me.lblBSCFIELD4.Size = New System.Drawing.Size(43, 13)
        Me.lblBSCFIELD4.SkipBackColorOverride = False
        Me.lblBSCFIELD4.SkipFontOverride = False
        Me.lblBSCFIELD4.SkipForeColorOverride = False
        Me.lblBSCFIELD4.TabIndex = 120
        Me.lblBSCFIELD4.Text = "FIELD4"
        Me.lblBSCFIELD4.Visible = False
        Me.lblBSCFIELD3.AutoSize = True
        Me.lblBSCFIELD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCFIELD3.Location = New System.Drawing.Point(8, 111)
        Me.lblBSCFIELD3.Name = "lblBSCFIELD3"
        Me.lblBSCFIELD3.Size = New System.Drawing.Size(25, 13)
        Me.lblBSCFIELD3.SkipBackColorOverride = False
        Me.lblBSCFIELD3.SkipFontOverride = False
        Me.lblBSCFIELD3.SkipForeColorOverride = False
        Me.lblBSCFIELD3.TabIndex = 119
        Me.lblBSCFIELD3.Text = "IPO"
        Me.lblBSCFIELD3.Visible = False
        Me.lblBSCFIELD2.AutoSize = True
        Me.lblBSCFIELD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCFIELD2.Location = New System.Drawing.Point(270, 517)
        Me.lblBSCFIELD2.Name = "lblBSCFIELD2"
        Me.lblBSCFIELD2.Size = New System.Drawing.Size(43, 13)
        Me.lblBSCFIELD2.SkipBackColorOverride = False
        Me.lblBSCFIELD2.SkipFontOverride = False
        Me.lblBSCFIELD2.SkipForeColorOverride = False
        Me.lblBSCFIELD2.TabIndex = 118
        Me.lblBSCFIELD2.Text = "FIELD2"
        Me.lblBSCFIELD2.Visible = False
        Me.lblBSCFaceValue.AutoSize = True
        Me.lblBSCFaceValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCFaceValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCFaceValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCFaceValue.Location = New System.Drawing.Point(432, 205)
        Me.lblBSCFaceValue.Name = "lblBSCFaceValue"
        Me.lblBSCFaceValue.Size = New System.Drawing.Size(61, 13)
        Me.lblBSCFaceValue.SkipBackColorOverride = False
        Me.lblBSCFaceValue.SkipFontOverride = False
        Me.lblBSCFaceValue.SkipForeColorOverride = False
        Me.lblBSCFaceValue.TabIndex = 117
        Me.lblBSCFaceValue.Text = "Face Value"
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(8, 162)
        Me.CmpLabel1.Name = "lblZALVITROSurveillance"
        Me.CmpLabel1.Size = New System.Drawing.Size(120, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 165
        Me.CmpLabel1.Text = "ZALVITRO Surveillance Stage"
        Me.CmpLabel1.Visible = True
        Me.lblBSCRating.AutoSize = True
        Me.lblBSCRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCRating.Location = New System.Drawing.Point(8, 183)
        Me.lblBSCRating.Name = "lblBSCRating"
        Me.lblBSCRating.Size = New System.Drawing.Size(86, 13)
        Me.lblBSCRating.SkipBackColorOverride = False
        Me.lblBSCRating.SkipFontOverride = False
        Me.lblBSCRating.SkipForeColorOverride = False
        Me.lblBSCRating.TabIndex = 116
        Me.lblBSCRating.Text = "Corporate Action"
        Me.lblBSCRecordDate.AutoSize = True
        Me.lblBSCRecordDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCRecordDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCRecordDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCRecordDate.Location = New System.Drawing.Point(8, 250)
        Me.lblBSCRecordDate.Name = "lblBSCRecordDate"
        Me.lblBSCRecordDate.Size = New System.Drawing.Size(68, 13)
        Me.lblBSCRecordDate.SkipBackColorOverride = False
        Me.lblBSCRecordDate.SkipFontOverride = False
        Me.lblBSCRecordDate.SkipForeColorOverride = False
        Me.lblBSCRecordDate.TabIndex = 115
        Me.lblBSCRecordDate.Text = "Record Date"
        Me.lblBSCBookClosureEndDate.AutoSize = True
        Me.lblBSCBookClosureEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCBookClosureEndDate.Location = New System.Drawing.Point(312, 274)
        Me.lblBSCBookClosureEndDate.Name = "lblBSCBookClosureEndDate"
        Me.lblBSCBookClosureEndDate.Size = New System.Drawing.Size(118, 13)
        Me.lblBSCBookClosureEndDate.SkipBackColorOverride = False
        Me.lblBSCBookClosureEndDate.SkipFontOverride = False
        Me.lblBSCBookClosureEndDate.SkipForeColorOverride = False
        Me.lblBSCBookClosureEndDate.TabIndex = 114
        Me.lblBSCBookClosureEndDate.Text = "Book Closure End Date"
        Me.lblBSCBookClosureStartDate.AutoSize = True
        Me.lblBSCBookClosureStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCBookClosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCBookClosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCBookClosureStartDate.Location = New System.Drawing.Point(8, 276)
        Me.lblBSCBookClosureStartDate.Name = "lblBSCBookClosureStartDate"
        Me.lblBSCBookClosureStartDate.Size = New System.Drawing.Size(121, 13)
        Me.lblBSCBookClosureStartDate.SkipBackColorOverride = False
        Me.lblBSCBookClosureStartDate.SkipFontOverride = False
        Me.lblBSCBookClosureStartDate.SkipForeColorOverride = False
        Me.lblBSCBookClosureStartDate.TabIndex = 113
        Me.lblBSCBookClosureStartDate.Text = "Book Closure Start Date"
        Me.lblBSCDividendFinancialYear.AutoSize = True
        Me.lblBSCDividendFinancialYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCDividendFinancialYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCDividendFinancialYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCDividendFinancialYear.Location = New System.Drawing.Point(8, 205)
        Me.lblBSCDividendFinancialYear.Name = "lblBSCDividendFinancialYear"
        Me.lblBSCDividendFinancialYear.Size = New System.Drawing.Size(119, 13)
        Me.lblBSCDividendFinancialYear.SkipBackColorOverride = False
        Me.lblBSCDividendFinancialYear.SkipFontOverride = False
        Me.lblBSCDividendFinancialYear.SkipForeColorOverride = False
        Me.lblBSCDividendFinancialYear.TabIndex = 112
        Me.lblBSCDividendFinancialYear.Text = "Dividend Financial Year"
        Me.lblBSCISIN.AutoSize = True
        Me.lblBSCISIN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCISIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCISIN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCISIN.Location = New System.Drawing.Point(304, 45)
        Me.lblBSCISIN.Name = "lblBSCISIN"
        Me.lblBSCISIN.Size = New System.Drawing.Size(28, 13)
        Me.lblBSCISIN.SkipBackColorOverride = False
        Me.lblBSCISIN.SkipFontOverride = False
        Me.lblBSCISIN.SkipForeColorOverride = False
        Me.lblBSCISIN.TabIndex = 111
        Me.lblBSCISIN.Text = "ISIN"
        Me.lblBSCExDateD.AutoSize = True
        Me.lblBSCExDateD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCExDateD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCExDateD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCExDateD.Location = New System.Drawing.Point(8, 226)
        Me.lblBSCExDateD.Name = "lblBSCExDateD"
        Me.lblBSCExDateD.Size = New System.Drawing.Size(56, 13)
        Me.lblBSCExDateD.SkipBackColorOverride = False
        Me.lblBSCExDateD.SkipFontOverride = False
        Me.lblBSCExDateD.SkipForeColorOverride = False
        Me.lblBSCExDateD.TabIndex = 110
        Me.lblBSCExDateD.Text = "Ex Date D"
        Me.lblBSCExDateB.AutoSize = True
        Me.lblBSCExDateB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCExDateB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCExDateB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCExDateB.Location = New System.Drawing.Point(270, 233)
        Me.lblBSCExDateB.Name = "lblBSCExDateB"
    End Sub
End Class
