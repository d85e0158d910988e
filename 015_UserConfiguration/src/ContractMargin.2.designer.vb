Partial Class ContractMargin
    Inherits GUI.cmpUserControl

End Class
