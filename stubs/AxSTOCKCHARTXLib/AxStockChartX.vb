' Stand-in for the StockChartX ActiveX chart and its AxSTOCKCHARTXLib wrapper, which no package
' serves and Mono cannot host: a plain control that keeps the panels, series, values and drawn
' objects that the chart code gives it, draws the series as lines (volume as bars) with GDI+,
' zooms and scrolls over the records, saves and loads them, and raises the chart's mouse events.
' Records are numbered from 1 to RecordCount. Indicators are kept as series whose values the
' caller sets; this stand-in computes none.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms

Namespace AxSTOCKCHARTXLib

    Public Class AxStockChartX
        Inherits UserControl
        Implements ISupportInitialize

        ' Object type codes that the chart reports in its item events.
        Private Const otStockBarChart As Integer = 500
        Private Const otLineChart As Integer = 502
        Private Const otVolumeChart As Integer = 503
        Private Const otIndicator As Integer = 497
        Private Const otTextObject As Integer = 504
        Private Const otSymbolObject As Integer = 505
        Private Const otStaticTextObject As Integer = 510
        Private Const otLineObject As Integer = 601
        Private Const otLineStudyObject As Integer = 604
        Private Const HitDistance As Integer = 4

        Private Class Series
            Public Name As String
            Public Panel As Integer
            Public Type As Integer
            Public Color As Integer = ColorTranslator.ToOle(System.Drawing.Color.White)
            Public Weight As Integer = 1
            Public IsIndicator As Boolean
            Public IndicatorType As Integer
            Public ReadOnly JDates As New List(Of Double)
            Public ReadOnly Values As New List(Of Double)
            Public ReadOnly BarColors As New Dictionary(Of Integer, Integer)
            Public ReadOnly Params As New Dictionary(Of Integer, Object)
        End Class

        Private Class ChartObject
            Public Kind As Integer
            Public Name As String
            Public Panel As Integer
            Public Record As Integer
            Public Value As Double
            Public Record2 As Integer
            Public Value2 As Double
            Public Text As String
            Public Color As Integer
            Public X As Integer = -1
            Public Y As Integer = -1
        End Class

        Private ReadOnly mobjSeries As New List(Of Series)
        Private ReadOnly mobjPanelTops As New List(Of Integer)
        Private ReadOnly mobjObjects As New List(Of ChartObject)
        Private ReadOnly mobjYScales As New Dictionary(Of Integer, Double())
        Private ReadOnly mobjPriceStyleParams As New Dictionary(Of Integer, Double)
        Private mintFirstVisible As Integer = 1
        Private mintLastVisible As Integer = 0
        Private mblnShowAll As Boolean = True
        Private mintPendingStudy As Integer = -1
        Private mstrPendingStudyName As String
        Private mblnPendingZoom As Boolean
        Private mobjDragStart As Point?
        Private mstrLastTickSeries As String
        Private mdblLastTick As Double

        Public Event EnumPriceStyle As _DStockChartXEvents_EnumPriceStyleEventHandler
        Public Event EnumIndicator As _DStockChartXEvents_EnumIndicatorEventHandler
        Public Event EnumSeriesEvent As _DStockChartXEvents_EnumSeriesEventHandler
        Public Event PaintEvent As _DStockChartXEvents_PaintEventHandler
        Public Event UserDrawingComplete As _DStockChartXEvents_UserDrawingCompleteEventHandler
        Public Event SelectSeries As _DStockChartXEvents_SelectSeriesEventHandler
        Public Event MouseMoveEvent As _DStockChartXEvents_MouseMoveEventHandler
        Public Event ItemLeftClick As _DStockChartXEvents_ItemLeftClickEventHandler
        Public Event ItemRightClick As _DStockChartXEvents_ItemRightClickEventHandler
        Public Event ItemDoubleClick As _DStockChartXEvents_ItemDoubleClickEventHandler
        Public Event ItemMouseMove As _DStockChartXEvents_ItemMouseMoveEventHandler
        ''' <summary>Declared for the chart's handlers; this stand-in tracks no penetrations.</summary>
        Public Event TrendLinePenetration As _DStockChartXEvents_TrendLinePenetrationEventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "Settings"
        ''' <summary>The saved state of the ActiveX control; kept, not used.</summary>
        Public Property OcxState As AxHost.State
        Public Property Symbol As String = ""
        Public Property ChartForeColor As Color = Color.White
        Public Property ChartBackColor As Color = Color.Black
        Public Property Gridcolor As Color = Color.DimGray
        Public Property UpColor As Color = Color.Lime
        Public Property DownColor As Color = Color.Red
        Public Property BackGradientTop As Color = Color.Empty
        Public Property BackGradientBottom As Color = Color.Empty
        Public Property ValueViewGradientTop As Color = Color.Empty
        Public Property ValueViewGradientBottom As Color = Color.Empty
        Public Property HorizontalSeparatorColor As Color = Color.Gray
        Public Property HorizontalSeparators As Boolean
        Public Property XGrid As Boolean
        Public Property YGrid As Boolean
        ''' <summary>
        ''' ThreeDStyle, DarvasBoxes, DarvasStopPercent, the info-text, time-label and crosshair
        ''' switches, BarWidth, PriceStyle, ScaleType and Alignment are only stored in this stub: no
        ''' drawing code reads them, so the value scale always sits on the right and every series is
        ''' drawn the same way. The real chart changes its drawing by these settings.
        ''' </summary>
        Public Property ThreeDStyle As Boolean
        Public Property DarvasBoxes As Boolean
        Public Property DarvasStopPercent As Double
        Public Property DisplayInfoText As Boolean = True
        Public Property DisplayTitles As Boolean = True
        Public Property DisplayTitleBorder As Boolean
        Public Property ExtraTimePrecision As Boolean
        Public Property RealTimeXLabels As Boolean
        Public Property ShowRecordsForXLabels As Boolean
        Public Property CrossHairs As Boolean
        Public Property BarWidth As Integer = 1
        Public Property PriceStyle As Integer
        Public Property ScaleType As Integer = 1
        ''' <summary>Side of the value scale: 1 left, 2 right.</summary>
        Public Property Alignment As Integer = 2
        Public Property ScalePrecision As Integer = 2
        Public Property RightDrawingSpacePixels As Integer = 60

        Public Property PriceStyleParam(ByVal index As Integer) As Double
            Get
                Dim value As Double
                mobjPriceStyleParams.TryGetValue(index, value)
                Return value
            End Get
            Set(ByVal value As Double)
                mobjPriceStyleParams(index) = value
            End Set
        End Property

        Public Property SeriesColor(ByVal name As String) As Integer
            Get
                Return FindSeries(name).Color
            End Get
            Set(ByVal value As Integer)
                FindSeries(name).Color = value
            End Set
        End Property

        Public Property SeriesWeight(ByVal name As String) As Integer
            Get
                Return FindSeries(name).Weight
            End Get
            Set(ByVal value As Integer)
                FindSeries(name).Weight = value
            End Set
        End Property

        Public Property SeriesType(ByVal name As String) As Integer
            Get
                Return FindSeries(name).Type
            End Get
            Set(ByVal value As Integer)
                FindSeries(name).Type = value
            End Set
        End Property

        Public Property BarColor(ByVal record As Integer, ByVal name As String) As Integer
            Get
                Dim value As Integer
                If Not FindSeries(name).BarColors.TryGetValue(record, value) Then value = FindSeries(name).Color
                Return value
            End Get
            Set(ByVal value As Integer)
                FindSeries(name).BarColors(record) = value
            End Set
        End Property

        Public Sub SetSeriesUpDownColors(ByVal name As String, ByVal upColor As UInteger, ByVal downColor As UInteger)
            Dim s As Series = FindSeries(name)
            For record As Integer = 2 To s.Values.Count
                s.BarColors(record) = CInt(If(s.Values(record - 1) >= s.Values(record - 2), upColor, downColor))
            Next
        End Sub

        Public Property IndPropStr(ByVal name As String, ByVal index As Integer) As String
            Get
                Dim value As Object = Nothing
                FindSeries(name).Params.TryGetValue(index, value)
                Return CStr(value)
            End Get
            Set(ByVal value As String)
                FindSeries(name).Params(index) = value
            End Set
        End Property

        Public Property IndPropInt(ByVal name As String, ByVal index As Integer) As Integer
            Get
                Dim value As Object = Nothing
                FindSeries(name).Params.TryGetValue(index, value)
                Return CInt(If(value, 0))
            End Get
            Set(ByVal value As Integer)
                FindSeries(name).Params(index) = value
            End Set
        End Property

        Public Sub AddCustomIndDlgIndPropInt(ByVal name As String, ByVal paramType As Integer, ByVal value As Integer)
            FindSeries(name).Params(paramType) = value
        End Sub

        Public Sub AddCustomIndDlgIndPropStr(ByVal name As String, ByVal paramType As Integer, ByVal value As String)
            FindSeries(name).Params(paramType) = value
        End Sub

        Public Sub AddCustomIndDlgIndPropDbl(ByVal name As String, ByVal paramType As Integer, ByVal value As Double)
            FindSeries(name).Params(paramType) = value
        End Sub

        Public Sub set_ObjectColor(ByVal objectType As Integer, ByVal name As String, ByVal color As UInteger)
            For Each o As ChartObject In mobjObjects
                If o.Name = name Then o.Color = CInt(color)
            Next
            Invalidate()
        End Sub
#End Region

#Region "Panels and series"
        Public ReadOnly Property PanelCount As Integer
            Get
                Return mobjPanelTops.Count
            End Get
        End Property

        ''' <summary>The top pixel of a panel; a panel ends where the next begins.</summary>
        Public Property PanelY1(ByVal panel As Integer) As Integer
            Get
                Return mobjPanelTops(panel)
            End Get
            Set(ByVal value As Integer)
                mobjPanelTops(panel) = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Adds a panel below the others, sharing the height equally, and returns its index.</summary>
        Public Function AddChartPanel() As Integer
            mobjPanelTops.Add(0)
            For i As Integer = 0 To mobjPanelTops.Count - 1
                mobjPanelTops(i) = CInt(Height * i / mobjPanelTops.Count)
            Next
            Return mobjPanelTops.Count - 1
        End Function

        Public Sub AddSeries(ByVal name As String, ByVal seriesType As Integer, ByVal panel As Integer)
            If FindSeriesOrNothing(name) IsNot Nothing Then Return
            While panel >= mobjPanelTops.Count
                AddChartPanel()
            End While
            mobjSeries.Add(New Series With {.Name = name, .Type = seriesType, .Panel = panel})
        End Sub

        Public Sub AddIndicatorSeries(ByVal indicatorType As Integer, ByVal name As String, ByVal panel As Integer, ByVal userParams As Boolean)
            AddSeries(name, otLineChart, panel)
            Dim s As Series = FindSeries(name)
            s.IsIndicator = True
            s.IndicatorType = indicatorType
        End Sub

        Public Function GetIndicatorCountByType(ByVal indicatorType As Integer) As Integer
            Return mobjSeries.FindAll(Function(s) s.IsIndicator AndAlso s.IndicatorType = indicatorType).Count
        End Function

        ''' <summary>Gives an indicator its values, one for each record from the first.</summary>
        Public Sub SetCustomIndicatorData(ByVal name As String, ByVal data As Double(), ByVal userParams As Boolean)
            Dim s As Series = FindSeries(name)
            s.Values.Clear()
            s.JDates.Clear()
            Dim dates As Series = mobjSeries.Find(Function(x) Not x.IsIndicator AndAlso x.JDates.Count > 0)
            For i As Integer = 0 To data.Length - 1
                s.Values.Add(data(i))
                s.JDates.Add(If(dates IsNot Nothing AndAlso i < dates.JDates.Count, dates.JDates(i), i + 1))
            Next
        End Sub

        Public Sub RemoveSeries(ByVal name As String)
            Dim s As Series = FindSeriesOrNothing(name)
            If s Is Nothing Then Return
            mobjSeries.Remove(s)
            ' A panel left empty, other than the first, goes with its last series.
            If s.Panel > 0 AndAlso Not mobjSeries.Exists(Function(x) x.Panel = s.Panel) Then
                mobjPanelTops.RemoveAt(s.Panel)
                For Each other As Series In mobjSeries
                    If other.Panel > s.Panel Then other.Panel -= 1
                Next
            End If
        End Sub

        Public Sub RemoveAllSeries()
            mobjSeries.Clear()
            mobjPanelTops.Clear()
            mobjObjects.Clear()
            mobjYScales.Clear()
            ResetZoom()
        End Sub

        Public Function GetPanelBySeriesName(ByVal name As String) As Integer
            Dim s As Series = FindSeriesOrNothing(name)
            Return If(s Is Nothing, -1, s.Panel)
        End Function

        Public Sub EnumSeries()
            For Each s As Series In mobjSeries.ToArray()
                RaiseEvent EnumSeriesEvent(Me, New _DStockChartXEvents_EnumSeriesEvent(s.Name, s.Panel))
            Next
        End Sub

        ''' <summary>Lists the price styles this chart draws: the standard one.</summary>
        Public Sub EnumPriceStyles()
            RaiseEvent EnumPriceStyle(Me, New _DStockChartXEvents_EnumPriceStyleEvent(0, "Standard"))
        End Sub

        ''' <summary>Lists the indicators this chart computes: none, so nothing is raised.</summary>
        Public Sub EnumIndicators()
        End Sub

        Private Function FindSeriesOrNothing(ByVal name As String) As Series
            Return mobjSeries.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Function FindSeries(ByVal name As String) As Series
            Dim s As Series = FindSeriesOrNothing(name)
            If s Is Nothing Then Throw New ArgumentException("No series named " & name)
            Return s
        End Function
#End Region

#Region "Values"
        Public ReadOnly Property RecordCount As Integer
            Get
                Dim count As Integer = 0
                For Each s As Series In mobjSeries
                    count = Math.Max(count, s.Values.Count)
                Next
                Return count
            End Get
        End Property

        Public ReadOnly Property FirstVisibleRecord As Integer
            Get
                Return If(mblnShowAll, 1, mintFirstVisible)
            End Get
        End Property

        Public ReadOnly Property LastVisibleRecord As Integer
            Get
                Return If(mblnShowAll, RecordCount, Math.Min(mintLastVisible, RecordCount))
            End Get
        End Property

        ''' <summary>Adds a value at the date; a date already held replaces that record's value;
        ''' a value for a series that was never added is dropped.</summary>
        Public Sub AppendValue(ByVal name As String, ByVal jdate As Double, ByVal value As Double)
            Dim s As Series = FindSeriesOrNothing(name)
            If s Is Nothing Then Exit Sub
            Dim index As Integer = s.JDates.IndexOf(jdate)
            If index >= 0 Then
                s.Values(index) = value
            Else
                s.JDates.Add(jdate)
                s.Values.Add(value)
            End If
        End Sub

        Public Sub EditValue(ByVal name As String, ByVal jdate As Double, ByVal value As Double)
            Dim s As Series = FindSeries(name)
            Dim index As Integer = s.JDates.IndexOf(jdate)
            If index >= 0 Then s.Values(index) = value
        End Sub

        ''' <summary>The value of a record, or 0 when the record is not held.</summary>
        Public Function GetValue(ByVal name As String, ByVal record As Integer) As Double
            Dim s As Series = FindSeries(name)
            If record < 1 OrElse record > s.Values.Count Then Return 0
            Return s.Values(record - 1)
        End Function

        Public Function GetJDate(ByVal name As String, ByVal record As Integer) As Double
            Dim s As Series = FindSeries(name)
            If record < 1 OrElse record > s.JDates.Count Then Return 0
            Return s.JDates(record - 1)
        End Function

        Public Function GetMaxValue(ByVal name As String) As Double
            Dim s As Series = FindSeries(name)
            Return If(s.Values.Count = 0, 0, s.Values.Max())
        End Function

        Public Function GetMinValue(ByVal name As String) As Double
            Dim s As Series = FindSeries(name)
            Return If(s.Values.Count = 0, 0, s.Values.Min())
        End Function
#End Region

#Region "Zoom, scroll and scale"
        Public Sub ZoomIn(ByVal records As Integer)
            SetVisible(FirstVisibleRecord + records, LastVisibleRecord - records)
        End Sub

        Public Sub ZoomOut(ByVal records As Integer)
            SetVisible(FirstVisibleRecord - records, LastVisibleRecord + records)
        End Sub

        Public Sub ScrollLeft(ByVal records As Integer)
            Dim shift As Integer = Math.Min(records, FirstVisibleRecord - 1)
            SetVisible(FirstVisibleRecord - shift, LastVisibleRecord - shift)
        End Sub

        Public Sub ScrollRight(ByVal records As Integer)
            Dim shift As Integer = Math.Min(records, RecordCount - LastVisibleRecord)
            SetVisible(FirstVisibleRecord + shift, LastVisibleRecord + shift)
        End Sub

        Public Sub ResetZoom()
            mblnShowAll = True
            Invalidate()
        End Sub

        ''' <summary>The next drag across the chart selects the records to show.</summary>
        Public Sub ZoomUserDefined()
            mblnPendingZoom = True
        End Sub

        Private Sub SetVisible(ByVal first As Integer, ByVal last As Integer)
            first = Math.Max(1, first)
            last = Math.Min(RecordCount, last)
            If last - first < 1 Then Return
            mintFirstVisible = first
            mintLastVisible = last
            mblnShowAll = (first = 1 AndAlso last = RecordCount)
            Invalidate()
        End Sub

        Public Sub SetYScale(ByVal panel As Integer, ByVal max As Double, ByVal min As Double)
            mobjYScales(panel) = New Double() {min, max}
            Invalidate()
        End Sub

        Public Sub ResetYScale(ByVal panel As Integer)
            mobjYScales.Remove(panel)
            Invalidate()
        End Sub

        Private Function PlotWidth() As Integer
            Return Math.Max(1, Width - RightDrawingSpacePixels)
        End Function

        Public Function GetXPixel(ByVal record As Integer) As Integer
            Dim count As Integer = Math.Max(1, LastVisibleRecord - FirstVisibleRecord + 1)
            Return CInt((record - FirstVisibleRecord + 0.5) * PlotWidth() / count)
        End Function

        Private Function GetRecordByPixel(ByVal x As Integer) As Integer
            Dim count As Integer = Math.Max(1, LastVisibleRecord - FirstVisibleRecord + 1)
            Return Math.Min(LastVisibleRecord, Math.Max(FirstVisibleRecord, FirstVisibleRecord + CInt(Math.Floor(x * count / PlotWidth()))))
        End Function

        Private Function PanelBounds(ByVal panel As Integer) As Rectangle
            Dim top As Integer = mobjPanelTops(panel)
            Dim bottom As Integer = If(panel + 1 < mobjPanelTops.Count, mobjPanelTops(panel + 1), Height)
            Return New Rectangle(0, top, PlotWidth(), Math.Max(1, bottom - top))
        End Function

        Private Function PanelAt(ByVal y As Integer) As Integer
            For i As Integer = mobjPanelTops.Count - 1 To 0 Step -1
                If y >= mobjPanelTops(i) Then Return i
            Next
            Return 0
        End Function

        ''' <summary>The lowest and highest value shown in a panel.</summary>
        Private Function PanelRange(ByVal panel As Integer) As Double()
            Dim scale As Double() = Nothing
            If mobjYScales.TryGetValue(panel, scale) Then Return scale
            Dim min As Double = Double.MaxValue, max As Double = Double.MinValue
            For Each s As Series In mobjSeries
                If s.Panel <> panel Then Continue For
                For record As Integer = FirstVisibleRecord To Math.Min(LastVisibleRecord, s.Values.Count)
                    min = Math.Min(min, s.Values(record - 1))
                    max = Math.Max(max, s.Values(record - 1))
                Next
            Next
            If min > max Then Return New Double() {0, 1}
            If min = max Then Return New Double() {min - 1, max + 1}
            Return New Double() {min, max}
        End Function

        Private Function GetYPixel(ByVal panel As Integer, ByVal value As Double) As Integer
            Dim bounds As Rectangle = PanelBounds(panel)
            Dim range As Double() = PanelRange(panel)
            Return CInt(bounds.Bottom - 4 - (value - range(0)) * (bounds.Height - 18) / (range(1) - range(0)))
        End Function

        Public Function GetYValueByPixel(ByVal y As Integer) As Double
            Dim panel As Integer = PanelAt(y)
            If mobjPanelTops.Count = 0 Then Return 0
            Dim bounds As Rectangle = PanelBounds(panel)
            Dim range As Double() = PanelRange(panel)
            Return range(0) + (bounds.Bottom - 4 - y) * (range(1) - range(0)) / (bounds.Height - 18)
        End Function
#End Region

#Region "Drawn objects"
        Public Sub AddSymbolObject(ByVal panel As Integer, ByVal value As Double, ByVal record As Integer, ByVal symbolType As Integer, ByVal name As String, ByVal text As String)
            mobjObjects.Add(New ChartObject With {.Kind = otSymbolObject, .Panel = panel, .Value = value, .Record = record, .Name = name, .Text = text,
                                                  .Color = ColorTranslator.ToOle(If(symbolType = 2, DownColor, UpColor))})
        End Sub

        Public Sub AddSymbolObjectFromFile(ByVal panel As Integer, ByVal value As Double, ByVal record As Integer, ByVal fileName As String, ByVal name As String, ByVal text As String)
            ' The file name is ignored in this stub, which draws the default triangle in UpColor.
            ' The real chart shows the picture loaded from the file as the symbol.
            AddSymbolObject(panel, value, record, 0, name, text)
        End Sub

        ''' <summary>Places a symbol at the next click on the chart.</summary>
        Public Sub AddUserSymbolObject(ByVal symbolType As Integer, ByVal name As String, ByVal text As String)
            mobjObjects.Add(New ChartObject With {.Kind = otSymbolObject, .Record = -1, .Name = name, .Text = text,
                                                  .Color = ColorTranslator.ToOle(If(symbolType = 2, DownColor, UpColor))})
        End Sub

        ''' <summary>Places the text at the next click on the chart.</summary>
        Public Sub AddUserDefinedText(ByVal name As String)
            mobjObjects.Add(New ChartObject With {.Kind = otTextObject, .Record = -1, .Name = name, .Text = name,
                                                  .Color = ColorTranslator.ToOle(ChartForeColor)})
        End Sub

        Public Sub AddStaticText(ByVal panel As Integer, ByVal text As String, ByVal name As String, ByVal color As Integer, ByVal selectable As Boolean, ByVal x As Integer, ByVal y As Integer)
            mobjObjects.Add(New ChartObject With {.Kind = otStaticTextObject, .Panel = panel, .Text = text, .Name = name, .Color = color, .X = x, .Y = y})
        End Sub

        Public Sub AddHorizontalLine(ByVal panel As Integer, ByVal value As Double)
            mobjObjects.Add(New ChartObject With {.Kind = otLineObject, .Panel = panel, .Value = value, .Name = "HorizontalLine" & mobjObjects.Count,
                                                  .Color = ColorTranslator.ToOle(ChartForeColor)})
        End Sub

        ''' <summary>The next drag across the chart draws the study as a line between its ends.</summary>
        Public Sub DrawLineStudy(ByVal studyType As Integer, ByVal name As String)
            mintPendingStudy = studyType
            mstrPendingStudyName = name
        End Sub

        Public Sub RemoveObject(ByVal objectType As Integer, ByVal name As String)
            mobjObjects.RemoveAll(Function(o) o.Name = name)
        End Sub

        Public Sub ClearDrawings()
            mobjObjects.RemoveAll(Function(o) o.Kind = otLineStudyObject OrElse o.Kind = otLineObject)
        End Sub

        Public Sub ShowLastTick(ByVal name As String, ByVal value As Double)
            mstrLastTickSeries = name
            mdblLastTick = value
        End Sub
#End Region

#Region "Painting"
        ''' <summary>Redraws the chart with the values and settings given since the last paint.</summary>
        Public Shadows Sub Update()
            Invalidate()
            MyBase.Update()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            If BackGradientTop <> Color.Empty AndAlso BackGradientBottom <> Color.Empty AndAlso Height > 0 Then
                Using brush As New LinearGradientBrush(ClientRectangle, BackGradientTop, BackGradientBottom, LinearGradientMode.Vertical)
                    g.FillRectangle(brush, ClientRectangle)
                End Using
            Else
                g.Clear(ChartBackColor)
            End If
            Using fore As New SolidBrush(ChartForeColor), grid As New Pen(Gridcolor), separator As New Pen(HorizontalSeparatorColor)
                For panel As Integer = 0 To mobjPanelTops.Count - 1
                    Dim bounds As Rectangle = PanelBounds(panel)
                    If HorizontalSeparators AndAlso panel > 0 Then g.DrawLine(separator, 0, bounds.Top, Width, bounds.Top)
                    Dim range As Double() = PanelRange(panel)
                    For i As Integer = 0 To 4
                        Dim value As Double = range(0) + (range(1) - range(0)) * i / 4
                        Dim y As Integer = GetYPixel(panel, value)
                        If YGrid Then g.DrawLine(grid, 0, y, bounds.Right, y)
                        g.DrawString(value.ToString("F" & ScalePrecision), Font, fore, bounds.Right + 2, y - Font.Height \ 2)
                    Next
                    If XGrid Then
                        For i As Integer = 1 To 4
                            Dim x As Integer = bounds.Width * i \ 5
                            g.DrawLine(grid, x, bounds.Top, x, bounds.Bottom)
                        Next
                    End If
                    Dim title As String = ""
                    For Each s As Series In mobjSeries
                        If s.Panel <> panel Then Continue For
                        DrawSeries(g, s)
                        title &= s.Name & "  "
                    Next
                    If DisplayTitles Then g.DrawString(title, Font, fore, 2, bounds.Top + 1)
                    If DisplayTitleBorder Then g.DrawRectangle(grid, 1, bounds.Top + 1, CInt(g.MeasureString(title, Font).Width), Font.Height)
                    If mstrLastTickSeries IsNot Nothing AndAlso GetPanelBySeriesName(mstrLastTickSeries) = panel Then
                        g.DrawString(mdblLastTick.ToString("F" & ScalePrecision), Font, Brushes.Yellow, bounds.Right + 2, GetYPixel(panel, mdblLastTick) - Font.Height \ 2)
                    End If
                    DrawObjects(g, panel)
                    RaiseEvent PaintEvent(Me, New _DStockChartXEvents_PaintEvent(panel))
                Next
            End Using
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawSeries(ByVal g As Graphics, ByVal s As Series)
            Dim first As Integer = FirstVisibleRecord, last As Integer = Math.Min(LastVisibleRecord, s.Values.Count)
            Dim baseY As Integer = PanelBounds(s.Panel).Bottom - 4
            Dim points As New List(Of Point)
            For record As Integer = first To last
                Dim x As Integer = GetXPixel(record), y As Integer = GetYPixel(s.Panel, s.Values(record - 1))
                Dim ole As Integer
                If Not s.BarColors.TryGetValue(record, ole) Then ole = s.Color
                If s.Type = otVolumeChart Then
                    Using pen As New Pen(ColorTranslator.FromOle(ole), Math.Max(1, s.Weight))
                        g.DrawLine(pen, x, baseY, x, y)
                    End Using
                Else
                    points.Add(New Point(x, y))
                End If
            Next
            If points.Count > 1 Then
                Using pen As New Pen(ColorTranslator.FromOle(s.Color), Math.Max(1, s.Weight))
                    g.DrawLines(pen, points.ToArray())
                End Using
            End If
        End Sub

        Private Sub DrawObjects(ByVal g As Graphics, ByVal panel As Integer)
            For Each o As ChartObject In mobjObjects
                If o.Panel <> panel OrElse (o.Record < 0 AndAlso o.X < 0) Then Continue For
                Using pen As New Pen(ColorTranslator.FromOle(o.Color)), brush As New SolidBrush(ColorTranslator.FromOle(o.Color))
                    Select Case o.Kind
                        Case otLineObject
                            Dim y As Integer = GetYPixel(panel, o.Value)
                            g.DrawLine(pen, 0, y, PlotWidth(), y)
                        Case otLineStudyObject
                            g.DrawLine(pen, GetXPixel(o.Record), GetYPixel(panel, o.Value), GetXPixel(o.Record2), GetYPixel(panel, o.Value2))
                        Case otStaticTextObject
                            g.DrawString(o.Text, Font, brush, o.X, PanelBounds(panel).Top + o.Y)
                        Case Else
                            Dim x As Integer = If(o.X >= 0, o.X, GetXPixel(o.Record)), y As Integer = If(o.Y >= 0, o.Y, GetYPixel(panel, o.Value))
                            If o.Kind = otSymbolObject Then g.FillPolygon(brush, New Point() {New Point(x, y - 6), New Point(x - 5, y + 4), New Point(x + 5, y + 4)})
                            g.DrawString(o.Text, Font, brush, x + 6, y - Font.Height \ 2)
                    End Select
                End Using
            Next
        End Sub
#End Region

#Region "Mouse"
        ''' <summary>The series or object under a point, as its name and object type.</summary>
        Private Function HitTest(ByVal p As Point, ByRef objectType As Integer) As String
            If mobjPanelTops.Count = 0 Then Return Nothing
            Dim panel As Integer = PanelAt(p.Y)
            For Each o As ChartObject In mobjObjects
                If o.Panel <> panel Then Continue For
                Dim x As Integer = If(o.X >= 0, o.X, GetXPixel(o.Record))
                Dim y As Integer = If(o.Kind = otStaticTextObject, PanelBounds(panel).Top + o.Y, If(o.Y >= 0, o.Y, GetYPixel(panel, o.Value)))
                If Math.Abs(p.Y - y) <= Font.Height AndAlso (o.Kind = otLineObject OrElse (p.X >= x - HitDistance AndAlso p.X <= x + TextRenderer.MeasureText(If(o.Text, ""), Font).Width + 6)) Then
                    objectType = o.Kind
                    Return o.Name
                End If
            Next
            Dim record As Integer = GetRecordByPixel(p.X)
            For Each s As Series In mobjSeries
                If s.Panel <> panel OrElse record > s.Values.Count Then Continue For
                If Math.Abs(GetYPixel(panel, s.Values(record - 1)) - p.Y) <= HitDistance Then
                    objectType = If(s.IsIndicator, otIndicator, If(s.Type = otVolumeChart OrElse s.Type = otStockBarChart, s.Type, otLineChart))
                    Return s.Name
                End If
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then mobjDragStart = e.Location
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left OrElse Not mobjDragStart.HasValue OrElse mobjPanelTops.Count = 0 Then Return
            Dim start As Point = mobjDragStart.Value
            mobjDragStart = Nothing
            Dim panel As Integer = PanelAt(start.Y)
            If mblnPendingZoom Then
                mblnPendingZoom = False
                SetVisible(GetRecordByPixel(Math.Min(start.X, e.X)), GetRecordByPixel(Math.Max(start.X, e.X)))
            ElseIf mintPendingStudy >= 0 Then
                mobjObjects.Add(New ChartObject With {.Kind = otLineStudyObject, .Panel = panel, .Name = mstrPendingStudyName,
                                                      .Record = GetRecordByPixel(start.X), .Value = GetYValueByPixel(start.Y),
                                                      .Record2 = GetRecordByPixel(e.X), .Value2 = GetYValueByPixel(e.Y),
                                                      .Color = ColorTranslator.ToOle(ChartForeColor)})
                Dim studyType As Integer = mintPendingStudy
                mintPendingStudy = -1
                RaiseEvent UserDrawingComplete(Me, New _DStockChartXEvents_UserDrawingCompleteEvent(studyType, mstrPendingStudyName))
            Else
                ' An object waiting for its place takes the click's position.
                Dim waiting As ChartObject = mobjObjects.Find(Function(o) o.Record < 0 AndAlso o.X < 0)
                If waiting IsNot Nothing Then
                    waiting.Panel = panel
                    waiting.Record = GetRecordByPixel(e.X)
                    waiting.Value = GetYValueByPixel(e.Y)
                End If
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim objectType As Integer
            Dim name As String = HitTest(e.Location, objectType)
            If name Is Nothing Then Return
            If e.Button = MouseButtons.Left Then
                RaiseEvent ItemLeftClick(Me, New _DStockChartXEvents_ItemLeftClickEvent(objectType, name, e.X, e.Y))
                If FindSeriesOrNothing(name) IsNot Nothing Then RaiseEvent SelectSeries(Me, New _DStockChartXEvents_SelectSeriesEvent(name))
            ElseIf e.Button = MouseButtons.Right Then
                RaiseEvent ItemRightClick(Me, New _DStockChartXEvents_ItemRightClickEvent(objectType, name, e.X, e.Y))
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim objectType As Integer
            Dim name As String = HitTest(e.Location, objectType)
            If name IsNot Nothing Then RaiseEvent ItemDoubleClick(Me, New _DStockChartXEvents_ItemDoubleClickEvent(objectType, name, e.X, e.Y))
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If RecordCount = 0 Then Return
            RaiseEvent MouseMoveEvent(Me, New _DStockChartXEvents_MouseMoveEvent(e.X, e.Y, GetRecordByPixel(e.X)))
            Dim objectType As Integer
            Dim name As String = HitTest(e.Location, objectType)
            If name IsNot Nothing Then RaiseEvent ItemMouseMove(Me, New _DStockChartXEvents_ItemMouseMoveEvent(objectType, name, e.X, e.Y))
        End Sub
#End Region

#Region "Files, templates, printing and help"
        ''' <summary>Saves every series with its values, one line each.</summary>
        Public Sub SaveFile(ByVal path As String)
            Using w As New StreamWriter(path)
                w.WriteLine("symbol" & vbTab & Symbol)
                For Each s As Series In mobjSeries
                    w.WriteLine(String.Join(vbTab, "series", s.Name, s.Panel, s.Type, s.Color, s.Weight, s.IsIndicator, s.IndicatorType))
                    For i As Integer = 0 To s.Values.Count - 1
                        w.WriteLine(String.Join(vbTab, "value", s.Name, s.JDates(i).ToString("R", CultureInfo.InvariantCulture), s.Values(i).ToString("R", CultureInfo.InvariantCulture)))
                    Next
                Next
            End Using
        End Sub

        Public Sub LoadFile(ByVal path As String)
            RemoveAllSeries()
            For Each line As String In File.ReadAllLines(path)
                Dim f As String() = line.Split(CChar(vbTab))
                Select Case f(0)
                    Case "symbol"
                        Symbol = f(1)
                    Case "series"
                        AddSeries(f(1), CInt(f(3)), CInt(f(2)))
                        Dim s As Series = FindSeries(f(1))
                        s.Color = CInt(f(4))
                        s.Weight = CInt(f(5))
                        s.IsIndicator = CBool(f(6))
                        s.IndicatorType = CInt(f(7))
                    Case "value"
                        AppendValue(f(1), Double.Parse(f(2), CultureInfo.InvariantCulture), Double.Parse(f(3), CultureInfo.InvariantCulture))
                End Select
            Next
            Invalidate()
        End Sub

        ''' <summary>Saves the colours, switches and panel tops.</summary>
        Public Sub SaveGeneralTemplate(ByVal path As String)
            Using w As New StreamWriter(path)
                For Each c As KeyValuePair(Of String, Color) In TemplateColors()
                    w.WriteLine("color" & vbTab & c.Key & vbTab & c.Value.ToArgb())
                Next
                For Each b As KeyValuePair(Of String, Boolean) In TemplateSwitches()
                    w.WriteLine("switch" & vbTab & b.Key & vbTab & b.Value)
                Next
                For Each top As Integer In mobjPanelTops
                    w.WriteLine("panel" & vbTab & top)
                Next
            End Using
        End Sub

        Public Sub LoadGeneralTemplate(ByVal path As String)
            Dim panel As Integer = 0
            For Each line As String In File.ReadAllLines(path)
                Dim f As String() = line.Split(CChar(vbTab))
                Select Case f(0)
                    Case "color"
                        Dim value As Color = Color.FromArgb(CInt(f(2)))
                        Select Case f(1)
                            Case "fore" : ChartForeColor = value
                            Case "back" : ChartBackColor = value
                            Case "grid" : Gridcolor = value
                            Case "up" : UpColor = value
                            Case "down" : DownColor = value
                            Case "gradientTop" : BackGradientTop = value
                            Case "gradientBottom" : BackGradientBottom = value
                            Case "separator" : HorizontalSeparatorColor = value
                        End Select
                    Case "switch"
                        Dim value As Boolean = CBool(f(2))
                        Select Case f(1)
                            Case "xgrid" : XGrid = value
                            Case "ygrid" : YGrid = value
                            Case "separators" : HorizontalSeparators = value
                            Case "titles" : DisplayTitles = value
                            Case "titleBorder" : DisplayTitleBorder = value
                            Case "threeD" : ThreeDStyle = value
                        End Select
                    Case "panel"
                        If panel >= mobjPanelTops.Count Then AddChartPanel()
                        mobjPanelTops(panel) = CInt(f(1))
                        panel += 1
                End Select
            Next
            Invalidate()
        End Sub

        Private Function TemplateColors() As Dictionary(Of String, Color)
            Return New Dictionary(Of String, Color) From {{"fore", ChartForeColor}, {"back", ChartBackColor}, {"grid", Gridcolor}, {"up", UpColor}, {"down", DownColor},
                {"gradientTop", BackGradientTop}, {"gradientBottom", BackGradientBottom}, {"separator", HorizontalSeparatorColor}}
        End Function

        Private Function TemplateSwitches() As Dictionary(Of String, Boolean)
            Return New Dictionary(Of String, Boolean) From {{"xgrid", XGrid}, {"ygrid", YGrid}, {"separators", HorizontalSeparators}, {"titles", DisplayTitles},
                {"titleBorder", DisplayTitleBorder}, {"threeD", ThreeDStyle}}
        End Function

        ''' <summary>Saves the drawn objects.</summary>
        Public Sub SaveObjectTemplate(ByVal path As String)
            Using w As New StreamWriter(path)
                For Each o As ChartObject In mobjObjects
                    w.WriteLine(String.Join(vbTab, o.Kind, o.Name, o.Panel, o.Record, o.Value.ToString("R", CultureInfo.InvariantCulture), o.Record2,
                                            o.Value2.ToString("R", CultureInfo.InvariantCulture), o.Color, o.X, o.Y, If(o.Text, "").Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")))
                Next
            End Using
        End Sub

        Public Sub LoadObjectTemplate(ByVal path As String)
            mobjObjects.Clear()
            For Each line As String In File.ReadAllLines(path)
                Dim f As String() = line.Split(CChar(vbTab))
                mobjObjects.Add(New ChartObject With {.Kind = CInt(f(0)), .Name = f(1), .Panel = CInt(f(2)), .Record = CInt(f(3)),
                    .Value = Double.Parse(f(4), CultureInfo.InvariantCulture), .Record2 = CInt(f(5)), .Value2 = Double.Parse(f(6), CultureInfo.InvariantCulture),
                    .Color = CInt(f(7)), .X = CInt(f(8)), .Y = CInt(f(9)), .Text = f(10)})
            Next
            Invalidate()
        End Sub

        Public Sub PrintChart()
            Using image As New Bitmap(Math.Max(1, Width), Math.Max(1, Height)), document As New Printing.PrintDocument()
                DrawToBitmap(image, New Rectangle(0, 0, image.Width, image.Height))
                AddHandler document.PrintPage, Sub(sender, e) e.Graphics.DrawImage(image, e.MarginBounds.Location)
                document.Print()
            End Using
        End Sub

        Public Sub ShowHelp(ByVal helpFile As String, ByVal topicId As Integer)
            Help.ShowHelp(Me, helpFile, HelpNavigator.TopicId, topicId.ToString())
        End Sub
#End Region

    End Class

End Namespace
