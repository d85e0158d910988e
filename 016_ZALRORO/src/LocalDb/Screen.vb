Option Explicit On

Imports System.Data.SqlClient
Imports Finisar.SQLite
Imports RecordSplitter
Imports System.Text
Imports Utilities
Imports Infrastructure

Namespace LocalDb
Public Class Screen
    ''' <summary>
    ''' Built by GetScreenQuery inside ProcessHeaderData and run by GetDataString, which also writes
    ''' it to the log when formatting fails; it is rebuilt on every data request so a new where
    ''' clause takes effect.
    ''' </summary>
    Private mstrScreenQuery As String 'The data query String for the screen that will be used to peform searches
    ''' <summary>
    ''' Counts the data lines in mstrDataString plus the total line GetDataString appends, or 1 for
    ''' a broadcast record; SetHeader writes it, and it minus one, into the header.
    ''' </summary>
    Private mintDataRows As Integer 'Holds the number of rows
    ''' <summary>
    ''' Reset to empty before each query, so a request without a connection yields an empty data
    ''' part rather than the previous result.
    ''' </summary>
    Private mstrDataString As String 'This string contains the String that needs to Added to Strirng display data ,Pipe Separated
    ''' <summary>
    ''' Exposed through FullData as header, '~', then data; if ProcessHeaderData throws before its
    ''' last step, the previous value stays in place.
    ''' </summary>
    Private mstrReturnString As String 'This string is the final form of what the Server has to return ,Pipe Separated

    Private mlngUsId As Long ' holds the logged in user's Id
    ''' <summary>
    ''' Compared against screen constants to pick per-screen branches in GetHeaderInfo,
    ''' GetScreenQuery and GetValue, and used as the screen key in each screens and user-fields
    ''' query.
    ''' </summary>
    Private mintScreenId As Long ' Holds the screenId for which the data is being pulled
    ''' <summary>
    ''' Both connections are passed in by the caller and opened in the constructor; the code locks
    ''' on these objects around adapter fills, so other code locking the same objects is serialised
    ''' with this class.
    ''' </summary>
    Private mobjScreensConn As SQLiteConnection 'Holds connection to Screens.db which contains the screens/screenfields data
    Private mobjUserScreenFieldsConn As SQLiteConnection 'Holds Connection to UserScreenFields.db which contains the data related to user specific screenfields
    ''' <summary>
    ''' Created on first use by RemoveUserScreenFields; holds each screen field id at most once, and
    ''' DontShow_UserScreenField reads it to drop those ids from the user's column list.
    ''' </summary>
    Private mobjRemoveSFIDs As ArrayList

    'Flag to dictate If Agg. is to be performed on records being retrieved
    Private mblnSummaryTypeIsPresent As Boolean
    ''' <summary>
    ''' Read from the SCRSUMMARYTYPE column by GetScreenData; while it is False, GetScreenFieldsData
    ''' gives each field an empty function type, so GetDataString accumulates no aggregates and the
    ''' total line comes out with empty cells. GetScreenData overwrites any value set through
    ''' SummaryType whenever it reloads and the column exists.
    ''' </summary>
    Private mblnsummaryType As Boolean

    'Flag to indicate whether the AggregateFunction field is present in Database or not
    Private mblnAggregateFunctionIsPresent As Boolean

    ''' <summary>
    ''' Stays empty until GetScreenData finds the screen row; a non-empty value lets GetScreenData
    ''' skip its query when gbln_ForceFullDatabase_Search is False. It holds the FROM text after
    ''' ConvertFunctionsToSqliteFormat, so it is uppercase.
    ''' </summary>
    Private mstrSCRTable As String = ""       'Holds the Tables string from Screens table for the screen given
    Private mstrSCRWhereClause As String  'Holds the where Clause string from screens table for the screen given
    ''' <summary>
    ''' mstrHeaderPartial is the names, formats, widths and positions part built by GetHeaderInfo;
    ''' mstrHeaderFull is that part placed behind the counts written by SetHeader.
    ''' </summary>
    Private mstrHeaderPartial As String
    Private mstrHeaderFull As String
    ''' <summary>
    ''' Keyed by the screen field id as read from the screens row, with ScreenField values;
    ''' GetUserScreenFieldsData, GetScreenQuery and GetPreEditUserScreenFields join user columns to
    ''' screen fields through it.
    ''' </summary>
    Private mobjScreenFieldsHashColl As New Hashtable()
    ''' <summary>
    ''' Each active screen field for this screen in position order, whether or not the user has
    ''' chosen it; it is the source for seeding and for listing unchosen fields.
    ''' </summary>
    Private mobjScreenFieldsColl As New ScreenFieldsArraylist
    ''' <summary>
    ''' The user's chosen columns in display order; index i here is column i of the SELECT, of the
    ''' DataTable and of each output line, so all three must be built from this same list.
    ''' </summary>
    Private mobjUserScreenFieldsColl As New ArrayList
    ''' <summary>
    ''' Reused across requests: GetHeaderInfo resets its columns and GetDataString clears its rows
    ''' before each read.
    ''' </summary>
    Private mobjDtResult As New DataTable
    ''' <summary>
    ''' Subtracted from the DataTable column count to give the last column index GetDataString loops
    ''' to. With ten user columns it stays 1, giving indexes 0 to 9; on the net position view
    ''' GetHeaderInfo adds four extra columns and sets it to 5, so fourteen columns still give 0 to
    ''' 9.
    ''' </summary>
    Private mintDtTblLastColIndx As Int16 = 1
    ''' <summary>
    ''' Starts True so the first ProcessHeaderData loads the layout; it is cleared after a rebuild
    ''' and set again by ColumnSettingChanged.
    ''' </summary>
    Public mblnColumnsSettings_Changed As Boolean = True

    ''' <summary>
    ''' Maps an uppercased column display name to the field index, as text, that
    ''' GetBroadcastMessageToListViewRecord reads from a RecordHelper record.
    ''' </summary>
    Public WriteOnly Property NameLocationMap() As Hashtable
        Set(ByVal Value As Hashtable)
            mobjNameLocationMap = Value
        End Set
    End Property


    Private mobjNameLocationMap As Hashtable ' To replace instrumentBean LoadFromClientString Method

    ''' <summary>
    ''' A handler must set the ByRef connection; if none does, ProcessHeaderData sends the header
    ''' with an empty data part.
    ''' </summary>
    Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)
    Public Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Shared by all instances; while True, GetScreenData and GetScreenFieldsData query the screens
    ''' database on every call instead of reusing what they loaded before.
    ''' </summary>
    Public Shared gbln_ForceFullDatabase_Search As Boolean = True 'BackOfficeClient Explorer tab:Clicking on Contract group and then clicking on any instrum

    ''' <summary>
    ''' Only stores the ids and opens the screens database and the user's own fields database; no
    ''' screen data is read until a property or ProcessHeaderData asks for it.
    ''' </summary>
    Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SQLiteConnection, ByRef pobjUserScreenFieldConn As SQLiteConnection)
        mlngUsId = plngUsId
        mintScreenId = pintScreenId
        mobjScreensConn = pobjScreensConn
        mobjUserScreenFieldsConn = pobjUserScreenFieldConn
        LocalDbUtility.OpenDatabase(mobjScreensConn, Constants.General.DATABASE_SCREENS, False)
        LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
    End Sub
    ''' <summary>
    ''' Forces the next ProcessHeaderData to reload the screen, fields and user columns and to
    ''' rebuild the header.
    ''' </summary>
    Public Sub ColumnSettingChanged()
        mblnColumnsSettings_Changed = True
    End Sub

    Public Property SummaryType() As Boolean
        Get
            Return mblnsummaryType
        End Get
        Set(ByVal Value As Boolean)
            mblnsummaryType = Value
        End Set
    End Property


    ''' <summary>
    ''' Loads the screen and its fields on first access when the list is empty; the returned list is
    ''' the live field list, so changes to it affect later queries.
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


    Public ReadOnly Property ScreenFieldsHash() As Hashtable ' this gives back field info's hash ordered by field id
        Get
            If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
                GetScreenData()
                GetScreenFieldsData()
            End If
            Return mobjScreenFieldsHashColl
        End Get
    End Property

    ''' <summary>
    ''' GetValueForSpecialFields and GetValue call this helper to map exchange, market and segment
    ''' codes; while it is Nothing those calls throw and their catch blocks return an empty string.
    ''' </summary>
    Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Screen.mobjUtilityEMS
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityEMS)
            Screen.mobjUtilityEMS = value
        End Set
    End Property

    'Property is used to collect the SFIDS of those field which needs to be removed from the user list.
    ' Not removed in the same call because it is being called in loop so if we will remove from the list we will end up in endless loop
    ' So the list of SFIDs is saved and later they are removed from the list 
    Public WriteOnly Property RemoveUserScreenFields() As String
        Set(ByVal value As String)
            Try
                Dim lintSFId As Integer
                For Each objDicEntry As DictionaryEntry In ScreenFieldsHash
                    If value.Trim.ToUpper = CType(objDicEntry.Value, Screen.ScreenField).DisplayName.Trim.ToUpper Then
                        lintSFId = CType(objDicEntry.Value, Screen.ScreenField).SFId
                        Exit For
                    End If
                Next
                If lintSFId > 0 Then
                    If mobjRemoveSFIDs Is Nothing Then
                        mobjRemoveSFIDs = New ArrayList
                    End If
                    If Not mobjRemoveSFIDs.Contains(lintSFId) Then mobjRemoveSFIDs.Add(lintSFId)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while Collecting SFID to Remove" & ex.Message)
            End Try
        End Set
    End Property


    ' This Is the Property which holds The Full data including header and data
    ' this data Is got back to the caller of the ProcessDataMethod
    Public ReadOnly Property FullData() As String
        Get
            Return mstrReturnString
        End Get
    End Property

    ' ----------------------------------What this method does ----------------------------------------
    ' This Method Sets the values of  Header String( Message Type + Current Process No + Total No of Records( With out  Header)
    '                                                                                                                                  + Total No of Columns ( With out Header ) + '|' + last Record no ( With Out the header))
    ' What it returns -------------------------------------------------------------------------
    ' This method Sets the value to its global Variable 
    Private Function SetHeader() As Boolean

        Dim lstrTmpFullHeader As New System.Text.StringBuilder

        lstrTmpFullHeader.Append(0)
        lstrTmpFullHeader.Append("||")
        lstrTmpFullHeader.Append(mintDataRows)
        lstrTmpFullHeader.Append("|")
        lstrTmpFullHeader.Append(mobjUserScreenFieldsColl.Count)
        lstrTmpFullHeader.Append("|")
        lstrTmpFullHeader.Append(mintDataRows - 1)
        lstrTmpFullHeader.Append("~")
        lstrTmpFullHeader.Append(mstrHeaderPartial)
        mstrHeaderFull = lstrTmpFullHeader.ToString
        Return True

    End Function


    ' ----------------------------------------------------What this method does ----------------------------------------
    'This Method Processes Data And Sets the values in mstrFullHeader And mstrDataString
    'What it returns  -------------------------------------------------------------------------
    '    'This function does not Return any Values But Sets the value of the global variables to Appropriate Values.

    Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        Dim lobjDatabaseConn As SqlConnection = Nothing
        Dim lblnSuccess As Boolean
        Try
            If mblnColumnsSettings_Changed = True Then
                ' The reload runs in this order because each step reads what the one before it
                ' filled; GetScreenFieldsData is skipped when GetScreenData returns False, which
                ' happens both on error and when it reused its cached screen row.
                lblnSuccess = GetScreenData() ' All below calls are needed for the header creation
                If lblnSuccess = True Then GetScreenFieldsData()
                ' Seeding must come before GetUserScreenFieldsData: with no saved rows that method
                ' leaves the user column list as it was, which is empty on the first request.
                If Not IsDataInUserScreenFields() Then FillDataInUserScreenFieldsTable()
                GetUserScreenFieldsData()
                ' GetHeaderInfo also rebuilds the DataTable columns, so it must follow the user
                ' column load and come before GetDataString.
                GetHeaderInfo()
                mblnColumnsSettings_Changed = False


                ' if this ColumnSetting call from Screen SetScreenField(Call from udpScreen) that it is above else normal one
                ' This below code is brought out so that for In-Connection columnSetting call the code field is not created and 
                ' the database connection is not open. the code is executed only for putData request
            End If
            If pobjRecordHelper Is Nothing Then
                mstrScreenQuery = "" ' Initialise The String
                ' The query needs mstrSCRTable and the user column list, so it is built after the
                ' reload above.
                mstrScreenQuery = GetScreenQuery(pstrWhereClause) ' Needed for putData

                ' The handler fills lobjDatabaseConn; this method neither opens nor closes it.
                RaiseEvent GetDatabaseConnection(lobjDatabaseConn, mintScreenId)

                mstrDataString = ""
                If Not lobjDatabaseConn Is Nothing Then
                    mstrDataString = GetDataString(lobjDatabaseConn) ' Do Not Step into 
                Else
                    mstrDataString = ""
                End If

            Else
                ' Below lines are added For BroadCast message or for Writing on List View In Client when row is Double Clicked
                mstrDataString = GetBroadcastMessageToListViewRecord(pobjRecordHelper)
                ' A broadcast is one record, so the header reports 1 line and last record 0.
                mintDataRows = 1
            End If
            ' SetHeader runs after the data so that it reports the line count just produced.
            SetHeader()
            mstrReturnString = mstrHeaderFull & "~" & mstrDataString 'Pipe Separated
        Catch ex As Exception
            Logger.WriteLog(" Error in ProcessData() : " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one pipe-separated line with a cell for each user column. The key is the uppercased
    ''' display name, or the name when the display name is blank, and the map must give a positive
    ''' index; otherwise the cell is empty. With columns A, B, C where A maps to '3', B is absent
    ''' and C maps to '0', the line is the value of field 3 followed by two empty cells, as 'v||'. A
    ''' separator follows each cell except the last.
    ''' </summary>
    Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordHelper) As String
        Dim lintUserScreenFieldsCount As Int16
        Dim lstrBroadcastRecord As New StringBuilder
        lintUserScreenFieldsCount = mobjUserScreenFieldsColl.Count - 1
        For lintRows As Integer = 0 To lintUserScreenFieldsCount
            Try
                Dim lstrColumnName As String = CType(mobjUserScreenFieldsColl(lintRows), Screen.ScreenField).DisplayName.ToUpper
                If lstrColumnName Is Nothing OrElse lstrColumnName.Trim.Length = 0 Then
                    lstrColumnName = CType(mobjUserScreenFieldsColl(lintRows), Screen.ScreenField).Name.ToUpper
                End If
                Dim lstrValue As String = CType(mobjNameLocationMap(lstrColumnName.ToUpper), String)
                If Not lstrValue Is Nothing AndAlso lstrValue.Trim.Length > 0 AndAlso CInt(lstrValue) > 0 Then
                    lstrBroadcastRecord.Append(pobjRecordHelper.getField(0, CInt(lstrValue)))
                Else
                    lstrBroadcastRecord.Append("")
                End If
                If lintRows <> lintUserScreenFieldsCount Then lstrBroadcastRecord.Append("|")
            Catch ex As Exception
                Logger.WriteLog(" Error in GetBroadcastMessageToListViewRecord while constructing Message " & ex.Message)
            End Try
        Next
        Return lstrBroadcastRecord.ToString
    End Function

    ''' <summary>
    ''' Removes, for each recorded id, the first user column with that id. Leaving the inner loop
    ''' right after RemoveAt keeps it from reading shifted indexes in the same pass.
    ''' </summary>
    Private Sub DontShow_UserScreenField()
        If Not mobjUserScreenFieldsColl Is Nothing AndAlso Not mobjRemoveSFIDs Is Nothing Then
            For lintSFidCount As Integer = 0 To mobjRemoveSFIDs.Count - 1
                For lintCount As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                    If CType(mobjUserScreenFieldsColl(lintCount), Screen.ScreenField).SFId = mobjRemoveSFIDs(lintSFidCount) Then
                        mobjUserScreenFieldsColl.RemoveAt(lintCount)
                        Exit For
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds four lists in user column order, each joined with recordDelimiter, and joins them
    ''' with '~' as names, formats, widths, positions. For columns Qty and Price the names part is
    ''' Qty, the delimiter, then Price. It also gives the DataTable one String column per user
    ''' column, named by display name, so reader column i lands in DataTable column i.
    ''' </summary>
    Private Sub GetHeaderInfo()
        Dim lstrHeaderName As New StringBuilder
        Dim lstrHeaderFormat As New StringBuilder
        Dim lstrHeaderWidth As New StringBuilder
        Dim lstrHeaderPosition As New StringBuilder
        Dim lstrHeader As New StringBuilder

        Dim lintFieldCount As Integer = mobjUserScreenFieldsColl.Count
        If Not mobjDtResult Is Nothing Then mobjDtResult.Columns.Clear() ' Reset the columns
        For lintColCount As Integer = 0 To lintFieldCount - 1
            Try
                Dim lobjScrField As Screen.ScreenField = CType(mobjUserScreenFieldsColl(lintColCount), Screen.ScreenField)
                lstrHeaderName.Append(lobjScrField.DisplayName)
                lstrHeaderFormat.Append(lobjScrField.FormatInfo)
                lstrHeaderWidth.Append(lobjScrField.Width)
                lstrHeaderPosition.Append(lobjScrField.Position)
                If lintFieldCount - 1 <> lintColCount Then
                    lstrHeaderName.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrHeaderFormat.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrHeaderWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrHeaderPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                End If
                ' Adding stops once the DataTable has as many columns as there are user fields;
                ' the Clear above makes that count start at zero.
                If mobjDtResult.Columns.Count <> lintFieldCount Then
                    mobjDtResult.Columns.Add(lobjScrField.DisplayName, GetType(String))
                End If
            Catch ex As Exception
                Logger.WriteLog(" Error in GetHeaderInfo : " & ex.Message)
            End Try
        Next
        ' These four extra columns match the four names GetScreenQuery appends for this view;
        ' setting the index to 5 makes GetDataString stop before them, and the last four row items
        ' are read back for start-of-day storage.
        If mintScreenId = Constants.General.VIEW_VVNETPOSITON_ID Then
            mobjDtResult.Columns.Add("SDBuyQuantity", GetType(String))
            mobjDtResult.Columns.Add("SDBuyAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellQuantity", GetType(String))
            mintDtTblLastColIndx = 5
        End If
        lstrHeader.Append(lstrHeaderName.ToString())
        lstrHeader.Append("~")
        lstrHeader.Append(lstrHeaderFormat.ToString())
        lstrHeader.Append("~")
        lstrHeader.Append(lstrHeaderWidth.ToString())
        lstrHeader.Append("~")
        lstrHeader.Append(lstrHeaderPosition.ToString())

        mstrHeaderPartial = lstrHeader.ToString
    End Sub

    ' --------------------------------------------------------What The Method Does --------------------------------------------------
    '   This Methods creates the Data String ( without header) and then returns it back.
    ' What the funciton returns ---------------- a String Containing complete data without header.
    Private Function GetDataString(ByRef pobjDatabaseConn As SqlConnection) As String
        Dim lsqlComm As SqlCommand
        Dim lobjReader As SqlDataReader = Nothing
        Dim objCollection As DataRowCollection
        Dim objRow As DataRow
        Dim objNewRow As DataRow
        Dim lobjScreenField As Screen.ScreenField = Nothing

        Dim lstrDataString As New StringBuilder
        Dim lintScreenFieldsCount As Integer

        Dim lintExchangeIndex As Integer
        Dim lintInstIndex As Integer
        ' VB array bounds are upper bounds, so each array has one slot per user column plus one,
        ' and the slot index is the column index. Aggregates are kept as strings and converted to
        ' and from Double by VB's implicit conversion.
        Dim marrlstrAggregates(mobjUserScreenFieldsColl.Count) As String
        Dim marrintAvgIndex(mobjUserScreenFieldsColl.Count) As Integer
        Dim marrintAvgCount(mobjUserScreenFieldsColl.Count) As Integer
        Dim lstrFunctionType As String
        Dim lintCount As Integer
        Dim ldblValue, ldblPreviousValue, ldblOutPut As Double
        Dim lstrTmpTotalString As String
        Dim lhashTotalRowElements As Hashtable = New Hashtable


        Try
            ' The lock is on the connection object itself, so two screens sharing one
            ' SqlConnection cannot run readers on it at the same time.
            SyncLock pobjDatabaseConn
                Try
                    lsqlComm = pobjDatabaseConn.CreateCommand()
                    lsqlComm.CommandText = mstrScreenQuery
                    lobjReader = lsqlComm.ExecuteReader()
                    ' Rows from the previous request are dropped before reading; if the query
                    ' fails, the table stays empty and only a total line is written.
                    mobjDtResult.Rows.Clear()

                    If Not lobjReader Is Nothing Then
                        While lobjReader.Read()
                            objNewRow = mobjDtResult.NewRow()
                            For lintLoopCount As Int16 = 0 To lobjReader.FieldCount - 1
                                ' Reader column i goes to DataTable column i by position, which
                                ' holds because the SELECT and the DataTable columns come from the
                                ' same user column list.
                                objNewRow.Item(lintLoopCount) = lobjReader.GetValue(lintLoopCount)
                            Next
                            mobjDtResult.Rows.Add(objNewRow)
                        End While
                    End If

                Catch ex As Exception
                    Logger.WriteLog("Error in GetDataString() while reading screen data : " & ex.Message)
                Finally
                    ' The reader is closed inside the lock so the connection is free for its next
                    ' user.
                    If Not lobjReader Is Nothing Then lobjReader.Close()
                End Try
            End SyncLock

            objCollection = mobjDtResult.Rows
            lintScreenFieldsCount = mobjDtResult.Columns.Count - mintDtTblLastColIndx ' This is to omit the last 4 VVNetPositions columns which are not there in Header.
            mintDataRows = 0
            Dim larrReplaceStringIndex As New ArrayList
            If Not objCollection Is Nothing Then
                For Each objRow In objCollection
                    If lstrDataString.Length > 0 Then lstrDataString.Append("~")
                    ' This pass re-scans the columns on every row. It records list-screen columns
                    ' whose Field3 is '4', the index of the '$SEGMENT$' column, and the index of
                    ' the last column whose name contains 'Instrument'; both indexes stay 0 when
                    ' no such column exists.
                    For lintColScreenFeldsCount As Integer = 0 To lintScreenFieldsCount
                        lobjScreenField = mobjUserScreenFieldsColl(lintColScreenFeldsCount)
                        If Not lobjScreenField Is Nothing Then
                            If lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_ORDER OrElse lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_TRADES _
                                OrElse lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then
                                If lobjScreenField.Field3 = "4" Then
                                    larrReplaceStringIndex.Add(lintColScreenFeldsCount)
                                End If
                            End If
                            If lobjScreenField.Name.Trim.ToUpper = "$SEGMENT$" Then lintInstIndex = lintColScreenFeldsCount


                            ' The below code is added to find out the index of the instrument field. The instrument column is specially treated for 
                            ' appending the sybmbol name to its formatedValue . So we need to know the location of that field
                            If lobjScreenField.Name.IndexOf("Instrument") > -1 Then lintExchangeIndex = lintColScreenFeldsCount
                        End If
                    Next

                    ' Field3 is the format argument to GetFormattedValue, so this changes
                    ' formatting of the recorded columns for this row only. On a row whose segment
                    ' is not SGT_FUTURES_VALUE they switch to '2'. On a futures row they still
                    ' hold '4', restored at the end of each row, so the Double test leaves them at
                    ' '4'; FUTCUR and FUTIRD rows skip the step altogether.
                    If Not CStr(objRow(lintInstIndex)) = Constants.General.SGT_FUTURES_VALUE Then
                        For lintCount = 0 To lintScreenFieldsCount
                            If Not larrReplaceStringIndex Is Nothing AndAlso larrReplaceStringIndex.Contains(lintCount) Then
                                lobjScreenField = mobjUserScreenFieldsColl(lintCount)
                                lobjScreenField.Field3 = CStr(2)
                            End If
                        Next
                    Else ' if the Segement is future then Field3 filed is modified in mobjUserScreenFieldsColl.
                        If CStr(objRow(lintExchangeIndex)).Trim.ToUpper = "FUTCUR" OrElse CStr(objRow(lintExchangeIndex)).Trim.ToUpper = "FUTIRD" Then
                        Else
                            For lintCount = 0 To lintScreenFieldsCount
                                If Not larrReplaceStringIndex Is Nothing AndAlso larrReplaceStringIndex.Contains(lintCount) Then
                                    lobjScreenField = mobjUserScreenFieldsColl(lintCount)
                                    If Not CType(lobjScreenField.Field3, Double) = 4 Then
                                        lobjScreenField.Field3 = CStr(2)
                                    End If
                                End If
                            Next
                        End If
                    End If

                    For lintColScreenFeldsCount As Integer = 0 To lintScreenFieldsCount
                        lobjScreenField = mobjUserScreenFieldsColl(lintColScreenFeldsCount)
                        If Not lobjScreenField Is Nothing Then
                            ' Names starting with '$' carry encoded values decoded by
                            ' GetValueForSpecialFields; other cells are formatted from the raw
                            ' value with the column's data type, precision and Field3.
                            If lobjScreenField.Name.StartsWith("$") Then
                                lstrDataString.Append(GetValueForSpecialFields(lobjScreenField, objRow(lintColScreenFeldsCount))) ' In case of Functions Defined in Screens table classes $ function is present in name Field.
                            Else
                                lstrDataString.Append(LocalDbUtility.GetFormattedValue(objRow(lintColScreenFeldsCount), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
                            End If
                            ' An exception in this block is logged and costs only this cell's
                            ' aggregate; the cell text is already written and its separator still
                            ' follows.
                            Try
                                lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToUpper()
                                lstrFunctionType = lobjScreenField.FunctionType.ToUpper()
                                If Not lstrFunctionType Is Nothing Then
                                    ' A leading '$' on the function type is dropped, so '$SUM'
                                    ' aggregates as SUM.
                                    If lstrFunctionType.StartsWith("$") Then
                                        lstrFunctionType = lstrFunctionType.Replace("$", "")
                                    End If
                                    If lstrFunctionType.Trim.ToUpper = "SUM" OrElse lstrFunctionType.Trim.ToUpper = "AVG" OrElse lstrFunctionType.Trim.ToUpper = "COUNT" OrElse _
                                         lstrFunctionType.Trim.ToUpper = "MIN" OrElse lstrFunctionType.Trim.ToUpper = "MAX" Then

                                        ' The number aggregated is the raw cell if numeric, passed
                                        ' through GetFormattedValue and converted to Double; else
                                        ' the decoded special value if that is numeric; else 0. An
                                        ' empty cell also counts as 0.
                                        Dim lstrActualValue As String = CStr(objRow(lintColScreenFeldsCount)) ' For calculation of Average value, the actual value (before formatting) is used
                                        If IsNumeric(lstrActualValue) Then
                                            ldblValue = LocalDbUtility.GetFormattedValue(lstrActualValue, lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3) ' To avoid arithmetic errors
                                        Else
                                            If lstrActualValue.Trim.Length > 0 Then
                                                Dim lstrGetValue As String = GetValueForSpecialFields(lobjScreenField, lstrActualValue)
                                                If lstrGetValue.Trim.Length > 0 AndAlso IsNumeric(lstrGetValue) Then
                                                    ldblValue = CDbl(lstrGetValue)
                                                Else
                                                    ldblValue = 0
                                                End If
                                            Else
                                                ldblValue = 0
                                            End If
                                        End If
                                        lobjScreenField.Value = ldblValue
                                        ' Averages keep a running sum and a count of non-zero
                                        ' values; the index is stored plus one so column 0 is
                                        ' still marked. Values 10, 0 and 20 give sum 30 and count
                                        ' 2, so the total line shows 15. A '$AVGPRICE$' column is
                                        ' marked the same way, so its total is divided by its
                                        ' count whichever of the five types it has.
                                        If lstrFunctionType = "AVG" OrElse lobjScreenField.Name.Trim.ToUpper = "$AVGPRICE$" Then
                                            marrintAvgIndex(lintColScreenFeldsCount) = lintColScreenFeldsCount + 1
                                            If ldblValue <> 0 Then
                                                marrintAvgCount(lintColScreenFeldsCount) += 1
                                            End If
                                        End If
                                        ' The first positive value seeds a MIN slot; until then
                                        ' the empty slot converts to 0. Values 5 then 3 give 5,
                                        ' then Math.Min(5, 3) = 3. Other functions read the slot
                                        ' as it stands, with an empty slot as 0.
                                        If lstrFunctionType = "MIN" Then
                                            If marrlstrAggregates(lintColScreenFeldsCount) Is Nothing AndAlso ldblValue > 0 Then
                                                marrlstrAggregates(lintColScreenFeldsCount) = ldblValue
                                                ldblPreviousValue = marrlstrAggregates(lintColScreenFeldsCount)
                                            Else
                                                ldblPreviousValue = marrlstrAggregates(lintColScreenFeldsCount)
                                            End If
                                        Else
                                            ldblPreviousValue = marrlstrAggregates(lintColScreenFeldsCount)
                                        End If
                                        ldblOutPut = GetAggregateValuesBasedOnFunctionType(lstrFunctionType, ldblValue, ldblPreviousValue)
                                        marrlstrAggregates(lintColScreenFeldsCount) = ldblOutPut

                                    End If
                                End If
                                ' On the net position view five named cells of the row are kept
                                ' for the start-of-day call below; Hashtable.Add throws on a
                                ' repeated display name, which the catch logs.
                                If lobjScreenField.SCRID = Constants.General.VIEW_VVNETPOSITON_ID Then
                                    If UCase(lobjScreenField.DisplayName) = "EXCH" OrElse UCase(lobjScreenField.DisplayName) = "USERID" OrElse UCase(lobjScreenField.DisplayName) = "SELECT" OrElse UCase(lobjScreenField.DisplayName) = "MKT" OrElse UCase(lobjScreenField.DisplayName) = "DEALER ID" Then
                                        lhashTotalRowElements.Add(UCase(lobjScreenField.DisplayName), objRow(lintColScreenFeldsCount))
                                    End If
                                End If

                            Catch ex As Exception
                                Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " & ex.Message)
                                Logger.WriteLog("Skipping the error , the total row may show wrong results")
                            End Try

                            lstrDataString.Append("|")
                        End If
                    Next
                    mintDataRows += 1
                    ' lobjScreenField is the last column visited, so its screen id decides this.
                    ' The last four row items are the four SD columns in SELECT order, passed as
                    ' buy quantity, buy amount, sell amount and sell quantity; a named cell that
                    ' was not collected is looked up as Nothing.
                    If lobjScreenField.SCRID = Constants.General.VIEW_VVNETPOSITON_ID Then
                        Dim lintLoopLimit As Integer = objRow.ItemArray.Length
                        ZALRORO.StartOfDayPositions.storeSDBSQtyNAmnt(lhashTotalRowElements("USERID"), lhashTotalRowElements("EXCH"), lhashTotalRowElements("MKT"), lhashTotalRowElements("SELECT"), CLng(objRow.ItemArray(lintLoopLimit - 4)), CLng(objRow.ItemArray(lintLoopLimit - 3)), CLng(objRow.ItemArray(lintLoopLimit - 2)), CLng(objRow.ItemArray(lintLoopLimit - 1)), lhashTotalRowElements("DEALER ID"), "Y")
                        lhashTotalRowElements.Clear()
                    End If
                    ' Restores '4' on the recorded columns so the next row's test starts from the
                    ' stored setting.
                    For lintCount = 0 To lintScreenFieldsCount
                        If larrReplaceStringIndex.Contains(lintCount) Then CType(mobjUserScreenFieldsColl(lintCount), ScreenField).Field3 = "4"
                    Next

                Next

                ' The array is never Nothing, so a total line is added even when no rows were
                ' read; the data part is then '~' followed by empty cells and mintDataRows is 1.
                If Not marrlstrAggregates Is Nothing Then
                    lstrDataString.Append("~")
                    lstrTmpTotalString = Nothing
                    For lintCount = 0 To mobjUserScreenFieldsColl.Count - 1
                        ' The first cell gets no leading '|', so n columns give n-1 separators,
                        ' unlike the data lines, which end with '|'.
                        If Not lstrTmpTotalString Is Nothing Then lstrTmpTotalString &= "|" Else lstrTmpTotalString &= ""
                        If marrlstrAggregates(lintCount) Is Nothing Then
                            lstrTmpTotalString &= ""
                        Else
                            ' Average cells divide the running sum by the non-zero count and round
                            ' to four decimals through FormatNumber; a sum of 10 over 3 values
                            ' gives 3.3333.
                            If Not marrintAvgIndex(lintCount) = 0 AndAlso marrintAvgCount(lintCount) <> 0 Then
                                lstrTmpTotalString &= Convert.ToDouble(FormatNumber(CDbl(marrlstrAggregates(lintCount) / marrintAvgCount(lintCount)), 4))
                            Else
                                ' Cells whose aggregate is empty or '0' show '0'; other aggregates
                                ' are written as stored.
                                If marrlstrAggregates(lintCount).ToString() = "" OrElse marrlstrAggregates(lintCount).ToString() = "0" Then
                                    lstrTmpTotalString &= "0"
                                Else
                                    lstrTmpTotalString &= marrlstrAggregates(lintCount)
                                End If
                            End If
                        End If
                    Next
                    mintDataRows += 1
                    lstrDataString.Append(lstrTmpTotalString)
                End If
            End If
            Return lstrDataString.ToString()
        Catch ex As Exception
            Logger.WriteLog("Error in GetDataString() : " & ex.Message)
            If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
                Logger.WriteLog("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
            End If
        Finally
            lsqlComm = Nothing
            lhashTotalRowElements.Clear()
            lhashTotalRowElements = Nothing
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Combines one value with the running result. SUM and AVG add, so AVG returns a sum that
    ''' GetDataString divides later; COUNT adds one whatever the value; MAX and MIN compare with the
    ''' previous result. With previous 7 and value 9, MAX gives 9 and SUM gives 16. A type outside
    ''' these five returns 0.
    ''' </summary>
    Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double
        Dim ldblData As Double
        Select Case pstrFunctionType.Trim.ToUpper

            Case "SUM" ' 1
                ldblData = pdblValue + pdblPreviousValue

            Case "MAX" '2
                ldblData = Math.Max(pdblPreviousValue, pdblValue)

            Case "MIN" '3
                ldblData = Math.Min(pdblPreviousValue, pdblValue)

            Case "COUNT" '4
                ldblData = pdblPreviousValue + 1

            Case "AVG" '5
                ldblData = pdblValue + pdblPreviousValue
        End Select
        Return ldblData
    End Function

    ''' <summary>
    ''' Decodes a '$name$' column by its uppercased name. USER_NAME and BACKOFFICE_ID return the
    ''' text; IDENTIFIER, $PRICE$, $AVGPRICE$ and $MTM$ split the value on '|' and $LTP$ on '^',
    ''' using GetValue and the column's precision, or 4 decimals when the market part equals
    ''' MKT_CURRENCY_VALUE. Anything left over is read as an integer code and mapped through
    ''' mobjUtilityEMS for EXCHANGE, MARKET and SEGMENT; other names give an empty string.
    ''' Exceptions also give an empty string.
    ''' </summary>
    Private Function GetValueForSpecialFields(ByRef pobjScreenField As Screen.ScreenField, ByRef pobjValue As Object) As String
        Dim lstrValue As String = ""
        Dim lintValue As Integer
        Dim lstrFieldName As String
        Dim lstrArray() As String, lstrLTPArray() As String
        Dim lstrAvgArr() As String
        Dim lstrMTMArr() As String
        Dim lstrPriceArr() As String

        Try
            lstrFieldName = pobjScreenField.Name.Trim.ToUpper
            If lstrFieldName = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse _
               lstrFieldName = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                ' because both these fields are getting formatted value from Special Function 
                If pobjValue Is Nothing Then Return ""
                If pobjValue Is DBNull.Value Then Return ""
                Return CStr(pobjValue)
            ElseIf lstrFieldName = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                If pobjValue Is Nothing Then Return ""
                If pobjValue Is DBNull.Value Then Return ""
                ' With Field4 Nothing this branch and the next three fall through to the integer
                ' code handling below.
                If Not pobjScreenField.Field4 Is Nothing Then
                    lstrArray = pobjValue.Split("|")
                    ' More than three parts go to GetValue's decoding; with three or fewer the raw
                    ' text is returned. The currency case multiplies by 10000 and formats to 4
                    ' decimals.
                    If lstrArray.Length > 3 Then
                        If lstrArray(0) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(lstrArray, False)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = LocalDbUtility.GetFormattedValue(GetValue(lstrArray, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        Return lstrValue
                    Else
                        Return CStr(pobjValue)
                    End If
                End If
            ElseIf lstrFieldName = "$Price$".ToUpper Then
                If pobjValue Is Nothing Then Return "0.00"
                If pobjValue Is DBNull.Value Then Return "0.00"
                If Not pobjScreenField.Field4 Is Nothing Then
                    lstrPriceArr = pobjValue.Split("|")
                    ' The price is the second part; a value with no '|' falls through to the code
                    ' handling below, which returns an empty string for this name.
                    If lstrPriceArr.Length > 1 Then
                        If lstrPriceArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = LocalDbUtility.GetFormattedValue(lstrPriceArr(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = LocalDbUtility.GetFormattedValue(lstrPriceArr(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        Return lstrValue
                    End If
                End If

            ElseIf lstrFieldName = "$AvgPrice$".ToUpper Then
                If pobjValue Is Nothing Then Return "0.00"
                If pobjValue Is DBNull.Value Then Return "0.00"
                If Not pobjScreenField.Field4 Is Nothing Then
                    lstrAvgArr = pobjValue.Split("|")
                    ' More than three parts go to GetValue, and the currency case changes only the
                    ' precision, not the scale; three or fewer return the raw text.
                    If lstrAvgArr.Length > 3 Then
                        If lstrAvgArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = LocalDbUtility.GetFormattedValue(GetValue(lstrAvgArr, False), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = LocalDbUtility.GetFormattedValue(GetValue(lstrAvgArr, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                    Else
                        Return CStr(pobjValue)
                    End If
                    Return lstrValue
                End If
            ElseIf lstrFieldName = "$MTM$" Then
                If pobjValue Is Nothing Then Return "0.00"
                If pobjValue Is DBNull.Value Then Return "0.00"
                If Not pobjScreenField.Field4 Is Nothing Then
                    lstrMTMArr = pobjValue.Split("|")
                    ' More than four parts make GetValue take its quantity and traded value path;
                    ' the result is scaled by 10000 in the currency market and by 100 otherwise,
                    ' then formatted.
                    If lstrMTMArr.Length > 4 Then
                        If lstrMTMArr(0) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(lstrMTMArr, False)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(lstrMTMArr, False)) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                    Else
                        Return CStr(pobjValue)
                    End If

                    Return lstrValue
                End If
            ElseIf lstrFieldName = "$LTP$" Then
                If pobjValue Is Nothing Then Return "0.00"
                If pobjValue Is DBNull.Value Then Return "0.00"
                If Not pobjValue Is Nothing Then
                    ' The LTP value splits on '^' with the market third; both branches scale by
                    ' 10000 and differ only in precision. Fewer than three parts return an empty
                    ' string.
                    lstrLTPArray = pobjValue.Split("^")
                    If lstrLTPArray.Length >= 3 Then
                        If lstrLTPArray(2) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(lstrLTPArray, True)) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = LocalDbUtility.GetFormattedValue(CDbl(GetValue(lstrLTPArray, True)) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                    End If
                    Return lstrValue
                End If
            End If

            ' Remaining names expect a numeric code; Nothing, DBNull and non-numeric values return
            ' an empty string.
            If pobjValue Is Nothing Then
                lstrValue = "" : Return ""
            ElseIf pobjValue Is DBNull.Value Then
                Return ""
            Else
                If IsNumeric(pobjValue) Then
                    ' A numeric value with a fraction passes IsNumeric but makes Integer.Parse
                    ' throw, which the catch turns into an empty string.
                    lintValue = Integer.Parse(CStr(pobjValue))
                Else
                    Return ""
                End If
            End If

            Select Case lstrFieldName
                Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                    lstrValue = mobjUtilityEMS.GetExchangeString(lintValue.ToString)
                Case Constants.ScreenFieldBean.MARKET.ToUpper
                    lstrValue = mobjUtilityEMS.GetMarketString(CStr(lintValue))
                Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                    lstrValue = mobjUtilityEMS.GetSegmentString(lintValue.ToString)
            End Select

            Return lstrValue

        Catch ex As Exception
            Return ""

        End Try
    End Function

    ''' <summary>
    ''' Reads market, segment and exchange from the parts (for LTP the order is segment, exchange,
    ''' market) and returns a number as text. Five or more parts mean quantity and traded value,
    ''' giving a mark-to-market figure from the last traded price; exactly four parts mean a net
    ''' position converted by screen. Fewer than three parts return '0'; a conversion error is
    ''' logged and returns an empty string. The work runs under a lock on gobjZALROROUtilityScript,
    ''' whose GetScript supplies lot size, numerator and denominator.
    ''' </summary>
    Private Function GetValue(ByVal pobjArr() As String, Optional ByVal Is_LTP As Boolean = False) As String

        Dim lintCurrentExchId As Integer
        Dim lintCurrentSegment As Integer
        Dim lintMarket As Integer
        Dim lintQuantity As Integer
        Dim llngTradedValue As Long
        Dim llngLastTradedPrice_10000, llngNetPosition As Long
        Dim lintNumPow, lintDenomPow As Integer
        Dim pstrGetIt As String = "0"
        Dim lintDecimals As Integer
        Dim ldblCurrencyDenom As Double
        Dim llngTradAbleMarketLotQty, lintNumerator, lintDenominator As Long
        Dim lobjLtp As ZALRORO.CurrentMarketByPrice.structLTPValues
        Dim lblnIsPriceConverted As Boolean
        Dim lblnIsLastTradedPriceCalculated As Boolean
        Dim lobjCNSScript As Utilities.IScript
        Try
            SyncLock gobjZALROROUtilityScript

                If Not pobjArr Is Nothing AndAlso pobjArr.Length >= 3 Then
                    lintNumPow = 100000
                    lintDenomPow = 10000
                    lintDecimals = 100
                    ldblCurrencyDenom = Constants.General.Currency_Divisor
                    If Not Is_LTP Then
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then lintMarket = CInt(pobjArr(0).Trim)
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then lintCurrentSegment = CInt(pobjArr(1).Trim)
                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then lintCurrentExchId = CInt(pobjArr(2).Trim)
                        If pobjArr.Length > 4 Then
                            lblnIsLastTradedPriceCalculated = True
                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then lintQuantity = CInt(pobjArr(3).Trim)
                            If Not pobjArr(4) Is Nothing AndAlso pobjArr(4).Trim.Length > 0 Then
                                llngTradedValue = CLng(pobjArr(4).Trim)


                                ' On the EX_USE exchange in the currency market the traded value
                                ' is multiplied by 100 before any other step.
                                If lintCurrentExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then ' the value is coming in 10^6 so *100 factor is required
                                    llngTradedValue = llngTradedValue * 100
                                End If

                            End If
                            ' A zero traded value or quantity returns '0' at once, skipping the
                            ' price lookup.
                            If llngTradedValue = 0 OrElse lintQuantity = 0 Then
                                Return CStr(0)
                            End If
                            ' This value, traded value over 100 (250000 gives 2500), is what is
                            ' returned when no branch of the price block below matches.
                            pstrGetIt = CStr(llngTradedValue / 100)
                        Else
                            lblnIsPriceConverted = True

                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                llngNetPosition = CLng(pobjArr(3).Trim)

                                ' In the currency market the net position is first multiplied by
                                ' 100; the branches below recompute from llngNetPosition, so this
                                ' value stands only where none of them assigns.
                                If lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                    pstrGetIt = CStr(llngNetPosition * 100)
                                Else
                                    pstrGetIt = CStr((llngNetPosition))
                                End If
                            End If
                        End If
                    Else
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim.Length > 0 Then lintCurrentSegment = CInt(pobjArr(0).Trim)
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim.Length > 0 Then lintCurrentExchId = CInt(pobjArr(1).Trim)
                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim.Length > 0 Then lintMarket = CInt(pobjArr(2).Trim)

                    End If

                    ' Converts the net position by screen, exchange and market. On the net
                    ' position screens an equity value of 1234500 becomes 1234500 / 10000 =
                    ' 123.45, and an EX_NSE_VALUE currency value of 2500000 becomes 2500000 * 1000
                    ' / 10000 / 100 = 2500. Branches that need a contract and find none leave the
                    ' earlier value.
                    If lblnIsPriceConverted Then
                        If mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_TRADES) Then
                            If lintCurrentExchId = CDbl(Constants.General.EX_NSE_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then ' NNF
                                pstrGetIt = CStr(llngNetPosition)
                            ElseIf lintCurrentExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                'NetPosition = (netPosn from above * conversion Factor FROM The Attack Dks file)
                                lobjCNSScript = gobjZALROROUtilityScript.GetScript(lintCurrentExchId, lintCurrentSegment, lintMarket)
                                If Not lobjCNSScript Is Nothing Then
                                    pstrGetIt = CStr(((llngNetPosition * CType(lobjCNSScript, Utilities.ContractBase).BoardLotQuantity) / lintDenomPow))
                                End If
                            ElseIf lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then
                                pstrGetIt = CStr(llngNetPosition)
                            End If
                        ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_ORDER) Then
                            If lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                If lintCurrentExchId = CDbl(Constants.General.EX_NSE_VALUE) Then 'NNF
                                    pstrGetIt = CStr(llngNetPosition)
                                ElseIf lintCurrentExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                                    lobjCNSScript = gobjZALROROUtilityScript.GetScript(lintCurrentExchId, lintCurrentSegment, lintMarket)
                                    If Not lobjCNSScript Is Nothing Then
                                        pstrGetIt = CStr(((llngNetPosition * CType(lobjCNSScript, Utilities.ContractBase).BoardLotQuantity) / lintDenomPow))
                                    End If
                                End If
                            End If

                        ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) OrElse mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED) Then
                            If lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                                If Not lintCurrentExchId = CDbl(Constants.General.EX_NSE_VALUE) Then
                                    lobjCNSScript = gobjZALROROUtilityScript.GetScript(lintCurrentExchId, lintCurrentSegment, lintMarket)
                                    If Not lobjCNSScript Is Nothing Then
                                        pstrGetIt = CStr(((llngNetPosition * CType(lobjCNSScript, Utilities.ContractBase).BoardLotQuantity) / lintDenomPow))
                                        pstrGetIt = CStr(CDbl(pstrGetIt) / 100)
                                    End If
                                ElseIf lintCurrentExchId = CDbl(Constants.General.EX_NSE_VALUE) Then
                                    pstrGetIt = CStr(((llngNetPosition * 1000) / lintDenomPow))
                                    pstrGetIt = CStr(CDbl(pstrGetIt) / 100)
                                End If
                            ElseIf lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then
                                pstrGetIt = CStr(llngNetPosition / lintDenomPow)
                            End If
                        Else
                            ' For EX_MCX_VALUE commodities the value is lot size times numerator
                            ' times net position over denominator times 100; lot 10, ratio 1/1 and
                            ' position 5000 give 500.
                            If lintCurrentExchId = CDbl(Constants.General.EX_MCX_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_COMMODITIES_VALUE) Then 'MCX
                                lobjCNSScript = gobjZALROROUtilityScript.GetScript(lintCurrentExchId, lintCurrentSegment, lintMarket)
                                If Not lobjCNSScript Is Nothing Then
                                    llngTradAbleMarketLotQty = CType(lobjCNSScript, Utilities.ContractBase).BoardLotQuantity
                                    lintNumerator = CType(lobjCNSScript, Utilities.ContractBase).Numerator
                                    lintDenominator = CType(lobjCNSScript, Utilities.ContractBase).Denominator
                                    pstrGetIt = CStr((CDbl(llngTradAbleMarketLotQty * lintNumerator * llngNetPosition) / (lintDenominator * lintDecimals)))
                                End If
                            ElseIf lintCurrentExchId = CDbl(Constants.General.EX_NCDEX_VALUE) Then
                                lobjCNSScript = gobjZALROROUtilityScript.GetScript(lintCurrentExchId, lintCurrentSegment, lintMarket)
                                If Not lobjCNSScript Is Nothing Then
                                    llngTradAbleMarketLotQty = CType(lobjCNSScript, Utilities.ContractBase).BoardLotQuantity
                                    lintNumerator = CType(lobjCNSScript, Utilities.ContractBase).Numerator
                                    lintDenominator = CType(lobjCNSScript, Utilities.ContractBase).Denominator
                                    pstrGetIt = CStr((CDbl(llngNetPosition * lintNumerator) / (lintDenominator * lintDecimals)))
                                End If
                            End If
                        End If
                    End If


                    'Name="LTP" because by default LTP should come from CMBP to avoid calculation errors.
                    If lblnIsLastTradedPriceCalculated Then
                        ' The last traded price comes from CurrentMarketByPrice; outside the
                        ' equity market the contract supplies numerator and denominator, and the
                        ' lot size is the contract's, or 1000 on EX_NSE_VALUE.
                        lobjLtp = ZALRORO.CurrentMarketByPrice.GetLTP(Nothing, mlngUsId, lintCurrentExchId, lintMarket, lintCurrentSegment, False)
                        llngLastTradedPrice_10000 = Convert.ToInt64(lobjLtp.LTP)
                        If Not lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                            lobjCNSScript = gobjZALROROUtilityScript.GetScript(lintCurrentExchId, lintCurrentSegment, lintMarket)
                            If Not lobjCNSScript Is Nothing Then
                                If Not lintCurrentExchId = CDbl(Constants.General.EX_NSE_VALUE) Then
                                    llngTradAbleMarketLotQty = CType(lobjCNSScript, Utilities.ContractBase).BoardLotQuantity
                                ElseIf lintCurrentExchId = CDbl(Constants.General.EX_NSE_VALUE) Then ' Value 1000 comes From ATTACK DKS
                                    llngTradAbleMarketLotQty = 1000
                                End If
                                lintNumerator = CType(lobjCNSScript, Utilities.ContractBase).Numerator
                                lintDenominator = CType(lobjCNSScript, Utilities.ContractBase).Denominator
                            End If
                        End If


                        ' The first matching branch wins. Each computes traded value minus
                        ' quantity times last traded price, times lot or ratio where used, then
                        ' scales it; when the price is not positive the traded value alone is
                        ' scaled. On the net position screens in equity, traded value 1000000,
                        ' quantity 10 and price 90000 give (1000000 - 900000) / 100 = 1000.
                        If lintCurrentExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                            If llngLastTradedPrice_10000 <= 0 Then
                                pstrGetIt = CStr(llngTradedValue / ldblCurrencyDenom * 100)
                            Else
                                pstrGetIt = CStr((llngTradedValue - lintQuantity * llngLastTradedPrice_10000 * llngTradAbleMarketLotQty) / ldblCurrencyDenom * 10)
                            End If
                        ElseIf lintCurrentExchId = CDbl(Constants.General.EX_MCX_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_COMMODITIES_VALUE) Then ' MCX
                            If llngLastTradedPrice_10000 <= 0 Then
                                pstrGetIt = CStr((CDbl(llngTradAbleMarketLotQty * lintNumerator * llngTradedValue) / ((lintDenominator * lintDecimals))))
                            Else
                                ' Assigning the Double result back to a Long rounds the scaled lot
                                ' size to a whole number.
                                llngTradAbleMarketLotQty = llngTradAbleMarketLotQty * lintNumerator / lintDenominator
                                pstrGetIt = CStr((llngTradedValue - (lintQuantity * llngLastTradedPrice_10000 * llngTradAbleMarketLotQty)) / lintDenomPow)
                            End If
                        ElseIf lintCurrentExchId = CDbl(Constants.General.EX_NCDEX_VALUE) Then
                            If llngLastTradedPrice_10000 <= 0 Then
                                pstrGetIt = CStr(CDbl(llngTradedValue * lintNumerator) / (lintDenominator * lintDecimals))
                            Else
                                Dim ldblTradAbleRatio As Double = CDbl(lintNumerator) / lintDenominator
                                pstrGetIt = CStr((llngTradedValue - (lintQuantity * llngLastTradedPrice_10000 * ldblTradAbleRatio)) / lintDenomPow)
                            End If
                        ElseIf (mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) OrElse mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED)) AndAlso (lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE)) Then
                            If llngLastTradedPrice_10000 <= 0 Then
                                pstrGetIt = CStr(llngTradedValue / lintDecimals)
                            Else
                                pstrGetIt = CStr((llngTradedValue - (lintQuantity * llngLastTradedPrice_10000)) / lintDecimals)
                            End If
                        ElseIf mintScreenId = CDbl(Constants.ScreenConstants.SCREEN_LIST_TRADES) OrElse lintMarket = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse lintMarket = CDbl(Constants.General.MKT_DERIVATIVE_VALUE) Then
                            If llngLastTradedPrice_10000 <= 0 Then
                                pstrGetIt = CStr(llngTradedValue / lintDecimals)
                            Else
                                pstrGetIt = CStr((llngTradedValue - (lintQuantity * llngLastTradedPrice_10000)) / lintDenomPow)
                            End If
                        End If
                    End If

                    ' For an LTP request the price is scaled down: times 10 over Currency_Divisor
                    ' in the currency market on EX_USE or EX_NSE_VALUE, else divided by 10000, so
                    ' 1234500 becomes 123.45.
                    If Is_LTP Then
                        lobjLtp = ZALRORO.CurrentMarketByPrice.GetLTP(Nothing, mlngUsId, lintCurrentExchId, lintMarket, lintCurrentSegment, False)
                        llngLastTradedPrice_10000 = Convert.ToInt64(lobjLtp.LTP)
                        If lintCurrentExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                            pstrGetIt = CStr(llngLastTradedPrice_10000 * 10 / ldblCurrencyDenom)
                        ElseIf lintCurrentExchId = CDbl(Constants.General.EX_NSE_VALUE) AndAlso lintMarket = CDbl(Constants.General.MKT_CURRENCY_VALUE) Then
                            pstrGetIt = CStr(llngLastTradedPrice_10000 * 10 / ldblCurrencyDenom)
                        Else
                            pstrGetIt = CStr(llngLastTradedPrice_10000 / lintDenomPow)
                        End If
                    End If
                End If

                Return pstrGetIt

            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in GetValue() : " & ex.Message)
        End Try

        Return ""
    End Function

    ''' <summary>
    ''' Returns '0||' and a record count, then one record per saved user column followed by one for
    ''' each active screen field the user has not chosen. Saved records carry each table column,
    ''' then the display name, the removable flag and 'Y'; unchosen records carry screen id, field
    ''' id, position, width, display name, removable and default flags with empty slots between. Any
    ''' exception returns the text 'False'.
    ''' </summary>
    Public Function GetPreEditUserScreenFields() As String
        Dim lstrResult As String
        Dim lobjReader As SQLiteDataReader
        Dim lintCount As Integer
        Dim lintScreenFieldsCount As Integer
        Dim lobjCommand As SQLiteCommand
        Dim lobjScreenField As Screen.ScreenField
        Dim lintRecordCount As Integer
        Dim lstrQuery As String
        Dim lobjSFHash As New Hashtable
        Dim lobjUSF As Screen.ScreenField
        Dim lstrFinalResult As New StringBuilder
        lobjReader = Nothing

        Try
            ' This all code it needs to be executed before usersFields are displayed because in the lobjUserScreenFieldsArray
            ' we need to remove those fields which are newly added in Screens DB. 
            ' The problem arises when clients are using older version. This code is to avoid it with all version of client
            GetScreenData()
            GetScreenFieldsData()
            If Not IsDataInUserScreenFields() Then FillDataInUserScreenFieldsTable()
            GetUserScreenFieldsData()

            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader()

            If Not lobjReader Is Nothing Then
                While lobjReader.Read()
                    lintScreenFieldsCount = lobjReader.FieldCount
                    If lstrFinalResult.Length > 0 Then lstrFinalResult.Append(Constants.StockConstants.RECORDSEPARATOR)
                    For lintCount = 0 To lintScreenFieldsCount - 1
                        lstrFinalResult.Append(LocalDbUtility.GetStringValue(lobjReader(lintCount)))
                        lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    Next
                    ' The display name and removable flag come from the screen field with this
                    ' row's SFId.
                    lobjUSF = CType(mobjScreenFieldsHashColl(lobjReader(Constants.UserScreenFieldBean.f_SfId)), Screen.ScreenField)
                    lstrFinalResult.Append(lobjUSF.DisplayName)
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjUSF.IsRemovable Then
                        lstrFinalResult.Append("Y")
                    Else
                        lstrFinalResult.Append("N")
                    End If
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrFinalResult.Append("Y")
                    lintRecordCount += 1
                End While
            End If
            ' Add to the record all those which are in the ScreenFields table but NOT Present In Userscreenfields table
            For lintLoopCount As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                ' Chosen fields are keyed by SFId so the loop below can skip them.
                lobjUSF = CType(mobjUserScreenFieldsColl(lintLoopCount), Screen.ScreenField)
                lobjSFHash.Add(lobjUSF.SFId, lobjUSF)
            Next
            lobjUSF = Nothing
            For lintLoopCount As Integer = 0 To mobjScreenFieldsColl.Count - 1
                lobjScreenField = CType(mobjScreenFieldsColl(lintLoopCount), Screen.ScreenField)
                If Not lobjSFHash.Contains(lobjScreenField.SFId) Then
                    lintRecordCount += 1
                    lstrFinalResult.Append(Constants.StockConstants.RECORDSEPARATOR) ' USFID
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' USFUSID
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' MODE ID
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' SCRID
                    lstrFinalResult.Append(mintScreenId)
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' USFSCRID
                    lstrFinalResult.Append(lobjScreenField.SFId)    'USFSFID
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrFinalResult.Append(lobjScreenField.Position)
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' USFCreatedBy
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' USFCreatedAt
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' USFLastUpdatedBy
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' USFLastUpdatedAt
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) ' USFROWSTATE
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrFinalResult.Append(lobjScreenField.Width)     'USFFIELD3
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR) 'FIELD4
                    lstrFinalResult.Append(lobjScreenField.DisplayName)
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjScreenField.IsRemovable Then     ' FIELD2
                        lstrFinalResult.Append("Y")
                    Else
                        lstrFinalResult.Append("N")
                    End If
                    lstrFinalResult.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    If lobjScreenField.IsDefault Then
                        lstrFinalResult.Append("Y") 'FIELD1
                    Else
                        lstrFinalResult.Append("N") 'FIELD1
                    End If
                End If
            Next
            ' The count covers both kinds of record; SetPreEditUserScreenFields reads its record
            ' count from field 2 of record 0 of its input.
            lstrResult = "0||" & lintRecordCount & Constants.StockConstants.RECORDSEPARATOR & lstrFinalResult.ToString
            Return lstrResult
        Catch ex As Exception
            Logger.WriteLog("Error in GetPreEditUserScreenFields() : " & ex.Message)
            lstrResult = CStr(False)
            Return lstrResult
        Finally
            ' The reader is drained before Close, then released.
            If Not lobjReader Is Nothing Then
                If lobjReader.IsClosed = False Then
                    While lobjReader.Read
                        'Keep reading till last record
                    End While
                    lobjReader.Close()
                End If
                lobjReader = Nothing
            End If
            lobjCommand = Nothing
        End Try
        Return lstrResult
    End Function

    ''' <summary>
    ''' Replaces the user's columns for this screen with the records given; field 2 of record 0 is
    ''' the record count, blank meaning 0. The delete is committed in its own transaction before the
    ''' inserts begin, so a failure during the inserts rolls back only the inserts. Each record gets
    ''' a new USFID counting up from the current maximum: with a maximum of 40, three records become
    ''' 41, 42 and 43.
    ''' </summary>
    Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
        Dim lstrUSFQuery As String
        Dim lobjRecordHelper As RecordHelper
        Dim lintTotalRecords As Integer
        Dim lobjCommand As SQLiteCommand = Nothing


        Try

            Dim lintIndexCount As Integer
            Dim lstrrecord() As String
            Dim lobjUsfid As Object

            lobjRecordHelper = New RecordHelper(pstrUSFRecords)
            If lobjRecordHelper.getField(0, 2).Trim.Length = 0 Then
                lintTotalRecords = 0
            Else
                lintTotalRecords = CInt(lobjRecordHelper.getField(0, 2))
            End If

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            mobjUserScreenFieldsConn.BeginTransaction()

            'Delete all the records with given ScreenId from the UserScreenFields table
            lobjCommand.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId
            ' Deletes each saved row for this screen id in the user database before any insert.
            lobjCommand.ExecuteNonQuery()
            lobjCommand.Transaction.Commit()


            'SQL Server Transactions are different than sqlite
            lobjUsfid = Nothing
            Try
                lstrUSFQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand
                lobjCommand.CommandText = lstrUSFQuery
                lobjUsfid = lobjCommand.ExecuteScalar

                ' An empty table gives DBNull, treated as 0 so ids start at 1; if the query throws
                ' the id stays Nothing and the first increment also gives 1.
                If lobjUsfid Is DBNull.Value Then lobjUsfid = 0

            Catch ex As Exception
            End Try
            mobjUserScreenFieldsConn.BeginTransaction()

            'Insert the records into the UserScreenFields table with the User specific display order
            For lintIndexCount = 1 To lintTotalRecords
                lstrrecord = lobjRecordHelper.getRecord(lintIndexCount)

                ' Records with a blank id are new columns; both kinds get a fresh id counting up
                ' from the maximum.
                If lstrrecord(0).Trim.Length = 0 Then
                    lobjUsfid += 1
                    lstrrecord(0) = CStr(lobjUsfid)
                    lstrrecord(1) = mlngUsId
                    lstrrecord(14) = 1
                    lstrrecord(7) = LocalDbUtility.GetSQLDateValue(Now).Replace("'", "")
                Else
                    lobjUsfid += 1
                    lstrrecord(0) = CStr(lobjUsfid)
                End If
                ' Only the new id and slots 3, 4, 5 and 12 reach the INSERT;
                ' GetUserScreenFieldsQuery fills the rest.
                lobjCommand.CommandText = GetUserScreenFieldsQuery(lstrrecord)
                lobjCommand.ExecuteNonQuery()

            Next

            If Not lobjCommand Is Nothing Then
                If Not lobjCommand.Transaction Is Nothing Then lobjCommand.Transaction.Commit()  'If commit is already made then it will return a System.NullReferenceException. Clear Object to avoid that
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in SetPreEditUserScreenFields() : " & ex.Message)
            If Not lobjCommand Is Nothing Then
                If Not lobjCommand.Transaction Is Nothing Then lobjCommand.Transaction.Rollback()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Builds an INSERT for one record: the id from slot 0, user and creator from this instance,
    ''' mode THICK_CLIENT, screen, field and position from slots 3 to 5 parsed with CLng, the
    ''' current time, slot 12 as quoted text in USFFIELD3, and row state 1. A non-numeric value in
    ''' slots 3 to 5 throws, which SetPreEditUserScreenFields catches and rolls back.
    ''' </summary>
    Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
        Dim lstrQuery As New StringBuilder

        lstrQuery.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & " ( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
        lstrQuery.Append(lstrRecord(0)) 'USFId
        lstrQuery.Append(" , ")
        lstrQuery.Append(mlngUsId)  'USFUsId
        lstrQuery.Append(" , ")
        lstrQuery.Append(THICK_CLIENT)  ' USFModeId
        lstrQuery.Append(" , ")
        lstrQuery.Append(CLng(lstrRecord(3))) 'USFScrId
        lstrQuery.Append(" , ")
        lstrQuery.Append(CLng(lstrRecord(4))) 'USFSfId
        lstrQuery.Append(" , ")
        lstrQuery.Append(CLng(lstrRecord(5)))     'USFPosition
        lstrQuery.Append(" , ")
        lstrQuery.Append(mlngUsId) ' USFCreatedBy
        lstrQuery.Append(" , ")
        lstrQuery.Append(LocalDbUtility.GetSQLDateValue(Now))
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ") ' USFLastUpdatedBy
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ")  'USFLastUpdatedAt
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ") ' USFFiled1
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ") ' USFFiled2
        lstrQuery.Append(" , ")
        lstrQuery.Append(LocalDbUtility.GetSQLStringValue(lstrRecord(12)))     'USFFIELD3
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ")     ' USFFILED4
        lstrQuery.Append(" , ")
        lstrQuery.Append(" 1 ") 'USFROWSTATE
        lstrQuery.Append(" ) ")

        Return lstrQuery.ToString
    End Function

    ' ----------------------------------------------------What the Method Does --------------------------------------------------
    ' This Method Gets the Description Values mstrSCRSelect, mstrSCRFrom, mstrSCRWhere, mstrHeader ( from screens Table)
    'What it returns  -------------------------------------------------------------------------
    '    'This function does not Return any Values But Sets the value of the global variables to Appropriate Values.
    Private Function GetScreenData() As Boolean
        Dim objDA As SQLiteDataAdapter = Nothing
        Dim objCmd As SQLiteCommand
        Dim objDs As New DataSet
        Dim objRows As DataRowCollection
        Dim objColumns As DataColumnCollection
        Dim objRow As DataRow
        Dim lstrQuery As String


        ' 3 Flags Summary type ( this is the query flag indicates if this is to be performed), FunctionType is what function of what Field

        If mstrSCRTable.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then ' If Database contains this screen details data then No need to fetch it again as it is already fetched earlier and stored in hash classes
            Try
                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREENS & " WHERE " & _
                    Constants.ScreenBean.f_Id & " = " & mintScreenId & " AND " & _
                    Constants.ScreenBean.f_RowState & " > 0 "

                objCmd = mobjScreensConn.CreateCommand()
                objCmd.CommandText = lstrQuery

                ' Filling under a lock on the shared connection keeps other code that locks the
                ' same object from using it mid-read.
                SyncLock (mobjScreensConn)
                    objDA = New SQLiteDataAdapter(objCmd)
                    objDA.Fill(objDs)
                End SyncLock


                objRows = objDs.Tables(0).Rows			'Rows Info Got
                objColumns = objDs.Tables(0).Columns
                ' Cleared before reading so a missing row does not keep the previous values.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""
                If Not objRows Is Nothing AndAlso objRows.Count > 0 Then

                    objRow = objRows(0)
                    mstrSCRTable = CStr(objRow.Item(Constants.ScreenBean.f_Tables))
                    If mstrSCRTable.Trim.Length > 0 Then
                        ' ConvertFunctionsToSqliteFormat uppercases the whole text and rewrites
                        ' SUBSTRING(, (NOLOCK) and CONVERT( before the text is used as the FROM
                        ' clause.
                        mstrSCRTable = Screen.ScreenField.ConvertFunctionsToSqliteFormat(mstrSCRTable)
                    End If
                    ' This part of the Query is used to Show Active/Inactive instruments / Accounts
                    mstrSCRWhereClause = CStr(objRow.Item(Constants.ScreenBean.f_WhereClause))

                    ' Flag indicating that summary type is present in table
                    mblnSummaryTypeIsPresent = IsColumnPresentInTable(objColumns, "SCRSUMMARYTYPE")

                    ' Summary Flag for that table (defined Once for Screen)
                    If mblnSummaryTypeIsPresent Then
                        ' DBNull counts as False; otherwise the value goes through
                        ' Convert.ToBoolean.
                        If Not Information.IsDBNull(objRow.Item("SCRSUMMARYTYPE")) Then
                            mblnsummaryType = Convert.ToBoolean(objRow.Item("SCRSUMMARYTYPE"))
                        Else
                            mblnsummaryType = False
                        End If
                    End If
                End If
                ' Blank String means, only screen tables that have NOT been deleted
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenData() : " & ex.Message)
                Return False
            Finally
                If Not objDs Is Nothing Then
                    objDs.Clear()
                    objDs.Dispose()
                End If
                If Not objDA Is Nothing Then objDA.Dispose()
                objCmd = Nothing
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the live list, not a copy.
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
    ''' Compares each column's ToString, which is the column name for plain columns, with the
    ''' trimmed name, ignoring case.
    ''' </summary>
    Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As DataColumnCollection, ByVal pstrColumnName As String) As Boolean
        For lintCount As Integer = 0 To pobjDataColCollection.Count - 1
            If pobjDataColCollection(lintCount).ToString().ToUpper = pstrColumnName.ToUpper.Trim Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds the list and the id hash from the active screen field rows in position order. It
    ''' must follow GetScreenData because the summary flag decides whether aggregate functions are
    ''' read. A row that fails to convert, such as one with a DBNull width, is logged and skipped.
    ''' Returns False on error, or when it skips the query because fields are cached and the force
    ''' flag is off.
    ''' </summary>
    Private Function GetScreenFieldsData() As Boolean
        Dim lobjDS As New DataSet
        Dim lobjRows As DataRowCollection
        Dim lobjColumns As DataColumnCollection
        Dim lobjCommand As SQLiteCommand
        Dim lstrQuery As String
        Dim ldrRecord As DataRow
        Dim lobjSF As Screen.ScreenField
        Dim lobjDA As SQLiteDataAdapter = Nothing
        Dim lstrAggregateFunction As String
        If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 OrElse gbln_ForceFullDatabase_Search Then

            Try
                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & " WHERE " & _
                    Constants.ScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                    Constants.ScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.ScreenFieldBean.f_Position

                lobjCommand = mobjScreensConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery

                SyncLock (mobjScreensConn)
                    lobjDA = New SQLiteDataAdapter(lobjCommand)
                    lobjDA.Fill(lobjDS)
                End SyncLock

                lobjRows = lobjDS.Tables(0).Rows
                lobjColumns = lobjDS.Tables(0).Columns
                If Not lobjRows Is Nothing AndAlso Not lobjColumns Is Nothing Then
                    mobjScreenFieldsColl = New ScreenFieldsArraylist
                    mobjScreenFieldsHashColl = New Hashtable

                    'Originally there was no provision to store Aggregate function. It would be used to compare with field name
                    'and perform that operation automatically.
                    'With addition of aggregate function property of the screen field, Aggregate function kept on screen field will be performed
                    'Keeping that in mind mblnAggregateFunctionIsPresent is introduced. In this method it is tested if that field is present in table
                    'If it is then it is initalized as mblnAggregateFunctionIsPresent = True

                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjColumns, "SFAggregateFunction")
                    'Checking flag mblnsummaryType to decide whether to perform or not to perform aggregate operatoins on records

                    For Each ldrRecord In lobjRows

                        Try
                            ' An aggregate function is read only when summary type is on, the
                            ' SFAggregateFunction column exists and the cell is not DBNull;
                            ' otherwise the function type is empty.
                            If mblnsummaryType Then

                                'instead of taking it from client continue to use SFAggregateFunction.
                                'In any other case this will be blank by default. Not harmful
                                If Not mblnAggregateFunctionIsPresent Then
                                    lstrAggregateFunction = ""
                                ElseIf Not Information.IsDBNull(ldrRecord("SFAggregateFunction")) Then
                                    lstrAggregateFunction = CStr(ldrRecord("SFAggregateFunction"))
                                Else
                                    lstrAggregateFunction = ""
                                End If
                            Else
                                lstrAggregateFunction = ""
                            End If

                            lobjSF = New Screen.ScreenField(CType(ldrRecord(Constants.ScreenFieldBean.f_ScrId), Integer), CType(ldrRecord(Constants.ScreenFieldBean.f_Id), Integer), _
                            CStr(ldrRecord(Constants.ScreenFieldBean.f_Name)), CStr(ldrRecord(Constants.ScreenFieldBean.f_DisplayName)), _
                            CType(ldrRecord(Constants.ScreenFieldBean.f_DataType), Integer), CType(ldrRecord(Constants.ScreenFieldBean.f_Type), Integer), _
                            CType(ldrRecord(Constants.ScreenFieldBean.f_Width), Integer), CType(ldrRecord(Constants.ScreenFieldBean.f_Precision), Integer), _
                            CType(ldrRecord(Constants.ScreenFieldBean.f_Position), Integer), LocalDbUtility.GetStringValue(ldrRecord("SFFIELD3")), LocalDbUtility.GetStringValue(ldrRecord("SFFIELD4")), LocalDbUtility.GetStringValue(lstrAggregateFunction))

                            lobjSF.MarketWatchType = LocalDbUtility.GetStringValue(ldrRecord(Constants.ScreenFieldBean.f_Field1))
                            mobjScreenFieldsColl.Add(lobjSF)
                            ' The field is listed before it is hashed, so a repeated id throws
                            ' after the list already holds the field, while the hash keeps the
                            ' first one.
                            mobjScreenFieldsHashColl.Add(ldrRecord(Constants.ScreenFieldBean.f_Id), lobjSF)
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
                If Not lobjDS Is Nothing Then
                    lobjDS.Clear()
                    lobjDS.Dispose()
                End If
                If Not lobjDA Is Nothing Then lobjDA.Dispose()
                lobjCommand = Nothing
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds the user's column list from active rows for this user and screen in position order.
    ''' Each row is joined to its screen field by SFId and copied, but takes screen id, position and
    ''' width from the user row, the width being the text in the user Field3. Rows whose SFId has no
    ''' screen field, or whose width is not a number, are skipped. With no rows the existing list is
    ''' kept.
    ''' </summary>
    Private Function GetUserScreenFieldsData() As Boolean
        Dim lobjRows As DataRowCollection
        Dim lobjColumns As DataColumnCollection
        Dim lstrQuery As String
        Dim lobjCommand As SQLiteCommand
        Dim ldrRecord As DataRow
        Dim lobjSF, lobjUSF As Screen.ScreenField
        Dim lobjDA As SQLiteDataAdapter = Nothing
        Dim lobjDs As New DataSet
        Try
            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery

            SyncLock (mobjUserScreenFieldsConn)
                lobjDA = New SQLiteDataAdapter(lobjCommand)
                lobjDA.Fill(lobjDs)
            End SyncLock

            lobjRows = lobjDs.Tables(0).Rows
            lobjColumns = lobjDs.Tables(0).Columns
            If Not lobjRows Is Nothing AndAlso Not lobjColumns Is Nothing AndAlso lobjRows.Count > 0 AndAlso lobjColumns.Count > 0 Then
                mobjUserScreenFieldsColl = New ArrayList
                For Each ldrRecord In lobjRows
                    lobjSF = CType(mobjScreenFieldsHashColl(ldrRecord(Constants.UserScreenFieldBean.f_SfId)), Screen.ScreenField)
                    Try
                        If Not lobjSF Is Nothing Then
                            lobjUSF = New ScreenField(CType(ldrRecord(Constants.UserScreenFieldBean.f_ScrId), Integer), _
                            lobjSF.SFId, lobjSF.Name, lobjSF.DisplayName, lobjSF.DataType, lobjSF.SFType, CType(LocalDbUtility.GetStringValue(ldrRecord(Constants.UserScreenFieldBean.f_Field3)), Integer), _
                             lobjSF.Precision, CType(ldrRecord(Constants.UserScreenFieldBean.f_Position), Integer), lobjSF.Field3, lobjSF.Field4, LocalDbUtility.GetStringValue(lobjSF.FunctionType))
                            mobjUserScreenFieldsColl.Add(lobjUSF)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message)
                    End Try
                Next

            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message)
            Return False
        Finally
            If Not lobjDs Is Nothing Then
                lobjDs.Clear()
                lobjDs.Dispose()
            End If
            If Not lobjDA Is Nothing Then lobjDA.Dispose()
            lobjCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Seeds the user's columns with each default screen field, or each field on screen 86, one
    ''' INSERT at a time under a lock on the connection. Each INSERT takes its id from a fresh
    ''' maximum query, so ids go up by one per row. A failed insert is logged and the loop goes on.
    ''' Returns False when there are no screen fields.
    ''' </summary>
    Private Function FillDataInUserScreenFieldsTable() As Boolean
        Dim lstrUserScreenFields As String
        Dim lintScreenFieldsCount As Integer
        Dim lobjCommand As SQLiteCommand = Nothing
        Dim lobjScreenField As Screen.ScreenField
        Try
            lintScreenFieldsCount = mobjScreenFieldsColl.Count
            If lintScreenFieldsCount > 0 Then
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                SyncLock mobjUserScreenFieldsConn
                    For lintCount As Integer = 0 To lintScreenFieldsCount - 1
                        lobjScreenField = CType(mobjScreenFieldsColl(lintCount), Screen.ScreenField)
                        If lobjScreenField.IsDefault OrElse mintScreenId = "86" Then
                            lstrUserScreenFields = GetUserScreenFieldsInsertCommand(lobjScreenField)
                            Try
                                lobjCommand.CommandText = lstrUserScreenFields
                                lobjCommand.ExecuteNonQuery()

                            Catch ex As Exception
                                Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrUserScreenFields)
                            End Try
                        End If
                    Next
                End SyncLock
                lobjCommand = Nothing

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message)
            If Not lobjCommand Is Nothing Then
                If Not lobjCommand.Transaction Is Nothing Then lobjCommand.Transaction.Rollback()
            End If
            Return False
        Finally
            lobjCommand = Nothing
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Builds the INSERT for one default column. The new id is the table's current maximum plus
    ''' one, or 1 when the table is empty. The field's width goes into USFFIELD3 as quoted text,
    ''' which GetUserScreenFieldsData reads back as the user's width. Any exception returns an empty
    ''' string.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As Screen.ScreenField) As String
        Dim lobjPreCommand As SQLiteCommand = Nothing
        Dim lstrQuery As New StringBuilder
        Dim lstrResult As Object
        Try

            lobjPreCommand = Nothing

            Dim lstrQueryPre As String = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
            lobjPreCommand = mobjUserScreenFieldsConn.CreateCommand
            lobjPreCommand.CommandText = lstrQueryPre
            lstrResult = lobjPreCommand.ExecuteScalar

            If lstrResult Is DBNull.Value Then lstrResult = 0

            lstrResult += 1

            lstrQuery.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")
            lstrQuery.Append(lstrResult) 'USFId
            lstrQuery.Append(" , ")
            lstrQuery.Append(mlngUsId)  'USFUsId
            lstrQuery.Append(" , ")
            lstrQuery.Append(THICK_CLIENT)  			'  USFMODEID
            lstrQuery.Append(" , ")
            lstrQuery.Append(mintScreenId) 'USfScrId
            lstrQuery.Append(" , ")
            lstrQuery.Append(pobjScreenField.SFId)     'USFSfId
            lstrQuery.Append(" , ")
            lstrQuery.Append(pobjScreenField.Position)      'USFPosition
            lstrQuery.Append(" , ")
            lstrQuery.Append(mlngUsId)     'USFCreatedBy
            lstrQuery.Append(" , ")
            lstrQuery.Append(LocalDbUtility.GetSQLDateValue(Now))      'USFCreatedAt
            lstrQuery.Append(" , ")
            lstrQuery.Append(" Null ")     'USFLastUpdatedBy
            lstrQuery.Append(" , ")
            lstrQuery.Append(" Null ")     'USFLastUpdatedAt
            lstrQuery.Append(" , ")
            lstrQuery.Append(" Null ") 'USFField1
            lstrQuery.Append(" , ")
            lstrQuery.Append(" Null ")     'uSFField2
            lstrQuery.Append(" , ")
            lstrQuery.Append(LocalDbUtility.GetSQLStringValue(pobjScreenField.Width))     'USFField3
            lstrQuery.Append(" , ")
            lstrQuery.Append(" Null ")     ' USFField4 
            lstrQuery.Append(" , ")
            lstrQuery.Append(" 1 ") 'usfROWSTATE
            lstrQuery.Append(" ) ")

            Return lstrQuery.ToString

        Catch ex As Exception
            Return ""
        Finally
            If Not lobjPreCommand Is Nothing Then lobjPreCommand.Dispose()
            lobjPreCommand = Nothing
        End Try

        Return ""
    End Function


    ''' <summary>
    ''' Builds the SELECT with one expression per user column in order, adds the four SD columns on
    ''' the net position view, then FROM mstrSCRTable and the where clauses. Plain names go in
    ''' verbatim; '$name$' columns are replaced by an SQL expression taken from Field4 or Field3 of
    ''' the column or of its screen field, or by '' when none is found. Errors are logged and give
    ''' an empty string.
    ''' </summary>
    Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String
        Dim lstrQuery As New System.Text.StringBuilder
        Dim lintScreenFieldsCount As Integer
        Dim lobjScreenField As Screen.ScreenField
        Dim lobjTempScreenField As Screen.ScreenField
        Dim lstrTemp As String
        Dim lobjSFPriceField As Screen.ScreenField


        Try
            lintScreenFieldsCount = mobjUserScreenFieldsColl.Count
            lstrQuery.Append(" SELECT ")
            For lintCount As Integer = 0 To lintScreenFieldsCount - 1
                lobjScreenField = CType(mobjUserScreenFieldsColl(lintCount), Screen.ScreenField)

                If (lobjScreenField.Name.Trim.StartsWith("$") And lobjScreenField.Name.EndsWith("$")) Then ' the CTCLID etc
                    ' IDENTIFIER uses the screen field's Field4 expression when the user column's
                    ' Field4 has more than three '|' parts, otherwise the name without '$'. If the
                    ' screen field is not in the hash, nothing is appended for this column.
                    If lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                        lobjSFPriceField = CType(mobjScreenFieldsHashColl(CType(lobjScreenField.SFId, Long)), Screen.ScreenField)
                        If Not lobjSFPriceField Is Nothing Then
                            If lobjScreenField.Field4.Trim.Split(CChar("|")).Length > 3 Then
                                lstrQuery.Append(lobjSFPriceField.Field4)
                            Else
                                lstrQuery.Append(lobjScreenField.Name.Replace("$", ""))
                            End If
                        End If
                    ElseIf lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper _
                    OrElse lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                        ' The column named in Field3 is uppercased and redirected: a name ending
                        ' in ID swaps that suffix for BackOfficeId and one ending in BY gains
                        ' LoginId, so ORDERID becomes ORDERBackOfficeId and CREATEDBY becomes
                        ' CREATEDBYLoginId.
                        lstrTemp = lobjScreenField.Field3.Trim.ToUpper()
                        If lstrTemp.EndsWith("ID") Then
                            lstrTemp = lstrTemp.Substring(0, lstrTemp.Length - 2) & "BackOfficeId"
                            lstrQuery.Append(lstrTemp)
                        ElseIf lstrTemp.EndsWith("BY") Then
                            lstrTemp = lstrTemp & "LoginId"
                            lstrQuery.Append(lstrTemp)
                        Else
                            lstrQuery.Append(lobjScreenField.Field3)
                        End If

                    ElseIf lobjScreenField.Name.Trim.ToUpper = "$Price$".ToUpper OrElse lobjScreenField.Name.ToUpper = "$AvgPrice$".ToUpper _
                        OrElse lobjScreenField.Name.ToUpper = "$MTM$" OrElse lobjScreenField.Name.ToUpper = "$LTP$" Then
                        lobjTempScreenField = CType(mobjScreenFieldsHashColl(CType(lobjScreenField.SFId, Long)), Screen.ScreenField)
                        If Not lobjTempScreenField Is Nothing Then
                            lstrQuery.Append(lobjTempScreenField.Field4)
                        Else
                            lstrQuery.Append("''")
                        End If
                    Else
                        If lobjScreenField.Field3 <> Nothing And lobjScreenField.Field3.Trim <> "" Then
                            lstrQuery.Append(lobjScreenField.Field3)
                        Else
                            lstrQuery.Append("''")
                        End If
                    End If
                Else
                    lstrQuery.Append(lobjScreenField.Name)
                End If
                If lintScreenFieldsCount - 1 <> lintCount Then lstrQuery.Append(" , ")
            Next
            If mintScreenId = Constants.General.VIEW_VVNETPOSITON_ID Then lstrQuery.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
            lstrQuery.Append(" FROM ")
            lstrQuery.Append(mstrSCRTable & "  ")

            ' The caller's clause comes first; the screen's own clause is joined with AND, or
            ' starts the WHERE when the caller gave none. With A=1 and B=2 the tail is ' WHERE A=1
            ' AND B=2'.
            If Not pstrWhereClause Is Nothing AndAlso pstrWhereClause.Trim <> "" Then
                lstrQuery.Append(" WHERE ")
                lstrQuery.Append(pstrWhereClause)
            End If
            'Add Where condition from screens database
            If Not mstrSCRWhereClause Is Nothing Then
                If Not mstrSCRWhereClause = "" Then
                    If pstrWhereClause.Trim() = "" Then
                        lstrQuery.Append(" WHERE ")
                    Else
                        lstrQuery.Append(" AND ")
                    End If

                    lstrQuery.Append(mstrSCRWhereClause)
                End If
            End If

            Return lstrQuery.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in GetScreenQuery() : " & ex.Message)
        End Try
        Return ""
    End Function

    ' This function will replace "+" with the required operator
    Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, ByVal pstrOperator As String) As String

        Return pstrQuery.Replace(pstrExistingOpt, pstrOperator)

    End Function
    ' Checks if user specific data is present in user specific DB
    Private Function IsDataInUserScreenFields() As Boolean
        Dim lintCount As Integer
        Dim lstrQuery As String
        Dim lobjCommand As SQLiteCommand = Nothing
        Try
            lstrQuery = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                Constants.UserScreenFieldBean.f_RowState & " > 0 "

            lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjCommand.CommandText = lstrQuery
            lintCount = CInt(lobjCommand.ExecuteScalar)
            If lintCount <= 0 Then
                Return False
            Else

                Return True
            End If

        Catch ex As Exception
            Return False
        Finally
            If Not lobjCommand Is Nothing Then lobjCommand.Dispose()
            lobjCommand = Nothing
        End Try

    End Function

    ' ---------------------------------------------------What the Class Does --------------------------------------------------
    ' This class holds the basic description / data regarding the Screen Field Class. All ScreenField Information can be accossible by calling this class
    ' it holds the information about each of the individual fields relating to each screen
    Public Class ScreenField

        Private mintScreenId As Integer
        Private mintId As Integer
        Private mstrDisplayName As String
        Private mintPosition As Integer
        Private mintWidth As Integer
        Private mintPrecision As Integer
        Private mstrName As String
        Private mintDataType As Integer
        Private mintType As Integer
        ''' <summary>
        ''' Field3 holds the format setting passed to GetFormattedValue, or an SQL column name for
        ''' '$...$' columns; it is writable because GetDataString switches it per row.
        ''' </summary>
        Private mstrField3 As String
        ''' <summary>
        ''' SQL expression used by GetScreenQuery for several '$...$' columns; its '|' part count
        ''' also steers IDENTIFIER handling.
        ''' </summary>
        Private mstrField4 As String
        Private mstrMarketWatchType As String
        Private mstrFunctionType As String
        Private mstrFormatInfo As String
        ''' <summary>
        ''' Set by GetDataString to the last value aggregated for this column.
        ''' </summary>
        Private mdblValue As Double
        Private mintAlignment As Integer ' 0 -Left , 1- Center, 2- Right
        Private mblnVisible As Boolean = True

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

        Public Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal value As String)
                mstrField3 = value
            End Set
        End Property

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
            Set(ByVal value As String)
                mstrFunctionType = value
            End Set
        End Property

        Public Property Value() As Double
            Get
                Return mdblValue
            End Get
            Set(ByVal value As Double)
                mdblValue = value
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

        ''' <summary>
        ''' Each argument is stored as given; ProcessData then derives FormatInfo, Visible and
        ''' Alignment from the type and data type.
        ''' </summary>
        Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, ByVal pintDataType As Integer, ByVal pintType As Integer, _
                        ByVal pintWidth As Integer, ByVal pintPrecision As Integer, ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)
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
            ProcessData()

        End Sub

        ''' <summary>
        ''' Uppercases the whole text, including any quoted literals, then changes SUBSTRING( to
        ''' SUBSTR(, drops (NOLOCK) and strips CONVERT calls; 'dbo.T (nolock)' becomes 'DBO.T '.
        ''' </summary>
        Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
            pstrName = pstrName.Trim.ToUpper
            If pstrName.IndexOf("SUBSTRING(") > -1 Then pstrName = pstrName.Replace("SUBSTRING(", "SUBSTR(")
            If pstrName.IndexOf("LEN(") > -1 Then pstrName = pstrName.Replace("LEN(", "LEN(")
            If pstrName.IndexOf("(NOLOCK)") > -1 Then pstrName = pstrName.Replace("(NOLOCK)", "")
            If pstrName.IndexOf("CONVERT(") > -1 Then pstrName = ReplaceSQLConvertFunctionForSqlite(pstrName)
            Return pstrName
        End Function

        Private Shared Function ReplaceSQLConvertFunctionForSqlite(ByVal pstrString As String) As String
            Return ReplaceConvertForSqlite(pstrString)
        End Function

        ''' <summary>
        ''' Removes 'CONVERT(' and then everything up to and including the first '),' in the text,
        ''' which drops the target type; ChangeSQlFunctions then blanks the parenthesis that closed
        ''' the call. SELECT CONVERT(VARCHAR(10), X) FROM T becomes SELECT  X  FROM T. It repeats
        ''' until no CONVERT( remains.
        ''' </summary>
        Private Shared Function ReplaceConvertForSqlite(ByVal pstrString As String) As String
            Dim lstrResult As New System.Text.StringBuilder
            Dim lintStartIndex As Integer

            pstrString = pstrString.Trim
            lintStartIndex = pstrString.IndexOf("CONVERT(") + 8
            pstrString = pstrString.Remove(lintStartIndex - 8, 8)
            pstrString = pstrString.Remove(lintStartIndex - 8, pstrString.IndexOf("),") + 2 - (lintStartIndex - 8))
            pstrString = ChangeSQlFunctions(pstrString, lintStartIndex)

            If pstrString.IndexOf("CONVERT(") > -1 Then pstrString = ReplaceConvertForSqlite(pstrString)
            Return pstrString
        End Function

        ''' <summary>
        ''' Blanks one closing parenthesis. Opening ones before lintStartIndex are subtracted from a
        ''' counter that each '(' in the whole text raises; the first ')' that brings the closes
        ''' seen above that counter becomes a space and the scan stops. In SELECT  X) FROM T there
        ''' is no '(', so the counter is 0 and the ')' after X is blanked.
        ''' </summary>
        Private Shared Function ChangeSQlFunctions(ByVal pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
            Dim larrFnStr() As Char = pstrFunctionString.ToCharArray
            Dim lstrResult As System.Text.StringBuilder
            Dim larrStartStr() As Char
            Dim lstrStartString As String = pstrFunctionString.Substring(0, lintStartIndex)
            larrStartStr = lstrStartString.ToCharArray
            Dim lintOpenParCount As Integer
            Dim lintCloseParCount As Integer
            Dim lintFoundCloseCount As Integer
            Dim i As Integer
            For i = 0 To larrStartStr.Length - 1
                If CStr(larrStartStr(i)) = "(" Then lintOpenParCount += 1
            Next
            lintCloseParCount -= lintOpenParCount

            For i = 0 To larrFnStr.Length - 1
                If CStr(larrFnStr(i)) = "(" Then lintCloseParCount += 1
                If CStr(larrFnStr(i)) = ")" Then
                    lintFoundCloseCount += 1
                    If lintFoundCloseCount > lintCloseParCount Then
                        larrFnStr(i) = Char.Parse(" ")
                        lintFoundCloseCount -= 1
                        Exit For
                    End If
                End If
            Next
            lstrResult = New System.Text.StringBuilder
            For i = 0 To larrFnStr.Length - 1
                lstrResult.Append(CStr(larrFnStr(i)))

            Next
            Return lstrResult.ToString
        End Function


        ''' <summary>
        ''' Turns a '+' into '||' when the next non-space character after it is a quote, when the
        ''' previous non-space character before it is a quote, or when no quote follows it at all. A
        ''' + 'B' becomes A || 'B', while in A + B + 'C' only the second '+' changes. Each change
        ''' grows the array by one, and pstrString is rebuilt first so IndexOf positions match the
        ''' array.
        ''' </summary>
        Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String
            Dim larrResult() As Char = pstrString.ToCharArray
            Dim lblnIsOpStartImmidiately As Boolean
            Dim lblnIsOpAfterAFewSpaces As Boolean
            For i As Integer = 0 To larrResult.Length - 1
                If CStr(larrResult(i)) = "+" Then
                    lblnIsOpStartImmidiately = True
                    lblnIsOpAfterAFewSpaces = False
                    pstrString = FormString(larrResult)
                    For j As Integer = i + 1 To pstrString.IndexOf("'", i) - 1
                        If larrResult(j) <> Char.Parse(" ") Then
                            lblnIsOpStartImmidiately = False
                            Exit For
                        End If
                    Next
                    If Not lblnIsOpStartImmidiately Then lblnIsOpAfterAFewSpaces = True
                    If lblnIsOpAfterAFewSpaces OrElse pstrString.IndexOf("'", i) < i Then
                        For j As Integer = i - 1 To 0 Step -1
                            If larrResult(j) <> Char.Parse(" ") Then
                                If CStr(larrResult(j)) = "'" Then
                                    lblnIsOpStartImmidiately = True
                                    Exit For
                                Else
                                    lblnIsOpStartImmidiately = False
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    If lblnIsOpStartImmidiately OrElse lblnIsOpAfterAFewSpaces = False Then
                        larrResult(i) = CChar("|")
                        HandleConcatinationOperator(larrResult, i)
                    End If
                End If
            Next
            Return FormString(larrResult)
        End Function

        Private Shared Function FormString(ByVal pobjArray() As Char) As String
            Dim lstrResult As New System.Text.StringBuilder
            For lintCount As Integer = 0 To pobjArray.Length - 1
                lstrResult.Append(CStr(pobjArray(lintCount)))
            Next
            Return lstrResult.ToString
        End Function

        ''' <summary>
        ''' Grows the array by one, shifts everything after pintIndex right, and puts '|' at
        ''' pintIndex + 1, so the '|' already at pintIndex becomes '||'.
        ''' </summary>
        Private Shared Sub HandleConcatinationOperator(ByRef lobjArray() As Char, ByVal pintIndex As Integer)
            ReDim Preserve lobjArray(lobjArray.Length)
            For i As Integer = lobjArray.Length - 1 To pintIndex + 2 Step -1
                lobjArray(i) = lobjArray(i - 1)
            Next
            lobjArray(pintIndex + 1) = CChar("|")
        End Sub


        Private Sub ProcessData()
            mstrFormatInfo = GetSFType()
        End Sub


        ''' <summary>
        ''' Maps the data type to a format letter: 'A' for string, 'N' for integer or double, 'D'
        ''' for the date and time types, and empty for anything else.
        ''' </summary>
        Private Function GetDataType() As String
            If mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                Return "A"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                Return "N"
            ElseIf mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME _
            Or mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE _
            Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME _
            Or mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                Return "D"
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Builds FormatInfo as a hidden or show marker, a right or left alignment marker, the data
        ''' type letter and the exchange digit, setting Visible and Alignment on the way. An
        ''' alignment digit '1' gives the right marker and Alignment 2; '2' gives the left marker
        ''' but Alignment 1, centre; '0' gives the left marker and 0.
        ''' </summary>
        Private Function GetSFType() As String
            Dim lstrType As String = CStr(mintType)
            Dim lstrFieldType As String

            lstrType = lstrType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)
            If lstrType.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
                lstrFieldType = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                mblnVisible = False
            Else
                lstrFieldType = ScreensConstants.DisplayColumnNamesConstants.showField
                mblnVisible = True
            End If
            If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                lstrFieldType &= ScreensConstants.DisplayColumnNamesConstants.rightAlignment
            Else
                lstrFieldType &= ScreensConstants.DisplayColumnNamesConstants.leftAlignment
            End If
            If lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
                mintAlignment = 0
            ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                mintAlignment = 2
            ElseIf lstrType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
                mintAlignment = 1
            End If

            lstrFieldType &= GetDataType()
            lstrFieldType &= lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)

            Return lstrFieldType
        End Function

        ''' <summary>
        ''' The exchange digit of the padded type; PadLeft does not shorten a longer type, so
        ''' positions then count from its own first digit.
        ''' </summary>
        Public ReadOnly Property ExchangeId() As Integer
            Get
                Dim lstrType As String = CStr(mintType)
                Dim lstrExchangeId As String
                lstrType = lstrType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)
                lstrExchangeId = lstrType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
                Return CInt(lstrExchangeId)
            End Get
        End Property

        ''' <summary>
        ''' True when the default digit is '1'; FillDataInUserScreenFieldsTable seeds only such
        ''' fields, apart from screen 86.
        ''' </summary>
        Public Function IsDefault() As Boolean
            Dim lstrType As String = CStr(mintType)
            Dim lstrValue As String
            lstrType = lstrType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)
            lstrValue = lstrType.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1)
            If lstrValue = "1" Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' True when the removable digit is '1'; GetPreEditUserScreenFields reports it as Y or N.
        ''' </summary>
        Public Function IsRemovable() As Boolean
            Dim lstrType As String = CStr(mintType)
            Dim lstrValue As String
            lstrType = lstrType.PadLeft(CInt(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH), "0"c)
            lstrValue = lstrType.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1)
            If lstrValue = "1" Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' A blank or Nothing value is stored as '0'; GetScreenFieldsData sets it from the screen
        ''' field's Field1 column.
        ''' </summary>
        Public Property MarketWatchType() As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim.Length = 0 Then
                    mstrMarketWatchType = "0"
                Else
                    mstrMarketWatchType = value
                End If

            End Set
        End Property

    End Class

    ''' <summary>
    ''' Names the slots of a user screen field record in the column order of the INSERT statements
    ''' built above.
    ''' </summary>
    Private Enum UserScreenFields
        USFID = 0
        USFUSID = 1
        USFModeId = 2
        USFSCRID = 3
        USFSFID = 4
        USFPosition = 5
        USFCreatedBy = 6
        USFCreatedAt = 7
        USFLastUpdatedBy = 8
        USFLastUpdatedAt = 9
        USFFIELD1 = 10
        USFFIELD2 = 11
        USFFIELD3 = 12
        USFFIELD4 = 13
        USFROWSTATE = 14
    End Enum
    ''' <summary>
    ''' Written to USFModeId by both INSERT builders.
    ''' </summary>
    Private THICK_CLIENT As Integer = 1
End Class
End Namespace
