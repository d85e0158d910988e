''' <summary>
''' Plain mutable data holder for trade modification fields; its setters perform no validation or
''' conversion.
''' </summary>
Public Class TradeModification
    Public Property ModifiedQty As Integer
    Public Property BuySellIndicator As Short
    Public Property IntrdayDeliver As String
    Public Property SegmentID As Short
    Public Property SDID As String
End Class
