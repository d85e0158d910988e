''' <summary>
''' Adds order settings and progress (order type, trigger and limit price, price type, executed and
''' pending rounds and quantities, a start and end time, Max_Qty_To_Slice) to the StrategyDetails
''' record; the inherited list-view methods read and write only the base fields, so these values are
''' set and read directly.
''' </summary>
Public Class OrderSlicingDetails
    Inherits StrategyDetails

#Region "Property"
    Property OrderType As Short
    Property TriggerPrice As Double
    Property Price As Double
    Property ExecutedRounds As Integer
    Property PendingRounds As Integer
    Property ExecutedQty As Integer
    Property PendingQty As Integer
    Property PriceType As String
    Property StartTime As DateTime
    Property EndTime As DateTime
    Property Max_Qty_To_Slice As Integer
#End Region

End Class
