Partial Class TradingRights
    Inherits GUI.cmpUserControl

    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents lblInstName As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblTRGType As GUI.cmpLabel
    Friend WithEvents lblTRGBRID As GUI.cmpLabel
    Friend WithEvents lblUSERLEVEL As GUI.cmpLabel
    Friend WithEvents lblSecurityGroup As GUI.cmpLabel
    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtTRGExpiryDate As GUI.cmpTextbox
    Friend WithEvents lblOtherUsers As GUI.cmpLabel
    Friend WithEvents lblSelf As GUI.cmpLabel
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents txtTRGSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    Friend WithEvents Label1 As GUI.cmpLabel
    Friend WithEvents lblTRGSeries As GUI.cmpLabel
    Friend WithEvents txtTRGSeries As GUI.AutoCompleteTextBox
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboTRGMarket As GUI.cmpCombobox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents dtpTRGValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbxTRGOrderType As System.Windows.Forms.ListBox
    Friend WithEvents txtTRGPFID As GUI.cmpTextbox
    Friend WithEvents cboUserLevel As GUI.cmpCombobox
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents txtUSProfileId As GUI.cmpTextbox
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents lblOtherPermissions As GUI.cmpLabel
    Friend WithEvents chkBroadcastAllowed As GUI.cmpCheckbox
    Friend WithEvents chkProOrdersAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSelectALL As GUI.cmpCheckbox
    Friend WithEvents cboTRGCategory As GUI.cmpCombobox
    Friend WithEvents lblCategory As GUI.cmpLabel
    Friend WithEvents lblLevel As GUI.cmpLabel
    Friend WithEvents btnFindContract As GUI.cmpButton

End Class
