Partial Class frmOrderSlicing
    Inherits GUI.cmpForm

    Friend WithEvents btnStop As GUI.cmpButton
    Friend WithEvents btnSlice As GUI.cmpButton
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents ctlLoginBackOfficeID As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnQuotelDetails As GUI.cmpPanel
    Friend WithEvents pnlScripSearch As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
End Class
