' Declares the state of a chart window built on GUI.cmpForm: the tool strip, its buttons and
' labels, the chart panel, and a large set of context-menu entries, plus fields for the current
' selection, colour settings, bar-data lists, chart options and a scroll timer. Because the class
' is Partial, these members join the rest of frmChart when compiled, and every part of the class
' reads and writes the same fields. The class also declares Win32 entry points for locking window
' redraw, checking for pending input and copying pixels between device contexts.
Option Explicit On

Namespace Chart

    Partial Public Class frmChart
        Inherits GUI.cmpForm

        ''' <summary>
        ''' Container for non-control components. It has no initializer, so it is Nothing until
        ''' assigned, and any disposal code has to allow for that.
        ''' </summary>
        Private components As System.ComponentModel.IContainer
        ''' <summary>
        ''' WithEvents lets methods bind to each control's events through Handles clauses. Assigning
        ''' a different object to one of these fields moves those bindings to the new object and
        ''' detaches the old one.
        ''' </summary>
        Friend WithEvents tbMain As System.Windows.Forms.ToolStrip
        Friend WithEvents lblPriceStyle As System.Windows.Forms.Label
        Friend WithEvents tbZoomIn As System.Windows.Forms.ToolStripButton
        Friend WithEvents tbZoomOut As System.Windows.Forms.ToolStripButton
        Friend WithEvents pnlChart As GUI.cmpPanel
        ''' <summary>
        ''' Each context entry is a ToolStripMenuItem, so it raises Click and can hold its own
        ''' DropDownItems to form submenus.
        ''' </summary>
        Friend WithEvents mntV1 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSemiLog As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtLinera As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntView2 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtAR As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtAL As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem20 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntVw3 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtXG As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtYG As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem21 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSD As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtRDS As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtRM As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtXlbls As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtPnlSep As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtPnlBorders As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtDispTiles As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtLBox As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem22 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtCrossHrs As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtLnDrw As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtTrndLn As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtElipse As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtRect As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSpLns As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtGF As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtFibArcs As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtFibFan As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntFibRetrc As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntFibTZ As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntTrionelvls As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtQuadLns As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtRFReg As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtErrChnls As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntSloidRect As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtHzLn As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSymObj As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtBmpSym As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtTxtObj As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtForeclr As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntBackClr As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtGrodClr As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem25 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntUptckColr As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtDwnTckClr As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem26 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSeriesclr As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSnglBarClr As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem27 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtGradientTop As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtGradientBtm As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtGradientValVw As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem28 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSeriesUDClrs As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtCndlWkWdth As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxt3D As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtBar As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtStndBar As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtCndlstick As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtWideCndles As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtDarvasBox As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem29 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntSeriesVal As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSetseriesVal As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem30 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtIndVal As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtAllSeriesNm As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem31 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtCustInd As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem32 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuItem33 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtPrnt As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mntCntxtSv As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tbLeftMove As System.Windows.Forms.ToolStripButton
        Friend WithEvents tbRightMove As System.Windows.Forms.ToolStripButton
        ''' <summary>
        ''' These ToolStripDropDownButton items open a list of further items when pressed, instead
        ''' of running a single action.
        ''' </summary>
        Friend WithEvents tbColor As System.Windows.Forms.ToolStripDropDownButton
        Friend WithEvents tbPlot As System.Windows.Forms.ToolStripDropDownButton
        Friend WithEvents tbDrawing As System.Windows.Forms.ToolStripDropDownButton
        Friend WithEvents ImgList As System.Windows.Forms.ImageList
        ''' <summary>
        ''' ToolStripLabel items sit inside the tool strip itself, so their text can be changed in
        ''' place without a separate status bar.
        ''' </summary>
        Friend WithEvents tslblOpen As System.Windows.Forms.ToolStripLabel
        Friend WithEvents tslblLow As System.Windows.Forms.ToolStripLabel
        Friend WithEvents tslblHigh As System.Windows.Forms.ToolStripLabel
        Friend WithEvents tslblClose As System.Windows.Forms.ToolStripLabel
        Friend WithEvents tslblVolume As System.Windows.Forms.ToolStripLabel
        Friend WithEvents ToolBarButton21 As System.Windows.Forms.ToolStripButton

        Private mblnIsTechnicalChart As Boolean
        Private currentBar As Integer
        Private mPrintBitMap As System.Drawing.Bitmap
        ''' <summary>
        ''' None of the List(Of BarData) fields has an initializer, so each is Nothing until it is
        ''' created. Calling Add, Count or For Each on one before that throws
        ''' NullReferenceException.
        ''' </summary>
        Private mTechChartData As List(Of modStartUp.BarData)
        Private dOldDate As DateTime
        Private mstrCurrentlySelectedSeries As String
        Private mstrCurrentlySelectedItemName As String
        ''' <summary>
        ''' Typed as the STOCKCHARTXLib.ObjectType enumeration. Until it is set, it holds that
        ''' enumeration's zero value.
        ''' </summary>
        Private mobjCurreentySelectedObjectType As STOCKCHARTXLib.ObjectType
        Private mintCurrentlySelectedRecord As Integer
        ''' <summary>
        ''' These coordinates are Integer, while m_X and m_Y are Single. Moving a Single into them
        ''' rounds to the nearest whole number, with halves going to the even value: 2.5 becomes 2
        ''' and 3.5 becomes 4.
        ''' </summary>
        Private mintCurrentlySelected_X As Integer
        Private mintCurrentlySelected_Y As Integer
        ''' <summary>
        ''' These arrays are declared with empty parentheses, so they have no storage until ReDim or
        ''' assignment. Reading an element before then throws NullReferenceException.
        ''' </summary>
        Private CurrentWallColor() As Integer
        Private CurrentBackDropColor() As Integer
        Private CurrentPriceColor() As Integer
        Private CurrentVolumeColor() As Integer
        Private CurrentGridsColor() As Integer
        Private CurrentLegendsColor() As Integer
        Private CurrentFootNoteColor() As Integer
        Private currentAxisColor() As Integer
        ''' <summary>
        ''' As Short, these values range from -32768 through 32767. VB integer arithmetic is checked
        ''' by default, so a result beyond that range raises OverflowException instead of wrapping
        ''' around.
        ''' </summary>
        Private mintMax As Short
        Private mintMean As Short
        Private mintMin As Short
        Private mintReg As Short
        Private mintSD As Short
        Private mintSelectedSeries As Short
        Private i As Integer
        Private e_val As Double
        Private r As Double
        Private ii As Double
        Private iii As Integer
        ''' <summary>
        ''' Two-dimensional string array that is Nothing until ReDim sizes both dimensions. ReDim
        ''' Preserve can change only the last dimension, so adding rows while keeping data works
        ''' only if rows are stored along that dimension.
        ''' </summary>
        Private vArray(,) As String
        Private mintRowCount As Integer
        Private mstrTitle As String
        Private mstrSymbol As String
        Private mstrSymbolOpen As String
        Private mstrSymbolClose As String
        Private mstrSymbolHigh As String
        Private mstrSymbolLow As String
        Private mstrSymbolVolume As String
        Private mstrSymbolLTP As String
        Private mobjRecordHelper As RecordSplitter.RecordHelper
        Private mblnIsDefault As Boolean
        Private mblnUseDefaultColors As Boolean
        Private mintIntraDayDiv As Short
        Private mintChartType As Short
        Private mobjEmail As frmEmail
        ''' <summary>
        ''' Declared Friend, unlike the Private lists around it, so other code in the same assembly
        ''' can read or replace this list directly.
        ''' </summary>
        Friend mobjBroadcastCollection As List(Of modStartUp.BarData)
        Private m_name As String
        Private m_objectType As Integer
        Private m_record As Integer
        Private m_X As Single
        Private m_Y As Single
        ''' <summary>
        ''' Plain Object with no data of its own. If it is used as a SyncLock target, it must be
        ''' assigned first, because SyncLock on Nothing throws ArgumentNullException.
        ''' </summary>
        Private mobjLockObject As Object
        Private mobjDividedData As List(Of modStartUp.BarData)
        Private mobjRealTimeTempIntervalData As List(Of modStartUp.BarData)
        Private mobjToolTipData As List(Of modStartUp.BarData)
        Private mstrChartsTemplate As String
        ''' <summary>
        ''' Declared Shared, so a single dictionary serves every open frmChart. String keys compare
        ''' case-sensitively by default; Add with an existing key throws ArgumentException, while
        ''' assigning through the indexer replaces the entry.
        ''' </summary>
        Private Shared ChartBaseMap As Dictionary(Of String, frmChart.ChartBase)
        ''' <summary>
        ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
        ''' directly. Its ticks also wait while that thread is busy.
        ''' </summary>
        Private mobjScrollTimer As System.Windows.Forms.Timer
        ''' <summary>
        ''' Raster operation for BitBlt's dwRop argument that copies source pixels to the
        ''' destination unchanged.
        ''' </summary>
        Public Const SRCCOPY As Integer = 13369376
        Private mobjNews As List(Of modStartUp.NewsItem)
        Public hint As Object

        ''' <summary>
        ''' Passing a window handle stops drawing in that window until the function is called again
        ''' with a zero handle. Only one window at a time can be locked this way.
        ''' </summary>
        Private Declare Ansi Function LockWindowUpdate Lib "User32" (ByVal hWnd As IntPtr) As Integer
        ''' <summary>
        ''' Returns nonzero when mouse-button or keyboard messages are waiting in the calling
        ''' thread's queue, which lets a long loop check for user input without processing messages.
        ''' </summary>
        Private Declare Ansi Function GetInputState Lib "user32" () As Integer
        ''' <summary>
        ''' Copies a rectangle of pixels from the source device context to the destination,
        ''' combining them according to dwRop. A nonzero return means success.
        ''' </summary>
        Public Declare Ansi Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
        ''' <summary>
        ''' Returns a device context for the whole window, including title bar and borders. Every
        ''' context obtained this way has to be released with ReleaseDC.
        ''' </summary>
        Public Declare Ansi Function GetWindowDC Lib "user32" (ByVal hwnd As Integer) As Integer
        ''' <summary>
        ''' Releases a context obtained from GetWindowDC. The same window handle must be passed that
        ''' was used to get it, and it returns 1 when the context was released.
        ''' </summary>
        Public Declare Ansi Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer

    End Class
End Namespace
