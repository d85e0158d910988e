' Handles the chart form's colour and style menus, file and image export, and the loading of bar
' data into the StockChartX1 control. Menu clicks reach ColorMenusHandler or StyleMenusHandler,
' which choose an action by matching the clicked item's trimmed upper-case text against known menu
' items and then set chart properties. Bar data passes from BarData objects through GetJDate,
' which turns each date into a Julian number, and then into AppendValue calls on one series per
' price field, each series named by an mstrSymbol* field. LoadTechChartData rebuilds panels and
' series from scratch before appending, while the UpdateChart overloads append to series that must
' already exist. Several routines lock StockChartX1 itself, so their chart changes do not
' interleave.
Imports System.Data.SqlClient
Imports AxSTOCKCHARTXLib
Imports STOCKCHARTXLib
Imports GUI
Imports Infrastructure
Imports Infrastructure.Interfaces
Namespace Chart
Partial Public Class frmChart
    Inherits cmpForm

    ''' <summary>
    ''' Picks a colour action by comparing the clicked item's trimmed text, upper-cased, with each
    ''' known menu item's text, and the first matching Case wins. Each branch opens the colour
    ''' dialog only after a match, and Cancel exits the Sub and leaves the chart unchanged. The
    ''' SyncLock is released on that Exit Sub as well.
    ''' </summary>
    Public Sub ColorMenusHandler(ByRef pobjMenu As System.Windows.Forms.ToolStripMenuItem)
        SyncLock StockChartX1
            Try
                Dim lobjColorDialog As New System.Windows.Forms.ColorDialog
                ' Matching is by text rather than by object, so any menu item whose caption equals
                ' one of these captions, ignoring case and outer spaces, takes the same path.
                Select Case UCase(pobjMenu.Text.Trim)
                    Case UCase(Me.mntCntxtForeclr.Text)
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        StockChartX1.ChartForeColor = lobjColorDialog.Color
                    Case UCase(Me.mntBackClr.Text)
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        StockChartX1.ChartBackColor = lobjColorDialog.Color
                    Case UCase(Me.mntCntxtGrodClr.Text)
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        StockChartX1.Gridcolor = lobjColorDialog.Color
                    Case UCase(Me.mntUptckColr.Text)
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        StockChartX1.UpColor = lobjColorDialog.Color
                    Case UCase(Me.mntCntxtDwnTckClr.Text)
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        StockChartX1.DownColor = lobjColorDialog.Color
                    Case UCase(Me.mntCntxtSeriesclr.Text)
                        ' SetSeriesColor locks StockChartX1 again on the same thread, which works
                        ' because .NET monitors are re-entrant.
                        SetSeriesColor(lobjColorDialog)
                    Case UCase(Me.mntCntxtSnglBarClr.Text)
                        Dim bnro As Integer = 0
                        ' An empty answer becomes "0" and exits below. Non-numeric text makes
                        ' Int32.Parse throw, and the outer Catch logs it.
                        Dim lstr As String = InputBox.ShowInputBox(True, "Bar Color", "Bar number:", "10")
                        If lstr = "" Then lstr = "0"
                        bnro = Int32.Parse(lstr)
                        ' Bar numbers run from 1 to RecordCount. For example, with 250 records,
                        ' "0" or "300" exits before the colour dialog opens.
                        If bnro = 0 OrElse bnro > StockChartX1.RecordCount Then Exit Sub
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        ' BarColor takes an OLE colour value rather than a Color, hence the
                        ' translation. Only the symbol's close series is recoloured.
                        StockChartX1.BarColor(bnro, StockChartX1.Symbol + ".close") = ColorTranslator.ToOle(lobjColorDialog.Color)
                    Case UCase(Me.mntCntxtGradientTop.Text)
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        StockChartX1.BackGradientTop = lobjColorDialog.Color
                        StockChartX1.Update()
                    Case UCase(Me.mntCntxtGradientBtm.Text)
                        If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                        StockChartX1.BackGradientBottom = lobjColorDialog.Color
                        StockChartX1.Update()
                    Case UCase(Me.mntCntxtGradientValVw.Text)
                        Try
                            If lobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                            ' The value view gets a flat gradient, because the same colour is used
                            ' for both ends. Errors here are swallowed by the inner Catch rather
                            ' than logged.
                            StockChartX1.ValueViewGradientTop = lobjColorDialog.Color
                            StockChartX1.ValueViewGradientBottom = lobjColorDialog.Color
                            StockChartX1.Update()
                        Catch ex As Exception
                        End Try
                    Case UCase(Me.mntCntxtSeriesUDClrs.Text)
                        Try
                            ' Does something only for technical charts. It adds an indicator
                            ' series named "My SMA" on the close series, sets its properties by
                            ' index, and then gives the close series red up and white down
                            ' colours.
                            If mblnIsTechnicalChart Then
                                StockChartX1.AddIndicatorSeries(STOCKCHARTXLib.Indicator.indSimpleMovingAverage, "My SMA", 0, False)
                                StockChartX1.IndPropStr("My SMA", 1) = mstrSymbolClose
                                StockChartX1.IndPropInt("My SMA", 2) = 4
                                StockChartX1.Update()
                                ' SetSeriesUpDownColors takes unsigned OLE colour values, so the
                                ' Color is translated with ToOle and then widened to UInt32.
                                Dim redColor As UInt32 = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red))
                                Dim whiteColor As UInt32 = Convert.ToUInt32(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
                                StockChartX1.SetSeriesUpDownColors(mstrSymbolClose, redColor, whiteColor)

                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in ColorMenusHandler." & ex.Message)
                        End Try
                End Select
            Catch ex As Exception
                Logger.WriteLog("Error in ColorMenusHandler." & ex.Message)
                Logger.WriteLog("Error in ColorMenusHandler." & ex.StackTrace)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sets the series color
    ''' </summary>
    ''' <param name="pobjColorDialog">Color Dialog</param>
    Private Sub SetSeriesColor(ByRef pobjColorDialog As System.Windows.Forms.ColorDialog)
        ' Asks the user to pick a series, then a colour. If either dialog ends without a choice,
        ' the series keeps its colour. SeriesColor is assigned an OLE colour value.
        SyncLock StockChartX1
            Dim lfrmSeriesSelector As New frmSeriesSelector(StockChartX1, -1, "")
            lfrmSeriesSelector.ShowDialog()
            ' An empty or blank SelectedSeries is treated as no choice made.
            If String.IsNullOrWhiteSpace(lfrmSeriesSelector.SelectedSeries) Then Exit Sub
            If pobjColorDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            StockChartX1.SeriesColor(lfrmSeriesSelector.SelectedSeries) = ColorTranslator.ToOle(pobjColorDialog.Color)
        End SyncLock
    End Sub
    ''' <summary>
    ''' Routes twelve menu items, six from the context menu and six from the Styles menu, to
    ''' StyleMenusHandler. Because that handler matches on caption text, a Styles item acts only if
    ''' its caption equals the caption of one of the context items.
    ''' </summary>
    Private Sub mntCntxtCndlWkWdth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtCndlWkWdth.Click, mntCntxt3D.Click, _
                                                                                                           mntCntxtCndlstick.Click, mntCntxtStndBar.Click, mntCntxtWideCndles.Click, mntCntxtDarvasBox.Click, _
                                                                                                           mntStylesCandlWidth.Click, mntStyles3D.Click, mntBarCndlStick.Click, mntBarStnd.Click, _
                                                                                                           mntStylesWdCnadles.Click, mntStylesDarvasBoxes.Click
        StyleMenusHandler(CType(sender, System.Windows.Forms.ToolStripMenuItem))
    End Sub

    ''' <summary>
    ''' Applies chart-style changes under the same lock as the colour handler. The toggling branches
    ''' flip both the chart property and the menu check mark, so the two stay in step only if
    ''' nothing else changes the property.
    ''' </summary>
    Public Sub StyleMenusHandler(ByRef PobjMenu As System.Windows.Forms.ToolStripMenuItem)
        SyncLock StockChartX1
            Try
                Select Case UCase(PobjMenu.Text.Trim)
                    Case UCase(Me.mntCntxtCndlWkWdth.Text)
                        Dim lstrWidth As String
                        Dim lintWidth As Integer = 0
                        lstrWidth = InputBox.ShowInputBox(True, "Wick Width", "Width in pixels:", "1")
                        If lstrWidth = "" Then lstrWidth = "0"
                        ' Non-numeric input throws here and is logged by the Catch. Empty input
                        ' becomes 0 and is then clamped.
                        lintWidth = Int32.Parse(lstrWidth)
                        ' Keeps the wick width between 1 and 4 pixels. For example, "0" gives 1,
                        ' "7" gives 4 and "3" stays 3.
                        If lintWidth < 1 Then
                            lintWidth = 1
                        ElseIf lintWidth > 4 Then
                            lintWidth = 4
                        End If
                        ' Without a currently selected series, the symbol's close series is
                        ' widened instead.
                        If String.IsNullOrWhiteSpace(mstrCurrentlySelectedSeries) Then
                            StockChartX1.SeriesWeight(StockChartX1.Symbol + ".close") = lintWidth
                        Else
                            StockChartX1.SeriesWeight(mstrCurrentlySelectedSeries) = lintWidth
                        End If
                        StockChartX1.Update()
                    Case UCase(Me.mntCntxt3D.Text)
                        ' The check mark is set to the new state before the property flips, so
                        ' both end up the same.
                        PobjMenu.Checked = Not StockChartX1.ThreeDStyle
                        StockChartX1.ThreeDStyle = Not StockChartX1.ThreeDStyle
                    ' Standard bars and candlesticks are exclusive. This branch unchecks the
                    ' candlestick item, checks the clicked item, and restyles all four price
                    ' series.
                    Case UCase(Me.mntCntxtStndBar.Text)
                        Me.mntCntxtCndlstick.Checked = False
                        PobjMenu.Checked = True
                        Dim lstrSymbol As String = StockChartX1.Symbol
                        Dim lLngCtr_Style As SeriesType = STOCKCHARTXLib.SeriesType.stStockBarChart
                        StockChartX1.SeriesType(lstrSymbol + ".open") = lLngCtr_Style
                        StockChartX1.SeriesType(lstrSymbol + ".high") = lLngCtr_Style
                        StockChartX1.SeriesType(lstrSymbol + ".low") = lLngCtr_Style
                        StockChartX1.SeriesType(lstrSymbol + ".close") = lLngCtr_Style
                        StockChartX1.Update()
                    Case UCase(Me.mntCntxtCndlstick.Text)
                        PobjMenu.Checked = True
                        Me.mntCntxtStndBar.Checked = False
                        Dim lstrSymbol As String = StockChartX1.Symbol
                        Dim lLngCtr_Style As SeriesType = STOCKCHARTXLib.SeriesType.stCandleChart
                        StockChartX1.SeriesType(lstrSymbol + ".open") = lLngCtr_Style
                        StockChartX1.SeriesType(lstrSymbol + ".high") = lLngCtr_Style
                        StockChartX1.SeriesType(lstrSymbol + ".low") = lLngCtr_Style
                        StockChartX1.SeriesType(lstrSymbol + ".close") = lLngCtr_Style
                        StockChartX1.Update()
                    Case UCase(Me.mntCntxtWideCndles.Text)
                        ' Flipping the check first lets its new state choose the bar width:
                        ' checked gives 10 and unchecked gives 1.
                        PobjMenu.Checked = Not PobjMenu.Checked
                        If PobjMenu.Checked Then
                            StockChartX1.BarWidth = 10
                        Else
                            StockChartX1.BarWidth = 1
                        End If
                        StockChartX1.Update()
                    Case UCase(Me.mntCntxtDarvasBox.Text)
                        ' Each toggle also sets the Darvas stop percent to 0.01, whether the boxes
                        ' are being turned on or off.
                        PobjMenu.Checked = Not StockChartX1.DarvasBoxes
                        StockChartX1.DarvasBoxes = Not StockChartX1.DarvasBoxes
                        StockChartX1.DarvasStopPercent = 0.01
                        StockChartX1.Update()
                End Select
            Catch ex As Exception
                Logger.WriteLog("Error in StyleMenuHandler." & ex.Message)
            End Try
        End SyncLock
    End Sub

    Private Sub mntCntxtZoomin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Zooms in by a step of 1.
        StockChartX1.ZoomIn(1)
    End Sub

    Private Sub mntCntxtZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        StockChartX1.ZoomOut(1)
    End Sub

    Private Sub mntCntxtPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtPrnt.Click
        StockChartX1.PrintChart()
    End Sub

    ''' <summary>
    ''' Saves the chart in the control's own file format. The dialog result is not checked, but
    ''' Cancel leaves FileName blank, so nothing is saved.
    ''' </summary>
    Private Sub MntCntxtSaveChartFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtSaveChartFileToolStripMenuItem.Click
        Dim lfrmSave As New SaveFileDialog
        lfrmSave.Filter = "Stock Chart Files|*.scf"
        lfrmSave.ShowDialog()
        Try
            If Not String.IsNullOrWhiteSpace(lfrmSave.FileName) Then
                StockChartX1.SaveFile(lfrmSave.FileName)
            End If
        Catch ex As Exception
            ' Any failure from SaveFile ends in this message instead of an exception.
            modStartUp.ShowMessageBox("Couldn't save chart", "Save Chart.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the chart as a bitmap, suggesting mstrTitle as the file name. The image is disposed
    ''' right after saving, so its resources are released before the handler returns.
    ''' </summary>
    Private Sub MntCntxtSaveBitMapImageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MntCntxtSaveBitMapImageToolStripMenuItem.Click
        Dim lfrmSave As New SaveFileDialog
        lfrmSave.Filter = "Bit Map Image|*.bmp"
        lfrmSave.FileName = mstrTitle
        If lfrmSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If lfrmSave.FileName = "" Then Exit Sub
            ' Pending window messages are processed before the capture, so any repaint caused by
            ' the closing dialog is finished first.
            Application.DoEvents()
            Dim lobjImage As Bitmap = CreateBitmap(StockChartX1)
            lobjImage.Save(lfrmSave.FileName)
            lobjImage.Dispose()
            lobjImage = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Prepares the form on load. Technical charts hide the basic options panel, both labels take
    ''' on the form's background colour, and the tooltip strip and the control's info text start
    ''' hidden.
    ''' </summary>
    Private Sub frmChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mblnIsTechnicalChart Then pnlBasicChartOptions.Visible = False
        lblIndicators.BackColor = Me.BackColor
        lblPriceStyle.BackColor = Me.BackColor
        ShowHideChartsOptions(False, False)
        tspToolTip.Visible = False
        StockChartX1.DisplayInfoText = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Closes the form on Escape. This runs only when the form receives the KeyDown event.
    ''' </summary>
    Private Sub frmChart_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Processes window messages only when GetInputState returns a nonzero value. This keeps long
    ''' chart operations responsive without calling DoEvents every time.
    ''' </summary>
    Private Sub check4IpStates()
        Dim lLngUserInputState As Integer = GetInputState()
        If lLngUserInputState = 0 Then Return
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Used when the argument is typed as Object. The date is read from the argument, while the
    ''' prices are read from the BarData cast. A wrong type makes CType throw, and the Catch logs
    ''' it.
    ''' </summary>
    Friend Sub UpdateChart(ByVal pobjBarData As Object)
        Try
            Dim lobjBarData = CType(pobjBarData, BarData)
            ' jDateVal is converted to a String implicitly to fit GetJDate's parameter. If it does
            ' not parse, GetJDate returns -1, which becomes the x value.
            Dim ldblJDate As Double = GetJDate(pobjBarData.jDateVal)
            StockChartX1.AppendValue(mstrSymbolOpen, ldblJDate, lobjBarData.OpenPrice)
            StockChartX1.AppendValue(mstrSymbolHigh, ldblJDate, lobjBarData.HighPrice)
            StockChartX1.AppendValue(mstrSymbolLow, ldblJDate, lobjBarData.LowPrice)
            StockChartX1.AppendValue(mstrSymbolClose, ldblJDate, lobjBarData.ClosePrice)
            StockChartX1.AppendValue(mstrSymbolVolume, ldblJDate, lobjBarData.Volume)
        Catch ex As Exception
            Logger.WriteLog("Error while updating the Chart on Brodcast." & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Appends one bar to each of the five OHLCV series, all at the same Julian x value, so the
    ''' series stay aligned by record.
    ''' </summary>
    Friend Sub UpdateChart(ByVal pobjBarData As BarData)
        Try
            Dim ldblJDate As Double = GetJDate(pobjBarData.jDateVal)
            StockChartX1.AppendValue(mstrSymbolOpen, ldblJDate, pobjBarData.OpenPrice)
            StockChartX1.AppendValue(mstrSymbolHigh, ldblJDate, pobjBarData.HighPrice)
            StockChartX1.AppendValue(mstrSymbolLow, ldblJDate, pobjBarData.LowPrice)
            StockChartX1.AppendValue(mstrSymbolClose, ldblJDate, pobjBarData.ClosePrice)
            StockChartX1.AppendValue(mstrSymbolVolume, ldblJDate, pobjBarData.Volume)
        Catch ex As Exception
            Logger.WriteLog("Error while updating the Chart on Brodcast." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends a batch of bars, including the LTP series. If any append throws, the loop stops
    ''' there and the bars already appended stay. The Finally always resumes layout.
    ''' </summary>
    Friend Sub UpdateChart(ByVal pobjListOfBarData As List(Of BarData))
        Dim lobjBarData As BarData
        Dim lintCnt As Integer
        Try
            StockChartX1.SuspendLayout()
            For lintCnt = 0 To pobjListOfBarData.Count - 1
                lobjBarData = DirectCast(pobjListOfBarData(lintCnt), BarData)
                Dim ldblJDate As Double = GetJDate(lobjBarData.jDateVal)
                StockChartX1.AppendValue(mstrSymbolOpen, ldblJDate, lobjBarData.OpenPrice)
                StockChartX1.AppendValue(mstrSymbolHigh, ldblJDate, lobjBarData.HighPrice)
                StockChartX1.AppendValue(mstrSymbolLow, ldblJDate, lobjBarData.LowPrice)
                StockChartX1.AppendValue(mstrSymbolClose, ldblJDate, lobjBarData.ClosePrice)
                StockChartX1.AppendValue(mstrSymbolVolume, ldblJDate, lobjBarData.Volume)
                StockChartX1.AppendValue(mstrSymbolLTP, ldblJDate, lobjBarData.Ltp)
            Next
        Catch ex As Exception
            Logger.WriteLog("Error while updating the Chart on Brodcast inside loop." & ex.Message)
        Finally
            StockChartX1.ResumeLayout()
        End Try

    End Sub
    ''' <summary>
    ''' Appends every bar in mobjDividedData. Afterwards the last bar appended is added to the
    ''' tooltip data. The Count &gt; 0 test keeps an empty list from adding a Nothing bar.
    ''' </summary>
    Friend Sub UpdateChart()
        Dim lobjBarData As BarData
        Dim lintCnt As Integer
        Try
            For lintCnt = 0 To mobjDividedData.Count - 1
                lobjBarData = mobjDividedData(lintCnt)
                Dim ldblJDate As Double = GetJDate(lobjBarData.jDateVal)
                StockChartX1.AppendValue(mstrSymbolOpen, ldblJDate, lobjBarData.OpenPrice)
                StockChartX1.AppendValue(mstrSymbolHigh, ldblJDate, lobjBarData.HighPrice)
                StockChartX1.AppendValue(mstrSymbolLow, ldblJDate, lobjBarData.LowPrice)
                StockChartX1.AppendValue(mstrSymbolClose, ldblJDate, lobjBarData.ClosePrice)
                StockChartX1.AppendValue(mstrSymbolVolume, ldblJDate, lobjBarData.Volume)
                StockChartX1.AppendValue(mstrSymbolLTP, ldblJDate, lobjBarData.Ltp)
            Next
            If Not mobjToolTipData Is Nothing AndAlso mobjDividedData.Count > 0 Then mobjToolTipData.Add(lobjBarData)
        Catch ex As Exception
            Logger.WriteLog("Error while updating the Chart on Brodcast inside loop." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Removes user drawings from the chart, redraws it, and then processes pending input if there
    ''' is any.
    ''' </summary>
    Public Sub ClearOldValues()
        SyncLock StockChartX1
            Try
                StockChartX1.ClearDrawings()
                StockChartX1.Update()
                check4IpStates()
            Catch ex As Exception
                Logger.WriteLog("Error in Clear Old Values " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' The order matters. The combo lists and event subscriptions are rebuilt first, then the
    ''' options are shown, and finally the chart is zoomed out.
    ''' </summary>
    Public Sub RefreshChart()
        Try
            LoadInitialSettings()
            ShowHideChartsOptions(False, True)
            toolBarFucntion("ZOOMOUT")
        Catch ex As Exception
            Logger.WriteLog("Error in Refresh Char " & ex.Message)
            Logger.WriteLog("Error in Refresh Char " & ex.StackTrace)

        End Try
    End Sub
    ''' <summary>
    ''' Refills the price-style and indicator combos. The two Enum calls raise one event per entry,
    ''' which the handlers at the end of this class add to the lists. Both combos are cleared first,
    ''' so repeated calls do not duplicate entries.
    ''' </summary>
    Friend Sub LoadInitialSettings()
        Try
            With Me.cboPriceStyles
                .Items.Clear()
            End With
            cboIndicators.Items.Clear()

            StockChartX1.EnumPriceStyles()
            StockChartX1.EnumIndicators()
            ' If no price style has been enumerated yet, setting index 0 throws, and the Catch
            ' then skips the handler subscriptions below.
            Me.cboPriceStyles.SelectedIndex = 0
            ' Any earlier subscription is removed first, so each call of this method, including
            ' each RefreshChart, leaves exactly one.
            RemoveHandler frmEmail.SetEmailParams, AddressOf getEmailParams
            AddHandler frmEmail.SetEmailParams, AddressOf getEmailParams
            RemoveHandler frmCombinationalCharts.onChartTypeSelection, AddressOf SetCombinationalCharts
            AddHandler frmCombinationalCharts.onChartTypeSelection, AddressOf SetCombinationalCharts
        Catch ex As Exception
            Logger.WriteLog("Error in LoadInitialSettings " & ex.Message)
            Logger.WriteLog("Error in LoadInitialSettings " & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the technical chart from scratch. It clears the tooltip data, removes all series,
    ''' adds a price panel and, depending on Key, a volume panel, appends every bar, and then
    ''' applies colours and layout. It reads mobjDividedData when that holds bars, and
    ''' mTechChartData otherwise.
    ''' </summary>
    Sub LoadTechChartData()

        SyncLock StockChartX1
            ' Errors outside the append loop are logged by the outer Catch.
            Try
                mobjToolTipData.Clear()
                ' The control is sized to the panel before the volume panel's top is computed from
                ' its height.
                StockChartX1.Height = Me.pnlChart.Height
                StockChartX1.RemoveAllSeries()
                StockChartX1.ExtraTimePrecision = True
                'Add one chart panel
                Dim lintPanelIndex As Integer = 0
                Dim lLngData As Integer = 0
                StockChartX1.Symbol = mstrSymbol
                lintPanelIndex = StockChartX1.AddChartPanel()
                Dim lLngCtr_Style As SeriesType = STOCKCHARTXLib.SeriesType.stCandleChart
                ' Uses a line chart instead of candles when the main window's CboIntraData
                ' selection is index 6. Without a main window, candles are kept.
                If Not gfrmMdiMain Is Nothing AndAlso gfrmMdiMain.CboIntraData.SelectedIndex = 6 Then 'Daily Chart
                    lLngCtr_Style = STOCKCHARTXLib.SeriesType.stLineChart
                End If
                StockChartX1.AddSeries(mstrSymbolOpen, lLngCtr_Style, lintPanelIndex)
                StockChartX1.AddSeries(mstrSymbolHigh, lLngCtr_Style, lintPanelIndex)
                StockChartX1.AddSeries(mstrSymbolLow, lLngCtr_Style, lintPanelIndex)
                StockChartX1.AddSeries(mstrSymbolClose, lLngCtr_Style, lintPanelIndex)
                StockChartX1.SeriesColor(mstrSymbolClose) = ColorTranslator.ToOle(Color.LightGreen)
                StockChartX1.ChartBackColor() = Color.FromArgb(255, 255, 128, 128)

                ' A Key ending in "^0" gets no volume panel. A Key shorter than two characters
                ' throws, and the outer Catch logs it.
                If Key.Substring(Key.Length - 2, 2) <> "^0" Then
                    lintPanelIndex = StockChartX1.AddChartPanel()
                    StockChartX1.AddSeries(mstrSymbolVolume, STOCKCHARTXLib.SeriesType.stVolumeChart, lintPanelIndex)
                    StockChartX1.SeriesColor(mstrSymbolVolume) = ColorTranslator.ToOle(Color.Gold)
                    StockChartX1.SeriesWeight(mstrSymbolVolume) = 3
                    ' Places the second panel's top edge at 60% of the control's height. For
                    ' example, a height of 500 gives 300.
                    StockChartX1.PanelY1(1) = CInt(Math.Round(StockChartX1.Height * 0.6))
                End If
                Dim lobjChartData As List(Of BarData)
                If mobjDividedData Is Nothing OrElse mobjDividedData.Count = 0 Then
                    lobjChartData = mTechChartData
                Else
                    lobjChartData = mobjDividedData
                End If
                ' Layout is suspended while the bars are appended. The inner Try makes sure
                ' ResumeLayout runs even if an append fails part way, and the styling below still
                ' runs.
                StockChartX1.SuspendLayout()
                Try
                    For lLngData = 0 To lobjChartData.Count - 1
                        Dim lobjBar = lobjChartData(lLngData)
                        ' The date is rendered in ISO form with milliseconds, which GetJDate parses
                        ' back the same under any culture.
                        Dim ldecJDate As Decimal = GetJDate(lobjBar.jDateVal.ToString("yyyy-MM-dd HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture))
                        StockChartX1.AppendValue(mstrSymbolOpen, CType(ldecJDate, Double), lobjBar.OpenPrice)
                        StockChartX1.AppendValue(mstrSymbolHigh, CType(ldecJDate, Double), lobjBar.HighPrice)
                        StockChartX1.AppendValue(mstrSymbolLow, CType(ldecJDate, Double), lobjBar.LowPrice)
                        StockChartX1.AppendValue(mstrSymbolClose, CType(ldecJDate, Double), lobjBar.ClosePrice)
                        StockChartX1.AppendValue(mstrSymbolVolume, CType(ldecJDate, Double), lobjBar.Volume)
                        StockChartX1.AppendValue(mstrSymbolLTP, CType(ldecJDate, Double), lobjBar.Ltp)
                    Next
                Catch ex As Exception
                    Logger.WriteLog("Error while inserting values via AppendValues in LoadTechChartsData." & ex.Message)
                End Try
                StockChartX1.ResumeLayout()

                check4IpStates()

                ' Count / 2 is a floating-point division, so 10 bars give 5 and 7 bars give 3.5
                ' before any conversion to currentBar's type.
                currentBar = lobjChartData.Count / 2
                StockChartX1.ThreeDStyle = True
                StockChartX1.UpColor() = Color.Lime
                StockChartX1.DownColor() = Color.Red
                StockChartX1.DisplayTitles = True
                StockChartX1.HorizontalSeparatorColor = ColorTranslator.FromOle(RGB(100, 100, 100))
                StockChartX1.HorizontalSeparators = True
                StockChartX1.XGrid = True
                StockChartX1.BackGradientTop = Color.FromArgb(255, 11, 54, 79)
                StockChartX1.BackGradientBottom = Color.FromArgb(255, 27, 112, 161)
                ' The control is redrawn after the colours and grid settings are applied, and
                ' RealTimeXLabels is switched on only after that.
                StockChartX1.Update()
                StockChartX1.RealTimeXLabels = True
                mobjToolTipData.AddRange(DividedData)
            Catch ex As Exception
                Logger.WriteLog("Error in LoadTechChartData." & ex.Message)
                Logger.WriteLog("Error in LoadTechChartData." & ex.StackTrace)
            End Try
        End SyncLock
    End Sub


    ''' <summary>
    ''' Turns a date string into a chart x value. DateTime.Parse uses the current culture, and a
    ''' string it cannot parse returns -1. Otherwise the parsed date goes to
    ''' modStartUp.GetJulianDate, and a blank result is replaced with a fixed negative number before
    ''' Double.Parse.
    ''' </summary>
    Function GetJDate(ByVal szDate As String) As Double
        Dim nHour As Integer = 0
        Dim nMinute As Integer = 0
        Dim nSecond As Integer = 0
        Dim nMiliSec As Integer = 0
        Dim ldatDate As DateTime
        Try
            ldatDate = DateTime.Parse(szDate)
        Catch ex As Exception
            Return -1
        End Try
        nHour = ldatDate.Hour
        nMinute = ldatDate.Minute
        nSecond = ldatDate.Second
        nMiliSec = ldatDate.Millisecond
        If nHour = 0 Then nHour = 12
        szDate = modStartUp.GetJulianDate(ldatDate)
        ' Assigning the number to the String variable converts it to text, which Double.Parse then
        ' reads back.
        If String.IsNullOrWhiteSpace(szDate) Then szDate = -987654321
        GetJDate = Double.Parse(szDate)
    End Function

    ''' <summary>
    ''' Raised once for each price style during EnumPriceStyles. Each style's name is added to the
    ''' price-style combo in the order it arrives.
    ''' </summary>
    Private Sub StockChartX1_EnumPriceStyle(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_EnumPriceStyleEvent) Handles StockChartX1.EnumPriceStyle
        cboPriceStyles.Items.Add(e.priceStyleName)

    End Sub


    ''' <summary>
    ''' Raised once for each indicator during EnumIndicators. It adds an Indicator built from the
    ''' event's id and name, so the combo entry carries both.
    ''' </summary>
    Private Sub StockChartX1_EnumIndicator(ByVal sender As Object, ByVal e As AxSTOCKCHARTXLib._DStockChartXEvents_EnumIndicatorEvent) Handles StockChartX1.EnumIndicator

        cboIndicators.Items.Add(New Indicator(e.indicatorID, e.indicatorName))

    End Sub

End Class
End Namespace
