''' <summary>
''' One trigger rule of a UserAlert, with its hit count and last hit time. Type defaults to -1, and
''' every other number starts at zero.
''' </summary>
Public Class UserAlertDetails
    Public Property AlertID As Integer
    Public Property PriceType As Integer
    Public Property Type As Integer = -1
    Public Property ValueType As Integer
    Public Property Value As Long

    Public Property NoOfTimesHit As Integer
    Public Property LastHitAt As Date

    Public Property ArbitragePrice1 As Decimal
    Public Property ArbitragePrice2 As Decimal


End Class
