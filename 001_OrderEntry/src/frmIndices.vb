' Displays a grid of market index values for the segment and source held in mobjIndice, and keeps
' it current. On load, GetIndiceValues requests the list over HTTP, and the response is posted to
' the window's thread, where RefreshBook checks it for an error code, builds the grid through
' FillCustomControl and sends an OPENINDEX subscription over the socket. Pushed messages reach
' MessageArrived: those starting with "72" update one row in place, but only once the first load
' has finished, while any other message rebuilds the whole grid. Closing the window sends
' CLOSEINDEX. The context menu and double-click open a chart, an alert editor or a matching market
' watch for the selected row.
#Region "Namespace"

Imports Utilities
Imports Utilities.UtilitiesHelper
Imports HTTPRequestHelper
Imports RecordSplitter
Imports GUI
Imports MultiLegMW
Imports Utilities.UtilityValidateChar
Imports ZALRORO
Imports Infrastructure
Imports CommonDialog


#End Region

#Region " Fast Trade "

#Region " Class "

Public Class frmIndices

#Region "Enum"

    ''' <summary>
    ''' Holds field positions inside an index message, counting from 0 and then from 4. In an update
    ''' record the name is field 4 and the percentage change is field 11. In FillCustomControl the
    ''' same numbers serve as offsets: data rows start at record Value (5), and grid column c is
    ''' read from message field c + Name.
    ''' </summary>
    Private Enum IndicesSequence
        MessageIdentifier
        Name = 4
        Value
        HighValue
        LowValue
        OpenValue
        CloseValue
        ChangeInValues
        PercentageChange
        YearlyHigh
        YearlyLow
        Size
    End Enum

#End Region

#Region " Variable Declaration "

    ''' <summary>
    ''' Gates incremental updates. It is cleared when a list request starts and set again in
    ''' RefreshBook, so "72" messages that arrive before the grid has been built are dropped.
    ''' </summary>
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' Supplies the source and segment for both the HTTP request and the OPEN/CLOSEINDEX socket
    ''' messages.
    ''' </summary>
    Private mobjIndice As New Indices
    ''' <summary>
    ''' Points at RefreshBook. The HTTP callback posts through it, and RefreshBook posts through it
    ''' again when it is called off the UI thread.
    ''' </summary>
    Private mobjDelegate As New HTTPHelper.ResponseReturned(AddressOf RefreshBook)

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Methods/Functions"

#Region "Public Methods/Functions"

    ''' <summary>
    ''' Assigning a new Indices object does not refetch anything; GetIndiceValues has to be called
    ''' to load the new segment.
    ''' </summary>
    Public Property Indice() As Indices
        Get
            Return mobjIndice
        End Get
        Set(ByVal value As Indices)
            mobjIndice = value
        End Set
    End Property

#End Region

#Region "Private Methods/Functions"

    '****
    ' Description		:	Set Color 
    '****
    Private Sub ColorSetting()
        ' Applies a fixed light scheme of white grid, black text and light grey lines and headers.
        With Me.ctlIndices
            .GridBGColor = Color.White
            .GridFGColor = Color.Black
            .GridLinesColor = Color.LightGray
            .AlternateColor = True
            .ColumnHeaderBGColor = Color.LightGray
            .ColumnHeaderFGColor = Color.Black
            .ColumnHeaderImage = False
            .ColumnHeaderSpacing = 15
            .GridFont = ctlIndices.GridFont
            .DisallowEventsOnControl = True
            .RowSelectBGColor = Color.Transparent
        End With
    End Sub

    'Establishment of Key Bindings
    Private Sub frmIndices_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the window. Delete is caught here and does nothing, so it never reaches
        ' the MDI handler.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                Close()
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            'Code to Switch between open MW/Chart windows pressing CTRL + TAB
            ShiftBetweenPopupWindows(True)
        Else
            ' Any other key falls through to the main window's key handling.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

#Region "Load"

    '****
    ' Description		: Form Load Event 
    '****
    Private Sub frmIndices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The open-market-watch item stays hidden until the context menu finds a matching market
        ' watch when it opens.
        mntOpenMW.Visible = False

        ctlIndices.IsActive = True
        ctlIndices.UsedForIndices = True

        'calling paramterised collection
        GetIndiceValues()
    End Sub

    '****
    ' Description		: Get the indice Values 
    '****
    Public Sub GetIndiceValues()
        ' Both arrays have upper bound 5, but only the first two entries are filled, or three when
        ' going through the HTTP proxy. The rest stay Nothing.
        Dim lstrNames(5) As String
        Dim lstrValues(5) As String

        If Not mobjIndice Is Nothing Then
            Try
                ' Updates are blocked until the response has been drawn. The callback passed to
                ' GetDataFromServer does not touch the form itself; it posts the result with
                ' BeginInvoke, so RefreshBook runs on the window's thread.
                mblnLoaded = False

                lstrNames(0) = Constants.MarketConstants.PARAMINDEXSEGMENT
                lstrValues(0) = mobjIndice.Segment

                lstrNames(1) = Constants.MarketConstants.PARAMINDEXSOURCE
                lstrValues(1) = mobjIndice.Source

                ' The extra MODE=PROXY parameter is sent only when the connection goes over HTTP.
                If gblnConnectOnHTTP = True Then
                    lstrNames(2) = "MODE"
                    lstrValues(2) = "PROXY"
                End If
                'color notational value
                LoadUserSelectedColors()

                'Update the Server list with the updated Values
                GetDataFromServer(Constants.MarketConstants.URL_LIST_INDICES, lstrNames, lstrValues, False, New HTTPHelper.ResponseReturned(Sub(pstrResult) BeginInvoke(mobjDelegate, pstrResult)), False, "")

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show("Error : " + ex.Message + " occured trying to get list of Indices values", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            End Try
            ' Runs after both success and failure, because it sits outside the Try.
            Me.Cursor = Cursors.Default
        End If
    End Sub


    Private Sub RefreshBook(ByVal pstrResult As String)
        ' The server's answer is posted to the window's thread (GetIndiceValues). Called from another
        ' thread, the same delegate is posted to the UI thread and polled every 5 ms, so this call
        ' returns only after the grid has been refilled.
        If Me.InvokeRequired Then
            Dim lobjResult As IAsyncResult
            lobjResult = BeginInvoke(mobjDelegate, New Object() {pstrResult})
            While lobjResult.IsCompleted = False
                Threading.Thread.Sleep(5)
            End While
            EndInvoke(lobjResult)
        Else
            ' Locks the form for the whole parse-and-fill, so two responses handled back to back
            ' cannot refill the grid at the same time.
            SyncLock Me
                Dim lobjResponseParser As RecordHelper
                Try
                    lobjResponseParser = New RecordHelper(pstrResult)
                    ' A first field above 0 marks a server error, and field (0,1) carries the text
                    ' shown to the user. If that field is not numeric, Convert.ToInt16 throws, the
                    ' exception is logged, and mblnLoaded is not set.
                    If Convert.ToInt16(lobjResponseParser.getField(0, 0)) > 0 Then
                        Me.Cursor = Cursors.Default
                        MyMessage.Show(lobjResponseParser.getField(0, 1), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
                    Else
                        ' The tilde is prepended before parsing, so the fixed record numbers used
                        ' in FillCustomControl count from the prefixed string. After the grid is
                        ' filled, the index subscription is requested over the socket; this
                        ' happens on every successful refresh.
                        Me.FillCustomControl("~" + pstrResult)
                        Me.OpenIndex()
                        If Not gobjUtilityEMS Is Nothing Then
                            ' Built from the exchange and segment names that gobjUtilityEMS looks
                            ' up from mobjIndice.
                            Me.MyText = ""
                            Me.MyText = gobjUtilityEMS.GetExchangeString(mobjIndice.Source) + " ( " + gobjUtilityEMS.GetSegmentString(mobjIndice.Segment) + " ) "
                        End If
                    End If
                    ' Reached after either branch, the error branch included, so "72" updates are
                    ' accepted from here on. An exception skips this line and leaves updates
                    ' blocked.
                    mblnLoaded = True
                    Me.Invalidate()
                Catch ex As Exception
                    Logger.WriteLog("frmIndices RefreshBook Exception" + ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    '****
    ' Description		: For filling Custom Control 
    ' Parameters		:
    '****
    Private Function FillCustomControl(ByVal pstrMsg As String) As Boolean

        ' Reads a header-then-data layout. Field (1,1) gives the row count, records 2, 3 and 4
        ' give each column's name, type and width, and data rows follow from record 5. The column
        ' count comes from the record keyed by ROW_COLUMN_NAME. Any parse failure is logged and
        ' reported as False, and the grid keeps its old content.
        Try
            Dim lobjParser As RecordHelper
            Dim lintColumns As Integer
            Dim lintRows As Integer

            Dim larrMWData()() As MWData
            Dim larrColType() As MWColumn
            Dim larrRowProp() As MWRow

            'Initialize Record Splitter object
            lobjParser = New RecordHelper(pstrMsg)

            'Get the last column
            lintColumns = lobjParser.numberOfFields(Constants.General.ROW_COLUMN_NAME) - 1

            'Get the last row
            lintRows = CInt(lobjParser.getField(1, 1)) - 1

            '**************************
            'Initializtion of Arrays
            'used by MW Control
            ReDim larrMWData(lintRows)
            ' ReDim takes the upper bound and both loops run inclusive. With 3 rows, data is read
            ' from records 5 to 7.
            ReDim larrColType(lintColumns)
            ReDim larrRowProp(lintRows)


            Dim lintCol As Integer
            For lintCol = 0 To lintColumns
                larrColType(lintCol) = New MWColumn
                larrColType(lintCol).Name = lobjParser.getField(2, lintCol)
                larrColType(lintCol).Position = lintCol
                ' Keeps the link between grid column and message field that UpdateCustomControl
                ' uses later. Column 0 maps to field 4, column 1 to field 5, and so on.
                larrColType(lintCol).PositionInMessage = lintCol + IndicesSequence.Name
                larrColType(lintCol).SetType(lobjParser.getField(3, lintCol))
                larrColType(lintCol).Width = Convert.ToInt16(lobjParser.getField(4, lintCol))
            Next

            Dim lintRow As Integer
            For lintRow = 0 To lintRows
                larrRowProp(lintRow) = New MWRow

                larrMWData(lintRow) = New MWData(lintColumns) {}
                For lintCol = 0 To lintColumns
                    ' Only Decimal and Double columns keep their numeric type. Every other
                    ' declared type is stored as String, which also keeps those columns out of
                    ' incremental updates.
                    If larrColType(lintCol).Type = MultiLegMW.Constant.GridConstants.DataType.Decimal OrElse larrColType(lintCol).Type = MultiLegMW.Constant.GridConstants.DataType.Double Then
                        larrMWData(lintRow)(lintCol) = New MWData(lobjParser.getField(lintRow + IndicesSequence.Value, lintCol), larrColType(lintCol).Type)
                    Else
                        larrMWData(lintRow)(lintCol) = New MWData(lobjParser.getField(lintRow + IndicesSequence.Value, lintCol), MultiLegMW.Constant.GridConstants.DataType.String)
                    End If
                Next
            Next

            ' The three arrays go to the control together before ShowMW redraws it, and change
            ' effects are switched back on.
            ctlIndices.MW_Columns_Array = larrColType
            ctlIndices.MWData_2D_Array = larrMWData
            ctlIndices.MW_Rows_Array = larrRowProp
            ctlIndices.StopAllChangeEffect = False
            ctlIndices.ShowMW()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in frmIndices FillCustomControl." + ex.Message)
            Logger.WriteLog("Error in frmIndices FillCustomControl." + ex.StackTrace)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Uses only the first line of the user's market-watch colour file. It returns True only when
    ''' that line is non-blank and clsReadColors accepts it. A missing file, an empty file or any
    ''' error returns False and leaves the current colours unchanged.
    ''' </summary>
    Public Function LoadUserSelectedColors() As Boolean
        Dim lfileStream As IO.StreamReader = Nothing

        Try
            If Not IO.File.Exists(gstruserMWColorFile) Then
                Return False
            End If

            lfileStream = New IO.StreamReader(gstruserMWColorFile)

            Dim lstrMsg As String
            lstrMsg = lfileStream.ReadLine
            If Not lstrMsg Is Nothing Then
                If lstrMsg.Trim <> "" Then
                    Try
                        Dim lobjSettings As New clsReadColors(lstrMsg)
                        ctlIndices.RowSelectBGColor = lobjSettings.RowSelectBGColor
                        ctlIndices.CellSelectBGColor = lobjSettings.CellSelectColor

                        ' Background, grid background and the no-change fill are set to the same
                        ' fixed dark slate colour with white text, whatever the file says.
                        ctlIndices.BackColor = Color.FromArgb(255, 47, 79, 79)
                        ctlIndices.GridBGColor = Color.FromArgb(255, 47, 79, 79)
                        ctlIndices.GridFGColor = Color.White

                        ctlIndices.CellUpFillBGColor = lobjSettings.CellUpFillBGColor
                        ctlIndices.CellUpBorderBGColor = lobjSettings.CellUpBorderBGColor
                        ctlIndices.CellUpFillFGColor = lobjSettings.CellUpFillFGColor
                        ctlIndices.CellUpBorderFGColor = lobjSettings.CellUpBorderFGColor
                        ctlIndices.CellUpFontColor = lobjSettings.CellUpFontColor
                        ctlIndices.CellDownFillFGColor = lobjSettings.CellDownFillFGColor
                        ctlIndices.CellDownBorderFGColor = lobjSettings.CellDownBorderFGColor
                        ctlIndices.CellDownFillBGColor = lobjSettings.CellDownFillBGColor
                        ctlIndices.CellDownBorderBGColor = lobjSettings.CellDownBorderBGColor
                        ctlIndices.CellDownFontColor = lobjSettings.CellDownFontColor
                        ctlIndices.CellNochangeFillBGColor = Color.FromArgb(255, 47, 79, 79)
                        ctlIndices.CellNochangeBorderBGColor = lobjSettings.CellNochangeBorderBGColor
                        ctlIndices.CellNochangeBorderFGColor = lobjSettings.CellNochangeBorderFGColor

                        ctlIndices.GridFont = lobjSettings.GridFont
                        ctlIndices.GridLinesColor = lobjSettings.GridLinesColor
                        Return True
                    Catch Ex As Exception
                        ' The wrapped exception is caught by the outer Catch, which does nothing,
                        ' so a bad colour line ends as a plain False.
                        Throw New Exception("Error Reading Color Defaults : " + Ex.Message)
                    End Try
                End If
            End If
        Catch Ex As Exception
        Finally
            ' The reader is closed on every path, early returns included.
            If Not lfileStream Is Nothing Then
                lfileStream.Close()
            End If
        End Try
    End Function

    Public Sub MessageArrived(ByVal pstrMsg As String)
        ' A message read on another thread is handled on the window's thread, which paints and refills the grid.
        If Me.InvokeRequired Then Me.Invoke(New Action(Of String)(AddressOf MessageArrived), pstrMsg) : Exit Sub
        ' This is a Shared property, so setting it turns off the cross-thread check for every
        ' control in the process, not only this form.
        Control.CheckForIllegalCrossThreadCalls = False
        ' The message must hold at least two characters, otherwise Substring throws. Its first two
        ' characters choose between an in-place update and a full rebuild.
        Select Case pstrMsg.Substring(0, 2)
            Case "72"
                If mblnLoaded = True Then
                    UpdateCustomControl(pstrMsg)
                End If
            Case Else
                ' Unlike RefreshBook, this passes the message on without a leading tilde.
                FillCustomControl(pstrMsg)
        End Select
    End Sub

    ''' <summary>
    ''' Finds the row for the index named in the update and overwrites its numeric cells. Parse and
    ''' conversion errors are logged, and the grid is left partly updated up to the failing cell.
    ''' </summary>
    Private Sub UpdateCustomControl(ByVal pstrMsg As String)
        Dim lintRow As Integer
        Dim lobjMWColumn As MWColumn
        Dim lobjUpdate As RecordHelper
        Dim lstrPerchange As String
        Dim lintMWColCtr As Integer
        Try
            Try
                lobjUpdate = New RecordHelper(pstrMsg)
                For lintRow = 0 To ctlIndices.MaxRow - 1
                    ' Grid column 0 is compared with field 4 of the update, ignoring case.
                    If ctlIndices.GetCellData(lintRow, IndicesSequence.MessageIdentifier).ToUpper = lobjUpdate.getField(0, IndicesSequence.Name).ToUpper Then
                        If lobjUpdate.getField(0, IndicesSequence.ChangeInValues) <> "" AndAlso lobjUpdate.getField(0, IndicesSequence.Value) <> "" Then
                            ' An empty percentage is treated as 0, so the calculation below can
                            ' fill it in.
                            If lobjUpdate.getField(0, IndicesSequence.PercentageChange) = "" Then
                                lobjUpdate.setField(0, IndicesSequence.PercentageChange, 0)
                            End If
                            ' The percentage is worked out here only when the message gives it as
                            ' 0 and both change and value are non-zero. For example, change 50 and
                            ' value 1050 give 50 / 1100 * 100 = 4.5454..., which is then cut to 2
                            ' places by GetExactPrecisionWithoutRounding.
                            If CDec(lobjUpdate.getField(0, IndicesSequence.PercentageChange)) = 0 AndAlso Not CDec(lobjUpdate.getField(0, IndicesSequence.ChangeInValues)) = 0 AndAlso Not CDec(lobjUpdate.getField(0, IndicesSequence.Value)) = 0 Then
                                lstrPerchange = CDec(lobjUpdate.getField(0, IndicesSequence.ChangeInValues) / (CDec(lobjUpdate.getField(0, IndicesSequence.ChangeInValues)) + CDec(lobjUpdate.getField(0, IndicesSequence.Value)))) * 100
                                lobjUpdate.setField(0, IndicesSequence.PercentageChange, GetExactPrecisionWithoutRounding(lstrPerchange, 2))
                            End If
                        End If
                        For lintMWColCtr = 0 To ctlIndices.MW_Columns_Array.Length - 1
                            lobjMWColumn = ctlIndices.MW_Columns_Array(lintMWColCtr)
                            ' String columns, the name among them, are never overwritten; each
                            ' numeric cell takes the message field at its PositionInMessage.
                            If lobjMWColumn.Type <> MultiLegMW.Constant.GridConstants.DataType.String Then
                                ctlIndices.SetCellData(lintRow, lobjMWColumn.Position, lobjUpdate.getField(0, lobjMWColumn.PositionInMessage), "", True)
                            End If
                        Next
                        ' Only the first row with a matching name is updated.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Logger.WriteLog("Error in frmIndices.UpdateCustomControl : " + ex.Message)
            End Try
        Finally
            lobjUpdate = Nothing
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    'Establishment of Key Bindings
    Private Sub ctlIndices_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlIndices.KeyDown
        ' Escape still closes the window when the grid has focus.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmIndices_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Sends the CLOSEINDEX message for the same source and segment that OPENINDEX used.
        Me.CloseIndex()
    End Sub

    ''' <summary>
    ''' Builds "OPENINDEX|user|loginkey|source~segment", or CLOSEINDEX when pblnOpen is False. With
    ''' no Indices set, the message ends in "|~".
    ''' </summary>
    Public Function GetMessageString(Optional ByVal pblnOpen As Boolean = True) As String
        Dim lstrmessage As String = ""
        Dim lstrSource As String = ""
        Dim lstrSegment As String = ""

        If pblnOpen = True Then
            lstrmessage = "OPENINDEX|"
        Else
            lstrmessage = "CLOSEINDEX|"
        End If

        If Not mobjIndice Is Nothing Then
            lstrSource = mobjIndice.Source
            lstrSegment = mobjIndice.Segment
        End If

        lstrmessage = lstrmessage & gobjUtilityLoginDetails.UserId() & "|" & gobjUtilityConnParameters.LoginKeyValue() & "|" & lstrSource & "~" & lstrSegment

        Return lstrmessage
    End Function

#Region "Open/Close Index"

    ''' <summary>
    ''' Sends the OPENINDEX message over the socket; CloseIndex below sends the CLOSEINDEX message
    ''' the same way.
    ''' </summary>
    Public Sub OpenIndex()
        Dim lstrmessage As String = ""
        lstrmessage = GetMessageString()

        SendMessagesOverSocket(lstrmessage)
    End Sub

    Public Sub CloseIndex()
        Dim lstrmessage As String = ""
        lstrmessage = GetMessageString(False)

        SendMessagesOverSocket(lstrmessage)
    End Sub


#End Region

#End Region

#Region "Event Handlers"

    Private Sub mntOpenMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenMW.Click
        Dim lobjLocalMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch

        ' MarketWatchID is set by cmRemoveCntrl_Opening, and 0 means no matching market watch was
        ' found.
        If MarketWatchID = 0 Then
            Exit Sub
        End If

        lobjLocalMarketWatch = gobjIndexMarketWatchColl.MarketWatch(MarketWatchID)
        If Not lobjLocalMarketWatch Is Nothing Then
            Dim lfrm As frmListMarketWatch
            lfrm = New frmListMarketWatch
            ' The new list form is handed the watch's id and name. The local reference is dropped
            ' at once and nothing else is done with it here.
            lfrm.OpenMarketWatch(lobjLocalMarketWatch.Id, lobjLocalMarketWatch.Name, True)
            lfrm = Nothing
        End If
    End Sub

    Private Sub mntOpenChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenChart.Click
        GridItemDoubleClick(ctlIndices.CurRow, ctlIndices.CurCol)
    End Sub

    Private Sub GridItemDoubleClick(ByVal Row As Integer, ByVal col As Integer)
        Try
            Dim lstrNSECode As String

            ' The Name column index is taken from the grid on the global gobjfrmIndices, but the
            ' cell is read from this form's grid, so the global must be set for anything to open.
            ' A negative row is ignored.
            If Not gobjfrmIndices Is Nothing AndAlso Row >= 0 Then
                lstrNSECode = ctlIndices.GetCellData(Row, gobjfrmIndices.ctlIndices.GetColumnIndexFromName("Name"))
                If lstrNSECode = "" Then
                    Exit Sub
                End If
                ' The lookup uses the trimmed, upper-cased name; an unknown name opens nothing.
                Dim lobjIndices As Indices = CType(gobjUtilityScript.gobjIndicesByName(lstrNSECode.Trim().ToUpper()), Indices)
                If Not lobjIndices Is Nothing Then
                    Try
                        If Not gobjfrmIndicesChart Is Nothing Then
                            gobjfrmIndicesChart = Nothing
                        End If
                        ' A fresh chart replaces the global one each time and is shown modally, so
                        ' this handler does not return until the chart window closes.
                        gobjfrmIndicesChart = New frmIndicesChart
                        gobjfrmIndicesChart.ShowInTaskbar = False
                        gobjfrmIndicesChart.WindowState = FormWindowState.Normal
                        gobjfrmIndicesChart.Indice = lobjIndices
                        gobjfrmIndicesChart.ShowDialog()
                    Catch objError As Exception
                        Logger.WriteLog("Error in Refreshing Indices Form." + objError.Message)
                        Logger.WriteLog("Error in Refreshing Indices Form." + objError.StackTrace)
                    End Try
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In GridItemDoubleClick : " + ex.Message)
        End Try
    End Sub

    Private Sub mntAddAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddAlert.Click
        Dim lfrm As frmUserAlerts
        Dim lstrKey As String
        Dim lstrSymbolID As String

        If gobjUtilityScript.gobjIndicesByName(ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name")).ToUpper()) Is Nothing Then
            Exit Sub
        End If

        lstrSymbolID = CType(gobjUtilityScript.gobjIndicesByName(ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name")).ToUpper()), Indices).Id()
        ' The alert key is 69, "^" and the index id; an id of 12 gives "69^12". The id must be
        ' numeric for the CInt check below.
        lstrKey = 69 & "^" & lstrSymbolID
        lfrm = New frmUserAlerts()

        ' An index that already has an alert opens the existing alert for editing. Otherwise the
        ' form opens in add mode with the new key.
        If gobjUserAlertController.IndicesColl().Contains(CInt(lstrSymbolID)) = True Then
            lfrm.UserAlertId = gobjUserAlertController.GetAlertID_FromKey(lstrKey)
        Else
            lfrm.UserAlertId = Constants.General.ADD_MODE
            lfrm.Key = lstrKey
        End If

        ' The alert form is owned by the MDI parent only when the window runs as an MDI child.
        If gblnMDIChild = True Then
            lfrm.Owner = Me.ParentForm
        End If

        lfrm.Show()
    End Sub

    ''' <summary>
    ''' Written when the context menu opens and read by mntOpenMW_Click, so the click acts on the
    ''' row selected when the menu opened.
    ''' </summary>
    Private Property MarketWatchID() As Integer
    Private Sub cmRemoveCntrl_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmRemoveCntrl.Opening
        Dim lstrSymbolCode As String

        MarketWatchID = 0

        lstrSymbolCode = ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name"))
        If Not lstrSymbolCode Is Nothing AndAlso lstrSymbolCode.Length > 0 Then
            Dim lobjLocalMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
            For Each lobjLocalMarketWatch In gobjIndexMarketWatchColl
                ' First pass: compares each watch's trimmed, upper-cased name with the cell text
                ' exactly as it is shown in the grid.
                If lobjLocalMarketWatch.Name.Trim.ToUpper = lstrSymbolCode Then
                    MarketWatchID = lobjLocalMarketWatch.Id
                    Exit For
                End If
            Next
        End If

        ' Second pass, used only when the first finds nothing: matches against the label of the
        ' Indices found by the upper-cased cell name.
        If MarketWatchID = 0 Then
            Dim lobjIndices As Indices = CType(gobjUtilityScript.gobjIndicesByName(ctlIndices.GetCellData(ctlIndices.CurRow, ctlIndices.GetColumnIndexFromName("Name")).ToUpper()), Indices)
            If Not lobjIndices Is Nothing Then
                Dim lobjLocalMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch
                For Each lobjLocalMarketWatch In gobjIndexMarketWatchColl
                    If lobjLocalMarketWatch.Name.Trim.ToUpper = lobjIndices.mstrLabel.ToUpper Then
                        MarketWatchID = lobjLocalMarketWatch.Id
                        Exit For
                    End If
                Next
            End If
        End If
        ' The Open Market Watch item is shown only when one of the two passes found a watch.
        If MarketWatchID = 0 Then
            mntOpenMW.Visible = False
        Else
            mntOpenMW.Visible = True
        End If
    End Sub

    Private Sub ctlIndices_GridItemDoubleClicked(ByVal Row As Integer, ByVal col As Integer) Handles ctlIndices.GridItemDoubleClicked
        GridItemDoubleClick(Row, col)
    End Sub

#End Region

#End Region

End Class
#End Region

#End Region
