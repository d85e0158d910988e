Partial Public Class frmContractMCX
    Inherits Global.GUI.cmpForm

#Region " Windows Form Designer generated code "

#End Region

End Class
