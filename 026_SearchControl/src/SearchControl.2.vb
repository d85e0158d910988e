Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Collections.Generic
Imports Microsoft.VisualBasic

Imports Utilities
Imports Constants
Imports GUI
Imports Infrastructure
Imports System.Windows.Forms

Partial Public Class SearchControl
    Inherits cmpUserControl

#Region "Windows Form Designer generated code"

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        ReadColorSettingsInGlobalVars()

        Me.components = New System.ComponentModel.Container()
        Me.pnlOptionType = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbOptionType = New GUI.cmpCombobox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.txtId = New GUI.cmpTextbox(Me.components)
        Me.pnlSeach = New GUI.cmpPanel(Me.components)
        Me.pnlIdGroup = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlId = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblId = New GUI.cmpLabel(Me.components)
        Me.pnlUserTypes = New GUI.cmpPanel(Me.components)
        Me.optIndividual = New GUI.cmpRadioButton(Me.components)
        Me.optGroup = New GUI.cmpRadioButton(Me.components)
        Me.chkGroupAggregate = New GUI.cmpCheckbox(Me.components)
        Me.pnlBuySellIntraDay = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlBuySell = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBuySell = New GUI.cmpLabel(Me.components)
        Me.cmbBuySell = New GUI.cmpCombobox(Me.components)
        Me.pnlIntraDay = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbIntraday = New GUI.cmpCombobox(Me.components)
        Me.lblIntraday = New GUI.cmpLabel(Me.components)
        Me.pnlRepoContract = New GUI.cmpPanel(Me.components)
        Me.pnlMaturityDate = New System.Windows.Forms.Panel()
        Me.tblpMaturityDate = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMaturityDate = New GUI.cmpLabel(Me.components)
        Me.ctlMaturityDate = New ExpiryDateControl.ExpiryDateControl()
        Me.pnlRepoTenure = New System.Windows.Forms.Panel()
        Me.tblpRepoTenure = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRepoTenure = New GUI.cmpLabel(Me.components)
        Me.cboRepoTenure = New GUI.cmpCombobox(Me.components)
        Me.pnlRepoType = New System.Windows.Forms.Panel()
        Me.tblpRepoType = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRepoType = New GUI.cmpLabel(Me.components)
        Me.cboRepoType = New GUI.cmpCombobox(Me.components)
        Me.pnlSettlementType = New System.Windows.Forms.Panel()
        Me.tblpSettlementType = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSettlementType = New GUI.cmpLabel(Me.components)
        Me.cboSettlementType = New GUI.cmpCombobox(Me.components)
        Me.pnlRepoSymbol = New GUI.cmpPanel(Me.components)
        Me.tblpRepoSymbol = New System.Windows.Forms.TableLayoutPanel()
        Me.txtRepoSymbol = New GUI.AutoCompleteTextBox()
        Me.lblRepoSymbol = New GUI.cmpLabel(Me.components)
        Me.pnlSecurityType = New System.Windows.Forms.Panel()
        Me.tblpSecurityType = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSecurityType = New GUI.cmpCombobox(Me.components)
        Me.lblSecurityType = New GUI.cmpLabel(Me.components)
        Me.pnlSecurityContract = New GUI.cmpPanel(Me.components)
        Me.pnlStrikePrice = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStrikePrice = New GUI.cmpLabel(Me.components)
        Me.cboStrikePrice = New GUI.cmpCombobox(Me.components)
        Me.pnlExpiryDate = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDateControl = New ExpiryDateControl.ExpiryDateControl()
        Me.cmbExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.pnlContract = New GUI.cmpPanel(Me.components)
        Me.pnlInstrumentName = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblInstrumentName = New GUI.cmpLabel(Me.components)
        Me.pnlSecurity = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.pnlSymbol = New GUI.cmpPanel(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtSymbolZALVITRO = New GUI.AutoCompleteTextBox()
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.ctlBackOffice = New LoginBackOfficeIdControl.BackOffice()
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.pnlUserExchange = New GUI.cmpPanel(Me.components)
        Me.pnlExchangeMktSegment = New GUI.cmpPanel(Me.components)
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbSegments = New GUI.cmpCombobox(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.cmbExchanges = New GUI.cmpCombobox(Me.components)
        Me.cmbMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.pnlBackOfficeId = New GUI.cmpPanel(Me.components)
        Me.tlpTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BkgrdWrk_PopulateSYM = New System.ComponentModel.BackgroundWorker()
        Me.pnlOptionType.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.pnlSeach.SuspendLayout()
        Me.pnlIdGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlId.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.pnlUserTypes.SuspendLayout()
        Me.pnlBuySellIntraDay.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlBuySell.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.pnlIntraDay.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.pnlRepoContract.SuspendLayout()
        Me.pnlMaturityDate.SuspendLayout()
        Me.tblpMaturityDate.SuspendLayout()
        Me.pnlRepoTenure.SuspendLayout()
        Me.tblpRepoTenure.SuspendLayout()
        Me.pnlRepoType.SuspendLayout()
        Me.tblpRepoType.SuspendLayout()
        Me.pnlSettlementType.SuspendLayout()
        Me.tblpSettlementType.SuspendLayout()
        Me.pnlRepoSymbol.SuspendLayout()
        Me.tblpRepoSymbol.SuspendLayout()
        Me.pnlSecurityType.SuspendLayout()
        Me.tblpSecurityType.SuspendLayout()
        Me.pnlSecurityContract.SuspendLayout()
        Me.pnlStrikePrice.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.pnlExpiryDate.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.ctlExpiryDateControl.SuspendLayout()
        Me.pnlContract.SuspendLayout()
        Me.pnlInstrumentName.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.pnlSecurity.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.pnlSymbol.SuspendLayout()
        Me.pnlExchangeMktSegment.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.pnlUserExchange.SuspendLayout()
        Me.pnlBackOfficeId.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOptionType
        '
        Me.pnlOptionType.BackColor = System.Drawing.Color.Transparent
        Me.pnlOptionType.Controls.Add(Me.TableLayoutPanel6)
        Me.pnlOptionType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOptionType.Location = New System.Drawing.Point(0, 129)
        Me.pnlOptionType.Name = "pnlOptionType"
        Me.pnlOptionType.Size = New System.Drawing.Size(240, 27)
        Me.pnlOptionType.TabIndex = 4
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.cmbOptionType, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblOptionType, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(240, 27)
        Me.TableLayoutPanel6.TabIndex = 7
        '
        'cmbOptionType
        '
        Me.cmbOptionType.BackColor = System.Drawing.Color.White
        Me.cmbOptionType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbOptionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbOptionType.IS_ReadOnly = False
        Me.cmbOptionType.Location = New System.Drawing.Point(75, 3)
        Me.cmbOptionType.Name = "cmbOptionType"
        Me.cmbOptionType.Size = New System.Drawing.Size(162, 21)
        Me.cmbOptionType.TabIndex = 0
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.Color.Transparent
        Me.lblOptionType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblOptionType.Location = New System.Drawing.Point(3, 0)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(66, 27)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 1
        Me.lblOptionType.Text = "Opt.Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtId
        '
        Me.txtId.BackColor = System.Drawing.Color.White
        Me.txtId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtId.Location = New System.Drawing.Point(28, 3)
        Me.txtId.MaxLength = 15
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(95, 20)
        Me.txtId.TabIndex = 0
        Me.txtId.Visible = False
        '
        'pnlSeach
        '
        Me.pnlSeach.AutoSize = True
        Me.pnlSeach.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSeach.Controls.Add(Me.pnlIdGroup)
        Me.pnlSeach.Controls.Add(Me.pnlBuySellIntraDay)
        Me.pnlSeach.Controls.Add(Me.pnlRepoContract)
        Me.pnlSeach.Controls.Add(Me.pnlSecurityContract)
        Me.pnlSeach.Controls.Add(Me.pnlExchangeMktSegment)
        Me.pnlSeach.Controls.Add(Me.pnlUserExchange)
        Me.pnlSeach.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlSeach.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlSeach.Location = New System.Drawing.Point(3, 6)
        Me.pnlSeach.Name = "pnlSeach"
        Me.pnlSeach.Size = New System.Drawing.Size(240, 535)
        Me.pnlSeach.SkipBackColorOverride = False
        Me.pnlSeach.SkipForeColorOverride = False
        Me.pnlSeach.TabIndex = 0
        '
        'pnlIdGroup
        '
        Me.pnlIdGroup.BackColor = System.Drawing.SystemColors.Window
        Me.pnlIdGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlIdGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlIdGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlIdGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlIdGroup.Location = New System.Drawing.Point(0, 474)
        Me.pnlIdGroup.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIdGroup.Name = "pnlIdGroup"
        Me.pnlIdGroup.Size = New System.Drawing.Size(240, 61)
        Me.pnlIdGroup.SkipBackColorOverride = False
        Me.pnlIdGroup.SkipForeColorOverride = False
        Me.pnlIdGroup.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlId, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlUserTypes, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(240, 61)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'pnlId
        '
        Me.pnlId.BackColor = System.Drawing.SystemColors.Window
        Me.pnlId.Controls.Add(Me.TableLayoutPanel2)
        Me.pnlId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlId.Location = New System.Drawing.Point(111, 3)
        Me.pnlId.Name = "pnlId"
        Me.pnlId.Size = New System.Drawing.Size(126, 55)
        Me.pnlId.SkipBackColorOverride = False
        Me.pnlId.SkipForeColorOverride = False
        Me.pnlId.TabIndex = 1
        Me.pnlId.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtId, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblId, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(126, 34)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.BackColor = System.Drawing.SystemColors.Window
        Me.lblId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblId.Location = New System.Drawing.Point(3, 0)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(19, 34)
        Me.lblId.SkipBackColorOverride = False
        Me.lblId.SkipFontOverride = False
        Me.lblId.SkipForeColorOverride = False
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Id"
        Me.lblId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblId.Visible = False
        '
        'pnlUserTypes
        '
        Me.pnlUserTypes.BackColor = System.Drawing.SystemColors.Window
        Me.pnlUserTypes.Controls.Add(Me.optIndividual)
        Me.pnlUserTypes.Controls.Add(Me.optGroup)
        Me.pnlUserTypes.Controls.Add(Me.chkGroupAggregate)
        Me.pnlUserTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUserTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlUserTypes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlUserTypes.Location = New System.Drawing.Point(3, 3)
        Me.pnlUserTypes.Name = "pnlUserTypes"
        Me.pnlUserTypes.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlUserTypes.Size = New System.Drawing.Size(102, 55)
        Me.pnlUserTypes.SkipBackColorOverride = False
        Me.pnlUserTypes.SkipForeColorOverride = False
        Me.pnlUserTypes.TabIndex = 0
        Me.pnlUserTypes.Visible = False
        '
        'optIndividual
        '
        Me.optIndividual.BackColor = System.Drawing.SystemColors.Window
        Me.optIndividual.Dock = System.Windows.Forms.DockStyle.Top
        Me.optIndividual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optIndividual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.optIndividual.Location = New System.Drawing.Point(2, 34)
        Me.optIndividual.Name = "optIndividual"
        Me.optIndividual.Size = New System.Drawing.Size(98, 16)
        Me.optIndividual.SkipBackColorOverride = False
        Me.optIndividual.SkipFontOverride = False
        Me.optIndividual.SkipForeColorOverride = False
        Me.optIndividual.TabIndex = 2
        Me.optIndividual.TabStop = True
        Me.optIndividual.Text = "Individual"
        Me.tlpTip.SetToolTip(Me.optIndividual, "Individual")
        Me.optIndividual.UseVisualStyleBackColor = False
        '
        'optGroup
        '
        Me.optGroup.BackColor = System.Drawing.SystemColors.Window
        Me.optGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.optGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.optGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.optGroup.Location = New System.Drawing.Point(2, 18)
        Me.optGroup.Name = "optGroup"
        Me.optGroup.Size = New System.Drawing.Size(98, 16)
        Me.optGroup.SkipBackColorOverride = False
        Me.optGroup.SkipFontOverride = False
        Me.optGroup.SkipForeColorOverride = False
        Me.optGroup.TabIndex = 1
        Me.optGroup.TabStop = True
        Me.optGroup.Text = "Branch"
        Me.tlpTip.SetToolTip(Me.optGroup, "Branch")
        Me.optGroup.UseVisualStyleBackColor = False
        '
        'chkGroupAggregate
        '
        Me.chkGroupAggregate.BackColor = System.Drawing.SystemColors.Window
        Me.chkGroupAggregate.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkGroupAggregate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkGroupAggregate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.chkGroupAggregate.Location = New System.Drawing.Point(2, 2)
        Me.chkGroupAggregate.Name = "chkGroupAggregate"
        Me.chkGroupAggregate.Size = New System.Drawing.Size(98, 16)
        Me.chkGroupAggregate.SkipBackColorOverride = False
        Me.chkGroupAggregate.SkipFontOverride = False
        Me.chkGroupAggregate.SkipForeColorOverride = False
        Me.chkGroupAggregate.TabIndex = 0
        Me.chkGroupAggregate.Text = "Aggregate"
        Me.tlpTip.SetToolTip(Me.chkGroupAggregate, "Aggregate")
        Me.chkGroupAggregate.UseVisualStyleBackColor = False
        '
        'pnlBuySellIntraDay
        '
        Me.pnlBuySellIntraDay.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBuySellIntraDay.Controls.Add(Me.TableLayoutPanel3)
        Me.pnlBuySellIntraDay.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBuySellIntraDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlBuySellIntraDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlBuySellIntraDay.Location = New System.Drawing.Point(0, 420)
        Me.pnlBuySellIntraDay.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBuySellIntraDay.Name = "pnlBuySellIntraDay"
        Me.pnlBuySellIntraDay.Size = New System.Drawing.Size(240, 54)
        Me.pnlBuySellIntraDay.SkipBackColorOverride = False
        Me.pnlBuySellIntraDay.SkipForeColorOverride = False
        Me.pnlBuySellIntraDay.TabIndex = 4
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.pnlBuySell, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.pnlIntraDay, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(240, 54)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'pnlBuySell
        '
        Me.pnlBuySell.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBuySell.Controls.Add(Me.TableLayoutPanel4)
        Me.pnlBuySell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlBuySell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlBuySell.Location = New System.Drawing.Point(0, 0)
        Me.pnlBuySell.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBuySell.Name = "pnlBuySell"
        Me.pnlBuySell.Size = New System.Drawing.Size(240, 27)
        Me.pnlBuySell.SkipBackColorOverride = False
        Me.pnlBuySell.SkipForeColorOverride = False
        Me.pnlBuySell.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblBuySell, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cmbBuySell, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(240, 27)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'lblBuySell
        '
        Me.lblBuySell.AutoSize = True
        Me.lblBuySell.BackColor = System.Drawing.SystemColors.Window
        Me.lblBuySell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblBuySell.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblBuySell.Location = New System.Drawing.Point(3, 0)
        Me.lblBuySell.Name = "lblBuySell"
        Me.lblBuySell.Size = New System.Drawing.Size(66, 27)
        Me.lblBuySell.SkipBackColorOverride = False
        Me.lblBuySell.SkipFontOverride = False
        Me.lblBuySell.SkipForeColorOverride = False
        Me.lblBuySell.TabIndex = 0
        Me.lblBuySell.Text = "Buy/Sell"
        Me.lblBuySell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbBuySell
        '
        Me.cmbBuySell.BackColor = System.Drawing.Color.White
        Me.cmbBuySell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbBuySell.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbBuySell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbBuySell.IS_ReadOnly = False
        Me.cmbBuySell.Location = New System.Drawing.Point(75, 3)
        Me.cmbBuySell.Name = "cmbBuySell"
        Me.cmbBuySell.Size = New System.Drawing.Size(162, 21)
        Me.cmbBuySell.TabIndex = 1
        '
        'pnlIntraDay
        '
        Me.pnlIntraDay.BackColor = System.Drawing.SystemColors.Window
        Me.pnlIntraDay.Controls.Add(Me.TableLayoutPanel5)
        Me.pnlIntraDay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIntraDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlIntraDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlIntraDay.Location = New System.Drawing.Point(0, 27)
        Me.pnlIntraDay.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIntraDay.Name = "pnlIntraDay"
        Me.pnlIntraDay.Size = New System.Drawing.Size(240, 27)
        Me.pnlIntraDay.SkipBackColorOverride = False
        Me.pnlIntraDay.SkipForeColorOverride = False
        Me.pnlIntraDay.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.cmbIntraday, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lblIntraday, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(240, 27)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'cmbIntraday
        '
        Me.cmbIntraday.BackColor = System.Drawing.Color.White
        Me.cmbIntraday.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbIntraday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIntraday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbIntraday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbIntraday.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbIntraday.IS_ReadOnly = False
        Me.cmbIntraday.Location = New System.Drawing.Point(75, 3)
        Me.cmbIntraday.Name = "cmbIntraday"
        Me.cmbIntraday.Size = New System.Drawing.Size(162, 21)
        Me.cmbIntraday.TabIndex = 1
        '
        'lblIntraday
        '
        Me.lblIntraday.AutoSize = True
        Me.lblIntraday.BackColor = System.Drawing.SystemColors.Window
        Me.lblIntraday.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIntraday.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntraday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIntraday.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblIntraday.Location = New System.Drawing.Point(3, 0)
        Me.lblIntraday.Name = "lblIntraday"
        Me.lblIntraday.Size = New System.Drawing.Size(66, 27)
        Me.lblIntraday.SkipBackColorOverride = False
        Me.lblIntraday.SkipFontOverride = False
        Me.lblIntraday.SkipForeColorOverride = False
        Me.lblIntraday.TabIndex = 0
        Me.lblIntraday.Text = "Intr./CNC"
        Me.lblIntraday.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRepoContract
        '
        Me.pnlRepoContract.AutoSize = True
        Me.pnlRepoContract.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRepoContract.Controls.Add(Me.pnlMaturityDate)
        Me.pnlRepoContract.Controls.Add(Me.pnlRepoTenure)
        Me.pnlRepoContract.Controls.Add(Me.pnlRepoType)
        Me.pnlRepoContract.Controls.Add(Me.pnlSettlementType)
        Me.pnlRepoContract.Controls.Add(Me.pnlRepoSymbol)
        Me.pnlRepoContract.Controls.Add(Me.pnlSecurityType)
        Me.pnlRepoContract.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRepoContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlRepoContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlRepoContract.Location = New System.Drawing.Point(0, 258)
        Me.pnlRepoContract.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlRepoContract.Name = "pnlRepoContract"
        Me.pnlRepoContract.Size = New System.Drawing.Size(240, 162)
        Me.pnlRepoContract.SkipBackColorOverride = False
        Me.pnlRepoContract.SkipForeColorOverride = False
        Me.pnlRepoContract.TabIndex = 4
        Me.pnlRepoContract.Visible = False
        '
        'pnlMaturityDate
        '
        Me.pnlMaturityDate.BackColor = System.Drawing.Color.Transparent
        Me.pnlMaturityDate.Controls.Add(Me.tblpMaturityDate)
        Me.pnlMaturityDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMaturityDate.Location = New System.Drawing.Point(0, 135)
        Me.pnlMaturityDate.Name = "pnlMaturityDate"
        Me.pnlMaturityDate.Size = New System.Drawing.Size(240, 27)
        Me.pnlMaturityDate.TabIndex = 1
        '
        'tblpMaturityDate
        '
        Me.tblpMaturityDate.ColumnCount = 2
        Me.tblpMaturityDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpMaturityDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpMaturityDate.Controls.Add(Me.lblMaturityDate, 0, 0)
        Me.tblpMaturityDate.Controls.Add(Me.ctlMaturityDate, 1, 0)
        Me.tblpMaturityDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpMaturityDate.Location = New System.Drawing.Point(0, 0)
        Me.tblpMaturityDate.Name = "tblpMaturityDate"
        Me.tblpMaturityDate.RowCount = 1
        Me.tblpMaturityDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpMaturityDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpMaturityDate.Size = New System.Drawing.Size(240, 27)
        Me.tblpMaturityDate.TabIndex = 13
        '
        'lblMaturityDate
        '
        Me.lblMaturityDate.AutoSize = True
        Me.lblMaturityDate.BackColor = System.Drawing.Color.Transparent
        Me.lblMaturityDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMaturityDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaturityDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblMaturityDate.Location = New System.Drawing.Point(3, 0)
        Me.lblMaturityDate.Name = "lblMaturityDate"
        Me.lblMaturityDate.Size = New System.Drawing.Size(66, 27)
        Me.lblMaturityDate.SkipBackColorOverride = False
        Me.lblMaturityDate.SkipFontOverride = False
        Me.lblMaturityDate.SkipForeColorOverride = False
        Me.lblMaturityDate.TabIndex = 1
        Me.lblMaturityDate.Text = "Mat. Date"
        Me.lblMaturityDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlMaturityDate
        '
        Me.ctlMaturityDate.BackColor = System.Drawing.SystemColors.Window
        Me.ctlMaturityDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlMaturityDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlMaturityDate.ExpiryDate = ""
        Me.ctlMaturityDate.ExpiryDates = Nothing
        Me.ctlMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ctlMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlMaturityDate.Format = Nothing
        Me.ctlMaturityDate.IsBlankExpiryAllow = False
        Me.ctlMaturityDate.Location = New System.Drawing.Point(75, 3)
        Me.ctlMaturityDate.Name = "ctlMaturityDate"
        Me.ctlMaturityDate.SelectFirstExpiryDate = False
        Me.ctlMaturityDate.Size = New System.Drawing.Size(162, 21)
        Me.ctlMaturityDate.TabIndex = 0
        '
        'pnlRepoTenure
        '
        Me.pnlRepoTenure.BackColor = System.Drawing.Color.Transparent
        Me.pnlRepoTenure.Controls.Add(Me.tblpRepoTenure)
        Me.pnlRepoTenure.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRepoTenure.Location = New System.Drawing.Point(0, 108)
        Me.pnlRepoTenure.Name = "pnlRepoTenure"
        Me.pnlRepoTenure.Size = New System.Drawing.Size(240, 27)
        Me.pnlRepoTenure.TabIndex = 5
        '
        'tblpRepoTenure
        '
        Me.tblpRepoTenure.ColumnCount = 2
        Me.tblpRepoTenure.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpRepoTenure.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpRepoTenure.Controls.Add(Me.lblRepoTenure, 0, 0)
        Me.tblpRepoTenure.Controls.Add(Me.cboRepoTenure, 1, 0)
        Me.tblpRepoTenure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpRepoTenure.Location = New System.Drawing.Point(0, 0)
        Me.tblpRepoTenure.Name = "tblpRepoTenure"
        Me.tblpRepoTenure.RowCount = 1
        Me.tblpRepoTenure.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpRepoTenure.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpRepoTenure.Size = New System.Drawing.Size(240, 27)
        Me.tblpRepoTenure.TabIndex = 12
        '
        'lblRepoTenure
        '
        Me.lblRepoTenure.AutoSize = True
        Me.lblRepoTenure.BackColor = System.Drawing.Color.Transparent
        Me.lblRepoTenure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRepoTenure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRepoTenure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRepoTenure.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblRepoTenure.Location = New System.Drawing.Point(3, 0)
        Me.lblRepoTenure.Name = "lblRepoTenure"
        Me.lblRepoTenure.Size = New System.Drawing.Size(66, 27)
        Me.lblRepoTenure.SkipBackColorOverride = False
        Me.lblRepoTenure.SkipFontOverride = False
        Me.lblRepoTenure.SkipForeColorOverride = False
        Me.lblRepoTenure.TabIndex = 1
        Me.lblRepoTenure.Text = "RepoTenor"
        Me.lblRepoTenure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRepoTenure
        '
        Me.cboRepoTenure.BackColor = System.Drawing.Color.White
        Me.cboRepoTenure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRepoTenure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRepoTenure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRepoTenure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRepoTenure.IS_ReadOnly = False
        Me.cboRepoTenure.Location = New System.Drawing.Point(75, 3)
        Me.cboRepoTenure.Name = "cboRepoTenure"
        Me.cboRepoTenure.Size = New System.Drawing.Size(162, 21)
        Me.cboRepoTenure.TabIndex = 0
        '
        'pnlRepoType
        '
        Me.pnlRepoType.BackColor = System.Drawing.Color.Transparent
        Me.pnlRepoType.Controls.Add(Me.tblpRepoType)
        Me.pnlRepoType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRepoType.Location = New System.Drawing.Point(0, 81)
        Me.pnlRepoType.Name = "pnlRepoType"
        Me.pnlRepoType.Size = New System.Drawing.Size(240, 27)
        Me.pnlRepoType.TabIndex = 4
        '
        'tblpRepoType
        '
        Me.tblpRepoType.ColumnCount = 2
        Me.tblpRepoType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpRepoType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpRepoType.Controls.Add(Me.lblRepoType, 0, 0)
        Me.tblpRepoType.Controls.Add(Me.cboRepoType, 1, 0)
        Me.tblpRepoType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpRepoType.Location = New System.Drawing.Point(0, 0)
        Me.tblpRepoType.Name = "tblpRepoType"
        Me.tblpRepoType.RowCount = 1
        Me.tblpRepoType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpRepoType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpRepoType.Size = New System.Drawing.Size(240, 27)
        Me.tblpRepoType.TabIndex = 11
        '
        'lblRepoType
        '
        Me.lblRepoType.AutoSize = True
        Me.lblRepoType.BackColor = System.Drawing.Color.Transparent
        Me.lblRepoType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRepoType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRepoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRepoType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblRepoType.Location = New System.Drawing.Point(3, 0)
        Me.lblRepoType.Name = "lblRepoType"
        Me.lblRepoType.Size = New System.Drawing.Size(66, 27)
        Me.lblRepoType.SkipBackColorOverride = False
        Me.lblRepoType.SkipFontOverride = False
        Me.lblRepoType.SkipForeColorOverride = False
        Me.lblRepoType.TabIndex = 1
        Me.lblRepoType.Text = "Repo Type"
        Me.lblRepoType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRepoType
        '
        Me.cboRepoType.BackColor = System.Drawing.Color.White
        Me.cboRepoType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRepoType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboRepoType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboRepoType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboRepoType.IS_ReadOnly = False
        Me.cboRepoType.Location = New System.Drawing.Point(75, 3)
        Me.cboRepoType.Name = "cboRepoType"
        Me.cboRepoType.Size = New System.Drawing.Size(162, 21)
        Me.cboRepoType.TabIndex = 0
        '
        'pnlSettlementType
        '
        Me.pnlSettlementType.BackColor = System.Drawing.Color.Transparent
        Me.pnlSettlementType.Controls.Add(Me.tblpSettlementType)
        Me.pnlSettlementType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSettlementType.Location = New System.Drawing.Point(0, 54)
        Me.pnlSettlementType.Name = "pnlSettlementType"
        Me.pnlSettlementType.Size = New System.Drawing.Size(240, 27)
        Me.pnlSettlementType.TabIndex = 3
        '
        'tblpSettlementType
        '
        Me.tblpSettlementType.ColumnCount = 2
        Me.tblpSettlementType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpSettlementType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpSettlementType.Controls.Add(Me.lblSettlementType, 0, 0)
        Me.tblpSettlementType.Controls.Add(Me.cboSettlementType, 1, 0)
        Me.tblpSettlementType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpSettlementType.Location = New System.Drawing.Point(0, 0)
        Me.tblpSettlementType.Name = "tblpSettlementType"
        Me.tblpSettlementType.RowCount = 1
        Me.tblpSettlementType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpSettlementType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpSettlementType.Size = New System.Drawing.Size(240, 27)
        Me.tblpSettlementType.TabIndex = 10
        '
        'lblSettlementType
        '
        Me.lblSettlementType.AutoSize = True
        Me.lblSettlementType.BackColor = System.Drawing.Color.Transparent
        Me.lblSettlementType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSettlementType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblSettlementType.Location = New System.Drawing.Point(3, 0)
        Me.lblSettlementType.Name = "lblSettlementType"
        Me.lblSettlementType.Size = New System.Drawing.Size(66, 27)
        Me.lblSettlementType.SkipBackColorOverride = False
        Me.lblSettlementType.SkipFontOverride = False
        Me.lblSettlementType.SkipForeColorOverride = False
        Me.lblSettlementType.TabIndex = 1
        Me.lblSettlementType.Text = "Settl Type"
        Me.lblSettlementType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSettlementType
        '
        Me.cboSettlementType.BackColor = System.Drawing.Color.White
        Me.cboSettlementType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSettlementType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSettlementType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSettlementType.IS_ReadOnly = False
        Me.cboSettlementType.Location = New System.Drawing.Point(75, 3)
        Me.cboSettlementType.Name = "cboSettlementType"
        Me.cboSettlementType.Size = New System.Drawing.Size(162, 21)
        Me.cboSettlementType.TabIndex = 0
        '
        'pnlRepoSymbol
        '
        Me.pnlRepoSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRepoSymbol.Controls.Add(Me.tblpRepoSymbol)
        Me.pnlRepoSymbol.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRepoSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlRepoSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlRepoSymbol.Location = New System.Drawing.Point(0, 27)
        Me.pnlRepoSymbol.Name = "pnlRepoSymbol"
        Me.pnlRepoSymbol.Size = New System.Drawing.Size(240, 27)
        Me.pnlRepoSymbol.SkipBackColorOverride = False
        Me.pnlRepoSymbol.SkipForeColorOverride = False
        Me.pnlRepoSymbol.TabIndex = 0
        '
        'tblpRepoSymbol
        '
        Me.tblpRepoSymbol.ColumnCount = 2
        Me.tblpRepoSymbol.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpRepoSymbol.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpRepoSymbol.Controls.Add(Me.txtRepoSymbol, 1, 0)
        Me.tblpRepoSymbol.Controls.Add(Me.lblRepoSymbol, 0, 0)
        Me.tblpRepoSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpRepoSymbol.Location = New System.Drawing.Point(0, 0)
        Me.tblpRepoSymbol.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpRepoSymbol.Name = "tblpRepoSymbol"
        Me.tblpRepoSymbol.RowCount = 1
        Me.tblpRepoSymbol.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpRepoSymbol.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpRepoSymbol.Size = New System.Drawing.Size(240, 27)
        Me.tblpRepoSymbol.TabIndex = 9
        '
        'txtRepoSymbol
        '
        Me.txtRepoSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRepoSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtRepoSymbol.BackColor = System.Drawing.Color.White
        Me.txtRepoSymbol.Choices = New String(-1) {}
        Me.txtRepoSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtRepoSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRepoSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtRepoSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRepoSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRepoSymbol.IS_ReadOnly = False
        Me.txtRepoSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtRepoSymbol.Location = New System.Drawing.Point(75, 3)
        Me.txtRepoSymbol.Name = "txtRepoSymbol"
        Me.txtRepoSymbol.Size = New System.Drawing.Size(162, 21)
        Me.txtRepoSymbol.TabIndex = 0
        '
        'lblRepoSymbol
        '
        Me.lblRepoSymbol.AutoSize = True
        Me.lblRepoSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblRepoSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRepoSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRepoSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblRepoSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblRepoSymbol.Location = New System.Drawing.Point(3, 0)
        Me.lblRepoSymbol.Name = "lblRepoSymbol"
        Me.lblRepoSymbol.Size = New System.Drawing.Size(66, 27)
        Me.lblRepoSymbol.SkipBackColorOverride = False
        Me.lblRepoSymbol.SkipFontOverride = False
        Me.lblRepoSymbol.SkipForeColorOverride = False
        Me.lblRepoSymbol.TabIndex = 1
        Me.lblRepoSymbol.Text = "Symbol"
        Me.lblRepoSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSecurityType
        '
        Me.pnlSecurityType.BackColor = System.Drawing.Color.Transparent
        Me.pnlSecurityType.Controls.Add(Me.tblpSecurityType)
        Me.pnlSecurityType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSecurityType.Location = New System.Drawing.Point(0, 0)
        Me.pnlSecurityType.Name = "pnlSecurityType"
        Me.pnlSecurityType.Size = New System.Drawing.Size(240, 27)
        Me.pnlSecurityType.TabIndex = 2
        '
        'tblpSecurityType
        '
        Me.tblpSecurityType.ColumnCount = 2
        Me.tblpSecurityType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpSecurityType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpSecurityType.Controls.Add(Me.cboSecurityType, 1, 0)
        Me.tblpSecurityType.Controls.Add(Me.lblSecurityType, 0, 0)
        Me.tblpSecurityType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpSecurityType.Location = New System.Drawing.Point(0, 0)
        Me.tblpSecurityType.Name = "tblpSecurityType"
        Me.tblpSecurityType.RowCount = 1
        Me.tblpSecurityType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpSecurityType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpSecurityType.Size = New System.Drawing.Size(240, 27)
        Me.tblpSecurityType.TabIndex = 8
        '
        'cboSecurityType
        '
        Me.cboSecurityType.BackColor = System.Drawing.Color.White
        Me.cboSecurityType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSecurityType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSecurityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSecurityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSecurityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSecurityType.IS_ReadOnly = False
        Me.cboSecurityType.Location = New System.Drawing.Point(75, 3)
        Me.cboSecurityType.Name = "cboSecurityType"
        Me.cboSecurityType.Size = New System.Drawing.Size(162, 21)
        Me.cboSecurityType.TabIndex = 0
        '
        'lblSecurityType
        '
        Me.lblSecurityType.AutoSize = True
        Me.lblSecurityType.BackColor = System.Drawing.Color.Transparent
        Me.lblSecurityType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSecurityType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSecurityType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSecurityType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblSecurityType.Location = New System.Drawing.Point(3, 0)
        Me.lblSecurityType.Name = "lblSecurityType"
        Me.lblSecurityType.Size = New System.Drawing.Size(66, 27)
        Me.lblSecurityType.SkipBackColorOverride = False
        Me.lblSecurityType.SkipFontOverride = False
        Me.lblSecurityType.SkipForeColorOverride = False
        Me.lblSecurityType.TabIndex = 1
        Me.lblSecurityType.Text = "Sec Type"
        Me.lblSecurityType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSecurityContract
        '
        Me.pnlSecurityContract.AutoSize = True
        Me.pnlSecurityContract.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecurityContract.Controls.Add(Me.pnlOptionType)
        Me.pnlSecurityContract.Controls.Add(Me.pnlStrikePrice)
        Me.pnlSecurityContract.Controls.Add(Me.pnlExpiryDate)
        Me.pnlSecurityContract.Controls.Add(Me.pnlContract)
        Me.pnlSecurityContract.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSecurityContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlSecurityContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlSecurityContract.Location = New System.Drawing.Point(0, 102)
        Me.pnlSecurityContract.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSecurityContract.Name = "pnlSecurityContract"
        Me.pnlSecurityContract.Size = New System.Drawing.Size(240, 156)
        Me.pnlSecurityContract.SkipBackColorOverride = False
        Me.pnlSecurityContract.SkipForeColorOverride = False
        Me.pnlSecurityContract.TabIndex = 3
        '
        'pnlStrikePrice
        '
        Me.pnlStrikePrice.BackColor = System.Drawing.Color.Transparent
        Me.pnlStrikePrice.Controls.Add(Me.TableLayoutPanel12)
        Me.pnlStrikePrice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStrikePrice.Location = New System.Drawing.Point(0, 102)
        Me.pnlStrikePrice.Name = "pnlStrikePrice"
        Me.pnlStrikePrice.Size = New System.Drawing.Size(240, 27)
        Me.pnlStrikePrice.TabIndex = 3
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.lblStrikePrice, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.cboStrikePrice, 1, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(240, 27)
        Me.TableLayoutPanel12.TabIndex = 0
        '
        'lblStrikePrice
        '
        Me.lblStrikePrice.AutoSize = True
        Me.lblStrikePrice.BackColor = System.Drawing.Color.Transparent
        Me.lblStrikePrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStrikePrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblStrikePrice.Location = New System.Drawing.Point(3, 0)
        Me.lblStrikePrice.Name = "lblStrikePrice"
        Me.lblStrikePrice.Size = New System.Drawing.Size(66, 27)
        Me.lblStrikePrice.SkipBackColorOverride = False
        Me.lblStrikePrice.SkipFontOverride = False
        Me.lblStrikePrice.SkipForeColorOverride = False
        Me.lblStrikePrice.TabIndex = 0
        Me.lblStrikePrice.Text = "StrikePrice"
        Me.lblStrikePrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStrikePrice
        '
        Me.cboStrikePrice.BackColor = System.Drawing.Color.White
        Me.cboStrikePrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStrikePrice.IS_ReadOnly = False
        Me.cboStrikePrice.Location = New System.Drawing.Point(75, 3)
        Me.cboStrikePrice.Name = "cboStrikePrice"
        Me.cboStrikePrice.Size = New System.Drawing.Size(162, 21)
        Me.cboStrikePrice.TabIndex = 1
        '
        'pnlExpiryDate
        '
        Me.pnlExpiryDate.BackColor = System.Drawing.Color.Transparent
        Me.pnlExpiryDate.Controls.Add(Me.TableLayoutPanel8)
        Me.pnlExpiryDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExpiryDate.Location = New System.Drawing.Point(0, 75)
        Me.pnlExpiryDate.Name = "pnlExpiryDate"
        Me.pnlExpiryDate.Size = New System.Drawing.Size(240, 27)
        Me.pnlExpiryDate.TabIndex = 2
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.lblExpiryDate, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.ctlExpiryDateControl, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(240, 27)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpiryDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExpiryDate.Location = New System.Drawing.Point(3, 0)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(66, 27)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 0
        Me.lblExpiryDate.Text = "Expiry"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDateControl
        '
        Me.ctlExpiryDateControl.BackColor = System.Drawing.SystemColors.Window
        Me.ctlExpiryDateControl.Controls.Add(Me.cmbExpiryDate)
        Me.ctlExpiryDateControl.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDateControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlExpiryDateControl.ExpiryDate = ""
        Me.ctlExpiryDateControl.ExpiryDates = Nothing
        Me.ctlExpiryDateControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ctlExpiryDateControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlExpiryDateControl.Format = Nothing
        Me.ctlExpiryDateControl.IsBlankExpiryAllow = True
        Me.ctlExpiryDateControl.Location = New System.Drawing.Point(75, 3)
        Me.ctlExpiryDateControl.Name = "ctlExpiryDateControl"
        Me.ctlExpiryDateControl.SelectFirstExpiryDate = False
        Me.ctlExpiryDateControl.Size = New System.Drawing.Size(162, 21)
        Me.ctlExpiryDateControl.TabIndex = 1
        '
        'cmbExpiryDate
        '
        Me.cmbExpiryDate.BackColor = System.Drawing.Color.White
        Me.cmbExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExpiryDate.IS_ReadOnly = False
        Me.cmbExpiryDate.Location = New System.Drawing.Point(0, 0)
        Me.cmbExpiryDate.Name = "cmbExpiryDate"
        Me.cmbExpiryDate.Size = New System.Drawing.Size(133, 21)
        Me.cmbExpiryDate.TabIndex = 0
        '
        'pnlContract
        '
        Me.pnlContract.AutoSize = True
        Me.pnlContract.BackColor = System.Drawing.SystemColors.Window
        Me.pnlContract.Controls.Add(Me.pnlInstrumentName)
        Me.pnlContract.Controls.Add(Me.pnlSecurity)
        Me.pnlContract.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlContract.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContract.Name = "pnlContract"
        Me.pnlContract.Size = New System.Drawing.Size(240, 75)
        Me.pnlContract.SkipBackColorOverride = False
        Me.pnlContract.SkipForeColorOverride = False
        Me.pnlContract.TabIndex = 0
        '
        'pnlInstrumentName
        '
        Me.pnlInstrumentName.BackColor = System.Drawing.Color.Transparent
        Me.pnlInstrumentName.Controls.Add(Me.TableLayoutPanel9)
        Me.pnlInstrumentName.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInstrumentName.Location = New System.Drawing.Point(0, 50)
        Me.pnlInstrumentName.Name = "pnlInstrumentName"
        Me.pnlInstrumentName.Size = New System.Drawing.Size(240, 25)
        Me.pnlInstrumentName.TabIndex = 1
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.txtInstrumentName, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.lblInstrumentName, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(240, 25)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtInstrumentName.Location = New System.Drawing.Point(75, 3)
        Me.txtInstrumentName.MaxLength = 6
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(161, 20)
        Me.txtInstrumentName.TabIndex = 1
        '
        'lblInstrumentName
        '
        Me.lblInstrumentName.AutoSize = True
        Me.lblInstrumentName.BackColor = System.Drawing.Color.Transparent
        Me.lblInstrumentName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrumentName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblInstrumentName.Location = New System.Drawing.Point(3, 0)
        Me.lblInstrumentName.Name = "lblInstrumentName"
        Me.lblInstrumentName.Size = New System.Drawing.Size(66, 25)
        Me.lblInstrumentName.SkipBackColorOverride = False
        Me.lblInstrumentName.SkipFontOverride = False
        Me.lblInstrumentName.SkipForeColorOverride = False
        Me.lblInstrumentName.TabIndex = 0
        Me.lblInstrumentName.Text = "Inst.Name"
        Me.lblInstrumentName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSecurity
        '
        Me.pnlSecurity.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecurity.Controls.Add(Me.TableLayoutPanel10)
        Me.pnlSecurity.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlSecurity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlSecurity.Location = New System.Drawing.Point(0, 0)
        Me.pnlSecurity.Name = "pnlSecurity"
        Me.pnlSecurity.Size = New System.Drawing.Size(240, 50)
        Me.pnlSecurity.SkipBackColorOverride = False
        Me.pnlSecurity.SkipForeColorOverride = False
        Me.pnlSecurity.TabIndex = 0
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.txtSeries, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.pnlSymbol, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.lblSeries, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.lblSymbol, 0, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 2
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(240, 50)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSeries.Location = New System.Drawing.Point(75, 33)
        Me.txtSeries.MaxLength = 2
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(161, 20)
        Me.txtSeries.TabIndex = 3
        '
        'pnlSymbol
        '
        Me.pnlSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSymbol.Controls.Add(Me.txtSymbol)
        Me.pnlSymbol.Controls.Add(Me.txtSymbolZALVITRO)
        Me.pnlSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSymbol.Location = New System.Drawing.Point(75, 3)
        Me.pnlSymbol.Name = "pnlSymbol"
        Me.pnlSymbol.Size = New System.Drawing.Size(162, 21)
        Me.pnlSymbol.SkipBackColorOverride = False
        Me.pnlSymbol.SkipForeColorOverride = False
        Me.pnlSymbol.TabIndex = 1
        Me.pnlSymbol.TabStop = True
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.FormattingEnabled = True
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(1, 0)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(162, 21)
        Me.txtSymbol.TabIndex = 1
        '
        'txtSymbolZALVITRO
        '
        Me.txtSymbolZALVITRO.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbolZALVITRO.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbolZALVITRO.BackColor = System.Drawing.Color.White
        Me.txtSymbolZALVITRO.Choices = New String(-1) {}
        Me.txtSymbolZALVITRO.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbolZALVITRO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbolZALVITRO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbolZALVITRO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbolZALVITRO.FormattingEnabled = True
        Me.txtSymbolZALVITRO.IS_ReadOnly = False
        Me.txtSymbolZALVITRO.Items.AddRange(New Object() {"", "", "", "", "", "", "", ""})
        Me.txtSymbolZALVITRO.Location = New System.Drawing.Point(1, 0)
        Me.txtSymbolZALVITRO.Name = "txtSymbolZALVITRO"
        Me.txtSymbolZALVITRO.Size = New System.Drawing.Size(162, 21)
        Me.txtSymbolZALVITRO.TabIndex = 0
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.SystemColors.Window
        Me.lblSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblSeries.Location = New System.Drawing.Point(3, 30)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(66, 20)
        Me.lblSeries.SkipBackColorOverride = False
        Me.lblSeries.SkipFontOverride = False
        Me.lblSeries.SkipForeColorOverride = False
        Me.lblSeries.TabIndex = 2
        Me.lblSeries.Text = "Series"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.lblSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblSymbol.Location = New System.Drawing.Point(3, 0)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(66, 30)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 0
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExchangeMktSegment
        '
        Me.pnlExchangeMktSegment.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchangeMktSegment.Controls.Add(Me.TableLayoutPanel7)
        Me.pnlExchangeMktSegment.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExchangeMktSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlExchangeMktSegment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.pnlExchangeMktSegment.Location = New System.Drawing.Point(0, 27)
        Me.pnlExchangeMktSegment.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlExchangeMktSegment.Name = "pnlExchangeMktSegment"
        Me.pnlExchangeMktSegment.Size = New System.Drawing.Size(240, 75)
        Me.pnlExchangeMktSegment.SkipBackColorOverride = False
        Me.pnlExchangeMktSegment.SkipForeColorOverride = False
        Me.pnlExchangeMktSegment.TabIndex = 2
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.cmbSegments, 1, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.lblSegment, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.cmbExchanges, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.cmbMarket, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lblMarket, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lblExchange, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 3
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(240, 75)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'cmbSegments
        '
        Me.cmbSegments.BackColor = System.Drawing.Color.White
        Me.cmbSegments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbSegments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSegments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSegments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbSegments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSegments.IS_ReadOnly = False
        Me.cmbSegments.Location = New System.Drawing.Point(75, 53)
        Me.cmbSegments.Name = "cmbSegments"
        Me.cmbSegments.Size = New System.Drawing.Size(162, 21)
        Me.cmbSegments.TabIndex = 3
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Window
        Me.lblSegment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblSegment.Location = New System.Drawing.Point(3, 50)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(66, 25)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = False
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 0
        Me.lblSegment.Text = "Segment"
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbExchanges
        '
        Me.cmbExchanges.BackColor = System.Drawing.Color.White
        Me.cmbExchanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbExchanges.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExchanges.DropDownWidth = 133
        Me.cmbExchanges.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbExchanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbExchanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbExchanges.IS_ReadOnly = False
        Me.cmbExchanges.Location = New System.Drawing.Point(75, 3)
        Me.cmbExchanges.Name = "cmbExchanges"
        Me.cmbExchanges.Size = New System.Drawing.Size(162, 21)
        Me.cmbExchanges.TabIndex = 1
        '
        'cmbMarket
        '
        Me.cmbMarket.BackColor = System.Drawing.Color.White
        Me.cmbMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbMarket.IS_ReadOnly = False
        Me.cmbMarket.Location = New System.Drawing.Point(75, 28)
        Me.cmbMarket.Name = "cmbMarket"
        Me.cmbMarket.Size = New System.Drawing.Size(162, 21)
        Me.cmbMarket.TabIndex = 2
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Window
        Me.lblMarket.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblMarket.Location = New System.Drawing.Point(3, 25)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(66, 25)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = False
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 0
        Me.lblMarket.Text = "Market"
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(gintFontR, Byte), Integer), CType(CType(gintFontG, Byte), Integer), CType(CType(gintFontB, Byte), Integer))
        Me.lblExchange.Location = New System.Drawing.Point(3, 0)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(66, 25)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = False
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 0
        Me.lblExchange.Text = "Exchange"
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUserExchange
        '
        Me.pnlUserExchange.BackColor = System.Drawing.SystemColors.Window
        Me.pnlUserExchange.Controls.Add(Me.pnlBackOfficeId)
        Me.pnlUserExchange.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUserExchange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlUserExchange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlUserExchange.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserExchange.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlUserExchange.Name = "pnlUserExchange"
        Me.pnlUserExchange.Size = New System.Drawing.Size(240, 27)
        Me.pnlUserExchange.SkipBackColorOverride = False
        Me.pnlUserExchange.SkipForeColorOverride = False
        Me.pnlUserExchange.TabIndex = 1
        '
        'pnlBackOfficeId
        '
        Me.pnlBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.pnlBackOfficeId.Controls.Add(Me.TableLayoutPanel11)
        Me.pnlBackOfficeId.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBackOfficeId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Regular Or System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        Me.pnlBackOfficeId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlBackOfficeId.Location = New System.Drawing.Point(0, 0)
        Me.pnlBackOfficeId.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBackOfficeId.Name = "pnlBackOfficeId"
        Me.pnlBackOfficeId.Size = New System.Drawing.Size(240, 27)
        Me.pnlBackOfficeId.SkipBackColorOverride = False
        Me.pnlBackOfficeId.SkipForeColorOverride = False
        Me.pnlBackOfficeId.TabIndex = 1
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.ctlBackOffice, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLoginId, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(240, 27)
        Me.TableLayoutPanel11.TabIndex = 2
        '
        'ctlBackOffice
        '
        Me.ctlBackOffice.BackColor = System.Drawing.SystemColors.Window
        Me.ctlBackOffice.CheckInstrumentFlag = False
        Me.ctlBackOffice.CurrentDMA_Broker = Nothing
        Me.ctlBackOffice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlBackOffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlBackOffice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ctlBackOffice.Location = New System.Drawing.Point(75, 3)
        Me.ctlBackOffice.LoginDetails = Nothing
        Me.ctlBackOffice.Name = "ctlBackOffice"
        Me.ctlBackOffice.SearchInstitutionalClientsOnly = False
        Me.ctlBackOffice.ShowAccountPrefix = False
        Me.ctlBackOffice.Size = New System.Drawing.Size(162, 21)
        Me.ctlBackOffice.SkipOverride = False
        Me.ctlBackOffice.TabIndex = 1
        Me.ctlBackOffice.UserId = CType(0, Short)
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Window
        Me.lblLoginId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLoginId.Location = New System.Drawing.Point(3, 0)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(66, 27)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 0
        Me.lblLoginId.Text = "Login / ID"
        Me.lblLoginId.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SearchControl
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.pnlSeach)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "SearchControl"
        Me.Size = New System.Drawing.Size(244, 530)
        Me.pnlOptionType.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.pnlSeach.ResumeLayout(False)
        Me.pnlSeach.PerformLayout()
        Me.pnlIdGroup.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlId.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.pnlUserTypes.ResumeLayout(False)
        Me.pnlBuySellIntraDay.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.pnlBuySell.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.pnlIntraDay.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.pnlRepoContract.ResumeLayout(False)
        Me.pnlMaturityDate.ResumeLayout(False)
        Me.tblpMaturityDate.ResumeLayout(False)
        Me.tblpMaturityDate.PerformLayout()
        Me.pnlRepoTenure.ResumeLayout(False)
        Me.tblpRepoTenure.ResumeLayout(False)
        Me.tblpRepoTenure.PerformLayout()
        Me.pnlRepoType.ResumeLayout(False)
        Me.tblpRepoType.ResumeLayout(False)
        Me.tblpRepoType.PerformLayout()
        Me.pnlSettlementType.ResumeLayout(False)
        Me.tblpSettlementType.ResumeLayout(False)
        Me.tblpSettlementType.PerformLayout()
        Me.pnlRepoSymbol.ResumeLayout(False)
        Me.tblpRepoSymbol.ResumeLayout(False)
        Me.tblpRepoSymbol.PerformLayout()
        Me.pnlSecurityType.ResumeLayout(False)
        Me.tblpSecurityType.ResumeLayout(False)
        Me.tblpSecurityType.PerformLayout()
        Me.pnlSecurityContract.ResumeLayout(False)
        Me.pnlSecurityContract.PerformLayout()
        Me.pnlStrikePrice.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.pnlExpiryDate.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.ctlExpiryDateControl.ResumeLayout(False)
        Me.pnlContract.ResumeLayout(False)
        Me.pnlInstrumentName.ResumeLayout(False)
        Me.pnlInstrumentName.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.pnlSecurity.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.pnlSymbol.ResumeLayout(False)
        Me.pnlExchangeMktSegment.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.pnlUserExchange.ResumeLayout(False)
        Me.pnlBackOfficeId.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
