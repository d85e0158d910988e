Partial Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    Friend WithEvents dtOrderToTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFromTime As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnResetFilters As GUI.cmpButton

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnEditorder As GUI.cmpButton
    Friend WithEvents chkDoNotShowSLOrders As GUI.cmpCheckbox
    Private components As System.ComponentModel.IContainer
    Friend WithEvents dtOrderFromTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBook As GUI.cmpLabel
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents lblTrades As System.Windows.Forms.Label
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents plnSearchControlExtraControls As GUI.cmpPanel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
End Class
