Partial Class frmUser
    Inherits GUI.cmpForm


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.chkUseSpanExposure.SkipForeColorOverride = False
        Me.chkUseSpanExposure.TabIndex = 2
        Me.chkUseSpanExposure.Text = "Use Span + Exposure"
        Me.chkUseSpanExposure.UseVisualStyleBackColor = False
        '
        'chkExceedLimits
        '
        Me.chkExceedLimits.BackColor = System.Drawing.SystemColors.Control
        Me.chkExceedLimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExceedLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExceedLimits.Location = New System.Drawing.Point(321, 305)
        Me.chkExceedLimits.Name = "chkExceedLimits"
        Me.chkExceedLimits.Size = New System.Drawing.Size(248, 20)
        Me.chkExceedLimits.SkipBackColorOverride = False
        Me.chkExceedLimits.SkipFontOverride = False
        Me.chkExceedLimits.SkipForeColorOverride = False
        Me.chkExceedLimits.TabIndex = 4
        Me.chkExceedLimits.Text = "Send Orders for approval after limit exceeds"
        Me.chkExceedLimits.UseVisualStyleBackColor = False
        Me.chkExceedLimits.Visible = False
        '
        'grpEquity
        '
        Me.grpEquity.BackColor = System.Drawing.SystemColors.Control
        Me.grpEquity.Controls.Add(Me.chkUseUserMargin)
        Me.grpEquity.Controls.Add(Me.chkUseHighestMargin)
        Me.grpEquity.Controls.Add(Me.chkUseVarMargin)
        Me.grpEquity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpEquity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpEquity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpEquity.Location = New System.Drawing.Point(258, 33)
        Me.grpEquity.Name = "grpEquity"
        Me.grpEquity.Size = New System.Drawing.Size(186, 77)
        Me.grpEquity.SkipBackColorOverride = False
        Me.grpEquity.SkipFontOverride = False
        Me.grpEquity.SkipForeColorOverride = False
        Me.grpEquity.TabIndex = 16
        Me.grpEquity.TabStop = False
        Me.grpEquity.Text = "Equity"
        '
        'chkUseUserMargin
        '
        Me.chkUseUserMargin.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseUserMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseUserMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseUserMargin.Location = New System.Drawing.Point(3, 36)
        Me.chkUseUserMargin.Name = "chkUseUserMargin"
        Me.chkUseUserMargin.Size = New System.Drawing.Size(144, ROW_COUNT)
        Me.chkUseUserMargin.SkipBackColorOverride = False
        Me.chkUseUserMargin.SkipFontOverride = False
        Me.chkUseUserMargin.SkipForeColorOverride = False
        Me.chkUseUserMargin.TabIndex = 1
        Me.chkUseUserMargin.TabStop = True
        Me.chkUseUserMargin.Text = "Use User Margin (Equity)"
        Me.chkUseUserMargin.UseVisualStyleBackColor = False
        '
        'chkUseHighestMargin
        '
        Me.chkUseHighestMargin.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseHighestMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseHighestMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseHighestMargin.Location = New System.Drawing.Point(3, 55)
        Me.chkUseHighestMargin.Name = "chkUseHighestMargin"
        Me.chkUseHighestMargin.Size = New System.Drawing.Size(136, ROW_COUNT)
        Me.chkUseHighestMargin.SkipBackColorOverride = False
        Me.chkUseHighestMargin.SkipFontOverride = False
        Me.chkUseHighestMargin.SkipForeColorOverride = False
        Me.chkUseHighestMargin.TabIndex = 2
        Me.chkUseHighestMargin.TabStop = True
        Me.chkUseHighestMargin.Text = "Use Highest (Equity)"
        Me.chkUseHighestMargin.UseVisualStyleBackColor = False
        '
        'chkUseVarMargin
        '
        Me.chkUseVarMargin.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseVarMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkUseVarMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseVarMargin.Location = New System.Drawing.Point(3, 15)
        Me.chkUseVarMargin.Name = "chkUseVarMargin"
        Me.chkUseVarMargin.Size = New System.Drawing.Size(152, ROW_COUNT)
        Me.chkUseVarMargin.SkipBackColorOverride = False
        Me.chkUseVarMargin.SkipFontOverride = False
        Me.chkUseVarMargin.SkipForeColorOverride = False
        Me.chkUseVarMargin.TabIndex = 0
        Me.chkUseVarMargin.TabStop = True
        Me.chkUseVarMargin.Text = "Use VAR Margin (Equity)"
        Me.chkUseVarMargin.UseVisualStyleBackColor = False
        '
        'chkChangePassword
        '
        Me.chkChangePassword.BackColor = System.Drawing.SystemColors.Control
        Me.chkChangePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkChangePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkChangePassword.Location = New System.Drawing.Point(321, 241)
        Me.chkChangePassword.Name = "chkChangePassword"
        Me.chkChangePassword.Size = New System.Drawing.Size(152, 20)
        Me.chkChangePassword.SkipBackColorOverride = False
        Me.chkChangePassword.SkipFontOverride = False
        Me.chkChangePassword.SkipForeColorOverride = False
        Me.chkChangePassword.TabIndex = 0
        Me.chkChangePassword.Text = "Force Password Change"
        Me.chkChangePassword.UseVisualStyleBackColor = False
        Me.chkChangePassword.Visible = False
        '
        'chkMobileCredit
        '
        Me.chkMobileCredit.BackColor = System.Drawing.SystemColors.Control
        Me.chkMobileCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMobileCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMobileCredit.Location = New System.Drawing.Point(321, 273)
        Me.chkMobileCredit.Name = "chkMobileCredit"
        Me.chkMobileCredit.Size = New System.Drawing.Size(200, 20)
        Me.chkMobileCredit.SkipBackColorOverride = False
        Me.chkMobileCredit.SkipFontOverride = False
        Me.chkMobileCredit.SkipForeColorOverride = False
        Me.chkMobileCredit.TabIndex = 2
        Me.chkMobileCredit.Text = "Force Mobile Password Change"
        Me.chkMobileCredit.UseVisualStyleBackColor = False
        Me.chkMobileCredit.Visible = False
        '
        'chkExcludeFromSquareOff
        '
        Me.chkExcludeFromSquareOff.BackColor = System.Drawing.SystemColors.Control
        Me.chkExcludeFromSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExcludeFromSquareOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExcludeFromSquareOff.Location = New System.Drawing.Point(8, 284)
        Me.chkExcludeFromSquareOff.Name = "chkExcludeFromSquareOff"
        Me.chkExcludeFromSquareOff.Size = New System.Drawing.Size(272, 16)
        Me.chkExcludeFromSquareOff.SkipBackColorOverride = False
        Me.chkExcludeFromSquareOff.SkipFontOverride = False
        Me.chkExcludeFromSquareOff.SkipForeColorOverride = False
        Me.chkExcludeFromSquareOff.TabIndex = 13
        Me.chkExcludeFromSquareOff.Text = "Exclude From Square-Off"
        Me.chkExcludeFromSquareOff.UseVisualStyleBackColor = False
        '
        'chkAllowBTST
        '
        Me.chkAllowBTST.BackColor = System.Drawing.SystemColors.Control
        Me.chkAllowBTST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowBTST.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllowBTST.Location = New System.Drawing.Point(321, 401)
        Me.chkAllowBTST.Name = "chkAllowBTST"
        Me.chkAllowBTST.Size = New System.Drawing.Size(128, 20)
        Me.chkAllowBTST.SkipBackColorOverride = False
        Me.chkAllowBTST.SkipFontOverride = False
        Me.chkAllowBTST.SkipForeColorOverride = False
        Me.chkAllowBTST.TabIndex = 10
        Me.chkAllowBTST.Text = "Allow BTST"
        Me.chkAllowBTST.UseVisualStyleBackColor = False
        Me.chkAllowBTST.Visible = False
        '
        'chkAllowOnlyCurrentMonthTrading
        '
        Me.chkAllowOnlyCurrentMonthTrading.BackColor = System.Drawing.SystemColors.Control
        Me.chkAllowOnlyCurrentMonthTrading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowOnlyCurrentMonthTrading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllowOnlyCurrentMonthTrading.Location = New System.Drawing.Point(8, 180)
        Me.chkAllowOnlyCurrentMonthTrading.Name = "chkAllowOnlyCurrentMonthTrading"
        Me.chkAllowOnlyCurrentMonthTrading.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkAllowOnlyCurrentMonthTrading.SkipBackColorOverride = False
        Me.chkAllowOnlyCurrentMonthTrading.SkipFontOverride = False
        Me.chkAllowOnlyCurrentMonthTrading.SkipForeColorOverride = False
        Me.chkAllowOnlyCurrentMonthTrading.TabIndex = 8
        Me.chkAllowOnlyCurrentMonthTrading.Text = "Allow Only Current Month Trading"
        Me.chkAllowOnlyCurrentMonthTrading.UseVisualStyleBackColor = False
        '
        'chkExpirePassword
        '
        Me.chkExpirePassword.BackColor = System.Drawing.SystemColors.Control
        Me.chkExpirePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExpirePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExpirePassword.Location = New System.Drawing.Point(321, 337)
        Me.chkExpirePassword.Name = "chkExpirePassword"
        Me.chkExpirePassword.Size = New System.Drawing.Size(160, 20)
        Me.chkExpirePassword.SkipBackColorOverride = False
        Me.chkExpirePassword.SkipFontOverride = False
        Me.chkExpirePassword.SkipForeColorOverride = False
        Me.chkExpirePassword.TabIndex = 6
        Me.chkExpirePassword.Text = "Never Expire Password"
        Me.chkExpirePassword.UseVisualStyleBackColor = False
        Me.chkExpirePassword.Visible = False
        '
        'chkInstitutionClient
        '
        Me.chkInstitutionClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkInstitutionClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkInstitutionClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInstitutionClient.Location = New System.Drawing.Point(8, 160)
        Me.chkInstitutionClient.Name = "chkInstitutionClient"
        Me.chkInstitutionClient.Size = New System.Drawing.Size(130, 16)
        Me.chkInstitutionClient.SkipBackColorOverride = False
        Me.chkInstitutionClient.SkipFontOverride = False
        Me.chkInstitutionClient.SkipForeColorOverride = False
        Me.chkInstitutionClient.TabIndex = 7
        Me.chkInstitutionClient.Text = "Institutional Client"
        Me.chkInstitutionClient.UseVisualStyleBackColor = False
        Me.chkInstitutionClient.Visible = False
        '
        'chkExpireTransactionPassword
        '
        Me.chkExpireTransactionPassword.BackColor = System.Drawing.SystemColors.Control
        Me.chkExpireTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExpireTransactionPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExpireTransactionPassword.Location = New System.Drawing.Point(321, 353)
        Me.chkExpireTransactionPassword.Name = "chkExpireTransactionPassword"
        Me.chkExpireTransactionPassword.Size = New System.Drawing.Size(216, 20)
        Me.chkExpireTransactionPassword.SkipBackColorOverride = False
        Me.chkExpireTransactionPassword.SkipFontOverride = False
        Me.chkExpireTransactionPassword.SkipForeColorOverride = False
        Me.chkExpireTransactionPassword.TabIndex = 7
        Me.chkExpireTransactionPassword.Text = "Never Expire Transaction Password"
        Me.chkExpireTransactionPassword.UseVisualStyleBackColor = False
        Me.chkExpireTransactionPassword.Visible = False
        '
        'chkDontCheckDepositForUser
        '
        Me.chkDontCheckDepositForUser.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontCheckDepositForUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDontCheckDepositForUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontCheckDepositForUser.Location = New System.Drawing.Point(8, 263)
        Me.chkDontCheckDepositForUser.Name = "chkDontCheckDepositForUser"
        Me.chkDontCheckDepositForUser.Size = New System.Drawing.Size(184, ROW_COUNT)
        Me.chkDontCheckDepositForUser.SkipBackColorOverride = False
        Me.chkDontCheckDepositForUser.SkipFontOverride = False
        Me.chkDontCheckDepositForUser.SkipForeColorOverride = False
        Me.chkDontCheckDepositForUser.TabIndex = 12
        Me.chkDontCheckDepositForUser.Text = "Dont Check Deposit For User"
        Me.chkDontCheckDepositForUser.UseVisualStyleBackColor = False
        '
        'chkExpireMobilePassword
        '
        Me.chkExpireMobilePassword.BackColor = System.Drawing.SystemColors.Control
        Me.chkExpireMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkExpireMobilePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExpireMobilePassword.Location = New System.Drawing.Point(321, 369)
        Me.chkExpireMobilePassword.Name = "chkExpireMobilePassword"
        Me.chkExpireMobilePassword.Size = New System.Drawing.Size(192, 20)
        Me.chkExpireMobilePassword.SkipBackColorOverride = False
        Me.chkExpireMobilePassword.SkipFontOverride = False
        Me.chkExpireMobilePassword.SkipForeColorOverride = False
        Me.chkExpireMobilePassword.TabIndex = 8
        Me.chkExpireMobilePassword.Text = "Never Expire Mobile Password"
        Me.chkExpireMobilePassword.UseVisualStyleBackColor = False
        Me.chkExpireMobilePassword.Visible = False
        '
        'chkAllowTradeModify
        '
        Me.chkAllowTradeModify.BackColor = System.Drawing.SystemColors.Control
        Me.chkAllowTradeModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowTradeModify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllowTradeModify.Location = New System.Drawing.Point(8, 79)
        Me.chkAllowTradeModify.Name = "chkAllowTradeModify"
        Me.chkAllowTradeModify.Size = New System.Drawing.Size(128, 16)
        Me.chkAllowTradeModify.SkipBackColorOverride = False
        Me.chkAllowTradeModify.SkipFontOverride = False
        Me.chkAllowTradeModify.SkipForeColorOverride = False
        Me.chkAllowTradeModify.TabIndex = 3
        Me.chkAllowTradeModify.Text = "Allow Trade Modify"
        Me.chkAllowTradeModify.UseVisualStyleBackColor = False
        '
        'chkSendAllData
        '
        Me.chkSendAllData.BackColor = System.Drawing.SystemColors.Control
        Me.chkSendAllData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSendAllData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSendAllData.Location = New System.Drawing.Point(321, 385)
        Me.chkSendAllData.Name = "chkSendAllData"
        Me.chkSendAllData.Size = New System.Drawing.Size(96, 20)
        Me.chkSendAllData.SkipBackColorOverride = False
        Me.chkSendAllData.SkipFontOverride = False
        Me.chkSendAllData.SkipForeColorOverride = False
        Me.chkSendAllData.TabIndex = 9
        Me.chkSendAllData.Text = "Send All Data"
        Me.chkSendAllData.UseVisualStyleBackColor = False
        Me.chkSendAllData.Visible = False
        '
        'chkBlockTradingOnMTMCutOff
        '
        Me.chkBlockTradingOnMTMCutOff.BackColor = System.Drawing.SystemColors.Control
        Me.chkBlockTradingOnMTMCutOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBlockTradingOnMTMCutOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBlockTradingOnMTMCutOff.Location = New System.Drawing.Point(8, 222)
        Me.chkBlockTradingOnMTMCutOff.Name = "chkBlockTradingOnMTMCutOff"
        Me.chkBlockTradingOnMTMCutOff.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkBlockTradingOnMTMCutOff.SkipBackColorOverride = False
        Me.chkBlockTradingOnMTMCutOff.SkipFontOverride = False
        Me.chkBlockTradingOnMTMCutOff.SkipForeColorOverride = False
        Me.chkBlockTradingOnMTMCutOff.TabIndex = 10
        Me.chkBlockTradingOnMTMCutOff.Text = "Block Trading on MTM Cut-Off"
        Me.chkBlockTradingOnMTMCutOff.UseVisualStyleBackColor = False
        '
        'chkAllowFetchFromServer
        '
        Me.chkAllowFetchFromServer.BackColor = System.Drawing.SystemColors.Control
        Me.chkAllowFetchFromServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowFetchFromServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllowFetchFromServer.Location = New System.Drawing.Point(321, 433)
        Me.chkAllowFetchFromServer.Name = "chkAllowFetchFromServer"
        Me.chkAllowFetchFromServer.Size = New System.Drawing.Size(168, 19)
        Me.chkAllowFetchFromServer.SkipBackColorOverride = False
        Me.chkAllowFetchFromServer.SkipFontOverride = False
        Me.chkAllowFetchFromServer.SkipForeColorOverride = False
        Me.chkAllowFetchFromServer.TabIndex = 12
        Me.chkAllowFetchFromServer.Text = "Allow Fetch From Server"
        Me.chkAllowFetchFromServer.UseVisualStyleBackColor = False
        Me.chkAllowFetchFromServer.Visible = False
        '
        'chkEnforceTradingRights
        '
        Me.chkEnforceTradingRights.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnforceTradingRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEnforceTradingRights.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnforceTradingRights.Location = New System.Drawing.Point(8, 201)
        Me.chkEnforceTradingRights.Name = "chkEnforceTradingRights"
        Me.chkEnforceTradingRights.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkEnforceTradingRights.SkipBackColorOverride = False
        Me.chkEnforceTradingRights.SkipFontOverride = False
        Me.chkEnforceTradingRights.SkipForeColorOverride = False
        Me.chkEnforceTradingRights.TabIndex = 9
        Me.chkEnforceTradingRights.Text = "Enforce Trading Rights on Group"
        Me.chkEnforceTradingRights.UseVisualStyleBackColor = False
        '
        'chkEnableZALRORO
        '
        Me.chkEnableZALRORO.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnableZALRORO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEnableZALRORO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnableZALRORO.Location = New System.Drawing.Point(321, 417)
        Me.chkEnableZALRORO.Name = "chkEnableZALRORO"
        Me.chkEnableZALRORO.Size = New System.Drawing.Size(152, 20)
        Me.chkEnableZALRORO.SkipBackColorOverride = False
        Me.chkEnableZALRORO.SkipFontOverride = False
        Me.chkEnableZALRORO.SkipForeColorOverride = False
        Me.chkEnableZALRORO.TabIndex = 11
        Me.chkEnableZALRORO.Text = "Enable Local Database"
        Me.chkEnableZALRORO.UseVisualStyleBackColor = False
        Me.chkEnableZALRORO.Visible = False
        '
        'chkLoginWeb
        '
        Me.chkLoginWeb.BackColor = System.Drawing.SystemColors.Control
        Me.chkLoginWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLoginWeb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLoginWeb.Location = New System.Drawing.Point(8, 16)
        Me.chkLoginWeb.Name = "chkLoginWeb"
        Me.chkLoginWeb.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkLoginWeb.SkipBackColorOverride = False
        Me.chkLoginWeb.SkipFontOverride = False
        Me.chkLoginWeb.SkipForeColorOverride = False
        Me.chkLoginWeb.TabIndex = 0
        Me.chkLoginWeb.Text = "Allow Login Through Web"
        Me.chkLoginWeb.UseVisualStyleBackColor = False
        '
        'chkAllowCredit
        '
        Me.chkAllowCredit.BackColor = System.Drawing.SystemColors.Control
        Me.chkAllowCredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAllowCredit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllowCredit.Location = New System.Drawing.Point(8, 243)
        Me.chkAllowCredit.Name = "chkAllowCredit"
        Me.chkAllowCredit.Size = New System.Drawing.Size(224, 16)
        Me.chkAllowCredit.SkipBackColorOverride = False
        Me.chkAllowCredit.SkipFontOverride = False
        Me.chkAllowCredit.SkipForeColorOverride = False
        Me.chkAllowCredit.TabIndex = 11
        Me.chkAllowCredit.Text = "Give Credit for Delivery Sales"
        Me.chkAllowCredit.UseVisualStyleBackColor = False
        '
        'chkSpeculativeUser
        '
        Me.chkSpeculativeUser.BackColor = System.Drawing.SystemColors.Control
        Me.chkSpeculativeUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSpeculativeUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSpeculativeUser.Location = New System.Drawing.Point(8, 119)
        Me.chkSpeculativeUser.Name = "chkSpeculativeUser"
        Me.chkSpeculativeUser.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkSpeculativeUser.SkipBackColorOverride = False
        Me.chkSpeculativeUser.SkipFontOverride = False
        Me.chkSpeculativeUser.SkipForeColorOverride = False
        Me.chkSpeculativeUser.TabIndex = 5
        Me.chkSpeculativeUser.Text = "Speculative User(IntraDay Allowed)"
        Me.chkSpeculativeUser.UseVisualStyleBackColor = False
        '
        'chkLoginMobile
        '
        Me.chkLoginMobile.BackColor = System.Drawing.SystemColors.Control
        Me.chkLoginMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLoginMobile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLoginMobile.Location = New System.Drawing.Point(8, 58)
        Me.chkLoginMobile.Name = "chkLoginMobile"
        Me.chkLoginMobile.Size = New System.Drawing.Size(176, ROW_COUNT)
        Me.chkLoginMobile.SkipBackColorOverride = False
        Me.chkLoginMobile.SkipFontOverride = False
        Me.chkLoginMobile.SkipForeColorOverride = False
        Me.chkLoginMobile.TabIndex = 2
        Me.chkLoginMobile.Text = "Allow Login through Mobile"
        Me.chkLoginMobile.UseVisualStyleBackColor = False
        '
        'chkLoginThickClient
        '
        Me.chkLoginThickClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkLoginThickClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLoginThickClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLoginThickClient.Location = New System.Drawing.Point(8, 37)
        Me.chkLoginThickClient.Name = "chkLoginThickClient"
        Me.chkLoginThickClient.Size = New System.Drawing.Size(224, ROW_COUNT)
        Me.chkLoginThickClient.SkipBackColorOverride = False
        Me.chkLoginThickClient.SkipFontOverride = False
        Me.chkLoginThickClient.SkipForeColorOverride = False
        Me.chkLoginThickClient.TabIndex = 1
        Me.chkLoginThickClient.Text = "Allow Login through Thick Client"
        Me.chkLoginThickClient.UseVisualStyleBackColor = False
        '
        'chkProClient
        '
        Me.chkProClient.BackColor = System.Drawing.SystemColors.Control
        Me.chkProClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkProClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProClient.Location = New System.Drawing.Point(8, 99)
        Me.chkProClient.Name = "chkProClient"
        Me.chkProClient.Size = New System.Drawing.Size(128, 16)
        Me.chkProClient.SkipBackColorOverride = False
        Me.chkProClient.SkipFontOverride = False
        Me.chkProClient.SkipForeColorOverride = False
        Me.chkProClient.TabIndex = 4
        Me.chkProClient.Text = "Allow ProClient"
        Me.chkProClient.UseVisualStyleBackColor = False
        '
        'chkInstitutional
        '
        Me.chkInstitutional.BackColor = System.Drawing.SystemColors.Control
        Me.chkInstitutional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkInstitutional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInstitutional.Location = New System.Drawing.Point(8, 140)
        Me.chkInstitutional.Name = "chkInstitutional"
        Me.chkInstitutional.Size = New System.Drawing.Size(224, 16)
        Me.chkInstitutional.SkipBackColorOverride = False
        Me.chkInstitutional.SkipFontOverride = False
        Me.chkInstitutional.SkipForeColorOverride = False
        Me.chkInstitutional.TabIndex = 6
        Me.chkInstitutional.Text = "Institutional Dealer"
        Me.chkInstitutional.UseVisualStyleBackColor = False
        '
        'chkAutoSquareOff
        '
        Me.chkAutoSquareOff.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoSquareOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAutoSquareOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoSquareOff.Location = New System.Drawing.Point(8, 304)
        Me.chkAutoSquareOff.Name = "chkAutoSquareOff"
        Me.chkAutoSquareOff.Size = New System.Drawing.Size(144, 16)
        Me.chkAutoSquareOff.SkipBackColorOverride = False
        Me.chkAutoSquareOff.SkipFontOverride = False
        Me.chkAutoSquareOff.SkipForeColorOverride = False
        Me.chkAutoSquareOff.TabIndex = 14
        Me.chkAutoSquareOff.Text = "Allow Auto Square Off"
        Me.chkAutoSquareOff.UseVisualStyleBackColor = False
        Me.chkAutoSquareOff.Visible = False
        '
        'cboUSType
        '
        Me.cboUSType.BackColor = System.Drawing.Color.White
        Me.cboUSType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUSType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUSType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUSType.ForeColor = System.Drawing.Color.Black
        Me.cboUSType.IS_ReadOnly = False
        Me.cboUSType.Items.AddRange(New Object() {"Normal", "Employee", "Administrator"})
        Me.cboUSType.Location = New System.Drawing.Point(128, 112)
        Me.cboUSType.Name = "cboUSType"
        Me.cboUSType.Size = New System.Drawing.Size(104, 21)
        Me.cboUSType.TabIndex = 6
        '
        'cboUSStatus
        '
        Me.cboUSStatus.BackColor = System.Drawing.Color.White
        Me.cboUSStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUSStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboUSStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboUSStatus.ForeColor = System.Drawing.Color.Black
        Me.cboUSStatus.IS_ReadOnly = False
        Me.cboUSStatus.Items.AddRange(New Object() {"Active", "InActive", "Suspended"})
        Me.cboUSStatus.Location = New System.Drawing.Point(128, 88)
        Me.cboUSStatus.Name = "cboUSStatus"
        Me.cboUSStatus.Size = New System.Drawing.Size(104, 21)
        Me.cboUSStatus.TabIndex = 5
        '
        'btnEditUser
        '
        Me.btnEditUser.ChangeBackGroundImageAtRunTime = False
        Me.btnEditUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditUser.Location = New System.Drawing.Point(299, 512)
        Me.btnEditUser.Name = "btnEditUser"
        Me.btnEditUser.OverrideForeColor = False
        Me.btnEditUser.Size = New System.Drawing.Size(60, 24)
        Me.btnEditUser.TabIndex = 1
        Me.btnEditUser.Text = "&Edit"
        '
        'btnSaveUser
        '
        Me.btnSaveUser.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveUser.Location = New System.Drawing.Point(363, 512)
        Me.btnSaveUser.Name = "btnSaveUser"
        Me.btnSaveUser.OverrideForeColor = False
        Me.btnSaveUser.Size = New System.Drawing.Size(60, 24)
        Me.btnSaveUser.TabIndex = 18
        Me.btnSaveUser.Text = "&Save"
        '
        'btnAddUser
        '
        Me.btnAddUser.ChangeBackGroundImageAtRunTime = False
        Me.btnAddUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddUser.Location = New System.Drawing.Point(235, 512)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.OverrideForeColor = False
        Me.btnAddUser.Size = New System.Drawing.Size(60, 24)
        Me.btnAddUser.TabIndex = 0
        Me.btnAddUser.Text = "&Add"
        '
        'dtpUSFIELD2
        '
        Me.dtpUSFIELD2.CustomFormat = "dd-MMM-yyyy"
        Me.dtpUSFIELD2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUSFIELD2.Location = New System.Drawing.Point(408, 480)
        Me.dtpUSFIELD2.Name = "dtpUSFIELD2"
        Me.dtpUSFIELD2.ShowCheckBox = True
        Me.dtpUSFIELD2.Size = New System.Drawing.Size(100, 20)
        Me.dtpUSFIELD2.TabIndex = 106
        Me.dtpUSFIELD2.Visible = False
        '
        'dtpUSLastUpdatedAt
        '
        Me.dtpUSLastUpdatedAt.CustomFormat = "dd-MMM-yyyy"
        Me.dtpUSLastUpdatedAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUSLastUpdatedAt.Location = New System.Drawing.Point(408, 480)
        Me.dtpUSLastUpdatedAt.Name = "dtpUSLastUpdatedAt"
        Me.dtpUSLastUpdatedAt.ShowCheckBox = True
        Me.dtpUSLastUpdatedAt.Size = New System.Drawing.Size(100, 20)
        Me.dtpUSLastUpdatedAt.TabIndex = 105
        Me.dtpUSLastUpdatedAt.Visible = False
        '
        'dtpUSCreatedAt
        '
        Me.dtpUSCreatedAt.CustomFormat = "dd-MMM-yyyy"
        Me.dtpUSCreatedAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpUSCreatedAt.Location = New System.Drawing.Point(160, 456)
        Me.dtpUSCreatedAt.Name = "dtpUSCreatedAt"
        Me.dtpUSCreatedAt.ShowCheckBox = True
        Me.dtpUSCreatedAt.Size = New System.Drawing.Size(100, 20)
        Me.dtpUSCreatedAt.TabIndex = 104
        Me.dtpUSCreatedAt.Visible = False
        '
        'txtUSROWSTATE
        '
        Me.txtUSROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtUSROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSROWSTATE.Location = New System.Drawing.Point(408, 480)
        Me.txtUSROWSTATE.Name = "txtUSROWSTATE"
        Me.txtUSROWSTATE.Size = New System.Drawing.Size(100, 20)
        Me.txtUSROWSTATE.TabIndex = 103
        Me.txtUSROWSTATE.Visible = False
        '
        'txtUSFIELD4
        '
        Me.txtUSFIELD4.BackColor = System.Drawing.Color.White
        Me.txtUSFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFIELD4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUSFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSFIELD4.Location = New System.Drawing.Point(129, 352)
        Me.txtUSFIELD4.Name = "txtUSFIELD4"
        Me.txtUSFIELD4.Size = New System.Drawing.Size(100, 20)
        Me.txtUSFIELD4.TabIndex = 102
        '
        'txtUSFIELD1
        '
        Me.txtUSFIELD1.BackColor = System.Drawing.Color.White
        Me.txtUSFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSFIELD1.Location = New System.Drawing.Point(416, 464)
        Me.txtUSFIELD1.Name = "txtUSFIELD1"
        Me.txtUSFIELD1.Size = New System.Drawing.Size(100, 20)
        Me.txtUSFIELD1.TabIndex = 100
        Me.txtUSFIELD1.Visible = False
        '
        'txtUSLastUpdatedBy
        '
        Me.txtUSLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtUSLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLastUpdatedBy.Location = New System.Drawing.Point(160, 480)
        Me.txtUSLastUpdatedBy.Name = "txtUSLastUpdatedBy"
        Me.txtUSLastUpdatedBy.Size = New System.Drawing.Size(100, 20)
        Me.txtUSLastUpdatedBy.TabIndex = 99
        Me.txtUSLastUpdatedBy.Visible = False
        '
        'txtUSCreatedBy
        '
        Me.txtUSCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtUSCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSCreatedBy.Location = New System.Drawing.Point(160, 496)
        Me.txtUSCreatedBy.Name = "txtUSCreatedBy"
        Me.txtUSCreatedBy.Size = New System.Drawing.Size(100, 20)
        Me.txtUSCreatedBy.TabIndex = 98
        Me.txtUSCreatedBy.Visible = False
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(129, 400)
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(100, 20)
        Me.txtUSBackOfficeId.TabIndex = 16
        Me.txtUSBackOfficeId.Visible = False
        '
        'txtUSEmail
        '
        Me.txtUSEmail.BackColor = System.Drawing.Color.White
        Me.txtUSEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSEmail.Location = New System.Drawing.Point(129, 304)
        Me.txtUSEmail.Name = "txtUSEmail"
        Me.txtUSEmail.Size = New System.Drawing.Size(100, 20)
        Me.txtUSEmail.TabIndex = 14
        '
        'txtUSMobileNumber
        '
        Me.txtUSMobileNumber.BackColor = System.Drawing.Color.White
        Me.txtUSMobileNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSMobileNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSMobileNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSMobileNumber.Location = New System.Drawing.Point(129, 280)
        Me.txtUSMobileNumber.Name = "txtUSMobileNumber"
        Me.txtUSMobileNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtUSMobileNumber.TabIndex = 13
        '
        'txtUSLastName
        '
        Me.txtUSLastName.BackColor = System.Drawing.Color.White
        Me.txtUSLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLastName.Location = New System.Drawing.Point(129, 256)
        Me.txtUSLastName.Name = "txtUSLastName"
        Me.txtUSLastName.Size = New System.Drawing.Size(100, 20)
        Me.txtUSLastName.TabIndex = 12
        '
        'txtUSMiddleName
        '
        Me.txtUSMiddleName.BackColor = System.Drawing.Color.White
        Me.txtUSMiddleName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSMiddleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSMiddleName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSMiddleName.Location = New System.Drawing.Point(129, 232)
        Me.txtUSMiddleName.Name = "txtUSMiddleName"
        Me.txtUSMiddleName.Size = New System.Drawing.Size(100, 20)
        Me.txtUSMiddleName.TabIndex = 11
        '
        'txtUSFirstName
        '
        Me.txtUSFirstName.BackColor = System.Drawing.Color.White
        Me.txtUSFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSFirstName.Location = New System.Drawing.Point(129, 208)
        Me.txtUSFirstName.Name = "txtUSFirstName"
        Me.txtUSFirstName.Size = New System.Drawing.Size(100, 20)
        Me.txtUSFirstName.TabIndex = 10
        '
        'txtUSSalutation
        '
        Me.txtUSSalutation.BackColor = System.Drawing.Color.White
        Me.txtUSSalutation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSSalutation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSSalutation.Location = New System.Drawing.Point(129, 328)
        Me.txtUSSalutation.Name = "txtUSSalutation"
        Me.txtUSSalutation.Size = New System.Drawing.Size(100, 20)
        Me.txtUSSalutation.TabIndex = 15
        '
        'txtUSTransactionPassword
        '
        Me.txtUSTransactionPassword.BackColor = System.Drawing.Color.White
        Me.txtUSTransactionPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSTransactionPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSTransactionPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSTransactionPassword.Location = New System.Drawing.Point(129, 184)
        Me.txtUSTransactionPassword.Name = "txtUSTransactionPassword"
        Me.txtUSTransactionPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUSTransactionPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtUSTransactionPassword.TabIndex = 9
        '
        'txtUSMobilePassword
        '
        Me.txtUSMobilePassword.BackColor = System.Drawing.Color.White
        Me.txtUSMobilePassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSMobilePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSMobilePassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSMobilePassword.Location = New System.Drawing.Point(129, 160)
        Me.txtUSMobilePassword.Name = "txtUSMobilePassword"
        Me.txtUSMobilePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUSMobilePassword.Size = New System.Drawing.Size(100, 20)
        Me.txtUSMobilePassword.TabIndex = 8
        '
        'txtUSPassword
        '
        Me.txtUSPassword.BackColor = System.Drawing.Color.White
        Me.txtUSPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSPassword.Location = New System.Drawing.Point(129, 136)
        Me.txtUSPassword.Name = "txtUSPassword"
        Me.txtUSPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUSPassword.Size = New System.Drawing.Size(100, 20)
        Me.txtUSPassword.TabIndex = 7
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(128, 64)
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(100, 20)
        Me.txtUSLOGINID.TabIndex = 4
        '
        'txtUSOWNERID
        '
        Me.txtUSOWNERID.BackColor = System.Drawing.Color.White
        Me.txtUSOWNERID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSOWNERID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSOWNERID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSOWNERID.Location = New System.Drawing.Point(128, 16)
        Me.txtUSOWNERID.Name = "txtUSOWNERID"
        Me.txtUSOWNERID.ReadOnly = True
        Me.txtUSOWNERID.Size = New System.Drawing.Size(72, 20)
        Me.txtUSOWNERID.TabIndex = 2
        Me.txtUSOWNERID.Visible = False
        '
        'txtUSBrokerId
        '
        Me.txtUSBrokerId.BackColor = System.Drawing.Color.White
    End Sub

End Class
