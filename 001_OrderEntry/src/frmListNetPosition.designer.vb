Partial Class frmListNetPosition
    Inherits GUI.cmpForm

    Friend WithEvents scNetPosition As SearchControl.SearchControl
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnResetFilters As GUI.cmpButton
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnPositionConversion As GUI.cmpButton
End Class
