Partial Class frmUserSettings
    Inherits GUI.cmpForm
#Region " Windows Form Designer generated code "

    Friend WithEvents radOADefFocusYES As GUI.cmpRadioButton
    Friend WithEvents chk6LakhSeriesAlert As GUI.cmpCheckbox
    Friend WithEvents chkScripCode5LakhPrefix As GUI.cmpCheckbox
    Friend WithEvents chkAlwaysOpenAllInOrdEntry As GUI.cmpCheckbox
    Friend WithEvents chkEnableDPRCheck As GUI.cmpCheckbox
    Friend WithEvents cboTransCode As GUI.cmpCombobox
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents cboBackOfficeIdctl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents lblFocusOnDecFrac As GUI.cmpLabel
    Friend WithEvents lblDefDQInPerc As GUI.cmpLabel
    Friend WithEvents chkBeepOnReject As GUI.cmpCheckbox
    Friend WithEvents tbUserSearchSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents chkOpenInTab As GUI.cmpCheckbox
    Friend WithEvents chkFixAddScripWindow As GUI.cmpCheckbox
    Friend WithEvents GrpDefClient As GUI.cmpGroupBox
    Friend WithEvents RadDefClientId As GUI.cmpRadioButton
    Friend WithEvents RadAccountPrefix As GUI.cmpRadioButton
    Friend WithEvents cmpChkDisableNetposRefreshOnMenuClk As GUI.cmpCheckbox
    Friend WithEvents chkIsOrdbkOwnOnF3 As GUI.cmpCheckbox
    Friend WithEvents chkIsTrdbkOwnOnF8 As GUI.cmpCheckbox
    Friend WithEvents chkOrderQtyBlnkOnOpen As GUI.cmpCheckbox
    Friend WithEvents chkDisableSymInOrderEntry As GUI.cmpCheckbox
    Friend WithEvents btnReset As GUI.cmpButton
    Friend WithEvents CmpButton1 As GUI.cmpButton
    Friend WithEvents chkDefaultProAuction As GUI.cmpCheckbox
    Friend WithEvents txtAvgPrcDec As GUI.cmpTextbox
    Friend WithEvents lblAvgPrcDec As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents txtFilterTimeout As GUI.cmpTextbox
    Friend WithEvents chkAlwaysOpenAllInNetPos As GUI.cmpCheckbox
#End Region
End Class
