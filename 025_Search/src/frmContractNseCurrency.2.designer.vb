Partial Class frmContractNseCurrency
    Inherits GUI.cmpForm

    Friend WithEvents txtNCCReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNCCNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExpiryDate As GUI.cmpTextbox
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtNCCContractToken As GUI.cmpTextbox
    Friend WithEvents txtNCCInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCCContractMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCCOptRangeLowPrice As GUI.cmpTextbox
    Friend WithEvents txtNCCOptRangeHighPrice As GUI.cmpTextbox
    Friend WithEvents chkNCCEligibilityAuctionMarket As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilitySpotMarket As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilityOddLot As GUI.cmpCheckbox
    Friend WithEvents chkNCCEligibilityNormalMarket As GUI.cmpCheckbox
    Friend WithEvents txtNCCTradingStatusNormalMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusOddLot As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusSpotMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingStatusAuvtionMarket As GUI.cmpTextbox
    Friend WithEvents txtNSECorporatePurposeIntrestDividend As GUI.cmpTextbox
    Friend WithEvents txtNCCEligibilityNormalMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCWarningQty As GUI.cmpTextbox
    Friend WithEvents txtNCCVolFreezeQty As GUI.cmpTextbox
    Friend WithEvents txtNCCBoardLotQty As GUI.cmpTextbox
    Friend WithEvents txtNCCUnderlyingAssetSymbol As GUI.cmpTextbox
    Friend WithEvents NCCAdmissionDate As GUI.cmpLabel
End Class
