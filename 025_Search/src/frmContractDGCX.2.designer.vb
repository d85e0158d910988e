Partial Class frmContractDGCX
    Inherits GUI.cmpForm

    Friend WithEvents lblGBRemarks As GUI.cmpLabel
    Friend WithEvents txtGBRemarks As GUI.cmpTextbox
    Friend WithEvents txtGBID As GUI.cmpTextbox
    Friend WithEvents txtGBSequenceId As GUI.cmpTextbox
    Friend WithEvents txtGBCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtGBCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtGBRowState As GUI.cmpTextbox
    Friend WithEvents txtGBField4 As GUI.cmpTextbox
    Friend WithEvents txtGBField3 As GUI.cmpTextbox
    Friend WithEvents txtGBField2 As GUI.cmpTextbox
    Friend WithEvents txtGBField1 As GUI.cmpTextbox
    Friend WithEvents txtGBLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtGBLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents lblMaxOrderSize As GUI.cmpLabel
    Friend WithEvents lblMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lblDPR As GUI.cmpLabel
    Friend WithEvents txtGBSpecification As GUI.cmpTextbox
    Friend WithEvents txtGBDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents lblSpecification As GUI.cmpLabel
    Friend WithEvents txtGBMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents txtGBMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents lblGeneralNumerator As GUI.cmpLabel
    Friend WithEvents lblGeneralDenominator As GUI.cmpLabel
    Friend WithEvents lblPriceNumerator As GUI.cmpLabel
    Friend WithEvents lblPriceDenominator As GUI.cmpLabel
    Friend WithEvents txtGBGeneralNumerator As GUI.cmpTextbox
    Friend WithEvents txtGBGeneralDenominator As GUI.cmpTextbox
    Friend WithEvents txtGBPriceDenominator As GUI.cmpTextbox
    Friend WithEvents txtGBPriceNumerator As GUI.cmpTextbox
    Friend WithEvents txtGBInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtGBLifeTimePriceRange As GUI.cmpTextbox
    Friend WithEvents lblGBLifeTimePriceRange As GUI.cmpLabel
End Class
