' Opens intraday and historical price charts for a script or an index in an MDI window. It
' downloads their bars over HTTP into local files through ZALRORO and keeps open intraday charts
' moving with live broadcast ticks. A search-panel selection or a key string
' (token^exchange^market) fills the shared fields; fetchChartData then asks the server for missing
' data, RefreshChart saves the reply and re-reads the local bars, and ShowCharts divides them into
' time buckets on a frmChart child stored in gobjChartsColl under chartType^key. Broadcast text
' comes in on a socket thread, is queued by AddBroadcast, is split by the BroadCastPump thread and
' is applied through BroadCastMsgArrived and RefreshChartWithDividedData. The Load handler has to
' run first, because it creates the chart collection, the HTTP data object and both threads.
#Region " Imports "


Imports System.IO
Imports System.Threading
Imports System.Configuration
Imports System.Runtime.InteropServices
Imports Utilities
Imports DataForStocks
Imports HTTPRequestHelper.HTTPHelper
Imports GUI
Imports Utilities.CommonFunctions
Imports Infrastructure
Imports RecordSplitter


#End Region

Namespace Chart
Public Class frmChartsExe
    Inherits cmpForm

#Region "Variables"

    ''' <summary>
    ''' When False (set by the Key setter), the filter panel stays hidden because the chart was
    ''' opened from a key rather than from the search panel.
    ''' </summary>
    Private mblnShowFilterDefault As Boolean = True
    ''' <summary>
    ''' Chart key in the form token^exchange^market, for example "22^1^2". Together with the chart
    ''' type it forms the gobjChartsColl key, for example "0^22^1^2".
    ''' </summary>
    Private mstrKey As String = ""
    ''' <summary>
    ''' Copied from cmbChartDataType.SelectedIndex: 1 selects the historical path; any other value
    ''' takes the intraday path in fetchChartData and RefreshChart.
    ''' </summary>
    Private mintChartType As Short = 0
    Private mintToken As Integer
    Private mintExchangeId As Integer
    Private mintMarketId As Integer
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mstrDisplayExpDt As String = ""
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mblnIsDefault As Boolean = True
    Private mobjGetdaForStocks As GetDataForStocks
    Private mobjRecordHelper As RecordHelper
    ''' <summary>
    ''' Callback handed to GetDataFromServer, so every HTTP reply for a chart request ends up in
    ''' RefreshChart.
    ''' </summary>
    Private mobjHTTPResponseDelegate As ResponseReturned = AddressOf RefreshChart
    Private mobjPrgBarThread As Thread
    Private mobjBroadCastThread As Thread
    Private mintSelectedSeries As Short = 0
    Private Const MAX_DAYS_HISTRORICAL_CHART As Short = 365
    ''' <summary>
    ''' Invoked through BeginInvoke so that worker threads can update the progress label on the
    ''' window's thread.
    ''' </summary>
    Private ShowStatus As New delShowStatus(AddressOf Displaymsg)
    Private ctlScriptSearch As New ScriptSearch
    Private mblnLoaded As Boolean
    ''' <summary>
    ''' Each colour array is either Nothing (no colour file or no entry) or three entries read from
    ''' ChartColors.txt. CreateANewChart passes them to every new chart.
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
    ''' mobjBroadCastSyncQueue is the synchronized wrapper over mobjBroadCastQueue. The socket
    ''' thread enqueues into it and the BroadCastPump thread dequeues from it, so all access goes
    ''' through the wrapper.
    ''' </summary>
    Private mobjBroadCastQueue As Queue
    Private mobjBroadCastSyncQueue As Queue
    Private mobjBroadcastWinProcThread As Thread
    Private mblnIntradayChart As Boolean

    ''' <summary>
    ''' Unlike this field, BroadCastPump keeps its unfinished message text in a local buffer.
    ''' </summary>
    Private mstrBroadcastStream As String

    Private Enum Parameters
        Exchange

        Token

        ChartType

        NoOfDays

        ARRAY_SIZE
    End Enum

    ''' <summary>
    ''' Field positions for the index broadcast handled in the MESSAGE_INDEX_TEXT branch of
    ''' BroadCastMsgArrived, which reads Name at 4 and Value, High, Low, Open, Close at 5 to 9.
    ''' </summary>
    Enum IndicesSequence
        MessageIdentifier = 0
        Name = 4
        Value = 5
        HighValue = 6
        LowValue = 7
        OpenValue = 8
        CloseValue = 9
        ChangeInValues = 10
        PercentageChange = 11
        YearlyHigh = 12
        YearlyLow = 13
        Size = 14
    End Enum

    ''' <summary>
    ''' Field positions matching the "69" branch of BroadCastMsgArrived, which reads the index id at
    ''' 1, the value at 2 and the time at 4.
    ''' </summary>
    Enum IndicesConcise
        MessageIdentifier = 0
        IndexId = 1
        IndexValue = 2
        IndexChangeValue = 3
        Time = 4
    End Enum

    ''' <summary>
    ''' Positions of the market-by-price broadcast fields. BroadCastMsgArrived builds its chart key
    ''' from positions 4, 2 and 3 in the same way.
    ''' </summary>
    Enum BroadCastPosition
        Time = 1
        TOKEN = 4
        EXCHANGE = 2
        MARKET = 3
        LASTTRADEPRICE = 14
        LastTradeQty = 18
        CLOSEPRICE = 53
        OPENPRICE = 54
        HIGHPRICE = 55
        LOWPRICE = 56
    End Enum

    ''' <summary>
    ''' Selects the date unit in CountMissingBars.
    ''' </summary>
    Enum PeriodicityType
        Tick
        Minute
        Hourly
        Daily
        Weekly
        Monthly
    End Enum

#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting a non-empty key parses it and draws the chart straight away; setting an empty or
    ''' Nothing key clears the ids and shows the filter panel instead.
    ''' </summary>
    Public Property Key() As String
        Get
            Return mstrKey
        End Get
        Set(ByVal Value As String)
            mstrKey = Value

            If Not mstrKey Is Nothing AndAlso mstrKey.Trim.Length > 0 Then
                ' Key parts by position: 0 is the token, 1 the exchange, 2 the market. "22^1^2"
                ' gives token 22, exchange 1, market 2.
                mintToken = GetValueAt(mstrKey, 0)
                mintMarketId = GetValueAt(mstrKey, 2)
                mintExchangeId = GetValueAt(mstrKey, 1)
                mblnShowFilterDefault = False
                Me.pnlFilter.Visible = False
                ' The call stack tells whether refreshIntraChartByDiv made this assignment. In
                ' that case the chart is re-divided from the bars it already holds rather than
                ' downloaded again.
                Dim objFrame As New StackTrace
                Dim methodName As Boolean

                If objFrame.ToString.Contains("refreshIntraChartByDiv") Then
                    methodName = True
                Else
                    methodName = False
                End If
                ' Market 0 marks an index, which is looked up by token in the id table; any other
                ' market goes through DisplayChart, which looks the script up itself.
                If mintMarketId = 0 Then
                    If Not mobjBusinessLogic.ScriptDetails.gobjIndicesById Is Nothing Then
                        Dim objIndices As UtilitiesHelper.Indices = mobjBusinessLogic.ScriptDetails.gobjIndicesById.Item(mintToken.ToString)
                        If Not objIndices Is Nothing Then
                            DisplayIndicesChart(objIndices, methodName, mobjBusinessLogic.EMS.GetExchangeString(mintExchangeId))
                        End If
                    End If
                Else
                    DisplayChart(Nothing, methodName)
                End If
            Else
                mintToken = 0
                mintMarketId = 0
                mintExchangeId = 0
                Me.pnlFilter.Visible = True
            End If
        End Set
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Splits on "^" and returns the part at the given position. An empty or blank key gives "",
    ''' and a position past the last part raises an index error for the caller to handle.
    ''' </summary>
    Private Function GetValueAt(ByVal pstrKey As String, ByVal pintValAt As Integer) As String
        Dim arData() As String

        Dim strVal As String = ""

        If pstrKey.Trim.Length > 0 Then
            arData = pstrKey.Split("^")

            strVal = arData(pintValAt)
        End If

        Return strVal

    End Function

    ''' <summary>
    ''' Reads chart colours from ChartColors.txt in the startup folder. The first line is skipped
    ''' and the second holds up to eight "|"-separated groups of comma-separated values, in this
    ''' order: wall, backdrop, price, volume, grids, footnote, axis, legends. A missing file, blank
    ''' line or read error leaves the arrays as they were.
    ''' </summary>
    Private Sub ReadUsersColors()
        Dim InputStream As FileStream
        Dim objline As String, arrFirstPart() As String

        Dim StartupPath As String = Application.StartupPath

        Try
            With Me
                Dim filename As String = StartupPath & "\ChartColors.txt"
                If File.Exists(filename) Then
                    InputStream = File.Open(filename, FileMode.Open, FileAccess.Read)
                    Dim objStreamreader As New StreamReader(InputStream)

                    ' Two reads: the first line is discarded and the second is the one parsed.
                    objline = objStreamreader.ReadLine
                    objline = objStreamreader.ReadLine

                    If Not (objline.Trim = "") Then
                        Dim arrdata() As String = objline.Split("|")
                        Dim arrcolor() As String

                        ' Each group is applied only when the line has enough groups, so a line
                        ' with three groups sets wall, backdrop and price and leaves the rest
                        ' Nothing.
                        If arrdata.Length >= 1 Then
                            arrcolor = arrdata(0).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim CurrentWallColor(2)
                                CurrentWallColor(0) = arrcolor(0)
                                CurrentWallColor(1) = arrcolor(1)
                                CurrentWallColor(2) = arrcolor(2)
                            End If
                        End If

                        If arrdata.Length >= 2 Then
                            arrcolor = arrdata(1).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim CurrentBackDropColor(2)
                                CurrentBackDropColor(0) = arrcolor(0)
                                CurrentBackDropColor(1) = arrcolor(1)
                                CurrentBackDropColor(2) = arrcolor(2)
                            End If
                        End If

                        If arrdata.Length >= 3 Then
                            arrcolor = arrdata(2).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim CurrentPriceColor(2)
                                CurrentPriceColor(0) = arrcolor(0)
                                CurrentPriceColor(1) = arrcolor(1)
                                CurrentPriceColor(2) = arrcolor(2)
                            End If
                        End If

                        If arrdata.Length >= 4 Then
                            arrcolor = arrdata(3).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim CurrentVolumeColor(2)
                                CurrentVolumeColor(0) = arrcolor(0)
                                CurrentVolumeColor(1) = arrcolor(1)
                                CurrentVolumeColor(2) = arrcolor(2)
                            End If
                        End If

                        If arrdata.Length >= 5 Then
                            arrcolor = arrdata(4).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim CurrentGridsColor(2)
                                CurrentGridsColor(0) = arrcolor(0)
                                CurrentGridsColor(1) = arrcolor(1)
                                CurrentGridsColor(2) = arrcolor(2)
                            End If
                        End If

                        If arrdata.Length >= 6 Then
                            arrcolor = arrdata(5).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim CurrentFootNoteColor(2)
                                CurrentFootNoteColor(0) = arrcolor(0)
                                CurrentFootNoteColor(1) = arrcolor(1)
                                CurrentFootNoteColor(2) = arrcolor(2)
                            End If
                        End If

                        If arrdata.Length >= 7 Then
                            arrcolor = arrdata(6).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim currentAxisColor(2)
                                currentAxisColor(0) = arrcolor(0)
                                currentAxisColor(1) = arrcolor(1)
                                currentAxisColor(2) = arrcolor(2)
                            End If
                        End If

                        If arrdata.Length >= 8 Then
                            arrcolor = arrdata(7).Split(",")
                            If arrcolor.Length >= 2 Then
                                ReDim CurrentLegendsColor(2)
                                CurrentLegendsColor(0) = arrcolor(0)
                                CurrentLegendsColor(1) = arrcolor(1)
                                CurrentLegendsColor(2) = arrcolor(2)
                            End If
                        End If
                    End If

                    objStreamreader.Close()
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the filter panel. It hides the panel only if it is visible and already holds the
    ''' search control; otherwise it shows the panel, adds the search control on first use and
    ''' clears its inputs.
    ''' </summary>
    Private Sub ShowFilter()
        If Me.pnlFilter.Visible And Me.pnlFilter.Controls.Count <> 0 Then
            Me.pnlFilter.Visible = False
        Else
            Me.pnlFilter.Visible = True
            If Me.pnlFilter.Controls.Count = 0 Then
                Me.pnlFilter.Controls.Add(ctlScriptSearch)
            End If
            DirectCast(Me.pnlFilter.Controls(0), ScriptSearch).ClearControls()
        End If

    End Sub

    ''' <summary>
    ''' Handler for the search control's validation event. It checks the date range or custom
    ''' interval and then opens the chosen script's chart.
    ''' </summary>
    Private Sub OnValidation(ByVal psrtScriptDetails As IScript, ByVal pstrExchange As String)
        Me.pnlFilter.Hide()
        mblnShowFilterDefault = True
        mintChartType = Me.cmbChartDataType.SelectedIndex

        ' Historical charts need the from-date not after the to-date. Intraday charts with the
        ' custom interval (index 5) need a minute count in the text box.
        If mintChartType = 1 Then
            If (FrmDt.Value > todt.Value) Then
                ShowMessageBox("To date should be greater than from date", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                todt.Focus()
                Exit Sub
            End If
        Else
            If CboIntraData.SelectedIndex = 5 AndAlso txtCustomIntraDiv.Text = "" Then
                ShowMessageBox("Enter Divisions in Min", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCustomIntraDiv.Focus()
                Exit Sub
            End If
        End If
        ' Dropping the stored record helper makes the new selection start without data left from
        ' an earlier chart.
        mobjRecordHelper = Nothing
        DisplayChart(psrtScriptDetails, False, pstrExchange)

        Me.pnlFilter.Show()

    End Sub
    ''' <summary>
    ''' Same checks as OnValidation, but for an index chosen in the search control, which is charted
    ''' through DisplayIndicesChart.
    ''' </summary>
    Private Sub OnIndicesValidation(ByVal pobjIndicesDetails As UtilitiesHelper.Indices, ByVal pstrExchange As String)
        Me.pnlFilter.Hide()
        mblnShowFilterDefault = True
        mintChartType = Me.cmbChartDataType.SelectedIndex

        If mintChartType = 1 Then
            If (FrmDt.Value > todt.Value) Then
                ShowMessageBox("To date should be greater than from date", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                todt.Focus()
                Exit Sub
            End If
        Else
            If CboIntraData.SelectedIndex = 5 AndAlso txtCustomIntraDiv.Text = "" Then
                ShowMessageBox("Enter Divisions in Min", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtCustomIntraDiv.Focus()
                Exit Sub
            End If
        End If
        mobjRecordHelper = Nothing
        DisplayIndicesChart(pobjIndicesDetails, False, pstrExchange)

        Me.pnlFilter.Show()

    End Sub

    ''' <summary>
    ''' Shows or hides the progress label and appends "....." to the message text.
    ''' </summary>
    Private Sub Displaymsg(ByVal pstrMsg As String, ByVal pblnShowhd As Boolean)
        Me.lblProgress.Visible = pblnShowhd
        Me.lblProgress.Text = pstrMsg + "....."
    End Sub

    ''' <summary>
    ''' Fills the symbol fields from a script (looked up from the stored ids when none is passed),
    ''' builds the key and title, then either downloads data or only re-divides the active chart's
    ''' bars, depending on the flag.
    ''' </summary>
    Public Sub DisplayChart(ByVal psrtScriptDetails As IScript, ByVal pblnCalledFromSelectionChange As Boolean, Optional ByVal pstrExchange As String = "")
        Dim lobjTitle As Text.StringBuilder
        Try
            lobjTitle = New Text.StringBuilder

            ' With no script passed (the Key setter path) the script is fetched from the stored
            ' exchange, token and market. Market 0 is excluded because indices go through
            ' DisplayIndicesChart.
            If (psrtScriptDetails Is Nothing) AndAlso mintMarketId <> 0 Then psrtScriptDetails = mobjBusinessLogic.ScriptDetails.GetScript(mintExchangeId, mintToken, mintMarketId)
            If Not psrtScriptDetails Is Nothing Then

                ' An exchange name from the search control overrides the exchange id taken from
                ' the key.
                If pstrExchange.Trim() <> "" Then
                    mintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(pstrExchange)
                End If

                If psrtScriptDetails.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                    mintMarketId = psrtScriptDetails.MarketId
                    mintToken = psrtScriptDetails.Id
                    mstrSymbol = psrtScriptDetails.Symbol
                    ' Late-bound access, because Group is not reached through IScript in the shown
                    ' code.
                    mstrSeries = CObj(psrtScriptDetails).Group
                    mstrInstrumentName = ""
                    mstrOptionType = ""
                    mstrExpiryDate = ""
                    mstrDisplayExpDt = ""
                    mstrStrikePrice = ""

                    lobjTitle.Append(mobjBusinessLogic.EMS.GetExchangeString(mintExchangeId) & " " & mstrSymbol & " " & mstrSeries)
                Else
                    ' Commodities, derivatives and currency contracts are read as ContractBase and
                    ' carry expiry, strike and option type into the title. A market id outside
                    ' these four values leaves the symbol fields and the title text unchanged.
                    If psrtScriptDetails.MarketId = Constants.General.MKT_COMMODITIES_VALUE OrElse psrtScriptDetails.MarketId = Constants.General.MKT_DERIVATIVE_VALUE _
                    OrElse psrtScriptDetails.MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                        mintMarketId = DirectCast(psrtScriptDetails, ContractBase).MarketId
                        mintToken = DirectCast(psrtScriptDetails, ContractBase).Id
                        mstrSymbol = DirectCast(psrtScriptDetails, ContractBase).Name
                        mstrSeries = ""                    'Not used
                        mstrInstrumentName = DirectCast(psrtScriptDetails, ContractBase).InstrumentName
                        mstrOptionType = DirectCast(psrtScriptDetails, ContractBase).OptionType
                        mstrExpiryDate = DirectCast(psrtScriptDetails, ContractBase).ExpiryDate
                        mstrDisplayExpDt = DirectCast(psrtScriptDetails, ContractBase).DisplayExpiryDate
                        mstrStrikePrice = DirectCast(psrtScriptDetails, ContractBase).StrikePrice

                        lobjTitle.Append(mobjBusinessLogic.EMS.GetExchangeString(mintExchangeId) & " " & mstrInstrumentName & " " & mstrSymbol & " " & mstrDisplayExpDt & " " & mstrStrikePrice & " " & mstrOptionType)
                    End If
                End If

                ' Created lazily so this path works even before the Load handler has set up the
                ' data object.
                If mobjGetdaForStocks Is Nothing Then
                    mobjGetdaForStocks = GetDataForStocks.GetInstance
                    mobjGetdaForStocks.ConnectionParameters = mobjBusinessLogic.ConnectionParameters
                End If

                ' Key rebuilt from the possibly updated ids, so a changed exchange is reflected in
                ' the file and chart keys.
                mstrKey = mintToken & "^" & mintExchangeId & "^" & mintMarketId
                mstrTitle = Me.cmbChartDataType.Text & " - " & lobjTitle.ToString

                If Not pblnCalledFromSelectionChange Then
                    fetchChartData(mstrKey, mintChartType)
                Else
                    RefreshChartOn_SelectionChange()
                End If

            Else
                ShowMessageBox("Scrip Not Found. ", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Display Chart. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Index version of DisplayChart. The market id is forced to 0 and the symbol to "INDEX", so
    ''' the key ends in "^0", which is the form ConvertIndexNameToID and fetchIntraData test for.
    ''' </summary>
    Public Sub DisplayIndicesChart(ByVal pobjIndicesDetails As UtilitiesHelper.Indices, ByVal pblnCalledFromSelectionChange As Boolean, Optional ByVal pstrExchange As String = "")
        Dim lobjTitle As Text.StringBuilder
        Try
            lobjTitle = New Text.StringBuilder

            If Not pobjIndicesDetails Is Nothing Then

                If pstrExchange.Trim() <> "" Then
                    mintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(pstrExchange)
                End If
                mintMarketId = 0   ''For Indices Marketid is 0 
                mintToken = pobjIndicesDetails.Id
                mstrSymbol = "INDEX"
                mstrSeries = ""
                mstrInstrumentName = ""
                mstrOptionType = ""
                mstrExpiryDate = ""
                mstrDisplayExpDt = ""
                mstrStrikePrice = ""
                lobjTitle.Append(pobjIndicesDetails.Name)

                If mobjGetdaForStocks Is Nothing Then
                    mobjGetdaForStocks = GetDataForStocks.GetInstance
                    mobjGetdaForStocks.ConnectionParameters = mobjBusinessLogic.ConnectionParameters
                End If

                mstrKey = mintToken & "^" & mintExchangeId & "^" & mintMarketId
                mstrTitle = Me.cmbChartDataType.Text & " - " & lobjTitle.ToString

                If Not pblnCalledFromSelectionChange Then
                    fetchChartData(mstrKey, mintChartType)
                Else
                    RefreshChartOn_SelectionChange()
                End If

            Else
                ShowMessageBox("Scrip Not Found. ", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in Display Chart. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the data load. Historical requests download only the date ranges missing from the
    ''' local store, or read local data directly when nothing is missing. Intraday requests always
    ''' download, starting after the last stored record id.
    ''' </summary>
    Private Sub fetchChartData(ByVal pstrToken As String, ByVal pintchartType As Short)
        Try
            If pintchartType = 1 Then
                Dim mobjDates As New ArrayList


                mobjDates.Add(mstrKey)
                ' A result containing "|" means there are ranges to download and is sent with the
                ' "H" flag; a non-empty result without "|", or an empty one, reads the local file;
                ' Nothing is reported as an error.
                Dim mstrResult As String = ZALRORO.getMissingDateData(FrmDt.Value, todt.Value, mobjDates)
                If Not mstrResult Is Nothing Then
                    If mstrResult.Trim.Length > 0 AndAlso mstrResult.IndexOf("|") > -1 Then
                        Me.BeginInvoke(ShowStatus, New Object() {"Downloading Data", True})

                        mobjGetdaForStocks.GetDataFromServer("/DataForFinChart", GetNamesArray.ToArray(GetType(String)), GetValuesArray(mstrResult, "H", "0"), False, mobjHTTPResponseDelegate)
                    Else
                        Me.BeginInvoke(ShowStatus, New Object() {"Fetching Local Data", True})
                        fetchHistData()
                    End If
                Else
                    onNoDataFound("Error while fetching data")
                End If
            Else


                ' Intraday index keys may carry the index name in the token position; converting
                ' to the id keeps one local file per index.
                pstrToken = ConvertIndexNameToID(pstrToken)

                ZALRORO.CreateFileIfNotPresent(False, ZALRORO.ConvertedFileName(pstrToken))
                UpdateSchema(ZALRORO.ConvertedFileName(pstrToken))
                Dim lngLastId As Integer

                ' The highest record id already stored is sent with the "I" flag so the server
                ' returns only newer intraday records.
                lngLastId = ZALRORO.GetIntraDayMaxID(pstrToken)
                Me.BeginInvoke(ShowStatus, New Object() {"Downloading Data", True})

                mobjGetdaForStocks.GetDataFromServer("/DataForFinChart", GetNamesArray.ToArray(GetType(String)), GetValuesArray(mstrKey, "I", CStr(lngLastId)), False, mobjHTTPResponseDelegate)

            End If
        Catch ex As Exception
            Logger.WriteLog("Error while fetching data for chart from the server." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' For an index key (market part "0"), replaces the index name in the token position with its
    ''' id. For example "ABC^1^0" becomes "17^1^0" when index ABC has id 17. The name is upper-cased
    ''' before the lookup, and String.Replace changes every occurrence of the name in the key.
    ''' </summary>
    Public Function ConvertIndexNameToID(ByVal pstrKey As String) As String
        If GetValueAt(pstrKey, 2) = "0" Then
            If Not mobjBusinessLogic.ScriptDetails.gobjIndicesByName Is Nothing AndAlso mobjBusinessLogic.ScriptDetails.gobjIndicesByName.Count > 0 Then
                Dim objIndices As UtilitiesHelper.Indices = mobjBusinessLogic.ScriptDetails.gobjIndicesByName.Item(GetValueAt(pstrKey, 0).ToUpper)
                If Not objIndices Is Nothing Then
                    pstrKey = pstrKey.Replace(objIndices.Name, objIndices.Id)
                End If
            End If
        End If
        Return pstrKey
    End Function
    ''' <summary>
    ''' Any running broadcast thread is aborted before a new one starts, so only one socket
    ''' connection feeds the queue.
    ''' </summary>
    Private Sub startBroadCastThread()
        If Not mobjBroadCastThread Is Nothing Then
            mobjBroadCastThread.Abort()
            mobjBroadCastThread = Nothing
        End If
        mobjBroadCastThread = New Thread(AddressOf connectOverTcpToMainApp)
        mobjBroadCastThread.Name = "ConnectOverTcpToMainApp"
        mobjBroadCastThread.Start()
    End Sub

    ''' <summary>
    ''' Runs on the broadcast thread. Every message the socket helper raises goes to AddBroadcast,
    ''' which only enqueues it; parsing happens on the pump thread.
    ''' </summary>
    Private Sub connectOverTcpToMainApp()
        mobjSocketHelper = New SocketHelper
        AddHandler mobjSocketHelper.MessageArrived, AddressOf AddBroadcast
        mobjSocketHelper.initialize()
        mobjSocketHelper.startReceiving()
    End Sub

    ''' <summary>
    ''' Reads historical bars for the selected date range from the local store and charts them. The
    ''' Finally block clears the progress label on every path.
    ''' </summary>
    Private Sub fetchHistData()
        Try
            Dim objbars As List(Of BarData)

            objbars = ZALRORO.getHistDataFrmZalroro(FrmDt.Value, todt.Value, mstrKey)
            If Not objbars Is Nothing Then
                If objbars.Count > 0 Then
                    ShowCharts(objbars)
                Else
                    onNoDataFound("No data Found in Local")
                End If
            Else
                onNoDataFound("Error while fetching data")
            End If
        Catch ex As Exception

        Finally
            Me.BeginInvoke(ShowStatus, New Object() {"", False})
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing until connectOverTcpToMainApp has created the socket helper.
    ''' </summary>
    Public Sub SendMessageOverSocket(ByVal pstrMessage As String)
        If Not mobjSocketHelper Is Nothing Then
            mobjSocketHelper.SendData(pstrMessage)
        End If
    End Sub

    ''' <summary>
    ''' Charts the locally stored intraday bars for the current key, then asks over the socket for
    ''' live updates for that key.
    ''' </summary>
    Private Sub fetchIntraData()
        Dim msgString As String
        If Not mstrKey Is Nothing AndAlso mstrKey.Trim.Length > 0 Then


            Try
                Dim objbars As List(Of BarData)

                objbars = ZALRORO.getIntraDayData(mstrKey)
                If Not objbars Is Nothing Then
                    If objbars.Count > 0 Then
                        ShowCharts(objbars)

                        msgString = ""

                        ' A key ending in "^0" is an index, so OPENINDEX is requested; any other
                        ' key requests OPENMBP. The message also carries the user id, login key
                        ' value and chart key.
                        If mstrKey.Substring(mstrKey.Length - 2, 2) = "^0" Then
                            msgString = "CHART~OPENINDEX|" & mobjBusinessLogic.LoginDetails.UserId & "|" & mobjBusinessLogic.LoginDetails.LoginKeyValue & "|" & mstrKey
                        Else
                            msgString = "CHART~OPENMBP|" & mobjBusinessLogic.LoginDetails.UserId & "|" & mobjBusinessLogic.LoginDetails.LoginKeyValue & "|" & mstrKey
                        End If


                        SendMessageOverSocket(msgString)
                    Else
                        onNoDataFound("No data Found")
                    End If
                Else
                    onNoDataFound("Error while fetching data")
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in fetchIntraData " & ex.Message)
                Logger.WriteLog("Error in fetchIntraData " & ex.StackTrace)
            Finally
                Me.BeginInvoke(ShowStatus, New Object() {"", False})
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Re-divides the active chart's existing bars using the current chart type and interval,
    ''' without any download. It runs under the chart's LockObject so that no other code holding
    ''' that lock can change its bars meanwhile.
    ''' </summary>
    Public Sub RefreshChartOn_SelectionChange()
        If Not String.IsNullOrWhiteSpace(gstrActiveChartKey) AndAlso Not gobjChartsColl Is Nothing Then
            If gobjChartsColl.ContainsKey(gstrActiveChartChartType & "^" & gstrActiveChartKey) Then
                Dim lobjfrmChart As frmChart = gobjChartsColl.Item(gstrActiveChartChartType & "^" & gstrActiveChartKey)
                SyncLock lobjfrmChart.LockObject
                    ' The bars are copied to an array before ClearOldValues so they still exist as
                    ' the input for dividedata.
                    Dim ldtlChartsData() As BarData = lobjfrmChart.ChartsData.ToArray
                    lobjfrmChart.ClearOldValues()
                    lobjfrmChart.ChartType = Me.cmbChartDataType.SelectedIndex
                    lobjfrmChart.setIntraChartDiv = CboIntraData.SelectedIndex
                    dividedata(ldtlChartsData, lobjfrmChart)
                    lobjfrmChart.LoadTechChartData()
                    ' DividedData is only a working list for LoadTechChartData and is emptied so
                    ' the next division starts fresh.
                    lobjfrmChart.DividedData.Clear()

                End SyncLock
            End If
        End If
    End Sub

    ''' <summary>
    ''' HTTP callback for fetchChartData. It saves the server reply into the local file, then always
    ''' re-reads local data on the window thread, so a failed or empty download still shows whatever
    ''' is stored.
    ''' </summary>
    Private Sub RefreshChart(ByVal pstrResult As String)
        Try
            If Not pstrResult Is Nothing Then
                ' A reply whose first character is "1" is only logged and nothing is written.
                If pstrResult.Substring(0, 1) <> "1" Then
                    Me.BeginInvoke(ShowStatus, New Object() {"Saving Data in Local", True})

                    Dim mobjReceivedData As New RecordHelper(pstrResult)
                    Dim mintQuoteCount As Integer
                    Dim mstrSymbol As String
                    Dim mblnAppend As Boolean

                    ' Field 0 of record 1 is the quote count; zero or less writes nothing.
                    mintQuoteCount = mobjReceivedData.getField(1, 0)
                    If mintQuoteCount > 0 Then
                        Dim mintLastRec As Integer = 0

                        If mintChartType = 1 Then
                            If mobjReceivedData.getField(1, 0) > 0 Then
                                mstrSymbol = CType(mobjReceivedData.getField(2, 1), String)
                                mstrSymbol = ConvertIndexNameToID(mstrSymbol)
                                ' The historical file is created if missing; the returned flag
                                ' tells ConvertDataForFile and WriteDataToFile whether to append
                                ' or to write a new file with its header.
                                mblnAppend = ZALRORO.CreateFileIfNotPresent(True, mstrSymbol)
                                Dim mstrDataString As String
                                mstrDataString = ZALRORO.ConvertDataForFile(pstrResult, Not mblnAppend, False)
                                ZALRORO.WriteDataToFile(mstrSymbol, mstrDataString, mblnAppend, True)

                                UpdateSchema(ZALRORO.ConvertedFileName(mstrSymbol))
                            End If

                            Me.BeginInvoke(ShowStatus, New Object() {"Data Saved in Local", True})
                        Else
                            Dim mblnAppendIntraDay As Boolean
                            Dim mstrDataString As String
                            If mobjReceivedData.getField(1, 0) > 0 Then

                                mblnAppendIntraDay = False
                                mstrSymbol = CType(mobjReceivedData.getField(2, 1), String)
                                mstrSymbol = ConvertIndexNameToID(mstrSymbol)
                                ' The append decision for intraday data comes from ZALRORO, using
                                ' the first field of record 2.
                                mblnAppendIntraDay = ZALRORO.ShouldAppendIntraDayRecord(mstrSymbol, mobjReceivedData.getField(2, 0))
                                mstrDataString = ZALRORO.ConvertDataForFile(pstrResult, Not mblnAppendIntraDay, True)
                                ZALRORO.WriteDataToFile(mstrSymbol, mstrDataString, mblnAppendIntraDay, False)

                                UpdateSchema(ZALRORO.ConvertedFileName(mstrSymbol))
                                Me.BeginInvoke(ShowStatus, New Object() {"Data saved in local", True})
                            End If
                        End If
                    Else
                        Logger.WriteLog("No New Data from the server. Data Received from the server is " & pstrResult)
                    End If
                Else
                    Logger.WriteLog("No New Data from the server. Data Received from the server is " & pstrResult)
                End If
            Else
                onNoDataFound("Error occurred while fetching data")
            End If
        Catch ex As Exception
            onNoDataFound(ex.Message.ToString)
        Finally
            ' Invoke, not BeginInvoke, so the local read and chart build finish before the cursor
            ' is reset.
            Me.BeginInvoke(ShowStatus, New Object() {"Fetching Data From Local", False})
            If mintChartType = 1 Then
                Me.Invoke(New delFetchData(AddressOf fetchHistData))
            Else
                Me.Invoke(New delFetchData(AddressOf fetchIntraData))
            End If
            Me.BeginInvoke(ShowStatus, New Object() {"", False})
            SetCursorToDefault()
        End Try
    End Sub
    ''' <summary>
    ''' Reverse of ConvertIndexNameToID: for a market-0 key, replaces the index id in the token
    ''' position with its name, using the id table.
    ''' </summary>
    Public Function ConvertIndexIDToName(ByVal pstrKey As String) As String
        If GetValueAt(pstrKey, 2) = "0" Then
            If Not mobjBusinessLogic.ScriptDetails.gobjIndicesById Is Nothing AndAlso mobjBusinessLogic.ScriptDetails.gobjIndicesById.Count > 0 Then
                Dim objIndices As UtilitiesHelper.Indices = mobjBusinessLogic.ScriptDetails.gobjIndicesById.Item(GetValueAt(pstrKey, 0))
                If Not objIndices Is Nothing Then
                    pstrKey = pstrKey.Replace(objIndices.Id, objIndices.Name)
                End If
            End If
        End If
        Return pstrKey
    End Function
#Region "ThreadSafe Methods"
    Private Delegate Sub delFetchData()
    ''' <summary>
    ''' Declared here, but the calls to dividedata in the shown code are made directly.
    ''' </summary>
    Private Delegate Sub del_dividedata(ByVal pobjData() As BarData, ByRef pobjChart As frmChart, ByRef pobjDividedData As List(Of BarData))

    ''' <summary>
    ''' Marshals itself to the window thread if needed and then selects the intraday chart type,
    ''' which makes cmbChartDataType_SelectedIndexChanged show the intraday controls.
    ''' </summary>
    Private Function SelectIntraday() As Boolean
        If Not Me.InvokeRequired Then

            Me.cmbChartDataType.SelectedIndex = 0

        Else
            Me.Invoke(New delFetchData(AddressOf SelectIntraday))
        End If
        Return True
    End Function
    Private Sub SetCursorToDefault()
        If Not Me.InvokeRequired Then
            Me.Cursor = Cursors.Default
        Else
            Me.Invoke(New delFetchData(AddressOf SetCursorToDefault))
        End If
    End Sub

    Private Delegate Sub delShowStatus(ByVal msg As String, ByVal pblnShoHd As Boolean)

    ''' <summary>
    ''' Builds a chart window for the key and chart type, or reuses the existing one and replaces
    ''' its bars, then divides the bars into the chosen interval and redraws.
    ''' </summary>
    Private Sub ShowCharts(ByVal pobjChartsData As List(Of BarData))

        Dim mfrmChart As frmChart = Nothing
        Try
            Me.BeginInvoke(ShowStatus, New Object() {"Creating chart", True})

            ' Charts are keyed by chart type and key, so the same script can have one intraday and
            ' one historical window open at once.
            If Not gobjChartsColl.ContainsKey(cmbChartDataType.SelectedIndex & "^" & mstrKey) Then
                mfrmChart = CreateANewChart(pobjChartsData)
                dividedata(pobjChartsData.ToArray, mfrmChart)
                mfrmChart.RefreshChart()

            Else
                mfrmChart = gobjChartsColl.Item(cmbChartDataType.SelectedIndex & "^" & mstrKey)
                mfrmChart.ChartType = Me.cmbChartDataType.SelectedIndex
                mfrmChart.setIntraChartDiv = Me.CboIntraData.SelectedIndex
                mfrmChart.ChartsData = pobjChartsData
                mfrmChart.setTitle = mstrTitle
                ' Layout is suspended while the bars are replaced and re-divided so the chart
                ' redraws once.
                mfrmChart.SuspendLayout()

                dividedata(pobjChartsData.ToArray, mfrmChart)
                mfrmChart.RefreshChart()
                mfrmChart.ResumeLayout()
                mfrmChart.Activate()
            End If
            SetWindowStyle()
        Catch ex As Exception
            Logger.WriteLog("Error in ShowCharts." & ex.Message)
            Logger.WriteLog("Error in ShowCharts." & ex.StackTrace)
        Finally
            ' DividedData has been consumed by RefreshChart; it is cleared so the next division,
            ' from broadcast ticks, starts empty.
            If Not mfrmChart Is Nothing AndAlso Not mfrmChart.DividedData Is Nothing Then
                mfrmChart.DividedData.Clear()
            End If
            Me.BeginInvoke(ShowStatus, New Object() {"", False})
        End Try

    End Sub

    ''' <summary>
    ''' Makes a new MDI child chart, copies the current symbol, title, key and colour arrays to it,
    ''' and registers it in gobjChartsColl under ChartType^key, where ShowCharts, the refresh
    ''' methods and the broadcast handlers find it.
    ''' </summary>
    Private Function CreateANewChart(ByRef pobjChartsData As List(Of BarData)) As Form
        Dim lobjChart As New frmChart
        lobjChart.MdiParent = Me
        lobjChart.ChartType = Me.cmbChartDataType.SelectedIndex
        lobjChart.setIntraChartDiv = Me.CboIntraData.SelectedIndex
        lobjChart.ChartsData = pobjChartsData
        lobjChart.setSymbol = mstrSymbol
        lobjChart.setTitle = mstrTitle
        lobjChart.Key = mstrKey
        lobjChart.setTitle = mstrTitle
        lobjChart.setcurrentAxisColor = currentAxisColor
        lobjChart.setCurrentBackDropColor = CurrentBackDropColor
        lobjChart.setCurrentFootNoteColor = CurrentFootNoteColor
        lobjChart.setCurrentGridsColor = CurrentGridsColor
        lobjChart.setCurrentLegendsColor = CurrentLegendsColor
        lobjChart.setCurrentPriceColor = CurrentPriceColor
        lobjChart.setCurrentVolumeColor = CurrentVolumeColor
        lobjChart.setCurrentWallColor = CurrentWallColor
        gobjChartsColl.Add(lobjChart.ChartType & "^" & mstrKey, lobjChart)
        lobjChart.Show()
        Return lobjChart
    End Function

    ''' <summary>
    ''' Stops the progress-bar thread if one is running before showing the message.
    ''' </summary>
    Private Sub onNoDataFound(Optional ByVal pstrMsg As String = "No Data Found")
        If Not mobjPrgBarThread Is Nothing Then
            mobjPrgBarThread.Abort()
            mobjPrgBarThread = Nothing
        End If
        ShowMessageBox(pstrMsg, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Index 1 is historical: dates are shown, capped at yesterday, and the search control is set
    ''' for historical use. Any other index is intraday: the interval list is shown and reset to its
    ''' first entry.
    ''' </summary>
    Private Sub cmbChartDataType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbChartDataType.SelectedIndexChanged
        If Me.cmbChartDataType.SelectedIndex = 1 Then
            Me.CboIntraData.Visible = False
            Me.txtCustomIntraDiv.Visible = False
            Me.lblFrndt.Visible = True
            Me.FrmDt.Visible = True
            Me.lblTodt.Visible = True
            Me.todt.Visible = True
            Me.FrmDt.BringToFront()
            Me.todt.BringToFront()
            Me.FrmDt.MaxDate = DateTime.Now.AddDays(-1)
            Me.todt.MaxDate = DateTime.Now.AddDays(-1)
            Me.FrmDt.Focus()
            ctlScriptSearch.SetExchangeMarketHistorical()
        Else
            Me.CboIntraData.Visible = True
            Me.CboIntraData.SelectedIndex = 0
            Me.lblFrndt.Visible = False
            Me.FrmDt.Visible = False
            Me.lblTodt.Visible = False
            Me.todt.Visible = False
            Me.FrmDt.SendToBack()
            Me.todt.SendToBack()
            ctlScriptSearch.SetExchangeMarketIntraday()
        End If
    End Sub

    ''' <summary>
    ''' Only the controls belonging to the current chart type are switched: the interval list for
    ''' intraday, the two date pickers otherwise.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnValue As Boolean)
        cmbChartDataType.Enabled = pblnValue

        If (Me.cmbChartDataType.SelectedIndex = 0) Then
            Me.CboIntraData.Enabled = pblnValue
        Else
            Me.FrmDt.Enabled = pblnValue
            Me.todt.Enabled = pblnValue
        End If
    End Sub

#End Region

    Private Delegate Sub DelEnabledCntls(ByVal pblnValue As Boolean)
#End Region


    Private Sub txtNoOfDays_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Not IsNumeric(DirectCast(sender, TextBox).Text.Trim) Then
            DirectCast(sender, TextBox).Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Closes the socket connection to the main application when the form closes.
    ''' </summary>
    Private Sub frmChartsExe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not mobjSocketHelper Is Nothing Then
            mobjSocketHelper.DisconnectSocket()
        End If
    End Sub

    ''' <summary>
    ''' Sets up the window in a fixed order: colours are read before any chart is made, the HTTP
    ''' data object is set up before Key may trigger a download, and the broadcast threads start
    ''' last.
    ''' </summary>
    Private Sub frmCharts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim lintTime As Integer
        Try
            Me.SuspendLayout()

            Me.TbCharts.BackColor = BackColor
            Me.lblWindowStyle.BackColor = BackColor
            Me.lblChartDataType.BackColor = BackColor
            Application.DoEvents()

            ctlScriptSearch.BusinessLogic = mobjBusinessLogic
            AddHandler ctlScriptSearch.OnValidation, AddressOf OnValidation
            AddHandler ctlScriptSearch.OnIndicesValidation, AddressOf OnIndicesValidation

            Me.cmbChartDataType.SelectedIndex = 0
            Me.cboWinStyle.SelectedIndex = 0

            ReadUsersColors()
            ZALRORO.ClearAllOldIntradayRecords()
            SetLocationNPosition()
            Dim objConfigReader As New System.Configuration.AppSettingsReader

            Try
                ' The config value is in seconds; for example 30 becomes 30000 ms. A missing or
                ' invalid value falls back to 60000 ms.
                lintTime = objConfigReader.GetValue("HTTPTimeOut", GetType(Integer))
                lintTime = lintTime * 1000
            Catch ex As Exception
                lintTime = 60000
            End Try
            GetDataForStocks.HttpTimeOut = lintTime

            mobjGetdaForStocks = GetDataForStocks.GetInstance
            Try
                mobjGetdaForStocks.ConnectionParameters = mobjBusinessLogic.ConnectionParameters
                GetDataForStocks.Use_SecureConnection = mobjBusinessLogic.ConnectionParameters.UserSecureHTTP
                Logger.WriteLog("Secure Connection : " & GetDataForStocks.Use_SecureConnection)
                Logger.WriteLog("Chart TimeOut : " & GetDataForStocks.HttpTimeOut)
            Catch ex As Exception
            End Try
            ' Assigning the key passed in at startup runs the Key setter, which can start loading
            ' a chart at once.
            Key = mstrKeyValue
            gobjChartsColl = New Hashtable

            If (Key.Length = 0) Then
                ShowFilter()
            Else
                Me.pnlFilter.Visible = False
            End If

            ' AddBroadcast checks that the queue exists, so messages arriving before the queue is
            ' created a few lines below are dropped.
            startBroadCastThread()

            'Set BroadcastCollections
            mobjBroadCastQueue = New Queue
            mobjBroadCastSyncQueue = Queue.Synchronized(mobjBroadCastQueue)

            mobjBroadcastWinProcThread = New Thread(AddressOf BroadCastPump)
            mobjBroadcastWinProcThread.Name = "Broadcast Pump"
            mobjBroadcastWinProcThread.Start()

            ' The from-date starts twelve months back and cannot go further than one year back.
            FrmDt.Value = Date.Now.AddMonths(-12)
            FrmDt.MinDate = Date.Now.AddYears(-1)
            gfrmMdiMain = Me


            ' From here on SaveLocationNPosition may write the size file, so the resizing done
            ' during load never overwrites it.
            mblnLoaded = True
        Catch ex As Exception
            ShowMessageBox("There was some error while opening Charts. Below are the Details Given." + vbCrLf + _
                            "   " + ex.Message + "    " + vbCrLf + _
                            "     " + ex.StackTrace, "Some Thing Went Wrong", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Stops the progress, socket-receive, broadcast and pump threads, then empties the queue and
    ''' the chart collection. Errors during shutdown are ignored.
    ''' </summary>
    Private Sub frmCharts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            StopDebuging()
            If Not mobjPrgBarThread Is Nothing Then
                mobjPrgBarThread.Abort()
                mobjPrgBarThread = Nothing
            End If

            If Not mobjSocketHelper Is Nothing Then
                mobjSocketHelper.stopBroadCastRcvThread()
            End If

            If Not mobjBroadCastThread Is Nothing Then
                mobjBroadCastThread.Abort()
                mobjBroadCastThread = Nothing
            End If

            If Not mobjBroadcastWinProcThread Is Nothing Then
                mobjBroadcastWinProcThread.Abort()
                mobjBroadcastWinProcThread = Nothing
            End If

            If Not mobjBroadCastSyncQueue Is Nothing Then
                mobjBroadCastSyncQueue.Clear()
                mobjBroadCastSyncQueue = Nothing
            End If

            If Not gobjChartsColl Is Nothing Then
                gobjChartsColl.Clear()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TbFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbFilter.Click
        toolBarFunction("FILTER")
    End Sub

    Private Sub mntCntxtSaveChartFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCntxtSaveChartFileToolStripMenuItem.Click
        toolBarFunction("SAVE")
    End Sub

    Private Sub BitMapImagebmpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BitMapImagebmpToolStripMenuItem.Click
        toolBarFunction("SAVEPICTURE")
    End Sub

    Private Sub TbEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        toolBarFunction("EMAIL")
    End Sub

    ''' <summary>
    ''' The preview button opens a saved chart file (the LOAD action).
    ''' </summary>
    Private Sub TbPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbPreview.Click
        toolBarFunction("LOAD")
    End Sub

    Private Sub TbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbPrint.Click
        toolBarFunction("PRINT")
    End Sub

    Private Sub TbDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        toolBarFunction("DOWNLOAD")
    End Sub

    ''' <summary>
    ''' Runs a toolbar or shortcut action by name. Save, picture, e-mail and print act on the active
    ''' chart child and do nothing when no child is active. "DOWNLOAD" has no action.
    ''' </summary>
    Private Sub toolBarFunction(ByVal pstrvalue As String)
        Select Case pstrvalue
            Case "FILTER"
                ShowFilter()
                SetWindowStyle()
            Case "SAVE"

                If Not Me.ActiveMdiChild Is Nothing Then CType(Me.ActiveMdiChild, frmChart).SaveChartFile()
            Case "SAVEPICTURE"

                If Not Me.ActiveMdiChild Is Nothing Then CType(Me.ActiveMdiChild, frmChart).SavePicture()
            Case "LOAD"
                LoadChartFile()
            Case "EMAIL"
                If Not Me.ActiveMdiChild Is Nothing Then CType(Me.ActiveMdiChild, frmChart).toolBarFucntion("EMAIL")
            Case "PREVIEW"
                If Not Me.ActiveMdiChild Is Nothing Then CType(Me.ActiveMdiChild, frmChart).printPicture(True)
            Case "PRINT"
                If Not Me.ActiveMdiChild Is Nothing Then CType(Me.ActiveMdiChild, frmChart).printPicture(False)
            Case "DOWNLOAD"
        End Select
    End Sub

    ''' <summary>
    ''' Opens a .scf file into a new, empty chart window, applying the chart's initial settings
    ''' before the file's contents.
    ''' </summary>
    Private Sub LoadChartFile()
        Dim mobjOfDlg As New OpenFileDialog
        Dim lobjChart As frmChart
        mobjOfDlg.Filter = "Stock Chart Files|*.scf"
        mobjOfDlg.ShowDialog()
        If Not String.IsNullOrWhiteSpace(mobjOfDlg.FileName) Then
            lobjChart = CreateANewChart(New List(Of BarData))
            lobjChart.LoadInitialSettings()
            lobjChart.LoadChartFile(mobjOfDlg.FileName)
            SetWindowStyle()
        End If
    End Sub
    Public Sub cboWinStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWinStyle.SelectedIndexChanged
        SetWindowStyle()
    End Sub

    ''' <summary>
    ''' Index 0 tiles the chart windows horizontally, 1 tiles them vertically and 2 cascades them.
    ''' Every index first makes the children sizable.
    ''' </summary>
    Public Sub SetWindowStyle()
        Select Case cboWinStyle.SelectedIndex
            Case 0
                makeChildSizable(System.Windows.Forms.FormBorderStyle.Sizable)
                Me.LayoutMdi(MdiLayout.TileHorizontal)
            Case 1
                makeChildSizable(System.Windows.Forms.FormBorderStyle.Sizable)
                Me.LayoutMdi(MdiLayout.TileVertical)
            Case 2
                makeChildSizable(System.Windows.Forms.FormBorderStyle.Sizable)
                Me.LayoutMdi(MdiLayout.Cascade)
        End Select
    End Sub

    ''' <summary>
    ''' Sets every MDI child's border style, letting the UI handle waiting input after each one.
    ''' </summary>
    Private Sub makeChildSizable(ByVal pWinstyle As FormBorderStyle)
        Dim FrmTemp As Form
        For Each FrmTemp In Me.MdiChildren
            FrmTemp.FormBorderStyle = pWinstyle
            check4IpStates()
        Next

    End Sub

    ''' <summary>
    ''' Groups bars into fixed-minute buckets on the chart. Each bar is added to the chart's open
    ''' bucket; when a bar is more than one interval after LastTickDate, the whole open bucket,
    ''' including that bar, becomes one bar in DividedData.
    ''' </summary>
    Private Sub dividedata(ByVal pobjData() As BarData, ByRef pobjChart As frmChart)
        Try
            ' CheckForIllegalCrossThreadCalls is shared by all controls, and this switches off the
            ' WinForms cross-thread check for the whole process.
            CheckForIllegalCrossThreadCalls = False
            Dim rType As Short = 0

            ' Interval list positions: 0 to 4 are 1, 5, 15, 30 and 60 minutes, 5 is the custom
            ' minute count, and 6 means no grouping. A blank custom box also leaves the value at
            ' 0.
            Select Case CboIntraData.SelectedIndex
                Case 0   '1mins
                    rType = 1
                Case 1   '5mins
                    rType = 5
                Case 2   '15mins
                    rType = 15
                Case 3   '30min
                    rType = 30
                Case 4   '1 hr
                    rType = 60

                Case 5 ' Custom interval-in minutes
                    If Not String.IsNullOrWhiteSpace(txtCustomIntraDiv.Text) Then
                        ' CType raises an error on non-numeric text; the Catch below logs it and
                        ' nothing is divided.
                        rType = CType(txtCustomIntraDiv.Text, Integer)
                    End If

                Case 6
                    rType = 0
            End Select

            If Not rType = 0 Then
                Dim tspan As New TimeSpan(0, rType, 0)

                If pobjData.Length > 1 Then
                    ' On a full reload (more than one bar), LastTickDate is reset to the default
                    ' date and the open bucket of the last division is emptied, so the first bar
                    ' always closes a bucket alone and starts the interval grid from the data's
                    ' first timestamp.
                    If Not pobjChart Is Nothing Then pobjChart.LastTickDate = CDate(Nothing)
                    If Not pobjChart Is Nothing Then pobjChart.RealTimeTempIntervalData.Clear()
                End If
                Dim lintLoop As Integer
                For lintLoop = 0 To pobjData.Length - 1
                    ' Bars with negative volume are skipped and never counted in a bucket.
                    If pobjData(lintLoop).Volume >= 0 Then

                        pobjChart.RealTimeTempIntervalData.Add(pobjData(lintLoop))

                        ' Worked example with 5-minute buckets and LastTickDate 09:15: bars at
                        ' 09:16 and 09:18 stay open (gaps of 1 and 3 minutes), and the bar at
                        ' 09:21 (gap 6) closes a bucket of all three, stamped 09:21. A gap of
                        ' exactly 5 minutes does not close a bucket.
                        If pobjData(lintLoop).jDateVal.Subtract(pobjChart.LastTickDate) > tspan Then   ' the gap between the times is more than the interval then we need to add a record as the last one was complete
                            CalculateValues(pobjChart.RealTimeTempIntervalData, pobjChart.DividedData)
                            pobjChart.LastTickDate = pobjData(lintLoop).jDateVal

                            pobjChart.RealTimeTempIntervalData.Clear()
                        End If

                    End If
                Next lintLoop

            Else

                ' With no grouping every bar passes through unchanged, and LastTickDate moves to
                ' the last bar's time.
                pobjChart.DividedData.AddRange(pobjData)

                If Not pobjChart Is Nothing AndAlso pobjChart.DividedData.Count > 0 Then
                    pobjChart.LastTickDate = pobjChart.DividedData(pobjChart.DividedData.Count - 1).jDateVal
                End If

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in Divide Data." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' GetInputState is non-zero only when mouse or keyboard input is waiting, so DoEvents runs
    ''' only when the UI has something to process. Where user32 has none (Mono), no waiting input
    ''' is known of and nothing is pumped.
    ''' </summary>
    Private Sub check4IpStates()
        Dim lintIntpStatus As Integer
        Try
            lintIntpStatus = GetInputState()
        Catch ex As EntryPointNotFoundException
            Exit Sub
        End Try
        If (lintIntpStatus = 0) Then
            Exit Sub
        Else
            Application.DoEvents()
        End If

    End Sub

    <DllImport("user32", EntryPoint:="GetInputState", SetLastError:=True, _
           CharSet:=CharSet.Ansi, ExactSpelling:=True, _
           CallingConvention:=CallingConvention.StdCall)> _
    Private Shared Function GetInputState() As Integer
    End Function

    ''' <summary>
    ''' Merges the bars of one bucket into one bar. Open comes from the first bar; close, time and
    ''' Ltp come from the last; high and low are the extremes. The list is never empty here because
    ''' dividedata adds a bar before calling.
    ''' </summary>
    Private Sub CalculateValues(ByVal pobjFullData As List(Of BarData), ByRef pobjDividedData As List(Of BarData))
        Dim l_high As Double
        Dim l_low As Double
        Dim l_currentvolume As Long
        Dim l_tillnowvolume As Long
        Dim lobjTempData As BarData
        Dim intCounter As Integer
        Dim lobjFulldataBar As BarData

        Dim lintFirstRecordIndex As Integer = 0
        Dim lintLastRecordIndex As Integer = pobjFullData.Count - 1

        With lobjTempData
            .OpenPrice = pobjFullData(lintFirstRecordIndex).OpenPrice
            .ClosePrice = pobjFullData(lintLastRecordIndex).ClosePrice
            .jDateVal = pobjFullData(lintLastRecordIndex).jDateVal
            .Ltp = pobjFullData(lintLastRecordIndex).Ltp
        End With

        l_high = 0
        ' Starting value for the low; any bar priced below it replaces it.
        l_low = 100000000000

        For intCounter = 0 To lintLastRecordIndex

            lobjFulldataBar = pobjFullData(intCounter)
            With lobjFulldataBar
                If l_high < .HighPrice Then
                    l_high = .HighPrice
                End If

                If l_low > .LowPrice Then
                    l_low = .LowPrice
                End If

                If intCounter = 0 Then
                    l_tillnowvolume = CType(.Volume, Long)
                End If
                l_currentvolume = CType(.Volume, Long)

            End With
        Next
        lobjTempData.HighPrice = l_high
        lobjTempData.LowPrice = l_low
        ' Volume is taken as cumulative: the bucket's volume is the last bar's volume minus the
        ' first bar's. For example 1000, 1200 and 1500 give 500, and a single-bar bucket gives 0.
        lobjTempData.Volume = l_currentvolume - l_tillnowvolume
        pobjDividedData.Add(lobjTempData)

    End Sub

    ''' <summary>
    ''' Ctrl+F, S, E, P and D run the matching toolbar actions.
    ''' </summary>
    Private Sub frmChartsExe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.F Then
                toolBarFunction("FILTER")
            End If

            If e.KeyCode = Keys.S Then
                toolBarFunction("SAVE")
            End If
            If e.KeyCode = Keys.E Then
                toolBarFunction("EMAIL")
            End If
            If e.KeyCode = Keys.P Then
                toolBarFunction("PRINT")
            End If
            If e.KeyCode = Keys.D Then
                toolBarFunction("DOWNLOAD")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Choosing the custom interval while its box is hidden only shows the box and waits for input.
    ''' Any other choice, or choosing custom again while the box is shown, hides the box and
    ''' re-divides the active chart.
    ''' </summary>
    Public Sub CboIntraData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboIntraData.SelectedIndexChanged
        If CboIntraData.SelectedIndex = 5 AndAlso Not txtCustomIntraDiv.Visible Then
            txtCustomIntraDiv.Visible = True
            txtCustomIntraDiv.Focus()
        Else
            txtCustomIntraDiv.Visible = False
            refreshIntraChartByDiv()
        End If
    End Sub

    ''' <summary>
    ''' Only an intraday active chart (type 0) is re-divided. Setting Key from here takes the Key
    ''' setter's re-divide path, because the setter finds this method's name on the call stack.
    ''' </summary>
    Private Sub refreshIntraChartByDiv()
        If Not gobjChartsColl Is Nothing AndAlso gstrActiveChartKey.Length > 0 Then

            Dim lobjchart As frmChart = gobjChartsColl.Item(gstrActiveChartChartType & "^" & gstrActiveChartKey)

            If Not lobjchart Is Nothing Then
                If lobjchart.ChartType = 0 Then
                    Me.Key = gstrActiveChartKey
                    lobjchart.LoadChartTemplate()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any non-numeric text is cleared as it is typed, so the custom interval holds either digits
    ''' or nothing.
    ''' </summary>
    Private Sub txtCustomIntraDiv_keyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomIntraDiv.KeyUp
        If Not IsNumeric(Me.txtCustomIntraDiv.Text) Then
            txtCustomIntraDiv.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter applies the typed custom interval to the active chart.
    ''' </summary>
    Private Sub txtCustomIntraDiv_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCustomIntraDiv.KeyDown
        If e.KeyCode = Keys.Enter Then
            refreshIntraChartByDiv()
        End If
    End Sub

    ''' <summary>
    ''' Runs on its own thread, polling the queue every 5 ms. Dequeued text is added to a buffer and
    ''' cut at each "/z" delimiter, and the text after the last delimiter stays for the next chunk.
    ''' For example "A/zB/zC" handles A and B and keeps "C".
    ''' </summary>
    Private Sub BroadCastPump()
        Dim lintLoop As Integer
        Dim pstrbuffer As String = Nothing
        Try
            Do While True
                If Not mobjBroadCastSyncQueue Is Nothing Then
                    Do While mobjBroadCastSyncQueue.Count > 0
                        Try
                            lintLoop = 0
                            pstrbuffer = pstrbuffer & mobjBroadCastSyncQueue.Dequeue
                            lintLoop = pstrbuffer.IndexOf("/z")
                            Do While lintLoop >= 0
                                Dim pstr As String = pstrbuffer.Substring(0, lintLoop)
                                If pstr.Trim.Length > 0 Then
                                    BroadCastMsgArrived(pstr)
                                End If
                                ' Skips past the two-character delimiter.
                                pstrbuffer = pstrbuffer.Substring(lintLoop + 2)
                                lintLoop = pstrbuffer.IndexOf("/z")
                            Loop
                        Catch ex As Exception
                            Logger.WriteLog("Error in Inner BroadcastPump. " & ex.Message)
                            Logger.WriteLog("Error in Inner BroadcastPump. " & ex.StackTrace)
                        End Try
                    Loop
                End If
                Threading.Thread.Sleep(5)
            Loop
        Catch ex As Exception
            Logger.WriteLog("Error in Broadcast Pump." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Called on the socket thread. It only enqueues, so parsing and chart updates wait for the
    ''' pump thread, and nothing is queued before the Load handler has created the queue.
    ''' </summary>
    Public Sub AddBroadcast(ByVal pstrMsg As String)
        Try

            If Not mobjBroadCastSyncQueue Is Nothing Then
                If pstrMsg.StartsWith("69") Then
                    mobjBroadCastSyncQueue.Enqueue(pstrMsg)
                Else
                    mobjBroadCastSyncQueue.Enqueue(pstrMsg)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns one broadcast message into a one-bar tick for the matching open intraday chart, chosen
    ''' by the first two characters: market-by-price, "69", or index text. Keys without an open
    ''' chart are ignored.
    ''' </summary>
    Private Sub BroadCastMsgArrived(ByVal pstrMsg As String)
        Try
            If pstrMsg.Trim.Substring(0, 2) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
                Dim lobjToken As BarData
                ' A fixed header is put in front so the message becomes record 2, and the fields
                ' below are read from there.
                pstrMsg = "0|~0|1|54~" & pstrMsg
                Dim mobjBroadCast As RecordHelper


                Dim strKey As String = ""

                mobjBroadCast = New RecordHelper(pstrMsg)

                ' The key is built as intraday chart type 0 followed by token^exchange^market from
                ' fields 4, 2 and 3, the same form CreateANewChart registers.
                strKey = "0^" & mobjBroadCast.getField(2, 4) & "^" & mobjBroadCast.getField(2, 2) & "^" & mobjBroadCast.getField(2, 3)

                If Not strKey Is Nothing AndAlso strKey.Trim.Length > 0 Then

                    If gobjChartsColl.ContainsKey(strKey) Then
                        Dim myFrmChart As frmChart = CType(gobjChartsColl.Item(strKey), frmChart)
                        Try
                            ' A time of "05:30:00 AM" is replaced by the current clock time; any
                            ' other time is used on today's date.
                            If mobjBroadCast.getField(2, 1).Trim = "05:30:00 AM" Then
                                lobjToken.jDateVal = CDate(Now.Date & " " & DateTime.Now.TimeOfDay.ToString)
                            Else
                                lobjToken.jDateVal = CDate(Now.Date & " " & mobjBroadCast.getField(2, 1).Trim)
                            End If


                            ' With a price in field 8, all prices are set to it. An empty volume
                            ' field copies the last stored bar's volume. With no price but a
                            ' volume, the last bar's Ltp is used. With neither, no tick is sent.
                            If Not mobjBroadCast.getField(2, 8).Trim = "" Then
                                lobjToken.Ltp = CDbl(mobjBroadCast.getField(2, 8).Trim)
                                lobjToken.OpenPrice = lobjToken.Ltp
                                lobjToken.HighPrice = lobjToken.Ltp
                                lobjToken.LowPrice = lobjToken.Ltp
                                lobjToken.ClosePrice = lobjToken.Ltp
                                If Not mobjBroadCast.getField(2, 12).Trim = "" Then
                                    lobjToken.Volume = CDbl(mobjBroadCast.getField(2, 12).Trim)
                                Else
                                    Dim lobjPrev As BarData = myFrmChart.ChartsData(myFrmChart.ChartsData.Count - 1)
                                    lobjToken.Volume = lobjPrev.Volume
                                End If

                                Me.RefreshChartWithDividedData(myFrmChart, New BarData() {lobjToken})

                            Else
                                If Not mobjBroadCast.getField(2, 12).Trim = "" Then
                                    lobjToken.Volume = CDbl(mobjBroadCast.getField(2, 12).Trim)
                                    Dim lobjPrev As BarData = myFrmChart.ChartsData(myFrmChart.ChartsData.Count - 1)
                                    lobjToken.Ltp = lobjPrev.Ltp
                                    lobjToken.OpenPrice = lobjToken.Ltp
                                    lobjToken.HighPrice = lobjToken.Ltp
                                    lobjToken.LowPrice = lobjToken.Ltp
                                    lobjToken.ClosePrice = lobjToken.Ltp
                                    Me.RefreshChartWithDividedData(myFrmChart, New BarData() {lobjToken})
                                Else

                                End If
                            End If

                        Catch ex As Exception
                        End Try
                    End If
                End If
            ElseIf pstrMsg.Trim.Substring(0, 2) = "69" Then
                Dim lobjToken As BarData

                pstrMsg = "0|~0|1|54~" & pstrMsg
                Dim strKey As String = ""

                Dim objBrdCat As New RecordHelper(pstrMsg)
                ' Looked up by index id in field 1. Its Source becomes the exchange part of the
                ' key and the market part is 0.
                Dim gObjIndices As UtilitiesHelper.Indices = CType(mobjBusinessLogic.ScriptDetails.gobjIndicesById.Item(objBrdCat.getField(2, 1)), UtilitiesHelper.Indices)
                If Not gObjIndices Is Nothing Then
                    strKey = "0^" & gObjIndices.Id & "^" & gObjIndices.Source & "^0"     'for indices market id is 0
                    If strKey Is Nothing OrElse strKey.Trim.Length <= 0 Then Exit Sub  'if not found in key then return 
                    If gobjChartsColl.ContainsKey(strKey) Then
                        Dim myFrmChart As frmChart = CType(gobjChartsColl.Item(strKey), frmChart)
                        Try
                            If Not objBrdCat.getField(2, 2).Trim = "" Then

                                ' An empty time field and "05:30:00 AM" both use the current clock
                                ' time.
                                If objBrdCat.getField(2, 4).Trim = "" OrElse objBrdCat.getField(2, 4).Trim = "05:30:00 AM" Then
                                    lobjToken.jDateVal = CDate(Now.Date & " " & DateTime.Now.TimeOfDay.ToString)
                                Else
                                    lobjToken.jDateVal = CDate(Now.Date & " " & objBrdCat.getField(2, 4).Trim)
                                End If
                                lobjToken.OpenPrice = CDbl(objBrdCat.getField(2, 2).Trim)
                                lobjToken.HighPrice = CDbl(objBrdCat.getField(2, 2).Trim)
                                lobjToken.LowPrice = CDbl(objBrdCat.getField(2, 2).Trim)
                                lobjToken.ClosePrice = CDbl(objBrdCat.getField(2, 2).Trim)
                                lobjToken.Volume = 0
                                lobjToken.Ltp = CDbl(objBrdCat.getField(2, 2).Trim)

                                Me.RefreshChartWithDividedData(myFrmChart, New BarData() {lobjToken})

                            End If

                        Catch ex As Exception
                        End Try

                    End If

                Else
                    Logger.WriteLog("Index Value : " & objBrdCat.getField(2, 2).Trim)
                End If
            ElseIf pstrMsg.Trim.Substring(0, 2) = Constants.MessageIdentifiers.MESSAGE_INDEX_TEXT Then
                Dim lobjToken As BarData
                Dim mstrKey As String = ""
                pstrMsg = "0|~0|1|54~" & pstrMsg
                Dim objBrdCat As New RecordHelper(pstrMsg)


                ' This message names the index (field 4), so the lookup is by name and the index's
                ' own Key is used for the collection lookup.
                Dim gObjIndices As UtilitiesHelper.Indices = CType(mobjBusinessLogic.ScriptDetails.gobjIndicesByName.Item(objBrdCat.getField(2, 4)), UtilitiesHelper.Indices)
                If Not gObjIndices Is Nothing Then
                    mstrKey = gObjIndices.Key
                    If mstrKey Is Nothing OrElse mstrKey.Trim.Length <= 0 Then Exit Sub 'if not found in key then return 
                    If gobjChartsColl.ContainsKey(mstrKey) Then
                        Dim myFrmChart As frmChart = CType(gobjChartsColl.Item(mstrKey), frmChart)
                        Try
                            ' These ticks always take the current clock time, and the OHLC and Ltp
                            ' fields come from the positions in IndicesSequence.
                            lobjToken.jDateVal = CDate(Now.Date & " " & DateTime.Now.TimeOfDay.ToString)
                            lobjToken.OpenPrice = CDbl(objBrdCat.getField(2, 8).Trim)
                            lobjToken.HighPrice = CDbl(objBrdCat.getField(2, 6).Trim)
                            lobjToken.LowPrice = CDbl(objBrdCat.getField(2, 7).Trim)
                            lobjToken.ClosePrice = CDbl(objBrdCat.getField(2, 9).Trim)
                            lobjToken.Volume = 0 'Nothing for veolume For indices 
                            lobjToken.Ltp = CDbl(objBrdCat.getField(2, 5).Trim)

                            Me.RefreshChartWithDividedData(myFrmChart, New BarData() {lobjToken})

                        Catch ex As Exception
                        End Try
                    End If
                End If

            End If
        Catch ex As Exception
            Logger.WriteLog("Error in BroadcastMsgArrived. Message=" & pstrMsg)
            Logger.WriteLog("Error in BroadCastMsgArrived" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The tick is added to the chart's ChartsData, then either closes a bucket, which adds a new
    ''' bar through UpdateChart, or it edits the last record in place. The close is set to the
    ''' tick's Ltp and the tick's Volume is added to the last volume.
    ''' </summary>
    Private Sub RefreshChartWithDividedData(ByVal pobjfrmChart As frmChart, ByVal pobjTickCollection() As BarData)
        ' Ticks come from the broadcast pump thread; the chart, its bars and the interval box are
        ' used on the window's own thread, where the interval change re-divides the bars.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of frmChart, BarData())(AddressOf RefreshChartWithDividedData), pobjfrmChart, pobjTickCollection)
            Exit Sub
        End If
        ' Ticks are also kept in ChartsData so a later re-division or the previous-bar lookups in
        ' BroadCastMsgArrived include them.
        pobjfrmChart.ChartsData.AddRange(pobjTickCollection)
        dividedata(pobjTickCollection, pobjfrmChart)
        ' The lock on the chart control keeps the bar update and redraw in one block against any
        ' other code that locks the same control.
        SyncLock pobjfrmChart.StockChartX1
            Try

                If pobjfrmChart.DividedData.Count > 0 Then 'if there is new data update the chart 
                    pobjfrmChart.UpdateChart()
                Else                                       'no new data to add just update the close value 
                    Try
                        Dim lProcounts As Double

                        ' The date of the record at RecordCount is read so that record's close and
                        ' volume can be edited in place.
                        lProcounts = pobjfrmChart.StockChartX1.GetJDate(pobjfrmChart.StockChartX1.Symbol & ".close", pobjfrmChart.StockChartX1.RecordCount)

                        pobjfrmChart.StockChartX1.EditValue(pobjfrmChart.StockChartX1.Symbol & ".close", lProcounts, pobjTickCollection(0).Ltp)
                        pobjfrmChart.StockChartX1.EditValue(pobjfrmChart.StockChartX1.Symbol & ".volume", lProcounts, pobjfrmChart.StockChartX1.GetValue(pobjfrmChart.StockChartX1.Symbol & ".volume", pobjfrmChart.StockChartX1.RecordCount) + pobjTickCollection(0).Volume)
                    Catch ex As Exception
                        Logger.WriteLog("Error while trying to update close price at run time. " & ex.Message)
                    End Try
                End If

                ' The chart is not repainted while one of its dialog boxes is open.
                If Not pobjfrmChart.IsDialogBoxVisible Then
                    pobjfrmChart.StockChartX1.Update()
                End If

                check4IpStates()

            Catch ex As Exception
                Logger.WriteLog("Error in RefreshChartWithDividedData. " & ex.Message)
            Finally

                If Not pobjfrmChart Is Nothing AndAlso Not pobjfrmChart.DividedData Is Nothing Then
                    pobjfrmChart.DividedData.Clear()
                End If
            End Try
        End SyncLock
    End Sub


    ''' <summary>
    ''' Converts the time between the last chart bar and a quote into a bar count. For example, 12
    ''' minutes at interval 5 gives 12/5 = 2.4, stored as 2. Weekly multiplies days by 5 before
    ''' dividing. Tick and Hourly assign nothing, so they return 0.
    ''' </summary>
    Private Function CountMissingBars(ByVal Periodicity As PeriodicityType, ByVal Interval As Integer, ByVal QuoteDate As Date, ByVal LastChartDate As Date) As Integer

        Select Case Periodicity
            Case PeriodicityType.Minute
                CountMissingBars = DateDiff(DateInterval.Minute, LastChartDate, QuoteDate) / Interval
            Case PeriodicityType.Daily
                CountMissingBars = DateDiff(DateInterval.Day, LastChartDate, QuoteDate) / Interval
            Case PeriodicityType.Weekly
                CountMissingBars = DateDiff(DateInterval.Day, LastChartDate, QuoteDate) * 5 / Interval
            Case PeriodicityType.Monthly
                CountMissingBars = DateDiff(DateInterval.Month, LastChartDate, QuoteDate) / Interval
            Case PeriodicityType.Hourly
        End Select

    End Function
    ''' <summary>
    ''' Splits a price between two labels when it has four or more decimals: the last
    ''' gintHighlightedDecInMBPMW characters go to the suffix label. For example "123.4567" with 2
    ''' gives "123.45" and "67". Shorter decimals put the whole value in the prefix label, widened
    ''' by the suffix width unless the flag is set and the suffix is already hidden.
    ''' </summary>
    Private Sub CalculatePreffixSuffix(ByRef pobjPreffixlbl As Label, ByRef pobjSuffixlbl As Label, ByVal pstrValue As String)
        Dim lsubstr As String
        Dim lmainstr As String
        Dim lsuffixstr As String
        Try
            lsubstr = pstrValue.Substring(pstrValue.IndexOf(".") + 1, pstrValue.Length - pstrValue.IndexOf(".") - 1)
            If lsubstr.Trim.Length >= 4 Then
                lmainstr = pstrValue.Substring(0, pstrValue.Length - gintHighlightedDecInMBPMW).Trim
                lsuffixstr = pstrValue.Substring(pstrValue.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW).Trim
                pobjPreffixlbl.Width = 44
                pobjSuffixlbl.Visible = True
                pobjSuffixlbl.Width = 40
                pobjPreffixlbl.Text = lmainstr
                pobjSuffixlbl.Text = lsuffixstr
            Else
                If mblnAddedPreffixWidth AndAlso Not pobjSuffixlbl.Visible Then
                Else
                    pobjPreffixlbl.Width = pobjPreffixlbl.Width + pobjSuffixlbl.Width
                    pobjSuffixlbl.Visible = False
                End If
                pobjPreffixlbl.Text = pstrValue
            End If
        Catch
        End Try

    End Sub

    Private mblnAddedPreffixWidth As Boolean = False
    ''' <summary>
    ''' Every resize re-applies the child layout and saves the size and position.
    ''' </summary>
    Private Sub frmChartsExe_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        SetWindowStyle()
        SaveLocationNPosition()
    End Sub
    ''' <summary>
    ''' Restores size and location from the first line of the file in ChartsData, for example
    ''' "SIZE|900|600,LOCATION|40|30". A size is applied only when the width is over 400 and the
    ''' height over 0; a location only when both values are over 0.
    ''' </summary>
    Private Sub SetLocationNPosition()
        Try
            If Directory.Exists(Application.StartupPath & "\ChartsData") Then
                If System.IO.File.Exists(Application.StartupPath & "\ChartsData\" & gstrLocationNSizeFileName) Then
                    Dim pstrReadFullText As String = ""
                    Dim strGeneralSettings() As String
                    Dim strGeneralValues() As String
                    Dim lintIndex As Short
                    pstrReadFullText = System.IO.File.ReadAllLines(Application.StartupPath & "\ChartsData\" & gstrLocationNSizeFileName)(0)
                    strGeneralSettings = pstrReadFullText.Split(",")
                    For lintIndex = 0 To strGeneralSettings.Length - 1
                        strGeneralValues = strGeneralSettings(CInt(lintIndex)).Split("|")
                        If strGeneralValues(0).Trim.ToUpper = "SIZE" Then
                            If strGeneralValues.Length = 3 Then
                                If CDbl(strGeneralValues(1)) > 400 AndAlso CDbl(strGeneralValues(2)) > 0 Then
                                    Me.Size = New Size(CInt(strGeneralValues(1)), CInt(strGeneralValues(2)))
                                End If
                            End If
                        ElseIf strGeneralValues(0).Trim.ToUpper = "LOCATION" Then
                            If strGeneralValues.Length = 3 Then
                                If CDbl(strGeneralValues(1)) > 0 AndAlso CDbl(strGeneralValues(2)) > 0 Then
                                    Me.Location = New Point(CInt(strGeneralValues(1)), CInt(strGeneralValues(2)))
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetLocationNPosition " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same "SIZE|w|h,LOCATION|x|y" line that SetLocationNPosition reads, with width
    ''' raised to at least 400 and height to at least 200. It writes nothing until load has finished
    ''' or when the ChartsData folder is missing.
    ''' </summary>
    Private Sub SaveLocationNPosition()
        Try
            If mblnLoaded Then
                If Directory.Exists(Application.StartupPath & "\ChartsData") Then
                    Dim pstrwritetext As New Text.StringBuilder
                    pstrwritetext.Append("SIZE")
                    pstrwritetext.Append("|")
                    If Me.Size.Width >= 400 Then
                        pstrwritetext.Append(Me.Size.Width)
                    Else
                        pstrwritetext.Append(400)
                    End If
                    pstrwritetext.Append("|")
                    If Me.Size.Height >= 200 Then
                        pstrwritetext.Append(Me.Size.Height)
                    Else
                        pstrwritetext.Append(200)
                    End If
                    pstrwritetext.Append(",")
                    pstrwritetext.Append("LOCATION")
                    pstrwritetext.Append("|")
                    pstrwritetext.Append(Me.Location.X)
                    pstrwritetext.Append("|")
                    pstrwritetext.Append(Me.Location.Y)
                    System.IO.File.WriteAllText(Application.StartupPath & "\ChartsData\" & gstrLocationNSizeFileName, pstrwritetext.ToString)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveLocationNPosition " & ex.Message)
        End Try
    End Sub

    Private Sub IsTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsTop.Click
        If Me.TopMost = False Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
    End Sub


    Private Sub frmChartsExe_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub


    ''' <summary>
    ''' Dropped text is split on "|" and its second part is used as a key. A one-second delay on a
    ''' task then runs the continuation on the window's context, which fills the search control from
    ''' that key.
    ''' </summary>
    Private Sub frmChartsExe_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

        Try
            Dim SelectedFieldInfo As String = CType(e.Data.GetData(GetType(String)), String)

            If Not String.IsNullOrWhiteSpace(SelectedFieldInfo) Then
                Dim lstrData As String() = SelectedFieldInfo.Split(CChar("|"))
                If lstrData.Length > 1 Then
                    Dim lstrKey As String = lstrData(1)
                    Task.Factory.StartNew(Sub()
                                              Thread.Sleep(1000)
                                          End Sub).ContinueWith(Sub()
                                                                    SyncLock Me
                                                                        Try
                                                                            Me.ctlScriptSearch.SetValuesFromKey(lstrKey)
                                                                        Catch ex As Exception

                                                                        End Try
                                                                    End SyncLock
                                                                End Sub, TaskScheduler.FromCurrentSynchronizationContext)
                End If
            End If
        Catch lExcept As Exception
            Logger.WriteLog("Error in Charts DragOver Handler ." & lExcept.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Hiding takes away the filter panel and each chart's option panel and makes every chart 30
    ''' pixels taller; showing reverses both and re-tiles. The call stack is checked so that nothing
    ''' happens when the click comes through TbFilter_Click.
    ''' </summary>
    Private Sub ShowNHideFormBorderNFilterPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowNHideFormBorderNFilterPanel.Click
        Dim lintDataViewGridHeight As Integer = 30

        Dim objframetrace = New StackTrace
        If Not objframetrace.ToString.Contains("TbFilter_Click") Then
            If Not ShowNHideFormBorderNFilterPanel.Checked Then
                mblnBorderRemoved = True
                Me.pnlFilter.Visible = False
                For Each lFrmTmp As Form In Me.MdiChildren
                    If lFrmTmp.GetType.Equals(GetType(frmChart)) Then
                        CType(lFrmTmp, frmChart).ShowHide_ChartOptionPanel = False
                        lFrmTmp.Height = lFrmTmp.Height + lintDataViewGridHeight
                        check4IpStates()
                    End If
                Next
            Else
                mblnBorderRemoved = False
                For Each lFrmTmp As Form In Me.MdiChildren
                    If lFrmTmp.GetType.Equals(GetType(frmChart)) Then
                        CType(lFrmTmp, frmChart).ShowHide_ChartOptionPanel = True
                        lFrmTmp.Height = lFrmTmp.Height - lintDataViewGridHeight
                        check4IpStates()
                    End If
                Next
                SetWindowStyle()
            End If
        End If

    End Sub

    Private Sub AddTabPage(ByVal sender As Object, ByVal pblShow As Boolean)


    End Sub

    ''' <summary>
    ''' Set here to record whether the filter panel and chart option panels are hidden.
    ''' </summary>
    Private mblnBorderRemoved As Boolean

End Class
End Namespace
