''' <summary>
''' The market depth window that shows two scrips' keys in its token string ("key1~key2"), the
''' combined depth of an order screen; it shows and requests them as frmMarketByPrice does.
''' </summary>
Public Class frmCombinedMBP
    Inherits frmMarketByPrice

    Public Sub New()
        MyBase.New()
        Me.Name = "frmCombinedMBP"
    End Sub

End Class
