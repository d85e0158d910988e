Partial Class frmUserAlerts

    Inherits GUI.cmpForm

    Friend WithEvents chkMBPSell As GUI.cmpCheckbox
    Friend WithEvents chkTradeVolume As GUI.cmpCheckbox
    Friend WithEvents chkLowerCircuit As GUI.cmpCheckbox
    Friend WithEvents chkIndex As GUI.cmpCheckbox
    Friend WithEvents chkUpperCircuit As GUI.cmpCheckbox
    Friend WithEvents cboIndex As GUI.cmpCombobox
    Friend WithEvents txtIndex As GUI.cmpTextbox
    Friend WithEvents gbxLevels As GUI.cmpGroupBox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents rbnArbitragePercent As GUI.cmpRadioButton
    Friend WithEvents rbnArbitrageAmount As GUI.cmpRadioButton
    Friend WithEvents chkUALTPChange As GUI.cmpCheckbox
    Friend WithEvents rbnUALTPChangePercent As GUI.cmpRadioButton
    Friend WithEvents rbnUALTPChangeAmount As GUI.cmpRadioButton
    Friend WithEvents txtUALTPChange As GUI.cmpTextbox
    Friend WithEvents cboUALTPChange As GUI.cmpCombobox
    Friend WithEvents chkUAIndexChange As GUI.cmpCheckbox
    Friend WithEvents txtUAIndexChange As GUI.cmpTextbox
    Friend WithEvents cboUAIndexChange As GUI.cmpCombobox
    Friend WithEvents pnlUAIndexChange As GUI.cmpPanel
    Friend WithEvents rbnUAIndexChangePercent As GUI.cmpRadioButton
    Friend WithEvents rbnUAIndexChangeAmount As GUI.cmpRadioButton
    Friend WithEvents txtUASymbol As GUI.AutoCompleteTextBox
    Friend WithEvents txtUASeries As GUI.cmpTextbox
    Friend WithEvents lblUASeries As GUI.cmpLabel
    Friend WithEvents lblUASymbol As GUI.cmpLabel
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents cboUAIndexName As GUI.cmpCombobox
    Friend WithEvents txtUABSEToken As GUI.cmpTextbox
    Friend WithEvents txtUALastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtUAFIELD4 As GUI.cmpTextbox
    Friend WithEvents lblUABSEToken As GUI.cmpLabel
    Friend WithEvents lblUAFIELD4 As GUI.cmpLabel
    Friend WithEvents lblUALastUpdatedAt As GUI.cmpLabel
    Friend WithEvents lblIndexId As GUI.cmpLabel
    Friend WithEvents txtIndexId As GUI.cmpTextbox
    Friend WithEvents chkTradeValue As GUI.cmpCheckbox
    Friend WithEvents txtTradeValue As GUI.cmpTextbox
    Friend WithEvents cboTradeValue As GUI.cmpCombobox
    Friend WithEvents lblRemarks As GUI.cmpLabel
    Friend WithEvents txtUAREMARKS As Windows.Forms.RichTextBox
    Friend WithEvents pnlUALTPChange As GUI.cmpPanel
    Friend WithEvents chkArbitrage As GUI.cmpCheckbox
    Friend WithEvents pnlArbitrage As GUI.cmpPanel
    Friend WithEvents txtArbitrage As GUI.cmpTextbox
    Friend WithEvents cboArbitrage As GUI.cmpCombobox
End Class
