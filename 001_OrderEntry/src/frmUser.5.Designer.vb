Partial Class frmUser
    Inherits GUI.cmpForm

    Friend WithEvents lblownerId As GUI.cmpLabel
    Friend WithEvents txtOwnerLoginId As GUI.cmpTextbox
    Friend WithEvents chkCheckGroupMargin As GUI.cmpCheckbox
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents chkInstitutional As GUI.cmpCheckbox
    Friend WithEvents chkUseVarMargin As GUI.cmpRadioButton
    Friend WithEvents chkUseUserMargin As GUI.cmpRadioButton
    Friend WithEvents chkUseHighestMargin As GUI.cmpRadioButton
    Friend WithEvents chkEnforceTradingRights As GUI.cmpCheckbox
    Friend WithEvents tapUserProfiles As GUI.cmpTabPage
    Friend WithEvents btnSaveUserProfiles As GUI.cmpButton
    Friend WithEvents btnEditUserProfiles As GUI.cmpButton
    Friend WithEvents btnCancelUserProfiles As GUI.cmpButton
    Friend WithEvents tapUserConfiguration As GUI.cmpTabPage
    Friend WithEvents tapCPCode As GUI.cmpTabPage
    Friend WithEvents ctlUserConfigurationDetails As UserConfiguration.UserConfigurationDetails
    Friend WithEvents chkAutoSquareOff As GUI.cmpCheckbox
    Friend WithEvents chkBlockTradingOnMTMCutOff As GUI.cmpCheckbox
    Friend WithEvents chkUseSpanMargin As GUI.cmpRadioButton
    Friend WithEvents chkUseSpanExposure As GUI.cmpRadioButton
    Friend WithEvents lblUSFIELD4 As GUI.cmpLabel
    Friend WithEvents chkAllowTradeModify As GUI.cmpCheckbox
    Friend WithEvents chkDontCheckDepositForUser As GUI.cmpCheckbox
    Friend WithEvents txtTrdCode As GUI.cmpTextbox
    Friend WithEvents lblAccessControl As GUI.cmpLabel
    Friend WithEvents cboAccessMode As GUI.cmpCombobox
    Friend WithEvents chkInstitutionClient As GUI.cmpCheckbox
    Friend WithEvents txtUSMobileNumber As GUI.cmpTextbox
    Friend WithEvents chkAllowBTST As GUI.cmpCheckbox
End Class
