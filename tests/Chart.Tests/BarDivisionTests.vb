Imports System.Globalization
Imports System.Threading
Imports Chart
Imports Xunit

' Windows Forms under Mono draws through one native toolkit that is not safe across threads.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' How the charts program turns the bars it holds into the bars it draws: the interval chosen in
''' the main window's list divides the intraday bars, and the chart shows the divided bars.
''' </summary>
Public Class BarDivisionTests

    Private Const KEY As String = "22^1^1"

    Private Shared Function Bar(ByVal pstrTime As String, ByVal pdblOpen As Double, ByVal pdblHigh As Double, ByVal pdblLow As Double, ByVal pdblClose As Double, ByVal pdblVolume As Double) As modStartUp.BarData
        Dim objBar As modStartUp.BarData
        objBar.jDateVal = Date.ParseExact("2024-03-05 " & pstrTime, "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture)
        objBar.OpenPrice = pdblOpen
        objBar.HighPrice = pdblHigh
        objBar.LowPrice = pdblLow
        objBar.ClosePrice = pdblClose
        objBar.Volume = pdblVolume
        objBar.Ltp = pdblClose
        Return objBar
    End Function

    ''' <summary>
    ''' Opens a chart of the bars as the main window registers it, picks the interval in the main
    ''' window's list and re-divides the active chart; returns the chart's series as
    ''' open, high, low, close, volume rows.
    ''' </summary>
    Private Shared Function Divide(ByVal pintInterval As Integer, ByVal ParamArray pobjBars() As modStartUp.BarData) As List(Of Double())
        Return DivideUnder("en-GB", pintInterval, pobjBars)
    End Function

    Private Shared Function DivideUnder(ByVal pstrCulture As String, ByVal pintInterval As Integer, ByVal ParamArray pobjBars() As modStartUp.BarData) As List(Of Double())
        Thread.CurrentThread.CurrentCulture = New CultureInfo(pstrCulture)
        Using frmMain As New frmChartsExe, frmView As New frmChart
            modStartUp.gstrActiveChartKey = ""
            frmMain.CboIntraData.SelectedIndex = pintInterval
            frmView.setSymbol = "ACC"
            frmView.Key = KEY
            frmView.ChartType = 0
            frmView.ChartsData = New List(Of modStartUp.BarData)(pobjBars)
            modStartUp.gobjChartsColl = New Hashtable From {{"0^" & KEY, frmView}}
            modStartUp.gstrActiveChartKey = KEY
            modStartUp.gstrActiveChartChartType = "0"
            frmMain.RefreshChartOn_SelectionChange()

            Dim objRows As New List(Of Double())
            With frmView.StockChartX1
                For intRecord As Integer = 1 To .RecordCount
                    objRows.Add(New Double() {.GetValue("ACC.open", intRecord), .GetValue("ACC.high", intRecord), .GetValue("ACC.low", intRecord), .GetValue("ACC.close", intRecord), .GetValue("ACC.volume", intRecord)})
                Next
            End With
            Return objRows
        End Using
    End Function

    <Fact>
    Public Sub FiveMinutes_CloseABarOnTheFirstTickMoreThanFiveMinutesOn()
        ' 09:15 opens the grid alone; 09:17, 09:19 and 09:21 make the next bar, closed by 09:21
        ' (6 minutes after 09:15); 09:23 waits in an open bar that is not drawn yet.
        Dim objRows = Divide(1, Bar("09:15", 100, 101, 99, 100, 1000),
                                Bar("09:17", 100, 104, 100, 103, 1200),
                                Bar("09:19", 103, 103, 97, 98, 1500),
                                Bar("09:21", 98, 102, 98, 101, 1900),
                                Bar("09:23", 101, 109, 101, 108, 2500))
        Assert.Equal(2, objRows.Count)
        ' The bar of 09:15 alone traded nothing since its own total.
        Assert.Equal(New Double() {100, 101, 99, 100, 0}, objRows(0))
        ' Open of the first, high the highest, low the lowest, close of the last; volume is a
        ' running total, so the bar's volume is the last total less the first: 1900 - 1200.
        Assert.Equal(New Double() {100, 104, 97, 101, 700}, objRows(1))
    End Sub

    <Fact>
    Public Sub FiveMinutes_TickExactlyFiveMinutesOnStaysInTheOpenBar_AndNegativeVolumesAreDropped()
        Dim objRows = Divide(1, Bar("09:15", 100, 100, 100, 100, 10),
                                Bar("09:20", 105, 105, 105, 105, 20),
                                Bar("09:21", 90, 90, 90, 90, -1),
                                Bar("09:22", 101, 106, 99, 102, 50))
        ' 09:20 is not more than five minutes after 09:15; 09:21 has a negative volume and is
        ' skipped; 09:22 closes the bar of 09:20 and 09:22.
        Assert.Equal(2, objRows.Count)
        Assert.Equal(New Double() {105, 106, 99, 102, 30}, objRows(1))
    End Sub

    <Fact>
    Public Sub FiveMinutesPickedAgain_DrawsTheSameFirstBar()
        ' 09:17 waits in the open bar after the first division; the second starts afresh, so the
        ' bar of 09:15 still stands alone.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
        Using frmMain As New frmChartsExe, frmView As New frmChart
            modStartUp.gstrActiveChartKey = ""
            frmMain.CboIntraData.SelectedIndex = 1
            frmView.setSymbol = "ACC"
            frmView.Key = KEY
            frmView.ChartType = 0
            frmView.ChartsData = New List(Of modStartUp.BarData) From {Bar("09:15", 100, 101, 99, 100, 1000), Bar("09:17", 103, 109, 103, 108, 1200)}
            modStartUp.gobjChartsColl = New Hashtable From {{"0^" & KEY, frmView}}
            modStartUp.gstrActiveChartKey = KEY
            modStartUp.gstrActiveChartChartType = "0"
            frmMain.RefreshChartOn_SelectionChange()
            frmMain.RefreshChartOn_SelectionChange()
            With frmView.StockChartX1
                Assert.Equal(1, .RecordCount)
                Assert.Equal(New Double() {100, 101, 99, 100}, {.GetValue("ACC.open", 1), .GetValue("ACC.high", 1), .GetValue("ACC.low", 1), .GetValue("ACC.close", 1)})
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TickByTick_DrawsEveryBarAsItIs()
        Dim objRows = Divide(6, Bar("09:15", 100, 101, 99, 100, 1000),
                                Bar("09:16", 100, 104, 100, 103, 1200))
        Assert.Equal(2, objRows.Count)
        Assert.Equal(New Double() {100, 101, 99, 100, 1000}, objRows(0))
        Assert.Equal(New Double() {100, 104, 100, 103, 1200}, objRows(1))
    End Sub

    <Fact>
    Public Sub TickByTick_KeepsEachBarsDateUnderAMonthFirstCulture()
        ' On the 25th under en-US, each bar must still get its own date, not share one.
        Dim objFirst = Bar("09:15", 100, 101, 99, 100, 1000), objSecond = Bar("09:16", 100, 104, 100, 103, 1200)
        objFirst.jDateVal = objFirst.jDateVal.AddDays(20)
        objSecond.jDateVal = objSecond.jDateVal.AddDays(20)
        Assert.Equal(2, DivideUnder("en-US", 6, objFirst, objSecond).Count)
    End Sub

End Class
