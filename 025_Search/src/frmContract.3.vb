Partial Public Class frmContract
    Inherits GUI.cmpForm

End Class
