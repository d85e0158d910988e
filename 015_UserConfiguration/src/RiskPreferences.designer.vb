Imports GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RiskPreferences
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblUSID = New GUI.cmpLabel(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.cboURPProduct = New GUI.cmpCombobox(Me.components)
        Me.cboURPExchange = New GUI.cmpCombobox(Me.components)
        Me.btnFindUser = New GUI.cmpButton(Me.components)
        Me.txtUSLOGINID = New GUI.cmpTextbox(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.pnlRiskPreferences = New GUI.cmpPanel(Me.components)
        Me.CmpLabel7 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel6 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel5 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel4 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel3 = New GUI.cmpLabel(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.lblRLTotalOrderValue = New GUI.cmpLabel(Me.components)
        Me.lblRLTotalNetQuantity = New GUI.cmpLabel(Me.components)
        Me.lblBuyOutstandingAmount = New GUI.cmpLabel(Me.components)
        Me.lblGrossExposure = New GUI.cmpLabel(Me.components)
        Me.lblRLTotalBuyAmount = New GUI.cmpLabel(Me.components)
        Me.cmdCancel = New GUI.cmpButton(Me.components)
        Me.btnSubmit = New GUI.cmpButton(Me.components)
        Me.cboURPMarket = New GUI.cmpCombobox(Me.components)
        Me.lblRLMarket = New GUI.cmpLabel(Me.components)
        Me.CmpCombobox1 = New GUI.cmpCombobox(Me.components)
        Me.CmpTextbox2 = New GUI.cmpTextbox(Me.components)
        Me.grpRPFlags = New GUI.cmpGroupBox(Me.components)
        Me.chkMTM9 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin9 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM8 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin8 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM7 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin7 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM6 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin6 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM5 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin5 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM4 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin4 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM3 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin3 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM2 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin2 = New GUI.cmpCheckbox(Me.components)
        Me.chkMTM1 = New GUI.cmpCheckbox(Me.components)
        Me.chkMargin1 = New GUI.cmpCheckbox(Me.components)
        Me.txtURPUSID = New GUI.cmpTextbox(Me.components)
        Me.pnlRiskPreferences.SuspendLayout()
        Me.grpRPFlags.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUSID
        '
        Me.lblUSID.AutoSize = True
        Me.lblUSID.BackColor = System.Drawing.SystemColors.Window
        Me.lblUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSID.Location = New System.Drawing.Point(158, 14)
        Me.lblUSID.Name = "lblUSID"
        Me.lblUSID.Size = New System.Drawing.Size(49, 13)
        Me.lblUSID.SkipBackColorOverride = False
        Me.lblUSID.SkipFontOverride = False
        Me.lblUSID.SkipForeColorOverride = False
        Me.lblUSID.TabIndex = 12
        Me.lblUSID.Text = "Login/ID"
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(210, 12)
        Me.txtUSBackOfficeId.MaxLength = 16
        Me.txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(79, 20)
        Me.txtUSBackOfficeId.TabIndex = 3
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(295, 53)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(44, 13)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 3
        Me.lblSegment.Text = "Product"
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(10, 53)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(55, 13)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 9
        Me.lblExchange.Text = "Exchange"
        '
        'cboURPProduct
        '
        Me.cboURPProduct.BackColor = System.Drawing.Color.White
        Me.cboURPProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboURPProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboURPProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboURPProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboURPProduct.IS_ReadOnly = False
        Me.cboURPProduct.Location = New System.Drawing.Point(341, 48)
        Me.cboURPProduct.Name = "cboURPProduct"
        Me.cboURPProduct.Size = New System.Drawing.Size(100, 21)
        Me.cboURPProduct.TabIndex = 8
        '
        'cboURPExchange
        '
        Me.cboURPExchange.BackColor = System.Drawing.Color.White
        Me.cboURPExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboURPExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboURPExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboURPExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboURPExchange.IS_ReadOnly = False
        Me.cboURPExchange.Location = New System.Drawing.Point(68, 49)
        Me.cboURPExchange.Name = "cboURPExchange"
        Me.cboURPExchange.Size = New System.Drawing.Size(78, 21)
        Me.cboURPExchange.TabIndex = 6
        '
        'btnFindUser
        '
        Me.btnFindUser.ChangeBackGroundImageAtRunTime = False
        Me.btnFindUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindUser.Location = New System.Drawing.Point(295, 12)
        Me.btnFindUser.Name = "btnFindUser"
        Me.btnFindUser.OverrideForeColor = False
        Me.btnFindUser.Size = New System.Drawing.Size(16, 20)
        Me.btnFindUser.TabIndex = 86
        Me.btnFindUser.Text = "+"
        '
        'txtUSLOGINID
        '
        Me.txtUSLOGINID.BackColor = System.Drawing.Color.White
        Me.txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSLOGINID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSLOGINID.Location = New System.Drawing.Point(65, 12)
        Me.txtUSLOGINID.MaxLength = 16
        Me.txtUSLOGINID.Name = "txtUSLOGINID"
        Me.txtUSLOGINID.Size = New System.Drawing.Size(78, 20)
        Me.txtUSLOGINID.TabIndex = 2
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(10, 14)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(45, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 87
        Me.lblLoginId.Text = "Login Id"
        '
        'pnlRiskPreferences
        '
        Me.pnlRiskPreferences.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRiskPreferences.Controls.Add(Me.CmpLabel7)
        Me.pnlRiskPreferences.Controls.Add(Me.CmpLabel6)
        Me.pnlRiskPreferences.Controls.Add(Me.CmpLabel5)
        Me.pnlRiskPreferences.Controls.Add(Me.CmpLabel4)
        Me.pnlRiskPreferences.Controls.Add(Me.CmpLabel3)
        Me.pnlRiskPreferences.Controls.Add(Me.CmpLabel1)
        Me.pnlRiskPreferences.Controls.Add(Me.lblRLTotalOrderValue)
        Me.pnlRiskPreferences.Controls.Add(Me.lblRLTotalNetQuantity)
        Me.pnlRiskPreferences.Controls.Add(Me.lblBuyOutstandingAmount)
        Me.pnlRiskPreferences.Controls.Add(Me.lblGrossExposure)
        Me.pnlRiskPreferences.Controls.Add(Me.lblRLTotalBuyAmount)
        Me.pnlRiskPreferences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRiskPreferences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRiskPreferences.Location = New System.Drawing.Point(-5, 81)
        Me.pnlRiskPreferences.Name = "pnlRiskPreferences"
        Me.pnlRiskPreferences.Size = New System.Drawing.Size(452, 267)
        Me.pnlRiskPreferences.SkipBackColorOverride = False
        Me.pnlRiskPreferences.SkipForeColorOverride = False
        Me.pnlRiskPreferences.TabIndex = 14
        '
        'CmpLabel7
        '
        Me.CmpLabel7.AutoSize = True
        Me.CmpLabel7.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel7.Location = New System.Drawing.Point(357, 10)
        Me.CmpLabel7.Name = "CmpLabel7"
        Me.CmpLabel7.Size = New System.Drawing.Size(32, 13)
        Me.CmpLabel7.SkipBackColorOverride = False
        Me.CmpLabel7.SkipFontOverride = False
        Me.CmpLabel7.SkipForeColorOverride = False
        Me.CmpLabel7.TabIndex = 142
        Me.CmpLabel7.Text = "MTM"
        '
        'CmpLabel6
        '
        Me.CmpLabel6.AutoSize = True
        Me.CmpLabel6.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel6.Location = New System.Drawing.Point(292, 10)
        Me.CmpLabel6.Name = "CmpLabel6"
        Me.CmpLabel6.Size = New System.Drawing.Size(50, 13)
        Me.CmpLabel6.SkipBackColorOverride = False
        Me.CmpLabel6.SkipFontOverride = False
        Me.CmpLabel6.SkipForeColorOverride = False
        Me.CmpLabel6.TabIndex = 141
        Me.CmpLabel6.Text = "MARGIN"
        '
        'CmpLabel5
        '
        Me.CmpLabel5.AutoSize = True
        Me.CmpLabel5.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel5.Location = New System.Drawing.Point(4, 247)
        Me.CmpLabel5.Name = "CmpLabel5"
        Me.CmpLabel5.Size = New System.Drawing.Size(146, 13)
        Me.CmpLabel5.SkipBackColorOverride = False
        Me.CmpLabel5.SkipFontOverride = False
        Me.CmpLabel5.SkipForeColorOverride = False
        Me.CmpLabel5.TabIndex = 139
        Me.CmpLabel5.Text = "Consider Net Unrealised Loss"
        '
        'CmpLabel4
        '
        Me.CmpLabel4.AutoSize = True
        Me.CmpLabel4.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel4.Location = New System.Drawing.Point(5, 221)
        Me.CmpLabel4.Name = "CmpLabel4"
        Me.CmpLabel4.Size = New System.Drawing.Size(137, 13)
        Me.CmpLabel4.SkipBackColorOverride = False
        Me.CmpLabel4.SkipFontOverride = False
        Me.CmpLabel4.SkipForeColorOverride = False
        Me.CmpLabel4.TabIndex = 138
        Me.CmpLabel4.Text = "Consider Net Realised Loss"
        '
        'CmpLabel3
        '
        Me.CmpLabel3.AutoSize = True
        Me.CmpLabel3.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel3.Location = New System.Drawing.Point(5, 195)
        Me.CmpLabel3.Name = "CmpLabel3"
        Me.CmpLabel3.Size = New System.Drawing.Size(197, 13)
        Me.CmpLabel3.SkipBackColorOverride = False
        Me.CmpLabel3.SkipFontOverride = False
        Me.CmpLabel3.SkipForeColorOverride = False
        Me.CmpLabel3.TabIndex = 137
        Me.CmpLabel3.Text = "Consider Unrealised P&&L for Options Sell"
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(5, 139)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(168, 13)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 136
        Me.CmpLabel1.Text = "Consider Realised P&&L for Options"
        '
        'lblRLTotalOrderValue
        '
        Me.lblRLTotalOrderValue.AutoSize = True
        Me.lblRLTotalOrderValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTotalOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRLTotalOrderValue.Location = New System.Drawing.Point(5, 115)
        Me.lblRLTotalOrderValue.Name = "lblRLTotalOrderValue"
        Me.lblRLTotalOrderValue.Size = New System.Drawing.Size(126, 13)
        Me.lblRLTotalOrderValue.SkipBackColorOverride = False
        Me.lblRLTotalOrderValue.SkipFontOverride = False
        Me.lblRLTotalOrderValue.SkipForeColorOverride = False
        Me.lblRLTotalOrderValue.TabIndex = 134
        Me.lblRLTotalOrderValue.Text = "Consider Unrealised Loss"
        '
        'lblRLTotalNetQuantity
        '
        Me.lblRLTotalNetQuantity.AutoSize = True
        Me.lblRLTotalNetQuantity.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTotalNetQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalNetQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalNetQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRLTotalNetQuantity.Location = New System.Drawing.Point(5, 166)
        Me.lblRLTotalNetQuantity.Name = "lblRLTotalNetQuantity"
        Me.lblRLTotalNetQuantity.Size = New System.Drawing.Size(198, 13)
        Me.lblRLTotalNetQuantity.SkipBackColorOverride = False
        Me.lblRLTotalNetQuantity.SkipFontOverride = False
        Me.lblRLTotalNetQuantity.SkipForeColorOverride = False
        Me.lblRLTotalNetQuantity.TabIndex = 132
        Me.lblRLTotalNetQuantity.Text = "Consider Unrealised P&&L for Options Buy"
        '
        'lblBuyOutstandingAmount
        '
        Me.lblBuyOutstandingAmount.AutoSize = True
        Me.lblBuyOutstandingAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblBuyOutstandingAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyOutstandingAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuyOutstandingAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyOutstandingAmount.Location = New System.Drawing.Point(6, 91)
        Me.lblBuyOutstandingAmount.Name = "lblBuyOutstandingAmount"
        Me.lblBuyOutstandingAmount.Size = New System.Drawing.Size(128, 13)
        Me.lblBuyOutstandingAmount.SkipBackColorOverride = False
        Me.lblBuyOutstandingAmount.SkipFontOverride = False
        Me.lblBuyOutstandingAmount.SkipForeColorOverride = False
        Me.lblBuyOutstandingAmount.TabIndex = 114
        Me.lblBuyOutstandingAmount.Text = "Consider Unrealised Profit"
        '
        'lblGrossExposure
        '
        Me.lblGrossExposure.AutoSize = True
        Me.lblGrossExposure.BackColor = System.Drawing.SystemColors.Window
        Me.lblGrossExposure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGrossExposure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrossExposure.Location = New System.Drawing.Point(6, 43)
        Me.lblGrossExposure.Name = "lblGrossExposure"
        Me.lblGrossExposure.Size = New System.Drawing.Size(119, 13)
        Me.lblGrossExposure.SkipBackColorOverride = False
        Me.lblGrossExposure.SkipFontOverride = False
        Me.lblGrossExposure.SkipForeColorOverride = False
        Me.lblGrossExposure.TabIndex = 113
        Me.lblGrossExposure.Text = "Consider Realised Profit"
        '
        'lblRLTotalBuyAmount
        '
        Me.lblRLTotalBuyAmount.AutoSize = True
        Me.lblRLTotalBuyAmount.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLTotalBuyAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLTotalBuyAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLTotalBuyAmount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRLTotalBuyAmount.Location = New System.Drawing.Point(6, 66)
        Me.lblRLTotalBuyAmount.Name = "lblRLTotalBuyAmount"
        Me.lblRLTotalBuyAmount.Size = New System.Drawing.Size(117, 13)
        Me.lblRLTotalBuyAmount.SkipBackColorOverride = False
        Me.lblRLTotalBuyAmount.SkipFontOverride = False
        Me.lblRLTotalBuyAmount.SkipForeColorOverride = False
        Me.lblRLTotalBuyAmount.TabIndex = 109
        Me.lblRLTotalBuyAmount.Text = "Consider Realised Loss"
        '
        'cmdCancel
        '
        Me.cmdCancel.ChangeBackGroundImageAtRunTime = False
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.Location = New System.Drawing.Point(354, 361)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.OverrideForeColor = False
        Me.cmdCancel.Size = New System.Drawing.Size(68, 20)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Cancel"
        '
        'btnSubmit
        '
        Me.btnSubmit.ChangeBackGroundImageAtRunTime = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubmit.Location = New System.Drawing.Point(269, 360)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.OverrideForeColor = False
        Me.btnSubmit.Size = New System.Drawing.Size(68, 20)
        Me.btnSubmit.TabIndex = 15
        Me.btnSubmit.Text = "&Save"
        '
        'cboURPMarket
        '
        Me.cboURPMarket.BackColor = System.Drawing.Color.White
        Me.cboURPMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboURPMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboURPMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboURPMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboURPMarket.IS_ReadOnly = False
        Me.cboURPMarket.Location = New System.Drawing.Point(200, 47)
        Me.cboURPMarket.Name = "cboURPMarket"
        Me.cboURPMarket.Size = New System.Drawing.Size(90, 21)
        Me.cboURPMarket.TabIndex = 7
        '
        'lblRLMarket
        '
        Me.lblRLMarket.AutoSize = True
        Me.lblRLMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblRLMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRLMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRLMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRLMarket.Location = New System.Drawing.Point(157, 53)
        Me.lblRLMarket.Name = "lblRLMarket"
        Me.lblRLMarket.Size = New System.Drawing.Size(40, 13)
        Me.lblRLMarket.SkipBackColorOverride = False
        Me.lblRLMarket.SkipFontOverride = False
        Me.lblRLMarket.SkipForeColorOverride = False
        Me.lblRLMarket.TabIndex = 124
        Me.lblRLMarket.Text = "Market"
        '
        'CmpCombobox1
        '
        Me.CmpCombobox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmpCombobox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.CmpCombobox1.IS_ReadOnly = False
        Me.CmpCombobox1.Location = New System.Drawing.Point(0, 0)
        Me.CmpCombobox1.Name = "CmpCombobox1"
        Me.CmpCombobox1.Size = New System.Drawing.Size(121, 21)
        Me.CmpCombobox1.TabIndex = 0
        '
        'CmpTextbox2
        '
        Me.CmpTextbox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmpTextbox2.Location = New System.Drawing.Point(0, 0)
        Me.CmpTextbox2.Name = "CmpTextbox2"
        Me.CmpTextbox2.Size = New System.Drawing.Size(100, 20)
        Me.CmpTextbox2.TabIndex = 0
        '
        'grpRPFlags
        '
        Me.grpRPFlags.BackColor = System.Drawing.SystemColors.Window
        Me.grpRPFlags.Controls.Add(Me.chkMTM9)
        Me.grpRPFlags.Controls.Add(Me.chkMargin9)
        Me.grpRPFlags.Controls.Add(Me.chkMTM8)
        Me.grpRPFlags.Controls.Add(Me.chkMargin8)
        Me.grpRPFlags.Controls.Add(Me.chkMTM7)
        Me.grpRPFlags.Controls.Add(Me.chkMargin7)
        Me.grpRPFlags.Controls.Add(Me.chkMTM6)
        Me.grpRPFlags.Controls.Add(Me.chkMargin6)
        Me.grpRPFlags.Controls.Add(Me.chkMTM5)
        Me.grpRPFlags.Controls.Add(Me.chkMargin5)
        Me.grpRPFlags.Controls.Add(Me.chkMTM4)
        Me.grpRPFlags.Controls.Add(Me.chkMargin4)
        Me.grpRPFlags.Controls.Add(Me.chkMTM3)
        Me.grpRPFlags.Controls.Add(Me.chkMargin3)
        Me.grpRPFlags.Controls.Add(Me.chkMTM2)
        Me.grpRPFlags.Controls.Add(Me.chkMargin2)
        Me.grpRPFlags.Controls.Add(Me.chkMTM1)
        Me.grpRPFlags.Controls.Add(Me.chkMargin1)
        Me.grpRPFlags.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpRPFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpRPFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpRPFlags.Location = New System.Drawing.Point(286, 103)
        Me.grpRPFlags.Name = "grpRPFlags"
        Me.grpRPFlags.Size = New System.Drawing.Size(101, 242)
        Me.grpRPFlags.SkipBackColorOverride = False
        Me.grpRPFlags.SkipFontOverride = False
        Me.grpRPFlags.SkipForeColorOverride = False
        Me.grpRPFlags.TabIndex = 125
        Me.grpRPFlags.TabStop = False
        '
        'chkMTM9
        '
        Me.chkMTM9.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM9.Location = New System.Drawing.Point(71, 222)
        Me.chkMTM9.Name = "chkMTM9"
        Me.chkMTM9.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM9.SkipBackColorOverride = False
        Me.chkMTM9.SkipFontOverride = False
        Me.chkMTM9.SkipForeColorOverride = False
        Me.chkMTM9.TabIndex = 141
        Me.chkMTM9.UseVisualStyleBackColor = False
        '
        'chkMargin9
        '
        Me.chkMargin9.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin9.Location = New System.Drawing.Point(14, 222)
        Me.chkMargin9.Name = "chkMargin9"
        Me.chkMargin9.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin9.SkipBackColorOverride = False
        Me.chkMargin9.SkipFontOverride = False
        Me.chkMargin9.SkipForeColorOverride = False
        Me.chkMargin9.TabIndex = 140
        Me.chkMargin9.UseVisualStyleBackColor = False
        '
        'chkMTM8
        '
        Me.chkMTM8.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM8.Location = New System.Drawing.Point(71, 198)
        Me.chkMTM8.Name = "chkMTM8"
        Me.chkMTM8.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM8.SkipBackColorOverride = False
        Me.chkMTM8.SkipFontOverride = False
        Me.chkMTM8.SkipForeColorOverride = False
        Me.chkMTM8.TabIndex = 137
        Me.chkMTM8.UseVisualStyleBackColor = False
        '
        'chkMargin8
        '
        Me.chkMargin8.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin8.Location = New System.Drawing.Point(14, 197)
        Me.chkMargin8.Name = "chkMargin8"
        Me.chkMargin8.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin8.SkipBackColorOverride = False
        Me.chkMargin8.SkipFontOverride = False
        Me.chkMargin8.SkipForeColorOverride = False
        Me.chkMargin8.TabIndex = 136
        Me.chkMargin8.UseVisualStyleBackColor = False
        '
        'chkMTM7
        '
        Me.chkMTM7.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM7.Location = New System.Drawing.Point(71, 170)
        Me.chkMTM7.Name = "chkMTM7"
        Me.chkMTM7.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM7.SkipBackColorOverride = False
        Me.chkMTM7.SkipFontOverride = False
        Me.chkMTM7.SkipForeColorOverride = False
        Me.chkMTM7.TabIndex = 135
        Me.chkMTM7.UseVisualStyleBackColor = False
        '
        'chkMargin7
        '
        Me.chkMargin7.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin7.Location = New System.Drawing.Point(14, 170)
        Me.chkMargin7.Name = "chkMargin7"
        Me.chkMargin7.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin7.SkipBackColorOverride = False
        Me.chkMargin7.SkipFontOverride = False
        Me.chkMargin7.SkipForeColorOverride = False
        Me.chkMargin7.TabIndex = 134
        Me.chkMargin7.UseVisualStyleBackColor = False
        '
        'chkMTM6
        '
        Me.chkMTM6.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM6.Location = New System.Drawing.Point(71, 144)
        Me.chkMTM6.Name = "chkMTM6"
        Me.chkMTM6.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM6.SkipBackColorOverride = False
        Me.chkMTM6.SkipFontOverride = False
        Me.chkMTM6.SkipForeColorOverride = False
        Me.chkMTM6.TabIndex = 133
        Me.chkMTM6.UseVisualStyleBackColor = False
        '
        'chkMargin6
        '
        Me.chkMargin6.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin6.Location = New System.Drawing.Point(14, 143)
        Me.chkMargin6.Name = "chkMargin6"
        Me.chkMargin6.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin6.SkipBackColorOverride = False
        Me.chkMargin6.SkipFontOverride = False
        Me.chkMargin6.SkipForeColorOverride = False
        Me.chkMargin6.TabIndex = 132
        Me.chkMargin6.UseVisualStyleBackColor = False
        '
        'chkMTM5
        '
        Me.chkMTM5.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM5.Location = New System.Drawing.Point(72, 116)
        Me.chkMTM5.Name = "chkMTM5"
        Me.chkMTM5.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM5.SkipBackColorOverride = False
        Me.chkMTM5.SkipFontOverride = False
        Me.chkMTM5.SkipForeColorOverride = False
        Me.chkMTM5.TabIndex = 131
        Me.chkMTM5.UseVisualStyleBackColor = False
        '
        'chkMargin5
        '
        Me.chkMargin5.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin5.Location = New System.Drawing.Point(15, 115)
        Me.chkMargin5.Name = "chkMargin5"
        Me.chkMargin5.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin5.SkipBackColorOverride = False
        Me.chkMargin5.SkipFontOverride = False
        Me.chkMargin5.SkipForeColorOverride = False
        Me.chkMargin5.TabIndex = 130
        Me.chkMargin5.UseVisualStyleBackColor = False
        '
        'chkMTM4
        '
        Me.chkMTM4.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM4.Location = New System.Drawing.Point(72, 88)
        Me.chkMTM4.Name = "chkMTM4"
        Me.chkMTM4.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM4.SkipBackColorOverride = False
        Me.chkMTM4.SkipFontOverride = False
        Me.chkMTM4.SkipForeColorOverride = False
        Me.chkMTM4.TabIndex = 129
        Me.chkMTM4.UseVisualStyleBackColor = False
        '
        'chkMargin4
        '
        Me.chkMargin4.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin4.Location = New System.Drawing.Point(15, 88)
        Me.chkMargin4.Name = "chkMargin4"
        Me.chkMargin4.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin4.SkipBackColorOverride = False
        Me.chkMargin4.SkipFontOverride = False
        Me.chkMargin4.SkipForeColorOverride = False
        Me.chkMargin4.TabIndex = 128
        Me.chkMargin4.UseVisualStyleBackColor = False
        '
        'chkMTM3
        '
        Me.chkMTM3.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM3.Location = New System.Drawing.Point(72, 63)
        Me.chkMTM3.Name = "chkMTM3"
        Me.chkMTM3.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM3.SkipBackColorOverride = False
        Me.chkMTM3.SkipFontOverride = False
        Me.chkMTM3.SkipForeColorOverride = False
        Me.chkMTM3.TabIndex = 127
        Me.chkMTM3.UseVisualStyleBackColor = False
        '
        'chkMargin3
        '
        Me.chkMargin3.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin3.Location = New System.Drawing.Point(15, 63)
        Me.chkMargin3.Name = "chkMargin3"
        Me.chkMargin3.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin3.SkipBackColorOverride = False
        Me.chkMargin3.SkipFontOverride = False
        Me.chkMargin3.SkipForeColorOverride = False
        Me.chkMargin3.TabIndex = 126
        Me.chkMargin3.UseVisualStyleBackColor = False
        '
        'chkMTM2
        '
        Me.chkMTM2.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM2.Location = New System.Drawing.Point(72, 39)
        Me.chkMTM2.Name = "chkMTM2"
        Me.chkMTM2.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM2.SkipBackColorOverride = False
        Me.chkMTM2.SkipFontOverride = False
        Me.chkMTM2.SkipForeColorOverride = False
        Me.chkMTM2.TabIndex = 125
        Me.chkMTM2.UseVisualStyleBackColor = False
        '
        'chkMargin2
        '
        Me.chkMargin2.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin2.Location = New System.Drawing.Point(15, 39)
        Me.chkMargin2.Name = "chkMargin2"
        Me.chkMargin2.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin2.SkipBackColorOverride = False
        Me.chkMargin2.SkipFontOverride = False
        Me.chkMargin2.SkipForeColorOverride = False
        Me.chkMargin2.TabIndex = 124
        Me.chkMargin2.UseVisualStyleBackColor = False
        '
        'chkMTM1
        '
        Me.chkMTM1.BackColor = System.Drawing.SystemColors.Window
        Me.chkMTM1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMTM1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMTM1.Location = New System.Drawing.Point(72, 16)
        Me.chkMTM1.Name = "chkMTM1"
        Me.chkMTM1.Size = New System.Drawing.Size(16, 16)
        Me.chkMTM1.SkipBackColorOverride = False
        Me.chkMTM1.SkipFontOverride = False
        Me.chkMTM1.SkipForeColorOverride = False
        Me.chkMTM1.TabIndex = 123
        Me.chkMTM1.UseVisualStyleBackColor = False
        '
        'chkMargin1
        '
        Me.chkMargin1.BackColor = System.Drawing.SystemColors.Window
        Me.chkMargin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMargin1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMargin1.Location = New System.Drawing.Point(15, 17)
        Me.chkMargin1.Name = "chkMargin1"
        Me.chkMargin1.Size = New System.Drawing.Size(16, 16)
        Me.chkMargin1.SkipBackColorOverride = False
        Me.chkMargin1.SkipFontOverride = False
        Me.chkMargin1.SkipForeColorOverride = False
        Me.chkMargin1.TabIndex = 122
        Me.chkMargin1.UseVisualStyleBackColor = False
        '
        'txtURPUSID
        '
        Me.txtURPUSID.BackColor = System.Drawing.Color.White
        Me.txtURPUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtURPUSID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtURPUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtURPUSID.Location = New System.Drawing.Point(160, 358)
        Me.txtURPUSID.Name = "txtURPUSID"
        Me.txtURPUSID.Size = New System.Drawing.Size(88, 20)
        Me.txtURPUSID.TabIndex = 126
        Me.txtURPUSID.Visible = False
        '
        'RiskPreferences
        '
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.txtURPUSID)
        Me.Controls.Add(Me.grpRPFlags)
        Me.Controls.Add(Me.pnlRiskPreferences)
        Me.Controls.Add(Me.cboURPMarket)
        Me.Controls.Add(Me.lblRLMarket)
        Me.Controls.Add(Me.txtUSLOGINID)
        Me.Controls.Add(Me.txtUSBackOfficeId)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.btnFindUser)
        Me.Controls.Add(Me.cboURPExchange)
        Me.Controls.Add(Me.cboURPProduct)
        Me.Controls.Add(Me.lblExchange)
        Me.Controls.Add(Me.lblSegment)
        Me.Controls.Add(Me.lblUSID)
        Me.Controls.Add(Me.lblLoginId)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "RiskPreferences"
        Me.Size = New System.Drawing.Size(524, 399)
        Me.pnlRiskPreferences.ResumeLayout(False)
        Me.pnlRiskPreferences.PerformLayout()
        Me.grpRPFlags.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblRLTotalOrderValue As GUI.cmpLabel
    Friend WithEvents lblRLTotalNetQuantity As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents grpRPFlags As GUI.cmpGroupBox
    Friend WithEvents chkMTM8 As GUI.cmpCheckbox
    Friend WithEvents chkMargin8 As GUI.cmpCheckbox
    Friend WithEvents chkMTM7 As GUI.cmpCheckbox
    Friend WithEvents chkMargin7 As GUI.cmpCheckbox
    Friend WithEvents chkMTM6 As GUI.cmpCheckbox
    Friend WithEvents chkMargin6 As GUI.cmpCheckbox
    Friend WithEvents chkMTM5 As GUI.cmpCheckbox
    Friend WithEvents chkMargin5 As GUI.cmpCheckbox
    Friend WithEvents chkMTM4 As GUI.cmpCheckbox
    Friend WithEvents chkMargin4 As GUI.cmpCheckbox
    Friend WithEvents chkMTM3 As GUI.cmpCheckbox
    Friend WithEvents chkMargin3 As GUI.cmpCheckbox
    Friend WithEvents chkMTM2 As GUI.cmpCheckbox
    Friend WithEvents chkMargin2 As GUI.cmpCheckbox
    Friend WithEvents chkMTM1 As GUI.cmpCheckbox
    Friend WithEvents chkMargin1 As GUI.cmpCheckbox
    Friend WithEvents chkMTM9 As GUI.cmpCheckbox
    Friend WithEvents chkMargin9 As GUI.cmpCheckbox
    Friend WithEvents txtURPUSID As GUI.cmpTextbox

    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboURPProduct As GUI.cmpCombobox
    Friend WithEvents cboURPExchange As GUI.cmpCombobox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents lblRLTotalBuyAmount As GUI.cmpLabel
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblBuyOutstandingAmount As GUI.cmpLabel
    Friend WithEvents lblGrossExposure As GUI.cmpLabel
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cboURPMarket As GUI.cmpCombobox
    Friend WithEvents lblRLMarket As GUI.cmpLabel
    Friend WithEvents pnlRiskPreferences As GUI.cmpPanel
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
End Class
