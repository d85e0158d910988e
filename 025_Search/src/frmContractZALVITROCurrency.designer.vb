Partial Class frmContractZALVITROCurrency
    Inherits GUI.cmpForm

    Friend WithEvents lblProductId As GUI.cmpLabel
    Friend WithEvents txtBCCProductId As GUI.cmpTextbox
    Friend WithEvents txtBCCProductType As GUI.cmpTextbox
    Friend WithEvents txtBCCProductCode As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetId As GUI.cmpTextbox
    Friend WithEvents txtBCCAssetType As GUI.cmpTextbox
    Friend WithEvents txtBCCScriptId As GUI.cmpTextbox
    Friend WithEvents lblProductType As GUI.cmpLabel
    Friend WithEvents lblProductCode As GUI.cmpLabel
    Friend WithEvents lblAssetType As GUI.cmpLabel
    Friend WithEvents lblScriptId As GUI.cmpLabel
    Friend WithEvents txtBCCSeriesType As GUI.cmpTextbox
    Friend WithEvents txtBCCSeriesName As GUI.cmpTextbox
    Friend WithEvents txtBCBCCultiplier As GUI.cmpTextbox
    Friend WithEvents lblSeriesType As GUI.cmpLabel
    Friend WithEvents txtBCCInstrumentType As GUI.cmpTextbox
    Friend WithEvents txtBSEilingDepth As GUI.cmpTextbox
    Friend WithEvents txtBCCCallPut As GUI.cmpTextbox
    Friend WithEvents txtBCCNearMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtBCCFarMonthSeriesId As GUI.cmpTextbox
    Friend WithEvents txtBCCContractMonth As GUI.cmpTextbox
    Friend WithEvents txtBCCDecimalLocator As GUI.cmpTextbox
    Friend WithEvents txtBCCSettlementType As GUI.cmpTextbox
    Friend WithEvents txtBCCPQFactor As GUI.cmpTextbox
    Friend WithEvents txtBCCTradingUnit As GUI.cmpTextbox
    Friend WithEvents lblTradingUnit As GUI.cmpLabel
    Friend WithEvents lblBCCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblBCCStrikePrice As GUI.cmpLabel
    Friend WithEvents lblBCCAssetCode As GUI.cmpLabel
    Friend WithEvents txtBCCOptionStyle As GUI.cmpTextbox
    Friend WithEvents txtBCCField1 As GUI.cmpTextbox
    Friend WithEvents txtBCCField2 As GUI.cmpTextbox
    Friend WithEvents txtBCCField3 As GUI.cmpTextbox
    Friend WithEvents txtBCCField4 As GUI.cmpTextbox
    Friend WithEvents txtBCCRowState As GUI.cmpTextbox
    Friend WithEvents lblBCCOptionType As GUI.cmpLabel
    Friend WithEvents txtBCCStartDate As GUI.cmpTextbox
    Friend WithEvents txtBCCSequenceId As GUI.cmpTextbox
    Friend WithEvents lblCeilingDepth As GUI.cmpLabel
    Friend WithEvents lblPriceQuotationFactor As GUI.cmpLabel
    Friend WithEvents lblSettlementType As GUI.cmpLabel
    Friend WithEvents lblDecimalLocator As GUI.cmpLabel
    Friend WithEvents lblFarMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblNearMonthSeriesId As GUI.cmpLabel
    Friend WithEvents lblCallPut As GUI.cmpLabel
    Friend WithEvents lblBCCTickSize As GUI.cmpLabel
    Friend WithEvents lblContractMonth As GUI.cmpLabel
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblSeriesName As GUI.cmpLabel
    Friend WithEvents lblAssetId As GUI.cmpLabel
    Friend WithEvents lblBCCExerciseStartDate As GUI.cmpLabel
    Friend WithEvents txtBCCMarketLot As GUI.cmpTextbox
    Friend WithEvents lblBCBCCarketLot As GUI.cmpLabel

End Class
