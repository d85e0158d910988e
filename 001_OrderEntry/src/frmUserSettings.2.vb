Imports System.Drawing.Color
Imports GUI
Imports System.Xml.XPath
Imports Utilities.Utility
Imports System.Resources
Imports Utilities
Imports Constants
Imports KeyMap

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

#Region "Form Initialization"

    Private Sub InitializeComponentPart2()
        Me.chkEnableDPRCheck.SkipFontOverride = False
        Me.chkEnableDPRCheck.SkipForeColorOverride = False
        Me.chkEnableDPRCheck.TabIndex = 14
        Me.chkEnableDPRCheck.Text = "Enable Price Range check in Order Entry"
        Me.chkEnableDPRCheck.UseVisualStyleBackColor = False
        Me.chkEnableDPRCheck.Visible = False
        Me.chkAlwaysOpenAllInOrdEntry.AutoSize = True
        Me.chkAlwaysOpenAllInOrdEntry.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlwaysOpenAllInOrdEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAlwaysOpenAllInOrdEntry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAlwaysOpenAllInOrdEntry.Location = New System.Drawing.Point(8, 444)
        Me.chkAlwaysOpenAllInOrdEntry.Name = "chkAlwaysOpenAllInOrdEntry"
        Me.chkAlwaysOpenAllInOrdEntry.Size = New System.Drawing.Size(213, 18)
        Me.chkAlwaysOpenAllInOrdEntry.SkipBackColorOverride = False
        Me.chkAlwaysOpenAllInOrdEntry.SkipFontOverride = False
        Me.chkAlwaysOpenAllInOrdEntry.SkipForeColorOverride = False
        Me.chkAlwaysOpenAllInOrdEntry.TabIndex = 7
        Me.chkAlwaysOpenAllInOrdEntry.Text = "Always Open Order/Trade book with All"
        Me.chkAlwaysOpenAllInOrdEntry.UseVisualStyleBackColor = False
        Me.chkScripCode5LakhPrefix.AutoSize = True
        Me.chkScripCode5LakhPrefix.BackColor = System.Drawing.SystemColors.Control
        Me.chkScripCode5LakhPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkScripCode5LakhPrefix.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkScripCode5LakhPrefix.Location = New System.Drawing.Point(283, 470)
        Me.chkScripCode5LakhPrefix.Name = "chkScripCode5LakhPrefix"
        Me.chkScripCode5LakhPrefix.Size = New System.Drawing.Size(203, 17)
        Me.chkScripCode5LakhPrefix.SkipBackColorOverride = False
        Me.chkScripCode5LakhPrefix.SkipFontOverride = False
        Me.chkScripCode5LakhPrefix.SkipForeColorOverride = False
        Me.chkScripCode5LakhPrefix.TabIndex = 13
        Me.chkScripCode5LakhPrefix.Text = "Scripcode Prefix 5 Lakh in OrderEntry"
        Me.chkScripCode5LakhPrefix.UseVisualStyleBackColor = False
        Me.chkScripCode5LakhPrefix.Visible = False
        Me.chk6LakhSeriesAlert.AutoSize = True
        Me.chk6LakhSeriesAlert.BackColor = System.Drawing.SystemColors.Control
        Me.chk6LakhSeriesAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chk6LakhSeriesAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk6LakhSeriesAlert.Location = New System.Drawing.Point(8, 523)
        Me.chk6LakhSeriesAlert.Name = "chk6LakhSeriesAlert"
        Me.chk6LakhSeriesAlert.Size = New System.Drawing.Size(183, 17)
        Me.chk6LakhSeriesAlert.SkipBackColorOverride = False
        Me.chk6LakhSeriesAlert.SkipFontOverride = False
        Me.chk6LakhSeriesAlert.SkipForeColorOverride = False
        Me.chk6LakhSeriesAlert.TabIndex = 12
        Me.chk6LakhSeriesAlert.Text = "Order Alert for ZALVITRO 6 Lakh Series"
        Me.chk6LakhSeriesAlert.UseVisualStyleBackColor = False
        Me.CmpGroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpGroupBox3.Controls.Add(Me.CmpLabel2)
        Me.CmpGroupBox3.Controls.Add(Me.radOADefFocusNo)
        Me.CmpGroupBox3.Controls.Add(Me.radOADefFocusYES)
        Me.CmpGroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpGroupBox3.Location = New System.Drawing.Point(8, 399)
        Me.CmpGroupBox3.Name = "CmpGroupBox3"
        Me.CmpGroupBox3.Size = New System.Drawing.Size(263, 29)
        Me.CmpGroupBox3.SkipBackColorOverride = False
        Me.CmpGroupBox3.SkipFontOverride = False
        Me.CmpGroupBox3.SkipForeColorOverride = False
        Me.CmpGroupBox3.TabIndex = 2
        Me.CmpGroupBox3.TabStop = False
        Me.CmpGroupBox3.Text = "Default Focus"
        Me.CmpLabel2.AutoSize = True
        Me.CmpLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel2.Location = New System.Drawing.Point(2, 12)
        Me.CmpLabel2.Name = "CmpLabel2"
        Me.CmpLabel2.Size = New System.Drawing.Size(62, 13)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 58
        Me.CmpLabel2.Text = "Order Alerts"
        Me.radOADefFocusNo.AutoSize = True
        Me.radOADefFocusNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.radOADefFocusNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radOADefFocusNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.radOADefFocusNo.Location = New System.Drawing.Point(181, 9)
        Me.radOADefFocusNo.Name = "radOADefFocusNo"
        Me.radOADefFocusNo.Size = New System.Drawing.Size(39, 17)
        Me.radOADefFocusNo.SkipBackColorOverride = False
        Me.radOADefFocusNo.SkipFontOverride = False
        Me.radOADefFocusNo.SkipForeColorOverride = False
        Me.radOADefFocusNo.TabIndex = 2
        Me.radOADefFocusNo.TabStop = True
        Me.radOADefFocusNo.Text = "No"
        Me.radOADefFocusNo.UseVisualStyleBackColor = False
        Me.radOADefFocusYES.AutoSize = True
        Me.radOADefFocusYES.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.radOADefFocusYES.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radOADefFocusYES.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.radOADefFocusYES.Location = New System.Drawing.Point(97, 8)
        Me.radOADefFocusYES.Name = "radOADefFocusYES"
        Me.radOADefFocusYES.Size = New System.Drawing.Size(43, 17)
        Me.radOADefFocusYES.SkipBackColorOverride = False
        Me.radOADefFocusYES.SkipFontOverride = False
        Me.radOADefFocusYES.SkipForeColorOverride = False
        Me.radOADefFocusYES.TabIndex = 1
        Me.radOADefFocusYES.TabStop = True
        Me.radOADefFocusYES.Text = "Yes"
        Me.radOADefFocusYES.UseVisualStyleBackColor = False
        Me.chkShowTradeTicker.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowTradeTicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowTradeTicker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkShowTradeTicker.Location = New System.Drawing.Point(283, 503)
        Me.chkShowTradeTicker.Name = "chkShowTradeTicker"
        Me.chkShowTradeTicker.Size = New System.Drawing.Size(118, 17)
        Me.chkShowTradeTicker.SkipBackColorOverride = False
        Me.chkShowTradeTicker.SkipFontOverride = False
        Me.chkShowTradeTicker.SkipForeColorOverride = False
        Me.chkShowTradeTicker.TabIndex = 51
        Me.chkShowTradeTicker.Text = "Show Trade Ticker"
        Me.chkShowTradeTicker.UseVisualStyleBackColor = False
        Me.chkShowTradeTicker.Visible = False
        Me.CmpGroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpGroupBox2.Controls.Add(Me.chkBeepOnReject)
        Me.CmpGroupBox2.Controls.Add(Me.chkBbeepOnOrder)
        Me.CmpGroupBox2.Controls.Add(Me.chkBeepOnTrade)
        Me.CmpGroupBox2.Controls.Add(Me.chkBeepOnTrigger)
        Me.CmpGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpGroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpGroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpGroupBox2.Location = New System.Drawing.Point(8, 539)
        Me.CmpGroupBox2.Name = "CmpGroupBox2"
        Me.CmpGroupBox2.Size = New System.Drawing.Size(534, 36)
        Me.CmpGroupBox2.SkipBackColorOverride = False
        Me.CmpGroupBox2.SkipFontOverride = False
        Me.CmpGroupBox2.SkipForeColorOverride = False
        Me.CmpGroupBox2.TabIndex = 19
        Me.CmpGroupBox2.TabStop = False
        Me.CmpGroupBox2.Text = "Events"
        Me.chkBeepOnReject.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBeepOnReject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBeepOnReject.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBeepOnReject.Location = New System.Drawing.Point(382, 12)
        Me.chkBeepOnReject.Name = "chkBeepOnReject"
        Me.chkBeepOnReject.Size = New System.Drawing.Size(120, 18)
        Me.chkBeepOnReject.SkipBackColorOverride = False
        Me.chkBeepOnReject.SkipFontOverride = False
        Me.chkBeepOnReject.SkipForeColorOverride = False
        Me.chkBeepOnReject.TabIndex = 4
        Me.chkBeepOnReject.Text = "Beep On Reject"
        Me.chkBeepOnReject.UseVisualStyleBackColor = False
        Me.chkBbeepOnOrder.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBbeepOnOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBbeepOnOrder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBbeepOnOrder.Location = New System.Drawing.Point(8, 12)
        Me.chkBbeepOnOrder.Margin = New System.Windows.Forms.Padding(2)
        Me.chkBbeepOnOrder.Name = "chkBbeepOnOrder"
        Me.chkBbeepOnOrder.Size = New System.Drawing.Size(120, 18)
        Me.chkBbeepOnOrder.SkipBackColorOverride = False
        Me.chkBbeepOnOrder.SkipFontOverride = False
        Me.chkBbeepOnOrder.SkipForeColorOverride = False
        Me.chkBbeepOnOrder.TabIndex = 1
        Me.chkBbeepOnOrder.Text = "Beep On Order"
        Me.chkBbeepOnOrder.UseVisualStyleBackColor = False
        Me.chkBeepOnTrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBeepOnTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBeepOnTrade.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBeepOnTrade.Location = New System.Drawing.Point(136, 12)
        Me.chkBeepOnTrade.Name = "chkBeepOnTrade"
        Me.chkBeepOnTrade.Size = New System.Drawing.Size(117, 18)
        Me.chkBeepOnTrade.SkipBackColorOverride = False
        Me.chkBeepOnTrade.SkipFontOverride = False
        Me.chkBeepOnTrade.SkipForeColorOverride = False
        Me.chkBeepOnTrade.TabIndex = 2
        Me.chkBeepOnTrade.Text = "Beep On Trade"
        Me.chkBeepOnTrade.UseVisualStyleBackColor = False
        Me.chkBeepOnTrigger.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkBeepOnTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBeepOnTrigger.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkBeepOnTrigger.Location = New System.Drawing.Point(257, 12)
        Me.chkBeepOnTrigger.Name = "chkBeepOnTrigger"
        Me.chkBeepOnTrigger.Size = New System.Drawing.Size(125, 18)
        Me.chkBeepOnTrigger.SkipBackColorOverride = False
        Me.chkBeepOnTrigger.SkipFontOverride = False
        Me.chkBeepOnTrigger.SkipForeColorOverride = False
        Me.chkBeepOnTrigger.TabIndex = 3
        Me.chkBeepOnTrigger.Text = "Beep On Trigger"
        Me.chkBeepOnTrigger.UseVisualStyleBackColor = False
        Me.grpExchMarketDef.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpExchMarketDef.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.grpExchMarketDef.Controls.Add(Me.CmpButton1)
        Me.grpExchMarketDef.Controls.Add(Me.btnReset)
        Me.grpExchMarketDef.Controls.Add(Me.cboTransCode)
        Me.grpExchMarketDef.Controls.Add(Me.cboMarket)
        Me.grpExchMarketDef.Controls.Add(Me.cboExchange)
        Me.grpExchMarketDef.Controls.Add(Me.grpOrderAlerts)
        Me.grpExchMarketDef.Controls.Add(Me.lblTransCode)
        Me.grpExchMarketDef.Controls.Add(Me.lblMarket)
        Me.grpExchMarketDef.Controls.Add(Me.lblExchange)
        Me.grpExchMarketDef.Controls.Add(Me.grpOrderBounds)
        Me.grpExchMarketDef.Controls.Add(Me.grpOrderConfirmation)
        Me.grpExchMarketDef.Controls.Add(Me.grpDefaultValues)
        Me.grpExchMarketDef.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpExchMarketDef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpExchMarketDef.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpExchMarketDef.Location = New System.Drawing.Point(8, 3)
        Me.grpExchMarketDef.Name = "grpExchMarketDef"
        Me.grpExchMarketDef.Size = New System.Drawing.Size(556, 396)
        Me.grpExchMarketDef.SkipBackColorOverride = False
        Me.grpExchMarketDef.SkipFontOverride = False
        Me.grpExchMarketDef.SkipForeColorOverride = False
        Me.grpExchMarketDef.TabIndex = 1
        Me.grpExchMarketDef.TabStop = False
        Me.grpExchMarketDef.Text = "ExchangeMarketDefault Settings"
        Me.CmpButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpButton1.ChangeBackGroundImageAtRunTime = False
        Me.CmpButton1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmpButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.CmpButton1.Location = New System.Drawing.Point(430, 15)
        Me.CmpButton1.Name = "CmpButton1"
        Me.CmpButton1.OverrideForeColor = False
        Me.CmpButton1.Size = New System.Drawing.Size(54, 21)
        Me.CmpButton1.TabIndex = 57
        Me.CmpButton1.Text = "View All"
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.ChangeBackGroundImageAtRunTime = False
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnReset.Location = New System.Drawing.Point(490, 15)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.OverrideForeColor = False
        Me.btnReset.Size = New System.Drawing.Size(57, 21)
        Me.btnReset.TabIndex = 55
        Me.btnReset.Text = "Reset "
        Me.cboTransCode.BackColor = System.Drawing.Color.White
        Me.cboTransCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTransCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTransCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboTransCode.FormattingEnabled = True
        Me.cboTransCode.IS_ReadOnly = False
        Me.cboTransCode.Location = New System.Drawing.Point(360, 15)
        Me.cboTransCode.Name = "cboTransCode"
        Me.cboTransCode.Size = New System.Drawing.Size(64, 21)
        Me.cboTransCode.TabIndex = 6
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboMarket.FormattingEnabled = True
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(172, 15)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(87, 21)
        Me.cboMarket.TabIndex = 4
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboExchange.FormattingEnabled = True
        Me.cboExchange.IS_ReadOnly = False
        Me.cboExchange.Location = New System.Drawing.Point(64, 15)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(66, 21)
        Me.cboExchange.TabIndex = 2
        Me.grpOrderAlerts.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpOrderAlerts.Controls.Add(Me.chkMarketAlert)
        Me.grpOrderAlerts.Controls.Add(Me.chkCancelAlert)
        Me.grpOrderAlerts.Controls.Add(Me.chkModAlert)
        Me.grpOrderAlerts.Controls.Add(Me.chkFreshAlert)
        Me.grpOrderAlerts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderAlerts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOrderAlerts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpOrderAlerts.Location = New System.Drawing.Point(9, 294)
        Me.grpOrderAlerts.Name = "grpOrderAlerts"
        Me.grpOrderAlerts.Size = New System.Drawing.Size(254, 96)
        Me.grpOrderAlerts.SkipBackColorOverride = False
        Me.grpOrderAlerts.SkipFontOverride = False
        Me.grpOrderAlerts.SkipForeColorOverride = False
        Me.grpOrderAlerts.TabIndex = 9
        Me.grpOrderAlerts.TabStop = False
        Me.grpOrderAlerts.Text = "Order Alerts"
        Me.chkMarketAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkMarketAlert.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMarketAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkMarketAlert.Location = New System.Drawing.Point(3, 73)
        Me.chkMarketAlert.Name = "chkMarketAlert"
        Me.chkMarketAlert.Size = New System.Drawing.Size(232, 17)
        Me.chkMarketAlert.SkipBackColorOverride = False
        Me.chkMarketAlert.SkipFontOverride = False
        Me.chkMarketAlert.SkipForeColorOverride = False
        Me.chkMarketAlert.TabIndex = 4
        Me.chkMarketAlert.Text = "Market Order"
        Me.chkMarketAlert.UseVisualStyleBackColor = False
        Me.chkCancelAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCancelAlert.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCancelAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCancelAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCancelAlert.Location = New System.Drawing.Point(3, 52)
        Me.chkCancelAlert.Name = "chkCancelAlert"
        Me.chkCancelAlert.Size = New System.Drawing.Size(232, 21)
        Me.chkCancelAlert.SkipBackColorOverride = False
        Me.chkCancelAlert.SkipFontOverride = False
        Me.chkCancelAlert.SkipForeColorOverride = False
        Me.chkCancelAlert.TabIndex = 3
        Me.chkCancelAlert.Text = "Cancellation"
        Me.chkCancelAlert.UseVisualStyleBackColor = False
        Me.chkModAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkModAlert.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkModAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkModAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkModAlert.Location = New System.Drawing.Point(3, 33)
        Me.chkModAlert.Name = "chkModAlert"
        Me.chkModAlert.Size = New System.Drawing.Size(232, 19)
        Me.chkModAlert.SkipBackColorOverride = False
        Me.chkModAlert.SkipFontOverride = False
        Me.chkModAlert.SkipForeColorOverride = False
        Me.chkModAlert.TabIndex = 2
        Me.chkModAlert.Text = "Modification"
        Me.chkModAlert.UseVisualStyleBackColor = False
        Me.chkFreshAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkFreshAlert.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFreshAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkFreshAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkFreshAlert.Location = New System.Drawing.Point(3, 12)
        Me.chkFreshAlert.Name = "chkFreshAlert"
        Me.chkFreshAlert.Size = New System.Drawing.Size(232, 21)
        Me.chkFreshAlert.SkipBackColorOverride = False
        Me.chkFreshAlert.SkipFontOverride = False
        Me.chkFreshAlert.SkipForeColorOverride = False
        Me.chkFreshAlert.TabIndex = 1
        Me.chkFreshAlert.Text = "Fresh"
        Me.chkFreshAlert.UseVisualStyleBackColor = False
        Me.lblTransCode.AutoSize = True
        Me.lblTransCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblTransCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTransCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTransCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTransCode.Location = New System.Drawing.Point(260, 17)
        Me.lblTransCode.Name = "lblTransCode"
        Me.lblTransCode.Size = New System.Drawing.Size(88, 13)
        Me.lblTransCode.SkipBackColorOverride = False
        Me.lblTransCode.SkipFontOverride = False
        Me.lblTransCode.SkipForeColorOverride = False
        Me.lblTransCode.TabIndex = 5
        Me.lblTransCode.Text = "&TransactionCode"
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMarket.Location = New System.Drawing.Point(131, 17)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 3
        Me.lblMarket.Text = "&Market"
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(8, 17)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 1
        Me.lblExchange.Text = "E&xchange"
        Me.grpOrderBounds.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpOrderBounds.Controls.Add(Me.txtTrigPriceAlert)
        Me.grpOrderBounds.Controls.Add(Me.lblTrigPriceAlert)
        Me.grpOrderBounds.Controls.Add(Me.txtPriceAlert)
        Me.grpOrderBounds.Controls.Add(Me.lblPriceAlert)
        Me.grpOrderBounds.Controls.Add(Me.txtMaxOrderValue)
        Me.grpOrderBounds.Controls.Add(Me.lblMaxOrderQty)
        Me.grpOrderBounds.Controls.Add(Me.lblMaxOrderValue)
        Me.grpOrderBounds.Controls.Add(Me.txtMaxOrderQuantity)
        Me.grpOrderBounds.Controls.Add(Me.lblMinOrderQuantity)
        Me.grpOrderBounds.Controls.Add(Me.txtMinOrderQuantity)
        Me.grpOrderBounds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderBounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOrderBounds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpOrderBounds.Location = New System.Drawing.Point(10, 49)
        Me.grpOrderBounds.Name = "grpOrderBounds"
        Me.grpOrderBounds.Size = New System.Drawing.Size(256, 131)
        Me.grpOrderBounds.SkipBackColorOverride = False
        Me.grpOrderBounds.SkipFontOverride = False
        Me.grpOrderBounds.SkipForeColorOverride = False
        Me.grpOrderBounds.TabIndex = 7
        Me.grpOrderBounds.TabStop = False
        Me.grpOrderBounds.Text = "Order Bounds"
        Me.txtTrigPriceAlert.BackColor = System.Drawing.Color.White
        Me.txtTrigPriceAlert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrigPriceAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTrigPriceAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTrigPriceAlert.Location = New System.Drawing.Point(144, 103)
        Me.txtTrigPriceAlert.MaxLength = 12
        Me.txtTrigPriceAlert.Name = "txtTrigPriceAlert"
        Me.txtTrigPriceAlert.Size = New System.Drawing.Size(100, 20)
        Me.txtTrigPriceAlert.TabIndex = 10
        Me.lblTrigPriceAlert.AutoSize = True
        Me.lblTrigPriceAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblTrigPriceAlert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrigPriceAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTrigPriceAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTrigPriceAlert.Location = New System.Drawing.Point(2, 106)
        Me.lblTrigPriceAlert.Name = "lblTrigPriceAlert"
        Me.lblTrigPriceAlert.Size = New System.Drawing.Size(116, 13)
        Me.lblTrigPriceAlert.SkipBackColorOverride = False
        Me.lblTrigPriceAlert.SkipFontOverride = False
        Me.lblTrigPriceAlert.SkipForeColorOverride = False
        Me.lblTrigPriceAlert.TabIndex = 9
        Me.lblTrigPriceAlert.Text = "Trig. Price Alert (%LTP)"
        Me.txtPriceAlert.BackColor = System.Drawing.Color.White
        Me.txtPriceAlert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPriceAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPriceAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPriceAlert.Location = New System.Drawing.Point(144, 80)
        Me.txtPriceAlert.MaxLength = 12
        Me.txtPriceAlert.Name = "txtPriceAlert"
        Me.txtPriceAlert.Size = New System.Drawing.Size(100, 20)
        Me.txtPriceAlert.TabIndex = 8
        Me.lblPriceAlert.AutoSize = True
        Me.lblPriceAlert.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblPriceAlert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPriceAlert.Location = New System.Drawing.Point(2, 83)
        Me.lblPriceAlert.Name = "lblPriceAlert"
        Me.lblPriceAlert.Size = New System.Drawing.Size(92, 13)
        Me.lblPriceAlert.SkipBackColorOverride = False
        Me.lblPriceAlert.SkipFontOverride = False
        Me.lblPriceAlert.SkipForeColorOverride = False
        Me.lblPriceAlert.TabIndex = 7
        Me.lblPriceAlert.Text = "Price Alert (%LTP)"
        Me.lblMinOrderQuantity.AutoSize = True
        Me.lblMinOrderQuantity.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblMinOrderQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMinOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMinOrderQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMinOrderQuantity.Location = New System.Drawing.Point(2, 34)
        Me.lblMinOrderQuantity.Name = "lblMinOrderQuantity"
        Me.lblMinOrderQuantity.Size = New System.Drawing.Size(97, 13)
        Me.lblMinOrderQuantity.SkipBackColorOverride = False
        Me.lblMinOrderQuantity.SkipFontOverride = False
        Me.lblMinOrderQuantity.SkipForeColorOverride = False
        Me.lblMinOrderQuantity.TabIndex = 3
        Me.lblMinOrderQuantity.Text = "Min.Order Qty/Lots"
        Me.txtMinOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtMinOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMinOrderQuantity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMinOrderQuantity.Location = New System.Drawing.Point(144, 34)
        Me.txtMinOrderQuantity.MaxLength = 8
        Me.txtMinOrderQuantity.Name = "txtMinOrderQuantity"
        Me.txtMinOrderQuantity.Size = New System.Drawing.Size(100, 20)
        Me.txtMinOrderQuantity.TabIndex = 4
        Me.grpOrderConfirmation.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpOrderConfirmation.Controls.Add(Me.chkPromptUserForTGroup)
        Me.grpOrderConfirmation.Controls.Add(Me.chkCustomOrdKeys)
        Me.grpOrderConfirmation.Controls.Add(Me.chkShowOrderDetails)
        Me.grpOrderConfirmation.Controls.Add(Me.chkControlOnOrderEntry)
        Me.grpOrderConfirmation.Controls.Add(Me.lblOrdKey2)
        Me.grpOrderConfirmation.Controls.Add(Me.txtOrdKey2)
        Me.grpOrderConfirmation.Controls.Add(Me.lblOrdKey1)
        Me.grpOrderConfirmation.Controls.Add(Me.txtOrdKey1)
        Me.grpOrderConfirmation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderConfirmation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOrderConfirmation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpOrderConfirmation.Location = New System.Drawing.Point(9, 179)
        Me.grpOrderConfirmation.Name = "grpOrderConfirmation"
        Me.grpOrderConfirmation.Size = New System.Drawing.Size(256, 115)
        Me.grpOrderConfirmation.SkipBackColorOverride = False
        Me.grpOrderConfirmation.SkipFontOverride = False
        Me.grpOrderConfirmation.SkipForeColorOverride = False
        Me.grpOrderConfirmation.TabIndex = 8
        Me.grpOrderConfirmation.TabStop = False
        Me.grpOrderConfirmation.Text = "Order Confirmation"
        Me.chkPromptUserForTGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkPromptUserForTGroup.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPromptUserForTGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkPromptUserForTGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkPromptUserForTGroup.Location = New System.Drawing.Point(4, 15)
        Me.chkPromptUserForTGroup.Name = "chkPromptUserForTGroup"
        Me.chkPromptUserForTGroup.Size = New System.Drawing.Size(233, 16)
        Me.chkPromptUserForTGroup.SkipBackColorOverride = False
        Me.chkPromptUserForTGroup.SkipFontOverride = False
        Me.chkPromptUserForTGroup.SkipForeColorOverride = False
        Me.chkPromptUserForTGroup.TabIndex = 1
        Me.chkPromptUserForTGroup.Text = "Prompt on Trade To Trade Group"
        Me.chkPromptUserForTGroup.UseVisualStyleBackColor = False
        Me.chkCustomOrdKeys.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkCustomOrdKeys.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustomOrdKeys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCustomOrdKeys.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCustomOrdKeys.Location = New System.Drawing.Point(5, 52)
        Me.chkCustomOrdKeys.Name = "chkCustomOrdKeys"
        Me.chkCustomOrdKeys.Size = New System.Drawing.Size(232, 21)
        Me.chkCustomOrdKeys.SkipBackColorOverride = False
        Me.chkCustomOrdKeys.SkipFontOverride = False
        Me.chkCustomOrdKeys.SkipForeColorOverride = False
        Me.chkCustomOrdKeys.TabIndex = 3
        Me.chkCustomOrdKeys.Text = "Customized Order Entry Keys"
        Me.chkCustomOrdKeys.UseVisualStyleBackColor = False
        Me.chkShowOrderDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkShowOrderDetails.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowOrderDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowOrderDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkShowOrderDetails.Location = New System.Drawing.Point(4, 94)
        Me.chkShowOrderDetails.Name = "chkShowOrderDetails"
        Me.chkShowOrderDetails.Size = New System.Drawing.Size(233, 21)
        Me.chkShowOrderDetails.SkipBackColorOverride = False
        Me.chkShowOrderDetails.SkipFontOverride = False
        Me.chkShowOrderDetails.SkipForeColorOverride = False
        Me.chkShowOrderDetails.TabIndex = 8
        Me.chkShowOrderDetails.Text = "Show Order Details"
        Me.chkShowOrderDetails.UseVisualStyleBackColor = False
        Me.chkShowOrderDetails.Visible = False
        Me.chkControlOnOrderEntry.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkControlOnOrderEntry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkControlOnOrderEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkControlOnOrderEntry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkControlOnOrderEntry.Location = New System.Drawing.Point(4, 32)
        Me.chkControlOnOrderEntry.Name = "chkControlOnOrderEntry"
        Me.chkControlOnOrderEntry.Size = New System.Drawing.Size(233, 21)
        Me.chkControlOnOrderEntry.SkipBackColorOverride = False
        Me.chkControlOnOrderEntry.SkipFontOverride = False
        Me.chkControlOnOrderEntry.SkipForeColorOverride = False
        Me.chkControlOnOrderEntry.TabIndex = 2
        Me.chkControlOnOrderEntry.Text = "Control On Order Entry"
        Me.chkControlOnOrderEntry.UseVisualStyleBackColor = False
        Me.lblOrdKey2.AutoSize = True
        Me.lblOrdKey2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblOrdKey2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrdKey2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrdKey2.Location = New System.Drawing.Point(118, 75)
        Me.lblOrdKey2.Name = "lblOrdKey2"
        Me.lblOrdKey2.Size = New System.Drawing.Size(65, 13)
        Me.lblOrdKey2.SkipBackColorOverride = False
        Me.lblOrdKey2.SkipFontOverride = False
        Me.lblOrdKey2.SkipForeColorOverride = False
        Me.lblOrdKey2.TabIndex = 6
        Me.lblOrdKey2.Text = "Second Key"
        Me.txtOrdKey2.BackColor = System.Drawing.Color.White
        Me.txtOrdKey2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdKey2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrdKey2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOrdKey2.Location = New System.Drawing.Point(189, 73)
        Me.txtOrdKey2.MaxLength = 8
        Me.txtOrdKey2.Name = "txtOrdKey2"
        Me.txtOrdKey2.ReadOnly = True
        Me.txtOrdKey2.Size = New System.Drawing.Size(48, 20)
        Me.txtOrdKey2.TabIndex = 7
        Me.lblOrdKey1.AutoSize = True
        Me.lblOrdKey1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblOrdKey1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrdKey1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrdKey1.Location = New System.Drawing.Point(8, 75)
        Me.lblOrdKey1.Name = "lblOrdKey1"
        Me.lblOrdKey1.Size = New System.Drawing.Size(47, 13)
        Me.lblOrdKey1.SkipBackColorOverride = False
        Me.lblOrdKey1.SkipFontOverride = False
        Me.lblOrdKey1.SkipForeColorOverride = False
        Me.lblOrdKey1.TabIndex = 4
        Me.lblOrdKey1.Text = "First Key"
        Me.txtOrdKey1.BackColor = System.Drawing.Color.White
        Me.txtOrdKey1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdKey1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrdKey1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOrdKey1.Location = New System.Drawing.Point(66, 73)
        Me.txtOrdKey1.MaxLength = 8
        Me.txtOrdKey1.Name = "txtOrdKey1"
        Me.txtOrdKey1.ReadOnly = True
        Me.txtOrdKey1.Size = New System.Drawing.Size(48, 20)
        Me.txtOrdKey1.TabIndex = 5
        Me.grpDefaultValues.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpDefaultValues.Controls.Add(Me.GrpDefClient)
        Me.grpDefaultValues.Controls.Add(Me.CmpLabel3)
        Me.grpDefaultValues.Controls.Add(Me.lblFocusOnDecFrac)
        Me.grpDefaultValues.Controls.Add(Me.lblDefDQInPerc)
        Me.grpDefaultValues.Controls.Add(Me.cboOrderType)
        Me.grpDefaultValues.Controls.Add(Me.cboProductType)
        Me.grpDefaultValues.Controls.Add(Me.cboProcli)
        Me.grpDefaultValues.Controls.Add(Me.lblOrderType)
        Me.grpDefaultValues.Controls.Add(Me.lblProductType)
        Me.grpDefaultValues.Controls.Add(Me.lblProcli)
        Me.grpDefaultValues.Controls.Add(Me.txtFocusOnFrac)
        Me.grpDefaultValues.Controls.Add(Me.grpOrderQtyLots)
        Me.grpDefaultValues.Controls.Add(Me.txtDQPercentage)
        Me.grpDefaultValues.Controls.Add(Me.txtDefaultProtectionPrice)
        Me.grpDefaultValues.Controls.Add(Me.cboOrdRetentionStatus)
        Me.grpDefaultValues.Controls.Add(Me.lblOrdRetentionStatus)
        Me.grpDefaultValues.Controls.Add(Me.lblFocusSetOnControl)
        Me.grpDefaultValues.Controls.Add(Me.cboOrderEntryControls)
        Me.grpDefaultValues.Controls.Add(Me.chkRetainClient)
        Me.grpDefaultValues.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpDefaultValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpDefaultValues.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpDefaultValues.Location = New System.Drawing.Point(272, 36)
        Me.grpDefaultValues.Name = "grpDefaultValues"
        Me.grpDefaultValues.Size = New System.Drawing.Size(275, 354)
        Me.grpDefaultValues.SkipBackColorOverride = False
        Me.grpDefaultValues.SkipFontOverride = False
        Me.grpDefaultValues.SkipForeColorOverride = False
        Me.grpDefaultValues.TabIndex = 10
        Me.grpDefaultValues.TabStop = False
        Me.grpDefaultValues.Text = "OrderDefaultValues "
        Me.GrpDefClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GrpDefClient.Controls.Add(Me.RadDefClientId)
        Me.GrpDefClient.Controls.Add(Me.RadAccountPrefix)
        Me.GrpDefClient.Controls.Add(Me.cboBackOfficeIdctl)
    End Sub

#End Region

End Class
