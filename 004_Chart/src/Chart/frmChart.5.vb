' Partial part of the chart form that exposes its state through properties and turns context-menu
' and toolbar clicks into calls on the StockChartX1 chart control. Most properties only wrap
' backing fields; setting the symbol also derives the per-field series names that the price
' properties return. Each group of click events goes through one handler: ViewMenusHandler,
' DrawingMenusHandler or ColorMenusHandler. The first two pick an action by comparing upper-cased
' caption text, not by which menu object was clicked, so items with the same caption act the same.
' Drawing commands and Y-scale changes run inside a SyncLock on the chart control, so they wait
' for any other code locking on that object.
#Region "Imports"

Imports System.Runtime.InteropServices
Imports AxSTOCKCHARTXLib
Imports System.Collections.Generic
Imports Chart.modStartUp
Imports Infrastructure.Delegates
Imports Infrastructure.Interfaces
Imports Utilities
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports System
Imports GUI
Imports System.Drawing.Color


#End Region

Namespace Chart
    Partial Public Class frmChart
        Inherits cmpForm

#Region " Member Variables "

        ''' <summary>
        ''' Chart type code kept in mintChartType; this accessor neither checks nor applies it.
        ''' </summary>
        Public Property ChartType() As Short
            Get
                Return mintChartType
            End Get
            Set(ByVal value As Short)
                mintChartType = value
            End Set
        End Property

        ''' <summary>
        ''' Write-only intraday divisor stored in mintIntraDayDiv; nothing here reads it back.
        ''' </summary>
        Public WriteOnly Property setIntraChartDiv() As Short
            Set(ByVal value As Short)
                mintIntraDayDiv = value
            End Set
        End Property

        ''' <summary>
        ''' Time of the last tick seen, backed by dOldDate.
        ''' </summary>
        Public Property LastTickDate() As DateTime
            Get
                Return dOldDate
            End Get
            Set(ByVal value As DateTime)
                dOldDate = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the form's own bar list rather than a copy, so callers that add or remove bars
        ''' change the data this form holds.
        ''' </summary>
        Friend Property ChartsData() As List(Of BarData)
            Get
                Return mTechChartData
            End Get
            Set(ByVal value As List(Of BarData))
                mTechChartData = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the title and also sets the form caption, so the window shows it at once.
        ''' </summary>
        Public WriteOnly Property setTitle() As String
            Set(ByVal value As String)
                mstrTitle = value
                Text = mstrTitle
            End Set
        End Property

        ''' <summary>
        ''' Series names are built by appending a field suffix to the symbol, e.g. "ABC" gives
        ''' "ABC.open", "ABC.high", "ABC.low", "ABC.close", "ABC.volume" and "ABC.ltp"; these are
        ''' the values the read-only price properties below return.
        ''' </summary>
        Public WriteOnly Property setSymbol() As String
            Set(value As String)
                mstrSymbol = value
                mstrSymbolOpen = mstrSymbol & ".open"
                mstrSymbolHigh = mstrSymbol & ".high"
                mstrSymbolLow = mstrSymbol & ".low"
                mstrSymbolClose = mstrSymbol & ".close"
                mstrSymbolVolume = mstrSymbol & ".volume"
                mstrSymbolLTP = mstrSymbol & ".ltp"
            End Set
        End Property

        ''' <summary>
        ''' Returns a series name built by setSymbol, not a price, and is Nothing until setSymbol
        ''' has run.
        ''' </summary>
        Public ReadOnly Property OpenPrice() As String
            Get
                Return mstrSymbolOpen
            End Get
        End Property

        Public ReadOnly Property HighPrice() As String
            Get
                Return mstrSymbolHigh
            End Get
        End Property

        Public ReadOnly Property LowPrice() As String
            Get
                Return mstrSymbolLow
            End Get
        End Property

        Public ReadOnly Property ClosePrice() As String
            Get
                Return mstrSymbolClose
            End Get
        End Property

        Public ReadOnly Property Volume() As String
            Get
                Return mstrSymbolVolume
            End Get
        End Property

        Public ReadOnly Property LTP() As String
            Get
                Return mstrSymbolLTP
            End Get
        End Property

        Public Property Key As String

        ''' <summary>
        ''' Shared object that callers can lock on to coordinate their work with this form; only the
        ''' getter is exposed, so the instance cannot be swapped.
        ''' </summary>
        Public ReadOnly Property LockObject() As Object
            Get
                Return mobjLockObject
            End Get
        End Property

        Public Property ReceivedFullData As Boolean

        Public Property IsDialogBoxVisible As Boolean

        ''' <summary>
        ''' Bar list held by reference in mobjDividedData; set and read as one shared list.
        ''' </summary>
        Friend Property DividedData As List(Of BarData)
            Get
                Return mobjDividedData
            End Get
            Set(ByVal value As List(Of BarData))
                mobjDividedData = value
            End Set
        End Property

        ''' <summary>
        ''' Holding list for real-time bars, kept in mobjRealTimeTempIntervalData and shared by
        ''' reference like DividedData.
        ''' </summary>
        Friend Property RealTimeTempIntervalData As List(Of BarData)
            Get
                Return mobjRealTimeTempIntervalData
            End Get
            Set(ByVal value As List(Of BarData))
                mobjRealTimeTempIntervalData = value
            End Set
        End Property
#End Region

#Region " Chart Context Menu events "

#Region "Member Variables"

#End Region

#End Region

#Region " Chart Context Menu Functions "

        ''' <summary>
        ''' One flag shows or hides the options panel and the main toolbar together.
        ''' </summary>
        Public WriteOnly Property ShowHide_ChartOptionPanel() As Boolean
            Set(ByVal value As Boolean)
                pnlChartOptions.Visible = value
                tbMain.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' The colour setters below only store the Integer arrays in fields; nothing here applies
        ''' them to the chart.
        ''' </summary>
        Public WriteOnly Property setCurrentWallColor() As Integer()
            Set(ByVal value() As Integer)
                CurrentWallColor = value
            End Set
        End Property

        Public WriteOnly Property setCurrentBackDropColor() As Integer()
            Set(ByVal value() As Integer)
                CurrentBackDropColor = value
            End Set
        End Property

        Public WriteOnly Property setCurrentPriceColor() As Integer()
            Set(ByVal value() As Integer)
                CurrentPriceColor = value
            End Set
        End Property

        Public WriteOnly Property setCurrentVolumeColor() As Integer()
            Set(ByVal value() As Integer)
                CurrentVolumeColor = value
            End Set
        End Property

        Public WriteOnly Property setCurrentGridsColor() As Integer()
            Set(ByVal value() As Integer)
                CurrentGridsColor = value
            End Set
        End Property

        Public WriteOnly Property setCurrentLegendsColor() As Integer()
            Set(ByVal value() As Integer)
                CurrentLegendsColor = value
            End Set
        End Property

        Public WriteOnly Property setCurrentFootNoteColor() As Integer()
            Set(ByVal value() As Integer)
                CurrentFootNoteColor = value
            End Set
        End Property

        Public WriteOnly Property setcurrentAxisColor() As Integer()
            Set(ByVal value() As Integer)
                currentAxisColor = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' All view-option menu items share this handler; each sender is a ToolStripMenuItem, so
        ''' the cast holds for every event listed.
        ''' </summary>
        Private Sub mntCntxtSemiLog_Click(sender As Object, e As EventArgs) Handles mntCntxtSemiLog.Click,
            mntCntxtLinera.Click, mntCntxtAR.Click, mntCntxtAL.Click, mntCntxtXG.Click, mntCntxtYG.Click,
            mntCntxtSD.Click, mntCntxtRDS.Click, mntCntxtRM.Click, mntCntxtXlbls.Click, mntCntxtPnlSep.Click,
            mntCntxtPnlBorders.Click, mntCntxtDispTiles.Click, mntCntxtLBox.Click, mntCntxtCrossHrs.Click

            ViewMenusHandler(CType(sender, System.Windows.Forms.ToolStripMenuItem))


        End Sub

        ''' <summary>
        ''' Matches the clicked item's upper-cased, trimmed caption against each known item's
        ''' caption, so a toolbar and a context item with the same text run the same branch.
        ''' Captions that match nothing fall through with no effect.
        ''' </summary>
        Public Sub ViewMenusHandler(ByRef pobjMenu As System.Windows.Forms.ToolStripMenuItem)

            Dim lstrMsg As String
            Dim lintNewVal As Integer
            Dim lstrOption As String
            Dim lintStrtSpace As Integer

            Dim lstrMode As String = UCase$(pobjMenu.Text.Trim())

            Select Case lstrMode

                ' Semi-log and linear scale act as a radio pair: choosing one clears the other's
                ' check before the chart's scale type changes.
                Case UCase$(mntCntxtSemiLog.Text.Trim())
                    mntCntxtLinera.Checked = False
                    pobjMenu.Checked = True
                    StockChartX1.ScaleType = STOCKCHARTXLib.ScaleType.stSemiLogScale

                Case UCase$(mntCntxtLinera.Text.Trim())
                    pobjMenu.Checked = True
                    mntCntxtSemiLog.Checked = False
                    StockChartX1.ScaleType = STOCKCHARTXLib.ScaleType.stLinearScale

                ' Right and left alignment are also a radio pair, writing 2 and 1 to the chart's
                ' Alignment property.
                Case UCase$(mntCntxtAR.Text.Trim())
                    pobjMenu.Checked = True
                    mntCntxtAL.Checked = False
                    StockChartX1.Alignment = 2

                Case UCase$(mntCntxtAL.Text.Trim())
                    mntCntxtAR.Checked = False
                    pobjMenu.Checked = True
                    StockChartX1.Alignment = 1

                ' Toggle pattern used from here on: the check mark is set to the inverse of the
                ' current chart flag before that flag is flipped, so both end in the same new
                ' state.
                Case UCase$(mntCntxtXG.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.XGrid
                    StockChartX1.XGrid = Not StockChartX1.XGrid

                Case UCase$(mntCntxtYG.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.YGrid
                    StockChartX1.YGrid = Not StockChartX1.YGrid

                ' Entry is clamped to 0..4: blank becomes "0" and is kept as 0, while "abc" or "7"
                ' both fall back to 2. The prompt's default is "1".
                Case UCase$(mntCntxtSD.Text.Trim())
                    lintNewVal = 0
                    lstrMsg = InputBox.ShowInputBox(True, "Scale Decimals", "Y Scale decimals (0 to 4):", "1")
                    If lstrMsg = "" Then lstrMsg = "0"
                    If Not Integer.TryParse(lstrMsg, lintNewVal) Then lintNewVal = 2
                    If Not (lintNewVal >= 0 AndAlso lintNewVal <= 4) Then lintNewVal = 2
                    StockChartX1.ScalePrecision = lintNewVal

                ' Blank input becomes "0", which is outside 1..300 and so falls back to 75, as
                ' does any non-number; "120" is applied as given.
                Case UCase$(mntCntxtRDS.Text.Trim())
                    lintStrtSpace = 0
                    lstrOption = InputBox.ShowInputBox(True, "Drawing Space", "Right drawing space pixels (1 to 300):", "75")
                    If lstrOption = "" Then lstrOption = "0"
                    If Not Integer.TryParse(lstrOption, lintStrtSpace) Then lintStrtSpace = 75
                    If Not (lintStrtSpace >= 1 AndAlso lintStrtSpace <= 300) Then lintStrtSpace = 75
                    StockChartX1.RightDrawingSpacePixels = lintStrtSpace

                Case UCase$(mntCntxtRM.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.RealTimeXLabels
                    StockChartX1.RealTimeXLabels = Not StockChartX1.RealTimeXLabels

                Case UCase$(mntCntxtXlbls.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.ShowRecordsForXLabels
                    StockChartX1.ShowRecordsForXLabels = Not StockChartX1.ShowRecordsForXLabels

                ' The separator colour is set to gray every time, whether separators are being
                ' turned on or off.
                Case UCase$(mntCntxtPnlSep.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.HorizontalSeparators
                    StockChartX1.HorizontalSeparatorColor = System.Drawing.Color.Gray
                    StockChartX1.HorizontalSeparators = Not StockChartX1.HorizontalSeparators

                Case UCase$(mntCntxtPnlBorders.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.DisplayTitleBorder
                    StockChartX1.DisplayTitleBorder = Not StockChartX1.DisplayTitleBorder

                Case UCase$(mntCntxtDispTiles.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.DisplayTitles
                    StockChartX1.DisplayTitles = Not StockChartX1.DisplayTitles

                Case UCase$(mntCntxtLBox.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.DisplayInfoText
                    StockChartX1.DisplayInfoText = Not StockChartX1.DisplayInfoText

                Case UCase$(mntCntxtCrossHrs.Text.Trim())
                    pobjMenu.Checked = Not StockChartX1.CrossHairs
                    StockChartX1.CrossHairs = Not StockChartX1.CrossHairs

            End Select
        End Sub

        ''' <summary>
        ''' Both bounds are read before the lock is taken, so the chart stays free while the prompts
        ''' are open. A blank or non-numeric entry becomes 0, and a 0 in either bound resets panel
        ''' 0's scale. For example, 150 and 120 zoom panel 0 to that range, while 150 and a blank
        ''' reset it.
        ''' </summary>
        Private Sub SetYScale()
            Dim dblUpperBound As Double = 0
            Dim dblLowerBound As Double = 0
            Dim lstrYScale As String = ""

            lstrYScale = InputBox.ShowInputBox(True, "Y Axis Zoom", "Please Insert the Upper Bound Price.")
            If lstrYScale = "" Then lstrYScale = "0"
            If Not Double.TryParse(lstrYScale, dblUpperBound) Then dblUpperBound = 0
            lstrYScale = InputBox.ShowInputBox(True, "Y Axis Zoom", "Please Insert the Lower Bound Price.")
            If lstrYScale = "" Then lstrYScale = "0"
            If Not Double.TryParse(lstrYScale, dblLowerBound) Then dblLowerBound = 0

            SyncLock StockChartX1
                If dblUpperBound = 0 OrElse dblLowerBound = 0 Then
                    StockChartX1.ResetYScale(0)
                Else
                    StockChartX1.SetYScale(0, dblUpperBound, dblLowerBound)
                End If
            End SyncLock
        End Sub

#Region " Drawing ToolBar Events "

        ''' <summary>
        ''' Context and toolbar drawing items share this handler; DrawingMenusHandler decides what
        ''' each one draws.
        ''' </summary>
        Private Sub mntCntxtTrndLn_Click(sender As Object, e As EventArgs) Handles mntCntxtTrndLn.Click,
            mntCntxtElipse.Click, mntCntxtRect.Click, mntCntxtSpLns.Click, mntCntxtGF.Click, mntCntxtFibArcs.Click,
            mntCntxtFibFan.Click, mntFibRetrc.Click, mntFibTZ.Click, mntTrionelvls.Click, mntCntxtQuadLns.Click,
            mntCntxtRFReg.Click, mntCntxtErrChnls.Click, mntSloidRect.Click, mntCntxtHzLn.Click, mntCntxtSymObj.Click,
            mntCntxtBmpSym.Click, mntCntxtTxtObj.Click, mntTrendLine.Click, mntElipse.Click, mntRectangle.Click,
            mntSpeedLines.Click, mntGannFan.Click, mntFibonaccuArcs.Click, mntFibonacciFan.Click,
            mntFiboRetracements.Click, mntFiboTmZones.Click, mnttrioneLevels.Click, mntQuadrantLines.Click,
            mntRaffRegression.Click, mntErrChannels.Click, mntSolidRect.Click, mntDrawHorzLines.Click,
            mntDrawSymbolObj.Click, mntDrawBMPSymbols.Click, mntDrawTxtObj.Click
            DrawingMenusHandler(CType(sender, System.Windows.Forms.ToolStripMenuItem))
        End Sub

        ''' <summary>
        ''' The whole handler runs under the chart lock, including its modal dialogs, so other code
        ''' locking on StockChartX1 waits until the user closes them. Any exception inside is logged
        ''' and not rethrown.
        ''' </summary>
        Public Sub DrawingMenusHandler(ByRef pobjMenu As System.Windows.Forms.ToolStripMenuItem)

            Dim lintStart As Integer
            Dim lstrStart As String
            Dim lshtPanel As Short
            Dim llngYValue As Long

            SyncLock StockChartX1
                Try
                    ' Unlike ViewMenusHandler, the captions in the Case lines are upper-cased but
                    ' not trimmed.
                    Dim lstrMode As String = UCase$(pobjMenu.Text.Trim())

                    Select Case lstrMode
                        Case UCase$(mntCntxtTrndLn.Text)
                            ' Each line study passes the current time's text as its key.
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsTrendLine, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtElipse.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsEllipse, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtRect.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsRectangle, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtSpLns.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsSpeedLines, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtGF.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsGannFan, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtFibArcs.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsFibonacciArcs, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtFibFan.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsFibonacciFan, System.DateTime.Now.ToString())

                        Case UCase$(mntFibRetrc.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsFibonacciRetracements, System.DateTime.Now.ToString())

                        Case UCase$(mntFibTZ.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsFibonacciTimeZones, System.DateTime.Now.ToString())

                        Case UCase$(mntTrionelvls.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsTironeLevels, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtQuadLns.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsQuadrantLines, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtRFReg.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsRaffRegression, System.DateTime.Now.ToString())

                        Case UCase$(mntCntxtErrChnls.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsErrorChannel, System.DateTime.Now.ToString())

                        ' Draws the same rectangle study type as the plain rectangle item, but
                        ' with a fixed key string.
                        Case UCase$(mntSloidRect.Text)
                            StockChartX1.DrawLineStudy(STOCKCHARTXLib.StudyType.lsRectangle, "Test z-Order Back")

                        ' A non-numeric entry makes Integer.Parse throw; the Catch below logs it
                        ' and no line is added.
                        Case UCase$(mntCntxtHzLn.Text)
                            lintStart = 0
                            lstrStart = InputBox.ShowInputBox(True, "Horizontal Line", "Set at value:")
                            If lstrStart = "" Then lstrStart = "0"
                            lintStart = Integer.Parse(lstrStart)

                            ' The line goes on the panel of the selected series, or panel 0 when
                            ' none is selected; a panel lookup result of -1 skips adding the line
                            ' and the redraw.
                            If String.IsNullOrWhiteSpace(mstrCurrentlySelectedSeries) Then
                                lshtPanel = 0
                            Else
                                lshtPanel = CShort(StockChartX1.GetPanelBySeriesName(mstrCurrentlySelectedSeries))
                            End If

                            If lshtPanel <> -1 Then
                                StockChartX1.AddHorizontalLine(lshtPanel, lintStart)
                                StockChartX1.Update()
                            End If

                        ' Places buy, sell and exit markers on panel 0 at fixed record indices 50,
                        ' 55 and 65, with prices read from a fixed series name at those records.
                        ' The buy tooltip quotes the low at record 49. The last call passes no
                        ' coordinates, so the user places that symbol.
                        Case UCase$(mntCntxtSymObj.Text) 'only lo,cl,hi values taken as are other values 0 for ODBC data, for IP: 30=>xxxx.LOW 45=>xxxx.CL 55=>xxxx.HI
                            StockChartX1.AddSymbolObject(0, StockChartX1.GetValue("RELIANCEEQN.low", 50), 50, STOCKCHARTXLib.SymbolType.soBuySymbolObject, "Buy 1", "Buy RELIANCEEQN here" & vbLf & vbCr & "and place stop at $" & StockChartX1.GetValue("RELIANCEEQN.low", 49))
                            StockChartX1.AddSymbolObject(0, StockChartX1.GetValue("RELIANCEEQN.high", 55), 55, STOCKCHARTXLib.SymbolType.soSellSymbolObject, "Sell 1", "Sell RELIANCEEQN NOW BEFORE YOU GO BROKE!!!")
                            StockChartX1.AddSymbolObject(0, StockChartX1.GetValue("RELIANCEEQN.low", 65), 65, STOCKCHARTXLib.SymbolType.soExitSymbolObject, "Exit 1", "EXIT!")
                            StockChartX1.AddUserSymbolObject(STOCKCHARTXLib.SymbolType.soExitSymbolObject, "Test", "This is a user defined symbol")

                        Case UCase$(mntCntxtBmpSym.Text) '80*80 pixel size best
                            ' Cancelling the file dialog leaves FileName empty, so the code falls
                            ' back to a bitmap in the current working directory.
                            Dim lobjDlgResult As New OpenFileDialog()
                            lobjDlgResult.Filter = "BMP File|*.BMP"
                            lobjDlgResult.Multiselect = False
                            lobjDlgResult.ShowDialog()
                            Dim lstrFileName As String = lobjDlgResult.FileName
                            lobjDlgResult.Dispose()
                            If String.IsNullOrWhiteSpace(lstrFileName) Then lstrFileName = System.Environment.CurrentDirectory & "\smiley.bmp"    'loads a image file

                            If String.IsNullOrWhiteSpace(mstrCurrentlySelectedSeries) Then
                                lshtPanel = 0
                            Else
                                lshtPanel = CShort(StockChartX1.GetPanelBySeriesName(mstrCurrentlySelectedSeries))
                            End If

                            ' Converts the last selected pixel row into a chart value; CLng rounds
                            ' that value to a whole number.
                            llngYValue = CLng(StockChartX1.GetYValueByPixel(mintCurrentlySelected_Y))
                            Dim lstrToolTipText As String = InputBox.ShowInputBox(False, "Pass Tool Tip", "Please pass in the information that you want to display on the tool tip.", "")

                            If lstrToolTipText Is Nothing Then lstrToolTipText = ""

                            ' Record 0 is treated as "nothing selected" and replaced with the last
                            ' record, e.g. 120 records give 119. The field itself keeps the new
                            ' value.
                            If mintCurrentlySelectedRecord = 0 Then mintCurrentlySelectedRecord = StockChartX1.RecordCount - 1

                            StockChartX1.AddSymbolObjectFromFile(lshtPanel, llngYValue, mintCurrentlySelectedRecord, lstrFileName, "FileBMP", lstrToolTipText)

                        Case UCase$(mntCntxtTxtObj.Text)
                            ' The text object's key is "My Text", and the colour call below uses
                            ' the same key to recolour it; ToOle gives the OLE colour, which is
                            ' then converted to UInteger for the control.
                            StockChartX1.AddUserDefinedText("My Text")
                            'show the color dialog
                            Dim lColorDialog As New ColorDialog()
                            ' Cancel keeps the text's own color.
                            If lColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                'set the color of the annotation to the selected color 
                                StockChartX1.set_ObjectColor(STOCKCHARTXLib.ObjectType.otStaticTextObject, "My Text", CUInt(System.Drawing.ColorTranslator.ToOle(lColorDialog.Color)))
                            End If
                            lColorDialog.Dispose()
                            ' Gives keyboard focus back to the chart after the colour dialog
                            ' closes.
                            StockChartX1.Focus()

                    End Select
                Catch ex As Exception
                    ' Errors are only logged, so a failed drawing action leaves the chart
                    ' unchanged and shows the user nothing.
                    Infrastructure.Logger.WriteLog("Error in Drawing Menus Handler." & ex.Message)
                End Try
            End SyncLock
        End Sub

#End Region

#Region " Color ToolBar Events "


        ''' <summary>
        ''' Every colour item, both context and toolbar, is forwarded to ColorMenusHandler with the
        ''' clicked item.
        ''' </summary>
        Private Sub mntCntxtForeclr_Click(sender As Object, e As EventArgs) Handles mntCntxtForeclr.Click,
            mntBackClr.Click, mntCntxtGrodClr.Click, mntUptckColr.Click, mntCntxtDwnTckClr.Click,
            mntCntxtSeriesclr.Click, mntCntxtSnglBarClr.Click, mntCntxtGradientTop.Click,
            mntCntxtGradientBtm.Click, mntCntxtGradientValVw.Click, mntCntxtSeriesUDClrs.Click,
            mntForeColor.Click, mntBackColor.Click, mntGridColor.Click, mntUpTickColor.Click, mntDownTickColor.Click, mntSeriesColor.Click, mntSingleBarColor.Click, mntGradientTopColor.Click, mntGradientBottomColor.Click, mntGradientValueView.Click
            ColorMenusHandler(CType(sender, System.Windows.Forms.ToolStripMenuItem))
        End Sub

#End Region

    End Class
End Namespace
