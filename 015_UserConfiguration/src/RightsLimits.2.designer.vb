Partial Class RightsLimits
    Inherits GUI.cmpUserControl

    Friend WithEvents chkDefault As GUI.cmpCheckbox
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents txtRLUSID As GUI.cmpTextbox
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cboRLMarket As GUI.cmpCombobox
    Friend WithEvents lblRLMarket As GUI.cmpLabel
    Friend WithEvents lblRLMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lbxRLOrderType As ListBox
    Friend WithEvents txtRLPFID As GUI.cmpTextbox
    Friend WithEvents dtpRLValidTill As DateTimePicker
    Friend WithEvents txtRLMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents chkRLTradeTurnoverLimit As GUI.cmpCheckbox
    Friend WithEvents chkRLTradeGrossExposure As GUI.cmpCheckbox
    Friend WithEvents chkRLTradeNetExposure As GUI.cmpCheckbox
    Friend WithEvents chkRLBuyAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLSellAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLBuyOutStandingAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLTurnoverLimit As GUI.cmpCheckbox
    Friend WithEvents chkRLGrossExposur As GUI.cmpCheckbox
    Friend WithEvents chkRLNetExposure As GUI.cmpCheckbox
    Friend WithEvents chkRLTotalBuyAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLTotalSellAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLSellOutstandingAmount As GUI.cmpCheckbox
    Friend WithEvents lblRLLimitPercentage As GUI.cmpLabel
    Friend WithEvents lblRLPercentage As GUI.cmpLabel
    Friend WithEvents pnlRightsControls As GUI.cmpPanel
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents txtUSProfileId As GUI.cmpTextbox
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents cboUserProfileLevel As GUI.cmpCombobox
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents cboRLCategory As GUI.cmpCombobox
    Friend WithEvents lblCategory As GUI.cmpLabel
End Class
