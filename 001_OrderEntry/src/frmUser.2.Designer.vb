Imports GUI

Partial Class frmUser
    Inherits GUI.cmpForm

    Friend WithEvents chkEQ_DER_OPT_ManualColl As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_ManualColl As cmpCheckbox
    Friend WithEvents chkEQManualColl As cmpCheckbox
    Friend WithEvents chkOTHERS_SEG_Adhoc As cmpCheckbox
    Friend WithEvents chkOTHERS_SEG_DEPOSIT As cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_Adhoc As cmpCheckbox
    Friend WithEvents chkCOM_DER_OPT_Deposit As cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_Adhoc As cmpCheckbox
    Friend WithEvents chkCOM_DER_FUT_Deposit As cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_Adhoc As cmpCheckbox
    Friend WithEvents chkCUR_DER_OPT_Deposit As cmpCheckbox
    Friend WithEvents chkCUR_DER_FUT_Adhoc As cmpCheckbox
    Friend WithEvents chk_CUR_DER_FUT_Deposit As cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_Adhoc As cmpCheckbox
    Friend WithEvents chkEQ_DER_OPT_Deposit As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_Adhoc As cmpCheckbox
    Friend WithEvents chkEQ_DER_FUT_Deposit As cmpCheckbox
    Friend WithEvents chkEQAdhoc As cmpCheckbox
    Friend WithEvents chkEQDeposit As cmpCheckbox
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents lblRLTotalOrderValue As GUI.cmpLabel
    Friend WithEvents lblRLTotalNetQuantity As GUI.cmpLabel
    Friend WithEvents lblBuyOutstandingAmount As GUI.cmpLabel
    Friend WithEvents lblRLTotalBuyAmount As GUI.cmpLabel
    Friend WithEvents cboProduct As GUI.cmpCombobox
    Friend WithEvents pnlDelDepositPreferences As cmpPanel
    Friend WithEvents CmpLabel11 As cmpLabel
    Friend WithEvents CmpLabel12 As cmpLabel
    Friend WithEvents CmpLabel13 As cmpLabel
    Friend WithEvents CmpLabel14 As cmpLabel
    Friend WithEvents grpDeliveryMultipleDepFlags As cmpGroupBox
    Friend WithEvents chkOthers_CFS_Del As cmpCheckbox
    Friend WithEvents chkOthers_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkCommD_Opt_CFS_Del As cmpCheckbox
    Friend WithEvents chkCommD_Opt_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkCommD_Fut_CFS_Del As cmpCheckbox
    Friend WithEvents chkCommD_Fut_OtherDep_Del As cmpCheckbox
    Friend WithEvents chkCurrD_Opt_CFS_Del As cmpCheckbox
End Class
