Imports GUI.MyToolStripMenuItem
Imports Constants

Partial Public Class frmContractNCDEX
    Inherits GUI.cmpForm

End Class
