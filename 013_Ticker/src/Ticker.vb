''' <summary>
''' Scrolls a row of market quotes across a control, drawing from a background thread. clsTickerData
''' holds one quote as strings, fills them from a positional string array and builds the text pieces
''' to show. Callers hand Ticker an array of these through TickerData, which fills a buffer and
''' raises a flag. MoveTicker copies the buffer into the painting array through LoadNewData and
''' draws each record as a coloured segment. It then shifts the strip by the speed and sleeps. The
''' Graphics that Load creates and Resize replaces is shared with that thread under
''' mobjGraphicsLock, so Load must run before TickerStart paints.
''' </summary>
Public Class clsTickerData
    Public LogTime As String = ""
    Public Symbol As String = ""
    Public Series As String = ""
    Public InstName As String = ""
    Public ExpDate As String = ""
    Public StrickPrice As String = ""
    Public OptionType As String = ""
    Public LTQ As String = ""
    Public LTP As String = ""
    Public PlusMinus As String = ""

    ''' <summary>
    ''' The three arrow characters are built from integer code points in Constants, and DisplayArrow
    ''' picks one of them.
    ''' </summary>
    Private UpChar As Char = ChrW(Constants.Ticker.UP_CHAR_INTERGER)
    Private DownChar As Char = ChrW(constants.Ticker.DOWN_CHAR_INTEGER)
    Private NoChangeChar As Char = ChrW(constants.Ticker.NOCHANGE_CHAR_INTEGER)

    ''' <summary>
    ''' Maps each index of the array given to AssignData to a field. StrickPrice sits at 4 and
    ''' ExpDate at 5, which differs from the order the fields are declared in.
    ''' </summary>
    Enum DataPosition
        LogTime = 0
        Symbol = 1
        Series = 2
        InstName = 3
        StrickPrice = 4
        ExpDate = 5
        OptionType = 6
        LTQ = 7
        LTP = 8
        PlusMinus = 9
    End Enum

    ''' <summary>
    ''' "+" gives the up arrow and "-" the down arrow. Any other value, including the empty default,
    ''' gives the no-change arrow. The trailing space keeps the arrow apart from the text drawn
    ''' after it.
    ''' </summary>
    Public ReadOnly Property DisplayArrow() As String
        Get
            Select Case PlusMinus
                Case "+"
                    DisplayArrow = UpChar & " "
                Case "-"
                    DisplayArrow = DownChar & " "
                Case Else
                    DisplayArrow = NoChangeChar & " "
            End Select
        End Get
    End Property

    ''' <summary>
    ''' A non-empty InstName marks a record that shows instrument, symbol, expiry, strike and option
    ''' type; otherwise only symbol and series are shown. Either way, quantity and price follow. For
    ''' example, Symbol "ABC", Series "EQ", LTQ "10" and LTP "5.5" with no InstName give "ABC EQ 10
    ''' 5.5".
    ''' </summary>
    Public ReadOnly Property DisplayString() As String
        Get
            DisplayString = ""
            If InstName <> "" Then
                DisplayString = DisplayString & InstName & " " & Symbol & " " & ExpDate & " " & StrickPrice & " " & OptionType
            Else
                DisplayString = DisplayString & Symbol & " " & Series
            End If
            DisplayString = DisplayString & " " & LTQ & " " & LTP
        End Get
    End Property

    ''' <summary>
    ''' Gives the same prefix as DisplayString without quantity and price. MoveTicker measures and
    ''' draws this string as the first piece of each segment.
    ''' </summary>
    Public ReadOnly Property DisplaySymbol() As String
        Get
            DisplaySymbol = ""
            If InstName <> "" Then
                DisplaySymbol = DisplaySymbol & InstName & " " & Symbol & " " & ExpDate & " " & StrickPrice & " " & OptionType
            Else
                DisplaySymbol = DisplaySymbol & Symbol & " " & Series
            End If
        End Get
    End Property


    ''' <summary>
    ''' The leading space pads the value away from the piece drawn before it.
    ''' </summary>
    Public ReadOnly Property DisplayLTQ() As String
        Get
            DisplayLTQ = " " & LTQ
        End Get
    End Property

    Public ReadOnly Property DisplayLTP() As String
        Get
            DisplayLTP = " " & LTP
        End Get
    End Property

    ''' <summary>
    ''' Each index is matched against DataPosition. Elements past index 9 are ignored, and a shorter
    ''' array leaves the later fields as they were. For example, {"t","ABC","EQ"} sets only LogTime,
    ''' Symbol and Series. A Nothing or empty array changes nothing.
    ''' </summary>
    Public WriteOnly Property AssignData() As String()
        Set(ByVal args As String())
            If args IsNot Nothing AndAlso args.Length > 0 Then
                Dim i As Int32
                For i = 0 To args.Length - 1
                    Select Case i
                        Case DataPosition.LogTime
                            LogTime = args(i)
                        Case DataPosition.Symbol
                            Symbol = args(i)
                        Case DataPosition.Series
                            Series = args(i)
                        Case DataPosition.InstName
                            InstName = args(i)
                        Case DataPosition.StrickPrice
                            StrickPrice = args(i)
                        Case DataPosition.ExpDate
                            ExpDate = args(i)
                        Case DataPosition.OptionType
                            OptionType = args(i)
                        Case DataPosition.LTQ
                            LTQ = args(i)
                        Case DataPosition.LTP
                            LTP = args(i)
                        Case DataPosition.PlusMinus
                            PlusMinus = args(i)
                    End Select
                Next
            End If
        End Set
    End Property

End Class

Partial Public Class Ticker

    ''' <summary>
    ''' Each colour setter below replaces one of these brushes with a new SolidBrush. A brush stays
    ''' Nothing until its colour is set.
    ''' </summary>
    Private bgColor As System.Drawing.SolidBrush
    Private bgUpColor As System.Drawing.SolidBrush
    Private foreUpColor As System.Drawing.SolidBrush
    Private bgDownColor As System.Drawing.SolidBrush
    Private foreDownColor As System.Drawing.SolidBrush

    Private bgNoChangeColor As System.Drawing.SolidBrush
    Private foreNoChangeColor As System.Drawing.SolidBrush

    Private foreScriptpColor As System.Drawing.SolidBrush
    Private foreLTPColor As System.Drawing.SolidBrush
    Private foreCPColor As System.Drawing.SolidBrush
    Private forelineColor As System.Drawing.SolidBrush
    ''' <summary>
    ''' mclsData is the array the painting thread draws and indexes through the Get*Color functions.
    ''' mclsDataBuffer is what callers set through TickerData.
    ''' </summary>
    Private mclsData() As clsTickerData

    Private mclsDataBuffer() As clsTickerData
    Private mobjFont As Font

    ''' <summary>
    ''' Raised by the TickerData setter and read by LoadNewData.
    ''' </summary>
    Private mblnDataArrived As Boolean = False

    ''' <summary>
    ''' These give the vertical extent of each segment's background. mintTextBottom is passed as the
    ''' rectangle's height, not its bottom coordinate.
    ''' </summary>
    Private mintTextTop As Integer = 0
    Private mintTextBottom As Integer = Me.Height

    Private mobjGraphics As Graphics
    ''' <summary>
    ''' Serialises drawing on the worker thread against Resize, which disposes and recreates
    ''' mobjGraphics.
    ''' </summary>
    Private mobjGraphicsLock As New Object
    ''' <summary>
    ''' mlngDelay is the sleep in milliseconds between frames. Each frame subtracts mlngXDelta from
    ''' mlngCurrentX, so a positive delta moves text left. mlngCurrentX is the x of the first
    ''' segment.
    ''' </summary>
    Private mlngDelay As Long
    Private mlngXDelta As Long
    Private mlngCurrentX As Long
    Private mblnMove As Boolean
    Private mobjMoveThread As System.Threading.Thread

    ' for UP DOWN ARROW 
    Private mobjArrowFont As New Font("arial", 8, FontStyle.Regular, GraphicsUnit.Pixel)
    ''' <summary>
    ''' Measured once in Load from the up character, then used as the width of every arrow.
    ''' </summary>
    Private mobjArrowSize As SizeF

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


    ''' <summary>
    ''' Sets the run flag and creates and starts the worker on the first call. The background is
    ''' then filled with the up colour across the whole control.
    ''' </summary>
    Public Sub TickerStart()
        mblnMove = True

        If mobjMoveThread Is Nothing Then
            mobjMoveThread = New System.Threading.Thread(AddressOf MoveTicker)
            mobjMoveThread.Start()
        End If

        ' Start throws on a thread that has stopped, been aborted or is still being aborted. The
        ' catch then replaces it with a new thread.
        If (mobjMoveThread.ThreadState And (Threading.ThreadState.Aborted Or _
           Threading.ThreadState.AbortRequested Or Threading.ThreadState.Stopped Or _
           Threading.ThreadState.Suspended)) <> 0 Then
            Try
                mobjMoveThread.Start()
            Catch el As Exception
                mobjMoveThread = Nothing
                mobjMoveThread = New System.Threading.Thread(AddressOf MoveTicker)
                mobjMoveThread.Start()
            End Try
        End If

        If bgUpColor IsNot Nothing Then
            SyncLock mobjGraphicsLock
                mobjGraphics.FillRectangle(bgUpColor, 0, 0, Width, Height)
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Clearing the flag lets both loops in MoveTicker end. The abort leaves the thread in a state
    ''' that makes TickerStart build a new one.
    ''' </summary>
    Public Sub TickerStop()
        mblnMove = False

        If mobjMoveThread IsNot Nothing Then
            mobjMoveThread.Abort()
        End If
    End Sub

    ''' <summary>
    ''' The value is clamped at -10. Because the delta is subtracted from the x position, negative
    ''' values scroll right. Going from 1 to 0 stops movement, since the frame loop exits on a zero
    ''' delta.
    ''' </summary>
    Public Sub Slower()
        mlngXDelta -= 1

        If mlngXDelta < -10 Then
            mlngXDelta = -10
        End If
    End Sub

    ''' <summary>
    ''' The value is clamped at 10 pixels per frame.
    ''' </summary>
    Public Sub Faster()
        mlngXDelta += 1

        If mlngXDelta > 10 Then
            mlngXDelta = 10
        End If
    End Sub

    Private mData As String

    ''' <summary>
    ''' Each pass of the outer loop checks for new data, scrolls the strip once across if there is
    ''' any, sets the next start position and sleeps 3000 ms.
    ''' </summary>
    Private Sub MoveTicker()
        Dim intStartX As Integer
        Dim l As Int32

        Dim objLTPSize, objLTQSize, objSymbolSize As SizeF

        While (mblnMove)
            Try

                ' LoadNewData's Boolean result is stored as text here and converted back to
                ' Boolean by the If below.
                mData = LoadNewData()

                If mData Then
                    ' The strip stops when it has moved wholly past the left edge (-X greater than
                    ' the strip width from the last frame), passed the right edge, the speed is
                    ' zero, or a stop was requested. On the first pass X and the width are both 0,
                    ' so at least one frame is drawn.
                    Do Until (-1 * mlngCurrentX) > intStartX Or mlngCurrentX > Width Or mlngXDelta = 0 Or Not mblnMove
                        ' Reset each frame. After the For loop it holds the total strip width,
                        ' which the loop condition and the left-entry position read.
                        intStartX = 0
                        SyncLock mobjGraphicsLock
                            For l = 0 To mclsData.Length - 1
                                ' Load Size into memory to improve Performance
                                objSymbolSize = mobjGraphics.MeasureString(mclsData(l).DisplaySymbol, mobjFont)
                                objLTPSize = mobjGraphics.MeasureString(mclsData(l).DisplayLTP, mobjFont)
                                objLTQSize = mobjGraphics.MeasureString(mclsData(l).DisplayLTQ, mobjFont)

                                ' The width covers the symbol, price, arrow and quantity plus the
                                ' 9- and 8-pixel gaps added below (17). The extra delta paints
                                ' over the right edge left by the last frame. For example, with
                                ' delta 2 the old text ended 2 pixels further right.
                                mobjGraphics.FillRectangle(GetBGColor(l), mlngCurrentX + intStartX, mintTextTop, objSymbolSize.Width + objLTQSize.Width + objLTPSize.Width + mobjArrowSize.Width + 17 + mlngXDelta, mintTextBottom)

                                ' All text is drawn at y 0. Each DrawString is followed by
                                ' advancing intStartX by that piece's measured width.
                                mobjGraphics.DrawString(mclsData(l).DisplaySymbol, TextFont, GetScriptColor(l), mlngCurrentX + intStartX, 0)
                                intStartX += objSymbolSize.Width
                                mobjGraphics.DrawString(mclsData(l).DisplayLTP, TextFont, GetLTPColor(l), mlngCurrentX + intStartX, 0)
                                intStartX += objLTPSize.Width
                                ' The arrow uses its own smaller font and a brush chosen by
                                ' direction.
                                mobjGraphics.DrawString(mclsData(l).DisplayArrow(), mobjArrowFont, GetFGColor(l), mlngCurrentX + intStartX, 0)
                                intStartX += mobjArrowSize.Width

                                ' The advance uses the width of DisplayLTQ alone, plus 9 pixels
                                ' for the added parentheses and space.
                                mobjGraphics.DrawString("(" + mclsData(l).DisplayLTQ + ") ", TextFont, GetCPColor(l), mlngCurrentX + intStartX, 0)
                                intStartX += objLTQSize.Width + 9

                                ' An 8-pixel advance for the separator closes the segment.
                                mobjGraphics.DrawString("| ", TextFont, GetScriptColor(l), mlngCurrentX + intStartX, 0)
                                intStartX += 8
                            Next
                        End SyncLock
                        ' Uses the delta current at this moment, so Faster and Slower take effect
                        ' on the next frame.
                        mlngCurrentX -= mlngXDelta
                        System.Threading.Thread.Sleep(mlngDelay)
                    Loop
                End If
                If mlngXDelta > 0 Then
                    ' The next pass enters from the right edge. With a delta below zero it enters
                    ' from the left edge. With a delta of zero, the position is kept.
                    mlngCurrentX = Width
                ElseIf mlngXDelta < 0 Then
                    ' Sets -strip width, so the strip's right end starts at the left edge.
                    mlngCurrentX = -intStartX
                End If
            Catch e As Exception
                ' Errors are only traced. The outer loop carries on after the 3-second sleep.
                System.Diagnostics.Trace.WriteLine(e.ToString())
            End Try
            System.Threading.Thread.Sleep(3000)
        End While
    End Sub

    ''' <summary>
    ''' Clone copies the array, but the clsTickerData objects are shared with the buffer. The flag
    ''' stays raised afterwards, so later calls return True again and recopy the buffer.
    ''' </summary>
    Public Function LoadNewData() As String
        If mblnDataArrived And mclsDataBuffer IsNot Nothing Then
            mclsData = mclsDataBuffer.Clone
            mblnDataArrived = True
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Used for measuring and for all text except the arrow. It must be set before painting starts.
    ''' </summary>
    Public Property TextFont() As System.Drawing.Font
        Get
            Return mobjFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            mobjFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Each set creates a new brush, and the brush it replaces is not disposed here.
    ''' </summary>
    Public WriteOnly Property ScriptColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            foreScriptpColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property LTPColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            foreLTPColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property CPColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            foreCPColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property LineColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            forelineColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property TickerBGColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            bgColor = New SolidBrush(Value)
        End Set
    End Property
    Public WriteOnly Property UpFGColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            foreUpColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property UpBGColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            bgUpColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property DownBGColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            bgDownColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property DownFGColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            foreDownColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property NoChangeBGColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            bgNoChangeColor = New SolidBrush(Value)

        End Set
    End Property
    Public WriteOnly Property NoChangeFGColor() As System.Drawing.Color
        Set(ByVal Value As System.Drawing.Color)
            foreNoChangeColor = New SolidBrush(Value)
        End Set
    End Property

    ''' <summary>
    ''' The setter takes effect on the worker's next pass through LoadNewData. The getter returns
    ''' the buffer, not the array being drawn.
    ''' </summary>
    Public Property TickerData() As clsTickerData()
        Get
            Return mclsDataBuffer
        End Get
        Set(ByVal Value As clsTickerData())
            mclsDataBuffer = Value
            mblnDataArrived = True
        End Set
    End Property

    ''' <summary>
    ''' The index is ignored, so every record gets the same brush; GetLTPColor, GetCPColor and
    ''' GetLineColor do the same.
    ''' </summary>
    Private Function GetScriptColor(ByVal index As Int32) As SolidBrush
        Return foreScriptpColor
    End Function

    Private Function GetLTPColor(ByVal index As Int32) As SolidBrush
        Return foreLTPColor
    End Function

    Private Function GetCPColor(ByVal index As Int32) As SolidBrush
        Return foreCPColor
    End Function

    Private Function GetLineColor(ByVal index As Int32) As SolidBrush
        Return forelineColor
    End Function


    ''' <summary>
    ''' Uses the same "+", "-" and other split as DisplayArrow, so a segment's background matches
    ''' its arrow.
    ''' </summary>
    Private Function GetBGColor(ByVal index As Int32) As SolidBrush
        Select Case mclsData(index).PlusMinus
            Case "+"
                Return bgUpColor
            Case "-"
                Return bgDownColor
            Case Else
                Return bgNoChangeColor
        End Select
    End Function
    Private Function GetFGColor(ByVal index As Int32) As SolidBrush
        Select Case mclsData(index).PlusMinus
            Case "+"
                Return foreUpColor
            Case "-"
                Return foreDownColor
            Case Else
                Return foreNoChangeColor
        End Select
    End Function

    ''' <summary>
    ''' Creates the shared Graphics, sets the start position, speed and delay from Constants, and
    ''' measures the arrow. MoveTicker relies on all of these.
    ''' </summary>
    Private Sub Ticker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjGraphics = Me.CreateGraphics
        mblnMove = False
        mlngCurrentX = 0

        mlngXDelta = Constants.Ticker.DELTA_X
        mlngDelay = Constants.Ticker.TICKER_MOVE_DELAY

        mobjArrowSize = mobjGraphics.MeasureString(ChrW(Constants.Ticker.UP_CHAR_INTERGER), mobjArrowFont)

    End Sub

    ''' <summary>
    ''' Each click changes the speed by one pixel per frame.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Slower()
    End Sub

    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Faster()
    End Sub

    ''' <summary>
    ''' A Graphics from CreateGraphics is tied to the control's old size, so a new one is made under
    ''' the lock before any further frame draws. The whole area is then filled with bgColor.
    ''' </summary>
    Private Sub Ticker_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        SyncLock mobjGraphicsLock
            If mobjGraphics IsNot Nothing Then mobjGraphics.Dispose()
            mobjGraphics = Nothing
            mobjGraphics = Me.CreateGraphics

            If bgColor IsNot Nothing Then
                mobjGraphics.FillRectangle(bgColor, 0, 0, Width, Height)
            End If
        End SyncLock

    End Sub
End Class
