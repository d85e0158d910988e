' Produces the delimited text a list screen displays: column definitions come from a screens
' database, the user's chosen columns from a per-user database, and the rows from a SELECT built
' over the screen's table and run on a connection supplied through the GetDatabaseConnection
' event. ProcessHeaderData drives the flow and leaves the result in FullData. It reloads
' definitions and rebuilds the header only while mblnColumnsSettings_Changed is set, then either
' runs the query or turns one broadcast record into a row. GetDataString formats each cell,
' decoding packed "$...$" values through GetValueForSpecialFields and GetValue with contract and
' LTP lookups, and appends a total row for aggregate columns. GetPreEditUserScreenFields and
' SetPreEditUserScreenFields read out and rewrite the user's column layout for editing, while the
' nested ScreenField type carries each column's metadata, decodes its packed type digits and
' offers helpers that rewrite SQL Server expressions for SQLite.
Imports System.Text
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports RecordSplitter
Imports Constants
Imports System.Data.SqlClient
Imports Infrastructure

Namespace LocalDb
Public Class ScreenSQL

#Region " Enums "

  ''' <summary>
  ''' Ordinals of the UserScreenFields columns in table order. SetPreEditUserScreenFields and
  ''' GetUserScreenFieldsQuery index edited records by these same positions: 0 id, 1 user, 3 screen,
  ''' 4 field, 5 position, 7 created at, 12 FIELD3 and 14 row state. The record layout and this
  ''' order must stay in step.
  ''' </summary>
  Private Enum UserScreenFields As Integer
    USFID = 0
    USFUSID
    USFModeId
    USFSCRID
    USFSFID
    USFPosition
    USFCreatedBy
    USFCreatedAt
    USFLastUpdatedBy
    USFLastUpdatedAt
    USFFIELD1
    USFFIELD2
    USFFIELD3
    USFFIELD4
    USFROWSTATE
  End Enum

#End Region

#Region "Contracts"
  ''' <summary>
  ''' Written into USFModeId by both INSERT builders for every user column row this class creates.
  ''' </summary>
  Private THICK_CLIENT As Integer = 1
#End Region

#Region "Events"
  ''' <summary>
  ''' Shared by every instance. While True, GetScreenData and GetScreenFieldsData query the screens
  ''' database again on each call instead of keeping what they already loaded.
  ''' </summary>
  Public Shared gbln_ForceFullDatabase_Search As Boolean = True
  ''' <summary>
  ''' The handler must assign the ByRef connection for the given screen id. If it leaves it Nothing,
  ''' ProcessHeaderData sends a header with no data rows.
  ''' </summary>
  Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
#End Region

#Region " Class Variables "

  ''' <summary>
  ''' SELECT text built by GetScreenQuery and executed by GetDataString; kept so that a failure can
  ''' be logged together with the query.
  ''' </summary>
  Private mstrScreenQuery As String
  ''' <summary>
  ''' Number of records in the data part, including the total row GetDataString appends. SetHeader
  ''' writes both this value and this value minus one into the header.
  ''' </summary>
  Private mintDataRows As Integer
  Private mstrDataString As String
  ''' <summary>
  ''' Last complete payload. A failed ProcessHeaderData leaves the previous value in place.
  ''' </summary>
  Private mstrReturnString As String
  Private mlngUsId As Long
  Private mintScreenId As Long
  Private mobjScreensConn As SqlConnection
  Private mobjUserScreenFieldsConn As SqlConnection
  ''' <summary>
  ''' SFIDs collected through RemoveUserScreenFields, created on first use and kept free of
  ''' duplicates. DontShow_UserScreenField removes these SFIDs from the user's columns.
  ''' </summary>
  Private mobjRemoveSFIDs As ArrayList
  Private mblnSummaryTypeIsPresent As Boolean
  Private mblnsummaryType As Boolean
  Private mblnAggregateFunctionIsPresent As Boolean
  ''' <summary>
  ''' Starts empty, so the first GetScreenData call always queries, whatever
  ''' gbln_ForceFullDatabase_Search holds.
  ''' </summary>
  Private mstrSCRTable As String = ""
  ''' <summary>
  ''' Screen-level filter read from the screens table. GetScreenQuery ANDs it after any filter the
  ''' caller supplies.
  ''' </summary>
  Private mstrSCRWhereClause As String
  ''' <summary>
  ''' The names~formats~widths~positions block built by GetHeaderInfo; SetHeader prefixes it with
  ''' the counts.
  ''' </summary>
  Private mstrHeaderPartial As String
  Private mstrHeaderFull As String
  ''' <summary>
  ''' Field definitions keyed by the trimmed SFID as a string. Every lookup must convert the SFID to
  ''' String so that it matches these keys.
  ''' </summary>
  Private mobjScreenFieldsHashColl As Hashtable = New Hashtable()
  ''' <summary>
  ''' All active field definitions of the screen in position order, rebuilt by GetScreenFieldsData.
  ''' </summary>
  Private mobjScreenFieldsColl As New InheritedList.LocalDb.ScreenFieldsArraylistSQL()
  ''' <summary>
  ''' The user's chosen columns in position order. This order drives the SELECT list, the header,
  ''' the DataTable columns and every data row.
  ''' </summary>
  Private mobjUserScreenFieldsColl As New ArrayList()
  ''' <summary>
  ''' Reused table whose columns GetHeaderInfo creates in user column order. GetDataString copies
  ''' reader values into it by ordinal, so the query and the table must keep the same column order.
  ''' </summary>
  Private mobjDtResult As New DataTable()
  ''' <summary>
  ''' Count of table columns past the last formatted one: GetDataString formats indexes 0 through
  ''' Columns.Count minus this value. With 10 user columns and a value of 1 it stops at 9. The net
  ''' position view has 14 columns and a value of 5, so it also stops at 9 and leaves its four extra
  ''' columns out of the row text.
  ''' </summary>
  Private mintDtTblLastColIndx As Int16 = 1
  ''' <summary>
  ''' Shared lookup used by GetValueForSpecialFields and GetValue for exchange, market and segment
  ''' conversion. It must be set before data containing those fields is formatted.
  ''' </summary>
  Private Shared mobjUtilityEMS As UtilitiesHelper.UtilityEMS
  ''' <summary>
  ''' When True, the next ProcessHeaderData reloads all definitions and rebuilds the header before
  ''' it queries.
  ''' </summary>
  Public mblnColumnsSettings_Changed As Boolean = True
#End Region

#Region "Constructor"
  ''' <summary>
  ''' Only stores the ids and opens the two connections; definitions load lazily on the first
  ''' ProcessHeaderData or property access. The user-specific database is opened relative to the
  ''' application's startup folder.
  ''' </summary>
  Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SqlConnection, ByRef pobjUserScreenFieldConn As SqlConnection)
    mlngUsId = plngUsId
    mintScreenId = pintScreenId
    mobjScreensConn = pobjScreensConn
    mobjUserScreenFieldsConn = pobjUserScreenFieldConn
    LocalDbUtilitySQL.OpenDatabase(mobjScreensConn, Constants.General.DATABASE_SCREENS, False)
    LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, System.Windows.Forms.Application.StartupPath, "")
  End Sub
#End Region

#Region "Public Property"
  Private mobjNameLocationMap As Hashtable
  ''' <summary>
  ''' Maps an upper-cased display name to a field position, held as a string, in a broadcast record.
  ''' GetBroadcastMessageToListViewRecord reads it, so it must be set before a RecordHelper is
  ''' passed to ProcessHeaderData.
  ''' </summary>
  Public WriteOnly Property NameLocationMap() As Hashtable
    Set(ByVal Value As Hashtable)
      mobjNameLocationMap = Value
    End Set
  End Property
  ''' <summary>
  ''' Marks the settings as changed, so the next ProcessHeaderData rereads screen, field and user
  ''' column data.
  ''' </summary>
  Public Sub ColumnSettingChanged()
    mblnColumnsSettings_Changed = True
  End Sub
  ''' <summary>
  ''' GetScreenData overwrites this from the SCRSUMMARYTYPE column when the screens table has one.
  ''' GetScreenFieldsData reads it to decide whether aggregate function names are loaded.
  ''' </summary>
  Public Property SummaryType() As Boolean
    Get
      Return mblnsummaryType
    End Get
    Set(ByVal Value As Boolean)
      mblnsummaryType = Value
    End Set
  End Property
  ''' <summary>
  ''' Triggers a load when the list is empty. The list returned is the live internal collection, so
  ''' a caller that modifies it changes what this class uses.
  ''' </summary>
  Public ReadOnly Property ScreenFieldsArray() As ArrayList
    Get
      If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
        GetScreenData()
        GetScreenFieldsData()
      End If
      Return mobjScreenFieldsColl
    End Get
  End Property
  Public ReadOnly Property ScreenFieldsHash() As Hashtable
    Get
      If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
        GetScreenData()
        GetScreenFieldsData()
      End If
      Return mobjScreenFieldsHashColl
    End Get
  End Property
  Public Shared Property UtilityEMS() As UtilitiesHelper.UtilityEMS
    Get
      Return mobjUtilityEMS
    End Get
    Set(ByVal Value As UtilitiesHelper.UtilityEMS)
      mobjUtilityEMS = Value
    End Set
  End Property
  ''' <summary>
  ''' Compares the value with every definition's display name, trimmed and case-insensitive, and
  ''' keeps the SFID of the first match the Hashtable enumerator yields. No match leaves the SFID at
  ''' 0, so nothing is recorded. Errors, including a Nothing value, are logged rather than raised.
  ''' </summary>
  Public WriteOnly Property RemoveUserScreenFields() As String
    Set(ByVal Value As String)
      Try
        Dim lint_SFID As Integer
        Dim lobj_Enum As IDictionaryEnumerator

        lobj_Enum = ScreenFieldsHash.GetEnumerator()
        While lobj_Enum.MoveNext()
          If Value.Trim.ToUpper = CType(CType(lobj_Enum.Current, DictionaryEntry).Value, ScreenSQL.ScreenField).DisplayName.Trim.ToUpper Then
            lint_SFID = CType(CType(lobj_Enum.Current, DictionaryEntry).Value, ScreenSQL.ScreenField).SFId
            Exit While
          End If
        End While

        If lint_SFID > 0 Then
          If mobjRemoveSFIDs Is Nothing Then
            mobjRemoveSFIDs = New ArrayList()
          End If
          If Not mobjRemoveSFIDs.Contains(lint_SFID) Then
            mobjRemoveSFIDs.Add(lint_SFID)
          End If
        End If
      Catch ex As Exception
        Logger.WriteLog("Error while Collecting SFID to Remove" & ex.Message)
      End Try
    End Set
  End Property
  ''' <summary>
  ''' Holds the header, a "~" and the data rows from the last ProcessHeaderData.
  ''' </summary>
  Public ReadOnly Property FullData() As String
    Get
      Return mstrReturnString
    End Get
  End Property
#End Region

#Region " Public Methods "


  ''' <summary>
  ''' The layout is "0||rows|columns|rows-1~" followed by the partial header. With 5 user columns
  ''' and 3 query rows plus the total row, mintDataRows is 4 and the header starts "0||4|5|3~".
  ''' Always returns True.
  ''' </summary>
  Private Function SetHeader() As Boolean
    Dim lstr_HeaderData As New StringBuilder()
    lstr_HeaderData.Append(0)
    lstr_HeaderData.Append("||")
    lstr_HeaderData.Append(mintDataRows)
    lstr_HeaderData.Append("|")
    lstr_HeaderData.Append(mobjUserScreenFieldsColl.Count)
    lstr_HeaderData.Append("|")
    lstr_HeaderData.Append(mintDataRows - 1)
    lstr_HeaderData.Append("~")
    lstr_HeaderData.Append(mstrHeaderPartial)
    mstrHeaderFull = lstr_HeaderData.ToString()
    Return True
  End Function
  ''' <summary>
  ''' Entry point for a refresh. While mblnColumnsSettings_Changed is set it reloads, in this order,
  ''' the screen row, the field definitions, default user columns when the user has none, the user
  ''' columns and the header; each step reads state the previous one stored. Any exception is
  ''' logged, and FullData keeps its earlier value.
  ''' </summary>
  Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

    Dim lobjDatabaseConn As SqlConnection = Nothing
    Try
      If mblnColumnsSettings_Changed Then
        ' GetScreenData returns False when it skipped a cached load, and the field definitions are
        ' then kept as they are too.
        If GetScreenData() Then
          GetScreenFieldsData()
        End If
        If Not IsDataInUserScreenFields() Then
          FillDataInUserScreenFieldsTable()
        End If
        GetUserScreenFieldsData()
        GetHeaderInfo()
        ' Cleared only after every load step ran without throwing. An exception above leaves it
        ' set, so the next call retries the reload.
        mblnColumnsSettings_Changed = False
      End If
      ' With no record, the rows come from the database. With a record, one row is built from the
      ' broadcast message and no query runs.
      If pobjRecordHelper Is Nothing Then
        mstrScreenQuery = ""
        mstrScreenQuery = GetScreenQuery(pstrWhereClause)
        ' The handler chooses the connection for this screen id; GetDataString locks on it while
        ' reading.
        RaiseEvent GetDatabaseConnection(lobjDatabaseConn, mintScreenId)
        mstrDataString = ""
        If Not lobjDatabaseConn Is Nothing Then
          mstrDataString = GetDataString(lobjDatabaseConn)
        Else
          mstrDataString = ""
        End If
      Else

        '---------- This method is called when the autobroadcast msg is verified---------------

        mstrDataString = GetBroadcastMessageToListViewRecord(pobjRecordHelper)
        mintDataRows = 1
      End If
      SetHeader()
      ' Both the header and the rows use "~" as a separator, so a reader must rely on the row
      ' count in the header to tell where the header ends.
      mstrReturnString = (mstrHeaderFull & "~" & mstrDataString)
    Catch ex As Exception
      Logger.WriteLog(" Error in ProcessData() : " & ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Builds one "|"-separated row in user column order from record 0 of the broadcast. Each
  ''' column's display name, or its Name when the display name is blank, is looked up in
  ''' NameLocationMap, and a positive position copies that field. Otherwise only a few net position
  ''' columns are composed from fixed positions, and the rest stay empty. A failure in one column is
  ''' logged and the loop moves on; a failure outside the loop returns an empty string.
  ''' </summary>
  Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordHelper) As String
    Try
      Dim lintLastField As Int16
      Dim lstrMessage As String
      Dim lobjMessage As New StringBuilder
      lintLastField = CShort(Me.mobjUserScreenFieldsColl.Count - 1)
      For lintCnt As Int32 = 0 To lintLastField
        Try
          Dim lintTempCnt As Int32
          Dim lstrDispName As String
          Dim lstrMapLoc As String
          lstrDispName = CType(mobjUserScreenFieldsColl(lintCnt), ScreenSQL.ScreenField).DisplayName.ToUpper()
          If lstrDispName Is Nothing OrElse lstrDispName.Trim.Length = 0 Then lstrDispName = CType(mobjUserScreenFieldsColl(lintCnt), ScreenSQL.ScreenField).Name.ToUpper()

          ' Keys of NameLocationMap must be upper case, because the name is upper-cased before the
          ' lookup.
          lstrMapLoc = mobjNameLocationMap(lstrDispName.ToUpper())
          ' A non-numeric map value makes CInt throw, and that column is then logged and skipped.
          If Not lstrMapLoc Is Nothing AndAlso lstrMapLoc.Trim().Length > 0 AndAlso CInt(lstrMapLoc) > 0 Then
            'Auto broadcast Message received.
            lintTempCnt = CInt(lstrMapLoc)

            If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrDispName.Trim.ToUpper = "P/L" Then
              lobjMessage.Append(pobjRecordHelper.getField(0, lintTempCnt))
            Else
              lobjMessage.Append(pobjRecordHelper.getField(0, lintTempCnt))
            End If
          Else
            If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrDispName.Trim.ToUpper = "UNIQUE IDENTIFIER" Then
              ' A composite value of six fields from fixed positions of record 0, joined with "^".
              lobjMessage.Append(pobjRecordHelper.getField(0, 7) & "^" & pobjRecordHelper.getField(0, 3) & "^" & pobjRecordHelper.getField(0, 6) & "^" & pobjRecordHelper.getField(0, 4) & "^" & pobjRecordHelper.getField(0, 25) & "^" & pobjRecordHelper.getField(0, 58))
            ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrDispName.Trim.ToUpper = "CMP IDENTIFIER" Then
              lobjMessage.Append(pobjRecordHelper.getField(0, 7) & "^" & pobjRecordHelper.getField(0, 3) & "^" & pobjRecordHelper.getField(0, 6))
            ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION AndAlso lstrDispName.Trim.ToUpper = "DEALER ID" Then
              lobjMessage.Append(pobjRecordHelper.getField(0, 58))
            Else
              lobjMessage.Append("")
            End If
          End If
          ' No separator follows the last column, unlike rows from GetDataString, which end with
          ' "|".
          If lintCnt <> lintLastField Then
            lobjMessage.Append("|")
          End If
        Catch ex As Exception
          Logger.WriteLog(" Error in GetBroadcastMessageToListViewRecord while constructing Message " & ex.Message)
        End Try
      Next
      lstrMessage = lobjMessage.ToString()
      Return lstrMessage
    Catch ex As Exception
      Return ""
    End Try
  End Function
#End Region

#Region "Private Methods"

  ''' <summary>
  ''' For each SFID in mobjRemoveSFIDs, removes the first user column with that SFID. Exit For is
  ''' required because the inner bound is fixed when the loop starts, so continuing after RemoveAt
  ''' would read past the end of the shrunk list.
  ''' </summary>
  Private Sub DontShow_UserScreenField()
    Dim lintInnerCntr As Integer
    If Not mobjUserScreenFieldsColl Is Nothing AndAlso Not mobjRemoveSFIDs Is Nothing Then
      For lintCnt As Integer = 0 To mobjRemoveSFIDs.Count - 1
        For lintInnerCntr = 0 To mobjUserScreenFieldsColl.Count - 1
          If CType(mobjUserScreenFieldsColl(lintInnerCntr), ScreenSQL.ScreenField).SFId = mobjRemoveSFIDs(lintCnt) Then
            mobjUserScreenFieldsColl.RemoveAt(lintInnerCntr)
            Exit For
          End If
        Next
      Next
    End If
  End Sub
  ''' <summary>
  ''' Builds four parallel lists from the user columns (display names, format codes, widths,
  ''' positions) and joins them with "~" into mstrHeaderPartial. It also recreates the result
  ''' table's columns in the same order, so GetDataString can fill them by ordinal.
  ''' </summary>
  Private Sub GetHeaderInfo()
    Dim lintColCount As Integer
    Dim objScreenField As ScreenSQL.ScreenField
    Dim lstrDisplayNames As New StringBuilder()
    Dim lstrFormatInfo As New StringBuilder()
    Dim lstrWidth As New System.Text.StringBuilder()
    Dim lstrPosition As New System.Text.StringBuilder()
    Dim lstrColumnInfo As New StringBuilder()
    lintColCount = mobjUserScreenFieldsColl.Count
    If Not mobjDtResult Is Nothing Then
      ' Columns are dropped and recreated on every rebuild, so a changed column set never keeps
      ' stale columns.
      mobjDtResult.Columns.Clear()
    End If
    For intCount As Integer = 0 To lintColCount - 1
      Try

        objScreenField = CType(mobjUserScreenFieldsColl(intCount), ScreenSQL.ScreenField)
        lstrDisplayNames.Append(objScreenField.DisplayName)
        lstrFormatInfo.Append(objScreenField.FormatInfo)
        lstrWidth.Append(objScreenField.Width)
        lstrPosition.Append(objScreenField.Position)
        If (lintColCount - 1 <> intCount) Then
          lstrDisplayNames.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
          lstrFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
          lstrWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
          lstrPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
        End If
        ' DataTable column names must be unique. A duplicate display name throws here, is logged,
        ' and that column is then missing from the table.
        If (mobjDtResult.Columns.Count <> lintColCount) Then
          mobjDtResult.Columns.Add(objScreenField.DisplayName, GetType(System.String))
        End If
      Catch ex As Exception
        Logger.WriteLog(" Error in GetHeaderInfo : " & ex.Message)
      End Try
    Next
    ' The net position view carries four extra start-of-day columns at the end of every query row.
    ' They get table columns here but no header entry, and the offset of 5 keeps them out of the
    ' formatted row.
    If mintScreenId = Constants.General.VIEW_VVNETPOSITON_ID Then
      mobjDtResult.Columns.Add("SDBuyQuantity", GetType(System.String))
      mobjDtResult.Columns.Add("SDBuyAmount", GetType(System.String))
      mobjDtResult.Columns.Add("SDSellAmount", GetType(System.String))
      mobjDtResult.Columns.Add("SDSellQuantity", GetType(System.String))
      mintDtTblLastColIndx = 5
    End If
    lstrColumnInfo.Append(lstrDisplayNames.ToString())
    lstrColumnInfo.Append("~")
    lstrColumnInfo.Append(lstrFormatInfo.ToString())
    lstrColumnInfo.Append("~")
    lstrColumnInfo.Append(lstrWidth.ToString())
    lstrColumnInfo.Append("~")
    lstrColumnInfo.Append(lstrPosition.ToString())
    mstrHeaderPartial = lstrColumnInfo.ToString()
  End Sub
  ''' <summary>
  ''' Runs mstrScreenQuery and turns the rows into "~"-separated records of "|"-terminated formatted
  ''' cells. It then appends one total row built from columns whose function type is SUM, AVG,
  ''' COUNT, MIN or MAX. Along the way it switches the Field3 format flag of some aggregate columns
  ''' per row and, for the net position view, stores each row's start-of-day values. Returns an
  ''' empty string on failure.
  ''' </summary>
  Private Function GetDataString(ByRef pobjDatabaseConn As SqlClient.SqlConnection) As String
    Dim lDblCalValue As Double
    Dim lobjDataAdapter As SqlDataReader = Nothing
    Dim lobjCommand As SqlClient.SqlCommand = Nothing
    Dim lDtResult As DataTable = Nothing
    Dim lobjScreenField As ScreenSQL.ScreenField = Nothing
    Dim lobjRecord As New StringBuilder()
    ' These arrays have Count + 1 slots because a VB array bound is an upper index; each column
    ' index has its own slot. larySumToAvg keeps each running aggregate as a string, and Nothing
    ' means no value has been seen yet.
    Dim larySumToAvg(mobjUserScreenFieldsColl.Count) As String
    ' Number of non-zero values seen for each average column; this is the divisor for the total
    ' row.
    Dim laryCountToAvg(mobjUserScreenFieldsColl.Count) As Int32
    ' A non-zero entry marks an average column. It stores the index plus one, so column 0 can be
    ' marked too.
    Dim laryIndex(mobjUserScreenFieldsColl.Count) As Int32
    Dim lintInstNameLoc As Int32
    Dim lintSegLoc As Int32
    Dim lstrValue As String
    Dim lstrPrecision As String
    Dim htTotalRow As New Hashtable()
    Try
      Dim lstrGroupByValue As String
      Dim ldtRow As DataRow

      Dim llngFieldCount As Short
      Dim lintColCounter2 As Integer
      ' Every caller that locks the same connection object is serialised here, because the reader
      ' and the table refill must not interleave.
      SyncLock pobjDatabaseConn
        Try
          lobjCommand = pobjDatabaseConn.CreateCommand()
          lobjCommand.CommandText = mstrScreenQuery
          lobjDataAdapter = lobjCommand.ExecuteReader()
          mobjDtResult.Rows.Clear()
          If Not (lobjDataAdapter Is Nothing) Then
            While (lobjDataAdapter.Read())
              ldtRow = mobjDtResult.NewRow()
              For llngFieldCount = 0 To lobjDataAdapter.FieldCount - 1
                ' Values are copied by ordinal, so the query must not return more columns than
                ' mobjDtResult has.
                ldtRow(llngFieldCount) = lobjDataAdapter.GetValue(llngFieldCount)
              Next
              mobjDtResult.Rows.Add(ldtRow)
            End While
          End If
        Catch odbException As Exception
          ' A failure whose message contains "NETWORK ERROR" is retried once after a 10 ms pause,
          ' reopening the connection if it has closed. Any other failure clears the rows and is
          ' rethrown to the outer handler, which logs the query and returns an empty string.
          If UCase(odbException.Message).IndexOf("NETWORK ERROR") > -1 Then
            Logger.WriteLog("Network Err occurred to query rpt ")
            Threading.Thread.Sleep(10)
            If pobjDatabaseConn.State = ConnectionState.Closed Then
              pobjDatabaseConn.Open()
            End If
            lobjCommand = pobjDatabaseConn.CreateCommand()
            lobjCommand.CommandText = mstrScreenQuery
            lobjDataAdapter = lobjCommand.ExecuteReader()
            mobjDtResult.Rows.Clear()
            If Not (lobjDataAdapter Is Nothing) Then
              While (lobjDataAdapter.Read())
                ldtRow = mobjDtResult.NewRow()
                For llngFieldCount = 0 To lobjDataAdapter.FieldCount - 1
                  ldtRow(llngFieldCount) = lobjDataAdapter.GetValue(llngFieldCount)
                Next
                mobjDtResult.Rows.Add(ldtRow)
              End While
            End If
          Else
            mobjDtResult.Rows.Clear()
            Throw
          End If
        Finally
          ' Runs after both the first attempt and the retry, because the retry reuses the same
          ' reader variable.
          If Not lobjDataAdapter Is Nothing Then
            lobjDataAdapter.Close()
            lobjDataAdapter = Nothing
          End If
        End Try
      End SyncLock

      lDtResult = mobjDtResult
      ' Last column index to format; see mintDtTblLastColIndx.
      lintColCounter2 = mobjDtResult.Columns.Count - mintDtTblLastColIndx
      mintDataRows = 0
      Dim lobjAggregateFunctionColumns As New ArrayList()
      If Not lDtResult Is Nothing Then
        For Each lrowIterator As DataRow In lDtResult.Rows
          ' Rows are separated by "~", and the first row gets no leading separator.
          If lobjRecord.Length > 0 Then
            lobjRecord.Append("~")
          End If
          ' Rescanned for every row. The aggregate list can hold repeated indexes, which is
          ' harmless because it is only tested with Contains. Field3 "4" marks an aggregate column
          ' only on the order, trade, net position and order-trade summary screens. The segment
          ' and instrument positions stay 0 when no such column exists.
          For lintColCounter As Int32 = 0 To lintColCounter2
            lobjScreenField = CType(mobjUserScreenFieldsColl(lintColCounter), ScreenSQL.ScreenField)
            If Not lobjScreenField Is Nothing Then
              If lobjScreenField.SCRID = ScreenConstants.SCREEN_LIST_ORDER OrElse lobjScreenField.SCRID = ScreenConstants.SCREEN_LIST_TRADES OrElse lobjScreenField.SCRID = ScreenConstants.SCREEN_LIST_NETPOSITION OrElse lobjScreenField.SCRID = ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY Then
                If lobjScreenField.Field3 = "4" Then
                  lobjAggregateFunctionColumns.Add(lintColCounter)
                End If
              End If

              If lobjScreenField.Name.Trim().ToUpper() = "$SEGMENT$" Then
                lintSegLoc = lintColCounter
              End If
              If lobjScreenField.Name.IndexOf("Instrument") > -1 Then
                lintInstNameLoc = lintColCounter
              End If
            End If
          Next


          Dim lintCnter As Integer
          ' Field3 is passed to GetFormattedValue as its last argument, so this changes how the
          ' row's aggregate columns are formatted. Outside the futures segment they become 2.
          ' Futures rows with instrument FUTCUR or FUTIRD keep "4", and other futures rows become
          ' 2 unless the flag is already 4. The loop at the end of the row restores "4". A DBNull
          ' segment value makes CStr throw, which ends the whole method with an empty result.
          If CStr(lrowIterator(lintSegLoc)) <> Constants.General.SGT_FUTURES_VALUE Then
            For lintCnter = 0 To lintColCounter2
              If Not lobjAggregateFunctionColumns Is Nothing AndAlso lobjAggregateFunctionColumns.Contains(lintCnter) Then lobjScreenField = CType(mobjUserScreenFieldsColl(lintCnter), ScreenSQL.ScreenField) : lobjScreenField.Field3 = 2
            Next
          ElseIf CStr(lrowIterator(lintInstNameLoc)).Trim.ToUpper = "FUTCUR" OrElse CStr(lrowIterator(lintInstNameLoc)).Trim.ToUpper = "FUTIRD" Then
          Else
            For lintCnter = 0 To lintColCounter2
              If Not lobjAggregateFunctionColumns Is Nothing AndAlso lobjAggregateFunctionColumns.Contains(lintCnter) Then lobjScreenField = CType(mobjUserScreenFieldsColl(lintCnter), ScreenSQL.ScreenField) : If Not lobjScreenField.Field3 = 4 Then lobjScreenField.Field3 = 2
            Next
          End If

          For lintColCounter As Int32 = 0 To lintColCounter2
            lobjScreenField = CType(mobjUserScreenFieldsColl(lintColCounter), ScreenSQL.ScreenField)
            If Not lobjScreenField Is Nothing Then
              ' Names starting with "$" are computed columns decoded by GetValueForSpecialFields.
              ' The rest go through the shared formatter with the column's data type and
              ' precision.
              If lobjScreenField.Name.StartsWith("$") Then
                lobjRecord.Append(GetValueForSpecialFields(lobjScreenField, lrowIterator(lintColCounter)))
              Else
                lobjRecord.Append(LocalDbUtilitySQL.GetFormattedValue(lrowIterator(lintColCounter), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
              End If
              Try
                ' Upper-cases the function type in place on the shared column object, so later
                ' rows see the normalised text.
                lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToUpper

                lstrGroupByValue = lobjScreenField.FunctionType.ToUpper
                If lstrGroupByValue Is Nothing Then
                Else
                  If lstrGroupByValue.StartsWith("$") Then
                    lstrGroupByValue = lstrGroupByValue.Replace("$", "")
                  End If
                  If lstrGroupByValue.Trim = "SUM" OrElse lstrGroupByValue.Trim = "AVG" OrElse lstrGroupByValue.Trim = "COUNT" OrElse lstrGroupByValue.Trim = "MIN" OrElse lstrGroupByValue.Trim = "MAX" Then
                    ' The raw cell becomes the aggregate input. Numeric text is formatted first;
                    ' non-numeric text is decoded as a special field and used only when that
                    ' yields a number; anything else counts as 0. A DBNull cell throws here and is
                    ' logged, so that cell adds nothing to the total.
                    lstrPrecision = CType(lrowIterator(lintColCounter), String)
                    If IsNumeric(lstrPrecision) Then
                      lDblCalValue = LocalDbUtilitySQL.GetFormattedValue(lstrPrecision, lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3)
                    Else
                      If lstrPrecision.Trim.Length > 0 Then
                        lstrValue = GetValueForSpecialFields(lobjScreenField, lstrPrecision)
                        If lstrValue.Trim.Length > 0 AndAlso IsNumeric(lstrValue) Then
                          lDblCalValue = CType(lstrValue, Double)
                        Else
                          lDblCalValue = 0
                        End If
                      Else
                        lDblCalValue = 0
                      End If
                    End If
                    lobjScreenField.Value = lDblCalValue
                    ' Averages count only non-zero cells. AVG values 10, 0 and 20 give a sum of 30
                    ' and a count of 2, so the total row shows 15.
                    If lstrGroupByValue = "AVG" OrElse lobjScreenField.Name.Trim().ToUpper() = "$AVGPRICE$" Then
                      laryIndex(lintColCounter) = lintColCounter + 1
                      If lDblCalValue <> 0 Then
                        laryCountToAvg(lintColCounter) += 1
                      End If
                    End If
                    Dim ldblDivideFactor As Double
                    ' MIN starts from the first positive value, because a missing total converts
                    ' to 0 and Math.Min would otherwise stay at 0. Values 5, 3 and 8 give running
                    ' results of 5, then 3, then 3.
                    If lstrGroupByValue = "MIN" Then
                      If larySumToAvg(lintColCounter) Is Nothing AndAlso lDblCalValue > 0 Then
                        larySumToAvg(lintColCounter) = lDblCalValue
                        ldblDivideFactor = CType(larySumToAvg(lintColCounter), Double)
                      Else
                        ldblDivideFactor = CType(larySumToAvg(lintColCounter), Double)
                      End If
                    Else
                      ldblDivideFactor = CType(larySumToAvg(lintColCounter), Double)
                    End If

                    ' The result replaces the running value and is stored back as text.
                    Dim dblGroupByValue As Double = GetAggregateValuesBasedOnFunctionType(lstrGroupByValue, lDblCalValue, ldblDivideFactor)
                    larySumToAvg(lintColCounter) = dblGroupByValue

                  End If
                End If
                ' Collects five named columns of the net position view for the start-of-day store
                ' call made after the row.
                If lobjScreenField.SCRID = General.VIEW_VVNETPOSITON_ID Then
                  If UCase(lobjScreenField.DisplayName) = "EXCH" OrElse UCase(lobjScreenField.DisplayName) = "USERID" OrElse UCase(lobjScreenField.DisplayName) = "SELECT" OrElse UCase(lobjScreenField.DisplayName) = "MKT" OrElse UCase(lobjScreenField.DisplayName) = "DEALER ID" Then
                    htTotalRow.Add(UCase(lobjScreenField.DisplayName), lrowIterator(lintColCounter))
                  End If
                End If

              Catch ex As Exception
                Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " & ex.Message)
                Logger.WriteLog("Skipping the error , the total row may show wrong results")
              End Try
              ' Every formatted cell, including the last one, is followed by "|".
              lobjRecord.Append("|")
            End If
          Next
          mintDataRows += 1
          ' Uses the column object left over from the last loop pass; its screen id decides
          ' whether the net position view's start-of-day values are stored. The four values passed
          ' are the last four items of the row, which are the extra columns the query appends.
          If lobjScreenField.SCRID = General.VIEW_VVNETPOSITON_ID Then
            Dim lintLastFieldIndex As Int32 = lrowIterator.ItemArray.Length
            ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(htTotalRow("USERID"), htTotalRow("EXCH"), htTotalRow("MKT"), htTotalRow("SELECT"), lrowIterator.ItemArray(lintLastFieldIndex - 4), lrowIterator.ItemArray(lintLastFieldIndex - 3), lrowIterator.ItemArray(lintLastFieldIndex - 2), lrowIterator.ItemArray(lintLastFieldIndex - 1), htTotalRow("DEALER ID"), "Y")
            ' Cleared for every row, because Hashtable.Add throws when the same key is added
            ' twice.
            htTotalRow.Clear()
          End If
          ' Restores the aggregate flag, so the next row starts from "4" before its own switch.
          For lintCnter = 0 To lintColCounter2
            If lobjAggregateFunctionColumns.Contains(lintCnter) Then lobjScreenField = CType(mobjUserScreenFieldsColl(lintCnter), ScreenSQL.ScreenField) : lobjScreenField.Field3 = "4"
          Next

        Next
        ' Always true, since the array is allocated above, so a total row is appended even when
        ' the query returned no rows.
        If Not larySumToAvg Is Nothing Then
          lobjRecord.Append("~")

          Dim lstrTmp As String
          lstrTmp = Nothing
          ' lstrTmp starts as Nothing, so the first column gets no leading "|" and each later
          ' column is preceded by one. Unlike the data rows, the total row has no trailing
          ' separator.
          For lintOuterColCount As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
            If Not lstrTmp Is Nothing Then
              lstrTmp = lstrTmp & "|"
            Else
              lstrTmp = lstrTmp & ""
            End If
            If Not larySumToAvg(lintOuterColCount) Is Nothing Then
              ' An average column divides its running sum by its non-zero count and rounds to four
              ' places through FormatNumber before converting back.
              If laryIndex(lintOuterColCount) <> 0 AndAlso laryCountToAvg(lintOuterColCount) <> 0 Then
                lstrTmp = lstrTmp & CType(Convert.ToDouble(FormatNumber((CType(larySumToAvg(lintOuterColCount), Double) / laryCountToAvg(lintOuterColCount)), 4)), String)
              Else
                If larySumToAvg(lintOuterColCount).ToString() = "" OrElse larySumToAvg(lintOuterColCount).ToString = "0" Then
                  lstrTmp = lstrTmp & "0"
                Else
                  lstrTmp = lstrTmp & larySumToAvg(lintOuterColCount)
                End If
              End If
            Else
              lstrTmp = lstrTmp & ""
            End If
          Next
          ' The total row counts as one data row in the header.
          mintDataRows += 1

          lobjRecord.Append(lstrTmp)
        End If
      End If

      Return lobjRecord.ToString()

    Catch ex As Exception
      Logger.WriteLog("Error in GetDataString() : " + ex.Message)
      If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
        Logger.WriteLog("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
      End If
    Finally
      lobjCommand = Nothing
      htTotalRow.Clear()
      htTotalRow = Nothing
    End Try
    Return ""
  End Function
  ''' <summary>
  ''' SUM and AVG add the value to the running total; GetDataString divides the AVG total later.
  ''' COUNT adds 1 whatever the value, and MAX and MIN compare with the previous total. Any other
  ''' type reaches the end with no Return and gives 0, but GetDataString passes only these five.
  ''' </summary>
  Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double
    Dim lstrFunctionType As String
    lstrFunctionType = pstrFunctionType.Trim.ToUpper()
    If lstrFunctionType = "SUM" Then
      Return (pdblValue + pdblPreviousValue)
    ElseIf lstrFunctionType = "MAX" Then
      Return Math.Max(pdblPreviousValue, pdblValue)
    ElseIf lstrFunctionType = "MIN" Then
      Return Math.Min(pdblPreviousValue, pdblValue)
    ElseIf lstrFunctionType = "COUNT" Then
      Return (pdblPreviousValue + 1)
    ElseIf lstrFunctionType = "AVG" Then
      Return (pdblValue + pdblPreviousValue)
    End If
  End Function
  ''' <summary>
  ''' Decodes computed "$...$" columns by upper-cased name. User name and back office id pass
  ''' through as text. Identifier, price, average price, MTM, MTMPL, LTP and market lot values are
  ''' split into parts and either formatted directly or passed through GetValue. Other names are
  ''' parsed as integers and mapped to exchange, market or segment text through mobjUtilityEMS.
  ''' Nothing and DBNull give "" or "0.00" depending on the branch, and any exception gives "".
  ''' </summary>
  Private Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenSQL.ScreenField, ByRef pobjValue As Object) As String
    Dim lintVal As Integer
    Dim lstrTemp As String = ""
    Dim lstrFieldName As String
    Dim lstrPriceArr(), lstrAvgPriceArr(), lstrMtmArr(), lstrMtmPlArr() As String
    Dim lstrLTPArr() As String
    Dim lstrZALVITROStateArr() As String
    Try
      lstrFieldName = pobjScreenField.Name.Trim.ToUpper()
      If lstrFieldName = Constants.ScreenFieldBean.USER_NAME.ToUpper() OrElse lstrFieldName = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper() Then
        If pobjValue Is Nothing Then
          Return ""
        End If
        If pobjValue Is DBNull.Value Then
          Return ""
        End If
        Return CType(pobjValue, String)
      ElseIf lstrFieldName = Constants.ScreenFieldBean.IDENTIFIER.ToUpper() Then
        If pobjValue Is Nothing Then
          Return ""
        End If
        If pobjValue Is DBNull.Value Then
          Return ""
        End If
        If Not pobjScreenField.Field4 Is Nothing Then
          ' Split is late bound on the Object value. More than three "|" parts go through
          ' GetValue, and fewer are returned unchanged. When Field4 is Nothing, the branch falls
          ' through to the integer lookup at the end.
          Dim lstrMsgDissectedArray() As String = pobjValue.Split("|")
          If lstrMsgDissectedArray.Length > 3 Then
            ' When the first part is the currency market type, the value is scaled by 10000 and
            ' shown with four decimals; otherwise the column's own precision is used.
            If lstrMsgDissectedArray(0) = Constants.General.MKT_CURRENCY_VALUE Then
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrMsgDissectedArray, False, False) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
            Else
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrMsgDissectedArray, False, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
            End If
            Return lstrTemp
          Else
            Return CType(pobjValue, String)
          End If
        End If

      ElseIf lstrFieldName = "$Price$".ToUpper() Then
        If pobjValue Is Nothing Then
          Return "0.00"
        End If
        If pobjValue Is DBNull.Value Then
          Return "0.00"
        End If
        If Not pobjScreenField.Field4 Is Nothing Then
          ' The price is the second "|" part, formatted directly without going through GetValue.
          lstrPriceArr = pobjValue.Split("|")
          If lstrPriceArr.Length > 1 Then
            If lstrPriceArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(lstrPriceArr(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
            Else
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(lstrPriceArr(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
            End If
            Return lstrTemp
          End If
        End If
      ElseIf lstrFieldName = "$AVGPRICE$" Then
        If pobjValue Is Nothing Then
          Return "0.00"
        End If
        If pobjValue Is DBNull.Value Then
          Return "0.00"
        End If
        If Not pobjScreenField.Field4 Is Nothing Then
          lstrAvgPriceArr = pobjValue.Split("|")
          If lstrAvgPriceArr.Length > 3 Then
            If lstrAvgPriceArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrAvgPriceArr, False, False), pobjScreenField.DataType, 4, pobjScreenField.Field3)
            Else
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrAvgPriceArr, False, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
            End If
            Return lstrTemp
          Else
            Return CType(pobjValue, String)
          End If
        End If
      ElseIf lstrFieldName = "$MTM$" Then
        If pobjValue Is Nothing Then
          Return "0.00"
        End If
        If pobjValue Is DBNull.Value Then
          Return "0.00"
        End If
        If Not pobjScreenField.Field4 Is Nothing Then
          lstrMtmArr = pobjValue.Split("|")
          ' MTM and MTMPL need at least five parts. Currency values are scaled by 10000 and shown
          ' with four decimals; others are scaled by 100 and use the column's precision.
          If lstrMtmArr.Length > 4 Then
            If lstrMtmArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrMtmArr, False, False) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
            Else
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrMtmArr, False, False) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
            End If
            Return lstrTemp
          Else
            Return CType(pobjValue, String)
          End If
        End If
      ElseIf lstrFieldName = "$MTMPL$" Then
        If pobjValue Is Nothing Then
          Return "0.00"
        End If
        If pobjValue Is DBNull.Value Then
          Return "0.00"
        End If
        If Not pobjScreenField.Field4 Is Nothing Then
          lstrMtmPlArr = pobjValue.Split("|")
          If lstrMtmPlArr.Length > 4 Then
            If lstrMtmPlArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrMtmPlArr, False, False) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
            Else
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrMtmPlArr, False, False) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
            End If
            Return lstrTemp
          Else
            Return CType(pobjValue, String)
          End If
        End If
      ElseIf lstrFieldName = "$LTP$" Then
        If pobjValue Is Nothing Then
          Return "0.00"
        End If
        If pobjValue Is DBNull.Value Then
          Return "0.00"
        End If
        If Not pobjValue Is Nothing Then
          ' LTP values are split on "^" rather than "|", and GetValue runs in LTP mode.
          lstrLTPArr = pobjValue.Split("^")
          If lstrLTPArr.Length >= 2 Then
            If lstrLTPArr(2) = Constants.General.MKT_CURRENCY_VALUE Then
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrLTPArr, True, False) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
            Else
              lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrLTPArr, True, False) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
            End If
          End If
          Return lstrTemp
        End If
      ElseIf lstrFieldName = "$BSECDMARKETLOT$" Then
        If pobjValue Is Nothing Then
          Return "0.00"
        End If
        If pobjValue Is DBNull.Value Then
          Return "0.00"
        End If
        If Not pobjValue Is Nothing Then
          ' Market lot values go through GetValue in market lot mode, which returns a board lot
          ' quantity or "".
          lstrZALVITROStateArr = pobjValue.Split("|")
          If lstrZALVITROStateArr.Length >= 2 Then
            lstrTemp = LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrZALVITROStateArr, False, True), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
          End If
          Return lstrTemp
        End If
      End If

      If pobjValue Is Nothing Then
        lstrTemp = ""
        Return ""
      End If

      If pobjValue Is DBNull.Value Then
        Return ""
      End If

      ' Integer.Parse rejects decimal text even when IsNumeric accepts it. Such input throws, and
      ' the Catch returns "".
      If IsNumeric(pobjValue) Then
        lintVal = Integer.Parse(CStr(pobjValue))
      Else
        Return ""
      End If

      ' A name that matches none of the three lookups returns the empty lstrTemp.
      Select Case lstrFieldName
        Case Constants.ScreenFieldBean.EXCHANGE.ToUpper()
          lstrTemp = mobjUtilityEMS.GetExchangeString(lintVal.ToString())
        Case Constants.ScreenFieldBean.MARKET.ToUpper()
          lstrTemp = mobjUtilityEMS.GetMarketString(CStr(lintVal))
        Case Constants.ScreenFieldBean.SEGMENT.ToUpper()
          lstrTemp = mobjUtilityEMS.GetSegmentString(lintVal.ToString)
      End Select
      Return lstrTemp

    Catch ex As Exception
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Decodes a packed array whose fixed positions are: 0 instrument type, 1 the number passed as
  ''' the script's second key, 2 exchange. In price mode, 3 is a net position or balance, 4 a price
  ''' value and 5 a close price. The part count chooses the calculation: three or four parts use the
  ''' balance, exactly five use the market price section, and six or more use the close price
  ''' section. Is_LTP returns a scaled LTP and IS_MarketLot a board lot quantity. Fewer than three
  ''' parts give "", and any exception gives "".
  ''' </summary>
  Private Function GetValue(ByVal pobjArr() As String, Optional ByVal Is_LTP As Boolean = False, Optional ByVal IS_MarketLot As Boolean = False) As String
    Try
      Dim lstrResult As String = "0"
      If pobjArr Is Nothing OrElse pobjArr.Length < 3 Then
        Return String.Empty
      End If

      ' Divisors and multipliers applied in the formulas below.
      Const lintMktLotNSE = 100000
      Const lintMktLotOthers = 10000
      Const lintMktLotCommodity = 100
      Const lintUseMktPrice = 10000000

      Dim lintInstrType As Integer
      Dim lintExchange As Integer
      Dim lintPermNo As Integer
      Dim lintNetPos As Integer
      Dim llngPriceValue As Long
      Dim llngClosePrice As Long
      Dim llngMarketValue As Long
      Dim llngCurrentBal As Long
      Dim lblnUseMktPrice As Boolean
      Dim lblnSetMarketPriceOtherThanCurrency As Boolean
      Dim lblnSetMarketPriceCurrency As Boolean
      Dim llngLTP As Long
      Dim llngClose As Long
      Dim llngOpenQuantity As Long
      Dim llngNumerator As Long
      Dim llngDenominator As Long
      Dim lobjStruct As ZALRORO.CurrentMarketByPrice.structLTPValues
      ' Set for five or more parts. The six-part check below clears it, so in price mode only
      ' exactly five parts reach the market price section.
      If pobjArr.Length > 4 Then
        lblnUseMktPrice = True
      End If


      If Not IS_MarketLot Then
        If Not Is_LTP Then
          If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
            lintInstrType = CInt(pobjArr(0).Trim)
          End If
          If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
            lintPermNo = CInt(pobjArr(1).Trim)
          End If
          If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
            lintExchange = CInt(pobjArr(2).Trim)
          End If
          If pobjArr.Length > 4 Then
            lblnUseMktPrice = True
            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
              lintNetPos = CInt(pobjArr(3).Trim)
            End If
            If Not pobjArr(4) Is Nothing AndAlso pobjArr(4).Trim.Length > 0 Then
              llngPriceValue = CType(pobjArr(4).Trim, Long)
              ' For the currency instrument type on the exchange resolved from EX_USE, prices are
              ' multiplied by 100 before the shared formulas are applied.
              If lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
                llngPriceValue = llngPriceValue * 100
              End If
            End If
            If pobjArr.Length > 5 Then
              lblnUseMktPrice = False
              If Not pobjArr(5) Is Nothing AndAlso pobjArr(5).Trim.Length > 0 Then
                llngClosePrice = CType(pobjArr(5).Trim, Long)
                lblnSetMarketPriceOtherThanCurrency = True
                If lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
                  llngClosePrice = llngClosePrice * 100
                End If
              End If
            End If
            ' A provisional result of the price divided by 100, which the sections below replace
            ' when their conditions hold. A price of 12345 gives "123.45".
            If llngPriceValue > 0 Then
              lstrResult = CType((llngPriceValue / 100), String)
            End If
          Else
            ' With three or four parts, the value in part 3 is a balance, multiplied by 100 for
            ' currency instruments.
            lblnSetMarketPriceCurrency = True

            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
              llngCurrentBal = CType(pobjArr(3).Trim, Long)
              If lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
                lstrResult = CType((llngCurrentBal * 100), String)
              Else
                lstrResult = CType(llngCurrentBal, String)
              End If
            End If
          End If
        Else
          If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
            lintPermNo = CType(pobjArr(1).Trim, Integer)
          End If
          If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
            lintExchange = CType(pobjArr(2).Trim, Integer)
          End If
          If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
            lintInstrType = CType(pobjArr(0).Trim, Integer)
          End If
        End If
      Else
        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
          lintPermNo = CType(pobjArr(1).Trim, Integer)
        End If
        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
          lintExchange = CType(pobjArr(2).Trim, Integer)
        End If
        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
          lintInstrType = CType(pobjArr(0).Trim, Integer)
        End If
      End If


      ' Refines a balance. NSE currency, equity and derivative instruments use the balance as it
      ' is. Currency on the EX_USE exchange or on MCX multiplies by the contract's board lot and
      ' divides by 10,000,000, and keeps the earlier value when no contract is found.
      If lblnSetMarketPriceCurrency Then

        If Not Is_LTP AndAlso Not IS_MarketLot Then
          If lintInstrType = Constants.General.MKT_CURRENCY_VALUE AndAlso lintExchange = Constants.General.EX_NSE_VALUE Then
            lstrResult = CType((llngCurrentBal), String)
          ElseIf lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
            Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilitySQLScript.GetScript(lintExchange, lintPermNo, lintInstrType), Utilities.ContractBase)
            If Not lobjContract Is Nothing Then lstrResult = CType(((llngCurrentBal * lobjContract.BoardLotQuantity) / lintUseMktPrice), String)
          ElseIf lintExchange = Constants.General.EX_MCX_VALUE AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
            Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilitySQLScript.GetScript(lintExchange, lintPermNo, lintInstrType), Utilities.ContractBase)
            If Not lobjContract Is Nothing Then lstrResult = CType(((llngCurrentBal * lobjContract.BoardLotQuantity) / lintUseMktPrice), String)
          ElseIf lintInstrType = Constants.General.MKT_EQUITY_VALUE OrElse lintInstrType = Constants.General.MKT_DERIVATIVE_VALUE Then
            lstrResult = CType((llngCurrentBal), String)
          End If
        ElseIf lintInstrType = Constants.General.MKT_CURRENCY_VALUE OrElse lintInstrType > Constants.General.MKT_EQUITY_VALUE Then
          If lintExchange = Constants.General.EX_NSE_VALUE Then
            lstrResult = CType((llngCurrentBal), String)
          ElseIf lintExchange = Constants.General.EX_MCX_VALUE Then
            Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilitySQLScript.GetScript(lintExchange, lintPermNo, lintInstrType), Utilities.ContractBase)
            If Not lobjContract Is Nothing Then lstrResult = CType(((llngCurrentBal * lobjContract.BoardLotQuantity) / lintUseMktPrice), String)
          ElseIf lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
            Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilitySQLScript.GetScript(lintExchange, lintPermNo, lintInstrType), Utilities.ContractBase)
            If Not lobjContract Is Nothing Then lstrResult = CType(((llngCurrentBal * lobjContract.BoardLotQuantity) / lintUseMktPrice), String)
          End If
        End If

      End If


      ' Six or more parts. Reads LTP and close price through GetLTP and, for non-equity
      ' instruments, the contract's board lot, numerator and denominator. Each formula subtracts
      ' the net position times LTP (times the lot or fraction where one is used) from the price
      ' value, adds the close price from part 5, then scales. When LTP is 0 the close is used in
      ' its place, and when both are 0 the net position term is dropped.
      If lblnSetMarketPriceOtherThanCurrency Then
        lobjStruct = ZALRORO.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchange, lintInstrType, lintPermNo, True)
        llngLTP = Convert.ToInt64(lobjStruct.LTP)
        llngClose = Convert.ToInt64(lobjStruct.ClosePrice)
        If lintInstrType <> Constants.General.MKT_EQUITY_VALUE Then
          Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilitySQLScript.GetScript(lintExchange, lintPermNo, lintInstrType), Utilities.ContractBase)
          If Not lobjContract Is Nothing Then
            llngOpenQuantity = lobjContract.BoardLotQuantity
            llngNumerator = lobjContract.Numerator
            llngDenominator = lobjContract.Denominator
          End If
        End If
        If (lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) OrElse lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_NSE)) AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
          If llngLTP = 0 Then
            If Not llngClose = 0 Then
              ' Currency on EX_USE or NSE divides by 10,000,000 and then multiplies by 100,000,
              ' which amounts to dividing by 100.
              lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose * llngOpenQuantity) + llngClosePrice) / lintUseMktPrice * lintMktLotNSE), String)
            Else
              lstrResult = CType(((llngPriceValue + llngClosePrice) / lintUseMktPrice * lintMktLotNSE), String)
            End If
          Else
            lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP * llngOpenQuantity) + llngClosePrice) / lintUseMktPrice * lintMktLotNSE), String)
          End If
        ElseIf lintExchange = Constants.General.EX_MCX_VALUE AndAlso lintInstrType = Constants.General.MKT_COMMODITIES_VALUE Then
          If llngLTP = 0 Then
            If Not llngClose = 0 Then
              llngOpenQuantity = CType((llngOpenQuantity * llngNumerator / llngDenominator), Long)
              lstrResult = CType((((llngPriceValue - (lintNetPos * llngClose * llngOpenQuantity) + llngClosePrice) / lintUseMktPrice) * lintMktLotCommodity), String)
            Else
              lstrResult = CType(((llngOpenQuantity * llngNumerator * llngPriceValue / (lintUseMktPrice * lintMktLotCommodity)) + llngClosePrice), String)
            End If
          Else
            llngOpenQuantity = CType((llngOpenQuantity * llngNumerator / llngDenominator), Long)
            lstrResult = CType((((llngPriceValue - (lintNetPos * llngLTP * llngOpenQuantity) + llngClosePrice) / lintUseMktPrice) * lintMktLotCommodity), String)
          End If
        ElseIf lintExchange = Constants.General.EX_NCDEX_VALUE Then
          If llngLTP = 0 Then
            If Not llngClose = 0 Then
              lstrResult = CType((((llngPriceValue - (lintNetPos * llngClose * llngNumerator / llngDenominator) + llngClosePrice) / lintUseMktPrice) * lintMktLotCommodity), String)
            Else
              lstrResult = CType(((llngPriceValue * llngNumerator / (llngDenominator * lintUseMktPrice)) + llngClosePrice), String)
            End If
          Else
            lstrResult = CType((((llngPriceValue - (lintNetPos * llngLTP * llngNumerator / llngDenominator) + llngClosePrice) / lintUseMktPrice) * lintMktLotCommodity), String)
          End If
        Else
          ' AndAlso binds tighter than OrElse, so this is true for the net position screen, for
          ' the consolidated screen with equity instruments, or for any derivative instrument.
          If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION OrElse mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED AndAlso lintInstrType = Constants.General.MKT_EQUITY_VALUE OrElse lintInstrType = Constants.General.MKT_DERIVATIVE_VALUE Then
            If llngLTP = 0 Then
              If Not llngClose = 0 Then
                ' Example with no contract data: price 500000, net position 10, LTP 0, close 49000
                ' and close price 0 give (500000 - 490000) / 100000 = "0.1".
                lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose) + llngClosePrice) / lintMktLotNSE), String)
              Else
                lstrResult = CType(((llngPriceValue) / lintMktLotNSE), String)
              End If
            Else
              lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP) + llngClosePrice) / lintMktLotNSE), String)
            End If
          Else
            ' Applies to screens other than the trade list, for instruments that are neither
            ' equity nor derivative. Here the close price term is not added back.
            If mintScreenId <> ScreenConstants.SCREEN_LIST_TRADES AndAlso lintInstrType <> Constants.General.MKT_EQUITY_VALUE AndAlso lintInstrType <> Constants.General.MKT_DERIVATIVE_VALUE Then
              If llngLTP = 0 Then
                If Not llngClose = 0 Then
                  lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose)) / lintMktLotNSE), String)
                Else
                  lstrResult = CType(((llngPriceValue) / lintMktLotNSE), String)
                End If
              Else
                lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP)) / lintMktLotNSE), String)
              End If
            End If
          End If
        End If
      End If

      ' Exactly five parts. The structure matches the close price section, with llngMarketValue
      ' added to each numerator.
      If lblnUseMktPrice Then
        lobjStruct = ZALRORO.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchange, lintInstrType, lintPermNo, True)
        llngLTP = Convert.ToInt64(lobjStruct.LTP)
        llngClose = Convert.ToInt64(lobjStruct.ClosePrice)
        If lintInstrType <> Constants.General.MKT_EQUITY_VALUE Then
          Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilitySQLScript.GetScript(lintExchange, lintPermNo, lintInstrType), Utilities.ContractBase)
          If Not lobjContract Is Nothing Then
            llngOpenQuantity = lobjContract.BoardLotQuantity
            llngNumerator = lobjContract.Numerator
            llngDenominator = lobjContract.Denominator
          End If
        End If
        If lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
          If llngLTP = 0 Then
            If Not llngClose = 0 Then
              lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose * llngOpenQuantity) + llngClosePrice + llngMarketValue) / lintUseMktPrice) * lintMktLotNSE, String)
            Else
              lstrResult = CType(((llngPriceValue + llngClosePrice + llngMarketValue) / lintUseMktPrice) * lintMktLotNSE, String)
            End If
          Else
            lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP * llngOpenQuantity) + llngClosePrice + llngMarketValue) / lintUseMktPrice) * lintMktLotNSE, String)
          End If
        ElseIf lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_NSE) AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
          If llngLTP = 0 Then
            If Not llngClose = 0 Then
              lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose) + llngClosePrice + llngMarketValue) / lintUseMktPrice) * lintMktLotNSE, String)
            Else
              lstrResult = CType(((llngPriceValue + llngClosePrice + llngMarketValue) / lintUseMktPrice) * lintMktLotNSE, String)
            End If
          Else
            ' NSE currency with a non-zero LTP scales the net position term by 100 and divides by
            ' 100,000 before multiplying back.
            lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP * lintMktLotCommodity) + llngClosePrice + llngMarketValue) / 100000) * lintMktLotNSE, String)
          End If
        ElseIf lintExchange = Constants.General.EX_MCX_VALUE AndAlso lintInstrType = Constants.General.MKT_COMMODITIES_VALUE Then
          If llngLTP = 0 Then
            If Not llngClose = 0 Then
              llngOpenQuantity = CType((llngOpenQuantity * llngNumerator / llngDenominator), Long)
              lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose * llngOpenQuantity) + llngClosePrice + llngMarketValue) / lintUseMktPrice * lintMktLotCommodity), String)
            Else
              lstrResult = CType(((llngOpenQuantity * llngNumerator * llngPriceValue / (lintUseMktPrice * 100)) + llngClosePrice + llngMarketValue), String)
            End If
          Else
            llngOpenQuantity = CType((llngOpenQuantity * llngNumerator / llngDenominator + llngClosePrice + llngMarketValue), Long)
            lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP * llngOpenQuantity) + llngClosePrice + llngMarketValue) / lintUseMktPrice * lintMktLotCommodity), String)

          End If
        ElseIf lintExchange = Constants.General.EX_NCDEX_VALUE Then
          If llngLTP = 0 Then
            If Not llngClose = 0 Then
              llngOpenQuantity = CType((llngNumerator / llngDenominator), Long)
              lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose * llngOpenQuantity) + llngClosePrice + llngMarketValue) / lintUseMktPrice * lintMktLotCommodity), String)
            Else
              lstrResult = CType(((llngPriceValue * llngNumerator / (llngDenominator * 100)) + llngClosePrice + llngMarketValue), String)
            End If
          Else
            llngOpenQuantity = CType((llngNumerator / llngDenominator + llngClosePrice + llngMarketValue), Long)
            lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP * llngOpenQuantity) + llngClosePrice + llngMarketValue) / lintUseMktPrice * lintMktLotCommodity), String)
          End If
        Else
          If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION OrElse mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED AndAlso lintInstrType = Constants.General.MKT_EQUITY_VALUE OrElse lintInstrType = Constants.General.MKT_DERIVATIVE_VALUE Then
            If llngLTP = 0 Then
              If Not llngClose = 0 Then
                lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose) + llngClosePrice + llngMarketValue) / lintMktLotNSE), String)
              Else
                lstrResult = CType(((llngPriceValue + llngClosePrice + llngMarketValue) / lintMktLotNSE), String)
              End If
            Else
              lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP) + llngClosePrice + llngMarketValue) / lintMktLotNSE), String)
            End If
          Else
            If mintScreenId <> ScreenConstants.SCREEN_LIST_TRADES AndAlso lintInstrType <> Constants.General.MKT_EQUITY_VALUE AndAlso lintInstrType <> Constants.General.MKT_DERIVATIVE_VALUE Then
              If llngLTP = 0 Then
                If Not llngClose = 0 Then
                  lstrResult = CType(((llngPriceValue - (lintNetPos * llngClose) + llngClosePrice + llngMarketValue) / lintMktLotNSE), String)
                Else
                  lstrResult = CType(((llngPriceValue + llngClosePrice + llngMarketValue) / lintMktLotNSE), String)
                End If
              Else
                lstrResult = CType(((llngPriceValue - (lintNetPos * llngLTP) + llngClosePrice + llngMarketValue) / lintMktLotNSE), String)
              End If
            End If
          End If
        End If
      End If

      ' LTP mode replaces any earlier result. Currency instruments give LTP times 10 divided by
      ' 10,000,000; others give LTP divided by 100,000, so 2450000 becomes "24.5".
      If Is_LTP Then
        lobjStruct = ZALRORO.CurrentMarketByPrice.GetLTP(modMDI.gobjTransactionConn, modMDI.gobjUtilityLoginDetails.UserId, lintExchange, lintInstrType, lintPermNo, False)
        llngLTP = Convert.ToInt64(lobjStruct.LTP)


        If lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
          lstrResult = CType(((llngLTP * 10) / lintUseMktPrice), String)
        ElseIf lintExchange = Constants.General.EX_NSE_VALUE AndAlso lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
          lstrResult = CType(((llngLTP * 10) / lintUseMktPrice), String)
        ElseIf lintInstrType = Constants.General.MKT_CURRENCY_VALUE Then
          lstrResult = CType(((llngLTP * 10) / lintUseMktPrice), String)
        Else
          lstrResult = CType((llngLTP / lintMktLotNSE), String)
        End If
      End If


      ' Market lot mode returns the board lot quantity for instrument types above equity and ""
      ' otherwise. It uses gobjUtilityScript, not the SQL script lookup used above.
      If IS_MarketLot Then
        Dim lobjContract As Utilities.ContractBase = CType(modMDI.gobjUtilityScript.GetScript(lintExchange, lintPermNo, lintInstrType), Utilities.ContractBase)
        If Not lobjContract Is Nothing Then
          If lintInstrType > Constants.General.MKT_EQUITY_VALUE Then
            lstrResult = CType(lobjContract.BoardLotQuantity, String)
          Else
            lstrResult = ""
          End If
        End If
      End If

      Return lstrResult
    Catch
      Return ""
    End Try
  End Function
  ''' <summary>
  ''' Builds the column editing payload: a "0||N" header followed by N records. It first reloads
  ''' every definition unconditionally and seeds defaults if needed. Each active user row is written
  ''' with all its table columns, then the display name, the removable flag and "Y". Each field the
  ''' user has not chosen follows with the same positions: screen id at 3, SFID at 4, position at 5,
  ''' width at 12, display name at 15, removable at 16 and default flag at 17. On error it returns
  ''' the text "False".
  ''' </summary>
  Public Function GetPreEditUserScreenFields() As String
    Dim lintTotalRows As Integer
    Dim lintColcount As Integer
    Dim lintCount As Integer
    Dim lobjCommand As SqlClient.SqlCommand = Nothing
    Dim lobjDataReader As SqlDataReader = Nothing
    Dim lstrSQLSCREENFIELDS As String
    Dim LobjScreenField As ScreenSQL.ScreenField
    Dim LobjUserScreenField As ScreenSQL.ScreenField
    Dim lstrData As New StringBuilder()
    Dim lhtUserScreenFields As New Hashtable()
    Try
      GetScreenData()
      GetScreenFieldsData()
      If Not IsDataInUserScreenFields() Then
        FillDataInUserScreenFieldsTable()
      End If
      GetUserScreenFieldsData()
      ' Same filter as GetUserScreenFieldsData, run again here because the raw rows with every
      ' table column are needed.
      lstrSQLSCREENFIELDS = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                         Constants.UserScreenFieldBean.f_UsId & " = " & _
                         mlngUsId & " AND " & _
                          Constants.UserScreenFieldBean.f_ScrId & " = " & _
                         mintScreenId & " AND " & _
                         Constants.UserScreenFieldBean.f_RowState & " > 0 " & _
                         " ORDER BY " & Constants.UserScreenFieldBean.f_Position

      lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
      lobjCommand.CommandText = lstrSQLSCREENFIELDS
      lobjDataReader = lobjCommand.ExecuteReader()
      If Not lobjDataReader Is Nothing Then
        While lobjDataReader.Read()

          lintTotalRows = lintTotalRows + 1
          lintColcount = lobjDataReader.FieldCount
          If lstrData.Length > 0 Then
            lstrData.Append(Constants.StockConstants.RECORDSEPARATOR)
          End If
          For lintCount = 0 To lintColcount - 1
            lstrData.Append(LocalDbUtilitySQL.GetStringValue(lobjDataReader(lintCount)))
            lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          Next
          ' Every active user row must reference an existing field definition. A missing SFID
          ' yields Nothing here, which throws and makes the whole call return "False".
          LobjScreenField = CType(mobjScreenFieldsHashColl(CType(lobjDataReader(UserScreenFieldBean.f_SfId), String)), ScreenSQL.ScreenField)
          lstrData.Append(LobjScreenField.DisplayName)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          If LobjScreenField.IsRemovable Then
            lstrData.Append("Y")
          Else
            lstrData.Append("N")
          End If
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append("Y")
        End While
      End If

      For lintCount = 0 To mobjUserScreenFieldsColl.Count - 1
        LobjUserScreenField = CType(mobjUserScreenFieldsColl(lintCount), ScreenSQL.ScreenField)
        ' Hashtable.Add throws on a repeated SFID, which also ends the call with "False".
        lhtUserScreenFields.Add(LobjUserScreenField.SFId, LobjUserScreenField)
      Next

      LobjUserScreenField = Nothing
      For lintCount = 0 To mobjScreenFieldsColl.Count - 1
        LobjScreenField = CType(mobjScreenFieldsColl(lintCount), ScreenSQL.ScreenField)
        ' Chosen columns are matched by SFID, so a definition is offered as unchosen only when no
        ' user column has its SFID.
        If Not lhtUserScreenFields.Contains(LobjScreenField.SFId) Then
          lintTotalRows = lintTotalRows + 1
          lstrData.Append(Constants.StockConstants.RECORDSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(mintScreenId)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(LobjScreenField.SFId)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(LobjScreenField.Position)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(LobjScreenField.Width)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          lstrData.Append(LobjScreenField.DisplayName)
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          If LobjScreenField.IsRemovable Then
            lstrData.Append("Y")
          Else
            lstrData.Append("N")
          End If
          lstrData.Append(Constants.StockConstants.COLUMNSEPARATOR)
          If LobjScreenField.IsDefault Then
            lstrData.Append("Y")
          Else
            lstrData.Append("N")
          End If
        End If
      Next
      LobjScreenField = Nothing
      ' lintTotalRows counts both chosen and unchosen records, so 6 chosen and 4 unchosen give a
      ' header of "0||10".
      Return ("0||" & lintTotalRows & Constants.StockConstants.RECORDSEPARATOR & lstrData.ToString())
    Catch ex As Exception
      Logger.WriteLog("Error in GetPreEditUserScreenFields() : " & ex.Message)
      Return CType(False, String)
    Finally
      If Not lobjDataReader Is Nothing Then
        lobjDataReader.Close()
      End If
      lobjDataReader = Nothing
      lobjCommand = Nothing
    End Try
  End Function
  ''' <summary>
  ''' Replaces this screen's user column rows with the edited records in one transaction. The record
  ''' count comes from field 2 of the header record, matching the "0||N" header. All rows for the
  ''' screen id are deleted, then each record is inserted with a new USFID numbered upward from the
  ''' current maximum. Any failure rolls everything back.
  ''' </summary>
  Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)

    Dim lintRecCount As Integer
    Dim lintFirstRec As Integer
    Dim lobjTransConn As SqlClient.SqlCommand = Nothing
    Dim lobjRecHelper As RecordSplitter.RecordHelper
    Dim lstrReqRecord As String()
    Dim lintNextUSFID As Object
    Dim lstrSQLMAXUSFID As String
    Try
      lobjRecHelper = New RecordHelper(pstrUSFRecords)
      ' A blank count means no inserts run, so the commit leaves the user with no columns for this
      ' screen and the next load seeds the defaults again.
      If lobjRecHelper.getField(0, 2).Trim.Length = 0 Then
        lintFirstRec = 0
      Else
        lintFirstRec = CInt(lobjRecHelper.getField(0, 2))
      End If
      ' While a local transaction is pending on a SqlConnection, every command on it must carry
      ' that transaction, or SqlClient refuses to run it.
      lobjTransConn = mobjUserScreenFieldsConn.CreateCommand
      lobjTransConn.Transaction = mobjUserScreenFieldsConn.BeginTransaction()
      ' Deletes by screen id only; the database is the user-specific one opened in the
      ' constructor.
      lobjTransConn.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                      Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId

      lobjTransConn.ExecuteNonQuery()
      Dim lobjTransaction As SqlClient.SqlTransaction = lobjTransConn.Transaction

      lintNextUSFID = Nothing
      Try
        ' The maximum is read after the delete. With a maximum of 40, three records get 41, 42 and
        ' 43. An empty table yields DBNull, which is replaced by 0, so numbering starts at 1. If
        ' this query throws, the id stays Nothing, and late-bound addition of 1 still gives 1.
        lstrSQLMAXUSFID = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
        lobjTransConn = mobjUserScreenFieldsConn.CreateCommand
        lobjTransConn.Transaction = lobjTransaction
        lobjTransConn.CommandText = lstrSQLMAXUSFID
        lintNextUSFID = lobjTransConn.ExecuteScalar
        If lintNextUSFID Is DBNull.Value Then
          lintNextUSFID = 0
        End If
      Catch ex As Exception
        'Continue with MAXID as NULL
      End Try
      lobjTransConn.Transaction = lobjTransaction
      For lintRecCount = 1 To lintFirstRec
        lstrReqRecord = lobjRecHelper.getRecord(lintRecCount)
        ' A record with no USFID is a column the user just added, so it gets the user id, row
        ' state 1 and a creation timestamp. Existing records keep their fields but are renumbered.
        If lstrReqRecord(0).Trim.Length = 0 Then
          lintNextUSFID += 1
          lstrReqRecord(0) = CType(lintNextUSFID, String)
          lstrReqRecord(1) = mlngUsId
          lstrReqRecord(14) = 1
          lstrReqRecord(7) = LocalDbUtilitySQL.GetSQLDateValue(CType(Now, String)).Replace("'", "")
        Else
          lintNextUSFID += 1
          lstrReqRecord(0) = CType(lintNextUSFID, String)
        End If
        lobjTransConn.CommandText = GetUserScreenFieldsQuery(lstrReqRecord)
        lobjTransConn.ExecuteNonQuery()
      Next
      ' The commit runs only after every insert has succeeded.
      If Not lobjTransConn Is Nothing Then
        If Not lobjTransConn.Transaction Is Nothing Then
          lobjTransConn.Transaction.Commit()
        End If
      End If
    Catch ex As Exception
      Logger.WriteLog("Error in SetPreEditUserScreenFields() : " & ex.Message)
      If Not lobjTransConn Is Nothing Then
        If Not lobjTransConn.Transaction Is Nothing Then
          lobjTransConn.Transaction.Rollback()
        End If
      End If
    End Try
  End Sub
  ''' <summary>
  ''' Builds the INSERT for one edited record. Only positions 0 (USFID), 3 (screen), 4 (field), 5
  ''' (position) and 12 (width, stored in USFFIELD3) come from the record. User, mode, creator and
  ''' timestamp come from this instance, and row state is always 1. CLng makes a blank or
  ''' non-numeric value throw, which rolls back the caller's transaction.
  ''' </summary>
  Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
    Dim lstrSQL As New StringBuilder

    lstrSQL.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
    " ( " & _
    "USFID" & " , " & _
    "USFUSID" & " , " & _
    "USFModeId" & " , " & _
    "USFSCRID" & " , " & _
    "USFSFID" & " , " & _
    "USFPosition" & " , " & _
    "USFCreatedBy" & " , " & _
    "USFCreatedAt" & " , " & _
    "USFLastUpdatedBy" & " , " & _
    "USFLastUpdatedAt" & " , " & _
    "USFFIELD1" & " , " & _
    "USFFIELD2" & " , " & _
    "USFFIELD3" & " , " & _
    "USFFIELD4" & " , " & _
    "USFROWSTATE" & _
    " ) " & _
    "VALUES ( ")

    lstrSQL.Append(lstrRecord(0))
    lstrSQL.Append(" , ")
    lstrSQL.Append(mlngUsId)
    lstrSQL.Append(" , ")
    lstrSQL.Append(THICK_CLIENT)
    lstrSQL.Append(" , ")
    lstrSQL.Append(CLng(lstrRecord(3)))
    lstrSQL.Append(" , ")
    lstrSQL.Append(CLng(lstrRecord(4)))
    lstrSQL.Append(" , ")
    lstrSQL.Append(CLng(lstrRecord(5)))
    lstrSQL.Append(" , ")
    lstrSQL.Append(mlngUsId)
    lstrSQL.Append(" , ")
    lstrSQL.Append(LocalDbUtilitySQL.GetSQLDateValue(CType(Now, String)))
    lstrSQL.Append(" , ")
    lstrSQL.Append(" Null ")
    lstrSQL.Append(" , ")
    lstrSQL.Append(" Null ")
    lstrSQL.Append(" , ")
    lstrSQL.Append(" Null ")
    lstrSQL.Append(" , ")
    lstrSQL.Append(" Null ")
    lstrSQL.Append(" , ")
    lstrSQL.Append(CLng(lstrRecord(12)))
    lstrSQL.Append(" , ")
    lstrSQL.Append(" Null ")
    lstrSQL.Append(" , ")
    lstrSQL.Append(" 1 ")
    lstrSQL.Append(" ) ")
    Return lstrSQL.ToString
  End Function

  ''' <summary>
  ''' Loads the screen's table name, where clause and summary type. It returns False without
  ''' querying when a table name is already cached and forced search is off. After a query it
  ''' returns True even when no screen row matched, leaving the table and where clause empty.
  ''' </summary>
  Private Function GetScreenData() As Boolean
    Dim lobjDataAdapter As SqlClient.SqlDataAdapter = Nothing
    Dim lobjCommand As SqlClient.SqlCommand
    Dim lobjDatacolumncoll As DataColumnCollection
    Dim lobjDatarowcoll As DataRowCollection
    Dim lobjDataset As New DataSet()
    If mstrSCRTable.Trim.Length <> 0 AndAlso ScreenSQL.gbln_ForceFullDatabase_Search = False Then Return False
    Try
      Dim lstrSQLSCREENS As String

      lstrSQLSCREENS = " SELECT * FROM " & Constants.General.TABLE_SCREENS & " WHERE " & _
                       ScreenBean.f_Id & " = " & mintScreenId & " AND " & _
                       ScreenBean.f_RowState & " > 0 "

      lobjCommand = mobjScreensConn.CreateCommand()
      lobjCommand.CommandText = lstrSQLSCREENS
      ' The screens connection may be shared, so the fill runs under a lock on it.
      SyncLock mobjScreensConn
        lobjDataAdapter = New SqlClient.SqlDataAdapter(lobjCommand)
        lobjDataAdapter.Fill(lobjDataset)
      End SyncLock
      lobjDatarowcoll = lobjDataset.Tables(0).Rows
      lobjDatacolumncoll = lobjDataset.Tables(0).Columns

      mstrSCRTable = ""
      mstrSCRWhereClause = ""
      If Not (lobjDatarowcoll Is Nothing) AndAlso lobjDatarowcoll.Count > 0 Then
        Dim ldrDataRow As DataRow = lobjDatarowcoll(0)
        mstrSCRTable = CType(ldrDataRow(ScreenBean.f_Tables), String)
        mstrSCRWhereClause = CType(ldrDataRow(ScreenBean.f_WhereClause), String)
        ' The summary type is read from the row only when that column exists; otherwise the
        ' current SummaryType value is kept.
        mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjDatacolumncoll, "SCRSUMMARYTYPE")
        If mblnSummaryTypeIsPresent Then
          If Not IsDBNull(ldrDataRow("SCRSUMMARYTYPE")) Then
            mblnsummaryType = CType(ldrDataRow("SCRSUMMARYTYPE"), Boolean)
          Else
            mblnsummaryType = False
          End If
        End If
      End If
      Return True
    Catch ex As Exception
      Logger.WriteLog("Error in GetScreenData() : " & ex.Message)
      Return False
    Finally
      If Not lobjDataset Is Nothing Then
        lobjDataset.Clear()
        lobjDataset.Dispose()
      End If
      If Not lobjDataAdapter Is Nothing Then
        lobjDataAdapter.Dispose()
      End If
    End Try
  End Function
  ''' <summary>
  ''' Returns the live list of user columns, not a copy.
  ''' </summary>
  Public ReadOnly Property GetUserScreenFields() As ArrayList
    Get
      Return mobjUserScreenFieldsColl
    End Get
  End Property
  Private Function GetScreenFieldsCount() As Integer
    Try
      Return mobjUserScreenFieldsColl.Count
    Catch ex As Exception
      Return 0
    End Try
  End Function

  ''' <summary>
  ''' Column names are compared case-insensitively, and only the searched name is trimmed.
  ''' </summary>
  Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As DataColumnCollection, ByVal pstrColumnName As String) As Boolean
    For lintCnt As Integer = 0 To pobjDataColCollection.Count - 1
      If pobjDataColCollection(lintCnt).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then Return True
    Next
    Return False
  End Function

  ''' <summary>
  ''' Rebuilds the list and the hash of field definitions for the screen, in position order, with
  ''' new ScreenField objects each time. It skips the query when definitions are loaded and forced
  ''' search is off. It reads mblnsummaryType, so GetScreenData must run first. Aggregate function
  ''' names are kept only for summary screens whose table has SFAggregateFunction, and a row that
  ''' cannot be converted is logged and left out.
  ''' </summary>
  Private Function GetScreenFieldsData() As Boolean
    Dim lobjDataAdapter As SqlClient.SqlDataAdapter = Nothing
    Dim lobjDatarowcoll As DataRowCollection
    Dim lobjDatacolumncoll As DataColumnCollection
    Dim lobjScreenField As ScreenSQL.ScreenField
    Dim lobjCommand As SqlClient.SqlCommand = Nothing
    Dim lobjDataset As New DataSet()
    ' The empty branch means "load": an empty collection is always filled.
    If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
    ElseIf ScreenSQL.gbln_ForceFullDatabase_Search = False Then
      Return False
    End If

    Try
      Dim lstrSQLScreenFields As String
      lstrSQLScreenFields = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & " WHERE " & _
                            ScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                            ScreenFieldBean.f_RowState & " > 0 " & _
                            " ORDER BY " & ScreenFieldBean.f_Position

      lobjCommand = mobjScreensConn.CreateCommand()
      lobjCommand.CommandText = lstrSQLScreenFields
      SyncLock mobjScreensConn
        lobjDataAdapter = New SqlClient.SqlDataAdapter(lobjCommand)
        lobjDataAdapter.Fill(lobjDataset)
      End SyncLock
      lobjDatarowcoll = lobjDataset.Tables(0).Rows
      lobjDatacolumncoll = lobjDataset.Tables(0).Columns

      If Not lobjDatarowcoll Is Nothing AndAlso Not lobjDatacolumncoll Is Nothing Then

        ' The collections are replaced rather than cleared, so references to the earlier objects
        ' held elsewhere, such as user columns, keep the old definitions.
        mobjScreenFieldsColl = New InheritedList.LocalDb.ScreenFieldsArraylistSQL()
        mobjScreenFieldsHashColl = New Hashtable()
        mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjDatacolumncoll, "SFAggregateFunction")

        For Each ldrDataRow As DataRow In lobjDatarowcoll
          Try
            Dim lstrAggregateFunctionType As String
            If mblnsummaryType Then
              If Not mblnAggregateFunctionIsPresent Then
                lstrAggregateFunctionType = ""
              ElseIf Not IsDBNull(ldrDataRow("SFAggregateFunction")) Then
                lstrAggregateFunctionType = CType(ldrDataRow("SFAggregateFunction"), String)
              Else
                lstrAggregateFunctionType = ""
              End If
            Else
              lstrAggregateFunctionType = ""
            End If
            lobjScreenField = New ScreenField(CType(ldrDataRow(ScreenFieldBean.f_ScrId), Integer), _
                                     CType(ldrDataRow(ScreenFieldBean.f_Id), Integer), _
                                     CType(ldrDataRow(ScreenFieldBean.f_Name), String), _
                                     CType(ldrDataRow(ScreenFieldBean.f_DisplayName), String), _
                                     CType(ldrDataRow(ScreenFieldBean.f_DataType), Integer), _
                                     CType(ldrDataRow(ScreenFieldBean.f_Type), Integer), _
                                     CType(ldrDataRow(ScreenFieldBean.f_Width), Integer), _
                                     CType(ldrDataRow(ScreenFieldBean.f_Precision), Integer), _
                                     CType(ldrDataRow(ScreenFieldBean.f_Position), Integer), _
                                     LocalDbUtilitySQL.GetStringValue(ldrDataRow("SFFIELD3")), _
                                     LocalDbUtilitySQL.GetStringValue(ldrDataRow("SFFIELD4")), _
                                     LocalDbUtilitySQL.GetStringValue(lstrAggregateFunctionType))

            ' The setter stores a blank market watch type as "0".
            lobjScreenField.MarketWatchType = LocalDbUtilitySQL.GetStringValue(ldrDataRow(ScreenFieldBean.f_Field1))
            If Not mobjScreenFieldsColl.Contains(lobjScreenField) Then
              mobjScreenFieldsColl.Add(lobjScreenField)
            End If
            ' When two rows share an SFID, the hash keeps the first one.
            If Not mobjScreenFieldsHashColl.Contains(CType(ldrDataRow(ScreenFieldBean.f_Id), String).Trim) Then
              mobjScreenFieldsHashColl.Add(CType(ldrDataRow(ScreenFieldBean.f_Id), String).Trim, lobjScreenField)
            End If

          Catch ex As Exception
            Logger.WriteLog("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & ex.Message)
          End Try
        Next
      End If
      Return True
    Catch ex As Exception
      Logger.WriteLog("Error in GetScreenFieldsData() : " & ex.Message)
      Return False
    Finally
      If Not lobjDataset Is Nothing Then
        lobjDataset.Clear()
        lobjDataset.Dispose()
      End If
      If Not lobjDataAdapter Is Nothing Then
        lobjDataAdapter.Dispose()
      End If
      lobjCommand = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Loads the user's active columns in position order and joins each one to its definition by
  ''' SFID. The user row supplies the screen id, the position and the width (from FIELD3); the
  ''' definition supplies the name, display name, types, precision, Field3, Field4 and function
  ''' type. It requires the hash built by GetScreenFieldsData. When the user has no rows, the
  ''' previous list is kept and only a log line is written.
  ''' </summary>
  Private Function GetUserScreenFieldsData() As Boolean
    Dim lobjDataAdapter As SqlClient.SqlDataAdapter = Nothing
    Dim lobjDataset As New DataSet()
    Dim lobjDatarowcoll As DataRowCollection
    Dim lobjDatacolumncoll As DataColumnCollection
    Dim lobjScreenField As ScreenSQL.ScreenField
    Dim lobjNewScreenField As ScreenSQL.ScreenField
    Dim lobjCommand As SqlClient.SqlCommand = Nothing

    Try

      Dim lstrSQLUserScreenFields As String
      lstrSQLUserScreenFields = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                                UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                                UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                                UserScreenFieldBean.f_RowState & " > 0 " & _
                                " ORDER BY " & UserScreenFieldBean.f_Position

      lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
      lobjCommand.CommandText = lstrSQLUserScreenFields
      SyncLock mobjUserScreenFieldsConn
        lobjDataAdapter = New SqlClient.SqlDataAdapter(lobjCommand)
        lobjDataAdapter.Fill(lobjDataset)
      End SyncLock
      lobjDatarowcoll = lobjDataset.Tables(0).Rows
      lobjDatacolumncoll = lobjDataset.Tables(0).Columns

      If Not lobjDatarowcoll Is Nothing AndAlso Not lobjDatacolumncoll Is Nothing AndAlso lobjDatarowcoll.Count > 0 AndAlso lobjDatacolumncoll.Count > 0 Then
        mobjUserScreenFieldsColl = New ArrayList()
        For Each ldrDataRow As DataRow In lobjDatarowcoll
          ' Rows whose SFID has no definition are skipped without a log entry.
          lobjScreenField = CType(mobjScreenFieldsHashColl(CType(ldrDataRow(UserScreenFieldBean.f_SfId), String)), ScreenSQL.ScreenField)
          Try
            If Not lobjScreenField Is Nothing Then

              ' A blank FIELD3 cannot convert to an Integer width, so that row throws and is
              ' logged and skipped.
              lobjNewScreenField = New ScreenField(CType(ldrDataRow(UserScreenFieldBean.f_ScrId), Integer), _
                                      lobjScreenField.SFId, _
                                      lobjScreenField.Name, _
                                      lobjScreenField.DisplayName, _
                                      lobjScreenField.DataType, _
                                      lobjScreenField.SFType, _
                                      CType(LocalDbUtilitySQL.GetStringValue(ldrDataRow(UserScreenFieldBean.f_Field3)), Integer), _
                                      lobjScreenField.Precision, _
                                      CType(ldrDataRow(UserScreenFieldBean.f_Position), Integer), _
                                      lobjScreenField.Field3, _
                                      lobjScreenField.Field4, LocalDbUtilitySQL.GetStringValue(lobjScreenField.FunctionType))

              mobjUserScreenFieldsColl.Add(lobjNewScreenField)
            End If
          Catch ex As Exception
            Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message)
          End Try
        Next
      Else
        Logger.WriteLog(" ScreenSQL .There were no records fetched from UserScreenFields ")
      End If

      Return True
    Catch ex As Exception
      Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message)
      Return False
    Finally

      If Not lobjDataset Is Nothing Then
        lobjDataset.Clear()
        lobjDataset.Dispose()
      End If
      If Not lobjDataAdapter Is Nothing Then
        lobjDataAdapter.Dispose()
      End If
      lobjCommand = Nothing
    End Try

  End Function

  ''' <summary>
  ''' Seeds the user's columns from the definitions: every default field gets a row, or every field
  ''' when the screen id equals 86. GetUserScreenFieldsInsertCommand deletes any existing row for
  ''' the field and picks the next USFID before the insert runs, so repeated seeding does not
  ''' duplicate a field. A failed insert is logged and the rest continue. Returns False when there
  ''' are no definitions.
  ''' </summary>
  Private Function FillDataInUserScreenFieldsTable() As Boolean
    Dim lobjTransConn As SqlClient.SqlCommand = Nothing
    Dim lintScreenFieldsCount As Integer
    Try
      Dim lobjScreenField As ScreenField
      Dim lstrSQLUserScreenFields As String
      Dim lintCount As Integer
      Try
        lintScreenFieldsCount = mobjScreenFieldsColl.Count
        If lintScreenFieldsCount > 0 Then
          lobjTransConn = mobjUserScreenFieldsConn.CreateCommand()
          ' The lock covers the whole loop, including the delete and MAX queries the builder runs,
          ' so other callers locking this connection cannot interleave with the numbering.
          SyncLock mobjUserScreenFieldsConn
            For lintCount = 0 To lintScreenFieldsCount - 1
              lobjScreenField = CType(mobjScreenFieldsColl(lintCount), ScreenSQL.ScreenField)
              If lobjScreenField.IsDefault() OrElse mintScreenId = "86" Then
                lstrSQLUserScreenFields = GetUserScreenFieldsInsertCommand(lobjScreenField)
                Try
                  lobjTransConn.CommandText = lstrSQLUserScreenFields
                  lobjTransConn.ExecuteNonQuery()
                Catch SqlException As Exception
                  Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrSQLUserScreenFields)
                End Try
              End If

            Next
          End SyncLock
          lobjTransConn = Nothing
          Return True
        Else
          Return False
        End If
      Catch ex As Exception
        Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message)
        If Not lobjTransConn Is Nothing Then
          If Not lobjTransConn.Transaction Is Nothing Then
            lobjTransConn.Transaction.Rollback()
          End If
        End If
        Return False
      End Try


    Finally
      lobjTransConn = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Runs a DELETE of the user's row for this field immediately, then returns INSERT text whose
  ''' USFID is one above the current maximum: 18 after 17, or 1 for an empty table. The width goes
  ''' into USFFIELD3 as a SQL string. On failure it returns "", which the caller then executes and
  ''' logs as a failed insert.
  ''' </summary>
  Private Function GetUserScreenFieldsInsertCommand(ByVal pobjScreenField As ScreenSQL.ScreenField) As String
    Dim lstrSQL As New StringBuilder
    Dim lobjCommand As SqlClient.SqlCommand = Nothing
    Try
      Dim lobjNextUSFID As Object
      Dim lstrSQLMAXUSFID As String
      Dim lstrSQLDeleteCommand As String
      lstrSQLDeleteCommand = "Delete from UserScreenFields where USFUSID = " & mlngUsId & " and USFSCRID = " & mintScreenId & " and USFSFID = " & pobjScreenField.SFId
      lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
      lobjCommand.CommandText = lstrSQLDeleteCommand
      lobjCommand.ExecuteNonQuery()

      lobjNextUSFID = Nothing
      lstrSQLMAXUSFID = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
      lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
      lobjCommand.CommandText = lstrSQLMAXUSFID
      lobjNextUSFID = lobjCommand.ExecuteScalar
      If lobjNextUSFID Is DBNull.Value Then
        lobjNextUSFID = 0
      End If
      lobjNextUSFID += 1
      lstrSQL.Append("INSERT INTO UserScreenFields" & _
                    "( " & _
                    "USFID" & " , " & _
                    "USFUSID" & " , " & _
                    "USFModeId" & " , " & _
                    "USFSCRID" & " , " & _
                    "USFSFID" & " , " & _
                    "USFPosition" & " , " & _
                    "USFCreatedBy" & " , " & _
                    "USFCreatedAt" & " , " & _
                    "USFLastUpdatedBy" & " , " & _
                    "USFLastUpdatedAt" & " , " & _
                    "USFFIELD1" & " , " & _
                    "USFFIELD2" & " , " & _
                    "USFFIELD3" & " , " & _
                    "USFFIELD4" & " , " & _
                    "USFROWSTATE" & _
                    " ) " & _
                    "VALUES ( ")
      lstrSQL.Append(lobjNextUSFID)
      lstrSQL.Append(" , ")
      lstrSQL.Append(mlngUsId)
      lstrSQL.Append(" , ")
      lstrSQL.Append(THICK_CLIENT)
      lstrSQL.Append(" , ")
      lstrSQL.Append(mintScreenId)
      lstrSQL.Append(" , ")
      lstrSQL.Append(pobjScreenField.SFId)
      lstrSQL.Append(" , ")
      lstrSQL.Append(pobjScreenField.Position)
      lstrSQL.Append(" , ")
      lstrSQL.Append(mlngUsId)
      lstrSQL.Append(" , ")
      lstrSQL.Append(LocalDbUtilitySQL.GetSQLDateValue(CType(Now, String)))
      lstrSQL.Append(" , ")
      lstrSQL.Append(" Null ")
      lstrSQL.Append(" , ")
      lstrSQL.Append(" Null ")
      lstrSQL.Append(" , ")
      lstrSQL.Append(" Null ")
      lstrSQL.Append(" , ")
      lstrSQL.Append(" Null ")
      lstrSQL.Append(" , ")
      lstrSQL.Append(LocalDbUtilitySQL.GetSQLStringValue(CType(pobjScreenField.Width, String)))
      lstrSQL.Append(" , ")
      lstrSQL.Append(" Null ")
      lstrSQL.Append(" , ")
      lstrSQL.Append(" 1 ")
      lstrSQL.Append(" ) ")

      Return lstrSQL.ToString()
    Catch ex As Exception
      Logger.WriteLog("Error in ScreenSQL GetUserScreenFieldsInsertCommand " & ex.Message)
      Return ""
    Finally
      If Not lobjCommand Is Nothing Then
        lobjCommand.Dispose()
      End If
      lobjCommand = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Builds the SELECT in user column order, so result ordinals match mobjDtResult. Plain names go
  ''' in as written. "$...$" names map to an expression held in Field3 or in the definition's
  ''' Field4, or to an empty literal. The net position view gets four extra columns, then comes FROM
  ''' the screen's table and a WHERE made of the caller's clause followed by the screen's clause. On
  ''' failure it returns "", so running the query fails and the data part is empty.
  ''' </summary>
  Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String

    Dim lintNumFields As Integer
    Dim inCnt As Integer
    Dim lobjUserScreenField As ScreenSQL.ScreenField
    Dim llobjScreen As ScreenSQL.ScreenField
    Dim lobjTempScreenField As ScreenSQL.ScreenField = Nothing
    Dim lobjStringBuilder As New StringBuilder
    Try

      lintNumFields = mobjUserScreenFieldsColl.Count

      lobjStringBuilder.Append(" SELECT ")

      For inCnt = 0 To lintNumFields - 1
        lobjUserScreenField = CType(mobjUserScreenFieldsColl(inCnt), ScreenSQL.ScreenField)
        If (lobjUserScreenField.Name.Trim().StartsWith("$") And lobjUserScreenField.Name.EndsWith("$")) Then

          If lobjUserScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
            llobjScreen = CType(mobjScreenFieldsHashColl(CType(lobjUserScreenField.SFId, String)), ScreenSQL.ScreenField)

            If Not llobjScreen Is Nothing Then
              ' An identifier whose Field4 has more than three "|" parts selects the definition's
              ' Field4 expression; otherwise the name without "$" is selected.
              If lobjUserScreenField.Field4.Trim().Split("|").Length > 3 Then
                lobjStringBuilder.Append(llobjScreen.Field4)
              Else
                lobjStringBuilder.Append(lobjUserScreenField.Name.Replace("$", ""))
              End If
            End If

          ElseIf lobjUserScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lobjUserScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
            Dim lstrScreenFieldField3 As String

            lstrScreenFieldField3 = lobjUserScreenField.Field3.Trim.ToUpper()
            ' Rewrites the upper-cased Field3 column name. A name ending in ID has ID swapped for
            ' BackOfficeId, so USERID becomes USERBackOfficeId. A name ending in BY gets LoginId
            ' appended, so CREATEDBY becomes CREATEDBYLoginId.
            If lstrScreenFieldField3.EndsWith("ID") Then
              lstrScreenFieldField3 = lstrScreenFieldField3.Substring(0, lstrScreenFieldField3.Length - 2) & "BackOfficeId"
              lobjStringBuilder.Append(lstrScreenFieldField3)
            ElseIf lstrScreenFieldField3.EndsWith("BY") Then
              lstrScreenFieldField3 = lstrScreenFieldField3 + "LoginId"
              lobjStringBuilder.Append(lstrScreenFieldField3)
            Else
              lobjStringBuilder.Append(lobjUserScreenField.Field3)
            End If


          ElseIf lobjUserScreenField.Name.Trim.ToUpper = "$Price$".ToUpper OrElse lobjUserScreenField.Name.ToUpper = "$AvgPrice$".ToUpper OrElse lobjUserScreenField.Name.ToUpper = "$MTM$" OrElse lobjUserScreenField.Name.ToUpper = "$LTP$" OrElse lobjUserScreenField.Name.ToUpper = "$MTMPL$" OrElse lobjUserScreenField.Name.ToUpper = "$BSECDMARKETLOT$" Then

            ' These columns select the definition's Field4 expression, whose result
            ' GetValueForSpecialFields later splits into parts. A missing definition selects an
            ' empty string literal.
            lobjTempScreenField = CType(mobjScreenFieldsHashColl(CType(lobjUserScreenField.SFId, String)), ScreenSQL.ScreenField)

            If Not lobjTempScreenField Is Nothing Then
              lobjStringBuilder.Append(lobjTempScreenField.Field4)
            Else
              lobjStringBuilder.Append("''")
            End If
          Else
            ' In VB, a string compared with Nothing is compared with "", so this tests for
            ' non-empty text.
            If lobjUserScreenField.Field3 <> Nothing And lobjUserScreenField.Field3.Trim() <> "" Then
              lobjStringBuilder.Append(lobjUserScreenField.Field3)
            Else
              lobjStringBuilder.Append("''")
            End If
          End If
        Else
          lobjStringBuilder.Append(lobjUserScreenField.Name)
        End If
        If lintNumFields - 1 <> inCnt Then
          lobjStringBuilder.Append(" , ")
        End If
      Next

      ' Must stay paired with the four columns GetHeaderInfo adds and the last four items
      ' GetDataString reads.
      If mintScreenId = Constants.General.VIEW_VVNETPOSITON_ID Then
        lobjStringBuilder.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
      End If

      lobjStringBuilder.Append(" FROM ")

      lobjStringBuilder.Append(mstrSCRTable & "  ")

      If pstrWhereClause Is Nothing OrElse pstrWhereClause.Trim = "" Then
      Else
        lobjStringBuilder.Append(" WHERE ")
        lobjStringBuilder.Append(pstrWhereClause)
      End If
      ' With a caller clause of "a = 1" and a screen clause of "b = 2" the text ends " WHERE a = 1
      ' AND b = 2". With no caller clause it ends " WHERE b = 2".
      If Not mstrSCRWhereClause Is Nothing Then
        If mstrSCRWhereClause <> "" Then
          If pstrWhereClause.Trim = "" Then
            lobjStringBuilder.Append(" WHERE ")
          Else
            lobjStringBuilder.Append(" AND ")
          End If
          lobjStringBuilder.Append(mstrSCRWhereClause)

        End If
      End If
      Return lobjStringBuilder.ToString
    Catch ex As Exception
      Logger.WriteLog("Error in GetScreenQuery() : " & ex.Message)
      Return ""
    End Try
  End Function


  ''' <summary>
  ''' Replaces every occurrence of the operator text, not just the first.
  ''' </summary>
  Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, ByVal pstrOperator As String) As String
    Return pstrQuery.Replace(pstrExistingOpt, pstrOperator)
  End Function
  ''' <summary>
  ''' Counts the user's active rows for this screen. A failed count returns False, so callers seed
  ''' defaults again; the per-field delete in the insert builder keeps that from duplicating fields.
  ''' </summary>
  Private Function IsDataInUserScreenFields() As Boolean
    Dim lobjCommand As SqlClient.SqlCommand = Nothing
    Dim lintRowCount As Integer
    Try
      Dim lstrSQLCOUNT As String
      lstrSQLCOUNT = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                     Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                     Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                     Constants.UserScreenFieldBean.f_RowState & " > 0 "
      lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
      lobjCommand.CommandText = lstrSQLCOUNT

      lintRowCount = CType(lobjCommand.ExecuteScalar(), Integer)
      If lintRowCount <= 0 Then
        Return False
      Else
        Return True
      End If
    Catch ex As Exception
      Logger.WriteLog("Error in ScreenSQL IsDataInUserScreenFields " & ex.Message)
      Return False
    Finally
      If Not lobjCommand Is Nothing Then
        lobjCommand.Dispose()
      End If
      lobjCommand = Nothing
    End Try
  End Function
#End Region

#Region "ScreenField Class"

  ''' <summary>
  ''' Metadata for one column, shared between the field collections and the formatting code. Name,
  ''' display name, types, width, precision and position are fixed at construction. Field3,
  ''' FunctionType, Value and MarketWatchType can change, and GetDataString changes Field3 and Value
  ''' while it builds rows. The format code, visibility and alignment are decoded once from the type
  ''' number.
  ''' </summary>
  Public Class ScreenField

#Region " Class Variables "

    Private mintScreenId As Integer
    Private mintId As Integer
    Private mstrDisplayName As String
    Private mintPosition As Integer
    Private mintWidth As Integer
    Private mintPrecision As Integer
    Private mstrName As String
    Private mintDataType As Integer
    Private mintType As Integer
    Private mstrField3 As String
    Private mstrField4 As String
    Private mstrMarketWatchType As String
    Private mstrFunctionType As String
    Private mstrFormatInfo As String
    ''' <summary>
    ''' The last value GetDataString fed into this column's aggregate.
    ''' </summary>
    Private mdblValue As Double
    Private mintAlignment As Integer
    Private mblnVisible As Boolean = True

#End Region

#Region " Properties "

    Public ReadOnly Property SCRID() As Integer
      Get
        Return mintScreenId
      End Get
    End Property

    Public ReadOnly Property SFId() As Integer
      Get
        Return mintId
      End Get
    End Property

    Public ReadOnly Property Name() As String
      Get
        Return mstrName
      End Get
    End Property

    Public ReadOnly Property DataType() As Integer
      Get
        Return mintDataType
      End Get
    End Property

    Public ReadOnly Property SFType() As Integer
      Get
        Return mintType
      End Get
    End Property

    Public ReadOnly Property Precision() As Integer
      Get
        Return mintPrecision
      End Get
    End Property

    Public ReadOnly Property DisplayName() As String
      Get
        Return mstrDisplayName
      End Get
    End Property

    Public ReadOnly Property Width() As Integer
      Get
        Return mintWidth
      End Get
    End Property

    Public ReadOnly Property Position() As Integer
      Get
        Return mintPosition
      End Get
    End Property

    ''' <summary>
    ''' For user columns, this holds the definition's SFFIELD3 text. It serves as a select
    ''' expression for "$" columns, as the aggregate marker "4" on some screens, and as the format
    ''' flag handed to the value formatter.
    ''' </summary>
    Public Property Field3() As String
      Get
        Return mstrField3
      End Get
      Set(ByVal Value As String)
        mstrField3 = Value
      End Set
    End Property

    ''' <summary>
    ''' For "$" columns, the select expression whose result is split into parts when it is
    ''' formatted.
    ''' </summary>
    Public ReadOnly Property Field4() As String
      Get
        Return mstrField4
      End Get
    End Property
    Public ReadOnly Property FormatInfo() As String
      Get
        Return mstrFormatInfo
      End Get
    End Property

    Public Property FunctionType() As String
      Get
        Return mstrFunctionType
      End Get
      Set(ByVal Value As String)
        mstrFunctionType = Value
      End Set
    End Property

    Public Property Value() As Double
      Get
        Return mdblValue
      End Get
      Set(ByVal Value As Double)
        mdblValue = Value
      End Set
    End Property

    Public ReadOnly Property Alignment() As Integer
      Get
        Return mintAlignment
      End Get
    End Property

    Public ReadOnly Property Visible() As Boolean
      Get
        Return mblnVisible
      End Get
    End Property

#End Region

#Region "Constructor"

    ''ScreenFIeld Constructor
    ''Objective : This method is used call when initialise the ScreenFIeld
    Public Sub New(ByVal pintScreenId As Integer, _
                   ByVal pintId As Integer, _
                   ByVal pstrName As String, _
                   ByVal pstrDisplayName As String, _
                   ByVal pintDataType As Integer, _
                   ByVal pintType As Integer, _
                   ByVal pintWidth As Integer, _
                   ByVal pintPrecision As Integer, _
                   ByVal pintPosition As Integer, _
                   ByVal pstrField3 As String, _
                   ByVal pstrField4 As String, _
                   ByVal pstrFunctionType As String)

      mintScreenId = pintScreenId
      mintId = pintId
      mstrDisplayName = pstrDisplayName
      mintPosition = pintPosition
      mintWidth = pintWidth
      mintPrecision = pintPrecision
      mstrName = pstrName
      mintDataType = pintDataType
      mintType = pintType
      mstrField3 = pstrField3
      mstrField4 = pstrField4
      mstrFunctionType = pstrFunctionType
      ' ProcessData reads the type and data type, so it must run after both are assigned.
      ProcessData()
    End Sub


#End Region

#Region "SQL Name to SQLITE Name Conversion"

    ''' <summary>
    ''' Rewrites a SQL Server expression for SQLite. The whole text is upper-cased first, so
    ''' literals change case too. SUBSTRING( becomes SUBSTR(, (NOLOCK) hints are removed, and
    ''' CONVERT calls are stripped by ReplaceSQLConvertFunctionForSqlite.
    ''' </summary>
    Public Shared Function ConvertFunctionsToSqliteFormat(pstrName As String) As String
      pstrName = pstrName.Trim.ToUpper()

      If pstrName.IndexOf("SUBSTRING(") > -1 Then
        pstrName = pstrName.Replace("SUBSTRING(", "SUBSTR(")
      End If

      If pstrName.IndexOf("LEN(") > -1 Then
        pstrName = pstrName.Replace("LEN(", "LEN(")
      End If

      If pstrName.IndexOf("(NOLOCK)") > -1 Then
        pstrName = pstrName.Replace("(NOLOCK)", "")
      End If

      If pstrName.IndexOf("CONVERT(") > -1 Then
        pstrName = ReplaceSQLConvertFunctionForSqlite(pstrName)
      End If
      Return pstrName
    End Function

    Private Shared Function ReplaceSQLConvertFunctionForSqlite(pstrString As String) As String
      Dim lstrTempString As String
      lstrTempString = ReplaceConvertForSqlite(pstrString)
      Return lstrTempString

    End Function

    ''' <summary>
    ''' Removes "CONVERT(" and the type argument up to the first "),", then blanks the call's
    ''' closing parenthesis, repeating while CONVERT( remains. For "SELECT CONVERT(VARCHAR(10), COL)
    ''' AS X" the two removals leave "SELECT  COL) AS X", and ChangeSQlFunctions blanks the ")" to
    ''' give "SELECT  COL  AS X". The start index passed on is the position just after the original
    ''' "CONVERT(".
    ''' </summary>
    Private Shared Function ReplaceConvertForSqlite(pstrString As String) As String
      Dim lintConvertStartIndex As Integer


      pstrString = pstrString.Trim()
      lintConvertStartIndex = pstrString.IndexOf("CONVERT(") + 8


      pstrString = pstrString.Remove(lintConvertStartIndex - 8, 8)


      ' IndexOf searches the whole text, so the first ")," must belong to this CONVERT's type
      ' argument.
      pstrString = pstrString.Remove(lintConvertStartIndex - 8, pstrString.IndexOf("),") + 2 - (lintConvertStartIndex - 8))
      pstrString = ChangeSQlFunctions(pstrString, lintConvertStartIndex)
      If pstrString.IndexOf("CONVERT(") > -1 Then
        pstrString = ReplaceConvertForSqlite(pstrString)
      End If
      Return pstrString
    End Function

    ''' <summary>
    ''' Blanks the first unbalanced ")". The number of "(" before lintStartIndex is subtracted from
    ''' the count of "(" seen so far, and the first ")" whose running count exceeds that figure
    ''' becomes a space. In the traced example the prefix has no "(", so the ")" after COL is
    ''' blanked. lintStartIndex must lie within the string, or Substring throws.
    ''' </summary>
    Private Shared Function ChangeSQlFunctions(pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
      Dim lintCount As Integer
      Dim lintCountOpeningParenthesis As Integer
      Dim lintCountClosingParenthesis As Integer
      Dim lintParenthesisAdjustmentCounter As Integer
      Dim lobjChars As Char() = pstrFunctionString.ToCharArray()
      Dim lstrTemp As String
      Dim lobjStringOfChars As Char()
      lstrTemp = pstrFunctionString.Substring(0, lintStartIndex)

      lobjStringOfChars = lstrTemp.ToCharArray()

      For lintCount = 0 To lobjStringOfChars.Length - 1
        If lobjStringOfChars(lintCount) = "(" Then
          lintParenthesisAdjustmentCounter += 1
        End If
      Next
      lintCountClosingParenthesis -= lintParenthesisAdjustmentCounter
      For lintCount = 0 To lobjChars.Length - 1
        If lobjChars(lintCount) = "(" Then
          lintCountClosingParenthesis += 1
        End If
        If lobjChars(lintCount) = ")" Then
          lintCountOpeningParenthesis += 1
          If lintCountOpeningParenthesis > lintCountClosingParenthesis Then
            lobjChars(lintCount) = " "
            lintCountOpeningParenthesis -= 1
            Exit For
          End If
        End If
      Next
      Dim lobjSb As New System.Text.StringBuilder
      For lintCount = 0 To lobjChars.Length - 1
        lobjSb.Append(lobjChars(lintCount))
      Next
      Return lobjSb.ToString
    End Function


#End Region


#Region "Concatination of fields"

    ''' <summary>
    ''' Turns "+" into "||" where it joins a string literal. For each "+", it checks the text
    ''' between the plus and the next quote for non-space characters and, when needed, looks back to
    ''' the nearest non-space character before the plus for a quote. A qualifying "+" is replaced in
    ''' place, and the array grows by one for the second "|". "'A' + 'B'" becomes "'A' || 'B'", and
    ''' "'A' + COL" becomes "'A' || COL".
    ''' </summary>
    Public Shared Function ConvertConcatinationOperator(pstrString As String) As String
      Dim lobjArray() As Char
      Dim lintCount As Integer
      Dim lintExternalCount As Integer
      Dim lblnIsSpace As Boolean
      Dim lblnIsApostophePresent As Boolean
      Dim lintInternalCount As Integer
      lobjArray = pstrString.ToCharArray()

      For lintCount = 0 To lobjArray.Length - 1
        If lobjArray(lintCount) = "+" Then
          lblnIsSpace = True
          lblnIsApostophePresent = False

          ' Refreshed before each search because earlier replacements inserted characters, and the
          ' quote positions must match the current array.
          pstrString = FormString(lobjArray)

          For lintInternalCount = lintCount + 1 To pstrString.IndexOf("'", lintCount) - 1
            If Not (lobjArray(lintInternalCount) = Microsoft.VisualBasic.ChrW(32)) Then
              lblnIsSpace = False

              Exit For
            End If
          Next

          If Not lblnIsSpace Then
            lblnIsApostophePresent = True
          End If

          If lblnIsApostophePresent OrElse (pstrString.IndexOf("'", lintCount) < lintCount) Then
            For lintExternalCount = lintCount - 1 To 0 Step -1
              If Not (lobjArray(lintExternalCount) = Microsoft.VisualBasic.ChrW(32)) Then
                If (lobjArray(lintExternalCount) = "'") Then
                  lblnIsSpace = True

                  Exit For
                Else
                  lblnIsSpace = False

                  Exit For
                End If
              End If
            Next
          End If

          If lblnIsSpace OrElse Not lblnIsApostophePresent Then

            lobjArray(lintCount) = "|"

            HandleConcatinationOperator(lobjArray, lintCount)

          End If

        End If
      Next

      Return FormString(lobjArray)
    End Function


    Private Shared Function FormString(pobjArray() As Char) As String
      Dim lobjStringBuilder As New StringBuilder
      Dim lintCounter As Integer

      For lintCounter = 0 To pobjArray.Length - 1
        lobjStringBuilder.Append(pobjArray(lintCounter))
      Next
      Return lobjStringBuilder.ToString
    End Function

    ''' <summary>
    ''' Grows the array by one (ReDim's bound is the old length), shifts everything after pintIndex
    ''' one place right and writes the second "|". "A|B" becomes "A||B".
    ''' </summary>
    Private Shared Sub HandleConcatinationOperator(ByRef lobjArray As Char(), pintIndex As Integer)
      ReDim Preserve lobjArray(lobjArray.Length)


      For lintCount As Integer = lobjArray.Length - 1 To pintIndex + 2 Step -1

        lobjArray(lintCount) = lobjArray(lintCount - 1)
      Next
      lobjArray(pintIndex + 1) = "|"
    End Sub

#End Region

    ''' <summary>
    ''' FormatInfo depends only on fields fixed at construction, so computing it once stays valid.
    ''' </summary>
    Private Sub ProcessData()
      mstrFormatInfo = GetSFType()
    End Sub

    ''' <summary>
    ''' Letter code for the data type: A for string, N for integer or double, D for any date or time
    ''' kind, and empty for anything else.
    ''' </summary>
    Private Function GetDataType() As String
      If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
        Return "A"
      ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
        Return "N"
      ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
        Return "D"
      Else
        Return ""
      End If
    End Function

    ''' <summary>
    ''' The type number is read as a row of digits, left-padded with zeros to TYPE_STRING_LENGTH so
    ''' that fixed positions can be read. The hidden digit sets visibility and the hidden or show
    ''' code. The alignment digit sets the alignment code, where only "1" gives right in the text,
    ''' and mintAlignment, where "2" means center. The data type letter and the exchange digit are
    ''' then appended. A number with more digits than that length is not truncated, which shifts
    ''' every position.
    ''' </summary>
    Private Function GetSFType() As String
      Dim lstrSFType As String = CStr(mintType)
      lstrSFType = lstrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

      If lstrSFType.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
        GetSFType = ScreensConstants.DisplayColumnNamesConstants.hiddenField
        mblnVisible = False
      Else
        GetSFType = ScreensConstants.DisplayColumnNamesConstants.showField
        mblnVisible = True
      End If

      If lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
        GetSFType = GetSFType & ScreensConstants.DisplayColumnNamesConstants.rightAlignment
      Else
        GetSFType = GetSFType & ScreensConstants.DisplayColumnNamesConstants.leftAlignment
      End If

      If lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
        mintAlignment = ScreensConstants.ColumnAlignment.LEFT_ALIGN
      ElseIf lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
        mintAlignment = ScreensConstants.ColumnAlignment.RIGHT_ALIGN
      ElseIf lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
        mintAlignment = ScreensConstants.ColumnAlignment.CENTER_ALIGN
      End If

      GetSFType = GetSFType & GetDataType()
      GetSFType = GetSFType & lstrSFType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)

    End Function

    ''' <summary>
    ''' The same exchange digit that ends FormatInfo, as an integer.
    ''' </summary>
    Public ReadOnly Property ExchangeId() As Integer
      Get
        Dim lStrSFType As String = CStr(mintType)
        lStrSFType = lStrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
        Return CType(lStrSFType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1), Integer)
      End Get
    End Property

    ''' <summary>
    ''' Default fields are seeded for new users by FillDataInUserScreenFieldsTable and flagged Y in
    ''' the editing payload.
    ''' </summary>
    Public Function IsDefault() As Boolean
      Dim lstrSFType As String = CStr(mintType)
      lstrSFType = lstrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

      If lstrSFType.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
        Return True
      Else
        Return False
      End If
    End Function
    ''' <summary>
    ''' Reported as Y or N in the editing payload for both chosen and unchosen columns.
    ''' </summary>
    Public Function IsRemovable() As Boolean
      Dim lstrSFType As String = CStr(mintType)
      lstrSFType = lstrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
      If lstrSFType.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
        Return True
      Else
        Return False
      End If

    End Function

    Public Property MarketWatchType() As String
      Get
        Return mstrMarketWatchType
      End Get
      Set(ByVal Value As String)
        ' A Nothing or blank value is stored as "0".
        If Value Is Nothing OrElse Value.Trim.Length = 0 Then
          mstrMarketWatchType = "0"
        Else
          mstrMarketWatchType = Value
        End If
      End Set
    End Property

  End Class

#End Region

End Class
End Namespace
