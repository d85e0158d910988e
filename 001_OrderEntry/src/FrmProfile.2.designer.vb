Partial Class frmProfile
    Inherits GUI.cmpForm

    Friend WithEvents btnSaveProfile As GUI.cmpButton
    Friend WithEvents btnDeleteProfile As GUI.cmpButton
    Friend WithEvents txtPFDescription As GUI.cmpTextbox
    Friend WithEvents lblPFDesc As GUI.cmpLabel
    Friend WithEvents txtPFName As GUI.cmpTextbox
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents btnAddProfile As GUI.cmpButton
    Friend WithEvents lblProfileId As GUI.cmpLabel
    Friend WithEvents txtPFID As GUI.cmpTextbox
    Friend WithEvents TabProfile As GUI.cmpTabControl
    Friend WithEvents TabPageUserConfig As GUI.cmpTabPage
    Friend WithEvents TabPageProfileDetails As GUI.cmpTabPage
    Friend WithEvents TabPageTradingRights As GUI.cmpTabPage
    Friend WithEvents TabPageContractMargin As GUI.cmpTabPage
    Friend WithEvents TabPageMarkToMarket As GUI.cmpTabPage
    Friend WithEvents TabPageRightsLimits As GUI.cmpTabPage
End Class
