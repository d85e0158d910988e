Imports System.IO
Imports System.Math

Imports MultiLegMW.Constant
Imports Constants
Imports Infrastructure


''' <summary>
''' User control that paints the market-watch grid itself on a cached Graphics, with Label controls
''' as column headers and two scroll bars that hold the offsets. The cell data, row info and column
''' info arrays must stay in step: one MWRow and one MWData() per row, each MWData() as long as the
''' column array. Shuffles, sorts and deletes move all of them together by index.
''' </summary>
Public Class MultiLegMW
    Inherits UserControl

    ''' <summary>The broadcast field a row without a price asks for.</summary>
    Public ReadOnly REUTERS_LAST_FIELD As Integer = BROADCAST_MSG_NEW.LastTradePrice

    Public Declare Function GetInputState Lib "user32" () As Long
    ''' <summary>
    ''' Field positions within a broadcast record. Values 65 to 76 have no member, so SIZE is not
    ''' the count of the members above.
    ''' </summary>
    Public Enum BROADCAST_MSG_NEW As Integer
        ''Common Fields

        MessageIdentifier = 0
        LogTime = 1
        Source = 2
        Market = 3
        Token = 4
        NseToken = 5   ''NSE Token
        ZalvitroToken = 6   ''ZALVITRO Token

        ''Equity And Commodity Related Field

        VolumeTradedToday = 7

        LastTradePrice = 8
        NetChangeIndicator = 9  ''‘+’, ‘-‘, ‘ ’
        NetChange = 10
        NetChangePercentage = 11


        LastTradeQuantity = 12
        LastTradeTime = 13
        AverageTradePrice = 14


        BuyQuantity = 15
        BuyPrice = 16
        TotalBuyQuantity = 17

        SellQuantity = 18
        SellPrice = 19
        TotalSellQuantity = 20


        ClosePrice = 21
        OpenPrice = 22
        HighPrice = 23
        LowPrice = 24

        YearlyLow = 25
        YearlyHigh = 26


        ''End Of  Equity And Commodity Related Field

        ''Equity Related Field


        ValueTradedToday = 27
        NumberOfTradesToday = 28

        UpperCircuit = 29
        LowerCircuit = 30
        BuyExchange = 31
        SellExchange = 32


        ''End Of Equity Related Field


        ''Commodity And Derivates Related Field
        AbsoluteLTPDiff = 33
        OpenInterest = 34

        ''End Of  Commodity And Derivates Related Field


        ''Derivates Related Field
        UnderlyingLTP = 35


        ''End Of Derivates Related Field


        LastUpdatedTime = 36 'Wednesday, July 09, 2008 19:57


        ''Common Fields

        Symbol = 37
        Series = 38
        InstrumentType = 39
        ExpiryDate = 40
        StrikePrice = 41
        OptionType = 42
        ISINNumber = 43
        ZALVITROGroup = 44 'LC, TD, NSD etc 
        ZALVITROSymbol = 45
        BoardLot = 46

        DaysToExpiry = 47
        ExchangeName = 48
        MarketName = 49
        Multiplier = 50

        PQFactor = 51
        TradingUnit = 52
        ExpiryDateDisplay = 53

        
        OpenInterest2 = 54
        OpenInterestHigh = 55
        OpenInterestLow = 56

        SecurityKey_MW_EMT_Token = 57

        ''Admin Application Related field


        SLBYeild = 58
        Coupon = 59
        NoOfDays = 60

        FutureLTP = 61

        VolLTP = 62
        VolBid = 63
        VolAsk = 64

        ''Only for MultiLeg Grid
        SIZE = 77
    End Enum
    ''End Of Admin Application Related field

    ''Patch drawn in the corner between the two scroll bars
    Private lblScrollPatch As New Label

    ''Tooltips of the column header labels
    Private mobjHeaderToolTip As New ToolTip

    ''Column header labels
    Private mobjButtons() As Label
    Private mobjButtonImage As Image

    '<remarks>Contains information of columns</remarks>
    Private mobjMWColumns() As MWColumn
    ''' <summary>
    ''' Column index that AutoShort re-sorts on every timer tick; -1 means none. While it is -1, a
    ''' header double-click also flips that column's SortDirection.
    ''' </summary>
    Public mintSortableColumn As Short = -1

    ''Changed to support TOP 5 Quotes Grid where only the headers will be displayed and not the 
    ''header "buttons" on top
    Public Shared MINIMUM_HEADER_WIDTH As Integer = 60


    '<remarks>Contains data for each cell</remarks>
    Private mobjCellData()() As MWData

    '<remarks>Contains Row Key and other row info</remarks>
    Private mobjMWRows() As MWRow

    ''' <summary>
    ''' When True, RePaintCell draws text even for rows whose KeysTEM is Nothing.
    ''' </summary>
    Private mlbnUsedForIndices As Boolean = False

    ''' <summary>
    ''' Late-bound Excel worksheet; ReSetExcel rewrites it from the grid and does nothing while it
    ''' is Nothing.
    ''' </summary>
    Public mSheet As Object
    Public mExcel As Object

    ''' <summary>
    ''' When True, FillData does not start ReSetExcel.
    ''' </summary>
    Public mblnIsAutoMarketWatch As Boolean
    ''' <summary>
    ''' Values above 1 add a box around the current cell on top of the row highlight.
    ''' </summary>
    Public mlnMultilegMW As Integer

    ''' <summary>
    ''' Starts False, and while it is False RePaintCell returns at once, so nothing is drawn by
    ''' Paint, FillData or SetCellData.
    ''' </summary>
    Public Property IsActive As Boolean

    ''Multiple row selection for deletion
    Public mlbnDeleteMultiple As Boolean = False
    ''' <summary>
    ''' Comma-separated row numbers picked with Shift+Up/Down. MouseDown redraws them unselected and
    ''' empties the list.
    ''' </summary>
    Public mstrDeleteRows As String
    Public mintDeleteRows() As Long

    ''Grid colors
    Private mobjGridBGColor As SolidBrush
    Private mobjGridBGPenColor As Pen
    Private mobjGridFGColor As SolidBrush
    Private mobjGridFGPenColor As SolidBrush
    Private mobjGridAlertBGColor As SolidBrush

    ''Cell Up colors
    Private mobjCellUpBGColor As SolidBrush
    Private mobjCellUpBGPenColor As Pen
    Private mobjCellUpFGColor As SolidBrush
    Private mobjCellUpFGPenColor As SolidBrush
    Private mobjCellUpFGFontColor As SolidBrush

    ''Cell Down colors
    Private mobjCellDownBGColor As SolidBrush
    Private mobjCellDownBGPenColor As Pen
    Private mobjCellDownFGColor As SolidBrush
    Private mobjCellDownFGPenColor As SolidBrush
    Private mobjCellDownFGFontColor As SolidBrush

    ''Cell No change colors
    Private mobjCellNochangeBGColor As SolidBrush
    Private mobjCellNochangeBGPenColor As Pen
    Private mobjCellNochangeFGColor As SolidBrush
    Private mobjCellNochangeFGPenColor As SolidBrush
    Private mobjCellNoChangeFGFontColor As SolidBrush

    ''Selection colors
    Private mobjGridRowSelectBGPenColor As Pen
    Private mobjGridCellSelectBGPenColor As Pen

    ''horizontal bar
    Private mobjHScroll As HScrollBar

    ''vertical bar
    Private mobjVScroll As VScrollBar

    ''The height of mobjHScroll when it is placed on MC
    Private HEIGHT_OF_HSCROLL As Integer = 20

    ''The width of mobjVScroll when it is placed on MC
    Private WIDTH_OF_VSCROLL As Integer = 20

    '<remarks>Contains the vertical offset</remarks>
    Private mlngYOffset As Long

    '<remarks>Contains the horizontal offset</remarks>
    Private mlngXOffset As Long

    ''To say whether to stop scrolling horizontally if it is at the right end of the horizontal scroll bar
    Private mblnStopHScroll As Boolean

    ''To say whether to stop scrolling vertically if it is at the bottom of the vertical scroll bar
    Private mblnStopVScroll As Boolean

    '<remarks>Specifies extra height to each row </remarks>
    Private mintRowMargin As Integer = 0

    '<remarks>Specifies the height of the headers</remarks>
    Private mlngHeaderHeight As Long

    ''<summary>Spacing to adjust on top of the height of the font</summary>
    ''<remarks></remarks>
    ''<history>7 Nov 2007 - Parameterized the field</history>
    Private mintHeaderSpacing As Integer = 20

    '<remarks>Specifies the row on which to print next</remarks>
    Private mintCurRow As Integer
    ''' <summary>
    ''' Index of the current column; arrow keys and clicks change it through OnItemClicked.
    ''' </summary>
    Private mintCurCol As Integer

    ''''<remarks>Specifies the height of each row.
    '''' This is also shared by the header but is calculated using font of the data.
    ''''</remarks>
    Private mintRowHeight As Integer

    '<remarks>Available height for data (excluding any horizontal surfaces appearing)</remarks>
    Private mintAvailableRows As Integer
    '<remarks>Available height for data (excluding any horizontal surfaces appearing)</remarks>
    Private mlngAvailableHeight As Long
    '<remarks>Available width for data (excluding any vertical surfaces appearing)</remarks>
    Private mlngAvailableWidth As Long

    '<remarks>Specifies whether a column is being resized</remarks>
    Private mblnResize As Boolean
    Private mintCellLeftPadding As Integer = 1
    Private mintCellRightPadding As Integer = 1
    ''' <summary>
    ''' Width in pixels, counted from a header label's right edge, in which the pointer shows the
    ''' resize cursor.
    ''' </summary>
    Private mintCellResizePadding As Integer = 10

    '<remarks>Used for measuring the string size and data display</remarks>
    Private mobjGraphics As System.Drawing.Graphics
    ''' <summary>
    ''' True while the next ShowMW must clear the header labels and both offsets. FillData sets it
    ''' back to False at the end of every pass.
    ''' </summary>
    Private mblnFirstTime As Boolean

    'default colors for grid and header
    Private mobjColumnBGColor As Color = Color.FromArgb(223, 233, 245)
    Private mobjColumnFGColor As Color = Color.White

    Private mblnColumnHeaderImage As Boolean = True

    Private mobjGridLinesPenColor As New Pen(Color.LightGray, 1)

    '<remarks>Specifies alternate color scheme</remarks>
    Private mblnAlternateColors As Boolean

    '<remarks>Specifies the background color of alternate rows (for alternate colors scheme)</remarks>
    Private mobjGridBGAlternateColor1 As SolidBrush
    Private mobjGridBGAlternateColor2 As SolidBrush

    ''' <summary>
    ''' Number of trailing characters of a split currency or debt price drawn in the bold suffix
    ''' font. It must not exceed the length of the formatted value.
    ''' </summary>
    Private mintHighlightedDecimal As Integer = 2

    'Set by user
    Private mobjFont As Font
    ''' <summary>
    ''' Built from mobjFont in the GridFont setter: bold and 2 units larger, sized in pixels.
    ''' </summary>
    Private mobjSuffixFont As Font


    '<remarks>FillStyle specifies how changed cell should be displayed.
    'In SolidBG, The BG color of cell will be changed to one of below values
    'In OutlineBG the cell is just outlined (no color change)
    'Pr Prompt the BG color of cell will be changed to specific color. 
    'This is available only for when data alert is set. Otherwise default will be used</remarks>


    Private mblnStopAllFills As Boolean

    Private mblnStopBGFill As Boolean

    Private mblnStopFGFill As Boolean
    Private mblnStopFGFont As Boolean

    'mblnStopFGBorder - Used to stop the foreground border from changing colors
    Private mblnStopFGBorder As Boolean
    Private mblnStopBGBorder As Boolean

    ''' <summary>
    ''' SolidBG colours the whole cell by its state; OutlineBG fills only with the grid or alert
    ''' colour.
    ''' </summary>
    Private menmFillStyle As GridConstants.FillStyleBorder

    ''<summary>Specifies the source button used for resizing</summary>
    ''<remarks></remarks>
    ''<history>2nd Nov 2007 - Parameterized parameter, pintSourceButton to type Long</history>
    Private mlngSourceButton As Long

    ''' <summary>
    ''' When False, the comma grouping produced by FormatNumber is stripped from INT_32 cells.
    ''' </summary>
    Private mblnCommaInMWValues As Boolean

    ''' <summary>
    ''' Named mutex created in Load; GetGraphics and ReleaseGraphics wrap every draw and every
    ''' replacement of mobjGraphics with it.
    ''' </summary>
    Private mobjMutex As System.Threading.Mutex
    Private mintMutexCount As Integer
    Private mstrSearchColumnName As String
    Private mstrSearchKeyPressed As String
    Private mdtmKeyDuration As DateTime = Now

    ''' <summary>
    ''' Shared by every instance: setting ScripSearchDuration on one grid changes it for all of
    ''' them.
    ''' </summary>
    Private Shared mintScripSearchDuration As Integer = 300
    Private mblnControlLoaded As Boolean
    ''' <summary>
    ''' When True, mouse-down on the grid or a header label and header mouse-move are ignored.
    ''' </summary>
    Private mblnDisallowEvents As Boolean
    ''' <summary>
    ''' Set by a ThumbPosition scroll event so that the following EndScroll moves the grid.
    ''' </summary>
    Private mblnVScrollThumbPosition As Boolean
    Private mobjPreviousTimeSpan As TimeSpan


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Starting True makes the first ShowMW clear old labels and reset both offsets.
        mblnFirstTime = True
        mlngYOffset = 0
    End Sub

    Public WriteOnly Property UsedForIndices() As Boolean
        Set(ByVal value As Boolean)
            mlbnUsedForIndices = value
        End Set
    End Property

    ''' <summary>
    ''' The value lives in MWRef rather than in this instance.
    ''' </summary>
    Public Shared Property ShowSymbolColor() As Boolean
        Get
            Return MWRef.ShowSymbolColor
        End Get
        Set(ByVal value As Boolean)
            MWRef.ShowSymbolColor = value
        End Set
    End Property

    Public Shared Property ScripSearchDuration() As Integer
        Get
            Return mintScripSearchDuration
        End Get
        Set(ByVal value As Integer)
            mintScripSearchDuration = value
        End Set
    End Property


#Region "events"

    ''' <summary>This event is fired when a cell is clicked. This does some internal processing</summary>
    ''' <param name="Row">Specifies the row # of the cell that was clicked</param>
    ''' <param name="col">Specifies the column # of the cell that was clicked</param>
    ''' <remarks></remarks>
    Public Event GridItemClicked(ByVal Row As Integer, ByVal col As Integer)
    ''' <summary>
    ''' Raised from MouseDown when e.Clicks is 2, with the row and column under the pointer. Those
    ''' may be out of range, because OnItemClicked rejects such positions without changing them.
    ''' </summary>
    Public Event GridItemDoubleClicked(ByVal Row As Integer, ByVal col As Integer)

    ''' <summary>This event is fired when a column header is clicked.</summary>
    ''' <param name="ColumnPosition">Speciofies the position of column whose header is clicked</param>
    ''' <remarks>This is different from clicking on the data cell</remarks>
    Public Event GridColumnClicked(ByVal ColumnPosition As Integer)

    ''' <summary>This event is fired when a column header is dbl clicked.</summary>
    ''' <param name="ColumnPosition">Specifies the position of column whose header is double clicked</param>
    ''' <remarks>Mainly used for autosort</remarks>
    Public Event GridColumnDblClick(ByVal ColumnPosition As Integer)

    ''' <summary>This event is fired when a column header is dragged and dropped to a different location</summary>
    Public Event GridColumnShifted(ByVal ColName As String, ByVal OldPosition As Int16, ByVal NewPosition As Int16)

    ''' <summary>This event is fired when a row is dragged and dropped to a different location</summary>
    Public Event GridRowShifted(ByVal RowKey() As String, ByVal OldPosition As Int32, ByVal NewPosition As Int32)
    ''' <summary>
    ''' When a grid row is shuffled by user to a new position, this event notifies the specific client
    ''' grid wrapper to create a new user defined column order array (keys) based on newly positioned
    ''' rows.
    ''' This new column order array is maintained by wrapper as user sort order and is used to 
    ''' resort the data if user chose to auto sort on any column
    ''' </summary>
    ''' <param name="Rows">Reference to the rows collection array containing user shuffled settings</param>
    Public Event RowsShuffled(ByVal Rows() As MWRow)

    ''' <summary>This event is fired when a key is pressed on the control</summary>
    Public Event GridKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    ''' <summary>This event is fired when a Mouse Button is pressed on the control</summary>
    Public Event GridMouseButtonDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    ''' <summary>This event is fired when a column is ReSized</summary>
    Public Event GridColumnReSized(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    ''' <summary>
    ''' Raised only by MoveRow, after the rows have moved and the new row is selected.
    ''' </summary>
    Public Event RowMoved(ByVal pintNewPosition As Integer) 'move row program when grid=1

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' The first Load builds colours, scroll bars and the mutex; later Loads only replace
    ''' mobjGraphics. GridFont must be set before Load, since the row height comes from mobjFont.
    ''' </summary>
    Private Sub MarketWatchControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lintRed As Integer
        Dim lintGreen As Integer
        Dim lintBlue As Integer
        Dim lobjReader As System.Configuration.AppSettingsReader

        Try
            lintRed = -1
            lintGreen = -1
            lintBlue = -1
            lobjReader = New System.Configuration.AppSettingsReader

            ''Read the column header font color from the configuration
            Try
                ' Reset before each read, so a missing or non-numeric key leaves -1 and the
                ' default white stays.
                lintRed = -1
                lintGreen = -1
                lintBlue = -1
                lintRed = CInt(lobjReader.GetValue("ImageMenuColorR", GetType(String)))
                lintGreen = CInt(lobjReader.GetValue("ImageMenuColorG", GetType(String)))
                lintBlue = CInt(lobjReader.GetValue("ImageMenuColorB", GetType(String)))
            Catch ex As Exception
            End Try

            ' All three components must parse. A component above 255 makes CByte throw, and the
            ' outer handler then logs it and skips the rest of this setup.
            If Not (lintRed < 0 OrElse lintGreen < 0 OrElse lintBlue < 0) Then
                mobjColumnFGColor = Color.FromArgb(CByte(lintRed), CByte(lintGreen), CByte(lintBlue))
            End If

            ''If the control is already loaded, only refresh the graphics
            If mblnControlLoaded Then
                ' mobjMutex already exists here, because mblnControlLoaded is only set at the end
                ' of a complete first Load.
                GetGraphics(5)
                Try
                    mobjGraphics = Me.CreateGraphics
                Catch ex As Exception
                End Try
                ReleaseGraphics(5)
                Return
            End If

            ' The mutex is named after the parent form's caption, which makes it a named system
            ' mutex: every grid whose parent form has the same caption, in this process or
            ' another, waits on the same lock. ParentForm must be set when Load runs, and
            ' GetGraphics cannot be used before this line.
            mobjMutex = New System.Threading.Mutex(False, Me.ParentForm.Text)
            ' The header height starts at mintHeaderSpacing; ShowHeader and GridFont change it
            ' later.
            mlngHeaderHeight = mintHeaderSpacing

            ' Optional image in the application folder. Without it, header labels fall back to
            ' mobjColumnBGColor.
            If File.Exists(Application.StartupPath + "\ColumnHeader.gif") Then
                mobjButtonImage = Image.FromFile(Application.StartupPath + "\ColumnHeader.gif")
            Else
                mobjButtonImage = Nothing
            End If

            GetGraphics(1)
            Try
                mobjGraphics = Me.CreateGraphics
            Catch ex As Exception
            End Try
            ReleaseGraphics(1)

            ' Throws if CreateGraphics failed above, and the outer handler then ends the setup.
            mobjGraphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed

            ''Set RowHeight
            mintRowHeight = mintRowMargin + mobjFont.Height

            ''default colors
            mobjGridBGColor = CType(Brushes.DarkRed, SolidBrush)
            ' These are the shared brushes and pens from Brushes and Pens. The colour properties
            ' replace them with new instances rather than changing them.
            mobjGridBGPenColor = Pens.Black
            mobjGridFGColor = CType(Brushes.White, SolidBrush)
            mobjGridFGPenColor = CType(Brushes.White, SolidBrush)
            mobjGridAlertBGColor = CType(Brushes.Green, SolidBrush)

            mobjCellUpBGColor = CType(Brushes.LightSeaGreen, SolidBrush)
            mobjCellUpBGPenColor = Pens.Lime
            mobjCellUpFGColor = CType(Brushes.White, SolidBrush)
            mobjCellUpFGPenColor = CType(Brushes.White, SolidBrush)
            mobjCellUpFGFontColor = CType(Brushes.Green, SolidBrush)

            mobjCellDownBGColor = CType(Brushes.Salmon, SolidBrush)
            mobjCellDownBGPenColor = Pens.Red
            mobjCellDownFGColor = CType(Brushes.White, SolidBrush)
            mobjCellDownFGPenColor = CType(Brushes.White, SolidBrush)
            mobjCellDownFGFontColor = CType(Brushes.Red, SolidBrush)

            mobjCellNochangeBGColor = CType(Brushes.Black, SolidBrush)
            mobjCellNochangeBGPenColor = Pens.Black
            mobjCellNochangeFGColor = CType(Brushes.White, SolidBrush)
            mobjCellNochangeFGPenColor = CType(Brushes.White, SolidBrush)
            mobjCellNoChangeFGFontColor = CType(Brushes.White, SolidBrush)

            mobjGridRowSelectBGPenColor = Pens.Yellow
            mobjGridCellSelectBGPenColor = Pens.Yellow
            mobjGridLinesPenColor = Pens.WhiteSmoke

            mblnAlternateColors = False
            mobjGridBGAlternateColor1 = CType(Brushes.White, SolidBrush)
            mobjGridBGAlternateColor2 = CType(Brushes.WhiteSmoke, SolidBrush)

            menmFillStyle = GridConstants.FillStyleBorder.SolidBG

            ''Horizontal scroll bar
            mobjHScroll = New HScrollBar
            mobjHScroll.Name = "Horizontal ScrollBar"
            AddHandler mobjHScroll.Scroll, AddressOf HandleHScroll
            mobjHScroll.TabStop = False
            mobjHScroll.Visible = False
            Me.Controls.Add(mobjHScroll)

            ''Vertical scroll bar
            mobjVScroll = New VScrollBar
            mobjVScroll.Name = "Vertical ScrollBar"
            AddHandler mobjVScroll.Scroll, AddressOf HandleVScroll
            mobjVScroll.Visible = False
            Me.Controls.Add(mobjVScroll)

            ' The check keeps the corner patch from being added twice.
            If lblScrollPatch.Parent Is Nothing Then
                Me.Controls.Add(lblScrollPatch)
                lblScrollPatch.Visible = False
            End If

            ' Set last, so an exception anywhere above leaves the control marked unloaded, and
            ' Paint and HandleResize then do nothing.
            mblnControlLoaded = True
        Catch ex As Exception
            Logger.WriteLog("Error in Market Watch Control." + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard counterpart of a row drag: shifts the rows, moves the highlight and raises
    ''' RowMoved. OnRowShifted ignores positions past the end.
    ''' </summary>
    Public Sub MoveRow(ByVal pintOldPosion As Integer, ByVal pintNewPosition As Integer) 'move row program when grid=1

        'Call up the row shift event -> but keep an eye for constant pressing too
        OnRowShifted(pintOldPosion, pintNewPosition)
        DeselectRow(pintOldPosion)
        SelectRow(pintNewPosition)

        RaiseEvent RowMoved(pintNewPosition)
    End Sub

    Public Function HeaderVisible() As Boolean

        'The headers are visible if their height is > 0
        Dim lintCtr As Integer
        For lintCtr = 0 To mobjButtons.Length - 1
            If mobjButtons(lintCtr).Height > 0 Then
                HeaderVisible = True
            ElseIf mobjButtons(lintCtr).Height = 0 Then
                HeaderVisible = False
            End If
        Next
    End Function
    ''' <summary>
    ''' Hiding sets every label and mlngHeaderHeight to 0, so rows are then laid out from the top
    ''' edge; showing restores mintHeaderSpacing. Nothing is repainted here.
    ''' </summary>
    Public Sub ShowHeader(ByVal pblnShowHeader As Boolean)
        'By setting the height of the column headers' to 0, we can make the headers invisible and viceversa

        If Not mobjButtons Is Nothing Then
            Dim i As Integer

            If pblnShowHeader = False Then
                'Make the header invisible
                For i = 0 To mobjButtons.Length - 1
                    mobjButtons(i).Height = 0
                    mlngHeaderHeight = 0
                Next
            Else
                mlngHeaderHeight = mintHeaderSpacing
                'Make the header visible
                For i = 0 To mobjButtons.Length - 1
                    mobjButtons(i).Height = mlngHeaderHeight
                Next
            End If

        End If

    End Sub

    ''' <summary>This event is fired when a key is pressed on the control</summary>
    Private Sub MarketWatchControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim blnReturnValue As Boolean
        Try
            ' Unmodified letters and digits go to Locatekeyword, and e.Handled is set only when it
            ' returns True.
            If IsAlphNumaric(e) = True Then
                If e.Alt = False And e.Shift = False And e.Control = False Then
                    blnReturnValue = Locatekeyword(CStr(Chr(e.KeyCode)))

                    If blnReturnValue = True Then
                        e.Handled = True
                    End If
                End If
            Else

                ''If we press the tab key, navigate to the next control instead of the next cell
                If e.KeyCode = Keys.Tab And e.Control Or e.KeyCode = Keys.Tab Then
                    ' Tab, with or without Control, moves focus to the next control instead of the
                    ' next cell, and e.Handled stays False.
                    Me.ProcessTabKey(True)
                    e.Handled = False
                    Return
                End If
                ' Shift+Down and Shift+Up extend the row selection: mlbnDeleteMultiple stops
                ' OnItemClicked from clearing the previous row, and the row numbers are kept in
                ' mstrDeleteRows. Any other key ends the extension. The arrow still moves the
                ' cursor below.
                If e.KeyCode = Keys.Down And e.Shift = True Then
                    SelectRow(CurRow)
                    mlbnDeleteMultiple = True


                    If mstrDeleteRows = "" Then
                        ' Example: on row 4 with an empty list, Shift+Down stores "4,5".
                        mstrDeleteRows = Convert.ToString(CurRow) + "," + Convert.ToString(CurRow + 1)
                    Else
                        If Not mstrDeleteRows.Contains(CStr(CurRow + 1)) Then
                            mstrDeleteRows = mstrDeleteRows + "," + Convert.ToString(CurRow + 1)
                        Else
                            mstrDeleteRows = mstrDeleteRows.Remove(mstrDeleteRows.IndexOf(CStr(CurRow)) + 1)
                        End If
                    End If
                ElseIf e.KeyCode = Keys.Up And e.Shift = True Then
                    SelectRow(CurRow)
                    mlbnDeleteMultiple = True

                    If mstrDeleteRows = "" Then
                        ' Example: on row 4 with an empty list, Shift+Up stores "3,4".
                        mstrDeleteRows = Convert.ToString(CurRow - 1) + "," + Convert.ToString(CurRow)
                    Else
                        If CurRow >= 1 Then
                            mstrDeleteRows = Convert.ToString(CurRow - 1) + "," + mstrDeleteRows
                        End If
                    End If
                Else
                    mlbnDeleteMultiple = False
                End If

                Select Case e.KeyCode
                    Case Keys.Escape
                        ''End resize
                        mblnResize = False
                        Me.Cursor = Cursors.Default

                        ''Reset the search
                        mstrSearchKeyPressed = ""

                    Case Keys.Home
                        ''Select first row.
                        ''If control is pressed also, select first column
                        If e.Control = False Then
                            OnItemClicked(0, mintCurCol)
                        Else
                            OnItemClicked(0, 0)
                        End If

                    Case Keys.End
                        ''Select last row.
                        ''If control is pressed also, select last column
                        If e.Control = False Then
                            ' MaxRow is the row count, so MaxRow - 1 is the last index. On an
                            ' empty grid it is -1, which OnItemClicked ignores.
                            OnItemClicked(MaxRow - 1, mintCurCol)
                        Else
                            OnItemClicked(MaxRow - 1, MaxCol - 1)
                        End If

                    ' OnItemClicked drops targets that are out of range, so the arrow keys stop at
                    ' the edges.
                    Case Keys.Right
                        OnItemClicked(mintCurRow, mintCurCol + 1)

                    Case Keys.Left
                        OnItemClicked(mintCurRow, mintCurCol - 1)

                    Case Keys.Down
                        OnItemClicked(mintCurRow + 1, mintCurCol)

                    Case Keys.Up
                        OnItemClicked(mintCurRow - 1, mintCurCol)

                    Case Keys.PageUp
                        ' PageUp moves by mintAvailableRows and stops at row 0. Example with 9
                        ' visible rows: row 3 goes to 0 and row 20 goes to 11.
                        If mintCurRow - mintAvailableRows < 0 Then
                            OnItemClicked(0, mintCurCol)
                        Else
                            OnItemClicked(mintCurRow - mintAvailableRows, mintCurCol)
                        End If

                    Case Keys.PageDown
                        ' PageDown stops at the last row. Example: 100 rows, row 95 and 9 visible
                        ' rows give 104 > 99, so the cursor goes to row 99.
                        If mintCurRow + mintAvailableRows > mobjCellData.Length - 1 Then
                            OnItemClicked(mobjCellData.Length - 1, mintCurCol)
                        Else
                            OnItemClicked(mintCurRow + mintAvailableRows, mintCurCol)
                        End If

                End Select

            End If
        Catch ex As Exception
            ' The error is logged, and GridKeyDown is still raised afterwards.
            Logger.WriteLog("Error in MWControl Keydown . Keypressed. " + e.ToString() + " . Error  " + ex.Message)
            Logger.WriteLog("Error in MWControl Keydown . Keypressed. " + ex.StackTrace)
        End Try

        'Raise an event for the parent - in case of any other processing
        RaiseEvent GridKeyDown(Me, e)
    End Sub

    ''' <summary>
    ''' Type-ahead search: keys pressed within ScripSearchDuration milliseconds of each other make
    ''' one text, and the first row whose search column starts with it is selected.
    ''' </summary>
    Private Function Locatekeyword(ByVal pstrKey As String) As Boolean
        If Now.Subtract(mdtmKeyDuration).TotalMilliseconds > mintScripSearchDuration Then mstrSearchKeyPressed = ""
        mdtmKeyDuration = Now
        mstrSearchKeyPressed &= pstrKey

        Dim lintCol As Integer = GetColumnIndexFromName(mstrSearchColumnName)
        If lintCol < 0 Then Return False
        For lintRow As Integer = 0 To MaxRow - 1
            If mobjCellData(lintRow)(lintCol) IsNot Nothing AndAlso CStr(mobjCellData(lintRow)(lintCol).Value).StartsWith(mstrSearchKeyPressed, StringComparison.OrdinalIgnoreCase) Then
                OnItemClicked(lintRow, mintCurCol)
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>This event is fired when a mouse is clicked on the control</summary>
    Private Sub MarketWatchControl_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim lintColNo As Integer
        Dim Deleterows As String()
        ''''''Defined for the drag & drop of a row
        Dim lintRowNo As Short

        If mblnDisallowEvents Then
            Return
        End If

        ''If mblnResize then, the current action is resize
        ''Check to see if resize is over
        If mblnResize Then
            ' While a column resize is pending, a click in the header band finishes it against the
            ' grid itself. Any other click only ends this handler, and the resize stays pending.
            If e.Y < mlngHeaderHeight Then
                OnColumnResize(sender, e)
            End If
            Return
        End If

        ''Check if we have corresponding rows and column data or not.
        ''All attempts to find the Column and Key code are now over
        If CheckData() = False Then Exit Sub

        ''Find the row clicked (add the vertical offset (not horizontal offset)
        ''as it doesnt come in picture)
        lintRowNo = CType(Math.Floor(CType((e.Y + mlngYOffset - mlngHeaderHeight), Double) / mintRowHeight), Short)

        ''Looop thru the columns and find the column number
        ''These are fixed widths ... so need to check for horizontal offset
        lintColNo = GetColNoFromPixelPosition(e.X + mlngXOffset)

        ''Here we execute click event handlings
        ''Check to see a single or the double click on the mouse
        ''(dbl clicked is replaced by doubleclick event on the Grid control)
        If e.Button = MouseButtons.Left Or e.Button = MouseButtons.Right Then
            ' Any left or right click ends the Shift selection and redraws every listed row
            ' unselected before the new click is applied.
            mlbnDeleteMultiple = False

            If Not mstrDeleteRows Is Nothing Then

                Deleterows = Nothing
                If mstrDeleteRows.Contains(",") Then
                    Deleterows = mstrDeleteRows.Split(",")
                    ' Duplicates are removed so each row is deselected once.
                    Deleterows = RemoveDuplicates(Deleterows)
                    Dim m As Short
                    For m = 0 To Deleterows.Length - 1
                        DeselectRow(Deleterows(m))
                    Next
                    mstrDeleteRows = ""
                End If

            End If

            ''Do Single Click Procedure
            OnItemClicked(lintRowNo, lintColNo)
        End If

        ' Raised for every button, after the click has moved the selection.
        RaiseEvent GridMouseButtonDown(sender, e)

        ''Do Double click procedure
        If e.Clicks = 2 Then
            RaiseEvent GridItemDoubleClicked(lintRowNo, lintColNo)
        ElseIf e.Button = MouseButtons.Left Then
            ' A single left click readies a row drag, which starts once the mouse moves with the
            ' button held (MarketWatchControl_MouseMove), so a plain click only selects. The payload
            ' is the row number, "|" and the current cell's key, and MarketWatchControl_DragDrop
            ' reads the part before "|".
            mstrDragRow = CStr(lintRowNo) + "|" + GetCurrentKey()
            mpntDragStart = e.Location
        End If


    End Sub

    Private mstrDragRow As String
    Private mpntDragStart As Point

    Private Sub MarketWatchControl_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = MouseButtons.Left AndAlso mstrDragRow IsNot Nothing AndAlso (Math.Abs(e.X - mpntDragStart.X) > SystemInformation.DragSize.Width OrElse Math.Abs(e.Y - mpntDragStart.Y) > SystemInformation.DragSize.Height) Then
            Dim lstrDragRow As String = mstrDragRow
            mstrDragRow = Nothing
            ' DoDragDrop does not return until the drag ends.
            DoDragDrop(lstrDragRow, DragDropEffects.Move)
        End If
    End Sub

    ''To implement 'dragging of rows to other positions'
    Private Sub MarketWatchControl_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Any drag is accepted, including a column name from a header label; DragDrop ignores
        ' payloads whose first part is not numeric.
        e.Effect = DragDropEffects.All
    End Sub

    ''To implement 'dropping of rows to other positions'
    Private Sub MarketWatchControl_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        ''sourcerowno will act as the oldposition
        Dim lintTargetRow As Integer
        Dim lintSourceRow As Short
        Dim lpntTarget As Point
        Dim lpntCoordinate As Point
        Dim lstr As String()
        Dim lstrColNameAndPosition As String

        lpntCoordinate.X = e.X
        lpntCoordinate.Y = e.Y

        ' DragEventArgs gives screen coordinates, so the point is converted to client coordinates
        ' before the row is worked out.
        lpntTarget = PointToClient(lpntCoordinate)
        lstrColNameAndPosition = CStr(e.Data.GetData(GetType(String)))
        ''Position of the selected row is passed as a string to store the source row no
        ''lstrColNameAndPosition contains the position of the selected row and the unique key of the row

        If (Not String.IsNullOrWhiteSpace(lstrColNameAndPosition)) Then
            lstr = lstrColNameAndPosition.Split("|")

            ''if row
            If lstr.Length > 0 AndAlso IsNumeric(lstr(0)) Then
                lintSourceRow = CType(lstr(0), Int16) 'Sourcerow no = value stores at index [0] of string containg columnname+existingpositon
                ' Same row formula as MouseDown. Example: header 20, row height 15, offset 45 and
                ' Y 50 give (50 + 45 - 20) / 15 = 5.
                lintTargetRow = CType((Math.Floor(CType((lpntTarget.Y + mlngYOffset - mlngHeaderHeight), Double) / mintRowHeight)), Int32) 'Target Row no = column position of target 
            Else
                ''Do whatever checks are needed to ensure that the data is okay
                Return
            End If
            ' A drop on the source row, above the first row or below the last row is ignored.
            If lintSourceRow <> lintTargetRow AndAlso lintTargetRow >= 0 AndAlso lintTargetRow <= mobjMWRows.Length - 1 Then
                OnRowShifted(lintSourceRow, lintTargetRow)
                DeselectRow(lintSourceRow)
                SelectRow(lintTargetRow)
            End If
        End If

    End Sub

    ''the mouse wheel is scrolled
    Private Sub MarketWatchControl_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        Dim llngNewValue As Integer

        ' The wheel only scrolls when the vertical bar is shown. Each wheel event moves one
        ' SmallChange whatever the size of e.Delta, kept within the bar's range.
        If mobjVScroll IsNot Nothing AndAlso mobjVScroll.Visible = True Then
            If e.Delta < 0 Then 'Down
                llngNewValue = mobjVScroll.Value + mobjVScroll.SmallChange
                If llngNewValue < mobjVScroll.Minimum Then llngNewValue = mobjVScroll.Minimum
                If llngNewValue > mobjVScroll.Maximum Then llngNewValue = mobjVScroll.Maximum
                ' Setting Value raises no Scroll event, so HandleVScroll is called directly. The
                ' Large* event types send it to its down and up branches.
                mobjVScroll.Value = llngNewValue

                'Passing the last value of the scroll value = llngNewValue
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, llngNewValue))

            Else 'Up
                llngNewValue = mobjVScroll.Value - mobjVScroll.SmallChange
                If llngNewValue < mobjVScroll.Minimum Then llngNewValue = mobjVScroll.Minimum
                If llngNewValue > mobjVScroll.Maximum Then llngNewValue = mobjVScroll.Maximum
                mobjVScroll.Value = llngNewValue

                'Passing the last value of the scroll value = llngNewValue
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeDecrement, llngNewValue))
            End If
        End If
    End Sub

    ''the resize event
    Private Sub MarketWatchControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        HandleResize()
    End Sub

    Private Sub MarketWatchControl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        mobjHeaderToolTip.Dispose()
    End Sub
    Public Sub HandleResize()

        ' Runs only after Load and once cell data exists. It rebuilds the Graphics and scroll
        ' bars, then redraws the current row highlight.
        If mblnControlLoaded = True And Not mobjCellData Is Nothing Then
            ''Re-draw the control
            ReArrangeControl()
            SelectRow(Me.mintCurRow)

        End If
    End Sub
    
    ''' <summary>
    ''' 0x100 and 0x104 are WM_KEYDOWN and WM_SYSKEYDOWN. With msg.Msg zeroed, the base call does
    ''' not see either of them as a key-down message. The function has no Return, so it returns
    ''' False.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean

        ''Trap the keydown and syskeydown events
        Select Case msg.Msg
            Case &H100 'KEYDOWN
                msg.Msg = 0
            Case &H104 'SYSKEYDOWN
                msg.Msg = 0
            Case Else
        End Select

        ' The base result is discarded.
        MyBase.PreProcessMessage(msg)

    End Function

    ''the control is requested to repaint
    Private Sub MarketWatchControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim lintColEnum As Integer
        Dim lintEndCol As Integer
        Dim lintEndRow As Short
        Dim lintRowEnum As Integer
        Dim lintRowLoop As Short
        Dim lintColLoop As Integer


        Try
            'If MarketWatchControl isnt loaded, no need to paint
            If mblnControlLoaded = False Then Exit Sub

            ' An all-zero clip rectangle means there is nothing to redraw.
            If e.ClipRectangle.Left = 0 And e.ClipRectangle.Right = 0 And e.ClipRectangle.Top = 0 And e.ClipRectangle.Bottom = 0 Then
                'This bug came only when we call Control.Refresh() or Form.Refresh()
                Exit Sub
            End If

            ''Check if we have corresponding rows and column data or not.
            ''All attempts to find the Column and Key code are now over
            If CheckData() = False Then Exit Sub

            ' The mutex is held only around SuspendLayout.
            GetGraphics(2)
            Me.SuspendLayout()
            ReleaseGraphics(2)

            ' First and last rows and columns come from the clip rectangle. Example: offset 0,
            ' header 20, row height 15, clip top 0 and height 176 give rows from Floor(-20 / 15) =
            ' -2, raised to 0, to Ceiling((176 - 20 - 20) / 15) = 10, then capped at the last row.
            lintRowLoop = CType(Math.Floor((mlngYOffset + e.ClipRectangle.Top - mlngHeaderHeight) / mintRowHeight), Int16)
            lintColLoop = Me.GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left)

            If mobjHScroll.Visible = False Then
                lintEndRow = CType(Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight), Int16)
            Else 'If ScrollBar is Visible then the space it occupy will not be taken as empty space for Rendered area
                lintEndRow = CType(Math.Ceiling((mlngYOffset + e.ClipRectangle.Top + e.ClipRectangle.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight), Int16)
            End If

            If mobjVScroll.Visible = False Then
                lintEndCol = Me.GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
            Else
                lintEndCol = Me.GetColNoFromPixelPosition(mlngXOffset + e.ClipRectangle.Left + e.ClipRectangle.Width)
            End If

            If lintRowLoop < 0 Then lintRowLoop = 0
            If lintColLoop < 0 Then lintColLoop = 0

            'While RowScroll is at the bottom (highest possible value) MouseWheel could go beyond the last row
            'So, need to check again
            If lintEndRow > mobjMWRows.Length - 1 Then lintEndRow = mobjMWRows.Length - 1

            'if horizontal scroll is moving right too fast
            'the act such that the available columns finished... endcol would be set with a  value greater than the total number of columns
            'so check if there are more columns to loop, else set it to the max number of columns
            If lintEndCol > mobjMWColumns.Length - 1 Then lintEndCol = mobjMWColumns.Length - 1


            ' RePaintCell skips cells outside the visible area again, so this range only needs to
            ' cover it.
            For lintRowEnum = lintRowLoop To lintEndRow
                For lintColEnum = lintColLoop To lintEndCol
                    ''Value error when sort by col and sort occurs in the visible screen area
                    RePaintCell(lintRowEnum, lintColEnum)
                Next
            Next

            ''If control is resized, keep the current row selected as before
            SelectRow(mintCurRow)

            'To solve Resize problem
            Me.ResumeLayout(True)


        Catch
        End Try

    End Sub

#End Region

#Region "Header Related Event Handlers"

    ''Dragged and dropped
    Private Sub ColumnButtonDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' The payload is the dragged label's text, and both positions come from name lookups, so
        ' column names must be unique ignoring case.
        If GetColumnIndexFromName(e.Data.GetData(DataFormats.Text).ToString) < 0 Then Return
        OnColumnShifted(e.Data.GetData(DataFormats.Text).ToString, _
                        CType(GetColumnIndexFromName(e.Data.GetData(DataFormats.Text).ToString), Int16), _
                        CType(GetColumnIndexFromName(CType(sender, Label).Text), Int16))
    End Sub

    ''Drop source has been hovered over the button
    Private Sub ColumnButtonDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Only text payloads, which header labels send, are accepted as column drops.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''Cursor left the area of the column header
    Private Sub ColumnButtonMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    ''Single or double clicked the mouse
    Private Sub ColumnButtonMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mblnDisallowEvents Then
            Return
        End If

        ' The cursor doubles as state: ColumnButtonMouseMove sets VSplit near the right edge, and
        ' that cursor is what starts a resize here. Any other single click starts a column drag.
        If Me.Cursor.Equals(Cursors.VSplit) Then
            mblnResize = True
            ' Index of the column being resized; OnColumnResize changes this column's width.
            mlngSourceButton = GetColumnIndexFromName(CType(sender, Label).Text)
        ElseIf e.Clicks = 1 Then
            CType(sender, Label).DoDragDrop(CType(sender, Label).Text, DragDropEffects.Move)
        End If
    End Sub

    ''Single or double clicked the mouse
    Private Sub ColumnButtonMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The label that got MouseDown captures the mouse, so sender here is normally the source
        ' label, and OnColumnResize sets the width to e.X.
        If mblnResize Then
            OnColumnResize(sender, e)
            RaiseEvent GridColumnReSized(sender, e)
            'Make the cursor default
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''the mouse is moving on the buttons
    Private Sub ColumnButtonMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If mblnDisallowEvents Then
            Return


        End If
        ''Allow 10 pixels inside the button from the right for resizing.
        If e.X > CType(sender, Label).Width - mintCellResizePadding Then
            ' Example: a label 80 px wide shows the resize cursor for e.X above 70.
            Me.Cursor = Cursors.VSplit
        ElseIf mblnResize = False Then
            ' While a resize is pending, the VSplit cursor is kept.
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ColumnButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ColumnDblClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A header double-click sorts by that column.
        OnColumnDblClick(GetColumnIndexFromName(CType(sender, Label).Text))
    End Sub

    ''Gets the column number based on the column pixel position
    Public Function GetColNoFromPixelPosition(ByVal pintXPos As Integer) As Integer
        'On a Non-Header style grid, there is zero width for all columns, so the
        'column widths are added incrementally to give a value to check the pixel position up to which device
        'scroll would be considered
        Dim lintWidth As Integer = 0
        ' Walks the running total of widths and returns the first column with a width above 0
        ' whose right edge is past pintXPos, so the loop never returns a hidden column. Example:
        ' widths 60, 0 and 80 with x 100 give totals 60, 60, 140, so column 2.
        Dim lintCol As Integer

        For lintCol = 0 To mobjMWColumns.GetLength(0) - 1
            lintWidth += mobjMWColumns(lintCol).Width

            If mobjMWColumns(lintCol).Width > 0 Then
                If lintWidth > pintXPos Then
                    Return lintCol
                End If
            End If

        Next

        ''If no column found and the control is still in loading stage,
        ''then return the last column number
        If lintWidth < pintXPos Then
            ' Positions past the total width map to the last column.
            Return mobjMWColumns.GetLength(0) - 1
        Else
            Return 0
        End If
    End Function

#End Region

#Region "BG and other change properties"

    ''returns the background color of the cell
    Public Function GetBGColor() As SolidBrush
        Return mobjGridBGColor
    End Function

    ''Get cell background fill color based on cell state (whether data is changed by console)
    Public Function GetCellBGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        Dim lobjBrush As Brush = Nothing
        Select Case menmFillStyle
            ' SolidBG colours the cell by its state. When PromptAlert is set, unchanged cells take
            ' the alert colour while Up and Down keep their own.
            Case GridConstants.FillStyleBorder.SolidBG
                ''Determine background color for cell
                ''Get the state flag on mobjCellData(mintRowPos, mintColPos) and return the appropriate background color
                ''depending on whether the state flag is up or down
                If Not mobjCellData(pintRowPos)(pintColPos).PromptAlert Then
                    Select Case mobjCellData(pintRowPos)(pintColPos).State
                        Case GridConstants.CellState.NoChange
                            ''To implement Alternating back color scheme, the change is needed here
                            SetAlternateColor(pintRowPos)
                            ' NoChange cells use mobjCellNochangeBGColor. The alternate colour set
                            ' just above only shows through mobjGridBGColor, for example under
                            ' mblnStopBGFill.
                            lobjBrush = mobjCellNochangeBGColor
                        ' NoChangeWithCtrlKey is the state SetCellData gives a cell written with
                        ' pblnChangeColor False.
                        Case GridConstants.CellState.NoChangeWithCtrlKey
                            lobjBrush = mobjCellNochangeBGColor
                        Case GridConstants.CellState.Up
                            lobjBrush = mobjCellUpBGColor
                        Case GridConstants.CellState.Down
                            lobjBrush = mobjCellDownBGColor
                    End Select

                    ' mblnStopBGFill replaces the state colour with the grid background, which
                    ' alternates per row when enabled.
                    If mblnStopBGFill Then
                        ''To implement Alternating back color scheme, the change is needed here
                        SetAlternateColor(pintRowPos)
                        lobjBrush = mobjGridBGColor
                    End If

                Else

                    If mobjCellData(pintRowPos)(pintColPos).State = GridConstants.CellState.NoChange OrElse mobjCellData(pintRowPos)(pintColPos).State = GridConstants.CellState.NoChangeWithCtrlKey Then
                        lobjBrush = mobjGridAlertBGColor
                    ElseIf mobjCellData(pintRowPos)(pintColPos).State = GridConstants.CellState.Up Then
                        lobjBrush = mobjCellUpBGColor
                    ElseIf mobjCellData(pintRowPos)(pintColPos).State = GridConstants.CellState.Down Then
                        lobjBrush = mobjCellDownBGColor
                    End If


                End If

            ' OutlineBG never shows state in the fill, only the grid background or the alert
            ' colour.
            Case GridConstants.FillStyleBorder.OutlineBG
                If Not mobjCellData(pintRowPos)(pintColPos).PromptAlert Then
                    lobjBrush = mobjGridBGColor
                Else
                    lobjBrush = mobjGridAlertBGColor
                End If

        End Select

        Return lobjBrush
    End Function

    ''Changes obtained by user
    Private Sub SetAlternateColor(ByVal pintRow As Integer)
        ''To implement Alternating back color scheme, the change is needed here
        If mblnAlternateColors Then

            'Determine background color for cell
            'Get the state flag on grid(mintRowPos, mintColPos) and return the appropriate background color
            'depending on whether the state flag is up or down

            If pintRow Mod 2 = 0 Then
                ' This replaces mobjGridBGColor itself, so GetBGColor, the scroll patch and every
                ' later gap fill use the colour of the last row passed here. Even rows take colour
                ' 1 and odd rows colour 2.
                mobjGridBGColor = mobjGridBGAlternateColor1
            Else


                mobjGridBGColor = mobjGridBGAlternateColor2

            End If
        End If
    End Sub

    ''Changes obtained by user
    Public Function GetCellFGFillColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        ' RePaintCell draws text with this brush, so it sets the text colour: chosen by state, or
        ' the grid foreground when mblnStopFGFill is set.
        Dim lobjBrush As Brush = Nothing
        'Get the state flag on mobjCellData(mintRowPos, mintColPos) and return the appropriate background color
        'depending on whether the state flag is up or down

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case GridConstants.CellState.NoChange
                lobjBrush = mobjCellNochangeFGColor
            Case GridConstants.CellState.NoChangeWithCtrlKey
                lobjBrush = mobjCellNochangeFGColor
            Case GridConstants.CellState.Up
                lobjBrush = mobjCellUpFGColor
            Case GridConstants.CellState.Down
                lobjBrush = mobjCellDownFGColor
        End Select

        If mblnStopFGFill Then
            lobjBrush = mobjGridFGColor
        End If
        Return lobjBrush
    End Function

    ''Changes obtained by user
    Public Function GetCellFGFontColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        Dim lobjBrush As Brush = Nothing
        'Get the state flag on mobjCellData(mintRowPos, mintColPos) and return the appropriate background color
        'depending on whether the state flag is up or down

        Select Case mobjCellData(pintRowPos)(pintColPos).State
            Case GridConstants.CellState.NoChange
                lobjBrush = mobjCellNoChangeFGFontColor
            Case GridConstants.CellState.NoChangeWithCtrlKey
                lobjBrush = mobjCellNoChangeFGFontColor
            Case GridConstants.CellState.Up
                lobjBrush = mobjCellUpFGFontColor
            Case GridConstants.CellState.Down
                lobjBrush = mobjCellDownFGFontColor
        End Select

        If mblnStopFGFont Then
            lobjBrush = mobjGridFGColor
        End If
        Return lobjBrush
    End Function

    Public Function GetCellFGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Brush
        Dim lobjBrush As Brush = Nothing
        'Get the state flag on mobjCellData(mintRowPos, mintColPos) and return the appropriate background color
        'depending on whether the state flag is up or down
        Select Case mobjCellData(pintRowPos)(pintColPos).State
            ' Plain NoChange uses the grid pen colour, while NoChangeWithCtrlKey uses the
            ' no-change pen colour.
            Case GridConstants.CellState.NoChange
                lobjBrush = mobjGridFGPenColor
            Case GridConstants.CellState.NoChangeWithCtrlKey
                lobjBrush = mobjCellNochangeFGPenColor
            Case GridConstants.CellState.Up
                lobjBrush = mobjCellUpFGPenColor
            Case GridConstants.CellState.Down
                lobjBrush = mobjCellDownFGPenColor
        End Select

        If mblnStopFGBorder Then
            lobjBrush = mobjGridFGPenColor
        End If
        Return lobjBrush
    End Function
    Public Function GetCellBGBorderColor(ByVal pintRowPos As Integer, ByVal pintColPos As Integer) As Pen
        Dim lobjPen As Pen = Nothing
        'Get the state flag on mobjCellData(mintRowPos, mintColPos) and return the appropriate background color
        'depending on whether the state flag is up or down
        Select Case mobjCellData(pintRowPos)(pintColPos).State
            ' Plain NoChange uses the grid background pen, while NoChangeWithCtrlKey uses the
            ' no-change pen.
            Case GridConstants.CellState.NoChange
                lobjPen = mobjGridBGPenColor
            Case GridConstants.CellState.NoChangeWithCtrlKey
                lobjPen = mobjCellNochangeBGPenColor
            Case GridConstants.CellState.Up
                lobjPen = mobjCellUpBGPenColor
            Case GridConstants.CellState.Down
                lobjPen = mobjCellDownBGPenColor
        End Select
        If mblnStopBGBorder Then
            lobjPen = mobjGridBGPenColor
        End If

        Return lobjPen
    End Function

#End Region

#Region "Head and Painting of Cells"

    ''' <summary>
    ''' Draws one cell straight onto mobjGraphics while holding the mutex. It returns False when
    ''' IsActive is off, the column is hidden or the cell is off screen. Otherwise it returns True,
    ''' even when an error raised while drawing was swallowed.
    ''' </summary>
    Public Function RePaintCell(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean
        Dim lintStartX As Integer 'Left of the cell
        Dim lintTextX As Integer 'Left of the text
        Dim lintWidth As Integer
        Dim lintStartY As Integer 'Top
        Dim lintHeight As Integer
        Dim lstrValue As String
        Dim lRectF As RectangleF
        Dim lintPrecision As Integer
        Dim lsize As SizeF

        Dim lRectPrice, lRectSuffix As RectangleF
        Dim lSizePrice, lSizeSuffix As SizeF

        Dim lstrPriceSection As String
        Dim lstrSuffix As String
        Dim lintMarketId As Integer
        Dim lintExchangeId As Integer

        If IsActive = False Then
            Return False
        End If
        ''Check whether the cell is in horizontally visible range
        lintStartX = CType(mobjMWColumns(pintCol).StartingPosition, Int32)
        lintWidth = CType(mobjMWColumns(pintCol).Width, Int32)

        ' Hidden columns have width 0. The test below keeps a column when the X offset falls
        ' inside it or its left edge lies within the visible width.
        If lintWidth <= 0 Then Return False

        ''In multi leg, when any MS changes and some MS are invisible, it gives error

        If (mlngXOffset >= lintStartX AndAlso mlngXOffset <= (lintStartX + lintWidth)) _
          OrElse (lintStartX >= mlngXOffset AndAlso lintStartX <= mlngXOffset + mlngAvailableWidth) Then

        Else
            Return False
        End If

        ''Check whether the cell is in vertically visible range

        If (mlngYOffset >= pintRow * mintRowHeight AndAlso mlngYOffset <= (pintRow * mintRowHeight) + mintRowHeight) _
          OrElse (pintRow * mintRowHeight >= mlngYOffset AndAlso pintRow * mintRowHeight <= mlngYOffset + mlngAvailableHeight) Then
        Else
            ' Row tops are measured in content pixels without the header, so row r spans r *
            ' height to (r + 1) * height. Example: row height 15, offset 45 and available height
            ' 136 let rows 2 to 12 through.
            Return False
        End If

        GetGraphics(3)

        Try
            If mobjMWRows.Length >= pintRow AndAlso mobjMWRows.Length > 0 Then 'when delete record bug of market watch is fixed
                lstrValue = IIf(mobjCellData(pintRow)(pintCol) Is Nothing, "", mobjCellData(pintRow)(pintCol).Value)
                ' Two decimals by default; the rules below can change this per leg.
                lintPrecision = 2
                If mobjMWRows IsNot Nothing AndAlso Not mobjMWRows(pintRow).KeysTEM Is Nothing Then 'when delete record bug of market watch is fixed
                    ' Market and exchange come from the leg this column belongs to, so the legs of
                    ' one row can be formatted differently.
                    lintMarketId = CType(mobjMWRows(pintRow).GetMarketId(mobjMWColumns(pintCol).LegID), Int32)
                    lintExchangeId = CType(mobjMWRows(pintRow).GetExchangeId(mobjMWColumns(pintCol).LegID), Int32)

                    ' Currency and debt legs show 4 decimals, except in the "CHANGE %" column,
                    ' which keeps 2.
                    If lintMarketId = General.MKT_CURRENCY_VALUE OrElse lintMarketId = General.MKT_DEBT_VALUE Then
                        If UCase(mobjMWColumns(pintCol).Name) <> "CHANGE %" Then
                            lintPrecision = 4
                        End If
                    ElseIf (lintExchangeId = General.EX_ZALVITRO_VALUE OrElse lintExchangeId = General.EX_NSE_VALUE) And lintMarketId = General.MKT_COMMODITIES_VALUE Then

                        ' Commodity legs on ZALVITRO or NSE keep as many decimals as the value already
                        ' has: "1234.5675" gives 9 - 4 - 1 = 4. With no "." the row's
                        ' mintPrecision is used.
                        If mobjCellData(pintRow)(pintCol).Value.IndexOf(".") > 0 Then
                            'to highlight the decimal digits irrespective of the value of the counter precision
                            lintPrecision = CType(mobjCellData(pintRow)(pintCol).Value.Length - mobjCellData(pintRow)(pintCol).Value.IndexOf(".") - 1, Integer)
                        Else
                            lintPrecision = mobjMWRows(pintRow).mintPrecision
                        End If
                    Else
                        lintPrecision = 2
                    End If

                End If


                If lstrValue Is Nothing Then lstrValue = ""
                ' Only INT_32 columns are reformatted, and only when the text is numeric; blanks
                ' and other text pass through unchanged.
                If mobjMWColumns(pintCol).Type = GridConstants.DataType.INT_32 Then
                    If lstrValue.Trim.Length > 0 AndAlso IsNumeric(lstrValue) Then
                        If ReqCommaInMWValues Then
                            ' Example with 2 decimals and comma grouping: "1234.5" becomes
                            ' "1,234.50", or "1234.50" when ReqCommaInMWValues is False.
                            lstrValue = FormatNumber(lstrValue, lintPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault)
                        Else
                            lstrValue = FormatNumber(lstrValue, lintPrecision, TriState.True, TriState.UseDefault, TriState.UseDefault).Replace(",", "")
                        End If
                    End If
                End If
                ' Text is drawn for rows that have keys, or for every row when mlbnUsedForIndices
                ' is set.
                If mobjMWRows IsNot Nothing AndAlso Not mobjMWRows(pintRow).KeysTEM Is Nothing OrElse Me.mlbnUsedForIndices = True Then 'when delete record bug of market watch is fixed
                    ' Currency and debt prices shown with 4 decimals are split, and the last
                    ' mintHighlightedDecimal characters are drawn in the bold suffix font. Example
                    ' with 2: "74.1234" becomes "74.12" and "34".
                    If (mobjMWColumns(pintCol).Type = GridConstants.DataType.INT_32 AndAlso lintPrecision = 4 AndAlso (lintMarketId = General.MKT_CURRENCY_VALUE OrElse lintMarketId = General.MKT_DEBT_VALUE)) AndAlso (lstrValue.Trim.Length > 0 AndAlso lstrValue.IndexOf(".") > -1) Then
                        lstrPriceSection = lstrValue.Substring(0, lstrValue.Length - mintHighlightedDecimal)
                        lstrSuffix = lstrValue.Substring(lstrValue.Length - mintHighlightedDecimal, mintHighlightedDecimal)

                        lSizePrice = mobjGraphics.MeasureString(lstrPriceSection, mobjFont)
                        lSizeSuffix = mobjGraphics.MeasureString(lstrSuffix, mobjSuffixFont)

                        lsize.Height = lSizeSuffix.Height
                        lsize.Width = lSizePrice.Width + lSizeSuffix.Width

                        ' Text wider than the cell is left-aligned whatever the Alignment, so its
                        ' start stays visible.
                        If lsize.Width >= lintWidth Then
                            ' MinWidth is raised to the measured width, and from then on
                            ' OnColumnResize will not make this INT_32 column narrower.
                            mobjMWColumns(pintCol).MinWidth = CType(lsize.Width, Int64) 'This is to increse the min width for the cell
                            lintTextX = CType(lintStartX - mlngXOffset + mintCellLeftPadding, Int32)
                        Else
                            Select Case mobjMWColumns(pintCol).Alignment
                                Case GridConstants.TextAlignment.Left
                                    lintTextX = CType(lintStartX - mlngXOffset + mintCellLeftPadding, Int32)
                                Case GridConstants.TextAlignment.Center
                                    ' Example: a cell 61 px wide and text 20.4 px wide give 31 -
                                    ' 10 = 21 px from the cell's left edge.
                                    lintTextX = CType(lintStartX - mlngXOffset + ((Ceiling(CDbl(lintWidth / 2)) - Floor(CDbl(lsize.Width / 2)))), Int32)
                                Case GridConstants.TextAlignment.Right
                                    lintTextX = CType(lintStartX - mlngXOffset + (lintWidth - lsize.Width) - mintCellRightPadding, Int32)
                            End Select
                        End If
                        ' Screen Y is the row top minus the vertical offset plus the header
                        ' height. Example: row 5, height 15, offset 45 and header 20 give 50.
                        lintStartY = CType(pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Int32)
                        lintHeight = mintRowHeight


                        ' The price part is drawn 1 px lower than the suffix, and the suffix
                        ' starts right after the measured price width.
                        lRectPrice = New RectangleF(lintTextX, lintStartY + 1, lSizePrice.Width, lintHeight)
                        lRectSuffix = New RectangleF(lintTextX + lSizePrice.Width, lintStartY, lSizeSuffix.Width, lintHeight)

                        ' The fill covers the whole cell before either string is drawn.
                        mobjGraphics.FillRectangle(GetCellBGFillColor(pintRow, pintCol), CType(lintStartX - mlngXOffset, Integer), lintStartY, lintWidth, lintHeight)

                        mobjGraphics.DrawString(lstrPriceSection, mobjFont, GetCellFGFillColor(pintRow, pintCol), lRectPrice)
                        mobjGraphics.DrawString(lstrSuffix, mobjSuffixFont, GetCellFGFillColor(pintRow, pintCol), lRectSuffix)

                        lstrPriceSection = Nothing
                        lstrSuffix = Nothing
                        lSizePrice = Nothing
                        lSizeSuffix = Nothing
                        lRectPrice = Nothing
                        lRectSuffix = Nothing
                    Else

                        lsize = mobjGraphics.MeasureString(lstrValue, mobjFont)

                        If lsize.Width >= lintWidth Then
                            lintTextX = CType(lintStartX - mlngXOffset + mintCellLeftPadding, Int32)
                        Else

                            Select Case mobjMWColumns(pintCol).Alignment
                                Case GridConstants.TextAlignment.Left
                                    lintTextX = CType(lintStartX - mlngXOffset + mintCellLeftPadding, Int32)
                                Case GridConstants.TextAlignment.Center
                                    lintTextX = CType(lintStartX - mlngXOffset + ((Ceiling(CDbl(lintWidth / 2)) - Floor(CDbl(lsize.Width / 2)))), Int32)
                                Case GridConstants.TextAlignment.Right
                                    lintTextX = CType(lintStartX - mlngXOffset + (lintWidth - lsize.Width) - mintCellRightPadding, Int32)
                            End Select
                        End If
                        lintStartY = CType(pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Int32)
                        lintHeight = mintRowHeight


                        lRectF = New RectangleF(lintTextX, lintStartY, lintWidth, lintHeight)
                        mobjGraphics.FillRectangle(GetCellBGFillColor(pintRow, pintCol), CType(lintStartX - mlngXOffset, Integer), lintStartY, lintWidth, lintHeight)
                        mobjGraphics.DrawString(lstrValue, mobjFont, GetCellFGFillColor(pintRow, pintCol), lRectF)
                    End If
                End If 'when delete record bug of market watch is fixed
                ' Grid lines are drawn over every cell, which also covers any selection edge on
                ' this cell's border; the lines below redraw those edges.
                mobjGraphics.DrawRectangle(mobjGridLinesPenColor, CType(lintStartX - mlngXOffset, Integer), lintStartY, lintWidth, lintHeight)

                ' The current row gets its top and bottom edges in the selection colour.
                If pintRow = mintCurRow Then
                    mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType((lintStartX - mlngXOffset), Int32), lintStartY, CType((lintStartX - mlngXOffset + lintWidth), Int32), lintStartY)
                    mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType((lintStartX - mlngXOffset), Int32), lintStartY + lintHeight, CType((lintStartX - mlngXOffset + lintWidth), Int32), lintStartY + lintHeight)
                Else
                    ''To handle how the lines disappear while scrolling down--fix sec-2
                    If (pintRow + 1) = mintCurRow Then
                        ' The row above the current one shares its bottom edge with the current
                        ' row's top, so that edge is redrawn after this cell's grid lines covered
                        ' it.
                        mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType((lintStartX - mlngXOffset), Int32), lintStartY + lintHeight, CType((lintStartX - mlngXOffset + lintWidth), Int32), lintStartY + lintHeight)
                    End If

                    ''To handle how the lines disappear while scrolling up--fix sec-1
                    If (pintRow - 1) = mintCurRow Then
                        ' The row below the current one shares its top edge with the current row's
                        ' bottom, so that edge is redrawn here.
                        mobjGraphics.DrawLine(mobjGridRowSelectBGPenColor, CType((lintStartX - mlngXOffset), Int32), lintStartY, CType((lintStartX - mlngXOffset + lintWidth), Int32), lintStartY)
                    End If
                End If




                ' With more than one leg, the box around the current cell is redrawn after every
                ' cell paint, since a neighbouring cell's grid lines can cover it.
                If mlnMultilegMW > 1 Then
                    ''Draw the cell select
                    mobjGraphics.DrawRectangle(mobjGridCellSelectBGPenColor, mobjMWColumns(mintCurCol).StartingPosition - mlngXOffset, (mintCurRow * mintRowHeight) - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mintCurCol).Width, mintRowHeight)
                End If
            End If
        Catch ex As Exception
        End Try

        lRectF = Nothing
        lstrValue = Nothing
        ' Always reached, because the block above swallows its errors.
        ReleaseGraphics(3)
        Return True

    End Function

    'MADE REPAINT ROW 
    Public Sub RePaintRow(ByVal pintrow As Integer)
        Dim lintcol As Integer

        ' Paints every column of the row; RePaintCell skips hidden and off-screen ones.
        For lintcol = 0 To mobjCellData(pintrow).Length - 1
            RePaintCell(pintrow, lintcol)
        Next
    End Sub

#End Region

#Region "Properties"
    ''Default value is set to False
    Public Property StopAllChangeEffect() As Boolean
        Get
            Return mblnStopAllFills
        End Get
        Set(ByVal Value As Boolean)
            ' Sets all six flags at once. The getter only returns mblnStopAllFills, so it can
            ' still read True after a single flag was switched back off.
            mblnStopAllFills = Value
            mblnStopBGFill = Value
            mblnStopFGFill = Value
            mblnStopFGFont = Value
            mblnStopFGBorder = Value
            mblnStopBGBorder = Value
        End Set
    End Property

    ''Default value is set to False
    Public Property StopBackGroundFill() As Boolean
        Get
            Return mblnStopBGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGFill = Value
        End Set
    End Property

    ''Default value is set to False
    Public Property StopForeGroundFill() As Boolean
        Get
            Return mblnStopFGFill
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFill = Value
        End Set
    End Property

    ''Default value is set to False
    Public Property StopForeGroundFontFill() As Boolean
        Get
            Return mblnStopFGFont
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGFont = Value
        End Set
    End Property

    ''Default value is set to False
    Public Property StopForeGroundBorederFill() As Boolean
        Get
            Return mblnStopFGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopFGBorder = Value
        End Set
    End Property

    ''Default value is set to False
    Public Property StopBackGroundBorderFill() As Boolean
        Get
            Return mblnStopBGBorder
        End Get
        Set(ByVal Value As Boolean)
            mblnStopBGBorder = Value
        End Set
    End Property

    ''Default value is set to False
    Public Property DisallowEventsOnControl() As Boolean
        Get
            Return mblnDisallowEvents
        End Get
        Set(ByVal Value As Boolean)
            mblnDisallowEvents = Value
        End Set
    End Property

    ''' <summary>
    ''' Each colour setter takes effect the next time a cell is painted; nothing is repainted here.
    ''' </summary>
    Public WriteOnly Property CellUpFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpBGColor = New SolidBrush(Value)
        End Set
    End Property


    Public WriteOnly Property CellUpBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellUpFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellUpFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownBGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellDownFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellDownFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeFillBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeBGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeBorderBGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeFillFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeFGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNochangeBorderFGColor() As Color
        Set(ByVal Value As Color)
            mobjCellNochangeFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property CellNoChangeFontColor() As Color
        Set(ByVal Value As Color)
            mobjCellNoChangeFGFontColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property GridBGColor() As Color
        Set(ByVal Value As Color)
            ' Sets both the fill brush and the pen for unchanged cell borders. With alternate
            ' colours on, SetAlternateColor replaces the brush on the next paint.
            mobjGridBGColor = New SolidBrush(Value)
            mobjGridBGPenColor = New Pen(Value)
        End Set
        
    End Property

    Public WriteOnly Property GridFGColor() As Color
        Set(ByVal Value As Color)
            mobjGridFGColor = New SolidBrush(Value)
            mobjGridFGPenColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property ScripAlertBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridAlertBGColor = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property RowSelectBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridRowSelectBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property CellSelectBGColor() As Color
        Set(ByVal Value As Color)
            mobjGridCellSelectBGPenColor = New Pen(Value)
        End Set
    End Property

    Public WriteOnly Property GridLinesColor() As Color
        Set(ByVal Value As Color)
            mobjGridLinesPenColor = New Pen(Value)
        End Set
    End Property

    ''' <summary>
    ''' Alternation swaps mobjGridBGColor per row, so it only shows where that brush is painted.
    ''' </summary>
    Public WriteOnly Property AlternateColor() As Boolean
        Set(ByVal Value As Boolean)
            mblnAlternateColors = Value
        End Set
    End Property

    Public WriteOnly Property GridBGAlternateColor1() As Color
        Set(ByVal Value As Color)
            mobjGridBGAlternateColor1 = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property GridBGAlternateColor2() As Color
        Set(ByVal Value As Color)
            mobjGridBGAlternateColor2 = New SolidBrush(Value)
        End Set
    End Property

    Public WriteOnly Property HighlightedDecimal() As Integer
        Set(ByVal Value As Integer)
            mintHighlightedDecimal = Value
        End Set
    End Property

    ''<summary>Spacing to adjust on top of the height of the font</summary>
    ''<remarks>This is "extra" and not part of any specified header height</remarks>
    ''<history>7 Nov 2007 - Parameterized the field</history>
    Public Property ColumnHeaderSpacing() As Integer
        Get
            Return mintHeaderSpacing
        End Get
        Set(ByVal Value As Integer)
            ' Becomes the header height on the next Load, GridFont assignment or ShowHeader(True);
            ' setting it alone moves nothing.
            mintHeaderSpacing = Value
        End Set
    End Property

    Public Property [ColumnHeaderBGColor]() As Color
        Get
            Return mobjColumnBGColor
        End Get
        Set(ByVal Value As Color)
            mobjColumnBGColor = Value
        End Set
    End Property

    Public Property ColumnHeaderFGColor() As Color
        Get
            Return mobjColumnFGColor
        End Get
        Set(ByVal Value As Color)
            mobjColumnFGColor = Value
        End Set
    End Property

    Public Property ColumnHeaderImage() As Boolean
        Get
            Return mblnColumnHeaderImage
        End Get
        Set(ByVal Value As Boolean)
            ' Switching the image off recolours the existing labels at once, and switching it on
            ' applies the image to them.
            mblnColumnHeaderImage = Value
            ChangeColumnHeaderColors(Not Value)
        End Set
    End Property

    ''' <summary>
    ''' Only labels already built by RefreshHeader are changed; labels built later read the flag
    ''' themselves.
    ''' </summary>
    Private Sub ChangeColumnHeaderColors(ByVal pblnColor As Boolean)

        'The ColorChange should happen only for the buttons that exist. This will not be the case if user hasnt called MW_Columns_Array() yet

        Dim lintCtr As Integer

        If Not mobjButtons Is Nothing Then
            If mobjButtons.Length > 0 Then
                For lintCtr = 0 To mobjButtons.Length - 1
                    If pblnColor Then
                        mobjButtons(lintCtr).BackColor = mobjColumnBGColor
                        mobjButtons(lintCtr).ForeColor = mobjColumnFGColor

                    ElseIf mblnColumnHeaderImage Then
                        ' Without the header image file, the plain background colour is used.
                        If Not mobjButtonImage Is Nothing Then
                            mobjButtons(lintCtr).BackgroundImage = mobjButtonImage
                        Else

                            mobjButtons(lintCtr).BackColor = mobjColumnBGColor
                        End If
                        
                    Else
                        mobjButtons(lintCtr).BackColor = mobjColumnBGColor
                        mobjButtons(lintCtr).ForeColor = mobjColumnFGColor
                    End If
                Next
            End If
        End If
    End Sub

    Public Property FillStyle() As GridConstants.FillStyleBorder
        Get
            Return menmFillStyle
        End Get
        Set(ByVal Value As GridConstants.FillStyleBorder)
            menmFillStyle = Value
        End Set
    End Property

    Public Property MWData_2D_Array() As MWData()()
        Get
            Return mobjCellData
        End Get
        Set(ByVal value As MWData()())
            ' The caller's array is kept as is, not copied, and nothing is repainted until
            ' FillData or ShowMW. It must hold one MWData() per MWRow.
            mobjCellData = value
        End Set
    End Property

    Public Property MW_Rows_Array() As MWRow()
        Get
            Return mobjMWRows
        End Get
        Set(ByVal value As MWRow())
            ' Kept as is, not copied; must match the cell data row for row.
            mobjMWRows = value
        End Set
    End Property

    Public Property MW_Columns_Array() As MWColumn()
        Get
            Return mobjMWColumns
        End Get
        Set(ByVal value As MWColumn())
            ' Assigning columns rebuilds the header labels and their positions at once, and
            ' mblnFirstTime makes the next ShowMW start again from offset 0.
            mblnFirstTime = True
            mobjMWColumns = value
            RefreshHeader()
            FillHeader()
        End Set
    End Property

    Public Property GridFont() As Font
        Get
            Return mobjFont
        End Get
        Set(ByVal Value As Font)
            Dim ctl As Object

            ''set the default value
            mobjFont = Value

            mobjSuffixFont = New Font(mobjFont.FontFamily, mobjFont.Size + 2, FontStyle.Bold, GraphicsUnit.Pixel)

            ''Set RowHeight
            mintRowHeight = mintRowMargin + mobjFont.Height

            ' The header height is reset here, so a header hidden with ShowHeader(False) is shown
            ' again.
            mlngHeaderHeight = mintHeaderSpacing

            ''reset the column button'sheight
            For Each ctl In Me.Controls
                ' Every Label child gets the new font and header height.
                If ctl.GetType Is GetType(System.Windows.Forms.Label) Then
                    ctl.Font = (New Font(mobjFont.FontFamily, mobjFont.Size + 0.5, FontStyle.Regular, GraphicsUnit.Pixel))
                    ctl.Height = mlngHeaderHeight
                End If
            Next

            ''set the available rows
            mintAvailableRows = Floor((Me.Height - mlngHeaderHeight - HEIGHT_OF_HSCROLL) / mintRowHeight)
        End Set
    End Property

    Public Sub SetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer, ByVal NewValue As String, Optional ByVal Key As String = "", Optional ByVal pblnChangeColor As Boolean = True)
        Dim lintrow As Integer
        ' With a key, the row is looked up ignoring case across all legs, and pintRow is not used;
        ' an unknown key changes nothing. Without a key, pintRow is used directly.
        If Key <> "" Then
            lintrow = GetRowPositionOfKey(Key)
            If lintrow <> -1 Then
                ' Only Value changes; State is kept unless pblnChangeColor is False.
                mobjCellData(lintrow)(pintCol).Value = NewValue
                'Set State as NoChangeWithCtrlKey
                If pblnChangeColor = False Then mobjCellData(lintrow)(pintCol).State = GridConstants.CellState.NoChangeWithCtrlKey
                ' Repaints at once while holding the mutex; nothing is drawn while IsActive is
                ' False.
                RePaintCell(lintrow, pintCol)
            End If
        Else
            mobjCellData(pintRow)(pintCol).Value = NewValue
            'Set State as NoChangeWithCtrlKey
            If pblnChangeColor = False Then mobjCellData(pintRow)(pintCol).State = GridConstants.CellState.NoChangeWithCtrlKey
            RePaintCell(pintRow, pintCol)
        End If
    End Sub

    ''<summary>Returns MWColumn of specified column</summary>
    ''<param name="pintCol">Column Name or column id</param>
    ''<remarks></remarks>
    ''<history></history>
    Public Function GetColumnInfo(ByVal pintCol As Integer) As MWColumn
        Return mobjMWColumns(pintCol)
    End Function

    ''<summary>Returns MWColumn of current column</summary>
    ''<remarks></remarks>
    ''<history></history>
    Public Function GetCurrentColumnInfo() As MWColumn
        Return mobjMWColumns(CurCol)
    End Function

    ''<summary>Returns MWRow of current row</summary>
    ''<remarks></remarks>
    ''<history></history>
    Public Function GetCurrentRowInfo() As MWRow
        Return mobjMWRows(CurRow)
    End Function

    ''<summary>Returns MWRow of specified row</summary>
    ''<param name="pintRow">Row Name or row id</param>
    ''<remarks></remarks>
    ''<history></history>
    Public Function GetRowInfo(ByVal pintRow As Integer) As MWRow
        Return mobjMWRows(pintRow)
    End Function
    Public Function GetCurrentKey() As String
        ' Key of the current row for the leg of the current column.
        Return GetKeys(mintCurRow, mobjMWColumns(CurCol).LegID)
    End Function
    Public Function GetCurrentKeys() As String
        Return GetKeys(mintCurRow)
    End Function

    ''' <summary>
    ''' Row and leg both -1 give every key of every row joined with "~", so rows [K1, K2] and [K3]
    ''' give "K1~K2~K3". A leg alone gives that leg's key from each row, and a row alone gives that
    ''' row's keys joined. Both together give one key, or "" when the row has fewer legs. With no
    ''' rows the result is Nothing.
    ''' </summary>
    Public Function GetKeys(Optional ByVal lintRowNo As Integer = -1, Optional ByVal lintLegNo As Integer = -1) As String

        If mobjMWRows Is Nothing OrElse mobjMWRows.Length = 0 Then
            'KEY PAD BUG
            Return Nothing
        End If

        Dim Sep As String = ""
        Dim lstr() As String
        Dim lstrkey As String = ""
        Dim lintctr As Integer
        Dim lstrKeys As String()

        If lintRowNo = -1 Then
            For lintctr = 0 To mobjMWRows.Length - 1
                lstr = mobjMWRows(lintctr).KeysTEM
                If lintLegNo = -1 Then
                    'Without a leg number all the keys of the row are joined
                    lstrkey = lstrkey & Sep & Join(lstr, "~")
                    If Sep = "" Then Sep = "~"
                Else
                    ' Here every row must have a key at lintLegNo; only the single-row branch
                    ' returns "" for a short row.
                    lstrkey = lstrkey & Sep & lstr(lintLegNo)
                    If Sep = "" Then Sep = "~"
                End If
            Next
        Else
            If mobjMWRows.Length = 0 Then
                Return Nothing
            End If

            lstrKeys = mobjMWRows(lintRowNo).KeysTEM
            If lintLegNo = -1 Then
                'Without a leg number all the keys of the row are joined
                lstrkey = Join(lstrKeys, "~")
            Else

                If Not lstrKeys Is Nothing AndAlso lstrKeys.Length > lintLegNo Then
                    lstrkey = lstrKeys(lintLegNo)
                Else
                    lstrkey = ""
                End If

            End If

        End If

        Return lstrkey
    End Function

    ''Returns the row number of the earlier existing key
    Public Function GetRowPositionOfKey(ByVal Key As String, Optional ByVal Noofleg As Integer = 1) As Integer
        Dim lintRow As Integer
        Dim lstrkey() As String
        Dim lintleg As Integer

        If mobjMWRows Is Nothing Then
            'KEY PAD BUG FIX
            Return -1
        End If

        If mobjMWRows.Length > 0 Then
            ' Compares the key with every leg of every row, ignoring case, and returns the first
            ' row found.
            For lintRow = 0 To mobjMWRows.Length - 1
                lstrkey = mobjMWRows(lintRow).KeysTEM
                If lstrkey Is Nothing Then Continue For
                For lintleg = 0 To lstrkey.Length - 1
                    If String.Compare(lstrkey(lintleg).ToUpper, Key.ToUpper) = 0 Then
                        Return lintRow
                    End If
                Next

            Next
        End If

        Return -1

    End Function

    ''<summary>Used to retrieve the current cursor row</summary>
    ''<remarks></remarks>
    ''<history></history>
    Public ReadOnly Property CurRow() As Integer
        Get
            Return mintCurRow
        End Get
    End Property

    ''<summary>Used to retrieve the current cursor column</summary>
    ''<remarks></remarks>
    ''<history></history>
    Public ReadOnly Property CurCol() As Integer
        Get
            Return mintCurCol
        End Get
    End Property

    ''<summary>Used to retrieve the current cursor column Name</summary>
    ''<remarks></remarks>
    ''<history></history>
    Public ReadOnly Property CurColName() As String
        Get
            Return mobjMWColumns(mintCurCol).Name
        End Get
    End Property

    ''<summary>Used to retrieve the max row</summary>
    ''<remarks></remarks>
    ''<history></history>
    Public ReadOnly Property MaxRow() As Integer
        Get
            ' The row count, not the last index; 0 when no rows are set.
            Try
                If mobjMWRows Is Nothing Then Return 0
                Return mobjMWRows.Length
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    ''<summary>Used to retrieve the max col</summary>
    ''<remarks></remarks>
    ''<history></history>
    Public ReadOnly Property MaxCol() As Integer
        Get
            Try
                If mobjMWColumns Is Nothing Then Return 0
                Return mobjMWColumns.Length
            Catch ex As Exception
                Return 0
            End Try
        End Get
    End Property

    ''<summary>Given a column name, returns its column number. Returns -1 if not found</summary>
    ''<param name="pstrName">column name</param>
    ''<remarks></remarks>
    ''<history></history>
    Public Function GetColumnIndexFromName(ByVal pstrName As String) As Integer
        Dim lintCol As Integer
        If (pstrName Is Nothing) Then Return -1
        For lintCol = 0 To mobjMWColumns.Length - 1
            ' Ignores case, and the first column with the name wins.
            If mobjMWColumns(lintCol).Name.ToUpper = pstrName.ToUpper Then Return lintCol
        Next
        Return -1
    End Function

    Public Function GetColumnIndexFromBroadcastPosition(ByVal pintBroadcastPosition As Integer, Optional ByVal pintExchange As Integer = -1) As Integer
        Dim lintColumnIndex As Integer = -1
        Dim lintCol As Integer
        For lintCol = 0 To mobjMWColumns.Length - 1
            ' Matches Position, which ShuffleColumns rewrites to each column's index. An exact
            ' exchange match returns at once; otherwise the last column with this position is
            ' returned, or -1 when none has it.
            If mobjMWColumns(lintCol).Position = pintBroadcastPosition Then
                If pintExchange = -1 Then Return lintCol
                ' Exchanges are compared as text.
                If pintExchange.ToString = mobjMWColumns(lintCol).Exchange.ToString Then Return lintCol
                If pintExchange.ToString = mobjMWColumns(lintCol).Exchange.ToString Then Return lintCol
                lintColumnIndex = lintCol
            End If

        Next
        Return lintColumnIndex
    End Function

    Public Function GetCellData(ByVal pintRow As Integer, ByVal pintCol As Integer) As String
        ' The stored value, before the number formatting RePaintCell applies.
        Return mobjCellData(pintRow)(pintCol).Value
    End Function

    Public Property SearchColumn() As String
        Get
            Return mstrSearchColumnName
        End Get
        Set(ByVal value As String)
            mstrSearchColumnName = value
        End Set
    End Property

#End Region

#Region "Routine Public Subs"

    ''' <summary>
    ''' Trims each item and keeps the first occurrence in order, so "3", " 4", "3" give "3", "4". An
    ''' empty input gives an empty array.
    ''' </summary>
    Public Function RemoveDuplicates(ByVal items() As String) As String()
        Dim noDupes As New ArrayList()
        Dim lstrkeys() As String
        Dim i As Integer

        For i = 0 To items.Length - 1

            If Not (noDupes.Contains(items(i).Trim)) Then noDupes.Add(items(i).Trim)
        Next i
        ''if the key is not contaning in delete row array the add to dlete row array.

        ReDim lstrkeys(noDupes.Count - 1)
        noDupes.CopyTo(lstrkeys)
        Return lstrkeys
    End Function

    ''Single or Double clicked a cell ( calls from Paint event or Keydown event)
    ''Sets a cell highlighted
    Public Sub OnItemClicked(ByVal pintRow As Integer, ByVal pintCol As Integer)
        Dim lintCurRowTemp As Integer
        Dim lblnKeepScreen As Boolean


        ' Rows past the cell data or below 0, and columns outside the column array, leave the
        ' selection and scrolling unchanged and raise no event.
        If mobjCellData IsNot Nothing AndAlso pintRow > mobjCellData.Length - 1 Then lblnKeepScreen = True
        If pintRow < 0 Then lblnKeepScreen = True

        ''Screen will be kept if user tries to scroll beyong the start of the grid
        ''earlier, on the keyup events the left,right scroll did not work
        ''Somehow it did for up and down, but not for left and right
        ''So, need to add a check to see if pintRow and pintCol fall in the coordinates of mobjCellData
        If lblnKeepScreen = True Then
            Exit Sub
        End If

        ''Check if the colno is greater than the total number of columns
        ''This is usually the check when the screen scrolls horizontally
        If pintCol > mobjMWColumns.Length - 1 OrElse pintCol < 0 Then
            Exit Sub
        End If


        ' Locks on the parent form object, the same lock DeleteRow takes, so this cannot overlap a
        ' delete. ParentForm must be set.
        SyncLock Me.ParentForm

            Try

                ''The click event must be broadcasted only after all changes to the system are complete !!!
                lintCurRowTemp = mintCurRow

                ' The old cell box is removed before scrolling, while it is still at its old
                ' screen position.
                If Me.mlnMultilegMW > 1 Then
                    DeSelectCell(lintCurRowTemp, mintCurCol)
                End If

                ' Scrolling first means the highlight below is drawn at the new offsets.
                Call VerticalScrollMovement(pintRow)

                Call HorizontalScrollMovement(pintCol)

                mintCurCol = pintCol

                ' During a Shift selection the previous row keeps its highlight.
                If Not mlbnDeleteMultiple Then
                    DeselectRow(lintCurRowTemp)
                End If

                ' SelectRow also stores pintRow as mintCurRow.
                SelectRow(pintRow) 'First selectRow(currow),deselectrow(currow)
            Catch ex As Exception
                Logger.WriteLog("Error in OnItemClicked" + ex.Message)
            End Try

        End SyncLock

        ' Raised outside the lock, after the selection has changed.
        RaiseEvent GridItemClicked(pintRow, pintCol) 'to do broadcasting

        Me.Focus() 'this code is to select the row

 

    End Sub

    ''' <summary>
    ''' Ends a column resize. The column being resized is mlngSourceButton, and the new width
    ''' depends on where the mouse was released.
    ''' </summary>
    Private Sub OnColumnResize(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lintStartingPosition As Integer = 0
        Dim lintEndPosition As Integer = 0
        Dim lstrSenderName As String
        Dim pintDestButton As Integer
        Dim pintExtraLocation As Integer
        Dim lstartLoc As Integer

        If sender.GetType().ToString = "System.Windows.Forms.Label" Then
            'This is a label reside on screen 


            lstrSenderName = CType(sender, Label).Text

            lintStartingPosition = mlngSourceButton

            ' The new width is the distance from the source column's start to the destination
            ' column's start, plus e.X inside the destination label. Example: source at 120,
            ' destination at 300 and e.X 40 give 220. Released on the source label itself, the
            ' width is simply e.X. Results up to MINIMUM_HEADER_WIDTH become that minimum.
            pintDestButton = GetColumnIndexFromName(lstrSenderName)
            ''this is initial starting possition 
            If lintStartingPosition > pintDestButton Then
                ' A release over a column left of the source is ignored. Leaving here skips the
                ' reset at the end, so mblnResize stays set.
                Exit Sub
            End If
            'calculate the width of header 
            pintExtraLocation = CType(((mobjMWColumns(pintDestButton).StartingPosition - mobjMWColumns(lintStartingPosition).StartingPosition) + e.X), Integer)

            'If Mouse is dragged towards left, then set its width to MINIMUM
            If pintExtraLocation <= MINIMUM_HEADER_WIDTH Then pintExtraLocation = MINIMUM_HEADER_WIDTH
            ''If Mouse is dragged towards left, then there are possibilities that there are columns
            ''whose min width is reduced
            ''So, check if the current column has a minwidth property greater than the mouse drop x coordinates

            If pintExtraLocation < mobjMWColumns(lintStartingPosition).MinWidth AndAlso _
                mobjMWColumns(lintStartingPosition).Type = GridConstants.DataType.INT_32 Then
                ' INT_32 columns never go below MinWidth. This exit also leaves mblnResize set.
                Exit Sub
            End If

            'If this value is greater then width of cell then only make modification
            If pintExtraLocation < mobjMWColumns(lintStartingPosition).Width Then

                ' When the column gets narrower, lstartLoc holds the freed pixels (150 to 100
                ' gives 50), so the uncovered strip after the last column can be painted below.
                lstartLoc = CType(mobjMWColumns(lintStartingPosition).Width - pintExtraLocation, Integer)

            End If

            ''set the width of the first column to the difference in starting depending on whether
            ''the pointer is going right or left
            mobjMWColumns(lintStartingPosition).Width = pintExtraLocation
        Else
            ''This is columnheader
            lintStartingPosition = mlngSourceButton
            ' Release over the grid's own header band: the sum reduces to e.X minus the source
            ' column's StartingPosition.
            mobjMWColumns(lintStartingPosition).Width = CType((mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition - mobjMWColumns(lintStartingPosition).StartingPosition) _
                        + (e.X - mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition), Long)

        End If


        ' FillHeader recomputes StartingPosition for every column before the grid is redrawn at
        ' the new widths.
        FillHeader()

        ReArrangeControl()


        ''if there is gap then explicitly draw the gap
        If lstartLoc > 0 Then

            ' Right edge of the last column in content pixels; the strip is painted only when that
            ' edge lies inside the visible width.
            lintEndPosition = CType(mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, Integer) ' the totoal column + the last column close to the right most edge.
            'check to avoid extra gap painting

            If lintEndPosition < (mlngXOffset + mlngAvailableWidth) Then
                GetGraphics(13)
                Try

                    mobjGraphics.FillRectangle(mobjGridBGColor, CSng(lintEndPosition), CSng(mlngHeaderHeight), CSng(lstartLoc + 1), CSng(mlngAvailableHeight))

                Catch
                End Try

                ReleaseGraphics(13)
            End If

        End If

        Me.Cursor = Cursors.Default
        mblnResize = False
    End Sub

    'This works fine now
    Public Function DeleteRow(Optional ByVal pintRow As Integer = -1) As String
        ' Removes one row, the current row by default, by shifting later rows up and shrinking
        ' both arrays by one. It returns the removed row's first column value, "-1" when there are
        ' no rows, or "" when that row cannot be read.
        Dim lintIndex As Integer
        Dim lintRow As Integer
        Dim lintCol As Integer
        Dim lintCtr As Int16
        Dim lstrReturnvalue As String = ""

        If pintRow <= -1 Then pintRow = mintCurRow

        If mobjMWRows.Length <= 0 Then
            Return "-1"
        End If
        Try
            'BEGIN NEW Coding of DeleteRow Function

            lstrReturnvalue = mobjCellData(pintRow)(0).Value

            ' Last row index that receives a copy of the row below it.
            lintIndex = mobjMWRows.Length - 2


            SyncLock Me.ParentForm

                Try

                    If Not mobjCellData(pintRow) Is Nothing Then
                        ' Example: with 5 rows, deleting row 1 moves rows 2, 3 and 4 to 1, 2 and
                        ' 3, and then the last slot is dropped.
                        For lintRow = pintRow To lintIndex

                            For lintCol = 0 To mobjMWColumns.Length - 1
                                mobjCellData(lintRow)(lintCol) = mobjCellData(lintRow + 1)(lintCol)
                            Next lintCol
                            mobjMWRows(lintRow) = mobjMWRows(lintRow + 1)

                        Next lintRow

                        ' ReDim Preserve keeps the first Length - 1 entries; deleting the only row
                        ' leaves empty arrays.
                        ReDim Preserve mobjCellData(mobjCellData.Length - 2)

                        ReDim Preserve mobjMWRows(mobjMWRows.Length - 2)

                        If mobjMWRows.Length > 0 Then
                            For lintCtr = 0 To mobjMWRows.Length - 1
                                ' PositionOnScreen is kept equal to the array index after every
                                ' move.
                                mobjMWRows(lintCtr).PositionOnScreen = lintCtr
                            Next

                            ' Deleting the last row moves the cursor up one; otherwise it stays on
                            ' the row that slid into place.
                            If mobjCellData.Length = pintRow Then

                                mintCurRow = pintRow - 1

                            Else
                                mintCurRow = pintRow
                            End If
                        End If
                    End If

                    'The values are not coming on screen....since earlier data and its ui properties were being saved

                    mblnFirstTime = True
                    ' Repaints the visible rows at their new positions.
                    Call FillData()

                    If (mobjMWRows.Length * mintRowHeight) - mlngYOffset < mlngYOffset + mlngAvailableHeight Then
                        ' Fills one row height plus 8 px under the new last row with the grid
                        ' background, covering the row that was removed.
                        mobjGraphics.FillRectangle(mobjGridBGColor, 0, ((mobjMWRows.Length * mintRowHeight)) - mlngYOffset + mlngHeaderHeight, mlngAvailableWidth, mintRowHeight + 8)
                    End If

                    SelectRow(mintCurRow)

                Catch ex As Exception
                    Logger.WriteLog("Error in MWCtl DeleteRow " + ex.Message)
                End Try

            End SyncLock

        Catch
        End Try

        Return lstrReturnvalue
    End Function

#End Region

#Region "Sub Routines"

    ''Draws a colored rectangle over the row
    Public Sub SelectRow(ByVal pintRow As Integer)

        GetGraphics(4)

        Try
            ''Draw the row select
            mobjGraphics.DrawRectangle(mobjGridRowSelectBGPenColor, 0, CType(pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Integer), CType(mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, Integer), mintRowHeight)
        Catch ex As Exception
        End Try

        ReleaseGraphics(4)
        ' mintCurRow changes even when the drawing above failed.
        mintCurRow = pintRow

        If mlnMultilegMW > 1 Then
            'Select the cell that was clicked earlier by the user using the left/right arrow keys
            SelectCell()
        End If

    End Sub

    ''Removes any coloring over the row
    ''But doesnt remove marks over the individual cell (if multileg)
    Public Sub DeselectRow(ByVal pintRow As Integer)
        ' Redraws the row outline in the grid line colour over the highlight; cell contents are
        ' not repainted.
        GetGraphics(6)

        'The pen color is the grid lines color
        Try
            'Draw the row deselect
            mobjGraphics.DrawRectangle(mobjGridLinesPenColor, 0, CType(pintRow * mintRowHeight - mlngYOffset + mlngHeaderHeight, Integer), CType(mobjMWColumns(mobjMWColumns.Length - 1).StartingPosition + mobjMWColumns(mobjMWColumns.Length - 1).Width, Integer), mintRowHeight)

        Catch ex As Exception
        End Try

        ReleaseGraphics(6)

        If mlnMultilegMW > 1 Then
            'Deselect any cell that was clicked earlier by the user using the left/right arrow keys
            DeSelectCell(pintRow, mintCurCol)
        End If

    End Sub

    Private Sub SelectCell()
        GetGraphics(4)


        Try
            ''Draw the cell select
            mobjGraphics.DrawRectangle(mobjGridCellSelectBGPenColor, mobjMWColumns(mintCurCol).StartingPosition - mlngXOffset, (mintCurRow * mintRowHeight) - mlngYOffset + mlngHeaderHeight, mobjMWColumns(mintCurCol).Width, mintRowHeight)

        Catch ex As Exception
        End Try


        ReleaseGraphics(4)
    End Sub

    Private Sub DeSelectCell(ByVal pintRow As Integer, Optional ByVal pintColumn As Integer = -1)
        GetGraphics(6)

        'The pen color is the grid lines color to keep the cell visible.
        Try
            ' A negative column means there is no cell box to remove.
            If pintColumn > -1 Then
                'Deselect the currently selected cell (error during scrolling)
                mobjGraphics.DrawRectangle(mobjGridLinesPenColor, mobjMWColumns(pintColumn).StartingPosition - mlngXOffset, (mintCurRow * mintRowHeight) - mlngYOffset + mlngHeaderHeight, mobjMWColumns(pintColumn).Width, mintRowHeight)
            End If

        Catch ex As Exception
        End Try

        ReleaseGraphics(6)
    End Sub


    ''Returns True if any scroll took place
    Private Function VerticalScrollMovement(ByVal pintRow As Integer) As Boolean
        Dim lintValue As Integer

        ' Moving down scrolls only when the target row's bottom edge passes the available height.
        If pintRow > mintCurRow Then
            If (pintRow + 1) * mintRowHeight - mlngYOffset > mlngAvailableHeight Then
                ' A one-row step scrolls by exactly the row distance, kept within the bar's range.
                If Math.Abs(pintRow - mintCurRow) = 1 Then
                    lintValue = CType(mlngYOffset + (mintRowHeight * (pintRow - mintCurRow)), Integer)
                    If lintValue < 0 Then lintValue = 0
                    If lintValue > mobjVScroll.Maximum Then lintValue = mobjVScroll.Maximum
                    mobjVScroll.Value = lintValue
                Else
                    ' A bigger jump puts the target row on the last visible line. Example: height
                    ' 15, 9 visible rows and target row 20 give 15 * 12 = 180, so rows 12 to 20
                    ' show.
                    lintValue = CType(mintRowHeight * (pintRow - (mintAvailableRows - 1)), Integer)
                    If lintValue > mobjVScroll.Maximum Then lintValue = mobjVScroll.Maximum
                    mobjVScroll.Value = lintValue
                End If
                ' Setting Value raises no Scroll event, so the handler is called directly.
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeIncrement, mobjVScroll.Value))
                Return True
            Else
                ' No scroll is needed, so the flag that blocks repeated scrolls at the bottom is
                ' cleared.
                mblnStopVScroll = False
            End If
        Else
            ' Moving up scrolls once the target row's top is above the offset.
            If pintRow * mintRowHeight - mlngYOffset < 0 Then
                If Math.Abs(pintRow - mintCurRow) = 1 Then
                    lintValue = CType(mlngYOffset - (mintRowHeight * (mintCurRow - pintRow)), Integer)
                    If lintValue < mobjVScroll.Minimum Then lintValue = mobjVScroll.Minimum
                    If lintValue > mobjVScroll.Maximum Then lintValue = mobjVScroll.Maximum
                    mobjVScroll.Value = lintValue
                Else
                    ' A bigger jump puts the target row on the first visible line. Example: height
                    ' 15 and row 4 give offset 60.
                    mobjVScroll.Value = mintRowHeight * pintRow
                End If
                HandleVScroll(Me, New ScrollEventArgs(ScrollEventType.LargeDecrement, mobjVScroll.Value))
                Return True
            Else
                mblnStopVScroll = False
            End If
        End If

        Return False
    End Function

    ''Returns True if any scroll took place
    Private Function HorizontalScrollMovement(ByVal pintCol As Integer) As Boolean
        Dim lintValue As Integer

        If pintCol > mintCurCol Then
            ' Moving right: when the column's right edge is past the visible width, that edge is
            ' lined up with the visible edge. Example: a column at 400, 100 wide, with 332 visible
            ' gives offset 168.
            If mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width - mlngXOffset > mlngAvailableWidth Then
                lintValue = CType(mobjMWColumns(pintCol).StartingPosition + mobjMWColumns(pintCol).Width - mlngAvailableWidth, Integer)
                If lintValue > mobjHScroll.Maximum Then lintValue = mobjHScroll.Maximum
                mobjHScroll.Value = lintValue
                ' EndScroll is the only type HandleHScroll acts on.
                HandleHScroll(Me, New ScrollEventArgs(ScrollEventType.EndScroll, mobjHScroll.Value))
                Return True
            End If
        Else
            ' Moving left: a column starting left of the offset is lined up with the left edge.
            If mobjMWColumns(pintCol).StartingPosition - mlngXOffset < 0 Then
                lintValue = CType(mobjMWColumns(pintCol).StartingPosition, Integer)
                If lintValue < 0 Then lintValue = mobjHScroll.Minimum
                mobjHScroll.Value = lintValue
                HandleHScroll(Me, New ScrollEventArgs(ScrollEventType.EndScroll, mobjHScroll.Value))
                Return True
            End If

        End If

        Return False
    End Function

    Private Sub HandleHScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        Dim lintColCtr As Int32
        Dim llngLeft As Long

        Try

            ' Only EndScroll moves the grid, so arrow clicks and thumb drags redraw once the
            ' scroll ends. The first EndScroll that repeats the current offset still repaints and
            ' sets mblnStopHScroll; repeats after that are skipped.
            If e.Type = ScrollEventType.EndScroll Then
                'There are several conditions that require modifying existing offset values
                '1. User shuffles the columns through drag/drop.

                If mlngXOffset = e.NewValue And mblnStopHScroll Then Exit Sub

                If mlngXOffset = e.NewValue Then
                    mblnStopHScroll = True
                Else
                    mblnStopHScroll = False
                End If

                mlngXOffset = e.NewValue

                ' Cells are repainted before the header labels move; both use the new offset.
                Call FillData()

                llngLeft = 0

                Me.SuspendLayout()
                ' Labels shift by the offset so the headers stay over their columns.
                For lintColCtr = 0 To mobjButtons.Length - 1

                    mobjButtons(lintColCtr).Left = CType(llngLeft - mlngXOffset, Int32)
                    llngLeft += mobjMWColumns(lintColCtr).Width

                Next lintColCtr
                Me.ResumeLayout(True)

                ' Gives keyboard focus back to the grid, so the following keys reach its KeyDown
                ' handler.
                Me.Focus()

            End If


        Catch ex As Exception
            Logger.WriteLog("Error in HandleHScroll : " + ex.Message)
        End Try

    End Sub

    Private Sub HandleVScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

        Dim llngFinalValue As Long

        Try
            'THERE ARE CHANGES AS PER WE ARE SCROLLING THROUGH THE GRID BY THE HELP OF KEYBOARD.


            'having problems catching the ScrollEndEvent.
            If e.Type = ScrollEventType.ThumbPosition Then
                ' A thumb drag ends with ThumbPosition and then EndScroll. This flag lets that
                ' EndScroll through, and comparing its value with the current offset sends it to
                ' the down or up branch. ThumbTrack is not handled, so the grid does not move
                ' during the drag.
                mblnVScrollThumbPosition = True
            End If


            ''Whether the ui is being refreshed or the scroll button is being clicked
            If e.Type = ScrollEventType.Last Or e.Type = ScrollEventType.SmallIncrement Or e.Type = ScrollEventType.LargeIncrement _
                Or (mblnVScrollThumbPosition And e.NewValue > mlngYOffset And e.Type = ScrollEventType.EndScroll) Then

                ' Offsets are rounded up to whole rows, so a row top always lines up with the
                ' header edge. Example: row height 15 and value 37 give Ceiling(2.47) * 15 = 45.
                llngFinalValue = CType(Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight, Long)

                ''Added on 07/08/08. Makes sure that the scroll happens espcially when it is used with the keyboard
                If mblnVScrollThumbPosition = False Then
                    ' The first call whose rounded offset plus LargeChange reaches Maximum still
                    ' scrolls and sets mblnStopVScroll. Later calls leave here, so holding a key
                    ' at the bottom stops repainting. A thumb drop skips this check and clears the
                    ' flag.
                    If llngFinalValue + mobjVScroll.LargeChange >= mobjVScroll.Maximum And mblnStopVScroll = True Then
                        Exit Sub
                    ElseIf llngFinalValue + mobjVScroll.LargeChange >= mobjVScroll.Maximum Then
                        mblnStopVScroll = True
                    Else
                        mblnStopVScroll = False
                    End If
                Else
                    If mblnStopVScroll Then mblnStopVScroll = False
                End If

                If mblnVScrollThumbPosition Then mblnVScrollThumbPosition = False

                mlngYOffset = llngFinalValue

                Call FillData()

                ''If the available height is more than the height of all the rows

                If (mobjCellData.Length - 1) * mintRowHeight < mlngYOffset + mlngAvailableHeight Then
                    ' When the rows end above the bottom of the visible area, the space under the
                    ' last row is filled with the grid background so rows drawn earlier do not
                    ' stay on screen.
                    GetGraphics(7)
                    mobjGraphics.FillRectangle(GetBGColor, 0, ((mobjCellData.Length - 1) * mintRowHeight) + mintRowHeight - mlngYOffset + mlngHeaderHeight + 1, mlngAvailableWidth, mlngYOffset + mlngAvailableHeight - ((mobjCellData.Length - 1) * mintRowHeight))
                    ReleaseGraphics(7)
                End If


            ElseIf e.Type = ScrollEventType.First Or e.Type = ScrollEventType.SmallDecrement Or e.Type = ScrollEventType.LargeDecrement _
                Or (mblnVScrollThumbPosition And e.NewValue < mlngYOffset And e.Type = ScrollEventType.EndScroll) Then


                ' Reaching the top clears the bottom stop flag and repaints once.
                If e.NewValue = 0 Then
                    llngFinalValue = 0
                    mblnStopVScroll = False

                    mlngYOffset = llngFinalValue

                    Call FillData()
                    Exit Sub
                Else
                    llngFinalValue = CType(Math.Ceiling(e.NewValue / mintRowHeight) * mintRowHeight, Long)

                End If


                ''Added on 07/08/08. Makes sure that the scroll happens espcially when it is used with the keyboard
                ''Copy of the above if condition
                If mblnVScrollThumbPosition = False Then

                    ' Mirror of the bottom check: at or below Minimum the first call scrolls and
                    ' sets the flag, and later calls leave.
                    If llngFinalValue <= mobjVScroll.Minimum And mblnStopVScroll = True Then
                        Exit Sub
                    ElseIf llngFinalValue <= mobjVScroll.Minimum Then
                        mblnStopVScroll = True
                    Else
                        mblnStopVScroll = False
                    End If
                Else
                    If mblnStopVScroll Then mblnStopVScroll = False
                End If

                If mblnVScrollThumbPosition Then mblnVScrollThumbPosition = False

                mlngYOffset = llngFinalValue


                Call FillData()

                Exit Sub
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in HandleVScroll : " + ex.Message)
        End Try

    End Sub

    ''Once this method called, we will redraw the control
    ''To keep the existing data and columns, this method would not set the "rows and columns" objects
    ''to nothing
    Private Sub ReArrangeControl()

        GetGraphics(11)
        Try
            'get the latest graphics from the screen rather than any precreated graphics
            Dim lobjOldGraphics As System.Drawing.Graphics = mobjGraphics
            mobjGraphics = Me.CreateGraphics
            If lobjOldGraphics IsNot Nothing Then lobjOldGraphics.Dispose()
        Catch ex As Exception
        End Try
        ReleaseGraphics(11)

        ' HighSpeed pixel offset is set on each new Graphics, as in Load.
        mobjGraphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed

        'Don't need to delete column headers and recreate them....just reposition them
        mobjHScroll.Visible = False
        ' Both bars are hidden first; FillData shows them again if the new size still needs them.
        mobjVScroll.Visible = False

        ' The next ShowMW will clear the labels and offsets again.
        mblnFirstTime = True

        Call FillData()

    End Sub

#End Region

#Region "Graphic Wrapper Methods"

    ''' <summary>
    ''' Blocks until this thread owns mobjMutex. The owning thread may enter a mutex again, so
    ''' nested GetGraphics calls on the UI thread do not deadlock. Each call must still be matched
    ''' by exactly one ReleaseGraphics on the same thread. pintLocation only tags the caller; the
    ''' body does not read it.
    ''' </summary>
    Private Sub GetGraphics(ByVal pintLocation As Integer)
        mobjMutex.WaitOne()
        mintMutexCount = mintMutexCount + 1
    End Sub

    ''' <summary>
    ''' ReleaseMutex throws on a thread that does not own the mutex, so this must only follow a
    ''' matching GetGraphics. mintMutexCount is the current nesting depth.
    ''' </summary>
    Private Sub ReleaseGraphics(ByVal pintLocation As Integer)
        mintMutexCount = mintMutexCount - 1
        mobjMutex.ReleaseMutex()
    End Sub

#End Region

#Region "Shuffle and Sort routines"

    ''In case of a drag/drop of a row to a new position, this sub routine will be called
    Public Sub OnRowShifted(ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer)

        ' Positions at or past the row count are ignored.
        If pintOldPosition >= mobjMWRows.Length OrElse pintNewPosition >= mobjMWRows.Length Then Exit Sub

        'Shuffle the data
        ShuffleRows(pintOldPosition, pintNewPosition)

        'Raise event to the caller that a row has been shuffled
        RaiseEvent GridRowShifted(mobjMWRows(pintNewPosition).KeysTEM, pintOldPosition, pintNewPosition)

        'Raise event to the caller the updated rows collection to refresh user defined column sort order
        RaiseEvent RowsShuffled(mobjMWRows)
    End Sub

    ''' <summary>
    ''' Moves one row to a new index and slides the rows in between by one. Example: old 5 and new 2
    ''' move rows 2 to 4 to 3 to 5, and the old row 5 lands on 2. The positions are Int16, so values
    ''' above 32767 fail in the conversion at the call.
    ''' </summary>
    Private Sub ShuffleRows(ByVal pintOldPosition As Int16, ByVal pintNewPosition As Int16)
        Dim lobjDataTemp() As MWData
        Dim lintCtr As Integer
        Dim lintctr2 As Int16
        Dim lintCtr3 As Int16

        Dim lobjMWRow As MWRow

        Try
            ' The moved row is copied cell by cell before the slide overwrites its slot.
            ReDim lobjDataTemp(MaxCol - 1)
            For lintCtr = 0 To MaxCol - 1
                lobjDataTemp(lintCtr) = mobjCellData(pintOldPosition)(lintCtr)
            Next

            lobjMWRow = mobjMWRows(pintOldPosition)

            If pintNewPosition = pintOldPosition Then Exit Sub

            If pintNewPosition < pintOldPosition Then
                For lintctr2 = pintOldPosition To pintNewPosition + 1 Step -1
                    For lintCtr = 0 To MaxCol - 1
                        mobjCellData(lintctr2)(lintCtr) = mobjCellData(lintctr2 - 1)(lintCtr)
                    Next

                    mobjMWRows(lintctr2) = mobjMWRows(lintctr2 - 1)
                Next
            Else
                For lintctr2 = pintOldPosition To pintNewPosition - 1 Step 1
                    For lintCtr = 0 To MaxCol - 1
                        mobjCellData(lintctr2)(lintCtr) = mobjCellData(lintctr2 + 1)(lintCtr)
                    Next

                    mobjMWRows(lintctr2) = mobjMWRows(lintctr2 + 1)
                Next
            End If

            For lintCtr = 0 To MaxCol - 1
                mobjCellData(pintNewPosition)(lintCtr) = lobjDataTemp(lintCtr)
            Next

            mobjMWRows(pintNewPosition) = lobjMWRow


            'Reset screen positions
            For lintCtr3 = 0 To mobjMWRows.Length - 1
                ' PositionOnScreen is renumbered to match the new order.
                mobjMWRows(lintCtr3).PositionOnScreen = lintCtr3
            Next

            'redraw
            Call FillData()
        Catch

        End Try
    End Sub

    ''In case of a drag/drop of the column name to a new position, this sub routine will be called
    Private Sub OnColumnShifted(ByVal pstrColName As String, ByVal pintOldPosition As Int16, ByVal pintNewPosition As Int16)
        ShuffleColumns(pintOldPosition, pintNewPosition)
        RaiseEvent GridColumnShifted(pstrColName, pintOldPosition, pintNewPosition)
    End Sub
    ''' <summary>
    ''' Rewrites the whole worksheet from the grid. Row 1 holds the names of visible columns and
    ''' later rows hold the values, with hidden columns skipped so sheet columns stay packed. It
    ''' runs on a thread-pool task started by FillData, and its errors are swallowed.
    ''' </summary>
    Private Sub ReSetExcel()
        Try
            If Not getExcelWorkSheet() Is Nothing Then
                ' Locks on the worksheet object, so overlapping resets write one after the other.
                SyncLock getExcelWorkSheet()
                    Dim j As New Int16
                    Dim i As New Int16
                    j = 0
                    i = 3
                    For Each lobjColumn As MWColumn In MW_Columns_Array
                        If lobjColumn.Width > 0 Then
                            getExcelWorkSheet().Cells(1, j + 1).Value = lobjColumn.Name
                            getExcelWorkSheet().Cells(1, j + 1).Interior.Color = ColorTranslator.ToOle(ColumnHeaderBGColor)
                            getExcelWorkSheet().Cells(1, j + 1).Font.Color = ColorTranslator.ToOle(Color.Black)
                            getExcelWorkSheet().Cells(1, j + 1).Font.Size = 10
                            getExcelWorkSheet().Cells(1, j + 1).Font.Bold = True


                            j = j + 1
                        End If
                    Next

                    i = 2
                    j = 1

                    For Each lobjData() As MWData In MWData_2D_Array
                        For lintCtr As Integer = 0 To lobjData.Length - 1
                            If MW_Columns_Array(lintCtr).Width > 0 Then

                                getExcelWorkSheet().Cells(i, j).Interior.Color = ColorTranslator.ToOle(Color.Black)
                                getExcelWorkSheet().Cells(i, j).Font.Color = ColorTranslator.ToOle(Color.White)
                                getExcelWorkSheet().Cells(i, j).Font.Size = 10
                                getExcelWorkSheet().Cells(i, j).Font.Bold = True
                                ' Text format "@" keeps each value as the stored text instead of
                                ' letting the sheet turn it into a number or date.
                                getExcelWorkSheet().Cells(i, j).NumberFormat = "@"
                                getExcelWorkSheet().Cells(i, j).Value = lobjData(lintCtr).Value
                                j = j + 1
                            End If
                        Next
                        i = i + 1
                        j = 1
                    Next
                    ' Column widths are fitted to the new contents.
                    getExcelWorkSheet().UsedRange.EntireColumn.AutoFit()
                    setExcelWorkSheet(getExcelWorkSheet())
                End SyncLock
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The same move for a column, applied to the column array and to every row's cells. Each
    ''' column's Position then equals its new index, and headers and cells are redrawn.
    ''' </summary>
    Private Sub ShuffleColumns(ByVal pintOldPosition As Int16, ByVal pintNewPosition As Int16)
        Dim lintRow As Int16
        Dim lintctr As Int16
        Dim lintRowCtr As Int16
        Dim lintCtr2 As Int16
        Dim lintColCtr As Int16
        Dim lobjTempColumn As MWColumn
        Dim lobjDataTemp As MWData

        If pintNewPosition = pintOldPosition Then
            Exit Sub
        ElseIf pintNewPosition < pintOldPosition Then
            lobjTempColumn = mobjMWColumns(pintOldPosition)
            For lintctr = pintOldPosition To pintNewPosition + 1 Step -1
                mobjMWColumns(lintctr) = mobjMWColumns(lintctr - 1)
            Next

            mobjMWColumns(pintNewPosition) = lobjTempColumn

            ' Loops over mobjMWRows.Length, so every row of cell data needs a matching MWRow.
            For lintRow = 0 To mobjMWRows.Length - 1
                lobjDataTemp = mobjCellData(lintRow)(pintOldPosition)
                For lintRowCtr = pintOldPosition To pintNewPosition + 1 Step -1
                    mobjCellData(lintRow)(lintRowCtr) = mobjCellData(lintRow)(lintRowCtr - 1)
                Next

                mobjCellData(lintRow)(pintNewPosition) = lobjDataTemp
            Next

        Else
            lobjTempColumn = mobjMWColumns(pintOldPosition)
            For lintCtr2 = pintOldPosition To pintNewPosition - 1 Step 1
                mobjMWColumns(lintCtr2) = mobjMWColumns(lintCtr2 + 1)
            Next

            mobjMWColumns(pintNewPosition) = lobjTempColumn

            For lintRow = 0 To mobjMWRows.Length - 1
                lobjDataTemp = mobjCellData(lintRow)(pintOldPosition)
                For lintRowCtr = pintOldPosition To pintNewPosition - 1 Step 1
                    mobjCellData(lintRow)(lintRowCtr) = mobjCellData(lintRow)(lintRowCtr + 1)
                Next

                mobjCellData(lintRow)(pintNewPosition) = lobjDataTemp
            Next


        End If

        For lintColCtr = 0 To mobjMWColumns.Length - 1
            mobjMWColumns(lintColCtr).Position = lintColCtr
        Next

        FillHeader()
        FillData()

    End Sub

    ''Fill the header with column info data
    Public Sub FillHeader()
        Dim pintOffset As Long
        Me.SuspendLayout()
        ' Needs both columns and labels, one label per column, as RefreshHeader builds them.
        If Not mobjMWColumns Is Nothing AndAlso mobjMWColumns.Length > 0 AndAlso Not mobjButtons Is Nothing AndAlso mobjButtons.Length > 0 Then
            Dim lintColCtr As Int32
            For lintColCtr = 0 To mobjMWColumns.Length - 1
                If lintColCtr = 0 Then
                    mobjMWColumns(lintColCtr).StartingPosition = 0
                Else
                    ' StartingPosition is the sum of all earlier widths. Example: widths 80, 0 and
                    ' 60 give starts 0, 80 and 80.
                    mobjMWColumns(lintColCtr).StartingPosition = mobjMWColumns(lintColCtr - 1).StartingPosition + mobjMWColumns(lintColCtr - 1).Width
                End If

                ' Labels shift left by the horizontal offset to stay over their columns.
                mobjButtons(lintColCtr).Left = CType(pintOffset - mlngXOffset, Int32)
                pintOffset += mobjMWColumns(lintColCtr).Width
                'Store the column name within the lable

                mobjButtons(lintColCtr).Text = mobjMWColumns(lintColCtr).Name
                Dim mytoolTip As ToolTip = mobjHeaderToolTip
                mytoolTip.SetToolTip(mobjButtons(lintColCtr), mobjMWColumns(lintColCtr).Name)
                mobjButtons(lintColCtr).Width = CType(mobjMWColumns(lintColCtr).Width, Int32)
            Next
        End If
        Me.ResumeLayout(True)
    End Sub

    Public Sub AutoShort()
        ' mintSortableColumn must be a valid column index here; AutoSortTimer calls this on every
        ' tick.
        OnColumnDblClick(mintSortableColumn)
    End Sub

    Private Sub OnColumnDblClick(ByVal pintColumnPosition As Integer)
        Dim lintSearchingColumn As Integer
        ' Cycle: None or ascending goes to descending, and descending goes to ascending. The
        ' stored direction only changes when no auto-sort column is set; otherwise every call
        ' repeats the same sort.
        Select Case mobjMWColumns(pintColumnPosition).SortDirection
            Case GridConstants.SortDirection.None
                SortDesending(pintColumnPosition)
                If mintSortableColumn = -1 Then
                    mobjMWColumns(pintColumnPosition).SortDirection = GridConstants.SortDirection.Desending
                End If
            Case GridConstants.SortDirection.Asending
                SortDesending(pintColumnPosition)
                If mintSortableColumn = -1 Then
                    mobjMWColumns(pintColumnPosition).SortDirection = GridConstants.SortDirection.Desending
                End If
            Case GridConstants.SortDirection.Desending
                SortAsending(pintColumnPosition)
                If mintSortableColumn = -1 Then
                    mobjMWColumns(pintColumnPosition).SortDirection = GridConstants.SortDirection.Asending
                End If
        End Select
        lintSearchingColumn = GetColumnIndexFromName(mstrSearchColumnName)
        ' The search column loses its sort direction when another column is sorted.
        If lintSearchingColumn > -1 And pintColumnPosition <> lintSearchingColumn Then

            mobjMWColumns(lintSearchingColumn).SortDirection = GridConstants.SortDirection.None
        End If
        FillData()
        RaiseEvent GridColumnDblClick(pintColumnPosition)
        ' RowsShuffled lets the owner record the new row order.
        RaiseEvent RowsShuffled(mobjMWRows)
    End Sub

    Private Sub OnColumnClicked(ByVal pintColumnPosition As Integer)
        RaiseEvent GridColumnClicked(pintColumnPosition)
    End Sub

    ''' <summary>
    ''' Exchange sort over every pair of rows (n squared comparisons). Each swap moves a whole row
    ''' of cells together with its MWRow. A pair is only compared when both values are non-blank, so
    ''' rows with a blank or Nothing value keep their slots and the other rows are sorted around
    ''' them.
    ''' </summary>
    Private Sub SortAsending(ByVal pintCol As Integer)
        Dim lintRowCtr1 As Integer
        Dim lintRowCtr2 As Integer
        Dim lobjTempData() As MWData
        Dim lnewRow As New MWRow
        Dim lintRowCtr As Int16


        ' Each column type uses its own comparison; columns of any other type are left unsorted.
        If mobjMWColumns(pintCol).Type = GridConstants.DataType.String Then

            For lintRowCtr1 = 0 To mobjCellData.Length - 1
                ''One more loop within to find it's correct position within the rest
                For lintRowCtr2 = lintRowCtr1 + 1 To mobjCellData.Length - 1
                    'Fix for Auto sort not happening when one of the column values are empty
                    'Check whether mobjCellData(lintRowCtr2)(pintCol).Value or mobjCellData(lintRowCtr1)(pintCol).Value is 
                    'nothing or blank
                    If Not mobjCellData(lintRowCtr2)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr2)(pintCol).Value.Trim = "" AndAlso _
                                Not mobjCellData(lintRowCtr1)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr1)(pintCol).Value.Trim = "" Then
                        If mobjCellData(lintRowCtr2)(pintCol).Value < mobjCellData(lintRowCtr1)(pintCol).Value Then

                            ' Array.Clone makes a shallow copy: the row arrays are swapped while
                            ' the MWData objects themselves stay shared.
                            lobjTempData = CType(mobjCellData(lintRowCtr2).Clone, MWData())

                            mobjCellData(lintRowCtr2) = CType(mobjCellData(lintRowCtr1).Clone, MWData())

                            mobjCellData(lintRowCtr1) = CType(lobjTempData.Clone, MWData())

                            lnewRow = CType(mobjMWRows(lintRowCtr2), MWRow)
                            mobjMWRows(lintRowCtr2) = CType(mobjMWRows(lintRowCtr1), MWRow)
                            mobjMWRows(lintRowCtr1) = lnewRow

                        End If
                    End If
                Next
            Next

        End If

        If mobjMWColumns(pintCol).Type = GridConstants.DataType.INT_32 Or mobjMWColumns(pintCol).Type = GridConstants.DataType.BIG_INT Then
            'reason      : the Sorting was done lexicographically..due to which all non-negative numbers were sorted becasue they started with all leading zeros
            'result      : Changed the system ascending sorting code and also implemented field auto sorting for numbers( earlier sorting was done for only strings fields )
            For lintRowCtr1 = 0 To mobjCellData.Length - 1
                ''One more loop within to find it's correct position within the rest
                For lintRowCtr2 = lintRowCtr1 + 1 To mobjCellData.Length - 1
                    'Fix for Auto sort not happening when one of the column values are empty
                    'Check whether mobjCellData(lintRowCtr2)(pintCol).Value or mobjCellData(lintRowCtr1)(pintCol).Value is 
                    'nothing or blank

                    If Not mobjCellData(lintRowCtr2)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr2)(pintCol).Value.Trim = "" AndAlso _
                                Not mobjCellData(lintRowCtr1)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr1)(pintCol).Value.Trim = "" Then
                        ' CDec parses with the current culture; a value it cannot parse throws out
                        ' of the sort.
                        If CDec(mobjCellData(lintRowCtr2)(pintCol).Value) < CDec(mobjCellData(lintRowCtr1)(pintCol).Value) Then
                            lobjTempData = CType(mobjCellData(lintRowCtr2).Clone, MWData())

                            mobjCellData(lintRowCtr2) = CType(mobjCellData(lintRowCtr1).Clone, MWData())

                            mobjCellData(lintRowCtr1) = CType(lobjTempData.Clone, MWData())

                            lnewRow = CType(mobjMWRows(lintRowCtr2), MWRow)
                            mobjMWRows(lintRowCtr2) = CType(mobjMWRows(lintRowCtr1), MWRow)
                            mobjMWRows(lintRowCtr1) = lnewRow
                        End If
                    End If
                Next
            Next
        End If
        If mobjMWColumns(pintCol).Type = GridConstants.DataType.DateTime Then
            For lintRowCtr1 = 0 To mobjCellData.Length - 1
                ''One more loop within to find it's correct position within the rest
                For lintRowCtr2 = lintRowCtr1 + 1 To mobjCellData.Length - 1
                    'Fix for auto sort not happening when one of the column values are empty
                    'Check whether mobjCellData(lintRowCtr2)(pintCol).Value or mobjCellData(lintRowCtr1)(pintCol).Value is 
                    'nothing or blank
                    If Not mobjCellData(lintRowCtr2)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr2)(pintCol).Value.Trim = "" AndAlso _
                                Not mobjCellData(lintRowCtr1)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr1)(pintCol).Value.Trim = "" Then
                        ' CDate parses with the current culture.
                        If CDate(mobjCellData(lintRowCtr2)(pintCol).Value) < CDate(mobjCellData(lintRowCtr1)(pintCol).Value) Then
                            lobjTempData = CType(mobjCellData(lintRowCtr2).Clone, MWData())

                            mobjCellData(lintRowCtr2) = CType(mobjCellData(lintRowCtr1).Clone, MWData())

                            mobjCellData(lintRowCtr1) = CType(lobjTempData.Clone, MWData())

                            lnewRow = CType(mobjMWRows(lintRowCtr2), MWRow)
                            mobjMWRows(lintRowCtr2) = CType(mobjMWRows(lintRowCtr1), MWRow)
                            mobjMWRows(lintRowCtr1) = lnewRow

                        End If
                    End If
                Next
            Next
        End If

        ''after sorting force each row to set its correct positions
        For lintRowCtr = 0 To mobjMWRows.Length - 1
            ' PositionOnScreen follows the new order.
            mobjMWRows(lintRowCtr).PositionOnScreen = lintRowCtr
        Next

    End Sub

    Private Sub SortDesending(ByVal pintCol As Integer)
        Dim lintRowCtr1 As Integer
        Dim lintRowCtr2 As Integer
        Dim lobjTempData() As MWData
        Dim lnewRow As New MWRow
        Dim lintRowCtr As Int16

        If mobjMWColumns(pintCol).Type = GridConstants.DataType.String Then

            For lintRowCtr1 = 0 To mobjCellData.Length - 1
                'One more loop within to find it's correct position within the rest
                For lintRowCtr2 = lintRowCtr1 + 1 To mobjCellData.Length - 1

                    'Fix for Auto sort not happening when one of the column values are empty
                    'Check whether mobjCellData(lintRowCtr2)(pintCol).Value or mobjCellData(lintRowCtr1)(pintCol).Value is 
                    'nothing or blank

                    If Not mobjCellData(lintRowCtr2)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr2)(pintCol).Value.Trim = "" AndAlso _
                                Not mobjCellData(lintRowCtr1)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr1)(pintCol).Value.Trim = "" Then

                        If mobjCellData(lintRowCtr2)(pintCol).Value > mobjCellData(lintRowCtr1)(pintCol).Value Then
                            lobjTempData = CType(mobjCellData(lintRowCtr2).Clone, MWData())

                            mobjCellData(lintRowCtr2) = CType(mobjCellData(lintRowCtr1).Clone, MWData())

                            mobjCellData(lintRowCtr1) = CType(lobjTempData.Clone, MWData())

                            lnewRow = CType(mobjMWRows(lintRowCtr2), MWRow)
                            mobjMWRows(lintRowCtr2) = CType(mobjMWRows(lintRowCtr1), MWRow)
                            mobjMWRows(lintRowCtr1) = lnewRow

                        End If
                    End If
                Next
            Next

        End If

        If mobjMWColumns(pintCol).Type = GridConstants.DataType.BIG_INT Or mobjMWColumns(pintCol).Type = GridConstants.DataType.INT_32 Then
            For lintRowCtr1 = 0 To mobjCellData.Length - 1
                'One more loop within to find it's correct position within the rest
                For lintRowCtr2 = lintRowCtr1 + 1 To mobjCellData.Length - 1
                    'Fix for Auto sort not happening when one of the column values are empty
                    'Check whether mobjCellData(lintRowCtr2)(pintCol).Value or mobjCellData(lintRowCtr1)(pintCol).Value is 
                    'nothing or blank
                    If Not mobjCellData(lintRowCtr2)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr2)(pintCol).Value.Trim = "" AndAlso _
                                Not mobjCellData(lintRowCtr1)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr1)(pintCol).Value.Trim = "" Then

                        ' Cells typed String are skipped inside a numeric column.
                        If Not (mobjCellData(lintRowCtr2)(pintCol).Type = GridConstants.DataType.String) Then
                            If CDec(mobjCellData(lintRowCtr2)(pintCol).Value) > CDec(mobjCellData(lintRowCtr1)(pintCol).Value) Then
                                lobjTempData = CType(mobjCellData(lintRowCtr2).Clone, MWData())

                                mobjCellData(lintRowCtr2) = CType(mobjCellData(lintRowCtr1).Clone, MWData())

                                mobjCellData(lintRowCtr1) = CType(lobjTempData.Clone, MWData())

                                lnewRow = CType(mobjMWRows(lintRowCtr2), MWRow)
                                mobjMWRows(lintRowCtr2) = CType(mobjMWRows(lintRowCtr1), MWRow)
                                mobjMWRows(lintRowCtr1) = lnewRow
                            End If
                        End If
                    End If
                Next
            Next
        End If

        If mobjMWColumns(pintCol).Type = GridConstants.DataType.DateTime Then
            For lintRowCtr1 = 0 To mobjCellData.Length - 1
                'One more loop within to find it's correct position within the rest
                For lintRowCtr2 = lintRowCtr1 + 1 To mobjCellData.Length - 1
                    'Fix for auto sort not happening when one of the column values are empty
                    'Check whether mobjCellData(lintRowCtr2)(pintCol).Value or mobjCellData(lintRowCtr1)(pintCol).Value is 
                    'nothing or blank
                    If Not mobjCellData(lintRowCtr2)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr2)(pintCol).Value.Trim = "" AndAlso _
                                Not mobjCellData(lintRowCtr1)(pintCol).Value Is Nothing AndAlso Not mobjCellData(lintRowCtr1)(pintCol).Value.Trim = "" Then

                        If CDate(mobjCellData(lintRowCtr2)(pintCol).Value) > CDate(mobjCellData(lintRowCtr1)(pintCol).Value) Then

                            lobjTempData = CType(mobjCellData(lintRowCtr2).Clone, MWData())

                            mobjCellData(lintRowCtr2) = CType(mobjCellData(lintRowCtr1).Clone, MWData())

                            mobjCellData(lintRowCtr1) = CType(lobjTempData.Clone, MWData())

                            lnewRow = CType(mobjMWRows(lintRowCtr2), MWRow)
                            mobjMWRows(lintRowCtr2) = CType(mobjMWRows(lintRowCtr1), MWRow)
                            mobjMWRows(lintRowCtr1) = lnewRow

                        End If

                    End If
                Next
            Next
        End If

        ''after sorting force each row to set its correct positions
        For lintRowCtr = 0 To mobjMWRows.Length - 1
            mobjMWRows(lintRowCtr).PositionOnScreen = lintRowCtr
        Next
    End Sub

#End Region

#Region "Private Scroll Related Functions"

    Private Shared Function IsAlphNumaric(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean

        ' Chr(38) is "&", the same code as Keys.Up, so the Up arrow always counts as not
        ' alphanumeric.
        If CStr(Chr(e.KeyCode)) = "&" Then
            Return False
        ElseIf ((e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) OrElse IsNumeric(Chr(e.KeyCode))) Then
            ' Digit keys 0 to 9 map to their own characters. Number-pad digits have codes 96 to
            ' 105, which map to non-digit characters, so they do not count.
            Return True
        End If
        Return False

    End Function

#End Region

#Region "Control Initialize and Add Header Related Code"

    ''' <summary>
    ''' Shows the data. When mblnFirstTime is set it first clears the labels, both offsets and the
    ''' drawing surface; then it rebuilds the headers and paints.
    ''' </summary>
    Public Sub ShowMW()
        Dim lintctr As Integer

        ''Is the data exists ?
        If mobjMWColumns Is Nothing Then
            Exit Sub
        End If

        'To avoid scroll bar's entry again
        If mblnFirstTime = True Then

            ' Controls are removed back to front so RemoveAt does not skip any.
            For lintctr = Me.Controls.Count - 1 To 0 Step -1
                If Me.Controls(lintctr).GetType Is GetType(Label) Then
                    Me.Controls.RemoveAt(lintctr)
                End If
            Next

            mlngXOffset = 0
            mlngYOffset = 0
            GetGraphics(111)
            Try
                ' Clear needs the mobjGraphics created in Load.
                mobjGraphics.Clear(mobjGridBGColor.Color)
            Catch
            End Try
            ReleaseGraphics(111)

        End If


        RefreshHeader()

        FillData()

    End Sub

    Public Sub RefreshHeader()
        Dim llngLeft As Long = 0
        Dim llblButton As Label
        Dim lintColCtr As Integer

        If mobjMWColumns Is Nothing Then
            Exit Sub
        End If

        ' Old labels are unhooked before removal, so they no longer call into this control.
        RemoveColumnHeaderHandlers()

        For lintColCtr = Me.Controls.Count - 1 To 0 Step -1
            If Me.Controls(lintColCtr).GetType Is GetType(Label) Then
                Me.Controls.RemoveAt(lintColCtr)
            End If
        Next

        ' The corner patch is also a Label, so it is added back after the header labels go.
        If mblnControlLoaded AndAlso lblScrollPatch.Parent Is Nothing Then
            Me.Controls.Add(lblScrollPatch)
        End If

        If Not mobjButtons Is Nothing Then
            mobjHeaderToolTip.RemoveAll()
            For Each lobjOldButton As Label In mobjButtons
                If Not lobjOldButton Is Nothing Then
                    lobjOldButton.Font.Dispose()
                    lobjOldButton.Dispose()
                End If
            Next
        End If

        ' One label per column, at the same index as in mobjMWColumns.
        ReDim mobjButtons(mobjMWColumns.Length - 1)

        For lintColCtr = 0 To mobjMWColumns.Length - 1

            'Craete a label for each column
            llblButton = New Label
            If lintColCtr = 0 Then
                mobjMWColumns(lintColCtr).StartingPosition = 0
            Else
                mobjMWColumns(lintColCtr).StartingPosition = mobjMWColumns(lintColCtr - 1).StartingPosition + mobjMWColumns(lintColCtr - 1).Width
            End If

            'header 
            If mblnColumnHeaderImage Then
                If Not mobjButtonImage Is Nothing Then
                    llblButton.BackgroundImage = CType(mobjButtonImage, Image)
                Else
                    llblButton.BackColor = mobjColumnBGColor
                End If
            Else
                llblButton.BackColor = mobjColumnBGColor
            End If
            llblButton.ForeColor = mobjColumnFGColor


            llblButton.Text = mobjMWColumns(lintColCtr).Name
            llblButton.Width = CType(mobjMWColumns(lintColCtr).Width, Int32)

            llblButton.Left = CType(llngLeft, Int32)

            llblButton.Top = 0

            llblButton.BorderStyle = BorderStyle.FixedSingle
            llblButton.TextAlign = ContentAlignment.MiddleCenter
            ' Header font is regular and 0.5 larger than the grid font, in pixels, the same rule
            ' GridFont applies.
            llblButton.Font = (New Font(mobjFont.FontFamily, mobjFont.Size + 0.5, FontStyle.Regular, GraphicsUnit.Pixel))

            llblButton.Height = CType(mlngHeaderHeight, Int32)
            ' AllowDrop lets a label receive a dropped column name for a column move.
            llblButton.AllowDrop = True

            llngLeft += mobjMWColumns(lintColCtr).Width ''Width of the control

            ''Add property for dragdrop 
            mobjButtons(lintColCtr) = llblButton

            Try
                Me.Controls.Add(llblButton)


            Catch
                Logger.WriteLog("ShowMW() - Header Insertion Failed")

            End Try

            AddHandler llblButton.MouseDown, AddressOf ColumnButtonMouseDown
            AddHandler llblButton.MouseUp, AddressOf ColumnButtonMouseUp
            AddHandler llblButton.DragEnter, AddressOf ColumnButtonDragEnter
            AddHandler llblButton.DragDrop, AddressOf ColumnButtonDragDrop
            AddHandler llblButton.Click, AddressOf ColumnButtonClick
            AddHandler llblButton.DoubleClick, AddressOf ColumnDblClick
            AddHandler llblButton.MouseMove, AddressOf ColumnButtonMouseMove
            AddHandler llblButton.MouseLeave, AddressOf ColumnButtonMouseLeave
        Next

    End Sub

    ''' <summary>
    ''' Exposes mblnFirstTime: set it True to make the next ShowMW clear labels and offsets.
    ''' FillData sets it back to False.
    ''' </summary>
    Public Property ForceScrollBarCheck() As Boolean
        Get
            Return mblnFirstTime
        End Get
        Set(ByVal Value As Boolean)
            mblnFirstTime = Value
        End Set
    End Property

    Public Property ReqCommaInMWValues() As Boolean
        Get
            Return mblnCommaInMWValues
        End Get
        Set(ByVal Value As Boolean)
            mblnCommaInMWValues = Value
        End Set
    End Property

    ''' <summary>
    ''' Lays out the scroll bars for the current sizes, then paints every visible cell. With
    ''' pblnReAdjustControl, the offsets and current cell go back to 0 and the repaint is left to
    ''' Paint through Refresh.
    ''' </summary>
    Public Sub FillData(Optional ByVal pblnReAdjustControl As Boolean = False)
        Dim lblnEnableHorizontalScroll As Boolean
        Dim lblnEnableVerticalScroll As Boolean

        Dim lintStartX As Integer 'Left
        Dim lintWidth As Integer

        Dim lintCol As Integer
        Dim llngAvailableRowArea As Long
        Dim llngColumnArea As Long
        Dim llngRequiredDrawingHeight As Long
        Dim llngRequiredDrawingWidth As Long

        Dim llngLeft As Long

        Dim lintRow As Integer
        Dim lintColCtr As Integer

        If mobjCellData Is Nothing Then Exit Sub


        ''Check whether we have rows, columns and corresponding column and row info and cell data
        ''Set the scroll bars (with appropriate values
        ''Find total column area and total row area
        Me.SuspendLayout()
        If pblnReAdjustControl Then
            mblnFirstTime = True
            mlngYOffset = 0
            mlngXOffset = 0
            mintCurRow = 0
            mintCurCol = 0
        End If

        For lintColCtr = 0 To mobjMWColumns.Length - 1
            llngColumnArea += mobjMWColumns(lintColCtr).Width
        Next lintColCtr

        ' Rows get the height below the header, and columns must fit in the full width. Both bars
        ' are settled together because each one takes space from the other. Example: height 176,
        ' header 20 and ten rows of 15 give 156 for 150, so no vertical bar. If the columns are
        ' wider than the control, the horizontal bar leaves 136 < 150, so the vertical bar is
        ' added and the width loses 20.
        llngAvailableRowArea = Me.Height - mlngHeaderHeight

        ''llngRequiredDrawingHeight = total amount of quantity of rows pixels that will be drawn
        llngRequiredDrawingHeight = mobjCellData.Length * mintRowHeight
        ''llngRequiredDrawingWidth = total amount of quantity of columns pixels that will be drawn
        llngRequiredDrawingWidth = Me.Width

        ''Check to see if the available area is enough to cater llngRequiredDrawingWidth and llngRequiredDrawingHeight
        ''lblnEnableHorizontalScroll and lblnEnableVerticalScroll will state whether the said scroll bars 
        ''need to be implemented
        If llngRequiredDrawingWidth < llngColumnArea Then
            lblnEnableHorizontalScroll = True
        End If
        If llngAvailableRowArea < llngRequiredDrawingHeight Then
            lblnEnableVerticalScroll = True
        End If

        ''Check if either one of the scrolls have been enabled     
        ''If any one scroll is eanbled the scroll space has to be allocated to its width or height
        If lblnEnableHorizontalScroll And lblnEnableVerticalScroll Then
            'Both Scroll Enabled
            llngAvailableRowArea = llngAvailableRowArea - HEIGHT_OF_HSCROLL
            llngRequiredDrawingWidth = llngRequiredDrawingWidth - WIDTH_OF_VSCROLL

        ElseIf lblnEnableHorizontalScroll And Not lblnEnableVerticalScroll Then

            'HScrollBar Enabled
            llngAvailableRowArea = llngAvailableRowArea - HEIGHT_OF_HSCROLL

            If llngAvailableRowArea < llngRequiredDrawingHeight Then 'ThenitWillBecameSame
                lblnEnableVerticalScroll = True
                llngRequiredDrawingWidth = llngRequiredDrawingWidth - WIDTH_OF_VSCROLL
            End If

        ElseIf Not lblnEnableHorizontalScroll And lblnEnableVerticalScroll Then
            'VScrollBar Enabled
            llngRequiredDrawingWidth = llngRequiredDrawingWidth - WIDTH_OF_VSCROLL

            If llngRequiredDrawingWidth < llngColumnArea Then
                lblnEnableHorizontalScroll = True
                llngAvailableRowArea = llngAvailableRowArea - HEIGHT_OF_HSCROLL
            End If

        ElseIf Not lblnEnableHorizontalScroll And Not lblnEnableVerticalScroll Then
            'No Scroll Bar
        End If

        'Horizontal Scroll
        If lblnEnableHorizontalScroll Then

            mobjHScroll.TabStop = False
            Try

                'The minimum value should be as usual
                mobjHScroll.Minimum = 0

                'The Left of Horizontal Scroll should always be 0 and Top should be at the bottom of the control
                'For multilegmw, the left should be 0, then the scroll bar takes up not the whole width.
                mobjHScroll.Left = 0
                ' The bar sits along the bottom edge; its width leaves room for the vertical bar
                ' when both show.
                mobjHScroll.Top = Me.Height - HEIGHT_OF_HSCROLL

                'The Height should always be fixed.. unlike the width which depends on whether VSCroll is applicable or not
                mobjHScroll.Height = HEIGHT_OF_HSCROLL
                ' Scroll range arithmetic below. Example: 1000 px of columns in 332 px gives
                ' Maximum 668, LargeChange 334 and SmallChange 223 (668 / 3 rounded), and then
                ' Maximum becomes 1002. A scroll bar only lets the user reach Maximum -
                ' LargeChange + 1 = 669, so the raised Maximum lets the last column come fully
                ' into view.
                mobjHScroll.Width = CType(llngRequiredDrawingWidth, Integer)

                'The Maximum value within which it can be scrolled is the difference between the total area and the visible area
                mobjHScroll.Maximum = CType(llngColumnArea - llngRequiredDrawingWidth, Int32)

                ''Large change = Scroll value when the user clicks between the thumb of the scroll bar and the arrows or page up or page down key is pressed
                ''Small change = Scroll value when the user clicks the arrows in the scroll bar or the arrow keys and command key are pressed
                Me.mobjHScroll.LargeChange = CType(mobjHScroll.Maximum / 2, Int32)
                Me.mobjHScroll.SmallChange = CType(mobjHScroll.Maximum / 3, Int32)

                'Sets the max scroll value for HScrollBar at mobjHScroll.Maximum +mobjHScroll.LargeChange -1
                ' This is done to take in considaration about last block missing problem while thumb drag.
                mobjHScroll.Maximum += Me.mobjHScroll.LargeChange

                'Since value cannot be larger than the maximum value...hence we need to bring up the whole thing

                If mlngXOffset <= mobjHScroll.Maximum Then
                    mobjHScroll.Value = CType(mlngXOffset, Int32)
                Else
                    mobjHScroll.Value = 0
                End If

            Catch ex As Exception
            End Try

            mobjHScroll.Visible = True
        Else
            ' With no horizontal bar all columns fit, so the offset is 0 and the labels go back to
            ' unshifted positions.
            mlngXOffset = 0
            If mobjHScroll.Visible Then mobjHScroll.Visible = False

            llngLeft = 0

            For lintColCtr = 0 To mobjButtons.Length - 1
                mobjButtons(lintColCtr).Left = CType(llngLeft - mlngXOffset, Int32)
                llngLeft += mobjMWColumns(lintColCtr).Width
            Next lintColCtr
        End If

        'Vertical Scroll
        If lblnEnableVerticalScroll Then

            Try
                'The minimum value should be as usual
                mobjVScroll.Minimum = 0

                'The Left of Vertical Scroll should always be at the right and Top should be after the column headers
                mobjVScroll.Left = Me.Width - WIDTH_OF_VSCROLL
                ' The bar starts below the header and is as tall as the row area.
                mobjVScroll.Top = CType(mlngHeaderHeight, Integer)

                'The Height depends on whether HScroll is applicable or not
                mobjVScroll.Height = CType(llngAvailableRowArea, Integer)
                ' Example: 40 rows of 15 in 136 px give Maximum 464. Half of that is not below
                ' 136, so LargeChange is 23 and SmallChange 15 (464 / 20 and 464 / 30, rounded),
                ' and Maximum then becomes 487.
                mobjVScroll.Width = WIDTH_OF_VSCROLL
                'The Maximum value within which it can be scrolled is the difference between the total area and the visible area

                mobjVScroll.Maximum = CType(llngRequiredDrawingHeight - llngAvailableRowArea, Int32)

                ''Large change = Scroll value when the user clicks between the thumb of the scroll bar and the arrows.
                ''Small change = Scroll value when the user clicks the arrows in the scroll bar or the arrow keys and command key are pressed
                If mobjVScroll.Maximum / 2 < llngAvailableRowArea Then
                    Me.mobjVScroll.LargeChange = CType(mobjVScroll.Maximum / 2, Int32)
                    Me.mobjVScroll.SmallChange = CType(mobjVScroll.Maximum / 3, Int32)
                Else
                    Me.mobjVScroll.LargeChange = CType(mobjVScroll.Maximum / 20, Int32)
                    Me.mobjVScroll.SmallChange = CType(mobjVScroll.Maximum / 30, Int32)
                End If
                mobjVScroll.Maximum += Me.mobjVScroll.LargeChange

                If mlngYOffset <= mobjVScroll.Maximum Then
                    mobjVScroll.Value = CType(mlngYOffset, Int32)
                Else
                    mobjVScroll.Value = 0
                End If

            Catch ex As Exception
            End Try

            mobjVScroll.Visible = True
            mobjVScroll.Update()
        Else
            ' With no vertical bar all rows fit, so the offset resets to 0.
            mlngYOffset = 0
            If mobjVScroll.Visible Then mobjVScroll.Visible = False
        End If

        If lblnEnableHorizontalScroll And lblnEnableVerticalScroll Then
            ' The patch covers the square between the two bars in the grid background colour.
            lblScrollPatch.Visible = True
            lblScrollPatch.Left = mobjVScroll.Left
            lblScrollPatch.Top = mobjHScroll.Top
            lblScrollPatch.BackColor = mobjGridBGColor.Color

        Else
            lblScrollPatch.Visible = False
        End If

        mblnFirstTime = False

        ' These values drive visibility tests, paging and scrolling until the next FillData.
        ' Example: 136 px of rows at 15 px give 9 available rows.
        mlngAvailableHeight = llngAvailableRowArea
        mlngAvailableWidth = llngRequiredDrawingWidth
        mintAvailableRows = CType(Math.Floor(llngAvailableRowArea / mintRowHeight), Int32)

        ''Need to iterate thru rows and columns and find the visible columns
        If pblnReAdjustControl Then
            Me.ResumeLayout(True)
            Me.Refresh()
        Else

            For lintRow = 0 To mobjCellData.Length - 1

                'To implement Alternating back color scheme, the change is needed here
                SetAlternateColor(lintRow)

                ' Same visibility tests as RePaintCell. SetAlternateColor above runs for every
                ' row, visible or not.
                If (mlngYOffset >= lintRow * mintRowHeight And mlngYOffset <= lintRow * mintRowHeight + mintRowHeight) _
                Or (lintRow * mintRowHeight >= mlngYOffset And lintRow * mintRowHeight <= mlngYOffset + mlngAvailableHeight) Then
                    ''different row = different set of measurements

                    ''Loop through each column

                    For lintCol = 0 To mobjCellData(lintRow).Length - 1
                        lintWidth = CType(mobjMWColumns(lintCol).Width, Int32)

                        lintStartX = CType(mobjMWColumns(lintCol).StartingPosition, Int32)

                        If lintWidth > 0 Then

                            If (mlngXOffset >= lintStartX And mlngXOffset <= lintStartX + lintWidth) _
                            Or (lintStartX >= mlngXOffset And lintStartX <= mlngXOffset + mlngAvailableWidth) Then


                                RePaintCell(lintRow, lintCol)


                            End If
                        End If

                    Next
                End If
            Next
            ' The highlight is redrawn after the cells have covered it.
            SelectRow(mintCurRow)

            If mobjVScroll.Visible Then

                mobjVScroll.Refresh()
            End If


            If Not mblnIsAutoMarketWatch Then
                ' Every such pass also starts a full ReSetExcel on a thread-pool task.
                System.Threading.Tasks.Task.Factory.StartNew(Sub() Me.ReSetExcel())
            End If
            Me.ResumeLayout(True)

        End If

    End Sub

    'BUL ID 12003
    Private Function CheckData() As Boolean

        ' Only columns are required here; rows are not checked.
        If mobjMWColumns Is Nothing Then Return False

        If mobjMWColumns.Length > 0 Then
            ''Checking rows only ........

        Else
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True when there were labels to unhook. RemoveHandler for a handler that is not
    ''' attached does nothing.
    ''' </summary>
    Public Function RemoveColumnHeaderHandlers() As Boolean
        Dim lintCtr As Integer

        If Not mobjButtons Is Nothing Then
            If mobjButtons.Length > 0 Then
                For lintCtr = 0 To mobjButtons.Length - 1
                    Try
                        RemoveHandler mobjButtons(lintCtr).MouseDown, AddressOf ColumnButtonMouseDown
                        RemoveHandler mobjButtons(lintCtr).MouseUp, AddressOf ColumnButtonMouseUp
                        RemoveHandler mobjButtons(lintCtr).DragEnter, AddressOf ColumnButtonDragEnter
                        RemoveHandler mobjButtons(lintCtr).DragDrop, AddressOf ColumnButtonDragDrop
                        RemoveHandler mobjButtons(lintCtr).Click, AddressOf ColumnButtonClick
                        RemoveHandler mobjButtons(lintCtr).DoubleClick, AddressOf ColumnDblClick
                        RemoveHandler mobjButtons(lintCtr).MouseMove, AddressOf ColumnButtonMouseMove
                        RemoveHandler mobjButtons(lintCtr).MouseLeave, AddressOf ColumnButtonMouseLeave
                    Catch
                    End Try
                Next
                Return True
            End If
        End If
        Return False
    End Function

#End Region

#Region " Key Up Event Handling"
    Private Sub MarketWatchControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Any key release restores the default cursor, which also drops a resize cursor shown near
        ' a header edge.
        Me.Cursor = Cursors.Default
        Return
    End Sub

#End Region

#Region "autoshort"
    ''' <summary>
    ''' Each tick re-sorts on mintSortableColumn and repaints the whole grid.
    ''' </summary>
    Private Sub AutoSortTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoSortTimer.Tick
        AutoShort()
    End Sub
#End Region


    ''' <summary>
    ''' Only stores the reference; ReSetExcel fills the sheet on the next FillData.
    ''' </summary>
    Public Sub setExcelWorkSheet(ByRef pSheet As Object)
        mSheet = pSheet
    End Sub
    Public Function getExcelWorkSheet() As Object
        Return mSheet
    End Function
    Public Sub setExcelApplication(ByRef pExcel As Object)
        mExcel = pExcel
    End Sub
    Public Function getExcelApplication() As Object
        Return mExcel
    End Function
End Class
