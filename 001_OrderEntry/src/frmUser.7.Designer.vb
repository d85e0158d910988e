Partial Class frmUser
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.txtTrdCode.Size = New System.Drawing.Size(72, 20)
        Me.txtTrdCode.TabIndex = 120
        Me.txtTrdCode.Visible = False
        Me.txtUSFIELD3.BackColor = System.Drawing.Color.White
        Me.txtUSFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSFIELD3.Location = New System.Drawing.Point(128, 376)
        Me.txtUSFIELD3.Name = "txtUSFIELD3"
        Me.txtUSFIELD3.Size = New System.Drawing.Size(100, 20)
        Me.txtUSFIELD3.TabIndex = ROW_COUNT
        Me.txtUSFIELD3.Visible = False
        Me.lblUSFIELD4.AutoSize = True
        Me.lblUSFIELD4.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSFIELD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSFIELD4.Location = New System.Drawing.Point(8, 352)
        Me.lblUSFIELD4.Name = "lblUSFIELD4"
        Me.lblUSFIELD4.Size = New System.Drawing.Size(92, 13)
        Me.lblUSFIELD4.SkipBackColorOverride = False
        Me.lblUSFIELD4.SkipFontOverride = False
        Me.lblUSFIELD4.SkipForeColorOverride = False
        Me.lblUSFIELD4.TabIndex = 119
        Me.lblUSFIELD4.Text = "*PanCard Number"
        Me.btnSetDefaultMW.ChangeBackGroundImageAtRunTime = False
        Me.btnSetDefaultMW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSetDefaultMW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSetDefaultMW.Location = New System.Drawing.Point(339, 539)
        Me.btnSetDefaultMW.Name = "btnSetDefaultMW"
        Me.btnSetDefaultMW.OverrideForeColor = False
        Me.btnSetDefaultMW.Size = New System.Drawing.Size(164, 24)
        Me.btnSetDefaultMW.TabIndex = 118
        Me.btnSetDefaultMW.Text = "Set &Default MarketWatch"
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(491, 512)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(60, 24)
        Me.btnClose.TabIndex = 116
        Me.btnClose.Text = "C&lose"
        Me.txtUSOWNERLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSOWNERLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSOWNERLOGINID.Enabled = False
        Me.txtUSOWNERLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSOWNERLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSOWNERLOGINID.Location = New System.Drawing.Point(128, 40)
        Me.txtUSOWNERLOGINID.Name = "txtUSOWNERLOGINID"
        Me.txtUSOWNERLOGINID.Size = New System.Drawing.Size(100, 20)
        Me.txtUSOWNERLOGINID.TabIndex = 3
        Me.lblOwnerLoginId.AutoSize = True
        Me.lblOwnerLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblOwnerLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOwnerLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOwnerLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOwnerLoginId.Location = New System.Drawing.Point(8, 40)
        Me.lblOwnerLoginId.Name = "lblOwnerLoginId"
        Me.lblOwnerLoginId.Size = New System.Drawing.Size(83, 13)
        Me.lblOwnerLoginId.SkipBackColorOverride = False
        Me.lblOwnerLoginId.SkipFontOverride = False
        Me.lblOwnerLoginId.SkipForeColorOverride = False
        Me.lblOwnerLoginId.TabIndex = 115
        Me.lblOwnerLoginId.Text = "* Owner LoginId"
        Me.lblOwnerLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(modMDI.gintFontR, Byte), Integer), CType(CType(modMDI.gintFontG, Byte), Integer), CType(CType(modMDI.gintFontB, Byte), Integer))
        Me.btnSearchUser.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUser.Location = New System.Drawing.Point(232, 42)
        Me.btnSearchUser.Name = "btnSearchUser"
        Me.btnSearchUser.OverrideForeColor = False
        Me.btnSearchUser.Size = New System.Drawing.Size(23, 15)
        Me.btnSearchUser.TabIndex = 114
        Me.btnSearchUser.Text = "+"
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(427, 512)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(60, 24)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "&Cancel"
        Me.grpUSFlags.BackColor = System.Drawing.SystemColors.Control
        Me.grpUSFlags.Controls.Add(Me.grpDepPref)
        Me.grpUSFlags.Controls.Add(Me.chkUpfrontMargin)
        Me.grpUSFlags.Controls.Add(Me.chkUpfrontMarginForPoolT1)
        Me.grpUSFlags.Controls.Add(Me.chkViewOnlyUser)
        Me.grpUSFlags.Controls.Add(Me.chkDisplaySLBPosotion)
        Me.grpUSFlags.Controls.Add(Me.chkAllowExchangeAlert)
        Me.grpUSFlags.Controls.Add(Me.chkDontCheckDPForUser)
        Me.grpUSFlags.Controls.Add(Me.chkChangeTransactionalPassword)
        Me.grpUSFlags.Controls.Add(Me.chkSeperateDepost)
        Me.grpUSFlags.Controls.Add(Me.chkCheckGroupMargin)
        Me.grpUSFlags.Controls.Add(Me.chkOrderApproval)
        Me.grpUSFlags.Controls.Add(Me.grpder)
        Me.grpUSFlags.Controls.Add(Me.chkExceedLimits)
        Me.grpUSFlags.Controls.Add(Me.grpEquity)
        Me.grpUSFlags.Controls.Add(Me.chkChangePassword)
        Me.grpUSFlags.Controls.Add(Me.chkMobileCredit)
        Me.grpUSFlags.Controls.Add(Me.chkExcludeFromSquareOff)
        Me.grpUSFlags.Controls.Add(Me.chkAllowBTST)
        Me.grpUSFlags.Controls.Add(Me.chkAllowOnlyCurrentMonthTrading)
        Me.grpUSFlags.Controls.Add(Me.chkExpirePassword)
        Me.grpUSFlags.Controls.Add(Me.chkInstitutionClient)
        Me.grpUSFlags.Controls.Add(Me.chkExpireTransactionPassword)
        Me.grpUSFlags.Controls.Add(Me.chkDontCheckDepositForUser)
        Me.grpUSFlags.Controls.Add(Me.chkExpireMobilePassword)
        Me.grpUSFlags.Controls.Add(Me.chkAllowTradeModify)
        Me.grpUSFlags.Controls.Add(Me.chkSendAllData)
        Me.grpUSFlags.Controls.Add(Me.chkBlockTradingOnMTMCutOff)
        Me.grpUSFlags.Controls.Add(Me.chkAllowFetchFromServer)
        Me.grpUSFlags.Controls.Add(Me.chkEnforceTradingRights)
        Me.grpUSFlags.Controls.Add(Me.chkEnableZALRORO)
        Me.grpUSFlags.Controls.Add(Me.chkLoginWeb)
        Me.grpUSFlags.Controls.Add(Me.chkAllowCredit)
        Me.grpUSFlags.Controls.Add(Me.chkSpeculativeUser)
        Me.grpUSFlags.Controls.Add(Me.chkLoginMobile)
        Me.grpUSFlags.Controls.Add(Me.chkLoginThickClient)
        Me.grpUSFlags.Controls.Add(Me.chkProClient)
        Me.grpUSFlags.Controls.Add(Me.chkInstitutional)
        Me.grpUSFlags.Controls.Add(Me.chkAutoSquareOff)
        Me.grpUSFlags.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpUSFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpUSFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpUSFlags.Location = New System.Drawing.Point(304, 23)
        Me.grpUSFlags.Name = "grpUSFlags"
        Me.grpUSFlags.Size = New System.Drawing.Size(878, 478)
        Me.grpUSFlags.SkipBackColorOverride = False
        Me.grpUSFlags.SkipFontOverride = False
        Me.grpUSFlags.SkipForeColorOverride = False
        Me.grpUSFlags.TabIndex = 0
        Me.grpUSFlags.TabStop = False
        Me.grpUSFlags.Text = "  Permissions"
        Me.grpDepPref.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpDepPref.Controls.Add(Me.lblRemarkGrp)
        Me.grpDepPref.Controls.Add(Me.btnUncheckAll)
        Me.grpDepPref.Controls.Add(Me.btnCheckAll)
        Me.grpDepPref.Controls.Add(Me.txtDepositPrefValue)
        Me.grpDepPref.Controls.Add(Me.CmpLabel24)
        Me.grpDepPref.Controls.Add(Me.pnlDelDepositPreferences)
        Me.grpDepPref.Controls.Add(Me.cboProduct)
        Me.grpDepPref.Controls.Add(Me.lblSegment)
        Me.grpDepPref.Controls.Add(Me.pnlDepositPreferences)
        Me.grpDepPref.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDepPref.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpDepPref.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpDepPref.Location = New System.Drawing.Point(258, 116)
        Me.grpDepPref.Name = "grpDepPref"
        Me.grpDepPref.Size = New System.Drawing.Size(595, 356)
        Me.grpDepPref.SkipBackColorOverride = False
        Me.grpDepPref.SkipFontOverride = False
        Me.grpDepPref.SkipForeColorOverride = False
        Me.grpDepPref.TabIndex = 130
        Me.grpDepPref.TabStop = False
        Me.grpDepPref.Text = "Deposit Preference"
        Me.lblRemarkGrp.AutoSize = True
        Me.lblRemarkGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblRemarkGrp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRemarkGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRemarkGrp.ForeColor = System.Drawing.Color.Red
        Me.lblRemarkGrp.Location = New System.Drawing.Point(25, 333)
        Me.lblRemarkGrp.Name = "lblRemarkGrp"
        Me.lblRemarkGrp.Size = New System.Drawing.Size(137, 13)
        Me.lblRemarkGrp.SkipBackColorOverride = False
        Me.lblRemarkGrp.SkipFontOverride = False
        Me.lblRemarkGrp.SkipForeColorOverride = False
        Me.lblRemarkGrp.TabIndex = 138
        Me.lblRemarkGrp.Text = "* Choose atleast one option"
        Me.btnUncheckAll.ChangeBackGroundImageAtRunTime = False
        Me.btnUncheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUncheckAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUncheckAll.Location = New System.Drawing.Point(365, 19)
        Me.btnUncheckAll.Name = "btnUncheckAll"
        Me.btnUncheckAll.OverrideForeColor = False
        Me.btnUncheckAll.Size = New System.Drawing.Size(75, 24)
        Me.btnUncheckAll.TabIndex = 136
        Me.btnUncheckAll.Text = "&Uncheck All"
        Me.btnCheckAll.ChangeBackGroundImageAtRunTime = False
        Me.btnCheckAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCheckAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCheckAll.Location = New System.Drawing.Point(274, 20)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.OverrideForeColor = False
        Me.btnCheckAll.Size = New System.Drawing.Size(73, 24)
        Me.btnCheckAll.TabIndex = 135
        Me.btnCheckAll.Text = "&Check All"
        Me.txtDepositPrefValue.BackColor = System.Drawing.Color.White
        Me.txtDepositPrefValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDepositPrefValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDepositPrefValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDepositPrefValue.Location = New System.Drawing.Point(203, 306)
        Me.txtDepositPrefValue.Name = "txtDepositPrefValue"
        Me.txtDepositPrefValue.ReadOnly = True
        Me.txtDepositPrefValue.Size = New System.Drawing.Size(144, 20)
        Me.txtDepositPrefValue.TabIndex = 134
        Me.CmpLabel24.AutoSize = True
        Me.CmpLabel24.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel24.Location = New System.Drawing.Point(21, 309)
        Me.CmpLabel24.Name = "CmpLabel24"
        Me.CmpLabel24.Size = New System.Drawing.Size(146, 13)
        Me.CmpLabel24.SkipBackColorOverride = False
        Me.CmpLabel24.SkipFontOverride = False
        Me.CmpLabel24.SkipForeColorOverride = False
        Me.CmpLabel24.TabIndex = 133
        Me.CmpLabel24.Text = "  Value of Deposit Preference"
        Me.pnlDelDepositPreferences.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel11)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel12)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel13)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel14)
        Me.pnlDelDepositPreferences.Controls.Add(Me.grpDeliveryMultipleDepFlags)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel15)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel16)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel17)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel18)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel19)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel20)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel21)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel22)
        Me.pnlDelDepositPreferences.Controls.Add(Me.CmpLabel23)
        Me.pnlDelDepositPreferences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDelDepositPreferences.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlDelDepositPreferences.Location = New System.Drawing.Point(ROW_COUNT, 51)
        Me.pnlDelDepositPreferences.Name = "pnlDelDepositPreferences"
        Me.pnlDelDepositPreferences.Size = New System.Drawing.Size(571, 249)
        Me.pnlDelDepositPreferences.SkipBackColorOverride = False
        Me.pnlDelDepositPreferences.SkipForeColorOverride = False
        Me.pnlDelDepositPreferences.TabIndex = 131
        Me.pnlDelDepositPreferences.Visible = False
        Me.CmpLabel11.AutoSize = True
        Me.CmpLabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel11.Location = New System.Drawing.Point(8, 42)
        Me.CmpLabel11.Name = "CmpLabel11"
        Me.CmpLabel11.Size = New System.Drawing.Size(36, 13)
        Me.CmpLabel11.SkipBackColorOverride = False
        Me.CmpLabel11.SkipFontOverride = False
        Me.CmpLabel11.SkipForeColorOverride = False
        Me.CmpLabel11.TabIndex = 147
        Me.CmpLabel11.Text = "Equity"
        Me.CmpLabel12.AutoSize = True
        Me.CmpLabel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel12.Location = New System.Drawing.Point(395, 9)
        Me.CmpLabel12.Name = "CmpLabel12"
        Me.CmpLabel12.Size = New System.Drawing.Size(77, 13)
        Me.CmpLabel12.SkipBackColorOverride = False
        Me.CmpLabel12.SkipFontOverride = False
        Me.CmpLabel12.SkipForeColorOverride = False
        Me.CmpLabel12.TabIndex = 146
        Me.CmpLabel12.Text = "Other Deposits"
        Me.CmpLabel13.AutoSize = True
        Me.CmpLabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel13.Location = New System.Drawing.Point(478, 9)
        Me.CmpLabel13.Name = "CmpLabel13"
        Me.CmpLabel13.Size = New System.Drawing.Size(70, 13)
        Me.CmpLabel13.SkipBackColorOverride = False
        Me.CmpLabel13.SkipFontOverride = False
        Me.CmpLabel13.SkipForeColorOverride = False
        Me.CmpLabel13.TabIndex = 145
        Me.CmpLabel13.Text = "CreditForSale"
        Me.CmpLabel14.AutoSize = True
        Me.CmpLabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel14.Location = New System.Drawing.Point(298, 9)
        Me.CmpLabel14.Name = "CmpLabel14"
        Me.CmpLabel14.Size = New System.Drawing.Size(88, 13)
        Me.CmpLabel14.SkipBackColorOverride = False
        Me.CmpLabel14.SkipFontOverride = False
        Me.CmpLabel14.SkipForeColorOverride = False
        Me.CmpLabel14.TabIndex = 144
        Me.CmpLabel14.Text = "Manual Collateral"
        Me.grpDeliveryMultipleDepFlags.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkOthers_CFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkOthers_OtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Opt_CFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Opt_OtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Fut_CFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Fut_OtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Opt_CFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Opt_OtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Fut_CFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Fut_OtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Opt_CFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Opt_OtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Fut_CFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Fut_OtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQCFS_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQOtherDep_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkOthers_Manual_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Opt_Manual_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Fut_Manual_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Opt_Manual_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Fut_ManualColl_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Opt_Manual_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Fut_ManualColl_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQManualColl_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkOthers_Adhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkOthers_Deposit_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Opt_Adhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Opt_Deposit_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Fut_Adhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCommD_Fut_Deposit_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Opt_Adhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Opt_Deposit_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Fut_Adhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkCurrD_Fut_Deposit_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Opt_Adhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Opt_Deposit_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Fut_Adhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQD_Fut_Deposit_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQAdhoc_Del)
        Me.grpDeliveryMultipleDepFlags.Controls.Add(Me.chkEQDeposit_Del)
        Me.grpDeliveryMultipleDepFlags.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDeliveryMultipleDepFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpDeliveryMultipleDepFlags.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpDeliveryMultipleDepFlags.Location = New System.Drawing.Point(186, 23)
        Me.grpDeliveryMultipleDepFlags.Name = "grpDeliveryMultipleDepFlags"
        Me.grpDeliveryMultipleDepFlags.Size = New System.Drawing.Size(377, 221)
        Me.grpDeliveryMultipleDepFlags.SkipBackColorOverride = False
        Me.grpDeliveryMultipleDepFlags.SkipFontOverride = False
        Me.grpDeliveryMultipleDepFlags.SkipForeColorOverride = False
        Me.grpDeliveryMultipleDepFlags.TabIndex = 143
        Me.grpDeliveryMultipleDepFlags.TabStop = False
        Me.chkOthers_CFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOthers_CFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOthers_CFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOthers_CFS_Del.Location = New System.Drawing.Point(322, 196)
        Me.chkOthers_CFS_Del.Name = "chkOthers_CFS_Del"
        Me.chkOthers_CFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkOthers_CFS_Del.SkipBackColorOverride = False
        Me.chkOthers_CFS_Del.SkipFontOverride = False
        Me.chkOthers_CFS_Del.SkipForeColorOverride = False
        Me.chkOthers_CFS_Del.TabIndex = 175
        Me.chkOthers_CFS_Del.UseVisualStyleBackColor = False
        Me.chkOthers_OtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOthers_OtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOthers_OtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOthers_OtherDep_Del.Location = New System.Drawing.Point(236, 195)
        Me.chkOthers_OtherDep_Del.Name = "chkOthers_OtherDep_Del"
        Me.chkOthers_OtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkOthers_OtherDep_Del.SkipBackColorOverride = False
        Me.chkOthers_OtherDep_Del.SkipFontOverride = False
        Me.chkOthers_OtherDep_Del.SkipForeColorOverride = False
        Me.chkOthers_OtherDep_Del.TabIndex = 174
        Me.chkOthers_OtherDep_Del.UseVisualStyleBackColor = False
        Me.chkCommD_Opt_CFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Opt_CFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Opt_CFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Opt_CFS_Del.Location = New System.Drawing.Point(322, 168)
        Me.chkCommD_Opt_CFS_Del.Name = "chkCommD_Opt_CFS_Del"
        Me.chkCommD_Opt_CFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Opt_CFS_Del.SkipBackColorOverride = False
        Me.chkCommD_Opt_CFS_Del.SkipFontOverride = False
        Me.chkCommD_Opt_CFS_Del.SkipForeColorOverride = False
        Me.chkCommD_Opt_CFS_Del.TabIndex = 173
        Me.chkCommD_Opt_CFS_Del.UseVisualStyleBackColor = False
        Me.chkCommD_Opt_OtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Opt_OtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Opt_OtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Opt_OtherDep_Del.Location = New System.Drawing.Point(236, 168)
        Me.chkCommD_Opt_OtherDep_Del.Name = "chkCommD_Opt_OtherDep_Del"
        Me.chkCommD_Opt_OtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Opt_OtherDep_Del.SkipBackColorOverride = False
        Me.chkCommD_Opt_OtherDep_Del.SkipFontOverride = False
        Me.chkCommD_Opt_OtherDep_Del.SkipForeColorOverride = False
        Me.chkCommD_Opt_OtherDep_Del.TabIndex = 172
        Me.chkCommD_Opt_OtherDep_Del.UseVisualStyleBackColor = False
        Me.chkCommD_Fut_CFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Fut_CFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Fut_CFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Fut_CFS_Del.Location = New System.Drawing.Point(322, 142)
        Me.chkCommD_Fut_CFS_Del.Name = "chkCommD_Fut_CFS_Del"
        Me.chkCommD_Fut_CFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Fut_CFS_Del.SkipBackColorOverride = False
        Me.chkCommD_Fut_CFS_Del.SkipFontOverride = False
        Me.chkCommD_Fut_CFS_Del.SkipForeColorOverride = False
        Me.chkCommD_Fut_CFS_Del.TabIndex = 171
        Me.chkCommD_Fut_CFS_Del.UseVisualStyleBackColor = False
        Me.chkCommD_Fut_OtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Fut_OtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Fut_OtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Fut_OtherDep_Del.Location = New System.Drawing.Point(236, 141)
        Me.chkCommD_Fut_OtherDep_Del.Name = "chkCommD_Fut_OtherDep_Del"
        Me.chkCommD_Fut_OtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Fut_OtherDep_Del.SkipBackColorOverride = False
        Me.chkCommD_Fut_OtherDep_Del.SkipFontOverride = False
        Me.chkCommD_Fut_OtherDep_Del.SkipForeColorOverride = False
        Me.chkCommD_Fut_OtherDep_Del.TabIndex = 170
        Me.chkCommD_Fut_OtherDep_Del.UseVisualStyleBackColor = False
        Me.chkCurrD_Opt_CFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Opt_CFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Opt_CFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Opt_CFS_Del.Location = New System.Drawing.Point(323, 114)
        Me.chkCurrD_Opt_CFS_Del.Name = "chkCurrD_Opt_CFS_Del"
        Me.chkCurrD_Opt_CFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Opt_CFS_Del.SkipBackColorOverride = False
        Me.chkCurrD_Opt_CFS_Del.SkipFontOverride = False
        Me.chkCurrD_Opt_CFS_Del.SkipForeColorOverride = False
        Me.chkCurrD_Opt_CFS_Del.TabIndex = 169
        Me.chkCurrD_Opt_CFS_Del.UseVisualStyleBackColor = False
        Me.chkCurrD_Opt_OtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Opt_OtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Opt_OtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Opt_OtherDep_Del.Location = New System.Drawing.Point(237, 113)
        Me.chkCurrD_Opt_OtherDep_Del.Name = "chkCurrD_Opt_OtherDep_Del"
        Me.chkCurrD_Opt_OtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Opt_OtherDep_Del.SkipBackColorOverride = False
        Me.chkCurrD_Opt_OtherDep_Del.SkipFontOverride = False
        Me.chkCurrD_Opt_OtherDep_Del.SkipForeColorOverride = False
        Me.chkCurrD_Opt_OtherDep_Del.TabIndex = 168
        Me.chkCurrD_Opt_OtherDep_Del.UseVisualStyleBackColor = False
        Me.chkCurrD_Fut_CFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Fut_CFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Fut_CFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Fut_CFS_Del.Location = New System.Drawing.Point(323, 86)
        Me.chkCurrD_Fut_CFS_Del.Name = "chkCurrD_Fut_CFS_Del"
        Me.chkCurrD_Fut_CFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Fut_CFS_Del.SkipBackColorOverride = False
        Me.chkCurrD_Fut_CFS_Del.SkipFontOverride = False
        Me.chkCurrD_Fut_CFS_Del.SkipForeColorOverride = False
        Me.chkCurrD_Fut_CFS_Del.TabIndex = 167
        Me.chkCurrD_Fut_CFS_Del.UseVisualStyleBackColor = False
        Me.chkCurrD_Fut_OtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Fut_OtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Fut_OtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Fut_OtherDep_Del.Location = New System.Drawing.Point(237, 86)
        Me.chkCurrD_Fut_OtherDep_Del.Name = "chkCurrD_Fut_OtherDep_Del"
        Me.chkCurrD_Fut_OtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Fut_OtherDep_Del.SkipBackColorOverride = False
        Me.chkCurrD_Fut_OtherDep_Del.SkipFontOverride = False
        Me.chkCurrD_Fut_OtherDep_Del.SkipForeColorOverride = False
        Me.chkCurrD_Fut_OtherDep_Del.TabIndex = 166
        Me.chkCurrD_Fut_OtherDep_Del.UseVisualStyleBackColor = False
        Me.chkEQD_Opt_CFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Opt_CFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Opt_CFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Opt_CFS_Del.Location = New System.Drawing.Point(323, 61)
        Me.chkEQD_Opt_CFS_Del.Name = "chkEQD_Opt_CFS_Del"
        Me.chkEQD_Opt_CFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Opt_CFS_Del.SkipBackColorOverride = False
        Me.chkEQD_Opt_CFS_Del.SkipFontOverride = False
        Me.chkEQD_Opt_CFS_Del.SkipForeColorOverride = False
        Me.chkEQD_Opt_CFS_Del.TabIndex = 165
        Me.chkEQD_Opt_CFS_Del.UseVisualStyleBackColor = False
        Me.chkEQD_Opt_OtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Opt_OtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Opt_OtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Opt_OtherDep_Del.Location = New System.Drawing.Point(237, 61)
        Me.chkEQD_Opt_OtherDep_Del.Name = "chkEQD_Opt_OtherDep_Del"
        Me.chkEQD_Opt_OtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Opt_OtherDep_Del.SkipBackColorOverride = False
        Me.chkEQD_Opt_OtherDep_Del.SkipFontOverride = False
        Me.chkEQD_Opt_OtherDep_Del.SkipForeColorOverride = False
        Me.chkEQD_Opt_OtherDep_Del.TabIndex = 164
        Me.chkEQD_Opt_OtherDep_Del.UseVisualStyleBackColor = False
        Me.chkEQD_Fut_CFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Fut_CFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Fut_CFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Fut_CFS_Del.Location = New System.Drawing.Point(323, 37)
        Me.chkEQD_Fut_CFS_Del.Name = "chkEQD_Fut_CFS_Del"
        Me.chkEQD_Fut_CFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Fut_CFS_Del.SkipBackColorOverride = False
        Me.chkEQD_Fut_CFS_Del.SkipFontOverride = False
        Me.chkEQD_Fut_CFS_Del.SkipForeColorOverride = False
        Me.chkEQD_Fut_CFS_Del.TabIndex = 163
        Me.chkEQD_Fut_CFS_Del.UseVisualStyleBackColor = False
        Me.chkEQD_Fut_OtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Fut_OtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Fut_OtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQD_Fut_OtherDep_Del.Location = New System.Drawing.Point(237, 37)
        Me.chkEQD_Fut_OtherDep_Del.Name = "chkEQD_Fut_OtherDep_Del"
        Me.chkEQD_Fut_OtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQD_Fut_OtherDep_Del.SkipBackColorOverride = False
        Me.chkEQD_Fut_OtherDep_Del.SkipFontOverride = False
        Me.chkEQD_Fut_OtherDep_Del.SkipForeColorOverride = False
        Me.chkEQD_Fut_OtherDep_Del.TabIndex = 162
        Me.chkEQD_Fut_OtherDep_Del.UseVisualStyleBackColor = False
        Me.chkEQCFS_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQCFS_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQCFS_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQCFS_Del.Location = New System.Drawing.Point(323, 14)
        Me.chkEQCFS_Del.Name = "chkEQCFS_Del"
        Me.chkEQCFS_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQCFS_Del.SkipBackColorOverride = False
        Me.chkEQCFS_Del.SkipFontOverride = False
        Me.chkEQCFS_Del.SkipForeColorOverride = False
        Me.chkEQCFS_Del.TabIndex = 161
        Me.chkEQCFS_Del.UseVisualStyleBackColor = False
        Me.chkEQOtherDep_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQOtherDep_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQOtherDep_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkEQOtherDep_Del.Location = New System.Drawing.Point(237, 15)
        Me.chkEQOtherDep_Del.Name = "chkEQOtherDep_Del"
        Me.chkEQOtherDep_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkEQOtherDep_Del.SkipBackColorOverride = False
        Me.chkEQOtherDep_Del.SkipFontOverride = False
        Me.chkEQOtherDep_Del.SkipForeColorOverride = False
        Me.chkEQOtherDep_Del.TabIndex = 160
        Me.chkEQOtherDep_Del.UseVisualStyleBackColor = False
        Me.chkOthers_Manual_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkOthers_Manual_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOthers_Manual_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOthers_Manual_Del.Location = New System.Drawing.Point(144, 196)
        Me.chkOthers_Manual_Del.Name = "chkOthers_Manual_Del"
        Me.chkOthers_Manual_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkOthers_Manual_Del.SkipBackColorOverride = False
        Me.chkOthers_Manual_Del.SkipFontOverride = False
        Me.chkOthers_Manual_Del.SkipForeColorOverride = False
        Me.chkOthers_Manual_Del.TabIndex = 156
        Me.chkOthers_Manual_Del.UseVisualStyleBackColor = False
        Me.chkCommD_Opt_Manual_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Opt_Manual_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Opt_Manual_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Opt_Manual_Del.Location = New System.Drawing.Point(144, 169)
        Me.chkCommD_Opt_Manual_Del.Name = "chkCommD_Opt_Manual_Del"
        Me.chkCommD_Opt_Manual_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Opt_Manual_Del.SkipBackColorOverride = False
        Me.chkCommD_Opt_Manual_Del.SkipFontOverride = False
        Me.chkCommD_Opt_Manual_Del.SkipForeColorOverride = False
        Me.chkCommD_Opt_Manual_Del.TabIndex = 154
        Me.chkCommD_Opt_Manual_Del.UseVisualStyleBackColor = False
        Me.chkCommD_Fut_Manual_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCommD_Fut_Manual_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCommD_Fut_Manual_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCommD_Fut_Manual_Del.Location = New System.Drawing.Point(144, 142)
        Me.chkCommD_Fut_Manual_Del.Name = "chkCommD_Fut_Manual_Del"
        Me.chkCommD_Fut_Manual_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCommD_Fut_Manual_Del.SkipBackColorOverride = False
        Me.chkCommD_Fut_Manual_Del.SkipFontOverride = False
        Me.chkCommD_Fut_Manual_Del.SkipForeColorOverride = False
        Me.chkCommD_Fut_Manual_Del.TabIndex = 152
        Me.chkCommD_Fut_Manual_Del.UseVisualStyleBackColor = False
        Me.chkCurrD_Opt_Manual_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Opt_Manual_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Opt_Manual_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Opt_Manual_Del.Location = New System.Drawing.Point(145, 114)
        Me.chkCurrD_Opt_Manual_Del.Name = "chkCurrD_Opt_Manual_Del"
        Me.chkCurrD_Opt_Manual_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Opt_Manual_Del.SkipBackColorOverride = False
        Me.chkCurrD_Opt_Manual_Del.SkipFontOverride = False
        Me.chkCurrD_Opt_Manual_Del.SkipForeColorOverride = False
        Me.chkCurrD_Opt_Manual_Del.TabIndex = 150
        Me.chkCurrD_Opt_Manual_Del.UseVisualStyleBackColor = False
        Me.chkCurrD_Fut_ManualColl_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCurrD_Fut_ManualColl_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCurrD_Fut_ManualColl_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCurrD_Fut_ManualColl_Del.Location = New System.Drawing.Point(145, 87)
        Me.chkCurrD_Fut_ManualColl_Del.Name = "chkCurrD_Fut_ManualColl_Del"
        Me.chkCurrD_Fut_ManualColl_Del.Size = New System.Drawing.Size(16, 16)
        Me.chkCurrD_Fut_ManualColl_Del.SkipBackColorOverride = False
        Me.chkCurrD_Fut_ManualColl_Del.SkipFontOverride = False
        Me.chkCurrD_Fut_ManualColl_Del.SkipForeColorOverride = False
        Me.chkCurrD_Fut_ManualColl_Del.TabIndex = 148
        Me.chkCurrD_Fut_ManualColl_Del.UseVisualStyleBackColor = False
        Me.chkEQD_Opt_Manual_Del.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkEQD_Opt_Manual_Del.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEQD_Opt_Manual_Del.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    End Sub

End Class
