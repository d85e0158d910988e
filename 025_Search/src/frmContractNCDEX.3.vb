#Region "Imports"
Imports Constants.Cash
Imports Constants.NCDEX
Imports Utilities.DataTypeConversion
Imports GUI
Imports Utilities
Imports Infrastructure.Interfaces
Imports Infrastructure.Delegates
#End Region

Partial Public Class frmContractNCDEX
    Inherits cmpForm

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        '
        'txtNCDOddlotStatus
        '
        Me.txtNCDOddlotStatus.Name = "txtNCDOddlotStatus"
        Me.txtNCDOddlotStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDOddlotStatus.TabIndex = 206
        Me.txtNCDOddlotStatus.Text = ""
        '
        'txtNCDSpotStatus
        '
        Me.txtNCDSpotStatus.BackColor = System.Drawing.Color.White
        Me.txtNCDSpotStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDSpotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDSpotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDSpotStatus.Location = New System.Drawing.Point(138, 364)
        Me.txtNCDSpotStatus.Name = "txtNCDSpotStatus"
        Me.txtNCDSpotStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDSpotStatus.TabIndex = 207
        Me.txtNCDSpotStatus.Text = ""
        '
        'txtNCDAuctionStatus
        '
        Me.txtNCDAuctionStatus.BackColor = System.Drawing.Color.White
        Me.txtNCDAuctionStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAuctionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAuctionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAuctionStatus.Location = New System.Drawing.Point(138, 409)
        Me.txtNCDAuctionStatus.Name = "txtNCDAuctionStatus"
        Me.txtNCDAuctionStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAuctionStatus.TabIndex = 208
        Me.txtNCDAuctionStatus.Text = ""
        '
        'txtNCDIssueRate
        '
        Me.txtNCDIssueRate.BackColor = System.Drawing.Color.White
        Me.txtNCDIssueRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDIssueRate.Location = New System.Drawing.Point(416, 8)
        Me.txtNCDIssueRate.Name = "txtNCDIssueRate"
        Me.txtNCDIssueRate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDIssueRate.TabIndex = 209
        Me.txtNCDIssueRate.Text = ""
        '
        'txtNCDInterestPayment
        '
        Me.txtNCDInterestPayment.BackColor = System.Drawing.Color.White
        Me.txtNCDInterestPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDInterestPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDInterestPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDInterestPayment.Location = New System.Drawing.Point(416, 74)
        Me.txtNCDInterestPayment.Name = "txtNCDInterestPayment"
        Me.txtNCDInterestPayment.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDInterestPayment.TabIndex = 210
        Me.txtNCDInterestPayment.Text = ""
        '
        'txtNCDTickSize
        '
        Me.txtNCDTickSize.BackColor = System.Drawing.Color.White
        Me.txtNCDTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDTickSize.Location = New System.Drawing.Point(138, 453)
        Me.txtNCDTickSize.Name = "txtNCDTickSize"
        Me.txtNCDTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDTickSize.TabIndex = 212
        Me.txtNCDTickSize.Text = ""
        '
        'txtNCDName
        '
        Me.txtNCDName.BackColor = System.Drawing.Color.White
        Me.txtNCDName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDName.Location = New System.Drawing.Point(138, 475)
        Me.txtNCDName.Name = "txtNCDName"
        Me.txtNCDName.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDName.TabIndex = 213
        Me.txtNCDName.Text = ""
        '
        'txtNCDLowPriceRange
        '
        Me.txtNCDLowPriceRange.BackColor = System.Drawing.Color.White
        Me.txtNCDLowPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDLowPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDLowPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDLowPriceRange.Location = New System.Drawing.Point(416, 186)
        Me.txtNCDLowPriceRange.Name = "txtNCDLowPriceRange"
        Me.txtNCDLowPriceRange.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDLowPriceRange.TabIndex = 214
        Me.txtNCDLowPriceRange.Text = ""
        '
        'txtNCDHighPriceRange
        '
        Me.txtNCDHighPriceRange.BackColor = System.Drawing.Color.White
        Me.txtNCDHighPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDHighPriceRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDHighPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDHighPriceRange.Location = New System.Drawing.Point(416, 208)
        Me.txtNCDHighPriceRange.Name = "txtNCDHighPriceRange"
        Me.txtNCDHighPriceRange.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDHighPriceRange.TabIndex = 215
        Me.txtNCDHighPriceRange.Text = ""
        '
        'txtNCDEligibilityIndicator
        '
        Me.txtNCDEligibilityIndicator.BackColor = System.Drawing.Color.White
        Me.txtNCDEligibilityIndicator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDEligibilityIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDEligibilityIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDEligibilityIndicator.Location = New System.Drawing.Point(416, 275)
        Me.txtNCDEligibilityIndicator.Name = "txtNCDEligibilityIndicator"
        Me.txtNCDEligibilityIndicator.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDEligibilityIndicator.TabIndex = 216
        Me.txtNCDEligibilityIndicator.Text = ""
        '
        'txtNCDOldToken
        '
        Me.txtNCDOldToken.BackColor = System.Drawing.Color.White
        Me.txtNCDOldToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDOldToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDOldToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDOldToken.Location = New System.Drawing.Point(416, 386)
        Me.txtNCDOldToken.Name = "txtNCDOldToken"
        Me.txtNCDOldToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDOldToken.TabIndex = 217
        Me.txtNCDOldToken.Text = ""
        '
        'txtNCDAssetInstrument
        '
        Me.txtNCDAssetInstrument.BackColor = System.Drawing.Color.White
        Me.txtNCDAssetInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAssetInstrument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAssetInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAssetInstrument.Location = New System.Drawing.Point(416, 409)
        Me.txtNCDAssetInstrument.Name = "txtNCDAssetInstrument"
        Me.txtNCDAssetInstrument.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAssetInstrument.TabIndex = 218
        Me.txtNCDAssetInstrument.Text = ""
        '
        'txtNCDAssetName
        '
        Me.txtNCDAssetName.BackColor = System.Drawing.Color.White
        Me.txtNCDAssetName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAssetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAssetName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAssetName.Location = New System.Drawing.Point(416, 431)
        Me.txtNCDAssetName.Name = "txtNCDAssetName"
        Me.txtNCDAssetName.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAssetName.TabIndex = 219
        Me.txtNCDAssetName.Text = ""
        '
        'txtNCDAssetToken
        '
        Me.txtNCDAssetToken.BackColor = System.Drawing.Color.White
        Me.txtNCDAssetToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDAssetToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDAssetToken.Location = New System.Drawing.Point(416, 453)
        Me.txtNCDAssetToken.Name = "txtNCDAssetToken"
        Me.txtNCDAssetToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCDAssetToken.TabIndex = 220
        Me.txtNCDAssetToken.Text = ""
        '
        'txtNCDIntrinsicValue
        '
        Me.txtNCDIntrinsicValue.BackColor = System.Drawing.Color.White
        Me.txtNCDIntrinsicValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDIntrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDIntrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDIntrinsicValue.Location = New System.Drawing.Point(280, 856)
        Me.txtNCDIntrinsicValue.Name = "txtNCDIntrinsicValue"
        Me.txtNCDIntrinsicValue.Size = New System.Drawing.Size(152, 20)
        Me.txtNCDIntrinsicValue.TabIndex = 221
        Me.txtNCDIntrinsicValue.Text = ""
        Me.txtNCDIntrinsicValue.Visible = False
        '
        'txtNCDExtrinsicValue
        '
        Me.txtNCDExtrinsicValue.BackColor = System.Drawing.Color.White
        Me.txtNCDExtrinsicValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDExtrinsicValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDExtrinsicValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDExtrinsicValue.Location = New System.Drawing.Point(280, 880)
        Me.txtNCDExtrinsicValue.Name = "txtNCDExtrinsicValue"
        Me.txtNCDExtrinsicValue.Size = New System.Drawing.Size(152, 20)
        Me.txtNCDExtrinsicValue.TabIndex = 222
        Me.txtNCDExtrinsicValue.Text = ""
        Me.txtNCDExtrinsicValue.Visible = False
        '
        'txtNCDPurpose
        '
        Me.txtNCDPurpose.BackColor = System.Drawing.Color.White
        Me.txtNCDPurpose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDPurpose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDPurpose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDPurpose.Location = New System.Drawing.Point(272, 920)
        Me.txtNCDPurpose.Name = "txtNCDPurpose"
        Me.txtNCDPurpose.Size = New System.Drawing.Size(152, 20)
        Me.txtNCDPurpose.TabIndex = 223
        Me.txtNCDPurpose.Text = ""
        Me.txtNCDPurpose.Visible = False
        '
        'txtNCDLocalUpdateTime
        '
        Me.txtNCDLocalUpdateTime.BackColor = System.Drawing.Color.White
        Me.txtNCDLocalUpdateTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDLocalUpdateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDLocalUpdateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDLocalUpdateTime.Location = New System.Drawing.Point(80, 872)
        Me.txtNCDLocalUpdateTime.Name = "txtNCDLocalUpdateTime"
        Me.txtNCDLocalUpdateTime.Size = New System.Drawing.Size(56, 20)
        Me.txtNCDLocalUpdateTime.TabIndex = 224
        Me.txtNCDLocalUpdateTime.Text = ""
        Me.txtNCDLocalUpdateTime.Visible = False
        '
        'txtNCDSCID
        '
        Me.txtNCDSCID.BackColor = System.Drawing.Color.White
        Me.txtNCDSCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDSCID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDSCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDSCID.Location = New System.Drawing.Point(8, 848)
        Me.txtNCDSCID.Name = "txtNCDSCID"
        Me.txtNCDSCID.Size = New System.Drawing.Size(64, 20)
        Me.txtNCDSCID.TabIndex = 225
        Me.txtNCDSCID.Text = ""
        Me.txtNCDSCID.Visible = False
        '
        'txtNCDCreatedBy
        '
        Me.txtNCDCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCDCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDCreatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDCreatedBy.Location = New System.Drawing.Point(8, 952)
        Me.txtNCDCreatedBy.Name = "txtNCDCreatedBy"
        Me.txtNCDCreatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNCDCreatedBy.TabIndex = 226
        Me.txtNCDCreatedBy.Text = ""
        Me.txtNCDCreatedBy.Visible = False
        '
        'txtNCDCreatedAt
        '
        Me.txtNCDCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCDCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDCreatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDCreatedAt.Location = New System.Drawing.Point(8, 976)
        Me.txtNCDCreatedAt.Name = "txtNCDCreatedAt"
        Me.txtNCDCreatedAt.Size = New System.Drawing.Size(64, 20)
        Me.txtNCDCreatedAt.TabIndex = 227
        Me.txtNCDCreatedAt.Text = ""
        Me.txtNCDCreatedAt.Visible = False
        '
        'txtNCDLastUpdatedBy
        '
        Me.txtNCDLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCDLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDLastUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDLastUpdatedBy.Location = New System.Drawing.Point(8, 1000)
        Me.txtNCDLastUpdatedBy.Name = "txtNCDLastUpdatedBy"
        Me.txtNCDLastUpdatedBy.Size = New System.Drawing.Size(64, 20)
        Me.txtNCDLastUpdatedBy.TabIndex = 228
        Me.txtNCDLastUpdatedBy.Text = ""
        Me.txtNCDLastUpdatedBy.Visible = False
        '
        'txtNCDLastUpdatedAt
        '
        Me.txtNCDLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCDLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDLastUpdatedAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDLastUpdatedAt.Location = New System.Drawing.Point(80, 1000)
        Me.txtNCDLastUpdatedAt.Name = "txtNCDLastUpdatedAt"
        Me.txtNCDLastUpdatedAt.Size = New System.Drawing.Size(56, 20)
        Me.txtNCDLastUpdatedAt.TabIndex = 229
        Me.txtNCDLastUpdatedAt.Text = ""
        Me.txtNCDLastUpdatedAt.Visible = False
        '
        'txtNCDFIELD1
        '
        Me.txtNCDFIELD1.BackColor = System.Drawing.Color.White
        Me.txtNCDFIELD1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDFIELD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDFIELD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDFIELD1.Location = New System.Drawing.Point(448, 864)
        Me.txtNCDFIELD1.Name = "txtNCDFIELD1"
        Me.txtNCDFIELD1.Size = New System.Drawing.Size(48, 20)
        Me.txtNCDFIELD1.TabIndex = 230
        Me.txtNCDFIELD1.Text = ""
        Me.txtNCDFIELD1.Visible = False
        '
        'txtNCDFIELD2
        '
        Me.txtNCDFIELD2.BackColor = System.Drawing.Color.White
        Me.txtNCDFIELD2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDFIELD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDFIELD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDFIELD2.Location = New System.Drawing.Point(448, 888)
        Me.txtNCDFIELD2.Name = "txtNCDFIELD2"
        Me.txtNCDFIELD2.Size = New System.Drawing.Size(48, 20)
        Me.txtNCDFIELD2.TabIndex = 231
        Me.txtNCDFIELD2.Text = ""
        Me.txtNCDFIELD2.Visible = False
        '
        'txtNCDFIELD3
        '
        Me.txtNCDFIELD3.BackColor = System.Drawing.Color.White
        Me.txtNCDFIELD3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDFIELD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDFIELD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDFIELD3.Location = New System.Drawing.Point(448, 912)
        Me.txtNCDFIELD3.Name = "txtNCDFIELD3"
        Me.txtNCDFIELD3.Size = New System.Drawing.Size(48, 20)
        Me.txtNCDFIELD3.TabIndex = 232
        Me.txtNCDFIELD3.Text = ""
        Me.txtNCDFIELD3.Visible = False
        '
        'txtNCDFIELD4
        '
        Me.txtNCDFIELD4.BackColor = System.Drawing.Color.White
        Me.txtNCDFIELD4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDFIELD4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDFIELD4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDFIELD4.Location = New System.Drawing.Point(448, 936)
        Me.txtNCDFIELD4.Name = "txtNCDFIELD4"
        Me.txtNCDFIELD4.Size = New System.Drawing.Size(48, 20)
        Me.txtNCDFIELD4.TabIndex = 233
        Me.txtNCDFIELD4.Text = ""
        Me.txtNCDFIELD4.Visible = False
        '
        'txtNCDROWSTATE
        '
        Me.txtNCDROWSTATE.BackColor = System.Drawing.Color.White
        Me.txtNCDROWSTATE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCDROWSTATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtNCDROWSTATE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCDROWSTATE.Location = New System.Drawing.Point(8, 872)
        Me.txtNCDROWSTATE.Name = "txtNCDROWSTATE"
        Me.txtNCDROWSTATE.Size = New System.Drawing.Size(64, 20)
        Me.txtNCDROWSTATE.TabIndex = 234
        Me.txtNCDROWSTATE.Text = ""
        Me.txtNCDROWSTATE.Visible = False
        '
        'NCDToken
        '
        Me.NCDToken.AutoSize = True
        Me.NCDToken.BackColor = System.Drawing.SystemColors.Control
        Me.NCDToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDToken.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDToken.Location = New System.Drawing.Point(16, 8)
        Me.NCDToken.Name = "NCDToken"
        Me.NCDToken.Size = New System.Drawing.Size(43, 16)
        Me.NCDToken.SkipBackColorOverride = False
        Me.NCDToken.SkipFontOverride = False
        Me.NCDToken.SkipForeColorOverride = False
        Me.NCDToken.TabIndex = 145
        Me.NCDToken.Text = " Token"
        '
        'NCDInstrumentName
        '
        Me.NCDInstrumentName.AutoSize = True
        Me.NCDInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.NCDInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDInstrumentName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.NCDInstrumentName.Name = "NCDInstrumentName"
        Me.NCDInstrumentName.Size = New System.Drawing.Size(94, 16)
        Me.NCDInstrumentName.SkipBackColorOverride = False
        Me.NCDInstrumentName.SkipFontOverride = False
        Me.NCDInstrumentName.SkipForeColorOverride = False
        Me.NCDInstrumentName.TabIndex = 146
        Me.NCDInstrumentName.Text = "  InstrumentName"
        '
        'NCDSymbol
        '
        Me.NCDSymbol.AutoSize = True
        Me.NCDSymbol.BackColor = System.Drawing.SystemColors.Control
        Me.NCDSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDSymbol.Location = New System.Drawing.Point(16, 52)
        Me.NCDSymbol.Name = "NCDSymbol"
        Me.NCDSymbol.Size = New System.Drawing.Size(48, 16)
        Me.NCDSymbol.SkipBackColorOverride = False
        Me.NCDSymbol.SkipFontOverride = False
        Me.NCDSymbol.SkipForeColorOverride = False
        Me.NCDSymbol.TabIndex = 147
        Me.NCDSymbol.Text = "  Symbol"
        '
        'NCDSeries
        '
        Me.NCDSeries.AutoSize = True
        Me.NCDSeries.BackColor = System.Drawing.SystemColors.Control
        Me.NCDSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDSeries.Location = New System.Drawing.Point(16, 74)
        Me.NCDSeries.Name = "NCDSeries"
        Me.NCDSeries.Size = New System.Drawing.Size(42, 16)
        Me.NCDSeries.SkipBackColorOverride = False
        Me.NCDSeries.SkipFontOverride = False
        Me.NCDSeries.SkipForeColorOverride = False
        Me.NCDSeries.TabIndex = 148
        Me.NCDSeries.Text = "  Series"
        '
        'NCDExpiryDate
        '
        Me.NCDExpiryDate.AutoSize = True
        Me.NCDExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDExpiryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDExpiryDate.Location = New System.Drawing.Point(16, 97)
        Me.NCDExpiryDate.Name = "NCDExpiryDate"
        Me.NCDExpiryDate.Size = New System.Drawing.Size(67, 16)
        Me.NCDExpiryDate.SkipBackColorOverride = False
        Me.NCDExpiryDate.SkipFontOverride = False
        Me.NCDExpiryDate.SkipForeColorOverride = False
        Me.NCDExpiryDate.TabIndex = 149
        Me.NCDExpiryDate.Text = " ExpiryDate"
        '
        'NCDStrikePrice
        '
        Me.NCDStrikePrice.AutoSize = True
        Me.NCDStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.NCDStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDStrikePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDStrikePrice.Location = New System.Drawing.Point(16, 119)
        Me.NCDStrikePrice.Name = "NCDStrikePrice"
        Me.NCDStrikePrice.Size = New System.Drawing.Size(66, 16)
        Me.NCDStrikePrice.SkipBackColorOverride = False
        Me.NCDStrikePrice.SkipFontOverride = False
        Me.NCDStrikePrice.SkipForeColorOverride = False
        Me.NCDStrikePrice.TabIndex = 150
        Me.NCDStrikePrice.Text = " StrikePrice"
        '
        'NCDOptionType
        '
        Me.NCDOptionType.AutoSize = True
        Me.NCDOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.NCDOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDOptionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDOptionType.Location = New System.Drawing.Point(16, 141)
        Me.NCDOptionType.Name = "NCDOptionType"
        Me.NCDOptionType.Size = New System.Drawing.Size(69, 16)
        Me.NCDOptionType.SkipBackColorOverride = False
        Me.NCDOptionType.SkipFontOverride = False
        Me.NCDOptionType.SkipForeColorOverride = False
        Me.NCDOptionType.TabIndex = 151
        Me.NCDOptionType.Text = "  OptionType"
        '
        'NCDCALevel
        '
        Me.NCDCALevel.AutoSize = True
        Me.NCDCALevel.BackColor = System.Drawing.SystemColors.Control
        Me.NCDCALevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDCALevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDCALevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDCALevel.Location = New System.Drawing.Point(16, 163)
        Me.NCDCALevel.Name = "NCDCALevel"
        Me.NCDCALevel.Size = New System.Drawing.Size(57, 16)
        Me.NCDCALevel.SkipBackColorOverride = False
        Me.NCDCALevel.SkipFontOverride = False
        Me.NCDCALevel.SkipForeColorOverride = False
        Me.NCDCALevel.TabIndex = 152
        Me.NCDCALevel.Text = " CA Level"
        '
        'NCDPermittedToTrade
        '
        Me.NCDPermittedToTrade.AutoSize = True
        Me.NCDPermittedToTrade.BackColor = System.Drawing.SystemColors.Control
        Me.NCDPermittedToTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDPermittedToTrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDPermittedToTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDPermittedToTrade.Location = New System.Drawing.Point(16, 186)
        Me.NCDPermittedToTrade.Name = "NCDPermittedToTrade"
        Me.NCDPermittedToTrade.Size = New System.Drawing.Size(103, 16)
        Me.NCDPermittedToTrade.SkipBackColorOverride = False
        Me.NCDPermittedToTrade.SkipFontOverride = False
        Me.NCDPermittedToTrade.SkipForeColorOverride = False
        Me.NCDPermittedToTrade.TabIndex = 153
        Me.NCDPermittedToTrade.Text = " PermittedToTrade"
        '
        'NCDIssuedCapital
        '
        Me.NCDIssuedCapital.AutoSize = True
        Me.NCDIssuedCapital.BackColor = System.Drawing.SystemColors.Control
        Me.NCDIssuedCapital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDIssuedCapital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDIssuedCapital.Location = New System.Drawing.Point(16, 208)
        Me.NCDIssuedCapital.Name = "NCDIssuedCapital"
        Me.NCDIssuedCapital.Size = New System.Drawing.Size(83, 16)
        Me.NCDIssuedCapital.SkipBackColorOverride = False
        Me.NCDIssuedCapital.SkipFontOverride = False
        Me.NCDIssuedCapital.SkipForeColorOverride = False
        Me.NCDIssuedCapital.TabIndex = 154
        Me.NCDIssuedCapital.Text = " Issued Capital"
        '
        'NCDWarningPercent
        '
        Me.NCDWarningPercent.AutoSize = True
        Me.NCDWarningPercent.BackColor = System.Drawing.SystemColors.Control
        Me.NCDWarningPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDWarningPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDWarningPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDWarningPercent.Location = New System.Drawing.Point(544, 7)
        Me.NCDWarningPercent.Name = "NCDWarningPercent"
        Me.NCDWarningPercent.Size = New System.Drawing.Size(99, 16)
        Me.NCDWarningPercent.SkipBackColorOverride = False
        Me.NCDWarningPercent.SkipFontOverride = False
        Me.NCDWarningPercent.SkipForeColorOverride = False
        Me.NCDWarningPercent.TabIndex = 155
        Me.NCDWarningPercent.Text = " Warning Quantity"
        '
        'NCDFreezePercent
        '
        Me.NCDFreezePercent.AutoSize = True
        Me.NCDFreezePercent.BackColor = System.Drawing.SystemColors.Control
        Me.NCDFreezePercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDFreezePercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDFreezePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDFreezePercent.Location = New System.Drawing.Point(544, 30)
        Me.NCDFreezePercent.Name = "NCDFreezePercent"
        Me.NCDFreezePercent.Size = New System.Drawing.Size(92, 16)
        Me.NCDFreezePercent.SkipBackColorOverride = False
        Me.NCDFreezePercent.SkipFontOverride = False
        Me.NCDFreezePercent.SkipForeColorOverride = False
        Me.NCDFreezePercent.TabIndex = 156
        Me.NCDFreezePercent.Text = " Freeze Quantity"
        '
        'NCDCreditRating
        '
        Me.NCDCreditRating.AutoSize = True
        Me.NCDCreditRating.BackColor = System.Drawing.SystemColors.Control
        Me.NCDCreditRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDCreditRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDCreditRating.Location = New System.Drawing.Point(16, 230)
        Me.NCDCreditRating.Name = "NCDCreditRating"
        Me.NCDCreditRating.Size = New System.Drawing.Size(78, 16)
        Me.NCDCreditRating.SkipBackColorOverride = False
        Me.NCDCreditRating.SkipFontOverride = False
        Me.NCDCreditRating.SkipForeColorOverride = False
        Me.NCDCreditRating.TabIndex = 157
        Me.NCDCreditRating.Text = " Credit Rating"
        '
        'NCDNormalStatus
        '
        Me.NCDNormalStatus.AutoSize = True
        Me.NCDNormalStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCDNormalStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDNormalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDNormalStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDNormalStatus.Location = New System.Drawing.Point(16, 275)
        Me.NCDNormalStatus.Name = "NCDNormalStatus"
        Me.NCDNormalStatus.Size = New System.Drawing.Size(83, 16)
        Me.NCDNormalStatus.SkipBackColorOverride = False
        Me.NCDNormalStatus.SkipFontOverride = False
        Me.NCDNormalStatus.SkipForeColorOverride = False
        Me.NCDNormalStatus.TabIndex = 158
        Me.NCDNormalStatus.Text = " Normal Status"
        '
        'NCDOddlotStatus
        '
        Me.NCDOddlotStatus.AutoSize = True
        Me.NCDOddlotStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCDOddlotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDOddlotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDOddlotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDOddlotStatus.Location = New System.Drawing.Point(16, 319)
        Me.NCDOddlotStatus.Name = "NCDOddlotStatus"
        Me.NCDOddlotStatus.Size = New System.Drawing.Size(87, 16)
        Me.NCDOddlotStatus.SkipBackColorOverride = False
        Me.NCDOddlotStatus.SkipFontOverride = False
        Me.NCDOddlotStatus.SkipForeColorOverride = False
        Me.NCDOddlotStatus.TabIndex = 159
        Me.NCDOddlotStatus.Text = " Odd Lot Status"
        '
        'NCDSpotStatus
        '
        Me.NCDSpotStatus.AutoSize = True
        Me.NCDSpotStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCDSpotStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDSpotStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDSpotStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDSpotStatus.Location = New System.Drawing.Point(16, 364)
        Me.NCDSpotStatus.Name = "NCDSpotStatus"
        Me.NCDSpotStatus.Size = New System.Drawing.Size(70, 16)
        Me.NCDSpotStatus.SkipBackColorOverride = False
        Me.NCDSpotStatus.SkipFontOverride = False
        Me.NCDSpotStatus.SkipForeColorOverride = False
        Me.NCDSpotStatus.TabIndex = 160
        Me.NCDSpotStatus.Text = " Spot Status"
        '
        'NCDAuctionStatus
        '
        Me.NCDAuctionStatus.AutoSize = True
        Me.NCDAuctionStatus.BackColor = System.Drawing.SystemColors.Control
        Me.NCDAuctionStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDAuctionStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDAuctionStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDAuctionStatus.Location = New System.Drawing.Point(16, 409)
        Me.NCDAuctionStatus.Name = "NCDAuctionStatus"
        Me.NCDAuctionStatus.Size = New System.Drawing.Size(85, 16)
        Me.NCDAuctionStatus.SkipBackColorOverride = False
        Me.NCDAuctionStatus.SkipFontOverride = False
        Me.NCDAuctionStatus.SkipForeColorOverride = False
        Me.NCDAuctionStatus.TabIndex = 161
        Me.NCDAuctionStatus.Text = " Auction Status"
        '
        'NCDIssueRate
        '
        Me.NCDIssueRate.AutoSize = True
        Me.NCDIssueRate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDIssueRate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDIssueRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDIssueRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDIssueRate.Location = New System.Drawing.Point(280, 8)
        Me.NCDIssueRate.Name = "NCDIssueRate"
        Me.NCDIssueRate.Size = New System.Drawing.Size(66, 16)
        Me.NCDIssueRate.SkipBackColorOverride = False
        Me.NCDIssueRate.SkipFontOverride = False
        Me.NCDIssueRate.SkipForeColorOverride = False
        Me.NCDIssueRate.TabIndex = 162
        Me.NCDIssueRate.Text = " Issue Rate"
        '
        'NCDIssueStartDate
        '
        Me.NCDIssueStartDate.AutoSize = True
        Me.NCDIssueStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDIssueStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDIssueStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDIssueStartDate.Location = New System.Drawing.Point(280, 30)
        Me.NCDIssueStartDate.Name = "NCDIssueStartDate"
        Me.NCDIssueStartDate.Size = New System.Drawing.Size(93, 16)
        Me.NCDIssueStartDate.SkipBackColorOverride = False
        Me.NCDIssueStartDate.SkipFontOverride = False
        Me.NCDIssueStartDate.SkipForeColorOverride = False
        Me.NCDIssueStartDate.TabIndex = 163
        Me.NCDIssueStartDate.Text = " Issue Start Date"
        '
        'NCDInterestPayment
        '
        Me.NCDInterestPayment.AutoSize = True
        Me.NCDInterestPayment.BackColor = System.Drawing.SystemColors.Control
        Me.NCDInterestPayment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDInterestPayment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDInterestPayment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDInterestPayment.Location = New System.Drawing.Point(280, 74)
        Me.NCDInterestPayment.Name = "NCDInterestPayment"
        Me.NCDInterestPayment.Size = New System.Drawing.Size(97, 16)
        Me.NCDInterestPayment.SkipBackColorOverride = False
        Me.NCDInterestPayment.SkipFontOverride = False
        Me.NCDInterestPayment.SkipForeColorOverride = False
        Me.NCDInterestPayment.TabIndex = 164
        Me.NCDInterestPayment.Text = " Interest Payment"
        '
        'NCDIssueMaturityDate
        '
        Me.NCDIssueMaturityDate.AutoSize = True
        Me.NCDIssueMaturityDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDIssueMaturityDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDIssueMaturityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDIssueMaturityDate.Location = New System.Drawing.Point(280, 52)
        Me.NCDIssueMaturityDate.Name = "NCDIssueMaturityDate"
        Me.NCDIssueMaturityDate.Size = New System.Drawing.Size(109, 16)
        Me.NCDIssueMaturityDate.SkipBackColorOverride = False
        Me.NCDIssueMaturityDate.SkipFontOverride = False
        Me.NCDIssueMaturityDate.SkipForeColorOverride = False
        Me.NCDIssueMaturityDate.TabIndex = 165
        Me.NCDIssueMaturityDate.Text = " Issue Maturity Date"
        '
        'NCDBoardLotQuantity
        '
        Me.NCDBoardLotQuantity.AutoSize = True
        Me.NCDBoardLotQuantity.BackColor = System.Drawing.SystemColors.Control
        Me.NCDBoardLotQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDBoardLotQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDBoardLotQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDBoardLotQuantity.Location = New System.Drawing.Point(16, 431)
        Me.NCDBoardLotQuantity.Name = "NCDBoardLotQuantity"
        Me.NCDBoardLotQuantity.Size = New System.Drawing.Size(106, 16)
        Me.NCDBoardLotQuantity.SkipBackColorOverride = False
        Me.NCDBoardLotQuantity.SkipFontOverride = False
        Me.NCDBoardLotQuantity.SkipForeColorOverride = False
        Me.NCDBoardLotQuantity.TabIndex = 166
        Me.NCDBoardLotQuantity.Text = " Board Lot Quantity"
        '
        'NCDTickSize
        '
        Me.NCDTickSize.AutoSize = True
        Me.NCDTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.NCDTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDTickSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDTickSize.Location = New System.Drawing.Point(16, 453)
        Me.NCDTickSize.Name = "NCDTickSize"
        Me.NCDTickSize.Size = New System.Drawing.Size(58, 16)
        Me.NCDTickSize.SkipBackColorOverride = False
        Me.NCDTickSize.SkipFontOverride = False
        Me.NCDTickSize.SkipForeColorOverride = False
        Me.NCDTickSize.TabIndex = 167
        Me.NCDTickSize.Text = " Tick Size"
        '
        'NCDName
        '
        Me.NCDName.AutoSize = True
        Me.NCDName.BackColor = System.Drawing.SystemColors.Control
        Me.NCDName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDName.Location = New System.Drawing.Point(16, 475)
        Me.NCDName.Name = "NCDName"
        Me.NCDName.Size = New System.Drawing.Size(40, 16)
        Me.NCDName.SkipBackColorOverride = False
        Me.NCDName.SkipFontOverride = False
        Me.NCDName.SkipForeColorOverride = False
        Me.NCDName.TabIndex = 168
        Me.NCDName.Text = "  Name"
        '
        'NCDListingDate
        '
        Me.NCDListingDate.AutoSize = True
        Me.NCDListingDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDListingDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDListingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDListingDate.Location = New System.Drawing.Point(280, 97)
        Me.NCDListingDate.Name = "NCDListingDate"
        Me.NCDListingDate.Size = New System.Drawing.Size(71, 16)
        Me.NCDListingDate.SkipBackColorOverride = False
        Me.NCDListingDate.SkipFontOverride = False
        Me.NCDListingDate.SkipForeColorOverride = False
        Me.NCDListingDate.TabIndex = 169
        Me.NCDListingDate.Text = " Listing Date"
        '
        'NCDExpulsionDate
        '
        Me.NCDExpulsionDate.AutoSize = True
        Me.NCDExpulsionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDExpulsionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDExpulsionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDExpulsionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDExpulsionDate.Location = New System.Drawing.Point(280, 119)
        Me.NCDExpulsionDate.Name = "NCDExpulsionDate"
        Me.NCDExpulsionDate.Size = New System.Drawing.Size(88, 16)
        Me.NCDExpulsionDate.SkipBackColorOverride = False
        Me.NCDExpulsionDate.SkipFontOverride = False
        Me.NCDExpulsionDate.SkipForeColorOverride = False
        Me.NCDExpulsionDate.TabIndex = 170
        Me.NCDExpulsionDate.Text = " Expulsion Date"
        '
        'NCDReAdmissionDate
        '
        Me.NCDReAdmissionDate.AutoSize = True
        Me.NCDReAdmissionDate.BackColor = System.Drawing.SystemColors.Control
        Me.NCDReAdmissionDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NCDReAdmissionDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.NCDReAdmissionDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NCDReAdmissionDate.Location = New System.Drawing.Point(280, 141)
        Me.NCDReAdmissionDate.Name = "NCDReAdmissionDate"
    End Sub

#End Region

End Class
