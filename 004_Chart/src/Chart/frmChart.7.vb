' Handles the chart form's interactive controls: the price style and indicator combos, right-click
' and double-click on chart items, context-menu actions, zoom buttons and press-and-hold
' scrolling. Indicators are placed on panels through a shared name-to-value-range map, so
' indicators with the same range share a panel and price-range ones go on panel 0. A right-click
' stores the clicked item's name, type and position in form fields, and the delete menu actions
' then read those fields, so the right-click must come first. Calls that change the StockChartX1
' control are mostly made inside SyncLock on that control.
Option Strict Off
Option Explicit On
Imports GUI.Utilities
Imports GUI.modStartUp
Imports GUI.GlobalDelegates
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports CommonDialog
Imports GUI
Imports System.Linq
Imports Infrastructure
Imports Vs2010Renderers.Controls


Namespace Chart
Partial Public Class frmChart
    Inherits cmpForm

#Region "TechnicalCharts"

    Private Sub cboPriceStyles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPriceStyles.SelectedIndexChanged

        ' The check walks the whole call stack, so the handler also exits when it is reached from
        ' anywhere under LoadInitialSettings, such as a programmatic SelectedIndex change during
        ' startup, and not only from a direct call.
        Dim st As StackTrace = New StackTrace
        If st.ToString.IndexOf("LoadInitialSettings") <> -1 OrElse mintIntraDayDiv = 6 Then Exit Sub 'Get this even if user not selected from combobox

        Try
            ' PriceStyleParam values are set per combo index before PriceStyle is assigned;
            ' indexes 0 and any above 4 set no parameters.
            If cboPriceStyles.SelectedIndex = 1 Then
                StockChartX1.PriceStyleParam(1) = 0
                StockChartX1.PriceStyleParam(2) = 3
            ElseIf cboPriceStyles.SelectedIndex = 4 Then
                StockChartX1.PriceStyleParam(1) = 3
            ElseIf cboPriceStyles.SelectedIndex = 2 Then
                StockChartX1.PriceStyleParam(1) = 1
            ElseIf cboPriceStyles.SelectedIndex = 3 Then
                StockChartX1.PriceStyleParam(1) = 1
                StockChartX1.PriceStyleParam(2) = 1
            End If

            ' The combo index is cast straight to the PriceStyle enum, so the combo's item order
            ' must match the enum order.
            StockChartX1.PriceStyle = CType(cboPriceStyles.SelectedIndex, STOCKCHARTXLib.PriceStyle)
            ' This entry overrides the cast style with psThreeLineBreak, resets the main form's
            ' intraday combo to its first item and calls that combo's handler directly, because
            ' setting SelectedIndex in code may not raise the event if the index is already 0.
            If UCase(cboPriceStyles.Text) = "LINE/BAR CHARTS" Then
                StockChartX1.PriceStyle = STOCKCHARTXLib.PriceStyle.psThreeLineBreak
                CType(gfrmMdiMain.CboIntraData, ComboBox).SelectedIndex = 0
                gfrmMdiMain.CboIntraData_SelectedIndexChanged(Nothing, Nothing)
            End If

            ' Drawing tools are available only for the first price style.
            If cboPriceStyles.SelectedIndex = 0 Then
                tbDrawing.Enabled = True
            Else
                tbDrawing.Enabled = False
            End If

            mblnIsTechnicalChart = True
        Catch ex As Exception
            Logger.WriteLog(" Error in cboPriceStyles_SelectedIndexChanged " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' The chart data is loaded when pblnDoNotLoad is True, which is its default; passing False
    ''' only updates the tooltip. Any failure is shown to the user and written to the log with its
    ''' stack trace.
    ''' </summary>
    Private Sub ShowHideChartsOptions(ByVal pblnIsBasicChart As Boolean, Optional ByVal pblnDoNotLoad As Boolean = True)

        Try
            tbPlot.ToolTipText = "Drawing"

            'Then load the data by changing the tech charts
            If pblnDoNotLoad = True Then
                LoadTechChartData()
            End If

        Catch ex As Exception
            ShowMessageBox("Unable to Open chart" & Microsoft.VisualBasic.vbCrLf & "Error:- " & ex.Message, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Logger.WriteLog("Error in ShowHideChartsOptions ." & ex.Message)
            Logger.WriteLog("Error in ShowHideChartsOptions ." & ex.StackTrace)
        End Try

    End Sub

    Private Sub cboIndicators_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndicators.SelectedIndexChanged

        ' Panel 0 is used for indicators whose range is PRICE, so they draw over the price series.
        Dim intPanelIndex As Integer = 0
        Dim pstrIndicator As String = cboIndicators.Text
        Dim intPaneCount As Integer

        ' The lock keeps panel lookup, panel creation and series addition together so the
        ' indicator count and panel index stay consistent while the series is added.
        SyncLock Me.StockChartX1
            Try
                'Call get indicatorCountbyType method with passing indicator name and the move it to enumeration and checkk if panel is added for given indicator

                Dim enmChart As ChartBase = GetChartBaseFor(pstrIndicator)
                If Not enmChart = ChartBase.PRICE Then
                    ' For a non-price range, the panel of any existing indicator with the same
                    ' range is reused; -1 means none exists and a new panel is created.
                    intPanelIndex = CInt(FindAnyIfChartBaseAlreadyApplied(enmChart))
                Else
                    intPanelIndex = 0
                End If
                If intPanelIndex = -1 Then
                    intPanelIndex = AddChartPanel()
                End If

                ' The series name gets a suffix when the indicator type is already on the chart;
                ' for example, with one Simple Moving Average present the count is 1 + 1 = 2 and
                ' the new series is named "Simple Moving Average 2".
                intPaneCount = StockChartX1.GetIndicatorCountByType(CType((CType(cboIndicators.SelectedItem, Indicator).IndicatorID), STOCKCHARTXLib.Indicator)) + 1
                If intPaneCount > 1 Then
                    pstrIndicator = pstrIndicator + " " + intPaneCount.ToString
                End If
                StockChartX1.AddIndicatorSeries(CType((CType(cboIndicators.SelectedItem, Indicator).IndicatorID), STOCKCHARTXLib.Indicator), pstrIndicator, intPanelIndex, True)
                StockChartX1.Update()
            Catch
                ' Any failure lands here, including an indicator text that is not a key in
                ' ChartBaseMap, which makes the dictionary lookup throw KeyNotFoundException.
                ShowMessageBox("Can't add indicator - may have been added already", "Add Indicator.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End SyncLock


    End Sub

    ''' <summary>
    ''' Builds the map on first use, then looks up the range for the exact indicator text; an
    ''' unknown name throws KeyNotFoundException, which the caller catches.
    ''' </summary>
    Private Function GetChartBaseFor(ByVal pstrIndicator As String) As ChartBase
        InitializeChartBaseMap()
        Return ChartBaseMap(pstrIndicator)
    End Function

    ''' <summary>
    ''' Returns the panel of the first series whose name equals one of the map's indicator names
    ''' with the same range, or -1 when none is found. Only bare names match, so a suffixed series
    ''' such as "MACD 2" is not looked up.
    ''' </summary>
    Private Function FindAnyIfChartBaseAlreadyApplied(ByVal penmChartBase As ChartBase)

        Dim penmChartBaseIndicators As List(Of String) = GetIndicatorPertainingTo(penmChartBase)
        Dim intPanelIndex As Integer = -1

        For i As Integer = 0 To penmChartBaseIndicators.Count - 1
            intPanelIndex = StockChartX1.GetPanelBySeriesName(penmChartBaseIndicators(i))
            If intPanelIndex > -1 Then
                Return intPanelIndex
            End If
        Next

        Return intPanelIndex

    End Function

    ''' <summary>
    ''' Does a linear scan of every map key and collects the names mapped to the given range; the
    ''' result is empty when no indicator has that range.
    ''' </summary>
    Private Function GetIndicatorPertainingTo(ByVal penumChartBase As ChartBase) As List(Of String)
        Dim Keys As ICollection(Of String) = ChartBaseMap.Keys
        Dim lstIndicator As New List(Of String)
        For i As Integer = 0 To Keys.Count - 1
            If ChartBaseMap(Keys(i)) = penumChartBase Then
                lstIndicator.Add(Keys(i))
            End If
        Next
        Return lstIndicator
    End Function

    Private Shared Sub InitializeChartBaseMap()
        ' The map is Shared and built only once. Keys must match the indicator combo text exactly,
        ' and Dictionary.Add throws on a repeated key, so each name may appear only once.
        If ChartBaseMap Is Nothing Then
            ChartBaseMap = New Dictionary(Of String, ChartBase)
            ChartBaseMap.Add("Simple Moving Average", ChartBase.PRICE)
            ChartBaseMap.Add("Exponential Moving Average", ChartBase.PRICE)
            ChartBaseMap.Add("Time Series Moving Average", ChartBase.PRICE)
            ChartBaseMap.Add("Triangular Moving Average", ChartBase.PRICE)
            ChartBaseMap.Add("Variable Moving Average", ChartBase.PRICE)
            ChartBaseMap.Add("VIDYA Moving Average", ChartBase.PRICE)
            ChartBaseMap.Add("Welles Wilder Smoothing", ChartBase.PRICE)
            ChartBaseMap.Add("Weighted Moving Average", ChartBase.PRICE)
            ChartBaseMap.Add("Williams %R", ChartBase.minus100To100)
            ChartBaseMap.Add("Williams Accumulation Distribution", ChartBase.NToN)
            ChartBaseMap.Add("Volume Oscillator", ChartBase.VOLUME)
            ChartBaseMap.Add("Vertical Horizontal Filter", ChartBase.ZeroTo1)
            ChartBaseMap.Add("Ultimate Oscillator", ChartBase.ZeroTo100)
            ChartBaseMap.Add("True Range", ChartBase.ZeroTo100)
            ChartBaseMap.Add("TRIX", ChartBase.minus1To1)
            ChartBaseMap.Add("Rainbow Oscillator", ChartBase.minus100To100)
            ChartBaseMap.Add("Price Oscillator", ChartBase.minus1To1)
            ChartBaseMap.Add("Parabolic SAR", ChartBase.PRICE)
            ChartBaseMap.Add("Momentum Oscillator", ChartBase.ZeroTo100)
            ChartBaseMap.Add("MACD", ChartBase.minus100To100)
            ChartBaseMap.Add("Ease Of Movement", ChartBase.NToN)
            ChartBaseMap.Add("Directional Movement System", ChartBase.NToN)
            ChartBaseMap.Add("Detrended Price Oscillator", ChartBase.minus100To100)
            ChartBaseMap.Add("Chande Momentum Oscillator", ChartBase.minus100To100)
            ChartBaseMap.Add("Chaikin Volatility", ChartBase.minus100To100)
            ChartBaseMap.Add("Aroon", ChartBase.ZeroTo100)
            ChartBaseMap.Add("Aroon Oscillator", ChartBase.minus100To100)
            ChartBaseMap.Add("Linear Regression R-Squared", ChartBase.ZeroTo1)
            ChartBaseMap.Add("Linear Regression Forecast", ChartBase.PRICE)
            ChartBaseMap.Add("Linear Regression Slope", ChartBase.minus10To10)
            ChartBaseMap.Add("Linear Regression Intercept", ChartBase.PRICE)
            ChartBaseMap.Add("Price Volume Trend", ChartBase.NToN)
            ChartBaseMap.Add("Performance Index", ChartBase.minus1To1)
            ChartBaseMap.Add("Commodity Channel Index", ChartBase.NToN)
            ChartBaseMap.Add("Chaikin Money Flow", ChartBase.minus100To100)
            ChartBaseMap.Add("Weighted Close", ChartBase.PRICE)
            ChartBaseMap.Add("Volume ROC", ChartBase.minus1To1)
            ChartBaseMap.Add("Typical Price", ChartBase.PRICE)
            ChartBaseMap.Add("Standard Deviation", ChartBase.minus100To100)
            ChartBaseMap.Add("Price ROC", ChartBase.minus1To1)
            ChartBaseMap.Add("Median Price", ChartBase.PRICE)
            ChartBaseMap.Add("High Minus Low", ChartBase.ZeroTo100)
            ChartBaseMap.Add("Bollinger Bands", ChartBase.PRICE)
            ChartBaseMap.Add("Fractal Chaos Bands", ChartBase.PRICE)
            ChartBaseMap.Add("High/Low Bands", ChartBase.PRICE)
            ChartBaseMap.Add("Moving Average Envelope", ChartBase.PRICE)
            ChartBaseMap.Add("Swing Index", ChartBase.minus1000To1000)
            ChartBaseMap.Add("Accumulative Swing Index", ChartBase.minus1000To1000)
            ChartBaseMap.Add("Comparative RSI", ChartBase.minus1To1)
            ChartBaseMap.Add("Mass Index", ChartBase.ZeroTo10)
            ChartBaseMap.Add("Money Flow Index", ChartBase.ZeroTo100)
            ChartBaseMap.Add("Negative Volume Index", ChartBase.ZeroTo1)
            ChartBaseMap.Add("On Balance Volume", ChartBase.VOLUME)
            ChartBaseMap.Add("Positive Volume Index", ChartBase.ZeroTo1)
            ChartBaseMap.Add("Relative Strength Index", ChartBase.ZeroTo100)
            ChartBaseMap.Add("Trade Volume Index", ChartBase.VOLUME)
            ChartBaseMap.Add("Stochastic Oscillator", ChartBase.ZeroTo100)
            ChartBaseMap.Add("Stochastic Momentum Index", ChartBase.PRICE)
            ChartBaseMap.Add("Fractal Chaos Oscillator", ChartBase.minus1To1)
            ChartBaseMap.Add("Prime Number Oscillator", ChartBase.minus10To10)
            ChartBaseMap.Add("Prime Number Bands", ChartBase.PRICE)
            ChartBaseMap.Add("Historical Volatility", ChartBase.ZeroTo1)
            ChartBaseMap.Add("MACD Histogram", ChartBase.minus100To100)
        End If

    End Sub
#End Region

#Region "Context Menu"
    Private Sub StockChartX1_ItemRightClick(ByVal eventSender As System.Object, ByVal eventArgs As AxSTOCKCHARTXLib._DStockChartXEvents_ItemRightClickEvent) Handles StockChartX1.ItemRightClick
        ' The click position, name and object type are kept in form fields because the menu
        ' handlers that run later read them, not the event arguments.
        m_X = eventArgs.x
        m_Y = eventArgs.y
        Dim objPoint As New Point
        objPoint.X = CInt(m_X + StockChartX1.Left)
        objPoint.Y = CInt(m_Y + StockChartX1.Top)
        m_name = eventArgs.name
        m_objectType = eventArgs.objectType
        ' The series items are hidden first so they stay hidden for object types outside both
        ' groups below.
        mniDeleteSeries.Visible = False
        mniSeriesColor.Visible = False

        ' Price, volume and indicator series get the series menu, while drawn line, symbol,
        ' trend-line and text objects get the object menu; this handler only picks the visible
        ' items and does not open the menu.
        If eventArgs.objectType = STOCKCHARTXLib.ObjectType.otStockBarChart Or eventArgs.objectType = STOCKCHARTXLib.ObjectType.otCandleChart Or _
           eventArgs.objectType = STOCKCHARTXLib.ObjectType.otLineChart Or eventArgs.objectType = STOCKCHARTXLib.ObjectType.otVolumeChart Or _
           eventArgs.objectType = STOCKCHARTXLib.ObjectType.otIndicator Then

            Series_ContextMenu()

            SyncLock StockChartX1
                Try
                    ' Errors from Update are ignored so a failed redraw does not stop the
                    ' right-click handling.
                    StockChartX1.Update()
                Catch ex As Exception
                End Try
            End SyncLock

        ElseIf eventArgs.objectType = STOCKCHARTXLib.ObjectType.otLineObject Or _
               eventArgs.objectType = STOCKCHARTXLib.ObjectType.otSymbolObject Or _
               eventArgs.objectType = STOCKCHARTXLib.ObjectType.otTrendLineObject Or _
               eventArgs.objectType = STOCKCHARTXLib.ObjectType.otTextObject Then
            Object_ContextMenu()
        End If


    End Sub

    Private Sub ctmContextMenu_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles ctmContextMenu.Closing

        ' Restoring the drawing items on every close means the next menu opening that is not
        ' preceded by a series or object right-click shows the drawing commands.
        Drawing_ContextMenu()

    End Sub

    ''' <summary>
    ''' Each context menu variant first hides every item and then shows its own set, so items from
    ''' an earlier variant never stay visible.
    ''' </summary>
    Private Sub Series_ContextMenu()

        Dim itmCMenu As ToolStripItem
        For Each itmCMenu In ctmContextMenu.Items
            itmCMenu.Visible = False
        Next
        mniDeleteSeries.Visible = True
        mniSeriesColor.Visible = True
        mniSeriesMaxValue.Visible = True
        mniSeriesMinValue.Visible = True
        mniSeriesValueAtSpecificRecord.Visible = True
        mniChangeSeriesValue.Visible = True

    End Sub

    Private Sub Drawing_ContextMenu()

        Dim itmCMenu As ToolStripItem
        For Each itmCMenu In ctmContextMenu.Items
            itmCMenu.Visible = False
        Next

        mntDrawLine.Visible = True
        mntDrawHorzLines.Visible = True
        mntDrawSymbolObj.Visible = True
        mntDrawBMPSymbols.Visible = True
        mntDrawTxtObj.Visible = True


    End Sub

    Private Sub Object_ContextMenu()
        Dim itmCMenu As ToolStripItem
        For Each itmCMenu In ctmContextMenu.Items
            itmCMenu.Visible = False
        Next
        mniDeleteObject.Visible = True
    End Sub


#End Region

    'Adding Info on item double click-- 
    Private Sub StockChartX1_ItemDoubleClick(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_ItemDoubleClickEvent) Handles StockChartX1.ItemDoubleClick


        ' Only static text and text objects whose names start with "NewsItem" in any letter case
        ' open news, and only when news items are loaded.
        If (e.objectType = STOCKCHARTXLib.ObjectType.otStaticTextObject Or e.objectType = STOCKCHARTXLib.ObjectType.otTextObject) Then
            If e.name.ToUpper.StartsWith("NEWSITEM") Then
                If mobjNews.Count > 0 Then
                    ' After "NewsItem" is removed, characters 1 to 8 are read as the date and
                    ' everything after the first ")" is the headline; for
                    ' "NewsItem(xxxxxxxx)Rally" the headline is "Rally".
                    Dim lstrNewsitemName As String = e.name.Replace("NewsItem", "")
                    Dim lstrNewsDate As String = lstrNewsitemName.Substring(1, 8)
                    Dim lstrNewsHeadline As String = lstrNewsitemName.Substring(lstrNewsitemName.IndexOf(")") + 1, lstrNewsitemName.Length - 1 - lstrNewsitemName.IndexOf(")"))

                    ' The first loaded item whose headline matches exactly is shown; when nothing
                    ' matches, nothing happens.
                    Dim lobjNews As NewsItem = (From lobjitem As NewsItem In mobjNews Where lobjitem.NewsHeadline = lstrNewsHeadline Select lobjitem).FirstOrDefault()

                    If lobjNews IsNot Nothing Then
                        Dim lobjthread As System.Threading.Thread
                        ' The news dialog runs on its own STA thread, which Windows Forms needs
                        ' for dialogs, so the chart's UI thread keeps running while the message is
                        ' open.
                        lobjthread = New Thread(AddressOf ShowNewsData)
                        lobjthread.Name = "MesssagePopUpThread"
                        lobjthread.SetApartmentState(Threading.ApartmentState.STA)
                        lobjthread.Start(lobjNews)
                    End If

                End If
            End If

        End If

    End Sub

    Private Sub ShowNewsData(ByVal pobjNewsItem As NewsItem)
        CommonDialog.MyMessage.Show(pobjNewsItem.NewsData, pobjNewsItem.NewsTime.ToString, pobjNewsItem.NewsHeadline, CommonDialog.CustomDialogIcons.Information)
    End Sub

    ''' <summary>
    ''' Removes the series named by the last right-click. If removing it also removed its panel,
    ''' shown by a change in PanelCount, the chart size is reduced and the chart drawn again.
    ''' </summary>
    Private Sub mniDeleteSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniDeleteSeries.Click
        Dim Beforepanes As Integer
        Dim afterepanes As Integer

        SyncLock StockChartX1
            Beforepanes = StockChartX1.PanelCount
            StockChartX1.RemoveSeries(m_name)
            StockChartX1.Update()
            afterepanes = StockChartX1.PanelCount

            If Beforepanes <> afterepanes Then
                DecreaseChartSize()
                StockChartX1.Update()
            End If

        End SyncLock
    End Sub

    Private Sub mniSeriesColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniSeriesColor.Click

        ' Nothing changes when the dialog is cancelled. The color goes to the series named in
        ' mstrCurrentlySelectedSeries, not the right-clicked m_name, after ColorTranslator.ToOle
        ' converts it to the OLE color format the COM control uses.
        Dim ColorDlg As Object = New ColorDialog
        If ColorDlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim c As System.Drawing.Color
        SyncLock StockChartX1
            StockChartX1.SeriesColor(mstrCurrentlySelectedSeries) = ColorTranslator.ToOle(If(ColorDlg.Color, c))
        End SyncLock

    End Sub

    ''' <summary>
    ''' Uses the type and name stored by the last right-click to pick the drawn object to remove.
    ''' </summary>
    Private Sub mniDeleteObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniDeleteObject.Click
        SyncLock StockChartX1
            StockChartX1.RemoveObject(m_objectType, m_name)
            StockChartX1.Update()
        End SyncLock
    End Sub

    Private Sub StockChartX1_EnumSeriesEvent(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_EnumSeriesEvent) Handles StockChartX1.EnumSeriesEvent
    End Sub

    ''' <summary>
    ''' Replaces the button's dropdown items with the items of the given context menu, leaving the
    ''' button unchanged when that menu is empty.
    ''' </summary>
    Private Sub ChangeMenusAtRunTime(ByRef pobjToolStripDropDownButton As ToolStripDropDownButton, ByVal pobjVS2010ContextMenu As Vs2010ContextMenu)

        If (pobjVS2010ContextMenu.Items.Count > 0) Then
            ' Items are first copied into a separate list because adding a ToolStripItem to
            ' another collection removes it from its current owner, which would shift indexes if
            ' the source menu were looped over directly; the source menu ends up empty.
            Dim dupCollection As New ArrayList
            pobjToolStripDropDownButton.DropDownItems.Clear()

            For indexItemCopy As Integer = 0 To pobjVS2010ContextMenu.Items.Count - 1
                dupCollection.Add(pobjVS2010ContextMenu.Items(indexItemCopy))

            Next

            For index = 0 To dupCollection.Count - 1
                pobjToolStripDropDownButton.DropDownItems.Add(dupCollection(index))
            Next
        End If


    End Sub

#Region "Zoom"

    ''' <summary>
    ''' Zoom buttons only pass a command string to toolBarFucntion, which does the zooming.
    ''' </summary>
    Private Sub tbZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbZoomIn.Click
        toolBarFucntion("ZOOMIN")
    End Sub

    Private Sub tbZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbZoomOut.Click
        toolBarFucntion("ZOOMOUT")
    End Sub

#End Region

#Region "Scroll"

    ''' <summary>
    ''' Runs on MouseDown, not Click, so scrolling starts when the button is pressed. A 100 ms timer
    ''' then scrolls once per tick, about 10 steps for each second the button is held.
    ''' </summary>
    Private Sub tbLeftMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLeftMove.MouseDown
        ' Any earlier scroll timer is stopped and dropped first so only one timer drives scrolling
        ' at a time.
        If mobjScrollTimer IsNot Nothing Then
            mobjScrollTimer.Stop()
            mobjScrollTimer = Nothing
        End If
        mobjScrollTimer = New System.Windows.Forms.Timer()
        mobjScrollTimer.Interval = 100
        AddHandler mobjScrollTimer.Tick, AddressOf HandleScrollLeft
        mobjScrollTimer.Start()

    End Sub

    Private Sub tbRightMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRightMove.MouseDown
        If mobjScrollTimer IsNot Nothing Then
            mobjScrollTimer.Stop()
            mobjScrollTimer = Nothing
        End If
        mobjScrollTimer = New System.Windows.Forms.Timer()
        mobjScrollTimer.Interval = 100
        AddHandler mobjScrollTimer.Tick, AddressOf HandleScrollRight
        mobjScrollTimer.Start()
    End Sub

    ''' <summary>
    ''' Each tick scrolls only while the left button is still pressed; on the first tick after
    ''' release, the timer stops and the field is cleared so the next press starts a fresh timer.
    ''' </summary>
    Private Sub HandleScrollLeft(ByVal sender As Object, ByVal e As EventArgs)
        If tbLeftMove.Pressed Then
            toolBarFucntion("SCROLLLEFT")
        Else
            mobjScrollTimer.Stop()
            mobjScrollTimer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Works like the left-scroll tick, but checks the right button and sends the right-scroll
    ''' command.
    ''' </summary>
    Private Sub HandleScrollRight(ByVal sender As Object, ByVal e As EventArgs)
        If tbRightMove.Pressed Then
            toolBarFucntion("SCROLLRIGHT")
        Else
            mobjScrollTimer.Stop()
            mobjScrollTimer = Nothing
        End If
    End Sub

#End Region

End Class
End Namespace
