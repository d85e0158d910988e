Partial Class frmMypf
    Inherits GUI.cmpForm

    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents btnPnlclose As GUI.cmpButton
    Friend WithEvents btnScriptadd As GUI.cmpButton
    Friend WithEvents btnScrpitmodify As GUI.cmpButton
    Friend WithEvents btnScriptdelete As GUI.cmpButton
    Friend WithEvents mnuRightClick As System.Windows.Forms.ContextMenu
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.MenuItem
End Class
