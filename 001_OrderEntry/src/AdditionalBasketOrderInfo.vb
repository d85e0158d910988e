''' <summary>
''' Plain data holder with three public strings and one Int64, no behavior; strings start as Nothing
''' and the integer as 0.
''' </summary>
Public Class AdditionalBasketOrderInfo
    Public lstrProClient As String
    Public lstrBackOfficeID As String
    Public lstrClientType As String
    Public llngUserID As Int64
End Class
