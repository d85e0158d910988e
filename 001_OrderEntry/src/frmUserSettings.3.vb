Imports GUI
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports Utilities
Imports Utilities.Strings
Imports Constants.ConstForms
Imports Constants.ConstFormSettings
Imports Constants.Constants_BOW
Imports Configuration

Partial Public Class frmUserSettings
    Inherits cmpForm

#Region " Windows Form Designer generated code "


    Private Sub InitializeComponentPart3()
        '
        'GrpDefClient
        '
        Me.GrpDefClient.Controls.Add(Me.txtOrdAccPrefix)
        Me.GrpDefClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrpDefClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GrpDefClient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GrpDefClient.Location = New System.Drawing.Point(7, 163)
        Me.GrpDefClient.Name = "GrpDefClient"
        Me.GrpDefClient.Size = New System.Drawing.Size(257, 58)
        Me.GrpDefClient.SkipBackColorOverride = False
        Me.GrpDefClient.SkipFontOverride = False
        Me.GrpDefClient.SkipForeColorOverride = False
        Me.GrpDefClient.TabIndex = 18
        Me.GrpDefClient.TabStop = False
        Me.GrpDefClient.Text = "Def. Client"
        '
        'RadDefClientId
        '
        Me.RadDefClientId.AutoSize = True
        Me.RadDefClientId.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.RadDefClientId.Checked = True
        Me.RadDefClientId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadDefClientId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RadDefClientId.Location = New System.Drawing.Point(2, 36)
        Me.RadDefClientId.Name = "RadDefClientId"
        Me.RadDefClientId.Size = New System.Drawing.Size(79, 17)
        Me.RadDefClientId.SkipBackColorOverride = False
        Me.RadDefClientId.SkipFontOverride = False
        Me.RadDefClientId.SkipForeColorOverride = False
        Me.RadDefClientId.TabIndex = 3
        Me.RadDefClientId.TabStop = True
        Me.RadDefClientId.Text = "DefClientID"
        Me.RadDefClientId.UseVisualStyleBackColor = False
        '
        'RadAccountPrefix
        '
        Me.RadAccountPrefix.AutoSize = True
        Me.RadAccountPrefix.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.RadAccountPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.RadAccountPrefix.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RadAccountPrefix.Location = New System.Drawing.Point(2, 12)
        Me.RadAccountPrefix.Name = "RadAccountPrefix"
        Me.RadAccountPrefix.Size = New System.Drawing.Size(116, 17)
        Me.RadAccountPrefix.SkipBackColorOverride = False
        Me.RadAccountPrefix.SkipFontOverride = False
        Me.RadAccountPrefix.SkipForeColorOverride = False
        Me.RadAccountPrefix.TabIndex = 1
        Me.RadAccountPrefix.Text = "Use Account Prefix"
        Me.RadAccountPrefix.UseVisualStyleBackColor = False
        '
        'cboBackOfficeIdctl
        '
        Me.cboBackOfficeIdctl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cboBackOfficeIdctl.CheckInstrumentFlag = False
        Me.cboBackOfficeIdctl.CurrentDMA_Broker = Nothing
        Me.cboBackOfficeIdctl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboBackOfficeIdctl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboBackOfficeIdctl.Location = New System.Drawing.Point(89, 33)
        Me.cboBackOfficeIdctl.LoginDetails = Nothing
        Me.cboBackOfficeIdctl.Name = "cboBackOfficeIdctl"
        Me.cboBackOfficeIdctl.SearchInstitutionalClientsOnly = False
        Me.cboBackOfficeIdctl.ShowAccountPrefix = False
        Me.cboBackOfficeIdctl.Size = New System.Drawing.Size(166, 22)
        Me.cboBackOfficeIdctl.SkipOverride = False
        Me.cboBackOfficeIdctl.TabIndex = 4
        Me.cboBackOfficeIdctl.UserId = 0
        '
        'txtOrdAccPrefix
        '
        Me.txtOrdAccPrefix.BackColor = System.Drawing.Color.White
        Me.txtOrdAccPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdAccPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOrdAccPrefix.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtOrdAccPrefix.Location = New System.Drawing.Point(195, 10)
        Me.txtOrdAccPrefix.Name = "txtOrdAccPrefix"
        Me.txtOrdAccPrefix.Size = New System.Drawing.Size(60, 20)
        Me.txtOrdAccPrefix.TabIndex = 2
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel3.Location = New System.Drawing.Point(8, 144)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(163, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 16
        Me.CmpLabel3.Text = "Use Default Prot. Percentage (%)"
        '
        'lblFocusOnDecFrac
        '
        Me.lblFocusOnDecFrac.AutoSize = True
        Me.lblFocusOnDecFrac.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblFocusOnDecFrac.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFocusOnDecFrac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFocusOnDecFrac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFocusOnDecFrac.Location = New System.Drawing.Point(8, 123)
        Me.lblFocusOnDecFrac.Name = "lblFocusOnDecFrac"
        Me.lblFocusOnDecFrac.Size = New System.Drawing.Size(165, 13)
        Me.lblFocusOnDecFrac.SkipBackColorOverride = False
        Me.lblFocusOnDecFrac.SkipFontOverride = False
        Me.lblFocusOnDecFrac.SkipForeColorOverride = False
        Me.lblFocusOnDecFrac.TabIndex = 14
        Me.lblFocusOnDecFrac.Text = "Focus on Fraction/Decimal Value"
        '
        'lblDefDQInPerc
        '
        Me.lblDefDQInPerc.AutoSize = True
        Me.lblDefDQInPerc.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblDefDQInPerc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDefDQInPerc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDefDQInPerc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDefDQInPerc.Location = New System.Drawing.Point(8, 99)
        Me.lblDefDQInPerc.Name = "lblDefDQInPerc"
        Me.lblDefDQInPerc.Size = New System.Drawing.Size(157, 13)
        Me.lblDefDQInPerc.SkipBackColorOverride = False
        Me.lblDefDQInPerc.SkipFontOverride = False
        Me.lblDefDQInPerc.SkipForeColorOverride = False
        Me.lblDefDQInPerc.TabIndex = 12
        Me.lblDefDQInPerc.Text = "Default DQty. in Percentage (%)"
        '
        'cboOrderType
        '
        Me.cboOrderType.BackColor = System.Drawing.Color.White
        Me.cboOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboOrderType.FormattingEnabled = True
        Me.cboOrderType.IS_ReadOnly = False
        Me.cboOrderType.Location = New System.Drawing.Point(160, 282)
        Me.cboOrderType.Name = "cboOrderType"
        Me.cboOrderType.Size = New System.Drawing.Size(104, 21)
        Me.cboOrderType.TabIndex = 25
        '
        'cboProductType
        '
        Me.cboProductType.BackColor = System.Drawing.Color.White
        Me.cboProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProductType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboProductType.FormattingEnabled = True
        Me.cboProductType.IS_ReadOnly = False
        Me.cboProductType.Location = New System.Drawing.Point(160, 260)
        Me.cboProductType.Name = "cboProductType"
        Me.cboProductType.Size = New System.Drawing.Size(104, 21)
        Me.cboProductType.TabIndex = 23
        '
        'cboProcli
        '
        Me.cboProcli.BackColor = System.Drawing.Color.White
        Me.cboProcli.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProcli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboProcli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboProcli.FormattingEnabled = True
        Me.cboProcli.IS_ReadOnly = False
        Me.cboProcli.Location = New System.Drawing.Point(160, 238)
        Me.cboProcli.Name = "cboProcli"
        Me.cboProcli.Size = New System.Drawing.Size(104, 21)
        Me.cboProcli.TabIndex = 21
        '
        'lblOrderType
        '
        Me.lblOrderType.AutoSize = True
        Me.lblOrderType.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblOrderType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrderType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrderType.Location = New System.Drawing.Point(8, 284)
        Me.lblOrderType.Name = "lblOrderType"
        Me.lblOrderType.Size = New System.Drawing.Size(57, 13)
        Me.lblOrderType.SkipBackColorOverride = False
        Me.lblOrderType.SkipFontOverride = False
        Me.lblOrderType.SkipForeColorOverride = False
        Me.lblOrderType.TabIndex = 24
        Me.lblOrderType.Text = "OrderType"
        '
        'lblProductType
        '
        Me.lblProductType.AutoSize = True
        Me.lblProductType.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProductType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProductType.Location = New System.Drawing.Point(8, 262)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.Size = New System.Drawing.Size(68, 13)
        Me.lblProductType.SkipBackColorOverride = False
        Me.lblProductType.SkipFontOverride = False
        Me.lblProductType.SkipForeColorOverride = False
        Me.lblProductType.TabIndex = 22
        Me.lblProductType.Text = "ProductType"
        '
        'lblProcli
        '
        Me.lblProcli.AutoSize = True
        Me.lblProcli.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblProcli.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProcli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProcli.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProcli.Location = New System.Drawing.Point(8, 240)
        Me.lblProcli.Name = "lblProcli"
        Me.lblProcli.Size = New System.Drawing.Size(54, 13)
        Me.lblProcli.SkipBackColorOverride = False
        Me.lblProcli.SkipFontOverride = False
        Me.lblProcli.SkipForeColorOverride = False
        Me.lblProcli.TabIndex = 20
        Me.lblProcli.Text = "Pro/Client"
        '
        'txtFocusOnFrac
        '
        Me.txtFocusOnFrac.BackColor = System.Drawing.Color.White
        Me.txtFocusOnFrac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFocusOnFrac.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFocusOnFrac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFocusOnFrac.Location = New System.Drawing.Point(202, 122)
        Me.txtFocusOnFrac.Name = "txtFocusOnFrac"
        Me.txtFocusOnFrac.Size = New System.Drawing.Size(60, 20)
        Me.txtFocusOnFrac.TabIndex = 15
        '
        'grpOrderQtyLots
        '
        Me.grpOrderQtyLots.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.grpOrderQtyLots.Controls.Add(Me.radMktQtyLots)
        Me.grpOrderQtyLots.Controls.Add(Me.radDervMkt)
        Me.grpOrderQtyLots.Controls.Add(Me.radMktWatch)
        Me.grpOrderQtyLots.Controls.Add(Me.txtDefaultQty)
        Me.grpOrderQtyLots.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpOrderQtyLots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpOrderQtyLots.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grpOrderQtyLots.Location = New System.Drawing.Point(4, 15)
        Me.grpOrderQtyLots.Name = "grpOrderQtyLots"
        Me.grpOrderQtyLots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpOrderQtyLots.Size = New System.Drawing.Size(261, 83)
        Me.grpOrderQtyLots.SkipBackColorOverride = False
        Me.grpOrderQtyLots.SkipFontOverride = False
        Me.grpOrderQtyLots.SkipForeColorOverride = False
        Me.grpOrderQtyLots.TabIndex = 11
        Me.grpOrderQtyLots.TabStop = False
        Me.grpOrderQtyLots.Text = "Order Qty/Lots"
        '
        'radMktQtyLots
        '
        Me.radMktQtyLots.AutoSize = True
        Me.radMktQtyLots.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.radMktQtyLots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radMktQtyLots.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.radMktQtyLots.Location = New System.Drawing.Point(4, 62)
        Me.radMktQtyLots.Name = "radMktQtyLots"
        Me.radMktQtyLots.Size = New System.Drawing.Size(118, 17)
        Me.radMktQtyLots.SkipBackColorOverride = False
        Me.radMktQtyLots.SkipFontOverride = False
        Me.radMktQtyLots.SkipForeColorOverride = False
        Me.radMktQtyLots.TabIndex = 3
        Me.radMktQtyLots.TabStop = True
        Me.radMktQtyLots.Text = "Set MarketLots/Qty"
        Me.radMktQtyLots.UseVisualStyleBackColor = False
        '
        'radDervMkt
        '
        Me.radDervMkt.AutoSize = True
        Me.radDervMkt.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.radDervMkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radDervMkt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.radDervMkt.Location = New System.Drawing.Point(4, 38)
        Me.radDervMkt.Name = "radDervMkt"
        Me.radDervMkt.Size = New System.Drawing.Size(160, 17)
        Me.radDervMkt.SkipBackColorOverride = False
        Me.radDervMkt.SkipFontOverride = False
        Me.radDervMkt.SkipForeColorOverride = False
        Me.radDervMkt.TabIndex = 2
        Me.radDervMkt.Text = "Pick Qty/Lots from Derv Mkt"
        Me.radDervMkt.UseVisualStyleBackColor = False
        '
        'radMktWatch
        '
        Me.radMktWatch.AutoSize = True
        Me.radMktWatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.radMktWatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.radMktWatch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.radMktWatch.Location = New System.Drawing.Point(4, 15)
        Me.radMktWatch.Name = "radMktWatch"
        Me.radMktWatch.Size = New System.Drawing.Size(166, 17)
        Me.radMktWatch.SkipBackColorOverride = False
        Me.radMktWatch.SkipFontOverride = False
        Me.radMktWatch.SkipForeColorOverride = False
        Me.radMktWatch.TabIndex = 1
        Me.radMktWatch.Text = "Pick Qty/Lots from MktWatch"
        Me.radMktWatch.UseVisualStyleBackColor = False
        '
        'txtDefaultQty
        '
        Me.txtDefaultQty.BackColor = System.Drawing.Color.White
        Me.txtDefaultQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultQty.Enabled = False
        Me.txtDefaultQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDefaultQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDefaultQty.Location = New System.Drawing.Point(159, 58)
        Me.txtDefaultQty.MaxLength = 8
        Me.txtDefaultQty.Name = "txtDefaultQty"
        Me.txtDefaultQty.Size = New System.Drawing.Size(100, 20)
        Me.txtDefaultQty.TabIndex = 4
        '
        'txtDQPercentage
        '
        Me.txtDQPercentage.BackColor = System.Drawing.Color.White
        Me.txtDQPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDQPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDQPercentage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDQPercentage.Location = New System.Drawing.Point(202, 100)
        Me.txtDQPercentage.MaxLength = 8
        Me.txtDQPercentage.Name = "txtDQPercentage"
        Me.txtDQPercentage.Size = New System.Drawing.Size(60, 20)
        Me.txtDQPercentage.TabIndex = 13
        '
        'txtDefaultProtectionPrice
        '
        Me.txtDefaultProtectionPrice.BackColor = System.Drawing.Color.White
        Me.txtDefaultProtectionPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultProtectionPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDefaultProtectionPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDefaultProtectionPrice.Location = New System.Drawing.Point(202, 144)
        Me.txtDefaultProtectionPrice.MaxLength = 8
        Me.txtDefaultProtectionPrice.Name = "txtDefaultProtectionPrice"
        Me.txtDefaultProtectionPrice.Size = New System.Drawing.Size(60, 20)
        Me.txtDefaultProtectionPrice.TabIndex = 17
        '
        'cboOrdRetentionStatus
        '
        Me.cboOrdRetentionStatus.BackColor = System.Drawing.Color.White
        Me.cboOrdRetentionStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrdRetentionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrdRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrdRetentionStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboOrdRetentionStatus.IS_ReadOnly = False
        Me.cboOrdRetentionStatus.Location = New System.Drawing.Point(160, 305)
        Me.cboOrdRetentionStatus.Name = "cboOrdRetentionStatus"
        Me.cboOrdRetentionStatus.Size = New System.Drawing.Size(104, 21)
        Me.cboOrdRetentionStatus.TabIndex = 27
        '
        'lblOrdRetentionStatus
        '
        Me.lblOrdRetentionStatus.AutoSize = True
        Me.lblOrdRetentionStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblOrdRetentionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrdRetentionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOrdRetentionStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrdRetentionStatus.Location = New System.Drawing.Point(9, 306)
        Me.lblOrdRetentionStatus.Name = "lblOrdRetentionStatus"
        Me.lblOrdRetentionStatus.Size = New System.Drawing.Size(40, 13)
        Me.lblOrdRetentionStatus.SkipBackColorOverride = False
        Me.lblOrdRetentionStatus.SkipFontOverride = False
        Me.lblOrdRetentionStatus.SkipForeColorOverride = False
        Me.lblOrdRetentionStatus.TabIndex = 26
        Me.lblOrdRetentionStatus.Text = "Validity"
        '
        'lblFocusSetOnControl
        '
        Me.lblFocusSetOnControl.AutoSize = True
        Me.lblFocusSetOnControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblFocusSetOnControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFocusSetOnControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblFocusSetOnControl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFocusSetOnControl.Location = New System.Drawing.Point(9, 328)
        Me.lblFocusSetOnControl.Name = "lblFocusSetOnControl"
        Me.lblFocusSetOnControl.Size = New System.Drawing.Size(106, 13)
        Me.lblFocusSetOnControl.SkipBackColorOverride = False
        Me.lblFocusSetOnControl.SkipFontOverride = False
        Me.lblFocusSetOnControl.SkipForeColorOverride = False
        Me.lblFocusSetOnControl.TabIndex = 28
        Me.lblFocusSetOnControl.Text = "Set Focus on Control"
        '
        'cboOrderEntryControls
        '
        Me.cboOrderEntryControls.BackColor = System.Drawing.Color.White
        Me.cboOrderEntryControls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderEntryControls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderEntryControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboOrderEntryControls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboOrderEntryControls.IS_ReadOnly = False
        Me.cboOrderEntryControls.Location = New System.Drawing.Point(160, 328)
        Me.cboOrderEntryControls.Name = "cboOrderEntryControls"
        Me.cboOrderEntryControls.Size = New System.Drawing.Size(104, 21)
        Me.cboOrderEntryControls.TabIndex = 29
        '
        'chkRetainClient
        '
        Me.chkRetainClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.chkRetainClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRetainClient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRetainClient.Location = New System.Drawing.Point(11, 221)
        Me.chkRetainClient.Name = "chkRetainClient"
        Me.chkRetainClient.Size = New System.Drawing.Size(200, 17)
        Me.chkRetainClient.SkipBackColorOverride = False
        Me.chkRetainClient.SkipFontOverride = False
        Me.chkRetainClient.SkipForeColorOverride = False
        Me.chkRetainClient.TabIndex = 19
        Me.chkRetainClient.Text = "Retain Last Selected Client"
        Me.chkRetainClient.UseVisualStyleBackColor = False
        '
        'chkCloseOnSubmit
        '
        Me.chkCloseOnSubmit.BackColor = System.Drawing.SystemColors.Control
        Me.chkCloseOnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkCloseOnSubmit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkCloseOnSubmit.Location = New System.Drawing.Point(8, 430)
        Me.chkCloseOnSubmit.Name = "chkCloseOnSubmit"
        Me.chkCloseOnSubmit.Size = New System.Drawing.Size(125, 15)
        Me.chkCloseOnSubmit.SkipBackColorOverride = False
        Me.chkCloseOnSubmit.SkipFontOverride = False
        Me.chkCloseOnSubmit.SkipForeColorOverride = False
        Me.chkCloseOnSubmit.TabIndex = 6
        Me.chkCloseOnSubmit.Text = "Close On Submit Order"
        Me.chkCloseOnSubmit.UseVisualStyleBackColor = False
        '
        'chkAlwaysUseDefaultEx
        '
        Me.chkAlwaysUseDefaultEx.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlwaysUseDefaultEx.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlwaysUseDefaultEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAlwaysUseDefaultEx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkAlwaysUseDefaultEx.Location = New System.Drawing.Point(259, 433)
        Me.chkAlwaysUseDefaultEx.Name = "chkAlwaysUseDefaultEx"
        Me.chkAlwaysUseDefaultEx.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAlwaysUseDefaultEx.Size = New System.Drawing.Size(14, 19)
        Me.chkAlwaysUseDefaultEx.SkipBackColorOverride = False
        Me.chkAlwaysUseDefaultEx.SkipFontOverride = False
        Me.chkAlwaysUseDefaultEx.SkipForeColorOverride = False
        Me.chkAlwaysUseDefaultEx.TabIndex = 4
        Me.chkAlwaysUseDefaultEx.Text = "Use Default Exchange"
        Me.chkAlwaysUseDefaultEx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlwaysUseDefaultEx.UseVisualStyleBackColor = False
        Me.chkAlwaysUseDefaultEx.Visible = False
        '
        'chkRowSelectionChangeOnAR
        '
        Me.chkRowSelectionChangeOnAR.BackColor = System.Drawing.SystemColors.Control
        Me.chkRowSelectionChangeOnAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkRowSelectionChangeOnAR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkRowSelectionChangeOnAR.Location = New System.Drawing.Point(8, 477)
        Me.chkRowSelectionChangeOnAR.Name = "chkRowSelectionChangeOnAR"
        Me.chkRowSelectionChangeOnAR.Size = New System.Drawing.Size(280, 17)
        Me.chkRowSelectionChangeOnAR.SkipBackColorOverride = False
        Me.chkRowSelectionChangeOnAR.SkipFontOverride = False
        Me.chkRowSelectionChangeOnAR.SkipForeColorOverride = False
        Me.chkRowSelectionChangeOnAR.TabIndex = 9
        Me.chkRowSelectionChangeOnAR.Text = "Row Selection Change On Auto Refresh"
        Me.chkRowSelectionChangeOnAR.UseVisualStyleBackColor = False
        '
        'chkDownloadAllTradesOnQuery
        '
        Me.chkDownloadAllTradesOnQuery.BackColor = System.Drawing.SystemColors.Control
        Me.chkDownloadAllTradesOnQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDownloadAllTradesOnQuery.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkDownloadAllTradesOnQuery.Location = New System.Drawing.Point(8, 507)
        Me.chkDownloadAllTradesOnQuery.Name = "chkDownloadAllTradesOnQuery"
        Me.chkDownloadAllTradesOnQuery.Size = New System.Drawing.Size(280, 18)
        Me.chkDownloadAllTradesOnQuery.SkipBackColorOverride = False
        Me.chkDownloadAllTradesOnQuery.SkipFontOverride = False
        Me.chkDownloadAllTradesOnQuery.SkipForeColorOverride = False
        Me.chkDownloadAllTradesOnQuery.TabIndex = 11
        Me.chkDownloadAllTradesOnQuery.Text = "Download Full Trades On Query "
        Me.chkDownloadAllTradesOnQuery.UseVisualStyleBackColor = False
        '
        'chkFastOrderEntry
        '
        Me.chkFastOrderEntry.BackColor = System.Drawing.SystemColors.Control
        Me.chkFastOrderEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkFastOrderEntry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkFastOrderEntry.Location = New System.Drawing.Point(283, 437)
        Me.chkFastOrderEntry.Name = "chkFastOrderEntry"
        Me.chkFastOrderEntry.Size = New System.Drawing.Size(183, 17)
        Me.chkFastOrderEntry.SkipBackColorOverride = False
        Me.chkFastOrderEntry.SkipFontOverride = False
        Me.chkFastOrderEntry.SkipForeColorOverride = False
        Me.chkFastOrderEntry.TabIndex = 13
        Me.chkFastOrderEntry.Text = "Show Fast Order Entry"
        Me.chkFastOrderEntry.UseVisualStyleBackColor = False
        '
        'btnScripWise
        '
        Me.btnScripWise.CausesValidation = False
        Me.btnScripWise.ChangeBackGroundImageAtRunTime = False
        Me.btnScripWise.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnScripWise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnScripWise.Location = New System.Drawing.Point(283, 408)
        Me.btnScripWise.Name = "btnScripWise"
        Me.btnScripWise.OverrideForeColor = False
        Me.btnScripWise.Size = New System.Drawing.Size(281, 24)
        Me.btnScripWise.TabIndex = 3
        Me.btnScripWise.Text = "Set ScripWise Default Order Values"
        '
        'txtTickerNoOfPanels
        '
        Me.txtTickerNoOfPanels.BackColor = System.Drawing.Color.White
        Me.txtTickerNoOfPanels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTickerNoOfPanels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtTickerNoOfPanels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTickerNoOfPanels.Location = New System.Drawing.Point(418, 516)
        Me.txtTickerNoOfPanels.Name = "txtTickerNoOfPanels"
        Me.txtTickerNoOfPanels.Size = New System.Drawing.Size(59, 20)
        Me.txtTickerNoOfPanels.TabIndex = 17
        Me.txtTickerNoOfPanels.Visible = False
        '
        'lblTickerNoofPanelsLab
        '
        Me.lblTickerNoofPanelsLab.AutoSize = True
        Me.lblTickerNoofPanelsLab.BackColor = System.Drawing.SystemColors.Control
        Me.lblTickerNoofPanelsLab.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTickerNoofPanelsLab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblTickerNoofPanelsLab.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTickerNoofPanelsLab.Location = New System.Drawing.Point(282, 520)
        Me.lblTickerNoofPanelsLab.Name = "lblTickerNoofPanelsLab"
        Me.lblTickerNoofPanelsLab.Size = New System.Drawing.Size(135, 13)
        Me.lblTickerNoofPanelsLab.SkipBackColorOverride = False
        Me.lblTickerNoofPanelsLab.SkipFontOverride = False
        Me.lblTickerNoofPanelsLab.SkipForeColorOverride = False
        Me.lblTickerNoofPanelsLab.TabIndex = 16
        Me.lblTickerNoofPanelsLab.Text = "No. of Trade Ticker Panels"
        Me.lblTickerNoofPanelsLab.Visible = False
        '
        'chkShowSymbolColor
        '
        Me.chkShowSymbolColor.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowSymbolColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkShowSymbolColor.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkShowSymbolColor.Location = New System.Drawing.Point(8, 493)
        Me.chkShowSymbolColor.Name = "chkShowSymbolColor"
        Me.chkShowSymbolColor.Size = New System.Drawing.Size(280, 17)
        Me.chkShowSymbolColor.SkipBackColorOverride = False
        Me.chkShowSymbolColor.SkipFontOverride = False
        Me.chkShowSymbolColor.SkipForeColorOverride = False
        Me.chkShowSymbolColor.TabIndex = 10
        Me.chkShowSymbolColor.Text = "Show Symbol Colored in MW if Net Change"
        Me.chkShowSymbolColor.UseVisualStyleBackColor = False
        '
        'tapConnectionSettings
        '
        Me.tapConnectionSettings.BackColor = System.Drawing.SystemColors.Control
        Me.tapConnectionSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapConnectionSettings.Controls.Add(Me.ctlConnectionSettings)
        Me.tapConnectionSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapConnectionSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapConnectionSettings.Location = New System.Drawing.Point(4, 56)
        Me.tapConnectionSettings.MyText = "Connection Settings   "
        Me.tapConnectionSettings.Name = "tapConnectionSettings"
        Me.tapConnectionSettings.ShowCloseButton = False
        Me.tapConnectionSettings.Size = New System.Drawing.Size(192, 40)
        Me.tapConnectionSettings.TabIndex = 5
        Me.tapConnectionSettings.Text = "Connection Settings   "
        '
        'ctlConnectionSettings
        '
        Me.ctlConnectionSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(gintMinorR, Byte), Integer), CType(CType(gintMinorG, Byte), Integer), CType(CType(gintMinorB, Byte), Integer))
        Me.ctlConnectionSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.ctlConnectionSettings.Location = New System.Drawing.Point(72, 0)
        Me.ctlConnectionSettings.Name = "ctlConnectionSettings"
        Me.ctlConnectionSettings.Size = New System.Drawing.Size(456, 400)
        Me.ctlConnectionSettings.TabIndex = 0
        '
        'tapGeneral
        '
        Me.tapGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tapGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapGeneral.Controls.Add(Me.CmpLabel4)
        Me.tapGeneral.Controls.Add(Me.txtFilterTimeout)
        Me.tapGeneral.Controls.Add(Me.txtAvgPrcDec)
        Me.tapGeneral.Controls.Add(Me.lblAvgPrcDec)
        Me.tapGeneral.Controls.Add(Me.cmpChkDisableNetposRefreshOnMenuClk)
        Me.tapGeneral.Controls.Add(Me.chkOpenInTab)
        Me.tapGeneral.Controls.Add(Me.chkDefaultOpenSearchpanelInBook)
        Me.tapGeneral.Controls.Add(Me.GroupBox3)
        Me.tapGeneral.Controls.Add(Me.chkSetfontcolouronly)
        Me.tapGeneral.Controls.Add(Me.lblListViewFontSelector)
        Me.tapGeneral.Controls.Add(Me.chkImprovePerformace)
        Me.tapGeneral.Controls.Add(Me.lblListViewFont)
        Me.tapGeneral.Controls.Add(Me.chkBlankBackOfficeId)
        Me.tapGeneral.Controls.Add(Me.txtDividentRate)
        Me.tapGeneral.Controls.Add(Me.txtIntrestRate)
        Me.tapGeneral.Controls.Add(Me.lblIntrestRate)
        Me.tapGeneral.Controls.Add(Me.lblDividentRate)
        Me.tapGeneral.Controls.Add(Me.lblUserCacheSize)
        Me.tapGeneral.Controls.Add(Me.txtUserCacheSize)
        Me.tapGeneral.Controls.Add(Me.lblUsersCache)
        Me.tapGeneral.Controls.Add(Me.ChkExchangeMessages)
        Me.tapGeneral.Controls.Add(Me.lblIndicesFont)
        Me.tapGeneral.Controls.Add(Me.lblIndicesFontSelector)
        Me.tapGeneral.Controls.Add(Me.chkExchangeTime)
        Me.tapGeneral.Controls.Add(Me.grpUserSearchSpeed)
        Me.tapGeneral.Controls.Add(Me.chkShowCancelAllBottonInOrderBook)
        Me.tapGeneral.Controls.Add(Me.chkResizeMainwindow)
        Me.tapGeneral.Controls.Add(Me.chkShowSquareOffButtons)
        Me.tapGeneral.Controls.Add(Me.chkLockOrderBooks)
        Me.tapGeneral.Controls.Add(Me.chkLockTradeBooks)
        Me.tapGeneral.Controls.Add(Me.chkLockNetPtnBooks)
        Me.tapGeneral.Controls.Add(Me.chkLockBooks)
        Me.tapGeneral.Controls.Add(Me.chkFocusMWfrmBks)
        Me.tapGeneral.Controls.Add(Me.GroupBox2)
        Me.tapGeneral.Controls.Add(Me.GroupBox1)
        Me.tapGeneral.Controls.Add(Me.chkSinglelinebroadcast)
        Me.tapGeneral.Controls.Add(Me.chkFloatingIndices)
        Me.tapGeneral.Controls.Add(Me.chkConfirmationPopups)
        Me.tapGeneral.Controls.Add(Me.chkShowFormBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowTabBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowButtonBackColor)
        Me.tapGeneral.Controls.Add(Me.chkShowMWHeader)
        Me.tapGeneral.Controls.Add(Me.txtAccountPrefix)
        Me.tapGeneral.Controls.Add(Me.chkAccountPrefix)
        Me.tapGeneral.Controls.Add(Me.chkDownloadClientMaster)
        Me.tapGeneral.Controls.Add(Me.chkShowDownloadScriptsWarningOnLogin)
        Me.tapGeneral.Controls.Add(Me.chkSaveWindowsLocationAndState)
        Me.tapGeneral.Controls.Add(Me.chkShowAdminPopUp)
        Me.tapGeneral.Controls.Add(Me.chkDoNotCloseMWonLock)
        Me.tapGeneral.Controls.Add(Me.chkRefreshBooksOnBroadcast)
        Me.tapGeneral.Controls.Add(Me.chkDisplaySelectedContractInAdd)
        Me.tapGeneral.Controls.Add(Me.chkDefaultColorForTime)
        Me.tapGeneral.Controls.Add(Me.chkShowMWTitleBar)
        Me.tapGeneral.Controls.Add(Me.chkRefreshMTM)
        Me.tapGeneral.Controls.Add(Me.chkOnlineMTM)
        Me.tapGeneral.Controls.Add(Me.chkOpenInTab)
        Me.tapGeneral.Controls.Add(Me.chkFixAddScripWindow)
        Me.tapGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapGeneral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapGeneral.Location = New System.Drawing.Point(4, 56)
        Me.tapGeneral.MyText = "General   "
        Me.tapGeneral.Name = "tapGeneral"
        Me.tapGeneral.ShowCloseButton = False
        Me.tapGeneral.Size = New System.Drawing.Size(192, 40)
        Me.tapGeneral.TabIndex = 1
        Me.tapGeneral.Text = "General   "
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel4.Location = New System.Drawing.Point(12, 240)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(70, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 76
        Me.CmpLabel4.Text = "Filter Timeout"
        '
        'txtFilterTimeout
        '
        Me.txtFilterTimeout.BackColor = System.Drawing.Color.White
        Me.txtFilterTimeout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFilterTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFilterTimeout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFilterTimeout.Location = New System.Drawing.Point(174, 237)
        Me.txtFilterTimeout.Name = "txtFilterTimeout"
        Me.txtFilterTimeout.Size = New System.Drawing.Size(100, 20)
        Me.txtFilterTimeout.TabIndex = 75
        '
        'txtAvgPrcDec
        '
        Me.txtAvgPrcDec.BackColor = System.Drawing.Color.White
        Me.txtAvgPrcDec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAvgPrcDec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtAvgPrcDec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAvgPrcDec.Location = New System.Drawing.Point(539, 255)
        Me.txtAvgPrcDec.Name = "txtAvgPrcDec"
        Me.txtAvgPrcDec.Size = New System.Drawing.Size(15, 20)
        Me.txtAvgPrcDec.TabIndex = 74
        '
        'lblAvgPrcDec
        '
        Me.lblAvgPrcDec.AutoSize = True
        Me.lblAvgPrcDec.BackColor = System.Drawing.SystemColors.Control
        Me.lblAvgPrcDec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAvgPrcDec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblAvgPrcDec.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAvgPrcDec.Location = New System.Drawing.Point(330, 257)
        Me.lblAvgPrcDec.Name = "lblAvgPrcDec"
        Me.lblAvgPrcDec.Size = New System.Drawing.Size(121, 13)
        Me.lblAvgPrcDec.SkipBackColorOverride = False
        Me.lblAvgPrcDec.SkipFontOverride = False
        Me.lblAvgPrcDec.SkipForeColorOverride = False
        Me.lblAvgPrcDec.TabIndex = 73
        Me.lblAvgPrcDec.Text = "Avg Prc Dec  In NetPos"
        '
        'cmpChkDisableNetposRefreshOnMenuClk
        '
        Me.cmpChkDisableNetposRefreshOnMenuClk.BackColor = System.Drawing.SystemColors.Control
        Me.cmpChkDisableNetposRefreshOnMenuClk.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.cmpChkDisableNetposRefreshOnMenuClk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmpChkDisableNetposRefreshOnMenuClk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmpChkDisableNetposRefreshOnMenuClk.Location = New System.Drawing.Point(330, 75)
        Me.cmpChkDisableNetposRefreshOnMenuClk.Name = "cmpChkDisableNetposRefreshOnMenuClk"
        Me.cmpChkDisableNetposRefreshOnMenuClk.Size = New System.Drawing.Size(224, 17)
        Me.cmpChkDisableNetposRefreshOnMenuClk.SkipBackColorOverride = False
        Me.cmpChkDisableNetposRefreshOnMenuClk.SkipFontOverride = False
        Me.cmpChkDisableNetposRefreshOnMenuClk.SkipForeColorOverride = False
        Me.cmpChkDisableNetposRefreshOnMenuClk.TabIndex = 72
        Me.cmpChkDisableNetposRefreshOnMenuClk.Text = "Disable Refresh on Net Pos Menu"
        Me.cmpChkDisableNetposRefreshOnMenuClk.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmpChkDisableNetposRefreshOnMenuClk.UseVisualStyleBackColor = False
        '
        'chkOpenInTab
        '
        Me.chkOpenInTab.BackColor = System.Drawing.SystemColors.Control
        Me.chkOpenInTab.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOpenInTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkOpenInTab.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkOpenInTab.Location = New System.Drawing.Point(10, 174)
        Me.chkOpenInTab.Name = "chkOpenInTab"
        Me.chkOpenInTab.Size = New System.Drawing.Size(264, 17)
        Me.chkOpenInTab.SkipBackColorOverride = False
        Me.chkOpenInTab.SkipFontOverride = False
        Me.chkOpenInTab.SkipForeColorOverride = False
        Me.chkOpenInTab.TabIndex = 71
        Me.chkOpenInTab.Text = "Open MarketWatch in Tab"
        Me.chkOpenInTab.UseVisualStyleBackColor = False
        '
        'chkFixAddScripWindow
        '
        Me.chkFixAddScripWindow.BackColor = System.Drawing.SystemColors.Control
        Me.chkFixAddScripWindow.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFixAddScripWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkFixAddScripWindow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkFixAddScripWindow.Location = New System.Drawing.Point(10, 157)
        Me.chkFixAddScripWindow.Name = "chkFixAddScripWindow"
    End Sub

#End Region

End Class
