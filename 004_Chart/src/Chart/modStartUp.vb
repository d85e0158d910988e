' Startup module for the chart executable, plus helpers shared across the program. Main starts
' tracing and loads the BusinessLogic object from a binary file beside the executable. It keeps an
' optional key argument, creates the ChartsData folder, prepares the script collections and runs
' frmChartsExe. Public fields hold the loaded business logic, the tokens whose intraday files are
' described in Schema.ini, and the active chart key and type. Helpers convert dates to Julian day
' numbers, format prices by market and build matching name/value arrays, and GetValuesArray needs
' mobjBusinessLogic loaded by Main first.
Imports GUI.IGUIHelper
Imports Utilities.UtilitiesHelper
Imports System.IO
Imports Utilities
Imports System.Runtime.Serialization.Formatters.Binary
Imports Utilities.UtilitiesHelper.StructuresHelper
Imports Infrastructure

Namespace Chart
Friend Module modStartUp
    Public mobjSocketHelper As SocketHelper
    Public mobjBusinessLogic As Utilities.BusinessLogic
    Public mstrDataFile As String = "\BusinessLogic.data"
    Public Const CHARTBASEDBFILE As String = "\ChartBaseDB.db"
    Public Const INTRADAYBASEDBFILE As String = "\IntraDayData.db"
    Public Const CHARTCOLORS_FILE As String = "\ChartColors.txt"
    Public Const CHARTDBFILE As String = "\ChartsData"
    Public Const INTRADBFILE As String = "\ChartsData\IntraDayData"
    Public Const HISTORICALTBLNM As String = "tblhistoricalData"
    Public Const INTRADAYTBLNM As String = "tblIntraday"
    Public Const DISPLACEMENT_UPDATE As Integer = 6
    Public gintHighlightedDecInMBPMW As Integer = 2
    Public gobjOpenTokenColl As New ArrayList()
    Public gobjChartsColl As Hashtable
    Public mstrTitle As String = "Chart"
    Public mstrKeyValue As String = ""
    Public gfrmMdiMain As frmChartsExe
    Public Const FileExtention As String = ".TXT"
    Public Const INTRADAY_FOLDER As String = "\ChartsData\IntraDayData"
    Public Const HISTORICAL_FOLDER As String = "\ChartsData\Historical"
    ''' <summary>
    ''' Computed once when the module initialises, from the current culture's long date, so a
    ''' process still running after midnight keeps writing to the earlier day's folder.
    ''' </summary>
    Public INTRADAY_DATEWISE_FOLDER As String = "\ChartsData\IntraDayData\" & Now.ToLongDateString().ToString()
    Public HISTORICAL_DATEWISE_FOLDER As String = "\ChartsData\Historical\" & Now.ToLongDateString().ToString()
    Public gstrActiveChartKey As String = "" 'This holds the current active chart key which is clicked last.
    Public gstrActiveChartChartType As String = ""
    Public gstrLocationNSizeFileName As String = "ChartsLocationNPosition.txt"
    ''' <summary>
    ''' Counts elapsed days, fraction included, from 1 Jan of year 1 (tick 0) and adds that epoch's
    ''' Julian day. For example, 1 Jan 2000 00:00 is 730119 days after the epoch, giving about
    ''' 2451544.5.
    ''' </summary>
    Friend Function GetJulianDate(ByVal pdtmDate As DateTime) As Double
        Dim dtmAccess As New DateTime(1, 1, 1)
        Dim dtmSpan As TimeSpan
        Dim dtmSpanVal As Double
        dtmSpan = New TimeSpan(pdtmDate.Ticks - dtmAccess.Ticks)
        dtmSpanVal = dtmSpan.TotalDays + 1721425.50000001
        Return dtmSpanVal

    End Function
    ''' <summary>
    ''' When the main form is TopMost, its IsTop control is clicked before the box is shown, so the
    ''' dialog is not opened under a topmost window.
    ''' </summary>
    Public Function ShowMessageBox(ByVal text As String, ByVal caption As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icon As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
        If (Not gfrmMdiMain Is Nothing AndAlso gfrmMdiMain.TopMost = True) Then
            gfrmMdiMain.IsTop.PerformClick()
        End If
        Return MessageBox.Show(text, caption, buttons, icon)
    End Function
    ''' <summary>
    ''' Any exception from stopping the logger is swallowed, so callers can use this during shutdown
    ''' without a guard.
    ''' </summary>
    Public Sub StopDebuging()
        Try
            LogProcessor.GetInstance.StopLogger()
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub
    ''' <summary>
    ''' CType throws if the text is not numeric. "N" formatting adds group separators, which are
    ''' then removed: "1234.5" gives "1234.50" for equity and "1234.5000" for any other market.
    ''' </summary>
    Public Function getFormattedValue(ByVal pstrValue As String, ByVal pstrMkt As String) As String
        If pstrMkt = Constants.General.MKT_EQUITY_VALUE Then
            Return CType(pstrValue, Double).ToString("N2").Replace(",", "")
        Else
            Return CType(pstrValue, Double).ToString("N4").Replace(",", "")
        End If
    End Function
    Friend Class NewsItem
        Public Property ScripCode() As String
        Public Property NewsHeadline() As String
        Public Property NewsData() As String
        Public Property NewsTime() As DateTime

        ''' <summary>
        ''' Julian day of NewsTime, on the same scale as GetJulianDate.
        ''' </summary>
        Public ReadOnly Property GetJTime() As Double
            Get
                Return modStartUp.GetJulianDate(NewsTime)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Positions used by both GetNamesArray and GetValuesArray. ARRAY_SIZE is 4, but both arrays
    ''' carry two extra blank slots, six entries in all.
    ''' </summary>
    Public Enum Parameters
        Token = 0
        ChartType = 1
        MaxID = 2
        Symbol = 3
        ARRAY_SIZE
    End Enum
    ''' <summary>
    ''' Inserts happen in ascending index order, so each one appends. The two blank entries pad the
    ''' list to line up with the six-slot array from GetValuesArray.
    ''' </summary>
    Public Function GetNamesArray() As ArrayList
        Dim objArrayList As ArrayList = New ArrayList()

        objArrayList.Insert(Parameters.Token, "Token")
        objArrayList.Insert(Parameters.ChartType, "ChartType")
        objArrayList.Insert(Parameters.MaxID, "MaxID")
        objArrayList.Insert(Parameters.Symbol, "Symbol")
        objArrayList.Add("")
        objArrayList.Add("")

        Return objArrayList
    End Function
    ''' <summary>
    ''' The token list holds "|"-separated entries, each split on "^", and only the first entry is
    ''' examined. It needs at least three "^" fields, or indexing throws.
    ''' </summary>
    Public Function GetValuesArray(ByVal pstrTokenList As String, ByVal pstrChartType As String, ByVal pstrMaxID As String) As String()
        Dim strArray(5) As String
        Dim objScriptDetails As IScript
        Dim parrTokenList() As String
        Dim parrToken() As String
        Dim strSymbol As String = ""
        Dim objIndices As Utilities.UtilitiesHelper.Indices

        parrTokenList = pstrTokenList.Split("|"c)
        parrToken = parrTokenList(0).Split("^"c)
        ' A third field of "0" marks an index. The first field is its id in gobjIndicesById, and
        ' the symbol slot becomes "INDEX".
        If parrToken(2) = "0" Then
            strSymbol = "INDEX"
            objIndices = CType(mobjBusinessLogic.ScriptDetails.gobjIndicesById(parrToken(0)), Utilities.UtilitiesHelper.Indices)
            If Not objIndices Is Nothing Then
                ' Replaces every occurrence of the first entry's text with the index name plus the
                ' same two fields, e.g. "101^2^0|..." becomes "Name^2^0|...". If the index is not
                ' found, the token slot stays Nothing.
                strArray(Parameters.Token) = pstrTokenList.Replace(parrTokenList(0), objIndices.Name & "^" & parrToken(1) & "^" & parrToken(2))
            End If
        Else
            ' Lookup takes field 1 as Integer, field 0 as Long and field 2 as Integer. The token
            ' list is stored unchanged whether or not a script is found.
            objScriptDetails = mobjBusinessLogic.ScriptDetails.GetScript(CInt(parrToken(1)), CLng(parrToken(0)), CInt(parrToken(2)))
            If Not objScriptDetails Is Nothing Then
                strSymbol = objScriptDetails.Symbol
                ' Only the symbol's first character is kept. A script that is not found leaves the
                ' symbol empty.
                strSymbol = strSymbol.Substring(0, 1)
            End If
            strArray(Parameters.Token) = pstrTokenList
        End If
        strArray(Parameters.ChartType) = pstrChartType
        strArray(Parameters.MaxID) = pstrMaxID
        strArray(Parameters.Symbol) = strSymbol
        strArray(4) = ""
        strArray(5) = ""

        Return strArray
    End Function

    ''' <summary>
    ''' Ordinal positions of the historical table columns, used as indexes into GetHistColNames.
    ''' NoOFColumns equals 9.
    ''' </summary>
    Public Enum HistTblColums
        Id '0
        HistToken 'Index 1, column value HistToken
        HistDate 'Index 2
        HistOpen
        HistHigh
        HistLow
        HistClose
        HistVolume
        HistLtp '8
        NoOFColumns
    End Enum
    Public Function GetHistColNames() As String()
        ' Nine slots, 0 to 8, one per HistTblColums member before NoOFColumns.
        Dim strArray(8) As String

        strArray(HistTblColums.Id) = HistTblColName.id
        strArray(HistTblColums.HistToken) = HistTblColName.Histtoken
        strArray(HistTblColums.HistDate) = HistTblColName.HistDate
        strArray(HistTblColums.HistOpen) = HistTblColName.HistOpen
        strArray(HistTblColums.HistHigh) = HistTblColName.HistHigh
        strArray(HistTblColums.HistLow) = HistTblColName.HistLow
        strArray(HistTblColums.HistClose) = HistTblColName.HistClose
        strArray(HistTblColums.HistVolume) = HistTblColName.HistVolume
        strArray(HistTblColums.HistLtp) = HistTblColName.HistLtp

        Return strArray
    End Function

    ''' <summary>
    ''' One price bar: its date, open/high/low/close, volume and last traded price.
    ''' </summary>
    Friend Structure BarData
        Public jDateVal As DateTime
        Public OpenPrice As Double
        Public HighPrice As Double
        Public LowPrice As Double
        Public ClosePrice As Double
        Public Volume As Double
        Public Ltp As Double
    End Structure
    ''' <summary>
    ''' Builds Schema.ini text. The passed lines of "[file]" headers are followed by one block of
    ''' settings: a header row, comma-delimited format, and five columns ID, INTRATOKEN, INTRADATE,
    ''' INTRAVOLUME and INTRALTP.
    ''' </summary>
    Private Function GetSchema(ByVal pstrFileNames As String) As String
        Dim sb As New Text.StringBuilder

        sb.Append(pstrFileNames)
        sb.Append(vbNewLine)
        sb.Append("ColNameHeader=True")
        sb.Append(vbNewLine)
        sb.Append("Format=CSVDelimited")
        sb.Append(vbNewLine)
        sb.Append("Col1=ID Long")
        sb.Append(vbNewLine)
        sb.Append("Col2=INTRATOKEN Text Width 62")
        sb.Append(vbNewLine)
        sb.Append("Col3=INTRADATE Text Width 62")
        sb.Append(vbNewLine)
        sb.Append("Col4=INTRAVOLUME Text Width 30")
        sb.Append(vbNewLine)
        sb.Append("Col5=INTRALTP Text Width 30")

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Rewrites Schema.ini so that it lists the new token's file first, then every token already
    ''' opened. The token is recorded only after a successful write, so a failed write is retried on
    ''' the next call. Errors are logged, not rethrown.
    ''' </summary>
    Public Sub UpdateSchema(ByVal pstrToken As String)
        Dim objStmWriter As StreamWriter = Nothing
        Dim sb As New Text.StringBuilder

        Try

            'To avoid multiple schema updation.
            If gobjOpenTokenColl.Contains(pstrToken) Then
                Exit Sub
            End If

            sb.Append("[" & pstrToken & ".TXT]")
            For intPtr As Integer = 0 To gobjOpenTokenColl.Count - 1
                sb.Append(vbNewLine)
                sb.Append("[" & gobjOpenTokenColl.Item(intPtr) & FileExtention & "]")
            Next
            ' INTRADAY_DATEWISE_FOLDER already starts with a backslash. The StreamWriter replaces
            ' the whole file, and it throws, and the error is logged, if today's folder does not
            ' exist.
            objStmWriter = New StreamWriter(System.Windows.Forms.Application.StartupPath & "\" & INTRADAY_DATEWISE_FOLDER & "\Schema.ini")
            objStmWriter.WriteLine(GetSchema(sb.ToString))
            objStmWriter.Close()
            gobjOpenTokenColl.Add(pstrToken)

        Catch ex As Exception
            Logger.WriteLog("Error in UpdateSchema " & ex.Message)
        Finally
            If Not (objStmWriter Is Nothing) Then
                objStmWriter.Close()
                objStmWriter = Nothing
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: logging starts first so failures can be recorded, and the business logic must
    ''' be loaded before its script collections are prepared and the form runs. Any exception is
    ''' logged and shown, not rethrown.
    ''' </summary>
    <STAThread>
    Public Sub Main(ByVal args() As String)
        Try
            Dim objBinaryFormatter As BinaryFormatter
            Dim objFileStream As FileStream

            InitializeLogger()
            ' If the data file is missing, mobjBusinessLogic stays Nothing and Main stops below
            ' with a message.
            If (File.Exists(System.Windows.Forms.Application.StartupPath & mstrDataFile) = True) Then

                objFileStream = New FileStream(System.Windows.Forms.Application.StartupPath & mstrDataFile, FileMode.Open)
                Try
                    objBinaryFormatter = New BinaryFormatter
                    mobjBusinessLogic = CType(objBinaryFormatter.Deserialize(objFileStream), Utilities.BusinessLogic)
                Finally
                    ' The stream is closed in Finally so the file is released even if
                    ' deserialization throws. The exception still reaches the outer Catch.
                    If Not objFileStream Is Nothing Then
                        objFileStream.Flush()
                        objFileStream.Close()
                        objFileStream = Nothing
                    End If
                End Try
            End If

            ' Only the first command-line argument is used, and it is stored as mstrKeyValue.
            If args.Length > 0 Then
                mstrKeyValue = args(0)
            End If

            If Directory.Exists(System.Windows.Forms.Application.StartupPath & CHARTDBFILE) = False Then
                Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath & CHARTDBFILE)
            End If

            If mobjBusinessLogic Is Nothing Then
                Logger.WriteLog("Business Logic object is null")
                MessageBox.Show("Business Logic cant be null, please reopen the chart.", "Error while chart initialization", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'To avoid chart initialization to user theme of previous chart.
            GUI.cmpForm.LoadBackColor()

            ' Both collections are prepared before the form is created, on the deserialized
            ' business logic.
            mobjBusinessLogic.ScriptDetails.InitializeCollections()
            mobjBusinessLogic.ScriptDetails.InitializeSpreadTokenCollection()
            Application.Run(New frmChartsExe)
        Catch ex As Exception
            'Catch unhandled exceptions here.
            Logger.WriteLog("Error in Main Function." & ex.Message)
            Logger.WriteLog("Stack Trace " & ex.StackTrace)
            ' Goes through ShowMessageBox so a topmost main form is handled, although it is
            ' normally Nothing at this point.
            ShowMessageBox("Unable to start chart " & vbNewLine & ex.Message, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' The trace file name is set on the TraceLogger before StartLogger is called.
    ''' </summary>
    Private Sub InitializeLogger()
        'Starts the logger
        Dim objLogProcessor As LogProcessor = LogProcessor.GetInstance
        objLogProcessor.CurrentLogger = TraceLogger.GetInstance
        CType(objLogProcessor.CurrentLogger, TraceLogger).TRACE_FILE_NAME = "ChartTraceLog"
        objLogProcessor.StartLogger(False)
    End Sub
    ''' <summary>
    ''' Column names of the intraday text data, as used in the Schema.ini column list.
    ''' </summary>
    Public Class IntraTblColName
        Public Shared id As String = "ID"
        Public Shared IntraDate As String = "INTRADATE"
        Public Shared IntraVolume As String = "INTRAVOLUME"
        Public Shared IntraLtp As String = "INTRALTP"
    End Class

    ''' <summary>
    ''' Column names for the historical table, gathered by GetHistColNames in HistTblColums order.
    ''' </summary>
    Public Class HistTblColName
        Public Shared id As String = "id"
        Public Shared Histtoken As String = "HISTTOKEN"
        Public Shared HistDate As String = "HISTDATE"
        Public Shared HistOpen As String = "HISTOPEN"
        Public Shared HistHigh As String = "HISTHIGH"
        Public Shared HistLow As String = "HISTLOW"
        Public Shared HistClose As String = "HISTCLOSE"
        Public Shared HistVolume As String = "HISTVOLUME"
        Public Shared HistLtp As String = "HISTLTP"
    End Class
End Module
End Namespace
