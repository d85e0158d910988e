Partial Class frmPortfolioMapping
    Inherits GUI.cmpForm

    Friend WithEvents btnChangActualLot2 As GUI.cmpButton
    Friend WithEvents btnBuy As GUI.cmpButton
    Friend WithEvents btnSell As GUI.cmpButton
    Friend WithEvents grpLTP As GUI.cmpGroupBox
    Friend WithEvents grpBestBuy As GUI.cmpGroupBox
    Friend WithEvents grpBestSell As GUI.cmpGroupBox
    Friend WithEvents lblBestBuyCashPrice As GUI.cmpLabel
    Friend WithEvents lblBestBuyCashPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestBuyCalQty As GUI.cmpLabel
    Friend WithEvents lblBestSellCashPrice As GUI.cmpLabel
    Friend WithEvents lblBestSellCashPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestSellCalQty As GUI.cmpLabel
    Friend WithEvents pnlCalculatedPrice As GUI.cmpPanel
    Friend WithEvents lblBestBuyPrice As GUI.cmpLabel
    Friend WithEvents lblBestSellPrice As GUI.cmpLabel
    Friend WithEvents lblBestBuyPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestSellPriceVal As GUI.cmpLabel
    Friend WithEvents btnFetchPortfolioDetails As GUI.cmpButton
    Friend WithEvents cboChoice As GUI.cmpCombobox
    Friend WithEvents txtClientCode As GUI.cmpTextbox
    Friend WithEvents lblClientCode As GUI.cmpLabel
    Friend WithEvents lblBestSellCalQtyVal As GUI.cmpLabel
    Friend WithEvents lblBestBuyCalQtyVal As GUI.cmpLabel
End Class
