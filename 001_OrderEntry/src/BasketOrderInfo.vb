''' <summary>
''' Public-field record bundling an IScript reference, an integer quantity and two strings.
''' </summary>
Public Class BasketOrderInfo
    Public lobjIScript As Utilities.IScript
    Public lintQty As Integer
    Public lstrBuySell As String
    Public lstrIntraDel As String
End Class
