Partial Class frmUserDeposit
    Inherits GUI.cmpForm

    Friend WithEvents CmpLabel27 As GUI.cmpLabel
    Friend WithEvents CmpLabel28 As GUI.cmpLabel
    Friend WithEvents CmpLabel29 As GUI.cmpLabel
    Friend WithEvents lblAdhocAmount As GUI.cmpLabel
End Class
