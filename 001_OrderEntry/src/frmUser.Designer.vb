Partial Class frmUser
    Inherits GUI.cmpForm

    Friend WithEvents chkAllowOnlyCurrentMonthTrading As GUI.cmpCheckbox
    Friend WithEvents chkExcludeFromSquareOff As GUI.cmpCheckbox
    Friend WithEvents grpEquity As GUI.cmpGroupBox
    Friend WithEvents grpder As GUI.cmpGroupBox
    Friend WithEvents rdoUserMarginDer As GUI.cmpRadioButton
    Friend WithEvents chkDontCheckDPForUser As GUI.cmpCheckbox
    Friend WithEvents CmpGroupBox1 As GUI.cmpGroupBox
    Friend WithEvents btnSetMTMAdmin As GUI.cmpButton
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtMTMUser As GUI.cmpTextbox
    Friend WithEvents chkDisplaySLBPosotion As GUI.cmpCheckbox
    Friend WithEvents chkAllowExchangeAlert As GUI.cmpCheckbox
    Friend WithEvents chkUpfrontMargin As GUI.cmpCheckbox
    Friend WithEvents chkUpfrontMarginForPoolT1 As GUI.cmpCheckbox
    Friend WithEvents chkViewOnlyUser As GUI.cmpCheckbox
    Friend WithEvents lblNonInstCLient As System.Windows.Forms.Label
    Friend WithEvents grpDepPref As GUI.cmpGroupBox
    Friend WithEvents pnlDepositPreferences As GUI.cmpPanel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents grpMultipleDepFlags As GUI.cmpGroupBox
    Friend WithEvents chkOTHERS_SEG_CFS As GUI.cmpCheckbox
    Friend WithEvents chkOTHERS_SEG_OtherDep As GUI.cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_CFS As GUI.cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_OtherDep As GUI.cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_CFS As GUI.cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_OtherDep As GUI.cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_CFS As GUI.cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_OtherDep As GUI.cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_CFS As GUI.cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_OtherDep As GUI.cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_CFS As GUI.cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_OtherDep As GUI.cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_CFS As GUI.cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_OtherDep As GUI.cmpCheckbox
    Friend WithEvents chkEQCFS As GUI.cmpCheckbox
    Friend WithEvents chkEQOtherDep As GUI.cmpCheckbox
    Friend WithEvents chkOTHERS_SEG_ManualColl As GUI.cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_ManualColl As GUI.cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_ManualColl As GUI.cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_ManualColl As GUI.cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_ManualColl As GUI.cmpCheckbox
End Class
