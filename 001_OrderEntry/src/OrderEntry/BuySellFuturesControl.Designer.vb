Namespace OrderEntry
Partial Class BuySellFuturesControl
    Inherits BuySellControlBase

    Friend WithEvents lblExpDate As GUI.cmpLabel
    Friend WithEvents lblStrikePrc As GUI.cmpLabel
    Friend WithEvents lblOptType As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents lblProtPerc As GUI.cmpLabel
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents lblQtyMCX As GUI.cmpLabel
    Friend WithEvents lblPrice As GUI.cmpLabel
    Friend WithEvents lblDisclosedVolume As GUI.cmpLabel
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents lblProdType As GUI.cmpLabel
    Friend WithEvents lblOrderRetention As GUI.cmpLabel
    Friend WithEvents lblProCli As GUI.cmpLabel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblParticipantCode As GUI.cmpLabel
    Friend WithEvents lblUserRemarks As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents BkgrdWrk_PopulateSym As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblDMABrokers As GUI.cmpLabel
    Friend WithEvents lblGTDDate As GUI.cmpLabel
    Friend WithEvents pnlBkofficeId As GUI.cmpPanel
    Friend WithEvents btnBrokerage As GUI.cmpButton
End Class
End Namespace
