Partial Public Class frmContractMCX
    Inherits GUI.cmpForm

End Class
