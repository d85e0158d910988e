' Takes news items, places them as text labels on the chart, handles chart mouse and menu events,
' and runs a crossover-based buy/sell simulation over the loaded bars. AddNewsItem turns a string
' array into a NewsItem, draws it with ApplyNewsNotificationToChart and then stores it in
' mobjNews. The select, click and mouse-move handlers write the current series, item, coordinates
' and record into shared form fields. The right-click menu methods, the signal generator and
' PrintChartLable later read those fields. Several chart calls run inside SyncLock StockChartX1,
' and chart repaints are skipped while the show/hide dialog handlers have IsDialogBoxVisible set.
Imports Infrastructure.Logger
Imports GUI
Imports STOCKCHARTXLib

Namespace Chart
Partial Public Class frmChart
    Inherits GUI.cmpForm


#Region "Class Level Variables"

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Expects at least four elements in the order given below. The time element must have three
    ''' colon-separated parts, for example "14:05:30" or "09:15:00 AM". Only the seconds part has
    ''' the AM/PM text removed, and the hour is used as written.
    ''' </summary>
    Public Sub AddNewsItem(ByVal pobjNewItemDetail() As String)
        Try
            'ScripCode(0), news headline(1), news data(2), time (3) format is "HH:MM:SS"
            Dim lobjNewsItem As New NewsItem
            lobjNewsItem.ScripCode = pobjNewItemDetail(0)
            lobjNewsItem.NewsHeadline = pobjNewItemDetail(1)
            lobjNewsItem.NewsData = pobjNewItemDetail(2)
            ' The date part always comes from today's local date, so a news time is matched only
            ' against bars stamped with today. For "14:05:30 PM", Split gives "14", "05" and "30
            ' PM", and the seconds text becomes "30 " after upper-casing and removing "PM".
            lobjNewsItem.NewsTime = New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, CInt(pobjNewItemDetail(3).Split(":"c)(0)), CInt(pobjNewItemDetail(3).Split(":"c)(1)), CInt(pobjNewItemDetail(3).Split(":"c)(2).ToUpper.Replace("AM", "").Replace("PM", "")))
            ' ApplyNewsNotificationToChart catches its own exceptions, so the item is still added
            ' to mobjNews even if drawing it fails.
            ApplyNewsNotificationToChart(lobjNewsItem)
            mobjNews.Add(lobjNewsItem)

        Catch ex As Exception
            ' A bad input, such as fewer than four elements or a non-numeric time part, ends up
            ' here, and the item is neither drawn nor stored.
            WriteLog("Error in AddNewsItem. " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Picks the bar for a news item and draws its label on the panel that holds the close series,
    ''' at a fixed y of 50. It first looks for a bar whose jDateVal equals NewsTime to the second.
    ''' Otherwise it takes the bar with the smallest absolute difference in seconds. For example,
    ''' with a news time of 10:00:07 and bars at 10:00:00 and 10:00:10, the differences are 7 and 3,
    ''' so the 10:00:10 bar is chosen.
    ''' </summary>
    Private Sub ApplyNewsNotificationToChart(ByVal pobjNewsItem As NewsItem)
        Try
            SyncLock StockChartX1
                Dim lintStartIndex As Integer = -1

                ' The pixel of the first visible record is used as the origin, so the label's x is
                ' measured from the left edge of the current scroll position rather than from
                ' record 0.
                Dim lintCount As Integer = StockChartX1.FirstVisibleRecord
                Dim lintXPixelVisible As Integer = StockChartX1.GetXPixel(lintCount)

                lintStartIndex = ChartsData.FindIndex(Function(lobjBar) DateDiff(DateInterval.Second, lobjBar.jDateVal, pobjNewsItem.NewsTime) = 0)
                If lintStartIndex = -1 Then
                    ' If ChartsData is empty, FirstOrDefault returns Nothing, IndexOf then gives
                    ' -1, and the Else branch below places the label at the pixel of the last
                    ' record.
                    Dim lobjBar As BarData = (From lobjBar1 As BarData In ChartsData Order By Math.Abs(DateDiff(DateInterval.Second, lobjBar1.jDateVal, pobjNewsItem.NewsTime)) Select lobjBar1).FirstOrDefault
                    lintStartIndex = ChartsData.IndexOf(lobjBar)
                End If

                Dim lintXPixel As Integer = StockChartX1.GetXPixel(lintStartIndex)
                lintXPixel -= lintXPixelVisible
                If lintStartIndex > -1 Then
                    ' The object key combines "NewsItem(", the time of day and the headline. Two
                    ' items with the same time and headline therefore produce the same key.
                    StockChartX1.AddStaticText(StockChartX1.GetPanelBySeriesName(mstrSymbolClose), "(" + pobjNewsItem.NewsTime.ToShortTimeString + ")" + pobjNewsItem.NewsHeadline, "NewsItem(" + pobjNewsItem.NewsTime.TimeOfDay.ToString + ")" + pobjNewsItem.NewsHeadline, RGB(245, 253, 104), True, lintXPixel, 50)
                Else
                    StockChartX1.AddStaticText(StockChartX1.GetPanelBySeriesName(mstrSymbolClose), "(" + pobjNewsItem.NewsTime.ToShortTimeString + ")" + pobjNewsItem.NewsHeadline, "NewsItem(" + pobjNewsItem.NewsTime.TimeOfDay.ToString + ")" + pobjNewsItem.NewsHeadline, RGB(245, 253, 104), True, StockChartX1.GetXPixel(StockChartX1.RecordCount - 1), 50)
                End If
                ' While a chart dialog is open, the repaint is skipped, and the label appears on
                ' the next update.
                If Not IsDialogBoxVisible Then
                    StockChartX1.Update()
                End If
            End SyncLock
        Catch ex As Exception
            WriteLog("Error in ApplyNewsNotificationToChart. " + ex.Message)
        End Try

    End Sub
#End Region

#Region "StockCharts Event Handlers"

    Private Sub StockChartX1_UserDrawingComplete(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_UserDrawingCompleteEvent) Handles StockChartX1.UserDrawingComplete

    End Sub
    ''' <summary>
    ''' The selected series name is what the max/min/value menu items and the buy/sell generator act
    ''' on.
    ''' </summary>
    Private Sub StockChartX1_SelectSeries(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_SelectSeriesEvent) Handles StockChartX1.SelectSeries
        mstrCurrentlySelectedSeries = e.name

    End Sub
    Private Sub StockChartX1_MouseMoveEvent(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_MouseMoveEvent) Handles StockChartX1.MouseMoveEvent
        If e.x = mintCurrentlySelected_X AndAlso e.y = mintCurrentlySelected_Y Then
            mintCurrentlySelectedRecord = e.record

        End If

        ' The record index is overwritten on every move whatever the coordinate check above
        ' decides. The labels are then refreshed with an empty name, which always takes the full
        ' OHLC branch of PrintChartLable.
        mintCurrentlySelectedRecord = e.record
        PrintChartLable("")
    End Sub
    Private Sub StockChartX1_ItemLeftClick(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_ItemLeftClickEvent) Handles StockChartX1.ItemLeftClick

        ' The item name, its object type and the click position are stored for later handlers. The
        ' click position is what the mouse-move check compares against.
        mstrCurrentlySelectedItemName = e.name
        mobjCurreentySelectedObjectType = e.objectType

        mintCurrentlySelected_X = e.x
        mintCurrentlySelected_Y = e.y

    End Sub
    Private Sub StockChartX1_OnLButtonDown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub StockChartX1_ShowDialog(ByVal sender As Object, ByVal e As System.EventArgs)

        ' This flag pairs with StockChartX1_HideDialog and stops ApplyNewsNotificationToChart from
        ' calling Update while a dialog is up.
        IsDialogBoxVisible = True

    End Sub

    Private Sub StockChartX1_ShowInfoPanel(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub StockChartX1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles StockChartX1.Validated

    End Sub
    Private Sub frmChart_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' The chart is refitted to the panel on every form resize, so any extra height added by
        ' IncreaseChartSize is reset to the panel height.
        StockChartX1.Height = pnlChart.Height
        StockChartX1.Width = pnlChart.Width
    End Sub
    Private Sub StockChartX1_HideDialog(ByVal sender As Object, ByVal e As System.EventArgs)
        IsDialogBoxVisible = False
    End Sub

    Private Sub StockChartX1_TrendLinePenetration(ByVal sender As System.Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_TrendLinePenetrationEvent) Handles StockChartX1.TrendLinePenetration

    End Sub
#End Region

    ''' <summary>
    ''' Simulates trades from the crossover of two indicator series that the user picks on the
    ''' selected series' panel. A buy is marked when the fast line crosses above the slow line while
    ''' the slow value is below 70. A sell is marked when the fast line crosses below while the fast
    ''' value is above 30. At the end the total quantities bought and sold and the sell-minus-buy
    ''' profit are logged.
    ''' </summary>
    Private Sub GenerateBuySellSignalsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateBuySellSignalsToolStripMenuItem.Click

        If Not String.IsNullOrWhiteSpace(mstrCurrentlySelectedSeries) Then
            Dim lstrFastIndicator As String = Nothing
            Dim lstrSlowIndicator As String = Nothing

            Dim lintPanelIndex As Integer = StockChartX1.GetPanelBySeriesName(mstrCurrentlySelectedSeries)
            ' EnumSeriesEvent is detached while each selector dialog runs, and the Finally block
            ' re-attaches it even if the dialog throws. Any exception from the selector is
            ' swallowed, which leaves that indicator Nothing.
            RemoveHandler StockChartX1.EnumSeriesEvent, AddressOf StockChartX1_EnumSeriesEvent
            Try
                Dim lfrmSeriesSelector As New frmSeriesSelector(StockChartX1, lintPanelIndex, "Please Select FastIndicator")
                lfrmSeriesSelector.ShowDialog()
                lstrFastIndicator = lfrmSeriesSelector.SelectedSeries
            Catch
            Finally
                AddHandler StockChartX1.EnumSeriesEvent, AddressOf StockChartX1_EnumSeriesEvent
            End Try
            RemoveHandler StockChartX1.EnumSeriesEvent, AddressOf StockChartX1_EnumSeriesEvent
            Try
                Dim lfrmSeriesSelector As New frmSeriesSelector(StockChartX1, lintPanelIndex, "Please Select SlowIndicator")
                lfrmSeriesSelector.ShowDialog()
                lstrSlowIndicator = lfrmSeriesSelector.SelectedSeries
            Catch
            Finally
                AddHandler StockChartX1.EnumSeriesEvent, AddressOf StockChartX1_EnumSeriesEvent
            End Try
            ' Both selectors must return a non-blank name; otherwise the message in the Else
            ' branch is shown instead.
            If Not String.IsNullOrWhiteSpace(lstrFastIndicator) AndAlso Not String.IsNullOrWhiteSpace(lstrSlowIndicator) Then
                Dim ldblPL As Double

                Dim lintQtyBought As Integer
                Dim lintQtyToBeSold As Integer

                Dim lintTradeQty As Integer
                Dim ldblTempPrice As Double = 0
                Dim ldblTempSellPrice As Double
                Dim ldblTotalBuyPrice As Double
                Dim lintTotalBuyQty As Integer
                Dim lintTotalSellQty As Integer
                Dim ldblTotalSellPrice As Double

                For lintCount As Integer = 0 To ChartsData.Count - 1
                    ' Every record from 0 to ChartsData.Count - 1 is read from the chart by index.
                    ' The index - 1 reads for the previous values happen even at record 0, but
                    ' that record is skipped by the test below.
                    Dim ldblClosePriceValue As Double = StockChartX1.GetValue(mstrSymbolClose, lintCount)
                    Dim ldblFastValue As Double = StockChartX1.GetValue(lstrFastIndicator, lintCount)
                    Dim ldblSlowValue As Double = StockChartX1.GetValue(lstrSlowIndicator, lintCount)
                    Dim lstrFastJDValue As String = StockChartX1.GetJDate(lstrFastIndicator, lintCount)
                    Dim lstrSlowJDValue As String = StockChartX1.GetJDate(lstrSlowIndicator, lintCount)
                    Dim ldblPreviousFastValue As Double = StockChartX1.GetValue(lstrFastIndicator, lintCount - 1)
                    Dim ldblPreviousSlowValue As Double = StockChartX1.GetValue(lstrSlowIndicator, lintCount - 1)
                    ' A record is skipped if it is record 0, or if the current fast, current slow
                    ' or previous fast value equals the -987654321 value that the chart code here
                    ' treats as empty.
                    If Not (lintCount = 0 OrElse ldblFastValue = -987654321.0# OrElse ldblSlowValue = -987654321.0# OrElse ldblPreviousFastValue = -987654321.0#) Then
                        If (ldblFastValue > ldblSlowValue) AndAlso (ldblPreviousFastValue < ldblPreviousSlowValue) Then
                            ' The buy threshold is on the slow value (below 70), while the sell
                            ' threshold below is on the fast value (above 30).
                            If (ldblSlowValue < 70.0#) Then
                                ' A buy is taken only if the close is at least 1.0 away from the
                                ' last sell price, or if no sell or no buy price has been recorded
                                ' yet. For example, with a last sell at 100.5, a close of 101.2 is
                                ' skipped and a close of 101.6 buys.
                                If ((Math.Abs(ldblTempSellPrice - ldblClosePriceValue) >= 1.0#) OrElse (ldblTempSellPrice = 0.0#)) OrElse (ldblTempPrice = 0.0#) Then

                                    ldblTempPrice = ldblClosePriceValue

                                    ' A buy first covers any quantity sold without a holding. For
                                    ' example, after two such sells, lintQtyToBeSold is 2, so this
                                    ' buy trades 2 and resets both counters. Otherwise it adds one
                                    ' unit to the held quantity.
                                    If lintQtyToBeSold > 0 Then
                                        lintTradeQty = lintQtyToBeSold

                                        lintTotalBuyQty += lintTradeQty
                                        lintQtyToBeSold = 0
                                        lintQtyBought = 0

                                    Else
                                        lintTradeQty = 1
                                        lintTotalBuyQty += 1
                                        lintQtyBought += 1

                                    End If

                                    ldblTotalBuyPrice = ldblTotalBuyPrice + (ldblClosePriceValue * lintTradeQty)
                                    ' The marker sits at the slow value's y position on the
                                    ' selected panel. Its name includes the current time and the
                                    ' record index, so markers from different records or runs get
                                    ' different names.
                                    StockChartX1.AddSymbolObject(lintPanelIndex, ldblSlowValue, lintCount, SymbolType.soBuySymbolObject, lstrFastIndicator + "Buy" + Date.Now.ToString + "_" + lintCount.ToString, "BUY")
                                End If
                            End If
                        ElseIf (ldblFastValue < ldblSlowValue) AndAlso (ldblPreviousFastValue > ldblPreviousSlowValue) Then
                            If (ldblFastValue > 30.0#) Then
                                ' This is the mirror of the buy filter: the close must be at least
                                ' 1.0 away from the last buy price, or either stored price must
                                ' still be zero.
                                If ((Math.Abs(ldblClosePriceValue - ldblTempPrice) >= 1.0#) OrElse (ldblTempSellPrice = 0.0#)) OrElse (ldblTempPrice = 0.0#) Then
                                    ldblTempSellPrice = ldblClosePriceValue

                                    ' A sell closes out the whole held quantity in one trade. With
                                    ' nothing held, it sells one unit and counts it toward the
                                    ' quantity the next buy will cover.
                                    If lintQtyBought > 0 Then
                                        lintTradeQty = lintQtyBought

                                        lintTotalSellQty += lintTradeQty
                                        lintQtyToBeSold = 0
                                        lintQtyBought = 0

                                    Else
                                        lintTradeQty = 1
                                        lintTotalSellQty += 1
                                        lintQtyToBeSold += 1

                                    End If

                                    ldblTotalSellPrice = ldblTotalSellPrice + (ldblClosePriceValue * Math.Abs(lintTradeQty))
                                    StockChartX1.AddSymbolObject(lintPanelIndex, ldblSlowValue, lintCount, SymbolType.soSellSymbolObject, lstrFastIndicator + "Sell" + Date.Now.ToString + "_" + lintCount.ToString, "SELL")
                                End If
                            End If
                        End If
                    End If
                Next

                ' The profit is total sell value minus total buy value, with no adjustment for any
                ' position left open. For example, buying 1 at 100 and later selling 1 at 103 logs
                ' a profit of 3.
                ldblPL = ldblTotalSellPrice - ldblTotalBuyPrice
                WriteLog("Total Qty  Bought = " & lintTotalBuyQty)
                WriteLog("Total Qty  Sold = " & lintTotalSellQty)
                WriteLog("Total Profit = " & ldblPL)
                WriteLog("Close Price = " & StockChartX1.GetValue((mstrSymbolClose), ChartsData.Count - 1))
            Else
                ShowMessageBox("Please select a series by clicking on it on the chart.", "Invalid Series", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If


    End Sub

    Private Sub tbSetYScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSetYScale.Click
        SetYScale()
    End Sub
    Private Sub tbResetYScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbResetYScale.Click
        StockChartX1.ResetYScale(0)
    End Sub
    Private Function AddChartPanel() As Integer
        Return StockChartX1.AddChartPanel()

    End Function
    Private Sub mntIncreaseChartSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntIncreaseChartSize.Click
        IncreaseChartSize()
    End Sub
    Private Sub mntDecreaseChartSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntDecreaseChartSize.Click
        DecreaseChartSize()

    End Sub
    Private Sub IncreaseChartSize()
        ' Only the height changes; the control keeps its position and width.
        StockChartX1.SetBounds(StockChartX1.Location.X, StockChartX1.Location.Y, StockChartX1.Width, StockChartX1.Height + SizeVarition)
    End Sub

    Private Sub DecreaseChartSize()
        ' The chart never shrinks below the panel's height. For example, with a panel of 400, a
        ' chart of 450 and a step of 100, the result would be 350, so the height is set to 400
        ' instead.
        If (StockChartX1.Height - SizeVarition) > pnlChart.Height Then
            StockChartX1.SetBounds(StockChartX1.Location.X, StockChartX1.Location.Y, StockChartX1.Width, StockChartX1.Height - SizeVarition)
        Else
            StockChartX1.SetBounds(StockChartX1.Location.X, StockChartX1.Location.Y, StockChartX1.Width, pnlChart.Height)
        End If
    End Sub

#Region "Series Right Click Menu"

    Private Sub GetMaxValueForSelectedSeries()
        Dim ldblMaxValue As Double
        SyncLock StockChartX1
            ldblMaxValue = StockChartX1.GetMaxValue(mstrCurrentlySelectedSeries)
        End SyncLock
        ' The chart's -987654321 return is reported as an invalid series name instead of being
        ' displayed as a number.
        If ldblMaxValue = -987654321.0# Then
            ShowMessageBox(mstrCurrentlySelectedSeries + " is not a valid series", "MAX Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ShowMessageBox(ldblMaxValue.ToString, "Series MAX Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub GetMinValueForSelectedSeries()

        Dim ldblMinValue As Double
        SyncLock StockChartX1
            ldblMinValue = StockChartX1.GetMinValue(mstrCurrentlySelectedSeries)
        End SyncLock
        If ldblMinValue = -987654321.0# Then
            ShowMessageBox(mstrCurrentlySelectedSeries + " is not a valid series", "MAX Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ShowMessageBox(ldblMinValue.ToString, "Series MAX Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    Private Sub GetSeriesValueAtaSpecificRecord()
        ' An empty answer becomes record 0. A non-numeric answer makes Integer.Parse throw, and
        ' nothing in this method catches it.
        Dim lstrInput As String = InputBox.ShowInputBox(True, "Series Value", "Record number:", "10")

        If lstrInput = "" Then lstrInput = "0"
        Dim lintRecordNumber As Integer = Integer.Parse(lstrInput)

        Dim ldblDoubleVal As Double
        SyncLock StockChartX1
            ldblDoubleVal = StockChartX1.GetValue(mstrCurrentlySelectedSeries, lintRecordNumber)
        End SyncLock
        If ldblDoubleVal = -987654321.0# Then
            ShowMessageBox("no value returned", "Get Value", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            ShowMessageBox(ldblDoubleVal.ToString, "Get Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a record number and then a new value, prefilled with the current one. EditValue
    ''' identifies the point by its date, so the record's date is fetched first. Both prompts run
    ''' while the chart lock is held.
    ''' </summary>
    Private Sub ChangeSeriesValue()
        Dim lstrInput As String = InputBox.ShowInputBox(True, "Series Value", "Record number:", "10")

        If lstrInput = "" Then lstrInput = "0"
        Dim lintRecordNumber As Integer = Integer.Parse(lstrInput)

        SyncLock StockChartX1
            Dim ldblDblVal As Double = StockChartX1.GetValue(mstrCurrentlySelectedSeries, lintRecordNumber)
            Dim lstrNewValue As String = InputBox.ShowInputBox(True, "Series Value", "New value:", ldblDblVal.ToString)
            ' An empty answer writes 0; text that Double.Parse cannot read throws out of the
            ' method.
            If lstrNewValue = "" Then lstrNewValue = "0"

            Dim ldblNewVal As Double = Double.Parse(lstrNewValue)
            Dim ldblJDValue As Double = StockChartX1.GetJDate(mstrCurrentlySelectedSeries, lintRecordNumber)
            StockChartX1.EditValue(mstrCurrentlySelectedSeries, ldblJDValue, ldblNewVal)
            StockChartX1.Update()

        End SyncLock
    End Sub

    ''' <summary>
    ''' Adds a new panel carrying a custom indicator series, registers four dialog properties and
    ''' loads ten fixed sample values.
    ''' </summary>
    Private Sub MnuDataCustInd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuDataCustInd.Click
        Dim lintChartPanelNumber As Integer = 0
        Dim lstrIndicator As String = ""
        Dim lintIndicatorCount As Long = 0

        Dim lenuIndicator As STOCKCHARTXLib.Indicator = STOCKCHARTXLib.Indicator.indCustomIndicator

        SyncLock StockChartX1

            lintChartPanelNumber = StockChartX1.AddChartPanel

            lstrIndicator = "Custom indicator"
            ' The name is numbered by how many custom indicators already exist. With one existing,
            ' the count is 2 and the name becomes "Custom indicator 2"; the first one keeps the
            ' bare name.
            lintIndicatorCount = StockChartX1.GetIndicatorCountByType(lenuIndicator) + 1
            If lintIndicatorCount > 1 Then
                lstrIndicator = lstrIndicator & " " & lintIndicatorCount
            End If

            StockChartX1.AddIndicatorSeries(lenuIndicator, lstrIndicator, lintChartPanelNumber, True)

            StockChartX1.AddCustomIndDlgIndPropInt(lstrIndicator, ParamType.ptPeriods, 10)
            StockChartX1.AddCustomIndDlgIndPropInt(lstrIndicator, ParamType.ptPointsOrPercent, 12)
            StockChartX1.AddCustomIndDlgIndPropStr(lstrIndicator, ParamType.ptSymbol, "")
            StockChartX1.AddCustomIndDlgIndPropDbl(lstrIndicator, ParamType.ptLimitMoveValue, 16)
            Dim lintGap As Double = -987654321.0#
            ' The first sample value is the same -987654321 value that the other methods here test
            ' for as empty.
            Dim rawData() As Double = {lintGap, 10.5, 2.0, 55.5, 2.5, 3.0, 3.9, 56.4, 42.5, 8.5}
            Try
                StockChartX1.SetCustomIndicatorData(lstrIndicator, rawData, False)
                StockChartX1.Update()
            Catch ex As Exception

                ' Any exception from loading the data or updating the chart shows this message.
                ' The panel and series added above stay on the chart.
                ShowMessageBox("Can't add indicator - may have been added already", "Add Indicator.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try


        End SyncLock
    End Sub

    Private Sub mniSeriesMaxValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniSeriesMaxValue.Click
        GetMaxValueForSelectedSeries()
    End Sub

    Private Sub mniSeriesMinValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniSeriesMinValue.Click
        GetMinValueForSelectedSeries()
    End Sub
    Private Sub mniSeriesValueAtSpecificRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniSeriesValueAtSpecificRecord.Click
        GetSeriesValueAtaSpecificRecord()
    End Sub
    Private Sub mniChangeSeriesValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniChangeSeriesValue.Click
        ChangeSeriesValue()

    End Sub
#End Region


    Private Sub StockChartX1_ItemMouseMove(ByVal sender As System.Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_ItemMouseMoveEvent) Handles StockChartX1.ItemMouseMove

    End Sub

    ''' <summary>
    ''' Fills the status strip with the bar data at mintCurrentlySelectedRecord. The call is
    ''' re-posted to the strip's own thread when made from another thread.
    ''' </summary>
    Private Sub PrintChartLable(ByVal pstrName As String)
        If tspToolTip.InvokeRequired Then    'if thread with whom i am performing operation with different then use delegate and invoke
            tspToolTip.Invoke(New del_PrintChartLable(AddressOf PrintChartLable), New Object() {pstrName})
            Exit Sub
        End If

        Dim lsb As New Text.StringBuilder

        ' Labels are updated only when the record index is below the count of mobjToolTipData;
        ' otherwise the previous text stays.
        If mobjToolTipData.Count > mintCurrentlySelectedRecord Then
            ' For a name containing ".volume", only the time and volume are shown and the price
            ' labels are blanked. Visibility of the strip is not changed in that branch.
            If pstrName.Contains(".volume") Then
                tslblDate.Text = "Time : " + mobjToolTipData(mintCurrentlySelectedRecord).jDateVal.ToString
                tslblLow.Text = ""
                tslblHigh.Text = ""
                tslblOpen.Text = ""
                tslblClose.Text = ""
                tslblVolume.Text = "Volume : " & mobjToolTipData(mintCurrentlySelectedRecord).Volume
            Else
                tspToolTip.Visible = True
                tslblDate.Text = "Time : " + mobjToolTipData(mintCurrentlySelectedRecord).jDateVal.ToString
                tslblLow.Text = "Low : " & mobjToolTipData(mintCurrentlySelectedRecord).LowPrice
                tslblHigh.Text = "High : " & mobjToolTipData(mintCurrentlySelectedRecord).HighPrice
                tslblOpen.Text = "Open : " & mobjToolTipData(mintCurrentlySelectedRecord).OpenPrice
                tslblClose.Text = "Close : " & mobjToolTipData(mintCurrentlySelectedRecord).ClosePrice
                tslblVolume.Text = "Volume : " & mobjToolTipData(mintCurrentlySelectedRecord).Volume
            End If

        End If
    End Sub


#Region "Class Level Enumerations And Structures"


    ''' <summary>
    ''' Each member holds one RGB channel value, so the three members together give the default axis
    ''' color; DefaultBackDropColor does the same for the backdrop.
    ''' </summary>
    Private Enum DefaultAxisColor
        Red = 255
        Green = 255
        Blue = 255
    End Enum

    Private Enum DefaultBackDropColor
        Red = 0
        Green = 0
        Blue = 0
    End Enum

#End Region

#Region "Class Level Enumerations And Structures"

    Private Enum ChartBase
        PRICE
        VOLUME
        ZeroTo1
        ZeroTo10
        ZeroTo100
        minus1To1
        minus10To10
        minus100To100
        minus1000To1000
        NToN
        Unknown
    End Enum

    ''' <summary>
    ''' ToString returns the name, so lists or combo boxes that display these objects show the
    ''' indicator name instead of the type name.
    ''' </summary>
    Private Class Indicator
        Public Property IndicatorID As Integer
        Public Property IndicatorName As String
        Public Sub New(ByVal pintIndicatorID As Integer, ByVal pstrIndicatorName As String)
            Me.IndicatorID = pintIndicatorID
            Me.IndicatorName = pstrIndicatorName
        End Sub
        Public Overrides Function ToString() As String
            Return Me.IndicatorName
        End Function
    End Class
#End Region

End Class
End Namespace
