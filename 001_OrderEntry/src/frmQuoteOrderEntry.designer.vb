Partial Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    Friend WithEvents btnStop As GUI.cmpButton
    Friend WithEvents bntCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtDuration As GUI.cmpTextbox
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlSummary As GUI.cmpPanel
    Friend WithEvents lblCurrentSummary As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblBuy As System.Windows.Forms.Label
    Friend WithEvents lblSell As System.Windows.Forms.Label
    Friend WithEvents lblExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblQuantityExecuted As System.Windows.Forms.Label
    Friend WithEvents lblQuantityPending As System.Windows.Forms.Label
    Friend WithEvents lblBuyExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblBuyPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblBuyExecutedLots As System.Windows.Forms.Label
    Friend WithEvents lblBuyPendingLots As System.Windows.Forms.Label
    Friend WithEvents lblSellExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblSellPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblSellExecutedLots As System.Windows.Forms.Label
    Friend WithEvents lblSellPendingLots As System.Windows.Forms.Label
    Friend WithEvents btnTrade As GUI.cmpButton
    Friend WithEvents btnOrderDetails As GUI.cmpButton
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents pnlName As GUI.cmpPanel
    Friend WithEvents pnlExMktLogin As GUI.cmpPanel
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents ctlUserControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnQuotelDetails As GUI.cmpPanel
    Friend WithEvents pnlScripSearch As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkAutoUpgradeQuote As GUI.cmpCheckbox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
End Class
