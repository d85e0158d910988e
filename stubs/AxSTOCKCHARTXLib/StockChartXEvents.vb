' Stand-in for the StockChartX ActiveX chart's AxSTOCKCHARTXLib wrapper: the event arguments and
' handlers of its events, with the fields that the chart code reads.
Namespace AxSTOCKCHARTXLib

    Public Class _DStockChartXEvents_EnumPriceStyleEvent
        Public priceStyle As Integer
        Public priceStyleName As String
        Public Sub New(ByVal priceStyle As Integer, ByVal priceStyleName As String)
            Me.priceStyle = priceStyle
            Me.priceStyleName = priceStyleName
        End Sub
    End Class

    Public Class _DStockChartXEvents_EnumIndicatorEvent
        Public indicatorID As Integer
        Public indicatorName As String
        Public Sub New(ByVal indicatorID As Integer, ByVal indicatorName As String)
            Me.indicatorID = indicatorID
            Me.indicatorName = indicatorName
        End Sub
    End Class

    Public Class _DStockChartXEvents_EnumSeriesEvent
        Public name As String
        Public panel As Integer
        Public Sub New(ByVal name As String, ByVal panel As Integer)
            Me.name = name
            Me.panel = panel
        End Sub
    End Class

    Public Class _DStockChartXEvents_PaintEvent
        Public panel As Integer
        Public Sub New(ByVal panel As Integer)
            Me.panel = panel
        End Sub
    End Class

    Public Class _DStockChartXEvents_UserDrawingCompleteEvent
        Public studyType As Integer
        Public name As String
        Public Sub New(ByVal studyType As Integer, ByVal name As String)
            Me.studyType = studyType
            Me.name = name
        End Sub
    End Class

    Public Class _DStockChartXEvents_SelectSeriesEvent
        Public name As String
        Public Sub New(ByVal name As String)
            Me.name = name
        End Sub
    End Class

    Public Class _DStockChartXEvents_MouseMoveEvent
        Public x As Integer
        Public y As Integer
        Public record As Integer
        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal record As Integer)
            Me.x = x
            Me.y = y
            Me.record = record
        End Sub
    End Class

    ''' <summary>The arguments of the item click, double-click and mouse-move events.</summary>
    Public Class _DStockChartXEvents_ItemEvent
        Public objectType As Integer
        Public name As String
        Public x As Integer
        Public y As Integer
        Public Sub New(ByVal objectType As Integer, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
            Me.objectType = objectType
            Me.name = name
            Me.x = x
            Me.y = y
        End Sub
    End Class

    ''' <summary>
    ''' The shared base class for the four item events belongs to this stub alone: the wrappers that
    ''' AxImp generates for an ActiveX control declare every event class on its own, so a handler
    ''' typed by that base compiles here but not against them.
    ''' </summary>
    Public Class _DStockChartXEvents_ItemLeftClickEvent
        Inherits _DStockChartXEvents_ItemEvent
        Public Sub New(ByVal objectType As Integer, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
            MyBase.New(objectType, name, x, y)
        End Sub
    End Class

    Public Class _DStockChartXEvents_ItemRightClickEvent
        Inherits _DStockChartXEvents_ItemEvent
        Public Sub New(ByVal objectType As Integer, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
            MyBase.New(objectType, name, x, y)
        End Sub
    End Class

    Public Class _DStockChartXEvents_ItemDoubleClickEvent
        Inherits _DStockChartXEvents_ItemEvent
        Public Sub New(ByVal objectType As Integer, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
            MyBase.New(objectType, name, x, y)
        End Sub
    End Class

    Public Class _DStockChartXEvents_ItemMouseMoveEvent
        Inherits _DStockChartXEvents_ItemEvent
        Public Sub New(ByVal objectType As Integer, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
            MyBase.New(objectType, name, x, y)
        End Sub
    End Class

    Public Class _DStockChartXEvents_TrendLinePenetrationEvent
        Public trendLineName As String
        Public direction As Integer
        Public Sub New(ByVal trendLineName As String, ByVal direction As Integer)
            Me.trendLineName = trendLineName
            Me.direction = direction
        End Sub
    End Class

    Public Delegate Sub _DStockChartXEvents_EnumPriceStyleEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_EnumPriceStyleEvent)
    Public Delegate Sub _DStockChartXEvents_EnumIndicatorEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_EnumIndicatorEvent)
    Public Delegate Sub _DStockChartXEvents_EnumSeriesEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_EnumSeriesEvent)
    Public Delegate Sub _DStockChartXEvents_PaintEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_PaintEvent)
    Public Delegate Sub _DStockChartXEvents_UserDrawingCompleteEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_UserDrawingCompleteEvent)
    Public Delegate Sub _DStockChartXEvents_SelectSeriesEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_SelectSeriesEvent)
    Public Delegate Sub _DStockChartXEvents_MouseMoveEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_MouseMoveEvent)
    Public Delegate Sub _DStockChartXEvents_ItemLeftClickEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_ItemLeftClickEvent)
    Public Delegate Sub _DStockChartXEvents_ItemRightClickEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_ItemRightClickEvent)
    Public Delegate Sub _DStockChartXEvents_ItemDoubleClickEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_ItemDoubleClickEvent)
    Public Delegate Sub _DStockChartXEvents_ItemMouseMoveEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_ItemMouseMoveEvent)
    Public Delegate Sub _DStockChartXEvents_TrendLinePenetrationEventHandler(ByVal sender As Object, ByVal e As _DStockChartXEvents_TrendLinePenetrationEvent)

End Namespace
