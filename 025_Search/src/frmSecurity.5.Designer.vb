Partial Class frmSecurity
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'lblBSCExDateB
        '
        Me.lblBSCExDateB.Size = New System.Drawing.Size(55, 13)
        Me.lblBSCExDateB.SkipBackColorOverride = False
        Me.lblBSCExDateB.SkipFontOverride = False
        Me.lblBSCExDateB.SkipForeColorOverride = False
        Me.lblBSCExDateB.TabIndex = 109
        Me.lblBSCExDateB.Text = "Ex Date B"
        '
        'lblBSCExDateR
        '
        Me.lblBSCExDateR.AutoSize = True
        Me.lblBSCExDateR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCExDateR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCExDateR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCExDateR.Location = New System.Drawing.Point(433, 233)
        Me.lblBSCExDateR.Name = "lblBSCExDateR"
        Me.lblBSCExDateR.Size = New System.Drawing.Size(56, 13)
        Me.lblBSCExDateR.SkipBackColorOverride = False
        Me.lblBSCExDateR.SkipFontOverride = False
        Me.lblBSCExDateR.SkipForeColorOverride = False
        Me.lblBSCExDateR.TabIndex = 108
        Me.lblBSCExDateR.Text = "Ex Date R"
        '
        'btnZALVITROMapping
        '
        Me.btnZALVITROMapping.AutoSize = True
        Me.btnZALVITROMapping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZALVITROMapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnZALVITROMapping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZALVITROMapping.Location = New System.Drawing.Point(270, 205)
        Me.btnZALVITROMapping.Name = "btnZALVITROMapping"
        Me.btnZALVITROMapping.Size = New System.Drawing.Size(49, 13)
        Me.btnZALVITROMapping.SkipBackColorOverride = False
        Me.btnZALVITROMapping.SkipFontOverride = False
        Me.btnZALVITROMapping.SkipForeColorOverride = False
        Me.btnZALVITROMapping.TabIndex = 107
        Me.btnZALVITROMapping.Text = "Dividend"
        '
        'lblBSCBitWiseInfo
        '
        Me.lblBSCBitWiseInfo.AutoSize = True
        Me.lblBSCBitWiseInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCBitWiseInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCBitWiseInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCBitWiseInfo.Location = New System.Drawing.Point(8, 519)
        Me.lblBSCBitWiseInfo.Name = "lblBSCBitWiseInfo"
        Me.lblBSCBitWiseInfo.Size = New System.Drawing.Size(67, 13)
        Me.lblBSCBitWiseInfo.SkipBackColorOverride = False
        Me.lblBSCBitWiseInfo.SkipFontOverride = False
        Me.lblBSCBitWiseInfo.SkipForeColorOverride = False
        Me.lblBSCBitWiseInfo.TabIndex = 106
        Me.lblBSCBitWiseInfo.Text = "Bit Wise Info"
        Me.lblBSCBitWiseInfo.Visible = False
        '
        'lblBSCBuySpecificationMargin
        '
        Me.lblBSCBuySpecificationMargin.AutoSize = True
        Me.lblBSCBuySpecificationMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCBuySpecificationMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCBuySpecificationMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCBuySpecificationMargin.Location = New System.Drawing.Point(8, 417)
        Me.lblBSCBuySpecificationMargin.Name = "lblBSCBuySpecificationMargin"
        Me.lblBSCBuySpecificationMargin.Size = New System.Drawing.Size(138, 13)
        Me.lblBSCBuySpecificationMargin.SkipBackColorOverride = False
        Me.lblBSCBuySpecificationMargin.SkipFontOverride = False
        Me.lblBSCBuySpecificationMargin.SkipForeColorOverride = False
        Me.lblBSCBuySpecificationMargin.TabIndex = 104
        Me.lblBSCBuySpecificationMargin.Text = "Buy Specification Margin(%)"
        '
        'lblBSCGroupName
        '
        Me.lblBSCGroupName.AutoSize = True
        Me.lblBSCGroupName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCGroupName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCGroupName.Location = New System.Drawing.Point(8, 88)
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
        Me.lblBSCScriptName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCScriptName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCScriptName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCScriptName.Location = New System.Drawing.Point(8, 8)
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
        Me.lblBSCSciptId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCSciptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCSciptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCSciptId.Location = New System.Drawing.Point(8, 64)
        Me.lblBSCSciptId.Name = "lblBSCSciptId"
        Me.lblBSCSciptId.Size = New System.Drawing.Size(46, 13)
        Me.lblBSCSciptId.SkipBackColorOverride = False
        Me.lblBSCSciptId.SkipFontOverride = False
        Me.lblBSCSciptId.SkipForeColorOverride = False
        Me.lblBSCSciptId.TabIndex = 101
        Me.lblBSCSciptId.Text = "Script Id"
        '
        'lblBSCAdditionalVolatilitySellMargin
        '
        Me.lblBSCAdditionalVolatilitySellMargin.AutoSize = True
        Me.lblBSCAdditionalVolatilitySellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCAdditionalVolatilitySellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCAdditionalVolatilitySellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCAdditionalVolatilitySellMargin.Location = New System.Drawing.Point(312, 462)
        Me.lblBSCAdditionalVolatilitySellMargin.Name = "lblBSCAdditionalVolatilitySellMargin"
        Me.lblBSCAdditionalVolatilitySellMargin.Size = New System.Drawing.Size(149, 13)
        Me.lblBSCAdditionalVolatilitySellMargin.SkipBackColorOverride = False
        Me.lblBSCAdditionalVolatilitySellMargin.SkipFontOverride = False
        Me.lblBSCAdditionalVolatilitySellMargin.SkipForeColorOverride = False
        Me.lblBSCAdditionalVolatilitySellMargin.TabIndex = 100
        Me.lblBSCAdditionalVolatilitySellMargin.Text = "Additional Volatility Sell Margin"
        Me.lblBSCAdditionalVolatilitySellMargin.Visible = False
        '
        'lblBSCBoardLot
        '
        Me.lblBSCBoardLot.AutoSize = True
        Me.lblBSCBoardLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCBoardLot.Location = New System.Drawing.Point(304, 67)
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
        Me.lblBSCScripCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCScripCode.Location = New System.Drawing.Point(8, 45)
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
        Me.lblBSCFIELD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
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
        'txtBSCISIN
        '
        Me.txtBSCISIN.BackColor = System.Drawing.Color.White
        Me.txtBSCISIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCISIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCISIN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCISIN.Location = New System.Drawing.Point(472, 45)
        Me.txtBSCISIN.Name = "txtBSCISIN"
        Me.txtBSCISIN.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCISIN.TabIndex = 92
        '
        'txtBSCExDateB
        '
        Me.txtBSCExDateB.BackColor = System.Drawing.Color.White
        Me.txtBSCExDateB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCExDateB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCExDateB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCExDateB.Location = New System.Drawing.Point(331, 228)
        Me.txtBSCExDateB.Name = "txtBSCExDateB"
        Me.txtBSCExDateB.Size = New System.Drawing.Size(97, 20)
        Me.txtBSCExDateB.TabIndex = 90
        '
        'txtBSCBitWiseInfo
        '
        Me.txtBSCBitWiseInfo.BackColor = System.Drawing.Color.White
        Me.txtBSCBitWiseInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCBitWiseInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCBitWiseInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCBitWiseInfo.Location = New System.Drawing.Point(168, 517)
        Me.txtBSCBitWiseInfo.Name = "txtBSCBitWiseInfo"
        Me.txtBSCBitWiseInfo.Size = New System.Drawing.Size(102, 20)
        Me.txtBSCBitWiseInfo.TabIndex = 88
        Me.txtBSCBitWiseInfo.Visible = False
        '
        'txtBSCSellSpecificationMargin
        '
        Me.txtBSCSellSpecificationMargin.BackColor = System.Drawing.Color.White
        Me.txtBSCSellSpecificationMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCSellSpecificationMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCSellSpecificationMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCSellSpecificationMargin.Location = New System.Drawing.Point(472, 417)
        Me.txtBSCSellSpecificationMargin.Name = "txtBSCSellSpecificationMargin"
        Me.txtBSCSellSpecificationMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCSellSpecificationMargin.TabIndex = 86
        '
        'txtBSCGroupName
        '
        Me.txtBSCGroupName.BackColor = System.Drawing.Color.White
        Me.txtBSCGroupName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCGroupName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCGroupName.Location = New System.Drawing.Point(168, 89)
        Me.txtBSCGroupName.Name = "txtBSCGroupName"
        Me.txtBSCGroupName.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCGroupName.TabIndex = 84
        '
        'txtBSCScriptId
        '
        Me.txtBSCScriptId.BackColor = System.Drawing.Color.White
        Me.txtBSCScriptId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCScriptId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCScriptId.Location = New System.Drawing.Point(168, 67)
        Me.txtBSCScriptId.Name = "txtBSCScriptId"
        Me.txtBSCScriptId.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCScriptId.TabIndex = 82
        '
        'txtBSCAdditionalVolatilityBuyMargin
        '
        Me.txtBSCAdditionalVolatilityBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtBSCAdditionalVolatilityBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCAdditionalVolatilityBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCAdditionalVolatilityBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCAdditionalVolatilityBuyMargin.Location = New System.Drawing.Point(168, 462)
        Me.txtBSCAdditionalVolatilityBuyMargin.Name = "txtBSCAdditionalVolatilityBuyMargin"
        Me.txtBSCAdditionalVolatilityBuyMargin.Size = New System.Drawing.Size(109, 20)
        Me.txtBSCAdditionalVolatilityBuyMargin.TabIndex = 80
        '
        'txtBSCScripCode
        '
        Me.txtBSCScripCode.BackColor = System.Drawing.Color.White
        Me.txtBSCScripCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBSCScripCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBSCScripCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBSCScripCode.Location = New System.Drawing.Point(168, 45)
        Me.txtBSCScripCode.Name = "txtBSCScripCode"
        Me.txtBSCScripCode.Size = New System.Drawing.Size(125, 20)
        Me.txtBSCScripCode.TabIndex = 78
        '
        'chkBSCSuspendedStatus
        '
        Me.chkBSCSuspendedStatus.BackColor = System.Drawing.SystemColors.Control
        Me.chkBSCSuspendedStatus.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBSCSuspendedStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBSCSuspendedStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBSCSuspendedStatus.Location = New System.Drawing.Point(7, 133)
        Me.chkBSCSuspendedStatus.Name = "chkBSCSuspendedStatus"
        Me.chkBSCSuspendedStatus.Size = New System.Drawing.Size(174, 17)
        Me.chkBSCSuspendedStatus.SkipBackColorOverride = False
        Me.chkBSCSuspendedStatus.SkipFontOverride = False
        Me.chkBSCSuspendedStatus.SkipForeColorOverride = False
        Me.chkBSCSuspendedStatus.TabIndex = 72
        Me.chkBSCSuspendedStatus.Text = "Suspended Status"
        Me.chkBSCSuspendedStatus.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkBSCSuspendedStatus.UseVisualStyleBackColor = False
        '
        'chkBSCNonDisclosureFlag
        '
        Me.chkBSCNonDisclosureFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkBSCNonDisclosureFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBSCNonDisclosureFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBSCNonDisclosureFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBSCNonDisclosureFlag.Location = New System.Drawing.Point(8, 300)
        Me.chkBSCNonDisclosureFlag.Name = "chkBSCNonDisclosureFlag"
        Me.chkBSCNonDisclosureFlag.Size = New System.Drawing.Size(174, 17)
        Me.chkBSCNonDisclosureFlag.SkipBackColorOverride = False
        Me.chkBSCNonDisclosureFlag.SkipFontOverride = False
        Me.chkBSCNonDisclosureFlag.SkipForeColorOverride = False
        Me.chkBSCNonDisclosureFlag.TabIndex = 71
        Me.chkBSCNonDisclosureFlag.Text = "Non Delivery"
        Me.chkBSCNonDisclosureFlag.UseVisualStyleBackColor = False
        Me.chkBSCNonDisclosureFlag.Visible = False
        '
        'chkBSCAdditionalVolatilityFlag
        '
        Me.chkBSCAdditionalVolatilityFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkBSCAdditionalVolatilityFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBSCAdditionalVolatilityFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBSCAdditionalVolatilityFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBSCAdditionalVolatilityFlag.Location = New System.Drawing.Point(9, 441)
        Me.chkBSCAdditionalVolatilityFlag.Name = "chkBSCAdditionalVolatilityFlag"
        Me.chkBSCAdditionalVolatilityFlag.Size = New System.Drawing.Size(174, 17)
        Me.chkBSCAdditionalVolatilityFlag.SkipBackColorOverride = False
        Me.chkBSCAdditionalVolatilityFlag.SkipFontOverride = False
        Me.chkBSCAdditionalVolatilityFlag.SkipForeColorOverride = False
        Me.chkBSCAdditionalVolatilityFlag.TabIndex = 70
        Me.chkBSCAdditionalVolatilityFlag.Text = "Additional Volatility Flag"
        Me.chkBSCAdditionalVolatilityFlag.UseVisualStyleBackColor = False
        '
        'chkBSCBroadCast
        '
        Me.chkBSCBroadCast.BackColor = System.Drawing.SystemColors.Control
        Me.chkBSCBroadCast.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBSCBroadCast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBSCBroadCast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBSCBroadCast.Location = New System.Drawing.Point(307, 135)
        Me.chkBSCBroadCast.Name = "chkBSCBroadCast"
        Me.chkBSCBroadCast.Size = New System.Drawing.Size(180, 16)
        Me.chkBSCBroadCast.SkipBackColorOverride = False
        Me.chkBSCBroadCast.SkipFontOverride = False
        Me.chkBSCBroadCast.SkipForeColorOverride = False
        Me.chkBSCBroadCast.TabIndex = 69
        Me.chkBSCBroadCast.Text = "Broadcast"
        Me.chkBSCBroadCast.UseVisualStyleBackColor = False
        '
        'chkBSCBuyMarginFlag
        '
        Me.chkBSCBuyMarginFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkBSCBuyMarginFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBSCBuyMarginFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBSCBuyMarginFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBSCBuyMarginFlag.Location = New System.Drawing.Point(8, 398)
        Me.chkBSCBuyMarginFlag.Name = "chkBSCBuyMarginFlag"
        Me.chkBSCBuyMarginFlag.Size = New System.Drawing.Size(174, 16)
        Me.chkBSCBuyMarginFlag.SkipBackColorOverride = False
        Me.chkBSCBuyMarginFlag.SkipFontOverride = False
        Me.chkBSCBuyMarginFlag.SkipForeColorOverride = False
        Me.chkBSCBuyMarginFlag.TabIndex = 68
        Me.chkBSCBuyMarginFlag.Text = "Buy Margin"
        Me.chkBSCBuyMarginFlag.UseVisualStyleBackColor = False
        '
        'chkBSCSellMarginFlag
        '
        Me.chkBSCSellMarginFlag.BackColor = System.Drawing.SystemColors.Control
        Me.chkBSCSellMarginFlag.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBSCSellMarginFlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBSCSellMarginFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBSCSellMarginFlag.Location = New System.Drawing.Point(310, 397)
        Me.chkBSCSellMarginFlag.Name = "chkBSCSellMarginFlag"
        Me.chkBSCSellMarginFlag.Size = New System.Drawing.Size(176, 17)
        Me.chkBSCSellMarginFlag.SkipBackColorOverride = False
        Me.chkBSCSellMarginFlag.SkipFontOverride = False
        Me.chkBSCSellMarginFlag.SkipForeColorOverride = False
        Me.chkBSCSellMarginFlag.TabIndex = 67
        Me.chkBSCSellMarginFlag.Text = "Sell Margin"
        Me.chkBSCSellMarginFlag.UseVisualStyleBackColor = False
        '
        'lblBSCNonDisclosureStartDate
        '
        Me.lblBSCNonDisclosureStartDate.AutoSize = True
        Me.lblBSCNonDisclosureStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCNonDisclosureStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCNonDisclosureStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCNonDisclosureStartDate.Location = New System.Drawing.Point(8, 321)
        Me.lblBSCNonDisclosureStartDate.Name = "lblBSCNonDisclosureStartDate"
        Me.lblBSCNonDisclosureStartDate.Size = New System.Drawing.Size(119, 13)
        Me.lblBSCNonDisclosureStartDate.SkipBackColorOverride = False
        Me.lblBSCNonDisclosureStartDate.SkipFontOverride = False
        Me.lblBSCNonDisclosureStartDate.SkipForeColorOverride = False
        Me.lblBSCNonDisclosureStartDate.TabIndex = 124
        Me.lblBSCNonDisclosureStartDate.Text = "Non Delivery Start Date"
        '
        'lblBSCSellSpecificationMargin
        '
        Me.lblBSCSellSpecificationMargin.AutoSize = True
        Me.lblBSCSellSpecificationMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCSellSpecificationMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCSellSpecificationMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCSellSpecificationMargin.Location = New System.Drawing.Point(312, 417)
        Me.lblBSCSellSpecificationMargin.Name = "lblBSCSellSpecificationMargin"
        Me.lblBSCSellSpecificationMargin.Size = New System.Drawing.Size(137, 13)
        Me.lblBSCSellSpecificationMargin.SkipBackColorOverride = False
        Me.lblBSCSellSpecificationMargin.SkipFontOverride = False
        Me.lblBSCSellSpecificationMargin.SkipForeColorOverride = False
        Me.lblBSCSellSpecificationMargin.TabIndex = 105
        Me.lblBSCSellSpecificationMargin.Text = "Sell Specification Margin(%)"
        '
        'lblBSCAdditionalVolatilityBuyMargin
        '
        Me.lblBSCAdditionalVolatilityBuyMargin.AutoSize = True
        Me.lblBSCAdditionalVolatilityBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBSCAdditionalVolatilityBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBSCAdditionalVolatilityBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSCAdditionalVolatilityBuyMargin.Location = New System.Drawing.Point(8, 462)
        Me.lblBSCAdditionalVolatilityBuyMargin.Name = "lblBSCAdditionalVolatilityBuyMargin"
        Me.lblBSCAdditionalVolatilityBuyMargin.Size = New System.Drawing.Size(150, 13)
        Me.lblBSCAdditionalVolatilityBuyMargin.SkipBackColorOverride = False
        Me.lblBSCAdditionalVolatilityBuyMargin.SkipFontOverride = False
        Me.lblBSCAdditionalVolatilityBuyMargin.SkipForeColorOverride = False
        Me.lblBSCAdditionalVolatilityBuyMargin.TabIndex = 99
        Me.lblBSCAdditionalVolatilityBuyMargin.Text = "Settlement Type"
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabSecurity)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(650, 613)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 6
        '
        'txtNSCSpecificationMargin
        '
        Me.txtNSCSpecificationMargin.BackColor = System.Drawing.Color.White
        Me.txtNSCSpecificationMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNSCSpecificationMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNSCSpecificationMargin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNSCSpecificationMargin.Location = New System.Drawing.Point(128, 373)
        Me.txtNSCSpecificationMargin.Name = "txtNSCSpecificationMargin"
        Me.txtNSCSpecificationMargin.Size = New System.Drawing.Size(150, 20)
        Me.txtNSCSpecificationMargin.TabIndex = 171
        '
        'lblVarELM
        '
        Me.lblVarELM.AutoSize = True
        Me.lblVarELM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVarELM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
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
        'frmSecurity
        '
        Me.AcceptButton = Me.btnFind
        Me.AllowWinStateSave = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(895, 635)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindSecurity)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.IS_MWLinked = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "Security"
        Me.Name = "frmSecurity"
        Me.ShowInTaskbar = False
        Me.Text = "Security"
        Me.Controls.SetChildIndex(Me.pnlFindSecurity, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.pnlFindSecurity.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.tabSecurity.ResumeLayout(False)
        Me.tapSecurity.ResumeLayout(False)
        Me.tapSecurity.PerformLayout()
        Me.grpSCPermissions.ResumeLayout(False)
        Me.tapNSESecurity.ResumeLayout(False)
        Me.tapNSESecurity.PerformLayout()
        Me.tapZALVITROSecurity.ResumeLayout(False)
        Me.tapZALVITROSecurity.PerformLayout()
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
