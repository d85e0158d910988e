Partial Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    Friend WithEvents dtOrderToTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFromTime As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnResetFilters As GUI.cmpButton

End Class
