Partial Class frmContractNCDEX
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(components)
        Me.tapNCDEXContract = New GUI.cmpTabPage(components)
        Me.txtNCDBoardLotQuantity = New GUI.cmpTextbox(components)
        Me.txtNCDExerciseEndDate = New GUI.cmpTextbox(components)
        Me.txtNCDExerciseStartDate = New GUI.cmpTextbox(components)
        Me.txtNCDBookClosureEndDate = New GUI.cmpTextbox(components)
        Me.txtNCDSalesTaxIncluded = New GUI.cmpTextbox(components)
        Me.NCDSalesTaxIncluded = New GUI.cmpLabel(components)
        Me.txtNCDAssetLocation = New GUI.cmpTextbox(components)
        Me.NCDAssetLocation = New GUI.cmpLabel(components)
        Me.txtNCDAssetGradeSpec = New GUI.cmpTextbox(components)
        Me.NCDAssetGradeSpec = New GUI.cmpLabel(components)
        Me.txtNCDDeliveryEndDate = New GUI.cmpTextbox(components)
        Me.NCDDeliveryEndDate = New GUI.cmpLabel(components)
        Me.txtNCDDeliveryStartDate = New GUI.cmpTextbox(components)
        Me.NCDDeliveryStartDate = New GUI.cmpLabel(components)
        Me.txtNCDDeliveryType = New GUI.cmpTextbox(components)
        Me.NCDDeliveryType = New GUI.cmpLabel(components)
        Me.txtNCDMarketName1 = New GUI.cmpTextbox(components)
        Me.NCDMarketName1 = New GUI.cmpLabel(components)
        Me.txtNCDDeliveryUnit = New GUI.cmpTextbox(components)
        Me.NCDDeliveryUnit = New GUI.cmpLabel(components)
        Me.txtNCDQuantityUnit = New GUI.cmpTextbox(components)
        Me.NCDQuantityUnit = New GUI.cmpLabel(components)
        Me.txtNCDPriceUnit = New GUI.cmpTextbox(components)
        Me.NCDPriceUnit = New GUI.cmpLabel(components)
        Me.chkP1Allowed = New GUI.cmpCheckbox(components)
        Me.CmpCheckbox1 = New GUI.cmpCheckbox(components)
        Me.chkIsCorporateAdjusted = New GUI.cmpCheckbox(components)
        Me.chkExRejectionAllowed = New GUI.cmpCheckbox(components)
        Me.chkExAllowed = New GUI.cmpCheckbox(components)
        Me.NCDCheckSum = New GUI.cmpLabel(components)
        Me.NCDEXStyle = New GUI.cmpLabel(components)
        Me.NCDBestPrice = New GUI.cmpLabel(components)
        Me.NCDMFAON = New GUI.cmpLabel(components)
        Me.NCDRightBonus = New GUI.cmpLabel(components)
        Me.NCDInterestDivident = New GUI.cmpLabel(components)
        Me.NCDEGMAGM = New GUI.cmpLabel(components)
        Me.NCDTickerSelection = New GUI.cmpLabel(components)
        Me.NCDMinimumLotQty = New GUI.cmpLabel(components)
        Me.NCDMarginPercentage = New GUI.cmpLabel(components)
        Me.txtNCDBasePrice = New GUI.cmpTextbox(components)
        Me.txtNCDCheckSum = New GUI.cmpTextbox(components)
        Me.txtNCDEXstyle = New GUI.cmpTextbox(components)
        Me.txtNCDMFAON = New GUI.cmpTextbox(components)
        Me.txtNCDRightBonus = New GUI.cmpTextbox(components)
        Me.txtNCDInterestDivident = New GUI.cmpTextbox(components)
        Me.txtNCDEGMAGM = New GUI.cmpTextbox(components)
        Me.txtNCDTickerSelection = New GUI.cmpTextbox(components)
        Me.txtNCDMinimumLotQty = New GUI.cmpTextbox(components)
        Me.txtNCDMarginPercentage = New GUI.cmpTextbox(components)
        Me.txtNCDExpiryDate = New GUI.cmpTextbox(components)
        Me.txtNCDIssueStartDate = New GUI.cmpTextbox(components)
        Me.txtNCDBookClosureStartDate = New GUI.cmpTextbox(components)
        Me.txtNCDNoDeliveryEndDate = New GUI.cmpTextbox(components)
        Me.txtNCDNoDeliveryStartDate = New GUI.cmpTextbox(components)
        Me.txtNCDRecordDate = New GUI.cmpTextbox(components)
        Me.txtNCDReAdmissionDate = New GUI.cmpTextbox(components)
        Me.txtNCDExpulsionDate = New GUI.cmpTextbox(components)
        Me.txtNCDListingDate = New GUI.cmpTextbox(components)
        Me.lblMandatory = New GUI.cmpLabel(components)
        Me.chkNCDAuctionEligibility = New GUI.cmpCheckbox(components)
        Me.chkNCDSpotEligibility = New GUI.cmpCheckbox(components)
        Me.chkNCDOddlotEligibility = New GUI.cmpCheckbox(components)
        Me.chkNCDNormalEligibility = New GUI.cmpCheckbox(components)
        Me.txtNCDID = New GUI.cmpTextbox(components)
        Me.txtNCDTimestamp1 = New GUI.cmpTextbox(components)
        Me.txtNCDLogTime = New GUI.cmpTextbox(components)
        Me.txtNCDToken = New GUI.cmpTextbox(components)
        Me.txtNCDInstrumentName = New GUI.cmpTextbox(components)
        Me.txtNCDSymbol = New GUI.cmpTextbox(components)
        Me.txtNCDSeries = New GUI.cmpTextbox(components)
        Me.txtNCDStrikePrice = New GUI.cmpTextbox(components)
        Me.txtNCDOptionType = New GUI.cmpTextbox(components)
        Me.txtNCDCALevel = New GUI.cmpTextbox(components)
        Me.txtNCDPermittedToTrade = New GUI.cmpTextbox(components)
        Me.txtNCDIssuedCapital = New GUI.cmpTextbox(components)
        Me.txtNCDWarningPercent = New GUI.cmpTextbox(components)
        Me.txtNCDFreezePercent = New GUI.cmpTextbox(components)
        Me.txtNCDCreditRating = New GUI.cmpTextbox(components)
        Me.txtNCDNormalStatus = New GUI.cmpTextbox(components)
        Me.txtNCDOddlotStatus = New GUI.cmpTextbox(components)
        Me.txtNCDSpotStatus = New GUI.cmpTextbox(components)
        Me.txtNCDAuctionStatus = New GUI.cmpTextbox(components)
        Me.txtNCDIssueRate = New GUI.cmpTextbox(components)
        Me.txtNCDInterestPayment = New GUI.cmpTextbox(components)
        Me.txtNCDTickSize = New GUI.cmpTextbox(components)
        Me.txtNCDName = New GUI.cmpTextbox(components)
        Me.txtNCDLowPriceRange = New GUI.cmpTextbox(components)
        Me.txtNCDHighPriceRange = New GUI.cmpTextbox(components)
        Me.txtNCDEligibilityIndicator = New GUI.cmpTextbox(components)
        Me.txtNCDOldToken = New GUI.cmpTextbox(components)
        Me.txtNCDAssetInstrument = New GUI.cmpTextbox(components)
        Me.txtNCDAssetName = New GUI.cmpTextbox(components)
        Me.txtNCDAssetToken = New GUI.cmpTextbox(components)
        Me.txtNCDIntrinsicValue = New GUI.cmpTextbox(components)
        Me.txtNCDExtrinsicValue = New GUI.cmpTextbox(components)
        Me.txtNCDPurpose = New GUI.cmpTextbox(components)
        Me.txtNCDLocalUpdateTime = New GUI.cmpTextbox(components)
        Me.txtNCDSCID = New GUI.cmpTextbox(components)
        Me.txtNCDCreatedBy = New GUI.cmpTextbox(components)
        Me.txtNCDCreatedAt = New GUI.cmpTextbox(components)
        Me.txtNCDLastUpdatedBy = New GUI.cmpTextbox(components)
        Me.txtNCDLastUpdatedAt = New GUI.cmpTextbox(components)
        Me.txtNCDFIELD1 = New GUI.cmpTextbox(components)
        Me.txtNCDFIELD2 = New GUI.cmpTextbox(components)
        Me.txtNCDFIELD3 = New GUI.cmpTextbox(components)
        Me.txtNCDFIELD4 = New GUI.cmpTextbox(components)
        Me.txtNCDROWSTATE = New GUI.cmpTextbox(components)
        Me.NCDToken = New GUI.cmpLabel(components)
        Me.NCDInstrumentName = New GUI.cmpLabel(components)
        Me.NCDSymbol = New GUI.cmpLabel(components)
        Me.NCDSeries = New GUI.cmpLabel(components)
        Me.NCDExpiryDate = New GUI.cmpLabel(components)
        Me.NCDStrikePrice = New GUI.cmpLabel(components)
        Me.NCDOptionType = New GUI.cmpLabel(components)
        Me.NCDCALevel = New GUI.cmpLabel(components)
        Me.NCDPermittedToTrade = New GUI.cmpLabel(components)
        Me.NCDIssuedCapital = New GUI.cmpLabel(components)
        Me.NCDWarningPercent = New GUI.cmpLabel(components)
        Me.NCDFreezePercent = New GUI.cmpLabel(components)
        Me.NCDCreditRating = New GUI.cmpLabel(components)
        Me.NCDNormalStatus = New GUI.cmpLabel(components)
        Me.NCDOddlotStatus = New GUI.cmpLabel(components)
        Me.NCDSpotStatus = New GUI.cmpLabel(components)
        Me.NCDAuctionStatus = New GUI.cmpLabel(components)
        Me.NCDIssueRate = New GUI.cmpLabel(components)
        Me.NCDIssueStartDate = New GUI.cmpLabel(components)
        Me.NCDInterestPayment = New GUI.cmpLabel(components)
        Me.NCDIssueMaturityDate = New GUI.cmpLabel(components)
        Me.NCDBoardLotQuantity = New GUI.cmpLabel(components)
        Me.NCDTickSize = New GUI.cmpLabel(components)
        Me.NCDName = New GUI.cmpLabel(components)
        Me.NCDListingDate = New GUI.cmpLabel(components)
        Me.NCDExpulsionDate = New GUI.cmpLabel(components)
        Me.NCDReAdmissionDate = New GUI.cmpLabel(components)
        Me.NCDRecordDate = New GUI.cmpLabel(components)
        Me.NCDLowPriceRange = New GUI.cmpLabel(components)
        Me.NCDHighPriceRange = New GUI.cmpLabel(components)
        Me.NCDNoDeliveryStartDate = New GUI.cmpLabel(components)
        Me.NCDNoDeliveryEndDate = New GUI.cmpLabel(components)
        Me.NCDEligibilityIndicator = New GUI.cmpLabel(components)
        Me.NCDBookClosureStartDate = New GUI.cmpLabel(components)
        Me.NCDBookClosureEndDate = New GUI.cmpLabel(components)
        Me.NCDExerciseStartDate = New GUI.cmpLabel(components)
        Me.NCDExerciseEndDate = New GUI.cmpLabel(components)
        Me.NCDOldToken = New GUI.cmpLabel(components)
        Me.NCDAssetInstrument = New GUI.cmpLabel(components)
        Me.NCDAssetName = New GUI.cmpLabel(components)
        Me.NCDAssetToken = New GUI.cmpLabel(components)
        Me.NCDIntrinsicValue = New GUI.cmpLabel(components)
        Me.NCDExtrinsicValue = New GUI.cmpLabel(components)
        Me.NCDPurpose = New GUI.cmpLabel(components)
        Me.txtNCDIssueMaturityDate = New GUI.cmpTextbox(components)
        Me.TextBox2 = New GUI.cmpTextbox(components)
        Me.TextBox3 = New GUI.cmpTextbox(components)
        Me.TextBox4 = New GUI.cmpTextbox(components)
        Me.TextBox5 = New GUI.cmpTextbox(components)
        Me.TextBox6 = New GUI.cmpTextbox(components)
        Me.TextBox7 = New GUI.cmpTextbox(components)
        Me.TextBox8 = New GUI.cmpTextbox(components)
        Me.pnlFindContract = New GUI.cmpPanel(components)
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.splContract2 = New System.Windows.Forms.Splitter()
        Me.pnlFind = New GUI.cmpPanel(components)
        Me.txtToken = New GUI.cmpTextbox(components)
        Me.txtOptionType = New GUI.cmpTextbox(components)
        Me.lblInstrument = New GUI.cmpLabel(components)
        Me.lblSymbol = New GUI.cmpLabel(components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.btnClearAll = New GUI.cmpButton(components)
        Me.btnGetSelectedContract = New GUI.cmpButton(components)
        Me.lblExpiryDate = New GUI.cmpLabel(components)
        Me.btnFind = New GUI.cmpButton(components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtInstrumentName = New GUI.cmpTextbox(components)
        Me.lblOptionType = New GUI.cmpLabel(components)
        Me.pnlAllControls = New GUI.cmpPanel(components)
        Me.tabContract.SuspendLayout()
        Me.tapNCDEXContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.Controls.Add(Me.tapNCDEXContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(723, 558)
        Me.tabContract.TabIndex = 6
        '
        'tapNCDEXContract
        '
        Me.tapNCDEXContract.AutoScroll = True
        Me.tapNCDEXContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapNCDEXContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBoardLotQuantity)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExerciseEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExerciseStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBookClosureEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSalesTaxIncluded)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSalesTaxIncluded)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetLocation)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetLocation)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetGradeSpec)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetGradeSpec)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryType)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryType)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMarketName1)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMarketName1)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDDeliveryUnit)
        Me.tapNCDEXContract.Controls.Add(Me.NCDDeliveryUnit)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDQuantityUnit)
        Me.tapNCDEXContract.Controls.Add(Me.NCDQuantityUnit)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPriceUnit)
        Me.tapNCDEXContract.Controls.Add(Me.NCDPriceUnit)
        Me.tapNCDEXContract.Controls.Add(Me.chkP1Allowed)
        Me.tapNCDEXContract.Controls.Add(Me.CmpCheckbox1)
        Me.tapNCDEXContract.Controls.Add(Me.chkIsCorporateAdjusted)
        Me.tapNCDEXContract.Controls.Add(Me.chkExRejectionAllowed)
        Me.tapNCDEXContract.Controls.Add(Me.chkExAllowed)
        Me.tapNCDEXContract.Controls.Add(Me.NCDCheckSum)
        Me.tapNCDEXContract.Controls.Add(Me.NCDEXStyle)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBestPrice)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMFAON)
        Me.tapNCDEXContract.Controls.Add(Me.NCDRightBonus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDInterestDivident)
        Me.tapNCDEXContract.Controls.Add(Me.NCDEGMAGM)
        Me.tapNCDEXContract.Controls.Add(Me.NCDTickerSelection)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMinimumLotQty)
        Me.tapNCDEXContract.Controls.Add(Me.NCDMarginPercentage)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBasePrice)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCheckSum)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEXstyle)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMFAON)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDRightBonus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInterestDivident)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEGMAGM)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTickerSelection)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMinimumLotQty)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDMarginPercentage)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExpiryDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDBookClosureStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNoDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNoDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDRecordDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDReAdmissionDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExpulsionDate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDListingDate)
        Me.tapNCDEXContract.Controls.Add(Me.lblMandatory)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDAuctionEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDSpotEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDOddlotEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.chkNCDNormalEligibility)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDID)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTimestamp1)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLogTime)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDToken)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInstrumentName)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSymbol)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSeries)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDStrikePrice)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOptionType)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCALevel)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPermittedToTrade)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssuedCapital)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDWarningPercent)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFreezePercent)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreditRating)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDNormalStatus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOddlotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSpotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAuctionStatus)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueRate)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDInterestPayment)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDTickSize)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDName)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLowPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDHighPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDEligibilityIndicator)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDOldToken)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetInstrument)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetName)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDAssetToken)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIntrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDExtrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDPurpose)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLocalUpdateTime)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDSCID)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreatedBy)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDCreatedAt)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLastUpdatedBy)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDLastUpdatedAt)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD1)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD2)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD3)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDFIELD4)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDROWSTATE)
        Me.tapNCDEXContract.Controls.Add(Me.NCDToken)
        Me.tapNCDEXContract.Controls.Add(Me.NCDInstrumentName)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSymbol)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSeries)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExpiryDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDStrikePrice)
        Me.tapNCDEXContract.Controls.Add(Me.NCDOptionType)
        Me.tapNCDEXContract.Controls.Add(Me.NCDCALevel)
        Me.tapNCDEXContract.Controls.Add(Me.NCDPermittedToTrade)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssuedCapital)
        Me.tapNCDEXContract.Controls.Add(Me.NCDWarningPercent)
        Me.tapNCDEXContract.Controls.Add(Me.NCDFreezePercent)
        Me.tapNCDEXContract.Controls.Add(Me.NCDCreditRating)
        Me.tapNCDEXContract.Controls.Add(Me.NCDNormalStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDOddlotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDSpotStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAuctionStatus)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueRate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDInterestPayment)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIssueMaturityDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBoardLotQuantity)
        Me.tapNCDEXContract.Controls.Add(Me.NCDTickSize)
        Me.tapNCDEXContract.Controls.Add(Me.NCDName)
        Me.tapNCDEXContract.Controls.Add(Me.NCDListingDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExpulsionDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDReAdmissionDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDRecordDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDLowPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.NCDHighPriceRange)
        Me.tapNCDEXContract.Controls.Add(Me.NCDNoDeliveryStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDNoDeliveryEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDEligibilityIndicator)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBookClosureStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDBookClosureEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExerciseStartDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExerciseEndDate)
        Me.tapNCDEXContract.Controls.Add(Me.NCDOldToken)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetInstrument)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetName)
        Me.tapNCDEXContract.Controls.Add(Me.NCDAssetToken)
        Me.tapNCDEXContract.Controls.Add(Me.NCDIntrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.NCDExtrinsicValue)
        Me.tapNCDEXContract.Controls.Add(Me.NCDPurpose)
        Me.tapNCDEXContract.Controls.Add(Me.txtNCDIssueMaturityDate)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox2)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox3)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox4)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox5)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox6)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox7)
        Me.tapNCDEXContract.Controls.Add(Me.TextBox8)
        Me.tapNCDEXContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapNCDEXContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapNCDEXContract.Location = New System.Drawing.Point(4, 25)
        Me.tapNCDEXContract.MyText = "NCDEX Contract "
        Me.tapNCDEXContract.Name = "tapNCDEXContract"
        Me.tapNCDEXContract.ShowCloseButton = False
        Me.tapNCDEXContract.Size = New System.Drawing.Size(715, 529)
        Me.tapNCDEXContract.TabIndex = 0
        Me.tapNCDEXContract.Text = "NCDEX Contract "
        '
        'txtNCDBoardLotQuantity
        '
        Me.txtNCDBoardLotQuantity.BackColor = System.Drawing.Color.White
        Me.txtNCDBoardLotQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDBoardLotQuantity.Location = New System.Drawing.Point(138, 431)
        Me.txtNCDBoardLotQuantity.Name = "txtNCDBoardLotQuantity"
        Me.txtNCDBoardLotQuantity.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDBoardLotQuantity.TabIndex = 211
        Me.txtNCDBoardLotQuantity.Text = ""
        '
        'txtNCDExerciseEndDate
        '
        Me.txtNCDExerciseEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCDExerciseEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDExerciseEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDExerciseEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDExerciseEndDate.Location = New System.Drawing.Point(416, 364)
        Me.txtNCDExerciseEndDate.Name = "txtNCDExerciseEndDate"
        Me.txtNCDExerciseEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDExerciseEndDate.TabIndex = 261
        Me.txtNCDExerciseEndDate.Text = ""
        '
        'txtNCDExerciseStartDate
        '
        Me.txtNCDExerciseStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCDExerciseStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDExerciseStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDExerciseStartDate.Location = New System.Drawing.Point(416, 342)
        Me.txtNCDExerciseStartDate.Name = "txtNCDExerciseStartDate"
        Me.txtNCDExerciseStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDExerciseStartDate.TabIndex = 261
        Me.txtNCDExerciseStartDate.Text = ""
        '
        'txtNCDBookClosureEndDate
        '
        Me.txtNCDBookClosureEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCDBookClosureEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDBookClosureEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDBookClosureEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDBookClosureEndDate.Location = New System.Drawing.Point(416, 319)
        Me.txtNCDBookClosureEndDate.Name = "txtNCDBookClosureEndDate"
        Me.txtNCDBookClosureEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDBookClosureEndDate.TabIndex = 261
        Me.txtNCDBookClosureEndDate.Text = ""
        '
        'txtNCDSalesTaxIncluded
        '
        Me.txtNCDSalesTaxIncluded.BackColor = System.Drawing.Color.White
        Me.txtNCDSalesTaxIncluded.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDSalesTaxIncluded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDSalesTaxIncluded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDSalesTaxIncluded.Location = New System.Drawing.Point(668, 409)
        Me.txtNCDSalesTaxIncluded.Name = "txtNCDSalesTaxIncluded"
        Me.txtNCDSalesTaxIncluded.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDSalesTaxIncluded.TabIndex = 318
        Me.txtNCDSalesTaxIncluded.Text = ""
        '
        'NCDSalesTaxIncluded
        '
        Me.NCDSalesTaxIncluded.AutoSize = True
        Me.NCDSalesTaxIncluded.BackColor = System.Drawing.SystemColors.Control
        Me.NCDSalesTaxIncluded.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDSalesTaxIncluded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDSalesTaxIncluded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDSalesTaxIncluded.Location = New System.Drawing.Point(552, 409)
        Me.NCDSalesTaxIncluded.Name = "NCDSalesTaxIncluded"
        Me.NCDSalesTaxIncluded.SkipBackColorOverride = False
        Me.NCDSalesTaxIncluded.SkipFontOverride = False
        Me.NCDSalesTaxIncluded.SkipForeColorOverride = False
        Me.NCDSalesTaxIncluded.TabIndex = 317
        Me.NCDSalesTaxIncluded.Text = "Sales Tax Included"
        '
        'txtNCDAssetLocation
        '
        Me.txtNCDAssetLocation.BackColor = System.Drawing.Color.White
        Me.txtNCDAssetLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAssetLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAssetLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAssetLocation.Location = New System.Drawing.Point(668, 386)
        Me.txtNCDAssetLocation.Name = "txtNCDAssetLocation"
        Me.txtNCDAssetLocation.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAssetLocation.TabIndex = 316
        Me.txtNCDAssetLocation.Text = ""
        '
        'NCDAssetLocation
        '
        Me.NCDAssetLocation.AutoSize = True
        Me.NCDAssetLocation.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAssetLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAssetLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAssetLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAssetLocation.Location = New System.Drawing.Point(552, 386)
        Me.NCDAssetLocation.Name = "NCDAssetLocation"
        Me.NCDAssetLocation.Size = New System.Drawing.Size(78, 16)
        Me.NCDAssetLocation.SkipBackColorOverride = False
        Me.NCDAssetLocation.SkipFontOverride = False
        Me.NCDAssetLocation.SkipForeColorOverride = False
        Me.NCDAssetLocation.TabIndex = 315
        Me.NCDAssetLocation.Text = "Asset Location"
        '
        'txtNCDAssetGradeSpec
        '
        Me.txtNCDAssetGradeSpec.BackColor = System.Drawing.Color.White
        Me.txtNCDAssetGradeSpec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAssetGradeSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAssetGradeSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAssetGradeSpec.Location = New System.Drawing.Point(668, 364)
        Me.txtNCDAssetGradeSpec.Name = "txtNCDAssetGradeSpec"
        Me.txtNCDAssetGradeSpec.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAssetGradeSpec.TabIndex = 314
        Me.txtNCDAssetGradeSpec.Text = ""
        '
        'NCDAssetGradeSpec
        '
        Me.NCDAssetGradeSpec.AutoSize = True
        Me.NCDAssetGradeSpec.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAssetGradeSpec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAssetGradeSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAssetGradeSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAssetGradeSpec.Location = New System.Drawing.Point(552, 364)
        Me.NCDAssetGradeSpec.Name = "NCDAssetGradeSpec"
        Me.NCDAssetGradeSpec.Size = New System.Drawing.Size(96, 16)
        Me.NCDAssetGradeSpec.SkipBackColorOverride = False
        Me.NCDAssetGradeSpec.SkipFontOverride = False
        Me.NCDAssetGradeSpec.SkipForeColorOverride = False
        Me.NCDAssetGradeSpec.TabIndex = 313
        Me.NCDAssetGradeSpec.Text = "Asset Grade Spec"
        '
        'txtNCDDeliveryEndDate
        '
        Me.txtNCDDeliveryEndDate.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryEndDate.Location = New System.Drawing.Point(668, 342)
        Me.txtNCDDeliveryEndDate.Name = "txtNCDDeliveryEndDate"
        Me.txtNCDDeliveryEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryEndDate.TabIndex = 312
        Me.txtNCDDeliveryEndDate.Text = ""
        '
        'NCDDeliveryEndDate
        '
        Me.NCDDeliveryEndDate.AutoSize = True
        Me.NCDDeliveryEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryEndDate.Location = New System.Drawing.Point(552, 342)
        Me.NCDDeliveryEndDate.Name = "NCDDeliveryEndDate"
        Me.NCDDeliveryEndDate.Size = New System.Drawing.Size(95, 16)
        Me.NCDDeliveryEndDate.SkipBackColorOverride = False
        Me.NCDDeliveryEndDate.SkipFontOverride = False
        Me.NCDDeliveryEndDate.SkipForeColorOverride = False
        Me.NCDDeliveryEndDate.TabIndex = 311
        Me.NCDDeliveryEndDate.Text = "Delivery End Date"
        '
        'txtNCDDeliveryStartDate
        '
        Me.txtNCDDeliveryStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryStartDate.Location = New System.Drawing.Point(668, 319)
        Me.txtNCDDeliveryStartDate.Name = "txtNCDDeliveryStartDate"
        Me.txtNCDDeliveryStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryStartDate.TabIndex = 310
        Me.txtNCDDeliveryStartDate.Text = ""
        '
        'NCDDeliveryStartDate
        '
        Me.NCDDeliveryStartDate.AutoSize = True
        Me.NCDDeliveryStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryStartDate.Location = New System.Drawing.Point(552, 319)
        Me.NCDDeliveryStartDate.Name = "NCDDeliveryStartDate"
        Me.NCDDeliveryStartDate.Size = New System.Drawing.Size(99, 16)
        Me.NCDDeliveryStartDate.SkipBackColorOverride = False
        Me.NCDDeliveryStartDate.SkipFontOverride = False
        Me.NCDDeliveryStartDate.SkipForeColorOverride = False
        Me.NCDDeliveryStartDate.TabIndex = 309
        Me.NCDDeliveryStartDate.Text = "Delivery Start Date"
        '
        'txtNCDDeliveryType
        '
        Me.txtNCDDeliveryType.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryType.Location = New System.Drawing.Point(668, 297)
        Me.txtNCDDeliveryType.Name = "txtNCDDeliveryType"
        Me.txtNCDDeliveryType.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryType.TabIndex = 308
        Me.txtNCDDeliveryType.Text = ""
        '
        'NCDDeliveryType
        '
        Me.NCDDeliveryType.AutoSize = True
        Me.NCDDeliveryType.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryType.Location = New System.Drawing.Point(552, 297)
        Me.NCDDeliveryType.Name = "NCDDeliveryType"
        Me.NCDDeliveryType.Size = New System.Drawing.Size(73, 16)
        Me.NCDDeliveryType.SkipBackColorOverride = False
        Me.NCDDeliveryType.SkipFontOverride = False
        Me.NCDDeliveryType.SkipForeColorOverride = False
        Me.NCDDeliveryType.TabIndex = 307
        Me.NCDDeliveryType.Text = "Delivery Type"
        '
        'txtNCDMarketName1
        '
        Me.txtNCDMarketName1.BackColor = System.Drawing.Color.White
        Me.txtNCDMarketName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDMarketName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDMarketName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDMarketName1.Location = New System.Drawing.Point(668, 275)
        Me.txtNCDMarketName1.Name = "txtNCDMarketName1"
        Me.txtNCDMarketName1.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDMarketName1.TabIndex = 306
        Me.txtNCDMarketName1.Text = ""
        '
        'NCDMarketName1
        '
        Me.NCDMarketName1.AutoSize = True
        Me.NCDMarketName1.BackColor = System.Drawing.SystemColors.Control
        Me.NCDMarketName1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDMarketName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDMarketName1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDMarketName1.Location = New System.Drawing.Point(552, 275)
        Me.NCDMarketName1.Name = "NCDMarketName1"
        Me.NCDMarketName1.Size = New System.Drawing.Size(67, 16)
        Me.NCDMarketName1.SkipBackColorOverride = False
        Me.NCDMarketName1.SkipFontOverride = False
        Me.NCDMarketName1.SkipForeColorOverride = False
        Me.NCDMarketName1.TabIndex = 305
        Me.NCDMarketName1.Text = "Market Type"
        '
        'txtNCDDeliveryUnit
        '
        Me.txtNCDDeliveryUnit.BackColor = System.Drawing.Color.White
        Me.txtNCDDeliveryUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDDeliveryUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDDeliveryUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDDeliveryUnit.Location = New System.Drawing.Point(668, 253)
        Me.txtNCDDeliveryUnit.Name = "txtNCDDeliveryUnit"
        Me.txtNCDDeliveryUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDDeliveryUnit.TabIndex = 304
        Me.txtNCDDeliveryUnit.Text = ""
        '
        'NCDDeliveryUnit
        '
        Me.NCDDeliveryUnit.AutoSize = True
        Me.NCDDeliveryUnit.BackColor = System.Drawing.SystemColors.Control
        Me.NCDDeliveryUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDDeliveryUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDDeliveryUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDDeliveryUnit.Location = New System.Drawing.Point(552, 253)
        Me.NCDDeliveryUnit.Name = "NCDDeliveryUnit"
        Me.NCDDeliveryUnit.Size = New System.Drawing.Size(68, 16)
        Me.NCDDeliveryUnit.SkipBackColorOverride = False
        Me.NCDDeliveryUnit.SkipFontOverride = False
        Me.NCDDeliveryUnit.SkipForeColorOverride = False
        Me.NCDDeliveryUnit.TabIndex = 303
        Me.NCDDeliveryUnit.Text = "Delivery Unit"
        '
        'txtNCDQuantityUnit
        '
        Me.txtNCDQuantityUnit.BackColor = System.Drawing.Color.White
        Me.txtNCDQuantityUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDQuantityUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDQuantityUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDQuantityUnit.Location = New System.Drawing.Point(668, 230)
        Me.txtNCDQuantityUnit.Name = "txtNCDQuantityUnit"
        Me.txtNCDQuantityUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDQuantityUnit.TabIndex = 302
        Me.txtNCDQuantityUnit.Text = ""
        '
        'NCDQuantityUnit
        '
        Me.NCDQuantityUnit.AutoSize = True
        Me.NCDQuantityUnit.BackColor = System.Drawing.SystemColors.Control
        Me.NCDQuantityUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDQuantityUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDQuantityUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDQuantityUnit.Location = New System.Drawing.Point(552, 230)
        Me.NCDQuantityUnit.Name = "NCDQuantityUnit"
        Me.NCDQuantityUnit.Size = New System.Drawing.Size(70, 16)
        Me.NCDQuantityUnit.SkipBackColorOverride = False
        Me.NCDQuantityUnit.SkipFontOverride = False
        Me.NCDQuantityUnit.SkipForeColorOverride = False
        Me.NCDQuantityUnit.TabIndex = 301
        Me.NCDQuantityUnit.Text = "Quantity Unit"
        '
        'txtNCDPriceUnit
        '
        Me.txtNCDPriceUnit.BackColor = System.Drawing.Color.White
        Me.txtNCDPriceUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDPriceUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDPriceUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDPriceUnit.Location = New System.Drawing.Point(668, 208)
        Me.txtNCDPriceUnit.Name = "txtNCDPriceUnit"
        Me.txtNCDPriceUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDPriceUnit.TabIndex = 300
        Me.txtNCDPriceUnit.Text = ""
        '
        'NCDPriceUnit
        '
        Me.NCDPriceUnit.AutoSize = True
        Me.NCDPriceUnit.BackColor = System.Drawing.SystemColors.Control
        Me.NCDPriceUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDPriceUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDPriceUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDPriceUnit.Location = New System.Drawing.Point(552, 208)
        Me.NCDPriceUnit.Name = "NCDPriceUnit"
        Me.NCDPriceUnit.Size = New System.Drawing.Size(53, 16)
        Me.NCDPriceUnit.SkipBackColorOverride = False
        Me.NCDPriceUnit.SkipFontOverride = False
        Me.NCDPriceUnit.SkipForeColorOverride = False
        Me.NCDPriceUnit.TabIndex = 299
        Me.NCDPriceUnit.Text = "Price Unit"
        '
        'chkP1Allowed
        '
        Me.chkP1Allowed.BackColor = System.Drawing.SystemColors.Control
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
