#Region "Imports"

Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

#End Region

Partial Public Class frmContractDGCX : Inherits GUI.cmpForm

#Region " Constants40 "

#End Region

#Region " Events "

#End Region

#Region " Methods40 "

#End Region

#Region " Windows Form Designer generated code "
    'Windows Form Designer generated code
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapDGCXContract = New GUI.cmpTabPage(Me.components)
        Me.txtGBInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtGBLifeTimePriceRange = New GUI.cmpTextbox(Me.components)
        Me.lblGBLifeTimePriceRange = New GUI.cmpLabel(Me.components)
        Me.txtGBRowState = New GUI.cmpTextbox(Me.components)
        Me.txtGBField4 = New GUI.cmpTextbox(Me.components)
        Me.txtGBField3 = New GUI.cmpTextbox(Me.components)
        Me.txtGBField2 = New GUI.cmpTextbox(Me.components)
        Me.txtGBField1 = New GUI.cmpTextbox(Me.components)
        Me.txtGBID = New GUI.cmpTextbox(Me.components)
        Me.txtGBSequenceId = New GUI.cmpTextbox(Me.components)
        Me.txtGBCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtGBCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtGBLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtGBLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtGBRemarks = New GUI.cmpTextbox(Me.components)
        Me.lblGBRemarks = New GUI.cmpLabel(Me.components)
        Me.chkGBDeleted = New GUI.cmpCheckbox(Me.components)
        Me.txtGBLimitPerOwn = New GUI.cmpTextbox(Me.components)
        Me.txtGBLimitPerClient = New GUI.cmpTextbox(Me.components)
        Me.lblGBLimitPerOwn = New GUI.cmpLabel(Me.components)
        Me.lblGBLimitPerClient = New GUI.cmpLabel(Me.components)
        Me.lblGBLimitOnlyAllOwn = New GUI.cmpLabel(Me.components)
        Me.lblGBLimitOnlyAllClient = New GUI.cmpLabel(Me.components)
        Me.lblGBLimitForAllClient = New GUI.cmpLabel(Me.components)
        Me.lblGBDeliverySellMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBDeliveryBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBTenderSellMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBTenderBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBSpecialSellMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBSpecialBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBRegularSellMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBRegularBuyMargin = New GUI.cmpLabel(Me.components)
        Me.lblGBMarginIndicator = New GUI.cmpLabel(Me.components)
        Me.lblGBDeliveryEndDate = New GUI.cmpLabel(Me.components)
        Me.lblGBDeliveryStartDate = New GUI.cmpLabel(Me.components)
        Me.lblGBTenderEndDate = New GUI.cmpLabel(Me.components)
        Me.lblGBTenderStartDate = New GUI.cmpLabel(Me.components)
        Me.lblGBEndDate = New GUI.cmpLabel(Me.components)
        Me.LBLGBStartDate = New GUI.cmpLabel(Me.components)
        Me.txtGBLimitOnlyAllOwn = New GUI.cmpTextbox(Me.components)
        Me.txtGBLimitOnlyAllClient = New GUI.cmpTextbox(Me.components)
        Me.txtGBLimitForAllClient = New GUI.cmpTextbox(Me.components)
        Me.txtGBDeliverySellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBDeliveryBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBTenderSellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBTenderBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBSpecialSellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBSpecialBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBRegularSellMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBRegularBuyMargin = New GUI.cmpTextbox(Me.components)
        Me.txtGBMarginIndicator = New GUI.cmpTextbox(Me.components)
        Me.txtGBStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtGBEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtGBTenderStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtGBTenderEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtGBDeliveryStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtGBDeliveryEndDate = New GUI.cmpTextbox(Me.components)
        Me.lblGBFarMonthContract = New GUI.cmpLabel(Me.components)
        Me.txtGBFarMonthContract = New GUI.cmpTextbox(Me.components)
        Me.txtGBNearMonthContract = New GUI.cmpTextbox(Me.components)
        Me.lblGBNearMonthContract = New GUI.cmpLabel(Me.components)
        Me.txtGBPriceTick = New GUI.cmpTextbox(Me.components)
        Me.txtGBBoardLot = New GUI.cmpTextbox(Me.components)
        Me.txtGBQuotationMetric = New GUI.cmpTextbox(Me.components)
        Me.txtGBQuotationUnit = New GUI.cmpTextbox(Me.components)
        Me.lblGBPriceTick = New GUI.cmpLabel(Me.components)
        Me.lblGBBoardLot = New GUI.cmpLabel(Me.components)
        Me.lblGBQuotationMetric = New GUI.cmpLabel(Me.components)
        Me.lblGBQuotationUnit = New GUI.cmpLabel(Me.components)
        Me.txtGBContractDescription = New GUI.cmpTextbox(Me.components)
        Me.txtGBBasePrice = New GUI.cmpTextbox(Me.components)
        Me.txtGBCommodityGroup = New GUI.cmpTextbox(Me.components)
        Me.lblGBContractDescription = New GUI.cmpLabel(Me.components)
        Me.lblGBBasePrice = New GUI.cmpLabel(Me.components)
        Me.lblGBCommodityGroup = New GUI.cmpLabel(Me.components)
        Me.txtGBCommodityAsset = New GUI.cmpTextbox(Me.components)
        Me.lblGBCommodityAsset = New GUI.cmpLabel(Me.components)
        Me.txtGBUnderlyingAsset = New GUI.cmpTextbox(Me.components)
        Me.lblUnderlyingAsset = New GUI.cmpLabel(Me.components)
        Me.lblInstrumentId = New GUI.cmpLabel(Me.components)
        Me.txtGBToken = New GUI.cmpTextbox(Me.components)
        Me.txtGBInstrumentId = New GUI.cmpTextbox(Me.components)
        Me.txtGBContractCode = New GUI.cmpTextbox(Me.components)
        Me.txtGBExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtGBStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtGBOptionType = New GUI.cmpTextbox(Me.components)
        Me.lnlGBToken = New GUI.cmpLabel(Me.components)
        Me.lblGBInstrumentName = New GUI.cmpLabel(Me.components)
        Me.lblGBContractCode = New GUI.cmpLabel(Me.components)
        Me.lblGBExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblGBStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblGBOptionType = New GUI.cmpLabel(Me.components)
        Me.lblDPR = New GUI.cmpLabel(Me.components)
        Me.txtGBSpecification = New GUI.cmpTextbox(Me.components)
        Me.txtGBDailyPriceRange = New GUI.cmpTextbox(Me.components)
        Me.lblSpecification = New GUI.cmpLabel(Me.components)
        Me.txtGBMaxOrderQuantity = New GUI.cmpTextbox(Me.components)
        Me.txtGBMaxOrderValue = New GUI.cmpTextbox(Me.components)
        Me.lblMaxOrderSize = New GUI.cmpLabel(Me.components)
        Me.lblMaxOrderValue = New GUI.cmpLabel(Me.components)
        Me.txtGBGeneralNumerator = New GUI.cmpTextbox(Me.components)
        Me.lblGeneralNumerator = New GUI.cmpLabel(Me.components)
        Me.lblGeneralDenominator = New GUI.cmpLabel(Me.components)
        Me.txtGBGeneralDenominator = New GUI.cmpTextbox(Me.components)
        Me.txtGBPriceDenominator = New GUI.cmpTextbox(Me.components)
        Me.txtGBPriceNumerator = New GUI.cmpTextbox(Me.components)
        Me.lblPriceNumerator = New GUI.cmpLabel(Me.components)
        Me.lblPriceDenominator = New GUI.cmpLabel(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView
        Me.splContract2 = New System.Windows.Forms.Splitter
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabContract.SuspendLayout()
        Me.tapDGCXContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabContract.Controls.Add(Me.tapDGCXContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(635, 534)
        Me.tabContract.TabIndex = 6
        '
        'tapDGCXContract
        '
        Me.tapDGCXContract.AutoScroll = True
        Me.tapDGCXContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapDGCXContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapDGCXContract.Controls.Add(Me.txtGBInstrumentName)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLifeTimePriceRange)
        Me.tapDGCXContract.Controls.Add(Me.lblGBLifeTimePriceRange)
        Me.tapDGCXContract.Controls.Add(Me.txtGBRowState)
        Me.tapDGCXContract.Controls.Add(Me.txtGBField4)
        Me.tapDGCXContract.Controls.Add(Me.txtGBField3)
        Me.tapDGCXContract.Controls.Add(Me.txtGBField2)
        Me.tapDGCXContract.Controls.Add(Me.txtGBField1)
        Me.tapDGCXContract.Controls.Add(Me.txtGBID)
        Me.tapDGCXContract.Controls.Add(Me.txtGBSequenceId)
        Me.tapDGCXContract.Controls.Add(Me.txtGBCreatedBy)
        Me.tapDGCXContract.Controls.Add(Me.txtGBCreatedAt)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLastUpdatedBy)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLastUpdatedAt)
        Me.tapDGCXContract.Controls.Add(Me.lblMandatory)
        Me.tapDGCXContract.Controls.Add(Me.txtGBRemarks)
        Me.tapDGCXContract.Controls.Add(Me.lblGBRemarks)
        Me.tapDGCXContract.Controls.Add(Me.chkGBDeleted)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLimitPerOwn)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLimitPerClient)
        Me.tapDGCXContract.Controls.Add(Me.lblGBLimitPerOwn)
        Me.tapDGCXContract.Controls.Add(Me.lblGBLimitPerClient)
        Me.tapDGCXContract.Controls.Add(Me.lblGBLimitOnlyAllOwn)
        Me.tapDGCXContract.Controls.Add(Me.lblGBLimitOnlyAllClient)
        Me.tapDGCXContract.Controls.Add(Me.lblGBLimitForAllClient)
        Me.tapDGCXContract.Controls.Add(Me.lblGBDeliverySellMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBDeliveryBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBTenderSellMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBTenderBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBSpecialSellMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBSpecialBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBRegularSellMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBRegularBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.lblGBMarginIndicator)
        Me.tapDGCXContract.Controls.Add(Me.lblGBDeliveryEndDate)
        Me.tapDGCXContract.Controls.Add(Me.lblGBDeliveryStartDate)
        Me.tapDGCXContract.Controls.Add(Me.lblGBTenderEndDate)
        Me.tapDGCXContract.Controls.Add(Me.lblGBTenderStartDate)
        Me.tapDGCXContract.Controls.Add(Me.lblGBEndDate)
        Me.tapDGCXContract.Controls.Add(Me.LBLGBStartDate)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLimitOnlyAllOwn)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLimitOnlyAllClient)
        Me.tapDGCXContract.Controls.Add(Me.txtGBLimitForAllClient)
        Me.tapDGCXContract.Controls.Add(Me.txtGBDeliverySellMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBDeliveryBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBTenderSellMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBTenderBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBSpecialSellMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBSpecialBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBRegularSellMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBRegularBuyMargin)
        Me.tapDGCXContract.Controls.Add(Me.txtGBMarginIndicator)
        Me.tapDGCXContract.Controls.Add(Me.txtGBStartDate)
        Me.tapDGCXContract.Controls.Add(Me.txtGBEndDate)
        Me.tapDGCXContract.Controls.Add(Me.txtGBTenderStartDate)
        Me.tapDGCXContract.Controls.Add(Me.txtGBTenderEndDate)
        Me.tapDGCXContract.Controls.Add(Me.txtGBDeliveryStartDate)
        Me.tapDGCXContract.Controls.Add(Me.txtGBDeliveryEndDate)
        Me.tapDGCXContract.Controls.Add(Me.lblGBFarMonthContract)
        Me.tapDGCXContract.Controls.Add(Me.txtGBFarMonthContract)
        Me.tapDGCXContract.Controls.Add(Me.txtGBNearMonthContract)
        Me.tapDGCXContract.Controls.Add(Me.lblGBNearMonthContract)
        Me.tapDGCXContract.Controls.Add(Me.txtGBPriceTick)
        Me.tapDGCXContract.Controls.Add(Me.txtGBBoardLot)
        Me.tapDGCXContract.Controls.Add(Me.txtGBQuotationMetric)
        Me.tapDGCXContract.Controls.Add(Me.txtGBQuotationUnit)
        Me.tapDGCXContract.Controls.Add(Me.lblGBPriceTick)
        Me.tapDGCXContract.Controls.Add(Me.lblGBBoardLot)
        Me.tapDGCXContract.Controls.Add(Me.lblGBQuotationMetric)
        Me.tapDGCXContract.Controls.Add(Me.lblGBQuotationUnit)
        Me.tapDGCXContract.Controls.Add(Me.txtGBContractDescription)
        Me.tapDGCXContract.Controls.Add(Me.txtGBBasePrice)
        Me.tapDGCXContract.Controls.Add(Me.txtGBCommodityGroup)
        Me.tapDGCXContract.Controls.Add(Me.lblGBContractDescription)
        Me.tapDGCXContract.Controls.Add(Me.lblGBBasePrice)
        Me.tapDGCXContract.Controls.Add(Me.lblGBCommodityGroup)
        Me.tapDGCXContract.Controls.Add(Me.txtGBCommodityAsset)
        Me.tapDGCXContract.Controls.Add(Me.lblGBCommodityAsset)
        Me.tapDGCXContract.Controls.Add(Me.txtGBUnderlyingAsset)
        Me.tapDGCXContract.Controls.Add(Me.lblUnderlyingAsset)
        Me.tapDGCXContract.Controls.Add(Me.lblInstrumentId)
        Me.tapDGCXContract.Controls.Add(Me.txtGBToken)
        Me.tapDGCXContract.Controls.Add(Me.txtGBInstrumentId)
        Me.tapDGCXContract.Controls.Add(Me.txtGBContractCode)
        Me.tapDGCXContract.Controls.Add(Me.txtGBExpiryDate)
        Me.tapDGCXContract.Controls.Add(Me.txtGBStrikePrice)
        Me.tapDGCXContract.Controls.Add(Me.txtGBOptionType)
        Me.tapDGCXContract.Controls.Add(Me.lnlGBToken)
        Me.tapDGCXContract.Controls.Add(Me.lblGBInstrumentName)
        Me.tapDGCXContract.Controls.Add(Me.lblGBContractCode)
        Me.tapDGCXContract.Controls.Add(Me.lblGBExpiryDate)
        Me.tapDGCXContract.Controls.Add(Me.lblGBStrikePrice)
        Me.tapDGCXContract.Controls.Add(Me.lblGBOptionType)
        Me.tapDGCXContract.Controls.Add(Me.lblDPR)
        Me.tapDGCXContract.Controls.Add(Me.txtGBSpecification)
        Me.tapDGCXContract.Controls.Add(Me.txtGBDailyPriceRange)
        Me.tapDGCXContract.Controls.Add(Me.lblSpecification)
        Me.tapDGCXContract.Controls.Add(Me.txtGBMaxOrderQuantity)
        Me.tapDGCXContract.Controls.Add(Me.txtGBMaxOrderValue)
        Me.tapDGCXContract.Controls.Add(Me.lblMaxOrderSize)
        Me.tapDGCXContract.Controls.Add(Me.lblMaxOrderValue)
        Me.tapDGCXContract.Controls.Add(Me.txtGBGeneralNumerator)
        Me.tapDGCXContract.Controls.Add(Me.lblGeneralNumerator)
        Me.tapDGCXContract.Controls.Add(Me.lblGeneralDenominator)
        Me.tapDGCXContract.Controls.Add(Me.txtGBGeneralDenominator)
        Me.tapDGCXContract.Controls.Add(Me.txtGBPriceDenominator)
        Me.tapDGCXContract.Controls.Add(Me.txtGBPriceNumerator)
        Me.tapDGCXContract.Controls.Add(Me.lblPriceNumerator)
        Me.tapDGCXContract.Controls.Add(Me.lblPriceDenominator)
        Me.tapDGCXContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapDGCXContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapDGCXContract.Location = New System.Drawing.Point(4, 25)
        Me.tapDGCXContract.MyText = "DGCX Contract "
        Me.tapDGCXContract.Name = "tapDGCXContract"
        Me.tapDGCXContract.ShowCloseButton = False
        Me.tapDGCXContract.Size = New System.Drawing.Size(627, 505)
        Me.tapDGCXContract.TabIndex = 0
        Me.tapDGCXContract.Text = "DGCX Contract "
        '
        'txtGBInstrumentName
        '
        Me.txtGBInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtGBInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBInstrumentName.Location = New System.Drawing.Point(136, 30)
        Me.txtGBInstrumentName.Name = "txtGBInstrumentName"
        Me.txtGBInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtGBInstrumentName.TabIndex = 282
        Me.txtGBInstrumentName.Text = ""
        '
        'txtGBLifeTimePriceRange
        '
        Me.txtGBLifeTimePriceRange.BackColor = System.Drawing.Color.White
        Me.txtGBLifeTimePriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLifeTimePriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLifeTimePriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLifeTimePriceRange.Location = New System.Drawing.Point(136, 520)
        Me.txtGBLifeTimePriceRange.Name = "txtGBLifeTimePriceRange"
        Me.txtGBLifeTimePriceRange.Size = New System.Drawing.Size(125, 20)
        Me.txtGBLifeTimePriceRange.TabIndex = 279
        Me.txtGBLifeTimePriceRange.Text = ""
        '
        'lblGBLifeTimePriceRange
        '
        Me.lblGBLifeTimePriceRange.AutoSize = True
        Me.lblGBLifeTimePriceRange.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBLifeTimePriceRange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBLifeTimePriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBLifeTimePriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBLifeTimePriceRange.Location = New System.Drawing.Point(16, 520)
        Me.lblGBLifeTimePriceRange.Name = "lblGBLifeTimePriceRange"
        Me.lblGBLifeTimePriceRange.Size = New System.Drawing.Size(113, 16)
        Me.lblGBLifeTimePriceRange.SkipBackColorOverride = False
        Me.lblGBLifeTimePriceRange.SkipFontOverride = False
        Me.lblGBLifeTimePriceRange.SkipForeColorOverride = False
        Me.lblGBLifeTimePriceRange.TabIndex = 278
        Me.lblGBLifeTimePriceRange.Text = "LifeTime Price Range"
        Me.lblGBLifeTimePriceRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGBRowState
        '
        Me.txtGBRowState.BackColor = System.Drawing.Color.White
        Me.txtGBRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBRowState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBRowState.Location = New System.Drawing.Point(312, 664)
        Me.txtGBRowState.Name = "txtGBRowState"
        Me.txtGBRowState.Size = New System.Drawing.Size(104, 20)
        Me.txtGBRowState.TabIndex = 277
        Me.txtGBRowState.Text = ""
        Me.txtGBRowState.Visible = False
        '
        'txtGBField4
        '
        Me.txtGBField4.BackColor = System.Drawing.Color.White
        Me.txtGBField4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBField4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBField4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBField4.Location = New System.Drawing.Point(448, 648)
        Me.txtGBField4.Name = "txtGBField4"
        Me.txtGBField4.Size = New System.Drawing.Size(104, 20)
        Me.txtGBField4.TabIndex = 276
        Me.txtGBField4.Text = ""
        Me.txtGBField4.Visible = False
        '
        'txtGBField3
        '
        Me.txtGBField3.BackColor = System.Drawing.Color.White
        Me.txtGBField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBField3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBField3.Location = New System.Drawing.Point(192, 664)
        Me.txtGBField3.Name = "txtGBField3"
        Me.txtGBField3.Size = New System.Drawing.Size(104, 20)
        Me.txtGBField3.TabIndex = 275
        Me.txtGBField3.Text = ""
        Me.txtGBField3.Visible = False
        '
        'txtGBField2
        '
        Me.txtGBField2.BackColor = System.Drawing.Color.White
        Me.txtGBField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBField2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBField2.Location = New System.Drawing.Point(192, 640)
        Me.txtGBField2.Name = "txtGBField2"
        Me.txtGBField2.Size = New System.Drawing.Size(104, 20)
        Me.txtGBField2.TabIndex = 274
        Me.txtGBField2.Text = ""
        Me.txtGBField2.Visible = False
        '
        'txtGBField1
        '
        Me.txtGBField1.BackColor = System.Drawing.Color.White
        Me.txtGBField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBField1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBField1.Location = New System.Drawing.Point(192, 616)
        Me.txtGBField1.Name = "txtGBField1"
        Me.txtGBField1.Size = New System.Drawing.Size(104, 20)
        Me.txtGBField1.TabIndex = 273
        Me.txtGBField1.Text = ""
        Me.txtGBField1.Visible = False
        '
        'txtGBID
        '
        Me.txtGBID.BackColor = System.Drawing.Color.White
        Me.txtGBID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBID.Location = New System.Drawing.Point(72, 616)
        Me.txtGBID.Name = "txtGBID"
        Me.txtGBID.Size = New System.Drawing.Size(104, 20)
        Me.txtGBID.TabIndex = 267
        Me.txtGBID.Text = ""
        Me.txtGBID.Visible = False
        '
        'txtGBSequenceId
        '
        Me.txtGBSequenceId.BackColor = System.Drawing.Color.White
        Me.txtGBSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBSequenceId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBSequenceId.Location = New System.Drawing.Point(72, 640)
        Me.txtGBSequenceId.Name = "txtGBSequenceId"
        Me.txtGBSequenceId.Size = New System.Drawing.Size(104, 20)
        Me.txtGBSequenceId.TabIndex = 268
        Me.txtGBSequenceId.Text = ""
        Me.txtGBSequenceId.Visible = False
        '
        'txtGBCreatedBy
        '
        Me.txtGBCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtGBCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBCreatedBy.Location = New System.Drawing.Point(72, 664)
        Me.txtGBCreatedBy.Name = "txtGBCreatedBy"
        Me.txtGBCreatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtGBCreatedBy.TabIndex = 269
        Me.txtGBCreatedBy.Text = ""
        Me.txtGBCreatedBy.Visible = False
        '
        'txtGBCreatedAt
        '
        Me.txtGBCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtGBCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBCreatedAt.Location = New System.Drawing.Point(448, 616)
        Me.txtGBCreatedAt.Name = "txtGBCreatedAt"
        Me.txtGBCreatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtGBCreatedAt.TabIndex = 270
        Me.txtGBCreatedAt.Text = ""
        Me.txtGBCreatedAt.Visible = False
        '
        'txtGBLastUpdatedBy
        '
        Me.txtGBLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtGBLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLastUpdatedBy.Location = New System.Drawing.Point(312, 640)
        Me.txtGBLastUpdatedBy.Name = "txtGBLastUpdatedBy"
        Me.txtGBLastUpdatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtGBLastUpdatedBy.TabIndex = 271
        Me.txtGBLastUpdatedBy.Text = ""
        Me.txtGBLastUpdatedBy.Visible = False
        '
        'txtGBLastUpdatedAt
        '
        Me.txtGBLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtGBLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLastUpdatedAt.Location = New System.Drawing.Point(312, 616)
        Me.txtGBLastUpdatedAt.Name = "txtGBLastUpdatedAt"
        Me.txtGBLastUpdatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtGBLastUpdatedAt.TabIndex = 272
        Me.txtGBLastUpdatedAt.Text = ""
        Me.txtGBLastUpdatedAt.Visible = False
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(8, 592)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(159, 16)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 266
        Me.lblMandatory.Text = "* Represents Mandatory Fields"
        '
        'txtGBRemarks
        '
        Me.txtGBRemarks.BackColor = System.Drawing.Color.White
        Me.txtGBRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBRemarks.Location = New System.Drawing.Point(136, 409)
        Me.txtGBRemarks.Name = "txtGBRemarks"
        Me.txtGBRemarks.Size = New System.Drawing.Size(125, 20)
        Me.txtGBRemarks.TabIndex = 265
        Me.txtGBRemarks.Text = ""
        '
        'lblGBRemarks
        '
        Me.lblGBRemarks.AutoSize = True
        Me.lblGBRemarks.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBRemarks.Location = New System.Drawing.Point(16, 409)
        Me.lblGBRemarks.Name = "lblGBRemarks"
        Me.lblGBRemarks.Size = New System.Drawing.Size(51, 16)
        Me.lblGBRemarks.SkipBackColorOverride = False
        Me.lblGBRemarks.SkipFontOverride = False
        Me.lblGBRemarks.SkipForeColorOverride = False
        Me.lblGBRemarks.TabIndex = 264
        Me.lblGBRemarks.Text = "* Remark"
        '
        'chkGBDeleted
        '
        Me.chkGBDeleted.BackColor = System.Drawing.SystemColors.Control
        Me.chkGBDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkGBDeleted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGBDeleted.Location = New System.Drawing.Point(456, 592)
        Me.chkGBDeleted.Name = "chkGBDeleted"
        Me.chkGBDeleted.Size = New System.Drawing.Size(136, 16)
        Me.chkGBDeleted.SkipBackColorOverride = False
        Me.chkGBDeleted.SkipFontOverride = False
        Me.chkGBDeleted.SkipForeColorOverride = False
        Me.chkGBDeleted.TabIndex = 263
        Me.chkGBDeleted.Text = "Deleted"
        Me.chkGBDeleted.Visible = False
        '
        'txtGBLimitPerOwn
        '
        Me.txtGBLimitPerOwn.BackColor = System.Drawing.Color.White
        Me.txtGBLimitPerOwn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLimitPerOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLimitPerOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLimitPerOwn.Location = New System.Drawing.Point(456, 431)
        Me.txtGBLimitPerOwn.Name = "txtGBLimitPerOwn"
        Me.txtGBLimitPerOwn.Size = New System.Drawing.Size(125, 20)
        Me.txtGBLimitPerOwn.TabIndex = 262
        Me.txtGBLimitPerOwn.Text = ""
        '
        'txtGBLimitPerClient
        '
        Me.txtGBLimitPerClient.BackColor = System.Drawing.Color.White
        Me.txtGBLimitPerClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLimitPerClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLimitPerClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLimitPerClient.Location = New System.Drawing.Point(456, 409)
        Me.txtGBLimitPerClient.Name = "txtGBLimitPerClient"
        Me.txtGBLimitPerClient.Size = New System.Drawing.Size(125, 20)
        Me.txtGBLimitPerClient.TabIndex = 261
        Me.txtGBLimitPerClient.Text = ""
        '
        'lblGBLimitPerOwn
        '
        Me.lblGBLimitPerOwn.AutoSize = True
        Me.lblGBLimitPerOwn.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBLimitPerOwn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBLimitPerOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBLimitPerOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBLimitPerOwn.Location = New System.Drawing.Point(336, 431)
        Me.lblGBLimitPerOwn.Name = "lblGBLimitPerOwn"
        Me.lblGBLimitPerOwn.Size = New System.Drawing.Size(83, 16)
        Me.lblGBLimitPerOwn.SkipBackColorOverride = False
        Me.lblGBLimitPerOwn.SkipFontOverride = False
        Me.lblGBLimitPerOwn.SkipForeColorOverride = False
        Me.lblGBLimitPerOwn.TabIndex = 260
        Me.lblGBLimitPerOwn.Text = "* Limit Per Own"
        '
        'lblGBLimitPerClient
        '
        Me.lblGBLimitPerClient.AutoSize = True
        Me.lblGBLimitPerClient.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBLimitPerClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBLimitPerClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBLimitPerClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBLimitPerClient.Location = New System.Drawing.Point(336, 409)
        Me.lblGBLimitPerClient.Name = "lblGBLimitPerClient"
        Me.lblGBLimitPerClient.Size = New System.Drawing.Size(88, 16)
        Me.lblGBLimitPerClient.SkipBackColorOverride = False
        Me.lblGBLimitPerClient.SkipFontOverride = False
        Me.lblGBLimitPerClient.SkipForeColorOverride = False
        Me.lblGBLimitPerClient.TabIndex = 259
        Me.lblGBLimitPerClient.Text = "* Limit Per Client"
        '
        'lblGBLimitOnlyAllOwn
        '
        Me.lblGBLimitOnlyAllOwn.AutoSize = True
        Me.lblGBLimitOnlyAllOwn.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBLimitOnlyAllOwn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBLimitOnlyAllOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBLimitOnlyAllOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBLimitOnlyAllOwn.Location = New System.Drawing.Point(336, 386)
        Me.lblGBLimitOnlyAllOwn.Name = "lblGBLimitOnlyAllOwn"
        Me.lblGBLimitOnlyAllOwn.Size = New System.Drawing.Size(104, 16)
        Me.lblGBLimitOnlyAllOwn.SkipBackColorOverride = False
        Me.lblGBLimitOnlyAllOwn.SkipFontOverride = False
        Me.lblGBLimitOnlyAllOwn.SkipForeColorOverride = False
        Me.lblGBLimitOnlyAllOwn.TabIndex = 258
        Me.lblGBLimitOnlyAllOwn.Text = "* Limit Only All Own"
        '
        'lblGBLimitOnlyAllClient
        '
        Me.lblGBLimitOnlyAllClient.AutoSize = True
        Me.lblGBLimitOnlyAllClient.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBLimitOnlyAllClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBLimitOnlyAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBLimitOnlyAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBLimitOnlyAllClient.Location = New System.Drawing.Point(336, 364)
        Me.lblGBLimitOnlyAllClient.Name = "lblGBLimitOnlyAllClient"
        Me.lblGBLimitOnlyAllClient.Size = New System.Drawing.Size(110, 16)
        Me.lblGBLimitOnlyAllClient.SkipBackColorOverride = False
        Me.lblGBLimitOnlyAllClient.SkipFontOverride = False
        Me.lblGBLimitOnlyAllClient.SkipForeColorOverride = False
        Me.lblGBLimitOnlyAllClient.TabIndex = 257
        Me.lblGBLimitOnlyAllClient.Text = "* Limit Only All Client"
        '
        'lblGBLimitForAllClient
        '
        Me.lblGBLimitForAllClient.AutoSize = True
        Me.lblGBLimitForAllClient.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBLimitForAllClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBLimitForAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBLimitForAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBLimitForAllClient.Location = New System.Drawing.Point(336, 342)
        Me.lblGBLimitForAllClient.Name = "lblGBLimitForAllClient"
        Me.lblGBLimitForAllClient.Size = New System.Drawing.Size(103, 16)
        Me.lblGBLimitForAllClient.SkipBackColorOverride = False
        Me.lblGBLimitForAllClient.SkipFontOverride = False
        Me.lblGBLimitForAllClient.SkipForeColorOverride = False
        Me.lblGBLimitForAllClient.TabIndex = 256
        Me.lblGBLimitForAllClient.Text = "* Limit For All Client"
        '
        'lblGBDeliverySellMargin
        '
        Me.lblGBDeliverySellMargin.AutoSize = True
        Me.lblGBDeliverySellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBDeliverySellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBDeliverySellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBDeliverySellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBDeliverySellMargin.Location = New System.Drawing.Point(336, 319)
        Me.lblGBDeliverySellMargin.Name = "lblGBDeliverySellMargin"
        Me.lblGBDeliverySellMargin.Size = New System.Drawing.Size(112, 16)
        Me.lblGBDeliverySellMargin.SkipBackColorOverride = False
        Me.lblGBDeliverySellMargin.SkipFontOverride = False
        Me.lblGBDeliverySellMargin.SkipForeColorOverride = False
        Me.lblGBDeliverySellMargin.TabIndex = 255
        Me.lblGBDeliverySellMargin.Text = "* Delivery Sell Margin"
        '
        'lblGBDeliveryBuyMargin
        '
        Me.lblGBDeliveryBuyMargin.AutoSize = True
        Me.lblGBDeliveryBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBDeliveryBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBDeliveryBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBDeliveryBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBDeliveryBuyMargin.Location = New System.Drawing.Point(336, 297)
        Me.lblGBDeliveryBuyMargin.Name = "lblGBDeliveryBuyMargin"
        Me.lblGBDeliveryBuyMargin.Size = New System.Drawing.Size(113, 16)
        Me.lblGBDeliveryBuyMargin.SkipBackColorOverride = False
        Me.lblGBDeliveryBuyMargin.SkipFontOverride = False
        Me.lblGBDeliveryBuyMargin.SkipForeColorOverride = False
        Me.lblGBDeliveryBuyMargin.TabIndex = 254
        Me.lblGBDeliveryBuyMargin.Text = "* Delivery Buy Margin"
        '
        'lblGBTenderSellMargin
        '
        Me.lblGBTenderSellMargin.AutoSize = True
        Me.lblGBTenderSellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBTenderSellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBTenderSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBTenderSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBTenderSellMargin.Location = New System.Drawing.Point(336, 275)
        Me.lblGBTenderSellMargin.Name = "lblGBTenderSellMargin"
        Me.lblGBTenderSellMargin.Size = New System.Drawing.Size(107, 16)
        Me.lblGBTenderSellMargin.SkipBackColorOverride = False
        Me.lblGBTenderSellMargin.SkipFontOverride = False
        Me.lblGBTenderSellMargin.SkipForeColorOverride = False
        Me.lblGBTenderSellMargin.TabIndex = 253
        Me.lblGBTenderSellMargin.Text = "* Tender Sell Margin"
        '
        'lblGBTenderBuyMargin
        '
        Me.lblGBTenderBuyMargin.AutoSize = True
        Me.lblGBTenderBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBTenderBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBTenderBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBTenderBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBTenderBuyMargin.Location = New System.Drawing.Point(336, 253)
        Me.lblGBTenderBuyMargin.Name = "lblGBTenderBuyMargin"
        Me.lblGBTenderBuyMargin.Size = New System.Drawing.Size(108, 16)
        Me.lblGBTenderBuyMargin.SkipBackColorOverride = False
        Me.lblGBTenderBuyMargin.SkipFontOverride = False
        Me.lblGBTenderBuyMargin.SkipForeColorOverride = False
        Me.lblGBTenderBuyMargin.TabIndex = 252
        Me.lblGBTenderBuyMargin.Text = "* Tender Buy Margin"
        '
        'lblGBSpecialSellMargin
        '
        Me.lblGBSpecialSellMargin.AutoSize = True
        Me.lblGBSpecialSellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBSpecialSellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBSpecialSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBSpecialSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBSpecialSellMargin.Location = New System.Drawing.Point(336, 230)
        Me.lblGBSpecialSellMargin.Name = "lblGBSpecialSellMargin"
        Me.lblGBSpecialSellMargin.Size = New System.Drawing.Size(109, 16)
        Me.lblGBSpecialSellMargin.SkipBackColorOverride = False
        Me.lblGBSpecialSellMargin.SkipFontOverride = False
        Me.lblGBSpecialSellMargin.SkipForeColorOverride = False
        Me.lblGBSpecialSellMargin.TabIndex = 251
        Me.lblGBSpecialSellMargin.Text = "* Special Sell Margin"
        '
        'lblGBSpecialBuyMargin
        '
        Me.lblGBSpecialBuyMargin.AutoSize = True
        Me.lblGBSpecialBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBSpecialBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBSpecialBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBSpecialBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBSpecialBuyMargin.Location = New System.Drawing.Point(336, 208)
        Me.lblGBSpecialBuyMargin.Name = "lblGBSpecialBuyMargin"
        Me.lblGBSpecialBuyMargin.Size = New System.Drawing.Size(109, 16)
        Me.lblGBSpecialBuyMargin.SkipBackColorOverride = False
        Me.lblGBSpecialBuyMargin.SkipFontOverride = False
        Me.lblGBSpecialBuyMargin.SkipForeColorOverride = False
        Me.lblGBSpecialBuyMargin.TabIndex = 250
        Me.lblGBSpecialBuyMargin.Text = "* Special Buy Margin"
        '
        'lblGBRegularSellMargin
        '
        Me.lblGBRegularSellMargin.AutoSize = True
        Me.lblGBRegularSellMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBRegularSellMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBRegularSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBRegularSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBRegularSellMargin.Location = New System.Drawing.Point(336, 186)
        Me.lblGBRegularSellMargin.Name = "lblGBRegularSellMargin"
        Me.lblGBRegularSellMargin.Size = New System.Drawing.Size(111, 16)
        Me.lblGBRegularSellMargin.SkipBackColorOverride = False
        Me.lblGBRegularSellMargin.SkipFontOverride = False
        Me.lblGBRegularSellMargin.SkipForeColorOverride = False
        Me.lblGBRegularSellMargin.TabIndex = 249
        Me.lblGBRegularSellMargin.Text = "* Regular Sell Margin"
        '
        'lblGBRegularBuyMargin
        '
        Me.lblGBRegularBuyMargin.AutoSize = True
        Me.lblGBRegularBuyMargin.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBRegularBuyMargin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBRegularBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBRegularBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBRegularBuyMargin.Location = New System.Drawing.Point(336, 163)
        Me.lblGBRegularBuyMargin.Name = "lblGBRegularBuyMargin"
        Me.lblGBRegularBuyMargin.Size = New System.Drawing.Size(112, 16)
        Me.lblGBRegularBuyMargin.SkipBackColorOverride = False
        Me.lblGBRegularBuyMargin.SkipFontOverride = False
        Me.lblGBRegularBuyMargin.SkipForeColorOverride = False
        Me.lblGBRegularBuyMargin.TabIndex = 248
        Me.lblGBRegularBuyMargin.Text = "* Regular Buy Margin"
        '
        'lblGBMarginIndicator
        '
        Me.lblGBMarginIndicator.AutoSize = True
        Me.lblGBMarginIndicator.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBMarginIndicator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBMarginIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBMarginIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBMarginIndicator.Location = New System.Drawing.Point(336, 141)
        Me.lblGBMarginIndicator.Name = "lblGBMarginIndicator"
        Me.lblGBMarginIndicator.Size = New System.Drawing.Size(93, 16)
        Me.lblGBMarginIndicator.SkipBackColorOverride = False
        Me.lblGBMarginIndicator.SkipFontOverride = False
        Me.lblGBMarginIndicator.SkipForeColorOverride = False
        Me.lblGBMarginIndicator.TabIndex = 247
        Me.lblGBMarginIndicator.Text = "* Margin Indicator"
        '
        'lblGBDeliveryEndDate
        '
        Me.lblGBDeliveryEndDate.AutoSize = True
        Me.lblGBDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBDeliveryEndDate.Location = New System.Drawing.Point(336, 119)
        Me.lblGBDeliveryEndDate.Name = "lblGBDeliveryEndDate"
        Me.lblGBDeliveryEndDate.Size = New System.Drawing.Size(103, 16)
        Me.lblGBDeliveryEndDate.SkipBackColorOverride = False
        Me.lblGBDeliveryEndDate.SkipFontOverride = False
        Me.lblGBDeliveryEndDate.SkipForeColorOverride = False
        Me.lblGBDeliveryEndDate.TabIndex = 246
        Me.lblGBDeliveryEndDate.Text = "* Delivery End Date"
        '
        'lblGBDeliveryStartDate
        '
        Me.lblGBDeliveryStartDate.AutoSize = True
        Me.lblGBDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBDeliveryStartDate.Location = New System.Drawing.Point(336, 97)
        Me.lblGBDeliveryStartDate.Name = "lblGBDeliveryStartDate"
        Me.lblGBDeliveryStartDate.Size = New System.Drawing.Size(107, 16)
        Me.lblGBDeliveryStartDate.SkipBackColorOverride = False
        Me.lblGBDeliveryStartDate.SkipFontOverride = False
        Me.lblGBDeliveryStartDate.SkipForeColorOverride = False
        Me.lblGBDeliveryStartDate.TabIndex = 245
        Me.lblGBDeliveryStartDate.Text = "* Delivery Start Date"
        '
        'lblGBTenderEndDate
        '
        Me.lblGBTenderEndDate.AutoSize = True
        Me.lblGBTenderEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBTenderEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBTenderEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBTenderEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBTenderEndDate.Location = New System.Drawing.Point(336, 74)
        Me.lblGBTenderEndDate.Name = "lblGBTenderEndDate"
        Me.lblGBTenderEndDate.Size = New System.Drawing.Size(98, 16)
        Me.lblGBTenderEndDate.SkipBackColorOverride = False
        Me.lblGBTenderEndDate.SkipFontOverride = False
        Me.lblGBTenderEndDate.SkipForeColorOverride = False
        Me.lblGBTenderEndDate.TabIndex = 244
        Me.lblGBTenderEndDate.Text = "* Tender End Date"
        '
        'lblGBTenderStartDate
        '
        Me.lblGBTenderStartDate.AutoSize = True
        Me.lblGBTenderStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBTenderStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBTenderStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBTenderStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBTenderStartDate.Location = New System.Drawing.Point(336, 52)
        Me.lblGBTenderStartDate.Name = "lblGBTenderStartDate"
        Me.lblGBTenderStartDate.Size = New System.Drawing.Size(101, 16)
        Me.lblGBTenderStartDate.SkipBackColorOverride = False
        Me.lblGBTenderStartDate.SkipFontOverride = False
        Me.lblGBTenderStartDate.SkipForeColorOverride = False
        Me.lblGBTenderStartDate.TabIndex = 243
        Me.lblGBTenderStartDate.Text = "* Tender Start Date"
        '
        'lblGBEndDate
        '
        Me.lblGBEndDate.AutoSize = True
        Me.lblGBEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBEndDate.Location = New System.Drawing.Point(336, 30)
        Me.lblGBEndDate.Name = "lblGBEndDate"
        Me.lblGBEndDate.Size = New System.Drawing.Size(59, 16)
        Me.lblGBEndDate.SkipBackColorOverride = False
        Me.lblGBEndDate.SkipFontOverride = False
        Me.lblGBEndDate.SkipForeColorOverride = False
        Me.lblGBEndDate.TabIndex = 242
        Me.lblGBEndDate.Text = "* End Date"
        '
        'LBLGBStartDate
        '
        Me.LBLGBStartDate.AutoSize = True
        Me.LBLGBStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.LBLGBStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBLGBStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LBLGBStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBLGBStartDate.Location = New System.Drawing.Point(336, 8)
        Me.LBLGBStartDate.Name = "LBLGBStartDate"
        Me.LBLGBStartDate.Size = New System.Drawing.Size(62, 16)
        Me.LBLGBStartDate.SkipBackColorOverride = False
        Me.LBLGBStartDate.SkipFontOverride = False
        Me.LBLGBStartDate.SkipForeColorOverride = False
        Me.LBLGBStartDate.TabIndex = 241
        Me.LBLGBStartDate.Text = "* Start Date"
        '
        'txtGBLimitOnlyAllOwn
        '
        Me.txtGBLimitOnlyAllOwn.BackColor = System.Drawing.Color.White
        Me.txtGBLimitOnlyAllOwn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLimitOnlyAllOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLimitOnlyAllOwn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLimitOnlyAllOwn.Location = New System.Drawing.Point(456, 386)
        Me.txtGBLimitOnlyAllOwn.Name = "txtGBLimitOnlyAllOwn"
        Me.txtGBLimitOnlyAllOwn.Size = New System.Drawing.Size(125, 20)
        Me.txtGBLimitOnlyAllOwn.TabIndex = 240
        Me.txtGBLimitOnlyAllOwn.Text = ""
        '
        'txtGBLimitOnlyAllClient
        '
        Me.txtGBLimitOnlyAllClient.BackColor = System.Drawing.Color.White
        Me.txtGBLimitOnlyAllClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLimitOnlyAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLimitOnlyAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLimitOnlyAllClient.Location = New System.Drawing.Point(456, 364)
        Me.txtGBLimitOnlyAllClient.Name = "txtGBLimitOnlyAllClient"
        Me.txtGBLimitOnlyAllClient.Size = New System.Drawing.Size(125, 20)
        Me.txtGBLimitOnlyAllClient.TabIndex = 239
        Me.txtGBLimitOnlyAllClient.Text = ""
        '
        'txtGBLimitForAllClient
        '
        Me.txtGBLimitForAllClient.BackColor = System.Drawing.Color.White
        Me.txtGBLimitForAllClient.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBLimitForAllClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBLimitForAllClient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBLimitForAllClient.Location = New System.Drawing.Point(456, 342)
        Me.txtGBLimitForAllClient.Name = "txtGBLimitForAllClient"
        Me.txtGBLimitForAllClient.Size = New System.Drawing.Size(125, 20)
        Me.txtGBLimitForAllClient.TabIndex = 238
        Me.txtGBLimitForAllClient.Text = ""
        '
        'txtGBDeliverySellMargin
        '
        Me.txtGBDeliverySellMargin.BackColor = System.Drawing.Color.White
        Me.txtGBDeliverySellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBDeliverySellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBDeliverySellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBDeliverySellMargin.Location = New System.Drawing.Point(456, 320)
        Me.txtGBDeliverySellMargin.Name = "txtGBDeliverySellMargin"
        Me.txtGBDeliverySellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtGBDeliverySellMargin.TabIndex = 236
        Me.txtGBDeliverySellMargin.Text = ""
        '
        'txtGBDeliveryBuyMargin
        '
        Me.txtGBDeliveryBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtGBDeliveryBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBDeliveryBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBDeliveryBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBDeliveryBuyMargin.Location = New System.Drawing.Point(456, 297)
        Me.txtGBDeliveryBuyMargin.Name = "txtGBDeliveryBuyMargin"
        Me.txtGBDeliveryBuyMargin.Size = New System.Drawing.Size(128, 20)
        Me.txtGBDeliveryBuyMargin.TabIndex = 280
        Me.txtGBDeliveryBuyMargin.Text = ""
        '
        'txtGBTenderSellMargin
        '
        Me.txtGBTenderSellMargin.BackColor = System.Drawing.Color.White
        Me.txtGBTenderSellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBTenderSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBTenderSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBTenderSellMargin.Location = New System.Drawing.Point(456, 275)
        Me.txtGBTenderSellMargin.Name = "txtGBTenderSellMargin"
        Me.txtGBTenderSellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtGBTenderSellMargin.TabIndex = 235
        Me.txtGBTenderSellMargin.Text = ""
        '
        'txtGBTenderBuyMargin
        '
        Me.txtGBTenderBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtGBTenderBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBTenderBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBTenderBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBTenderBuyMargin.Location = New System.Drawing.Point(456, 253)
        Me.txtGBTenderBuyMargin.Name = "txtGBTenderBuyMargin"
        Me.txtGBTenderBuyMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtGBTenderBuyMargin.TabIndex = 234
        Me.txtGBTenderBuyMargin.Text = ""
        '
        'txtGBSpecialSellMargin
        '
        Me.txtGBSpecialSellMargin.BackColor = System.Drawing.Color.White
        Me.txtGBSpecialSellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBSpecialSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBSpecialSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBSpecialSellMargin.Location = New System.Drawing.Point(456, 230)
        Me.txtGBSpecialSellMargin.Name = "txtGBSpecialSellMargin"
        Me.txtGBSpecialSellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtGBSpecialSellMargin.TabIndex = 233
        Me.txtGBSpecialSellMargin.Text = ""
        '
        'txtGBSpecialBuyMargin
        '
        Me.txtGBSpecialBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtGBSpecialBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBSpecialBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBSpecialBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBSpecialBuyMargin.Location = New System.Drawing.Point(456, 208)
        Me.txtGBSpecialBuyMargin.Name = "txtGBSpecialBuyMargin"
        Me.txtGBSpecialBuyMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtGBSpecialBuyMargin.TabIndex = 232
        Me.txtGBSpecialBuyMargin.Text = ""
        '
        'txtGBRegularSellMargin
        '
        Me.txtGBRegularSellMargin.BackColor = System.Drawing.Color.White
        Me.txtGBRegularSellMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBRegularSellMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBRegularSellMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBRegularSellMargin.Location = New System.Drawing.Point(456, 186)
        Me.txtGBRegularSellMargin.Name = "txtGBRegularSellMargin"
        Me.txtGBRegularSellMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtGBRegularSellMargin.TabIndex = 231
        Me.txtGBRegularSellMargin.Text = ""
        '
        'txtGBRegularBuyMargin
        '
        Me.txtGBRegularBuyMargin.BackColor = System.Drawing.Color.White
        Me.txtGBRegularBuyMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBRegularBuyMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBRegularBuyMargin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBRegularBuyMargin.Location = New System.Drawing.Point(456, 163)
        Me.txtGBRegularBuyMargin.Name = "txtGBRegularBuyMargin"
        Me.txtGBRegularBuyMargin.Size = New System.Drawing.Size(125, 20)
        Me.txtGBRegularBuyMargin.TabIndex = 230
        Me.txtGBRegularBuyMargin.Text = ""
        '
        'txtGBMarginIndicator
        '
        Me.txtGBMarginIndicator.BackColor = System.Drawing.Color.White
        Me.txtGBMarginIndicator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBMarginIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBMarginIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBMarginIndicator.Location = New System.Drawing.Point(456, 141)
        Me.txtGBMarginIndicator.Name = "txtGBMarginIndicator"
        Me.txtGBMarginIndicator.Size = New System.Drawing.Size(125, 20)
        Me.txtGBMarginIndicator.TabIndex = 229
        Me.txtGBMarginIndicator.Text = ""
        '
        'txtGBStartDate
        '
        Me.txtGBStartDate.BackColor = System.Drawing.Color.White
        Me.txtGBStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBStartDate.Location = New System.Drawing.Point(456, 8)
        Me.txtGBStartDate.Name = "txtGBStartDate"
        Me.txtGBStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtGBStartDate.TabIndex = 223
        Me.txtGBStartDate.Text = ""
        '
        'txtGBEndDate
        '
        Me.txtGBEndDate.BackColor = System.Drawing.Color.White
        Me.txtGBEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBEndDate.Location = New System.Drawing.Point(456, 30)
        Me.txtGBEndDate.Name = "txtGBEndDate"
        Me.txtGBEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtGBEndDate.TabIndex = 224
        Me.txtGBEndDate.Text = ""
        '
        'txtGBTenderStartDate
        '
        Me.txtGBTenderStartDate.BackColor = System.Drawing.Color.White
        Me.txtGBTenderStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBTenderStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBTenderStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBTenderStartDate.Location = New System.Drawing.Point(456, 52)
        Me.txtGBTenderStartDate.Name = "txtGBTenderStartDate"
        Me.txtGBTenderStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtGBTenderStartDate.TabIndex = 225
        Me.txtGBTenderStartDate.Text = ""
        '
        'txtGBTenderEndDate
        '
        Me.txtGBTenderEndDate.BackColor = System.Drawing.Color.White
        Me.txtGBTenderEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBTenderEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBTenderEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBTenderEndDate.Location = New System.Drawing.Point(456, 74)
        Me.txtGBTenderEndDate.Name = "txtGBTenderEndDate"
        Me.txtGBTenderEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtGBTenderEndDate.TabIndex = 226
        Me.txtGBTenderEndDate.Text = ""
        '
        'txtGBDeliveryStartDate
        '
        Me.txtGBDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtGBDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBDeliveryStartDate.Location = New System.Drawing.Point(456, 97)
        Me.txtGBDeliveryStartDate.Name = "txtGBDeliveryStartDate"
        Me.txtGBDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtGBDeliveryStartDate.TabIndex = 227
        Me.txtGBDeliveryStartDate.Text = ""
        '
        'txtGBDeliveryEndDate
        '
        Me.txtGBDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtGBDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBDeliveryEndDate.Location = New System.Drawing.Point(456, 119)
        Me.txtGBDeliveryEndDate.Name = "txtGBDeliveryEndDate"
        Me.txtGBDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtGBDeliveryEndDate.TabIndex = 228
        Me.txtGBDeliveryEndDate.Text = ""
        '
        'lblGBFarMonthContract
        '
        Me.lblGBFarMonthContract.AutoSize = True
        Me.lblGBFarMonthContract.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBFarMonthContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBFarMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBFarMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBFarMonthContract.Location = New System.Drawing.Point(16, 386)
        Me.lblGBFarMonthContract.Name = "lblGBFarMonthContract"
        Me.lblGBFarMonthContract.Size = New System.Drawing.Size(101, 16)
        Me.lblGBFarMonthContract.SkipBackColorOverride = False
        Me.lblGBFarMonthContract.SkipFontOverride = False
        Me.lblGBFarMonthContract.SkipForeColorOverride = False
        Me.lblGBFarMonthContract.TabIndex = 222
        Me.lblGBFarMonthContract.Text = "Far Month Contract"
        '
        'txtGBFarMonthContract
        '
        Me.txtGBFarMonthContract.BackColor = System.Drawing.Color.White
        Me.txtGBFarMonthContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBFarMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBFarMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBFarMonthContract.Location = New System.Drawing.Point(136, 386)
        Me.txtGBFarMonthContract.Name = "txtGBFarMonthContract"
        Me.txtGBFarMonthContract.Size = New System.Drawing.Size(125, 20)
        Me.txtGBFarMonthContract.TabIndex = 221
        Me.txtGBFarMonthContract.Text = ""
        '
        'txtGBNearMonthContract
        '
        Me.txtGBNearMonthContract.BackColor = System.Drawing.Color.White
        Me.txtGBNearMonthContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBNearMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBNearMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBNearMonthContract.Location = New System.Drawing.Point(136, 364)
        Me.txtGBNearMonthContract.Name = "txtGBNearMonthContract"
        Me.txtGBNearMonthContract.Size = New System.Drawing.Size(125, 20)
        Me.txtGBNearMonthContract.TabIndex = 220
        Me.txtGBNearMonthContract.Text = ""
        '
        'lblGBNearMonthContract
        '
        Me.lblGBNearMonthContract.AutoSize = True
        Me.lblGBNearMonthContract.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBNearMonthContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBNearMonthContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBNearMonthContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBNearMonthContract.Location = New System.Drawing.Point(16, 364)
        Me.lblGBNearMonthContract.Name = "lblGBNearMonthContract"
        Me.lblGBNearMonthContract.Size = New System.Drawing.Size(109, 16)
        Me.lblGBNearMonthContract.SkipBackColorOverride = False
        Me.lblGBNearMonthContract.SkipFontOverride = False
        Me.lblGBNearMonthContract.SkipForeColorOverride = False
        Me.lblGBNearMonthContract.TabIndex = 219
        Me.lblGBNearMonthContract.Text = "Near Month Contract"
        '
        'txtGBPriceTick
        '
        Me.txtGBPriceTick.BackColor = System.Drawing.Color.White
        Me.txtGBPriceTick.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBPriceTick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBPriceTick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBPriceTick.Location = New System.Drawing.Point(136, 342)
        Me.txtGBPriceTick.Name = "txtGBPriceTick"
        Me.txtGBPriceTick.Size = New System.Drawing.Size(125, 20)
        Me.txtGBPriceTick.TabIndex = 218
        Me.txtGBPriceTick.Text = ""
        '
        'txtGBBoardLot
        '
        Me.txtGBBoardLot.BackColor = System.Drawing.Color.White
        Me.txtGBBoardLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBBoardLot.Location = New System.Drawing.Point(136, 319)
        Me.txtGBBoardLot.Name = "txtGBBoardLot"
        Me.txtGBBoardLot.Size = New System.Drawing.Size(125, 20)
        Me.txtGBBoardLot.TabIndex = 217
        Me.txtGBBoardLot.Text = ""
        '
        'txtGBQuotationMetric
        '
        Me.txtGBQuotationMetric.BackColor = System.Drawing.Color.White
        Me.txtGBQuotationMetric.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBQuotationMetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBQuotationMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBQuotationMetric.Location = New System.Drawing.Point(136, 297)
        Me.txtGBQuotationMetric.Name = "txtGBQuotationMetric"
        Me.txtGBQuotationMetric.Size = New System.Drawing.Size(125, 20)
        Me.txtGBQuotationMetric.TabIndex = 216
        Me.txtGBQuotationMetric.Text = ""
        '
        'txtGBQuotationUnit
        '
        Me.txtGBQuotationUnit.BackColor = System.Drawing.Color.White
        Me.txtGBQuotationUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBQuotationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBQuotationUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBQuotationUnit.Location = New System.Drawing.Point(136, 275)
        Me.txtGBQuotationUnit.Name = "txtGBQuotationUnit"
        Me.txtGBQuotationUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtGBQuotationUnit.TabIndex = 215
        Me.txtGBQuotationUnit.Text = ""
        '
        'lblGBPriceTick
        '
        Me.lblGBPriceTick.AutoSize = True
        Me.lblGBPriceTick.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBPriceTick.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBPriceTick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBPriceTick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBPriceTick.Location = New System.Drawing.Point(16, 342)
        Me.lblGBPriceTick.Name = "lblGBPriceTick"
        Me.lblGBPriceTick.Size = New System.Drawing.Size(75, 16)
        Me.lblGBPriceTick.SkipBackColorOverride = False
        Me.lblGBPriceTick.SkipFontOverride = False
        Me.lblGBPriceTick.SkipForeColorOverride = False
        Me.lblGBPriceTick.TabIndex = 214
        Me.lblGBPriceTick.Text = " * Actual Price"
        '
        'lblGBBoardLot
        '
        Me.lblGBBoardLot.AutoSize = True
        Me.lblGBBoardLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBBoardLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBBoardLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBBoardLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBBoardLot.Location = New System.Drawing.Point(16, 319)
        Me.lblGBBoardLot.Name = "lblGBBoardLot"
        Me.lblGBBoardLot.Size = New System.Drawing.Size(65, 16)
        Me.lblGBBoardLot.SkipBackColorOverride = False
        Me.lblGBBoardLot.SkipFontOverride = False
        Me.lblGBBoardLot.SkipForeColorOverride = False
        Me.lblGBBoardLot.TabIndex = 213
        Me.lblGBBoardLot.Text = "* Market Lot"
        '
        'lblGBQuotationMetric
        '
        Me.lblGBQuotationMetric.AutoSize = True
        Me.lblGBQuotationMetric.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBQuotationMetric.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBQuotationMetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBQuotationMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBQuotationMetric.Location = New System.Drawing.Point(16, 297)
        Me.lblGBQuotationMetric.Name = "lblGBQuotationMetric"
        Me.lblGBQuotationMetric.Size = New System.Drawing.Size(95, 16)
        Me.lblGBQuotationMetric.SkipBackColorOverride = False
        Me.lblGBQuotationMetric.SkipFontOverride = False
        Me.lblGBQuotationMetric.SkipForeColorOverride = False
        Me.lblGBQuotationMetric.TabIndex = 212
        Me.lblGBQuotationMetric.Text = "* Quotation Metric"
        '
        'lblGBQuotationUnit
        '
        Me.lblGBQuotationUnit.AutoSize = True
        Me.lblGBQuotationUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBQuotationUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBQuotationUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBQuotationUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBQuotationUnit.Location = New System.Drawing.Point(16, 275)
        Me.lblGBQuotationUnit.Name = "lblGBQuotationUnit"
        Me.lblGBQuotationUnit.Size = New System.Drawing.Size(84, 16)
        Me.lblGBQuotationUnit.SkipBackColorOverride = False
        Me.lblGBQuotationUnit.SkipFontOverride = False
        Me.lblGBQuotationUnit.SkipForeColorOverride = False
        Me.lblGBQuotationUnit.TabIndex = 211
        Me.lblGBQuotationUnit.Text = "* Quotation Unit"
        '
        'txtGBContractDescription
        '
        Me.txtGBContractDescription.BackColor = System.Drawing.Color.White
        Me.txtGBContractDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBContractDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBContractDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBContractDescription.Location = New System.Drawing.Point(136, 253)
        Me.txtGBContractDescription.Name = "txtGBContractDescription"
        Me.txtGBContractDescription.Size = New System.Drawing.Size(125, 20)
        Me.txtGBContractDescription.TabIndex = 210
        Me.txtGBContractDescription.Text = ""
        '
        'txtGBBasePrice
        '
        Me.txtGBBasePrice.BackColor = System.Drawing.Color.White
        Me.txtGBBasePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBBasePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBBasePrice.Location = New System.Drawing.Point(136, 230)
        Me.txtGBBasePrice.Name = "txtGBBasePrice"
        Me.txtGBBasePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtGBBasePrice.TabIndex = 209
        Me.txtGBBasePrice.Text = ""
        '
        'txtGBCommodityGroup
        '
        Me.txtGBCommodityGroup.BackColor = System.Drawing.Color.White
        Me.txtGBCommodityGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBCommodityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBCommodityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBCommodityGroup.Location = New System.Drawing.Point(136, 208)
        Me.txtGBCommodityGroup.Name = "txtGBCommodityGroup"
        Me.txtGBCommodityGroup.Size = New System.Drawing.Size(125, 20)
        Me.txtGBCommodityGroup.TabIndex = 208
        Me.txtGBCommodityGroup.Text = ""
        '
        'lblGBContractDescription
        '
        Me.lblGBContractDescription.AutoSize = True
        Me.lblGBContractDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBContractDescription.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBContractDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBContractDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBContractDescription.Location = New System.Drawing.Point(16, 253)
        Me.lblGBContractDescription.Name = "lblGBContractDescription"
        Me.lblGBContractDescription.Size = New System.Drawing.Size(54, 16)
        Me.lblGBContractDescription.SkipBackColorOverride = False
        Me.lblGBContractDescription.SkipFontOverride = False
        Me.lblGBContractDescription.SkipForeColorOverride = False
        Me.lblGBContractDescription.TabIndex = 207
        Me.lblGBContractDescription.Text = "* Ex-Price"
        '
        'lblGBBasePrice
        '
        Me.lblGBBasePrice.AutoSize = True
        Me.lblGBBasePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBBasePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBBasePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBBasePrice.Location = New System.Drawing.Point(16, 230)
        Me.lblGBBasePrice.Name = "lblGBBasePrice"
        Me.lblGBBasePrice.Size = New System.Drawing.Size(66, 16)
        Me.lblGBBasePrice.SkipBackColorOverride = False
        Me.lblGBBasePrice.SkipFontOverride = False
        Me.lblGBBasePrice.SkipForeColorOverride = False
        Me.lblGBBasePrice.TabIndex = 206
        Me.lblGBBasePrice.Text = "* Base Price"
        '
        'lblGBCommodityGroup
        '
        Me.lblGBCommodityGroup.AutoSize = True
        Me.lblGBCommodityGroup.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBCommodityGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBCommodityGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBCommodityGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBCommodityGroup.Location = New System.Drawing.Point(16, 208)
        Me.lblGBCommodityGroup.Name = "lblGBCommodityGroup"
        Me.lblGBCommodityGroup.Size = New System.Drawing.Size(103, 16)
        Me.lblGBCommodityGroup.SkipBackColorOverride = False
        Me.lblGBCommodityGroup.SkipFontOverride = False
        Me.lblGBCommodityGroup.SkipForeColorOverride = False
        Me.lblGBCommodityGroup.TabIndex = 205
        Me.lblGBCommodityGroup.Text = "* Commodity Group"
        '
        'txtGBCommodityAsset
        '
        Me.txtGBCommodityAsset.BackColor = System.Drawing.Color.White
        Me.txtGBCommodityAsset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBCommodityAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBCommodityAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBCommodityAsset.Location = New System.Drawing.Point(136, 186)
        Me.txtGBCommodityAsset.Name = "txtGBCommodityAsset"
        Me.txtGBCommodityAsset.Size = New System.Drawing.Size(125, 20)
        Me.txtGBCommodityAsset.TabIndex = 204
        Me.txtGBCommodityAsset.Text = ""
        '
        'lblGBCommodityAsset
        '
        Me.lblGBCommodityAsset.AutoSize = True
        Me.lblGBCommodityAsset.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBCommodityAsset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBCommodityAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBCommodityAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBCommodityAsset.Location = New System.Drawing.Point(16, 186)
        Me.lblGBCommodityAsset.Name = "lblGBCommodityAsset"
        Me.lblGBCommodityAsset.Size = New System.Drawing.Size(114, 16)
        Me.lblGBCommodityAsset.SkipBackColorOverride = False
        Me.lblGBCommodityAsset.SkipFontOverride = False
        Me.lblGBCommodityAsset.SkipForeColorOverride = False
        Me.lblGBCommodityAsset.TabIndex = 203
        Me.lblGBCommodityAsset.Text = "* Information\Ex Price"
        '
        'txtGBUnderlyingAsset
        '
        Me.txtGBUnderlyingAsset.BackColor = System.Drawing.Color.White
        Me.txtGBUnderlyingAsset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBUnderlyingAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBUnderlyingAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBUnderlyingAsset.Location = New System.Drawing.Point(136, 163)
        Me.txtGBUnderlyingAsset.Name = "txtGBUnderlyingAsset"
        Me.txtGBUnderlyingAsset.Size = New System.Drawing.Size(125, 20)
        Me.txtGBUnderlyingAsset.TabIndex = 202
        Me.txtGBUnderlyingAsset.Text = ""
        '
        'lblUnderlyingAsset
        '
        Me.lblUnderlyingAsset.AutoSize = True
        Me.lblUnderlyingAsset.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnderlyingAsset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUnderlyingAsset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUnderlyingAsset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnderlyingAsset.Location = New System.Drawing.Point(16, 163)
        Me.lblUnderlyingAsset.Name = "lblUnderlyingAsset"
        Me.lblUnderlyingAsset.Size = New System.Drawing.Size(97, 16)
        Me.lblUnderlyingAsset.SkipBackColorOverride = False
        Me.lblUnderlyingAsset.SkipFontOverride = False
        Me.lblUnderlyingAsset.SkipForeColorOverride = False
        Me.lblUnderlyingAsset.TabIndex = 201
        Me.lblUnderlyingAsset.Text = "* Underlying Asset"
        '
        'lblInstrumentId
        '
        Me.lblInstrumentId.AutoSize = True
        Me.lblInstrumentId.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstrumentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrumentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrumentId.Location = New System.Drawing.Point(16, 141)
        Me.lblInstrumentId.Name = "lblInstrumentId"
        Me.lblInstrumentId.Size = New System.Drawing.Size(78, 16)
        Me.lblInstrumentId.SkipBackColorOverride = False
        Me.lblInstrumentId.SkipFontOverride = False
        Me.lblInstrumentId.SkipForeColorOverride = False
        Me.lblInstrumentId.TabIndex = 199
        Me.lblInstrumentId.Text = "* Instrument Id"
        '
        'txtGBToken
        '
        Me.txtGBToken.BackColor = System.Drawing.Color.White
        Me.txtGBToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBToken.Location = New System.Drawing.Point(136, 8)
        Me.txtGBToken.Name = "txtGBToken"
        Me.txtGBToken.Size = New System.Drawing.Size(125, 20)
        Me.txtGBToken.TabIndex = 193
        Me.txtGBToken.Text = ""
        '
        'txtGBInstrumentId
        '
        Me.txtGBInstrumentId.BackColor = System.Drawing.Color.White
        Me.txtGBInstrumentId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBInstrumentId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBInstrumentId.Location = New System.Drawing.Point(136, 141)
        Me.txtGBInstrumentId.Name = "txtGBInstrumentId"
        Me.txtGBInstrumentId.Size = New System.Drawing.Size(128, 20)
        Me.txtGBInstrumentId.TabIndex = 281
        Me.txtGBInstrumentId.Text = ""
        '
        'txtGBContractCode
        '
        Me.txtGBContractCode.BackColor = System.Drawing.Color.White
        Me.txtGBContractCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBContractCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBContractCode.Location = New System.Drawing.Point(137, 52)
        Me.txtGBContractCode.Name = "txtGBContractCode"
        Me.txtGBContractCode.Size = New System.Drawing.Size(125, 20)
        Me.txtGBContractCode.TabIndex = 195
        Me.txtGBContractCode.Text = ""
        '
        'txtGBExpiryDate
        '
        Me.txtGBExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtGBExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBExpiryDate.Location = New System.Drawing.Point(136, 74)
        Me.txtGBExpiryDate.Name = "txtGBExpiryDate"
        Me.txtGBExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtGBExpiryDate.TabIndex = 196
        Me.txtGBExpiryDate.Text = ""
        '
        'txtGBStrikePrice
        '
        Me.txtGBStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtGBStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBStrikePrice.Location = New System.Drawing.Point(136, 97)
        Me.txtGBStrikePrice.Name = "txtGBStrikePrice"
        Me.txtGBStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtGBStrikePrice.TabIndex = 197
        Me.txtGBStrikePrice.Text = ""
        '
        'txtGBOptionType
        '
        Me.txtGBOptionType.BackColor = System.Drawing.Color.White
        Me.txtGBOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBOptionType.Location = New System.Drawing.Point(136, 119)
        Me.txtGBOptionType.Name = "txtGBOptionType"
        Me.txtGBOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtGBOptionType.TabIndex = 198
        Me.txtGBOptionType.Text = ""
        '
        'lnlGBToken
        '
        Me.lnlGBToken.AutoSize = True
        Me.lnlGBToken.BackColor = System.Drawing.SystemColors.Control
        Me.lnlGBToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnlGBToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lnlGBToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnlGBToken.Location = New System.Drawing.Point(16, 8)
        Me.lnlGBToken.Name = "lnlGBToken"
        Me.lnlGBToken.Size = New System.Drawing.Size(43, 16)
        Me.lnlGBToken.SkipBackColorOverride = False
        Me.lnlGBToken.SkipFontOverride = False
        Me.lnlGBToken.SkipForeColorOverride = False
        Me.lnlGBToken.TabIndex = 145
        Me.lnlGBToken.Text = "* Token"
        '
        'lblGBInstrumentName
        '
        Me.lblGBInstrumentName.AutoSize = True
        Me.lblGBInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.lblGBInstrumentName.Name = "lblGBInstrumentName"
        Me.lblGBInstrumentName.Size = New System.Drawing.Size(95, 16)
        Me.lblGBInstrumentName.SkipBackColorOverride = False
        Me.lblGBInstrumentName.SkipFontOverride = False
        Me.lblGBInstrumentName.SkipForeColorOverride = False
        Me.lblGBInstrumentName.TabIndex = 146
        Me.lblGBInstrumentName.Text = "* InstrumentName"
        '
        'lblGBContractCode
        '
        Me.lblGBContractCode.AutoSize = True
        Me.lblGBContractCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBContractCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBContractCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBContractCode.Location = New System.Drawing.Point(16, 52)
        Me.lblGBContractCode.Name = "lblGBContractCode"
        Me.lblGBContractCode.Size = New System.Drawing.Size(49, 16)
        Me.lblGBContractCode.SkipBackColorOverride = False
        Me.lblGBContractCode.SkipFontOverride = False
        Me.lblGBContractCode.SkipForeColorOverride = False
        Me.lblGBContractCode.TabIndex = 147
        Me.lblGBContractCode.Text = "* Symbol"
        '
        'lblGBExpiryDate
        '
        Me.lblGBExpiryDate.AutoSize = True
        Me.lblGBExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBExpiryDate.Location = New System.Drawing.Point(16, 74)
        Me.lblGBExpiryDate.Name = "lblGBExpiryDate"
        Me.lblGBExpiryDate.Size = New System.Drawing.Size(67, 16)
        Me.lblGBExpiryDate.SkipBackColorOverride = False
        Me.lblGBExpiryDate.SkipFontOverride = False
        Me.lblGBExpiryDate.SkipForeColorOverride = False
        Me.lblGBExpiryDate.TabIndex = 149
        Me.lblGBExpiryDate.Text = "* ExpiryDate"
        '
        'lblGBStrikePrice
        '
        Me.lblGBStrikePrice.AutoSize = True
        Me.lblGBStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBStrikePrice.Location = New System.Drawing.Point(16, 97)
        Me.lblGBStrikePrice.Name = "lblGBStrikePrice"
        Me.lblGBStrikePrice.Size = New System.Drawing.Size(66, 16)
        Me.lblGBStrikePrice.SkipBackColorOverride = False
        Me.lblGBStrikePrice.SkipFontOverride = False
        Me.lblGBStrikePrice.SkipForeColorOverride = False
        Me.lblGBStrikePrice.TabIndex = 150
        Me.lblGBStrikePrice.Text = "* StrikePrice"
        '
        'lblGBOptionType
        '
        Me.lblGBOptionType.AutoSize = True
        Me.lblGBOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblGBOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGBOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGBOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGBOptionType.Location = New System.Drawing.Point(16, 119)
        Me.lblGBOptionType.Name = "lblGBOptionType"
        Me.lblGBOptionType.Size = New System.Drawing.Size(69, 16)
        Me.lblGBOptionType.SkipBackColorOverride = False
        Me.lblGBOptionType.SkipFontOverride = False
        Me.lblGBOptionType.SkipForeColorOverride = False
        Me.lblGBOptionType.TabIndex = 151
        Me.lblGBOptionType.Text = "  OptionType"
        '
        'lblDPR
        '
        Me.lblDPR.AutoSize = True
        Me.lblDPR.BackColor = System.Drawing.SystemColors.Control
        Me.lblDPR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDPR.Location = New System.Drawing.Point(16, 431)
        Me.lblDPR.Name = "lblDPR"
        Me.lblDPR.Size = New System.Drawing.Size(58, 16)
        Me.lblDPR.SkipBackColorOverride = False
        Me.lblDPR.SkipFontOverride = False
        Me.lblDPR.SkipForeColorOverride = False
        Me.lblDPR.TabIndex = 222
        Me.lblDPR.Text = "DPR (INR)"
        '
        'txtGBSpecification
        '
        Me.txtGBSpecification.BackColor = System.Drawing.Color.White
        Me.txtGBSpecification.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBSpecification.Location = New System.Drawing.Point(136, 453)
        Me.txtGBSpecification.Name = "txtGBSpecification"
        Me.txtGBSpecification.Size = New System.Drawing.Size(125, 20)
        Me.txtGBSpecification.TabIndex = 265
        Me.txtGBSpecification.Text = ""
        '
        'txtGBDailyPriceRange
        '
        Me.txtGBDailyPriceRange.BackColor = System.Drawing.Color.White
        Me.txtGBDailyPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBDailyPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBDailyPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBDailyPriceRange.Location = New System.Drawing.Point(136, 431)
        Me.txtGBDailyPriceRange.Name = "txtGBDailyPriceRange"
        Me.txtGBDailyPriceRange.Size = New System.Drawing.Size(125, 20)
        Me.txtGBDailyPriceRange.TabIndex = 221
        Me.txtGBDailyPriceRange.Text = ""
        '
        'lblSpecification
        '
        Me.lblSpecification.AutoSize = True
        Me.lblSpecification.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpecification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSpecification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpecification.Location = New System.Drawing.Point(16, 453)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.Size = New System.Drawing.Size(69, 16)
        Me.lblSpecification.SkipBackColorOverride = False
        Me.lblSpecification.SkipFontOverride = False
        Me.lblSpecification.SkipForeColorOverride = False
        Me.lblSpecification.TabIndex = 264
        Me.lblSpecification.Text = "Specification"
        '
        'txtGBMaxOrderQuantity
        '
        Me.txtGBMaxOrderQuantity.BackColor = System.Drawing.Color.White
        Me.txtGBMaxOrderQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBMaxOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBMaxOrderQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBMaxOrderQuantity.Location = New System.Drawing.Point(456, 475)
        Me.txtGBMaxOrderQuantity.Name = "txtGBMaxOrderQuantity"
        Me.txtGBMaxOrderQuantity.Size = New System.Drawing.Size(125, 20)
        Me.txtGBMaxOrderQuantity.TabIndex = 262
        Me.txtGBMaxOrderQuantity.Text = ""
        '
        'txtGBMaxOrderValue
        '
        Me.txtGBMaxOrderValue.BackColor = System.Drawing.Color.White
        Me.txtGBMaxOrderValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBMaxOrderValue.Location = New System.Drawing.Point(456, 453)
        Me.txtGBMaxOrderValue.Name = "txtGBMaxOrderValue"
        Me.txtGBMaxOrderValue.Size = New System.Drawing.Size(125, 20)
        Me.txtGBMaxOrderValue.TabIndex = 261
        Me.txtGBMaxOrderValue.Text = ""
        '
        'lblMaxOrderSize
        '
        Me.lblMaxOrderSize.AutoSize = True
        Me.lblMaxOrderSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderSize.Location = New System.Drawing.Point(336, 453)
        Me.lblMaxOrderSize.Name = "lblMaxOrderSize"
        Me.lblMaxOrderSize.Size = New System.Drawing.Size(83, 16)
        Me.lblMaxOrderSize.SkipBackColorOverride = False
        Me.lblMaxOrderSize.SkipFontOverride = False
        Me.lblMaxOrderSize.SkipForeColorOverride = False
        Me.lblMaxOrderSize.TabIndex = 259
        Me.lblMaxOrderSize.Text = "Max Order Size"
        '
        'lblMaxOrderValue
        '
        Me.lblMaxOrderValue.AutoSize = True
        Me.lblMaxOrderValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaxOrderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblMaxOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxOrderValue.Location = New System.Drawing.Point(336, 475)
        Me.lblMaxOrderValue.Name = "lblMaxOrderValue"
        Me.lblMaxOrderValue.Size = New System.Drawing.Size(90, 16)
        Me.lblMaxOrderValue.SkipBackColorOverride = False
        Me.lblMaxOrderValue.SkipFontOverride = False
        Me.lblMaxOrderValue.SkipForeColorOverride = False
        Me.lblMaxOrderValue.TabIndex = 260
        Me.lblMaxOrderValue.Text = "Max Order Value"
        '
        'txtGBGeneralNumerator
        '
        Me.txtGBGeneralNumerator.BackColor = System.Drawing.Color.White
        Me.txtGBGeneralNumerator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBGeneralNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBGeneralNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBGeneralNumerator.Location = New System.Drawing.Point(456, 498)
        Me.txtGBGeneralNumerator.Name = "txtGBGeneralNumerator"
        Me.txtGBGeneralNumerator.Size = New System.Drawing.Size(125, 20)
        Me.txtGBGeneralNumerator.TabIndex = 261
        Me.txtGBGeneralNumerator.Text = ""
        '
        'lblGeneralNumerator
        '
        Me.lblGeneralNumerator.AutoSize = True
        Me.lblGeneralNumerator.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralNumerator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGeneralNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGeneralNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralNumerator.Location = New System.Drawing.Point(336, 498)
        Me.lblGeneralNumerator.Name = "lblGeneralNumerator"
        Me.lblGeneralNumerator.Size = New System.Drawing.Size(101, 16)
        Me.lblGeneralNumerator.SkipBackColorOverride = False
        Me.lblGeneralNumerator.SkipFontOverride = False
        Me.lblGeneralNumerator.SkipForeColorOverride = False
        Me.lblGeneralNumerator.TabIndex = 259
        Me.lblGeneralNumerator.Text = "General Numerator"
        Me.lblGeneralNumerator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGeneralDenominator
        '
        Me.lblGeneralDenominator.AutoSize = True
        Me.lblGeneralDenominator.BackColor = System.Drawing.SystemColors.Control
        Me.lblGeneralDenominator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGeneralDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblGeneralDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneralDenominator.Location = New System.Drawing.Point(336, 520)
        Me.lblGeneralDenominator.Name = "lblGeneralDenominator"
        Me.lblGeneralDenominator.Size = New System.Drawing.Size(112, 16)
        Me.lblGeneralDenominator.SkipBackColorOverride = False
        Me.lblGeneralDenominator.SkipFontOverride = False
        Me.lblGeneralDenominator.SkipForeColorOverride = False
        Me.lblGeneralDenominator.TabIndex = 260
        Me.lblGeneralDenominator.Text = "General Denominator"
        Me.lblGeneralDenominator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGBGeneralDenominator
        '
        Me.txtGBGeneralDenominator.BackColor = System.Drawing.Color.White
        Me.txtGBGeneralDenominator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBGeneralDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBGeneralDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBGeneralDenominator.Location = New System.Drawing.Point(456, 520)
        Me.txtGBGeneralDenominator.Name = "txtGBGeneralDenominator"
        Me.txtGBGeneralDenominator.Size = New System.Drawing.Size(125, 20)
        Me.txtGBGeneralDenominator.TabIndex = 262
        Me.txtGBGeneralDenominator.Text = ""
        '
        'txtGBPriceDenominator
        '
        Me.txtGBPriceDenominator.BackColor = System.Drawing.Color.White
        Me.txtGBPriceDenominator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBPriceDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBPriceDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBPriceDenominator.Location = New System.Drawing.Point(136, 498)
        Me.txtGBPriceDenominator.Name = "txtGBPriceDenominator"
        Me.txtGBPriceDenominator.Size = New System.Drawing.Size(125, 20)
        Me.txtGBPriceDenominator.TabIndex = 262
        Me.txtGBPriceDenominator.Text = ""
        '
        'txtGBPriceNumerator
        '
        Me.txtGBPriceNumerator.BackColor = System.Drawing.Color.White
        Me.txtGBPriceNumerator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGBPriceNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtGBPriceNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGBPriceNumerator.Location = New System.Drawing.Point(136, 475)
        Me.txtGBPriceNumerator.Name = "txtGBPriceNumerator"
        Me.txtGBPriceNumerator.Size = New System.Drawing.Size(125, 20)
        Me.txtGBPriceNumerator.TabIndex = 261
        Me.txtGBPriceNumerator.Text = ""
        '
        'lblPriceNumerator
        '
        Me.lblPriceNumerator.AutoSize = True
        Me.lblPriceNumerator.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceNumerator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceNumerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceNumerator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceNumerator.Location = New System.Drawing.Point(16, 475)
        Me.lblPriceNumerator.Name = "lblPriceNumerator"
        Me.lblPriceNumerator.Size = New System.Drawing.Size(87, 16)
        Me.lblPriceNumerator.SkipBackColorOverride = False
        Me.lblPriceNumerator.SkipFontOverride = False
        Me.lblPriceNumerator.SkipForeColorOverride = False
        Me.lblPriceNumerator.TabIndex = 259
        Me.lblPriceNumerator.Text = "Price Numerator"
        Me.lblPriceNumerator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPriceDenominator
        '
        Me.lblPriceDenominator.AutoSize = True
        Me.lblPriceDenominator.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceDenominator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPriceDenominator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceDenominator.Location = New System.Drawing.Point(16, 498)
        Me.lblPriceDenominator.Name = "lblPriceDenominator"
        Me.lblPriceDenominator.Size = New System.Drawing.Size(98, 16)
        Me.lblPriceDenominator.SkipBackColorOverride = False
        Me.lblPriceDenominator.SkipFontOverride = False
        Me.lblPriceDenominator.SkipForeColorOverride = False
        Me.lblPriceDenominator.TabIndex = 260
        Me.lblPriceDenominator.Text = "Price Denominator"
        Me.lblPriceDenominator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 19)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 556)
        Me.pnlFindContract.SkipBackColorOverride = True
        Me.pnlFindContract.TabIndex = 7
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 357)
        Me.lstContract.TabIndex = 4
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 357)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 7)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 364)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 192)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOptionType.Location = New System.Drawing.Point(88, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        Me.txtOptionType.Text = ""
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(88, 80)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Text = ""
        Me.txtToken.Visible = False
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(56, 16)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Inst Name"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(77, 16)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Contract Code"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.Location = New System.Drawing.Point(88, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.Location = New System.Drawing.Point(124, 112)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "&Clear All"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(52, 135)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(141, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "&Get Selected Contract"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 57)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 16)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Exp Date"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(52, 112)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "&Find"
        '
        'txtSymbol
        '
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.Location = New System.Drawing.Point(88, 6)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(88, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        Me.txtInstrumentName.Text = ""
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 16)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = "Opt Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 19)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(635, 534)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractDGCX
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 575)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(888, 584)
        Me.MyText = "DGCX Contract"
        Me.Name = "frmContractDGCX"
        Me.Text = "DGCX Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tapDGCXContract.ResumeLayout(False)
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
