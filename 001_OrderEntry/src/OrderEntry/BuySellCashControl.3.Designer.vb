Imports GUI

Namespace OrderEntry
Partial Class BuySellCashControl
    Inherits BuySellControlBase

    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents txtPrice As GUI.cmpTextbox
    Friend WithEvents txtProtPercent As GUI.cmpTextbox
    Friend WithEvents txtTriggerPrice As GUI.cmpTextbox
End Class
End Namespace
