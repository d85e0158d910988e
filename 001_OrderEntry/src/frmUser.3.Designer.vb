Partial Public Class frmUser
    Inherits GUI.cmpForm

    Friend WithEvents chkCurrD_Opt_OtherDep_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Fut_CFS_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Fut_OtherDep_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Opt_CFS_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Opt_OtherDep_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Fut_CFS_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Fut_OtherDep_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQCFS_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQOtherDep_Del As GUI.cmpCheckbox
    Friend WithEvents chkOthers_Manual_Del As GUI.cmpCheckbox
    Friend WithEvents chkCommD_Opt_Manual_Del As GUI.cmpCheckbox
    Friend WithEvents chkCommD_Fut_Manual_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Manual_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Fut_ManualColl_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Opt_Manual_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Fut_ManualColl_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQManualColl_Del As GUI.cmpCheckbox
    Friend WithEvents chkOthers_Adhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkOthers_Deposit_Del As GUI.cmpCheckbox
    Friend WithEvents chkCommD_Opt_Adhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkCommD_Opt_Deposit_Del As GUI.cmpCheckbox
    Friend WithEvents chkCommD_Fut_Adhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkCommD_Fut_Deposit_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Adhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Opt_Deposit_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Adhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkCurrD_Fut_Deposit_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Opt_Adhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Opt_Deposit_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Fut_Adhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQD_Fut_Deposit_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQAdhoc_Del As GUI.cmpCheckbox
    Friend WithEvents chkEQDeposit_Del As GUI.cmpCheckbox
End Class
