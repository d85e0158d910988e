' Builds the delimited strings a list screen shows: it reads the screen's table and where clause,
' its field definitions and the user's chosen columns, seeding the user's columns from the default
' fields when none exist. ProcessHeaderData drives the flow: after a column-settings change it
' reloads those definitions and rebuilds the header, then either runs the generated SELECT on a
' connection from the GetDatabaseConnection handler or maps one broadcast record through
' NameLocationMap, and stores header, "~" and data for FullData. Cells are formatted per field,
' with aggregates collected into a trailing total row. The nested ScreenField holds one field's
' metadata and decodes its packed type digits.
Imports System.Data.SqlClient
Imports System.Text
Imports RecordSplitter
Imports Utilities.LocalDbUtilitySQL
Imports Constants
Imports Infrastructure

Namespace LocalDb
Public Class ScreenSQL
#Region "Variables"
    ''' <summary>
    ''' Written into the USFModeId column of every UserScreenFields row that
    ''' GetUserScreenFieldsQuery and GetUserScreenFieldsInsertCommand build, whatever the mode value
    ''' in the incoming record.
    ''' </summary>
    Private THICK_CLIENT As Integer = 1
    ''' <summary>
    ''' SELECT text produced by GetScreenQuery for the database path of ProcessHeaderData.
    ''' GetDataString executes it and writes it to the log when reading fails, so it must be set
    ''' before GetDataString runs.
    ''' </summary>
    Private mstrScreenQuery As String
    ''' <summary>
    ''' Number of lines in the data string, counting the trailing total row. GetDataString sets it
    ''' for the database path and ProcessHeaderData sets it to 1 for a broadcast record. SetHeader
    ''' writes it and the value minus one into the header.
    ''' </summary>
    Private mintDataRows As Integer
    Private mstrDataString As String
    ''' <summary>
    ''' Filled only at the end of a successful ProcessHeaderData, so after a failure FullData keeps
    ''' returning the previous string.
    ''' </summary>
    Private mstrReturnString As String ' For storage of screen fields data 
    Private mlngUsId As Long
    ''' <summary>
    ''' Placed in every Screens, ScreenFields and UserScreenFields WHERE clause, and compared with
    ''' the screen constants that switch on special column, quantity and formatting handling.
    ''' </summary>
    Private mintScreenId As Long
    ''' <summary>
    ''' The constructor opens it, and GetScreenData and GetScreenFieldsData hold a SyncLock on it
    ''' while their adapters fill, so instances that share the connection do not run fills at the
    ''' same time.
    ''' </summary>
    Private mobjScreensConn As SqlConnection ' Contains Screens and ScreenFields Tables
    ''' <summary>
    ''' Also locked during the adapter fill in GetUserScreenFieldsData and during the seeding
    ''' inserts in FillDataInUserScreenFieldsTable. SetPreEditUserScreenFields opens a transaction
    ''' on it.
    ''' </summary>
    Private mobjUserScreenFieldsConn As SqlConnection ' Contains UserScreenFields Table

    ''' <summary>
    ''' SFIds collected by the RemoveUserScreenFields setter, without duplicates.
    ''' DontShow_UserScreenField takes them out of the user column list. It stays Nothing until the
    ''' first match is found.
    ''' </summary>
    Private mobjRemoveSFIDs As ArrayList
    ''' <summary>
    ''' True only when the Screens result set has a SCRSUMMARYTYPE column. Only then does
    ''' GetScreenData overwrite mblnsummaryType from the row.
    ''' </summary>
    Private mblnSummaryTypeIsPresent As Boolean
    ''' <summary>
    ''' When False, GetScreenFieldsData gives every field an empty aggregate function, so
    ''' GetDataString accumulates nothing and the total row it still appends has only empty cells.
    ''' </summary>
    Private mblnsummaryType As Boolean
    ''' <summary>
    ''' Set by GetScreenFieldsData from the result columns. Without the SFAggregateFunction column
    ''' the function stays empty even when the screen is a summary type.
    ''' </summary>
    Private mblnAggregateFunctionIsPresent As Boolean

    ' Variables for Screens and ScreenFields data
    Private mstrSCRTable As String = ""
    ''' <summary>
    ''' The screen's own filter from the Screens row. GetScreenQuery ANDs it after any where clause
    ''' the caller passes, or uses it as the only WHERE.
    ''' </summary>
    Private mstrSCRWhereClause As String
    ''' <summary>
    ''' Column names, format info, widths and positions built by GetHeaderInfo, as four lists joined
    ''' by "~". SetHeader appends it after the counts.
    ''' </summary>
    Private mstrHeaderPartial As String
    ''' <summary>
    ''' Starts with the fixed action id 0, then "||", the data line count, the user column count and
    ''' that line count minus one, before the partial header.
    ''' </summary>
    Private mstrHeaderFull As String ' Contains number of records, number of fields

    ''' <summary>
    ''' Rebuilt together with mobjScreenFieldsColl by GetScreenFieldsData. GetUserScreenFieldsData,
    ''' GetScreenQuery and GetPreEditUserScreenFields look up the full screen definition here by
    ''' SFId.
    ''' </summary>
    Private mobjScreenFieldsHashColl As Hashtable = New Hashtable ' Contains ScreenFields Object . Key is SFId
    ''' <summary>
    ''' Every active screen field, in position order, because the query sorts by f_Position.
    ''' GetPreEditUserScreenFields walks it to list the fields the user has not chosen.
    ''' </summary>
    Private mobjScreenFieldsColl As ScreenFieldsArraylistSQL = New ScreenFieldsArraylistSQL ' Contains ScreenFields Object

    ' Variables for UserScreenFields Table
    Private mobjUserScreenFieldsColl As ArrayList = New ArrayList 'Collection of Screen fields added by user for screen

    ' COnstructing result for status broadcast 
    Private mobjDtResult As DataTable = New DataTable()
    ''' <summary>
    ''' GetDataString subtracts this from the DataTable column count to get the last column index it
    ''' formats. With the default of 1 and six user columns it loops 0 to 5. On the VvNetPosition
    ''' screen GetHeaderInfo adds four extra columns and sets 5, so ten columns minus five still
    ''' loops 0 to 5 and the extra columns are left out of the output.
    ''' </summary>
    Private mintDtTblLastColIndx As Int16 = 1

    ' This event is passed a Screen Id and returns a Connection of the Desired DB
    Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlConnection, ByVal pintScreenId As Integer)

    ''' <summary>
    ''' Shared by all instances and replaced by each constructor. GetValueForSpecialFields uses it
    ''' to turn exchange, market and segment numbers into text, and GetValue uses it to look up
    ''' exchange ids.
    ''' </summary>
    Private Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Shared scrip lookup. GetValue locks on it, so quantity conversions are serialized across
    ''' every instance, not only within one screen.
    ''' </summary>
    Private Shared mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScritSql
    ''' <summary>
    ''' Starts True so the first ProcessHeaderData loads the definitions and builds the header. It
    ''' is cleared after each rebuild and set again by ColumnSettingChanged.
    ''' </summary>
    Public mblnColumnsSettings_Changed As Boolean = True
    ''' <summary>
    ''' Maps an upper-cased display name (or field name) to the field index in a broadcast record,
    ''' held as a string. Must be set before ProcessHeaderData is given a RecordHelper.
    ''' </summary>
    Private mobjNameLocationMap As Hashtable
    ''' <summary>
    ''' Shared across all instances. While True, GetScreenData and GetScreenFieldsData query the
    ''' database on every call instead of reusing what they loaded before.
    ''' </summary>
    Public Shared gbln_ForceFullDatabase_Search As Boolean = True
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Stores the user and screen ids and both connections, opens the screens database and the
    ''' user-specific database located under the application startup path, and takes the shared
    ''' utility singletons. No screen data is read here; that waits for ProcessHeaderData or the
    ''' lazy properties.
    ''' </summary>
    Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SqlConnection, ByRef pobjUserScreenFieldConn As SqlConnection)

        mlngUsId = plngUsId
        mintScreenId = pintScreenId
        mobjScreensConn = pobjScreensConn
        mobjUserScreenFieldsConn = pobjUserScreenFieldConn
        Utilities.LocalDbUtilitySQL.OpenDatabase(mobjScreensConn, "Screens_Express", CStr(False))
        Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, "UserScreenFields_Express", System.Windows.Forms.Application.StartupPath, "")
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance()

    End Sub
#End Region
    ''' <summary>
    ''' Write-only. GetBroadcastMessageToListViewRecord reads the map on every broadcast record, so
    ''' replacing it changes which record fields feed which columns from the next call on.
    ''' </summary>
    WriteOnly Property NameLocationMap() As Hashtable
        Set(ByVal value As Hashtable)
            mobjNameLocationMap = value
        End Set
    End Property
    ''' <summary>
    ''' Only raises the flag. The reload and header rebuild happen inside the next ProcessHeaderData
    ''' call.
    ''' </summary>
    Public Sub ColumnSettingChanged()
        mblnColumnsSettings_Changed = True
    End Sub
#Region "Properties"
    ''' <summary>
    ''' GetScreenData overwrites a value set here whenever the Screens table has the SCRSUMMARYTYPE
    ''' column, and the value only takes effect the next time GetScreenFieldsData builds the fields.
    ''' </summary>
    Property SummaryType() As Boolean
        Get
            Return mblnsummaryType
        End Get
        Set(ByVal pblnsummaryType As Boolean)
            mblnsummaryType = pblnsummaryType
        End Set
    End Property
    Public ReadOnly Property ScreenFieldsArray() As ArrayList
        Get
            ' Loads lazily: an empty list triggers a Screens read and then a ScreenFields read, in
            ' that order, because the field loader needs the summary flag the screen read sets.
            If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
                GetScreenData()
                GetScreenFieldsData()
            End If
            Return mobjScreenFieldsColl
        End Get
    End Property

    ' Returns collection of all the screen fields( visible and non visible ) indexed by SFIdS
    'Key SFID , Vaue ScreenField Object
    Public ReadOnly Property ScreenFieldsHash() As Hashtable
        Get
            ' Same lazy load as ScreenFieldsArray. Both collections are filled together, so either
            ' property can trigger the load for the other.
            If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
                GetScreenData()
                GetScreenFieldsData()
            End If
            Return mobjScreenFieldsHashColl
        End Get
    End Property
    ''' <summary>
    ''' Shared, so assigning it changes the lookup used by every instance, and the next constructor
    ''' call replaces it again.
    ''' </summary>
    Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return mobjUtilityEMS
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityEMS)
            mobjUtilityEMS = Value
        End Set
    End Property

    ' Responsible for removing fields which are not required on screen
    ' In case of user specific settings
    Public WriteOnly Property RemoveUserScreenFields() As String
        Set(ByVal value As String)

            ' Finds the first screen field whose trimmed display name matches the value without
            ' regard to case and records its SFId. Reading ScreenFieldsHash may load the screen
            ' definitions first. A Nothing value throws on Trim, which is caught and logged.
            Try
                Dim lintSfId As Integer
                For Each objEntry As DictionaryEntry In ScreenFieldsHash
                    If value.Trim.ToUpper() = CType(objEntry.Value, ScreenField).DisplayName.Trim.ToUpper() Then
                        lintSfId = CType(objEntry.Value, ScreenField).SFId
                        Exit For
                    End If
                Next
                ' The id stays 0 when no display name matched, so unknown names are ignored. Names
                ' already recorded are not added twice.
                If lintSfId > 0 Then
                    If mobjRemoveSFIDs Is Nothing Then
                        mobjRemoveSFIDs = New ArrayList
                    End If
                    If Not mobjRemoveSFIDs.Contains(lintSfId) Then
                        mobjRemoveSFIDs.Add(lintSfId)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while Collecting SFID to Remove" + ex.Message())
            End Try
        End Set
    End Property

    ' Returns a string containing header Info followed by data for all screen fields of all records of a Particular Screen
    Public ReadOnly Property FullData() As String
        Get
            ' Returns Nothing until ProcessHeaderData has completed once, and otherwise the string
            ' from its last successful run.
            Return mstrReturnString
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' To Fill Data for Header
    ''' </summary>
    Private Function SetHeader() As Boolean
        ' Example: two records plus the total row give mintDataRows = 3, and with five user
        ' columns the prefix becomes "0||3|5|2~", followed by the partial header from
        ' GetHeaderInfo. For a broadcast record it is "0||1|5|0~".
        Dim lstrHeader As New StringBuilder
        lstrHeader.Append(0) 'This is ActionId (it contain value 0 as per old specifications )
        lstrHeader.Append("||")
        lstrHeader.Append(mintDataRows)
        lstrHeader.Append("|")
        lstrHeader.Append(mobjUserScreenFieldsColl.Count)
        lstrHeader.Append("|")
        lstrHeader.Append(mintDataRows - 1)
        lstrHeader.Append("~")
        'get the header part that includes displayname formatinfo width position
        lstrHeader.Append(mstrHeaderPartial)
        mstrHeaderFull = lstrHeader.ToString()
        Return True
    End Function

    ''' <summary>
    ''' Order matters: GetScreenData sets the summary flag GetScreenFieldsData uses,
    ''' GetUserScreenFieldsData joins user rows against the screen field hash, GetHeaderInfo shapes
    ''' the DataTable columns GetDataString fills by ordinal, and GetScreenQuery needs the table
    ''' name and user columns. A RecordHelper bypasses the database and formats that one record
    ''' instead.
    ''' </summary>
    Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

        Dim lobjDatabaseConn As SqlConnection = Nothing
        Dim lblnStatus As Boolean
        Try
            ' Process the Header and Screen Field rows only when there is any change in the Screen 
            ' otherwise set the String to "" , this will save processing time 
            If mblnColumnsSettings_Changed Then
                'get the screen basic info from screens table
                lblnStatus = GetScreenData()
                'get the screenfields data in a collection 
                If lblnStatus Then GetScreenFieldsData()

                ' IsDataInUserScreenFields also returns False when the count query fails, so an
                ' error there leads to an attempt to seed the default fields.
                lblnStatus = Not IsDataInUserScreenFields()
                If lblnStatus Then FillDataInUserScreenFieldsTable()

                ' Get All Screen Fields for Screen
                GetUserScreenFieldsData()
                ' Must run before GetDataString: it clears and re-adds the DataTable columns that
                ' the query results are copied into by position.
                GetHeaderInfo()

                ' Cleared even if a loader logged an error and returned False, so a failed load is
                ' not retried until ColumnSettingChanged is called.
                mblnColumnsSettings_Changed = False
            End If

            If pobjRecordHelper Is Nothing Then
                mstrScreenQuery = ""
                'get the screen data 
                mstrScreenQuery = GetScreenQuery(pstrWhereClause)
                ' The handler returns the connection through the ByRef argument. With no handler,
                ' or one that leaves it Nothing, the data part is empty but the header is still
                ' built.
                RaiseEvent GetDatabaseConnection(lobjDatabaseConn, mintScreenId)
                mstrDataString = ""
                If lobjDatabaseConn IsNot Nothing Then
                    mstrDataString = GetDataString(lobjDatabaseConn)
                Else
                    mstrDataString = ""
                End If
            Else
                ' One broadcast record becomes one data line with no total row, so the count is
                ' fixed at 1.
                mstrDataString = GetBroadcastMessageToListViewRecord(pobjRecordHelper)
                mintDataRows = 1
            End If

            ' Now prepare the final string
            SetHeader()

            'the final string would be path of headerdata followed by seperator followed by data string
            mstrReturnString = mstrHeaderFull + "~" + mstrDataString

        Catch ex As Exception
            ' Any exception leaves mstrReturnString as it was, so FullData keeps returning the
            ' previous result.
            Logger.WriteLog(" Error in ProcessData() : " + ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Modifies the supplied record for the specified screen fields for display in the list view
    ''' </summary>
    Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordHelper) As String

        ' For each user column in order, takes its upper-cased display name (or its field name
        ' when the display name is blank), looks it up in NameLocationMap and copies that field of
        ' record 0. Example: columns QTY and PRICE with QTY mapped to "3" and PRICE unmapped give
        ' "value of field 3|".
        Dim lstrRecord As New StringBuilder
        Dim lintEndColIndx As Int16
        ' Held as Int16. With no user columns the end index is -1, the loop does not run and the
        ' result is an empty string.
        lintEndColIndx = mobjUserScreenFieldsColl.Count - 1
        For lintColIdx As Integer = 0 To lintEndColIndx
            'the reference to the screen field
            Dim lstrDisplayName As String
            Dim lstrNameLocationId As String
            Try
                lstrDisplayName = (CType(mobjUserScreenFieldsColl(lintColIdx), ScreenSQL.ScreenField)).DisplayName.ToUpper
                If lstrDisplayName Is Nothing OrElse lstrDisplayName.Trim.Length = 0 Then
                    lstrDisplayName = (CType(mobjUserScreenFieldsColl(lintColIdx), ScreenSQL.ScreenField)).Name.ToUpper
                End If
                lstrNameLocationId = CStr(mobjNameLocationMap(lstrDisplayName.ToUpper))
                ' Only a non-blank, positive index reads the record. A missing or zero mapping
                ' produces an empty cell, so the column count stays fixed.
                If Not lstrNameLocationId Is Nothing AndAlso lstrNameLocationId.Trim.Length > 0 AndAlso CInt(lstrNameLocationId) > 0 Then
                    lstrRecord.Append(pobjRecordHelper.getField(0, CInt(lstrNameLocationId)))
                Else
                    lstrRecord.Append("")
                End If
                ' Separators go between cells only, with none after the last, unlike database
                ' rows, which GetDataString ends with "|".
                If lintColIdx <> lintEndColIndx Then
                    lstrRecord.Append("|")
                End If
            Catch ex As Exception
                Logger.WriteLog(" Error in GetBroadcastMessageToListViewRecord while constructing Message " + ex.Message())
            End Try
        Next
        Return lstrRecord.ToString()
    End Function

    ' Remove Unwanted User Screen fields , if any
    Private Sub DontShow_UserScreenField()
        ' For each SFId to remove, deletes the first user column carrying that id. The Exit For is
        ' needed because the inner loop bound is computed once, so continuing after RemoveAt would
        ' read past the shortened list.
        If mobjUserScreenFieldsColl Is Nothing OrElse mobjRemoveSFIDs Is Nothing Then Return
        For lintSFIdIdx As Integer = 0 To mobjRemoveSFIDs.Count - 1
            For lintColIdx As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                ' Compares the field's Integer SFId with the boxed ArrayList entry through late
                ' binding.
                If CType(mobjUserScreenFieldsColl(lintColIdx), ScreenField).SFId = mobjRemoveSFIDs(lintSFIdIdx) Then
                    mobjUserScreenFieldsColl.RemoveAt(lintColIdx)
                    Exit For
                End If
            Next
        Next
    End Sub


    '''' <summary>
    '''' Method to get the Screen Fields info require for Display 
    '''' </summary>
    Private Sub GetHeaderInfo()
        ' Builds four parallel lists over the user columns: display names, format info, widths and
        ' positions. Example: fields A (width 100, position 1) and B (width 80, position 2) give
        ' "A<d>B~fmtA<d>fmtB~100<d>80~1<d>2", where <d> is recordDelimiter. The same pass rebuilds
        ' the DataTable columns in the same order.
        Dim lstrDisplayColumnNames As New System.Text.StringBuilder
        Dim lstrDisplayColumnsFormatInfo As New System.Text.StringBuilder
        Dim lstrDisplayColumnsWidth As New System.Text.StringBuilder
        Dim lstrDisplayColumnsPosition As New System.Text.StringBuilder
        Dim lobjField As ScreenField
        Dim lintTotalCount As Integer
        lintTotalCount = mobjUserScreenFieldsColl.Count
        ' Columns are cleared first, so after a settings change the table holds exactly the
        ' current user columns.
        If Not mobjDtResult Is Nothing Then mobjDtResult.Columns.Clear()

        ' Get data for the Display column Names and the format info for each column
        For lintCount As Integer = 0 To lintTotalCount - 1
            Try
                lobjField = CType(mobjUserScreenFieldsColl(lintCount), ScreenField)

                ' To get column Name to be displayed in the view
                lstrDisplayColumnNames.Append(lobjField.DisplayName)
                ' to get the format info for the column
                lstrDisplayColumnsFormatInfo.Append(lobjField.FormatInfo)

                lstrDisplayColumnsWidth.Append(lobjField.Width)
                lstrDisplayColumnsPosition.Append(lobjField.Position)
                ' The delimiter goes between items only, so each list has no trailing delimiter.
                If lintTotalCount - 1 <> lintCount Then
                    lstrDisplayColumnNames.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrDisplayColumnsFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrDisplayColumnsWidth.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                    lstrDisplayColumnsPosition.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                End If

                ' Adds one string column per user field, named by its display name. DataTable
                ' column names must be unique, so a repeated display name throws here, and the
                ' error is logged for that field.
                If mobjDtResult.Columns.Count <> lintTotalCount Then mobjDtResult.Columns.Add(lobjField.DisplayName, GetType(String))
            Catch ex As Exception
                Logger.WriteLog(" Error in GetHeaderInfo : " + ex.Message())
            End Try
        Next
        ' Custom Code for VvNetPositionScreen
        If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
            mobjDtResult.Columns.Add("SDBuyQuantity", GetType(String))
            mobjDtResult.Columns.Add("SDBuyAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellAmount", GetType(String))
            mobjDtResult.Columns.Add("SDSellQuantity", GetType(String))
            mintDtTblLastColIndx = 5
        End If

        'FInalHeaderStr
        Dim lstrHeaderStr As New System.Text.StringBuilder
        lstrHeaderStr.Append(lstrDisplayColumnNames.ToString())
        lstrHeaderStr.Append("~")
        lstrHeaderStr.Append(lstrDisplayColumnsFormatInfo.ToString())
        lstrHeaderStr.Append("~")
        lstrHeaderStr.Append(lstrDisplayColumnsWidth.ToString())
        lstrHeaderStr.Append("~")
        lstrHeaderStr.Append(lstrDisplayColumnsPosition.ToString())

        'mstrHeaderPartial
        mstrHeaderPartial = lstrHeaderStr.ToString()
    End Sub


    ''' <summary>
    ''' Runs mstrScreenQuery, copies every result row into mobjDtResult by position, then formats
    ''' each row's cells joined and ended by "|", with rows separated by "~", accumulates the
    ''' SUM/AVG/COUNT/MIN/MAX columns and appends one total row. Any failure is logged and yields an
    ''' empty string.
    ''' </summary>
    Private Function GetDataString(ByRef pobjDatabaseConn As SqlConnection) As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjDataReader As SqlDataReader = Nothing
        Dim lintDataRows, lintColIdx As Integer
        Dim lobjDataRows As DataRowCollection
        Dim lobjCurrentRow As DataRow
        Dim intFuturesInstTypeColumnIndex, intSegColColumnIndex As Integer

        Dim lstrCurrentValue As String
        Dim lobjField As ScreenField

        Dim ldblAggregateValue As Double
        Dim ldblCurrentValue As Double
        Dim ldblOldValue As Double
        ' Build the file that stores the data for each screenfield for all the records of the particular screen
        ' Variables
        Dim lstrDataString As New StringBuilder
        ' Sized Count + 1 because VB arrays take an upper bound. Holds each column's running
        ' aggregate as text; Nothing means no value has been accumulated yet.
        Dim lstrAggregateValues(mobjUserScreenFieldsColl.Count) As String
        ' Number of non-zero values seen per averaging column, used as the divisor for that
        ' column's total cell.
        Dim lintAggregatedRowCount(mobjUserScreenFieldsColl.Count) As Integer
        ' Non-zero marks a column to be averaged. It stores index + 1 so column 0 is also
        ' non-zero.
        Dim lintIsAgregateRowCommand(mobjUserScreenFieldsColl.Count) As Integer
        Dim lobjValueMap As Hashtable = New Hashtable
        Try
            Try
                ' Serializes use of the shared connection, which can have only one open data
                ' reader at a time.
                SyncLock pobjDatabaseConn
                    Try
                        lobjSqlCommand = pobjDatabaseConn.CreateCommand()
                        lobjSqlCommand.CommandText = mstrScreenQuery

                        lobjDataReader = lobjSqlCommand.ExecuteReader()
                        ' Cleared before reading, so the table holds only this query's rows.
                        mobjDtResult.Rows.Clear()
                        If lobjDataReader IsNot Nothing Then
                            While lobjDataReader.Read()
                                lobjCurrentRow = mobjDtResult.NewRow
                                For intColumnIndex As Int16 = 0 To lobjDataReader.FieldCount - 1
                                    ' Copied by position, so the SELECT order built by
                                    ' GetScreenQuery must match the columns GetHeaderInfo created.
                                    ' More reader columns than table columns throws.
                                    lobjCurrentRow(intColumnIndex) = lobjDataReader.GetValue(intColumnIndex)
                                Next
                                mobjDtResult.Rows.Add(lobjCurrentRow)
                            End While
                        End If
                    Catch ex As Exception
                        ' Partial rows are dropped before rethrowing. The outer handler logs the
                        ' error and the method returns an empty string.
                        mobjDtResult.Rows.Clear()
                        Throw
                    Finally
                        If lobjDataReader IsNot Nothing Then
                            lobjDataReader.Close()
                            lobjDataReader = Nothing
                        End If
                    End Try
                End SyncLock
                lobjDataRows = mobjDtResult.Rows
                ' Despite its name this is the last column index formatted, not a row count; see
                ' mintDtTblLastColIndx.
                lintDataRows = mobjDtResult.Columns.Count - mintDtTblLastColIndx
                mintDataRows = 0
                Dim lobjList As New ArrayList
                ' Check if we have Futures' Data
                If Not lobjDataRows Is Nothing Then
                    For Each lobjDbr As DataRow In lobjDataRows
                        If lstrDataString.Length > 0 Then lstrDataString.Append("~")
                        ' START the Loop on the Columns
                        For lintColIdx = 0 To lintDataRows
                            lobjField = CType(mobjUserScreenFieldsColl(lintColIdx), ScreenField)
                            If Not lobjField Is Nothing Then
                                If lobjField.SCRID = ScreenConstants.SCREEN_LIST_ORDER OrElse lobjField.SCRID = ScreenConstants.SCREEN_LIST_TRADES OrElse _
                                        lobjField.SCRID = ScreenConstants.SCREEN_LIST_NETPOSITION OrElse _
                                        lobjField.SCRID = ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED Then
                                    If lobjField.Field3 = "4" Then
                                        lobjList.Add(lintColIdx)
                                    End If
                                End If
                                If lobjField.Name.Trim().ToUpper() = "$SEGMENT$" Then
                                    intSegColColumnIndex = lintColIdx
                                End If
                                If lobjField.Name.IndexOf("Instrument") > -1 Then
                                    intFuturesInstTypeColumnIndex = lintColIdx
                                End If
                            End If
                        Next
                        ' End of the Loop on the columns
                        If CStr(lobjDbr(intSegColColumnIndex)) <> Constants.General.SGT_FUTURES_VALUE Then
                            For lintColIndx As Integer = 0 To lintDataRows
                                If Not lobjList Is Nothing AndAlso lobjList.Contains(lintColIndx) Then
                                    lobjField = CType(mobjUserScreenFieldsColl(lintColIndx), ScreenField)
                                    ' The Integer 2 is stored in the String property as "2".
                                    lobjField.Field3 = 2
                                End If
                            Next
                        Else
                            If CStr(lobjDbr(intFuturesInstTypeColumnIndex)).Trim.ToUpper = "FUTCUR" OrElse CStr(lobjDbr(intFuturesInstTypeColumnIndex)).Trim.ToUpper = "FUTIRD" Then
                            Else
                                For lintColIndx As Integer = 0 To lintDataRows
                                    If Not lobjList Is Nothing AndAlso lobjList.Contains(lintColIndx) Then
                                        lobjField = CType(mobjUserScreenFieldsColl(lintColIndx), ScreenField)
                                        If lobjField.Field3() <> 4 Then
                                            lobjField.Field3 = 2

                                        End If
                                    End If
                                Next
                            End If
                        End If
                        ' Just start an other loop , to avoid coplicate the  whole logic
                        For lintColIdx = 0 To lintDataRows

                            ' Second pass: formats every cell and, inside its own Try, updates the
                            ' aggregates. An aggregate error is logged but the cell and its
                            ' separator are still written.
                            lobjField = CType(mobjUserScreenFieldsColl(lintColIdx), ScreenField)
                            If Not lobjField Is Nothing Then
                                ' if the field is prefixed with $ get its value from special function
                                If lobjField.Name.StartsWith("$") Then
                                    ' Names beginning with "$" are composite or coded values
                                    ' handled by GetValueForSpecialFields. Other columns use the
                                    ' field's data type, precision and current Field3.
                                    lstrDataString.Append(GetValueForSpecialFields(lobjField, lobjDbr(lintColIdx)))
                                Else
                                    lstrDataString.Append(Utilities.LocalDbUtilitySQL.GetFormattedValue(lobjDbr(lintColIdx), lobjField.DataType, lobjField.Precision, lobjField.Field3))
                                End If
                                ' Value Calculated
                                Try
                                    lobjField.FunctionType = lobjField.FunctionType.ToUpper()
                                    Dim lstrAggregateFunction As String = lobjField.FunctionType.ToUpper()
                                    If Not lstrAggregateFunction Is Nothing Then  ' Is the function to be performed sum , avg , max , min etc
                                        ' Replace removes every "$", so "$SUM$" becomes "SUM"
                                        ' before the comparison.
                                        If lstrAggregateFunction.StartsWith("$") Then
                                            lstrAggregateFunction = lstrAggregateFunction.Replace("$", "")
                                        End If
                                        If lstrAggregateFunction.Trim.ToUpper = "SUM" OrElse _
                                            lstrAggregateFunction.Trim.ToUpper = "AVG" OrElse _
                                            lstrAggregateFunction.Trim.ToUpper = "COUNT" OrElse _
                                            lstrAggregateFunction.Trim.ToUpper = "MIN" OrElse lstrAggregateFunction.Trim.ToUpper = "MAX" Then

                                            ' A numeric value is formatted and converted to
                                            ' Double. A non-empty non-numeric value is passed
                                            ' through the special-field formatter and parsed if
                                            ' the result is numeric. Anything else counts as 0.
                                            lstrCurrentValue = CStr(lobjDbr(lintColIdx))
                                            If IsNumeric(lstrCurrentValue) Then
                                                ldblCurrentValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(lstrCurrentValue, lobjField.DataType, lobjField.Precision, lobjField.Field3)
                                            Else
                                                If lstrCurrentValue.Trim.Length > 0 Then
                                                    lstrCurrentValue = GetValueForSpecialFields(lobjField, lstrCurrentValue.ToString)
                                                    If lstrCurrentValue.Trim.Length > 0 AndAlso IsNumeric(lstrCurrentValue) Then
                                                        ldblCurrentValue = CDbl(lstrCurrentValue)
                                                    Else
                                                        ldblCurrentValue = 0
                                                    End If
                                                Else
                                                    ldblCurrentValue = 0
                                                End If

                                            End If

                                            ' Keeps this row's numeric value on the field, so
                                            ' after the loop it holds the last row's value.
                                            lobjField.Value = ldblCurrentValue

                                            ' Averages divide by the number of non-zero values
                                            ' only. Example: 10, 0 and 20 sum to 30 with a count
                                            ' of 2, so the total cell shows 15. A field named
                                            ' $AVGPRICE$ is averaged this way whatever its
                                            ' aggregate function.
                                            If lstrAggregateFunction = "AVG" OrElse lobjField.Name.Trim.ToUpper = "$AVGPRICE$" Then
                                                lintIsAgregateRowCommand(lintColIdx) = lintColIdx + 1
                                                If ldblCurrentValue <> 0 Then
                                                    lintAggregatedRowCount(lintColIdx) += 1
                                                End If
                                            End If

                                            ' The first positive value seeds MIN so Math.Min does
                                            ' not compare against the 0 that Nothing converts to.
                                            ' Example: 5 then 3 gives 5, then 3. If the first
                                            ' value is 0 or negative nothing is seeded and the
                                            ' stored minimum becomes 0 or lower.
                                            If lstrAggregateFunction = "MIN" Then
                                                If lstrAggregateValues(lintColIdx) Is Nothing AndAlso ldblCurrentValue > 0 Then
                                                    lstrAggregateValues(lintColIdx) = ldblCurrentValue
                                                    ldblOldValue = lstrAggregateValues(lintColIdx)
                                                Else
                                                    ldblOldValue = lstrAggregateValues(lintColIdx)
                                                End If
                                            Else
                                                ' An unset accumulator converts to 0, so SUM, COUNT
                                                ' and MAX start from zero.
                                                ldblOldValue = lstrAggregateValues(lintColIdx)
                                            End If
                                            ldblAggregateValue = GetAggregateValuesBasedOnFunctionType(lstrAggregateFunction, ldblCurrentValue, ldblOldValue)
                                            ' Stored back as text through implicit conversion and
                                            ' read again as Double on the next row.
                                            lstrAggregateValues(lintColIdx) = ldblAggregateValue
                                        End If
                                    End If

                                    If lobjField.SCRID = CInt(General.VIEW_VVNETPOSITON_ID) Then
                                        Select Case UCase(lobjField.DisplayName)
                                            Case "EXCH", "USERID", "SELECT", "MKT"
                                                lobjValueMap.Add(UCase(lobjField.DisplayName), lobjDbr(lintColIdx))
                                        End Select
                                    End If
                                Catch ex As Exception
                                    Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " + ex.Message())
                                    Logger.WriteLog("Skipping the error , the total row may show wrong results")
                                End Try

                                ' Every cell, the last one included, is followed by "|", so each
                                ' data row ends with a separator.
                                lstrDataString.Append("|")
                            End If

                        Next
                        mintDataRows += 1
                        For lintColIndx As Integer = 0 To lintDataRows
                            ' Puts the "4" back on the flagged columns so the next row starts from
                            ' the configured value before the segment test changes it again.
                            If lobjList.Contains(lintColIndx) Then CType(mobjUserScreenFieldsColl(lintColIndx), ScreenField).Field3 = "4"
                        Next
                    Next
                    ' The array always exists, so a "~" and a total row are always appended, even
                    ' when there are no records or no aggregate columns. With no records and three
                    ' columns the data string is "~||" and mintDataRows is 1.
                    If Not lstrAggregateValues Is Nothing Then
                        lstrDataString.Append("~")
                        Dim lstrAggregateRowData As String = ""
                        For lintColIdx = 0 To mobjUserScreenFieldsColl.Count - 1
                            ' Total cells are joined by "|" with no trailing separator, unlike the
                            ' data rows above.
                            If lintColIdx = 0 Then
                                lstrAggregateRowData += ""
                            Else
                                lstrAggregateRowData += "|"
                            End If
                            If lstrAggregateValues(lintColIdx) Is Nothing Then
                                lstrAggregateRowData += ""
                            ElseIf lintIsAgregateRowCommand(lintColIdx) <> 0 AndAlso lintAggregatedRowCount(lintColIdx) <> 0 Then
                                lstrAggregateRowData += CStr(Convert.ToDouble((FormatNumber((CDbl(lstrAggregateValues(lintColIdx)) / lintAggregatedRowCount(lintColIdx)), 4))))
                            Else
                                ' A total that is empty or exactly "0" is written as "0". Other
                                ' totals are written as they were accumulated.
                                If lstrAggregateValues(lintColIdx).ToString() = "" OrElse lstrAggregateValues(lintColIdx).ToString() = "0" Then
                                    lstrAggregateRowData += "0"
                                Else
                                    lstrAggregateRowData += lstrAggregateValues(lintColIdx)
                                End If
                            End If
                        Next
                        ' The total row counts as a data line, so the header's row count includes
                        ' it.
                        mintDataRows += 1
                        lstrDataString.Append(lstrAggregateRowData)
                    End If
                End If
                Return lstrDataString.ToString()

            Catch ex As Exception
                Logger.WriteLog("Error in GetDataString() : " + ex.Message())
                If mstrScreenQuery IsNot Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
                    Logger.WriteLog("Error in GetDataString() - ScreenQuery : " + mstrScreenQuery)
                End If
            End Try
        Finally
            lobjSqlCommand = Nothing
            lobjValueMap.Clear()
            lobjValueMap = Nothing
        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Combines one new value with the running aggregate. Example: SUM with old 10 and new 5 gives
    ''' 15. COUNT ignores the value and adds 1. AVG sums like SUM, and the division happens when the
    ''' total row is built. An unknown function name returns 0.
    ''' </summary>
    Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, _
                                                            ByVal pdblValue As Double, _
                                                            ByVal pdblPreviousValue As Double) As Double

        Dim ldblAggregateValue As Double
        Dim lstrAggregateFunction As String = pstrFunctionType.Trim().ToUpper()
        If lstrAggregateFunction = "SUM" Then
            ldblAggregateValue = pdblValue + pdblPreviousValue
        ElseIf lstrAggregateFunction = "MAX" Then
            ldblAggregateValue = Math.Max(pdblPreviousValue, pdblValue)
        ElseIf lstrAggregateFunction = "MIN" Then
            ldblAggregateValue = Math.Min(pdblPreviousValue, pdblValue)
        ElseIf lstrAggregateFunction = "COUNT" Then
            ldblAggregateValue = pdblPreviousValue + 1
        ElseIf lstrAggregateFunction = "AVG" Then
            ldblAggregateValue = pdblValue + pdblPreviousValue
        End If
        Return ldblAggregateValue
    End Function

    ''' <summary>
    ''' Dispatches on the trimmed, upper-cased field name. User and back-office names return the raw
    ''' text. IDENTIFIER, $PRICE$, $AVGPRICE$, $MTM$ and $LTP$ split a composite value and convert
    ''' it through GetValue or GetFormattedValue. Numeric exchange, market and segment codes become
    ''' text through UtilityEMS. Any other name, or any failure, yields an empty string.
    ''' </summary>
    Private Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenField,
                                              ByRef pobjValue As Object) As String
        Dim lintValue As Integer
        Dim lstrValue As String = ""
        Dim lstrResVal As String
        Dim lstrScrFldName As String
        Dim lstrQuantityValue As String()
        Dim lstrarrPrice As String()
        Dim lstrarrQuantityValue As String()
        Dim lstrarrDataModeCurrencyNContracVol As String()
        Dim lstrarrLastTradedPrice As String()
        Try
            lstrScrFldName = pobjScreenField.Name.Trim().ToUpper()

            If lstrScrFldName = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse
                lstrScrFldName = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                If pobjValue Is Nothing Then
                    lstrResVal = ""
                    Return lstrResVal
                End If
                If pobjValue Is System.DBNull.Value Then
                    lstrResVal = ""
                    Return lstrResVal
                End If
                lstrResVal = CStr(pobjValue)
                Return lstrResVal

                ' A), E), R), O)
            ElseIf lstrScrFldName = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then

                If pobjValue Is Nothing Then
                    lstrResVal = ""
                    Return lstrResVal
                End If
                If pobjValue Is System.DBNull.Value Then
                    lstrResVal = ""
                    Return lstrResVal
                End If
                ' Check if we need to change the value format viz A for Character N for  numeric
                ' D for Date or the values is  supposed to be left as it is
                If pobjScreenField.Field4 IsNot Nothing Then
                    ' Split is called late-bound on the Object value. Only a composite with more
                    ' than three parts is converted; a shorter value is returned unchanged.
                    lstrQuantityValue = pobjValue.Split("|")
                    If lstrQuantityValue.Length > 3 Then
                        ' Have the price value
                        If lstrQuantityValue(0) = (Constants.General.MKT_CURRENCY_VALUE) Then
                            ' When the first part equals MKT_CURRENCY_VALUE, the GetValue result
                            ' is multiplied by 10000 and formatted with four decimals. Other
                            ' markets use the field's own precision with no scaling.
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrQuantityValue, False) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrQuantityValue, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        lstrResVal = lstrValue
                        Return lstrResVal
                    Else
                        lstrResVal = CStr(pobjValue)
                        Return lstrResVal
                    End If
                End If
                ' case P)
            ElseIf lstrScrFldName = "$Price$".ToUpper Then
                If pobjValue Is Nothing Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If pobjValue Is System.DBNull.Value Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If pobjScreenField.Field4 IsNot Nothing Then
                    ' Needs at least two parts. The second part is the price, formatted with four
                    ' decimals for the currency market. With fewer parts, or no Field4, the method
                    ' falls through to the numeric-code handling below.
                    lstrarrPrice = pobjValue.Split("|")
                    If lstrarrPrice.Length > 1 Then
                        ' Have the price value
                        If lstrarrPrice(0) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(lstrarrPrice(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(lstrarrPrice(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        lstrResVal = lstrValue
                        Return lstrResVal
                    End If
                End If

                'case Q)
            ElseIf lstrScrFldName = "$AVGPRICE$" Then
                If pobjValue Is Nothing Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If pobjValue Is System.DBNull.Value Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If pobjScreenField.Field4 IsNot Nothing Then
                    ' Same shape as the IDENTIFIER case but without the 10000 scaling for the
                    ' currency market.
                    lstrarrQuantityValue = pobjValue.Split("|")
                    If lstrarrQuantityValue.Length > 3 Then
                        ' Have the price value
                        If lstrarrQuantityValue(0) = (Constants.General.MKT_CURRENCY_VALUE) Then
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrarrQuantityValue, False), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrarrQuantityValue, False), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        lstrResVal = lstrValue
                        Return lstrResVal
                    Else
                        lstrResVal = CStr(pobjValue)
                        Return lstrResVal
                    End If
                End If
                ' case T)
            ElseIf lstrScrFldName = "$MTM$" Then
                If pobjValue Is Nothing Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If pobjValue Is System.DBNull.Value Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If pobjScreenField.Field4 IsNot Nothing Then
                    lstrarrDataModeCurrencyNContracVol = pobjValue.Split("|")
                    ' Needs more than four parts, which puts GetValue on its net-position path.
                    ' The result is multiplied by 10000 for the currency market and by 100
                    ' otherwise.
                    If lstrarrDataModeCurrencyNContracVol.Length > 4 Then
                        If lstrarrDataModeCurrencyNContracVol(0) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrarrDataModeCurrencyNContracVol, False) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrarrDataModeCurrencyNContracVol, False) * 100, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        lstrResVal = lstrValue
                        Return lstrResVal
                    Else
                        lstrResVal = CStr(pobjValue)
                        Return lstrResVal
                    End If
                End If
                ' case L)
            ElseIf lstrScrFldName = "$LTP$" Then
                If pobjValue Is Nothing Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If pobjValue Is System.DBNull.Value Then
                    lstrResVal = "0.00"
                    Return lstrResVal
                End If
                If Not pobjValue Is Nothing Then
                    ' Split on "^" instead of "|", and the market is the third part. GetValue is
                    ' called with Is_LTP True so it reads the parts in segment, exchange, market
                    ' order. With fewer than three parts the empty initial value is returned.
                    lstrarrLastTradedPrice = pobjValue.Split("^")
                    If lstrarrLastTradedPrice.Length >= 3 Then
                        ' Have the price value
                        If lstrarrLastTradedPrice(2) = Constants.General.MKT_CURRENCY_VALUE Then
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrarrLastTradedPrice, True) * 10000, pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(lstrarrLastTradedPrice, True) * 10000, pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                    End If
                    lstrResVal = lstrValue
                    Return lstrResVal
                End If
            End If

            If pobjValue Is Nothing Then
                lstrValue = ""
                lstrResVal = ""
                Return lstrResVal
            End If
            If pobjValue Is System.DBNull.Value Then
                lstrValue = ""
                Return lstrValue
            End If
            ' Integer.Parse is used, so a numeric but non-integer value such as "1.5" throws and
            ' the catch returns an empty string.
            If IsNumeric(pobjValue) Then
                lintValue = Integer.Parse(CStr(pobjValue))
            Else
                lstrValue = ""
                Return lstrValue
            End If

            ' Only the exchange, market and segment fields are mapped. Any other name reaching
            ' this point returns the empty initial value.
            Select Case lstrScrFldName
                Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                    lstrValue = mobjUtilityEMS.GetExchangeString(lintValue.ToString())
                Case Constants.ScreenFieldBean.MARKET.ToUpper
                    lstrValue = mobjUtilityEMS.GetMarketString(lintValue)
                Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                    lstrValue = mobjUtilityEMS.GetSegmentString(lintValue.ToString())
            End Select
        Catch
            lstrValue = ""
        End Try
        Return lstrValue
    End Function
    ''' <summary>
    ''' Converts a split composite to a quantity or value string. It reads market, segment and
    ''' exchange from the first three parts (segment, exchange, market for LTP). More than four
    ''' parts give the net-position value; exactly four give a quantity that is then scaled per
    ''' screen, exchange and market using the contract's board lot, numerator and denominator. Fewer
    ''' than three parts return "0", and an exception returns "".
    ''' </summary>
    Private Function GetValue(ByVal pobjArr() As String,
                              Optional ByVal Is_LTP As Boolean = False) As String
        ' Locks the shared scrip utility, so conversions in every instance run one at a time.
        SyncLock mobjUtilityScrip
            Dim Scrip As Utilities.IScript
            Dim lintExchange, lintMarketSegment, lintMarket, lintMarketType As Integer
            Dim llngBoardLotQty, llngDenominator, llngNumerator As Long
            Dim llngQty As Long
            Dim llngNetValue As Long
            Const FACTOR As Integer = 100
            Dim lstrValue As String = "0"
            Dim lblnHasPrice As Boolean
            Dim lblnHasNetPosition As Boolean
            Try
                If Not pobjArr Is Nothing AndAlso pobjArr.Length >= 3 Then
                    Dim lintMultipleFactor As Integer
                    Dim lintMultipleFactorDelivery As Integer
                    Dim lintMultipleFactorPaise As Integer
                    lintMultipleFactor = 100000
                    lintMultipleFactorDelivery = 10000
                    lintMultipleFactorPaise = 100
                    If Is_LTP = False Then
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim().Length > 0 Then
                            lintMarket = CInt(pobjArr(0).Trim())
                        End If
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim().Length > 0 Then
                            lintMarketSegment = CInt(pobjArr(1).Trim())
                        End If
                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim().Length > 0 Then
                            lintExchange = CInt(pobjArr(2).Trim())
                        End If
                        If (pobjArr.Length > 4) Then
                            lblnHasNetPosition = True
                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim().Length > 0 Then
                                lintMarketType = CInt(pobjArr(3).Trim())
                            End If
                            If Not pobjArr(4) Is Nothing AndAlso pobjArr(4).Trim().Length > 0 Then
                                ' For the exchange that UtilityEMS returns for EX_USE in the
                                ' currency market, the net value is first multiplied by 100.
                                llngNetValue = CLng(pobjArr(4).Trim())
                                ' as the value corresponds to Delivery check if value should be multiplied by 100
                                If lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso _
                                   lintMarket = Constants.General.MKT_CURRENCY_VALUE Then
                                    llngNetValue = llngNetValue * 100
                                End If
                            End If

                            ' A zero net value or market type returns "0". Otherwise the value is
                            ' divided by 100. Example: "m|s|e|2|12345" outside that currency case
                            ' gives 123.45.
                            If llngNetValue <> 0 AndAlso lintMarketType <> 0 Then
                            Else
                                Return CStr(0)
                            End If
                            lstrValue = llngNetValue / FACTOR
                        Else
                            lblnHasPrice = True
                            If Not pobjArr(3) Is Nothing AndAlso pobjArr(3).Trim().Length > 0 Then
                                llngQty = CLng(pobjArr(3).Trim())
                                ' Initial quantity: multiplied by 100 for the currency market, raw
                                ' otherwise. The screen-specific branches below may replace it.
                                If lintMarket = Constants.General.MKT_CURRENCY_VALUE Then
                                    lstrValue = CStr(llngQty * FACTOR)
                                Else
                                    lstrValue = CStr(llngQty)
                                End If
                            End If
                        End If
                    Else
                        If Not pobjArr(0) Is Nothing AndAlso pobjArr(0).Trim().Length > 0 Then
                            lintMarketSegment = CInt(pobjArr(0).Trim())
                        End If
                        If Not pobjArr(1) Is Nothing AndAlso pobjArr(1).Trim().Length > 0 Then
                            lintExchange = CInt(pobjArr(1).Trim())
                        End If
                        If Not pobjArr(2) Is Nothing AndAlso pobjArr(2).Trim().Length > 0 Then
                            lintMarket = CInt(pobjArr(2).Trim())
                        End If
                    End If
                    If lblnHasPrice Then
                        ' Trades screen: for the exchange matched by EX_NSE_VALUE in the currency
                        ' market, and for the equity and derivative markets, the raw quantity is
                        ' kept. For the UtilityEMS-looked-up exchange in the currency market it
                        ' becomes quantity times board lot divided by 10000. Example: 5 × 1000 /
                        ' 10000 = 0.5.
                        If mintScreenId = ScreenConstants.SCREEN_LIST_TRADES Then
                            If lintExchange = General.EX_NSE_VALUE AndAlso lintMarket = General.MKT_CURRENCY_VALUE Then
                                lstrValue = CStr(llngQty)

                            ElseIf lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintMarket = Constants.General.MKT_CURRENCY_VALUE Then
                                Scrip = mobjUtilityScrip.GetScript(lintExchange, lintMarketSegment, lintMarket)
                                If Not Scrip Is Nothing Then lstrValue = CStr((llngQty * CType(Scrip, Utilities.ContractBase).BoardLotQuantity) / lintMultipleFactorDelivery)
                            ElseIf lintMarket = General.MKT_EQUITY_VALUE OrElse lintMarket = General.MKT_DERIVATIVE_VALUE Then
                                lstrValue = CStr(llngQty)
                            End If

                        ElseIf mintScreenId = ScreenConstants.SCREEN_LIST_ORDER Then
                            If lintMarket = General.MKT_CURRENCY_VALUE Then
                                If lintExchange = General.EX_NSE_VALUE Then
                                    lstrValue = CStr(llngQty)
                                ElseIf lintExchange = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                                    Scrip = mobjUtilityScrip.GetScript(lintExchange, lintMarketSegment, lintMarket)
                                    If Not Scrip Is Nothing Then lstrValue = CStr((llngQty * CType(Scrip, Utilities.ContractBase).BoardLotQuantity) / lintMultipleFactorDelivery)
                                End If
                            End If
                        Else
                            ' Net-position screens in the currency market also divide by 100 after
                            ' the board-lot scaling. Example: 5 × 1000 / 10000 / 100 = 0.005.
                            If mintScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION OrElse mintScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED Then
                                If lintMarket = Constants.General.MKT_CURRENCY_VALUE Then
                                    Scrip = mobjUtilityScrip.GetScript(lintExchange, lintMarketSegment, lintMarket)
                                    If Not Scrip Is Nothing Then
                                        lstrValue = CStr((llngQty * CType(Scrip, Utilities.ContractBase).BoardLotQuantity) / lintMultipleFactorDelivery)

                                        ' Divide by 100 to convert value from paise to rupees
                                        lstrValue = CStr(CDbl(lstrValue) / FACTOR)
                                    End If
                                ElseIf lintMarket = Constants.General.MKT_EQUITY_VALUE AndAlso lintMarket = Constants.General.MKT_DERIVATIVE_VALUE Then
                                    lstrValue = CStr(llngQty / lintMultipleFactorDelivery)
                                End If

                            ElseIf lintExchange = Constants.General.EX_MCX_VALUE AndAlso lintMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                                ' if Exch is MCX then the Qty is in Multiples of Unit not Lots
                                ' (1 MCX Lot = ISYSUnit * XNumerator/YDenominator )
                                Scrip = mobjUtilityScrip.GetScript(lintExchange, lintMarketSegment, lintMarket)
                                If Not Scrip Is Nothing Then
                                    llngBoardLotQty = CType(Scrip, Utilities.ContractBase).BoardLotQuantity
                                    llngNumerator = CType(Scrip, Utilities.ContractBase).Numerator
                                    llngDenominator = CType(Scrip, Utilities.ContractBase).Denominator
                                    ' Example: board lot 10, numerator 1, quantity 200 and
                                    ' denominator 1 give 10 × 1 × 200 / (1 × 100) = 20.
                                    lstrValue = CStr((llngBoardLotQty * llngNumerator * llngQty) / (llngDenominator * lintMultipleFactorPaise))
                                End If
                            ElseIf lintExchange = General.EX_NCDEX_VALUE Then
                                ' if Exch is NCDEX , the QTY is in Multiples of  LOTS
                                ' (1 NCDEX Lot = 100 *XNummerator/YDenominator)
                                Scrip = mobjUtilityScrip.GetScript(lintExchange, lintMarketSegment, lintMarket)
                                If Not Scrip Is Nothing Then
                                    llngBoardLotQty = CType(Scrip, Utilities.ContractBase).BoardLotQuantity
                                    llngNumerator = CType(Scrip, Utilities.ContractBase).Numerator
                                    llngDenominator = CType(Scrip, Utilities.ContractBase).Denominator
                                    ' Unlike the branch above, the board lot is read but not used.
                                    ' Example: quantity 500, numerator 1 and denominator 1 give
                                    ' 500 / 100 = 5.
                                    lstrValue = CStr((llngQty * llngNumerator) / (llngDenominator * lintMultipleFactorPaise))
                                End If
                            End If
                        End If
                    End If
                End If
                Return lstrValue
            Catch
            End Try
        End SyncLock
        Return ""
    End Function
#Region "Methods to get ScreenInfo based on the screen query "
#Region "Method to GetPre Edit Information for the Screen"

    ''' <summary>
    ''' Returns UserScreenFields data for a particular Screen
    ''' </summary>
    ''' <param name="pblnSetToDefault">Details to be fetched from UserScreenFields Table if True</param>
    Public Function GetPreEditUserScreenFields(Optional ByVal pblnSetToDefault As Boolean = False) As String
        ' Reloads the screen and field definitions, seeds or resets the user's rows, then returns
        ' one record per user row, with all fifteen table columns, display name, removable flag
        ' and "Y", followed by one synthetic record for each field the user has not chosen. The
        ' result is prefixed with "0||count". On failure it returns the text "False".
        Dim lintCounter, lintColCount, lintRecordCount As Integer
        Dim lobjSqlCommand As SqlCommand
        Dim lstrDataBack As String
        Dim lobjDataReader As SqlDataReader
        Dim lobjScreenField, lobjField As ScreenSQL.ScreenField
        Dim lobjPreEditDataSet As New StringBuilder()
        Dim lobjHashParent As New Hashtable
        ' Variables for UserScreenFields Table   
        lobjDataReader = Nothing ' Need initilization because its used in finally block
        Try
            ' Fill data for screen and screen fields 
            GetScreenData()
            GetScreenFieldsData()


            ' Passing pblnSetToDefault deletes the user's rows for this screen and reinserts the
            ' default fields before reading.
            If Not IsDataInUserScreenFields() OrElse pblnSetToDefault Then FillDataInUserScreenFieldsTable(pblnSetToDefault)
            'Fill data for userscreen fields 
            GetUserScreenFieldsData()

            'Fill data for userscreen fields that are not default fields yet any readonly view contains them. If not removed , the screen would not be renderd.
            Dim lstrQuery As String

            lstrQuery = " SELECT * FROM " + Constants.General.TABLE_USER_SCREEN_FIELDS + " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & CStr(mintScreenId) & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCommand.CommandText = lstrQuery
            lobjDataReader = lobjSqlCommand.ExecuteReader()
            lintRecordCount = 0
            If Not lobjDataReader Is Nothing Then
                While (lobjDataReader.Read())
                    lintColCount = lobjDataReader.FieldCount()
                    If lobjPreEditDataSet.Length > 0 Then
                        lobjPreEditDataSet.Append(StockConstants.RECORDSEPARATOR)
                    End If

                    For lintCounter = 0 To lintColCount - 1
                        lobjPreEditDataSet.Append(Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataReader.Item(lintCounter)))
                        lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    Next

                    ' A user row whose SFId has no screen field leaves lobjField Nothing, which
                    ' throws and makes the whole call return "False".
                    lobjField = CType(mobjScreenFieldsHashColl(lobjDataReader.Item(Constants.UserScreenFieldBean.f_SfId)), ScreenSQL.ScreenField)

                    lobjPreEditDataSet.Append(lobjField.DisplayName)

                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    If lobjField.IsRemovable Then
                        lobjPreEditDataSet.Append("Y")
                    Else
                        lobjPreEditDataSet.Append("N")
                    End If
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append("Y")
                    lintRecordCount = lintRecordCount + 1
                End While
            End If


            'Create hash of All userscreenfield data for checking whether any user row is present for the screenfield or not

            For lintCounter = 0 To mobjUserScreenFieldsColl.Count - 1
                lobjScreenField = CType(mobjUserScreenFieldsColl(lintCounter), ScreenSQL.ScreenField)
                ' Hashtable.Add throws on a repeated SFId, which also ends the call with "False".
                lobjHashParent.Add(lobjScreenField.SFId, lobjScreenField)
            Next
            lobjScreenField = Nothing

            'iterate over screenfields and print those fields that are not present in uservscreenfields
            For lintCounter = 0 To mobjScreenFieldsColl.Count - 1
                lobjField = CType(mobjScreenFieldsColl(lintCounter), ScreenSQL.ScreenField)
                If lobjHashParent.Contains(lobjField.SFId) = False Then
                    lintRecordCount = lintRecordCount + 1
                    ' The synthetic record mirrors the table layout: slots 0 to 2 are blank, 3
                    ' holds the screen id, 4 the SFId, 5 the position and 12 (USFFIELD3) the
                    ' width, followed by display name, removable and default flags. These are the
                    ' slots SetPreEditUserScreenFields and GetUserScreenFieldsQuery read.
                    lobjPreEditDataSet.Append(StockConstants.RECORDSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(mintScreenId)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(lobjField.SFId)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(lobjField.Position)

                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(lobjField.Width)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)

                    lobjPreEditDataSet.Append(lobjField.DisplayName)

                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    If lobjField.IsRemovable Then
                        lobjPreEditDataSet.Append("Y")
                    Else
                        lobjPreEditDataSet.Append("N")
                    End If
                    lobjPreEditDataSet.Append(StockConstants.COLUMNSEPARATOR)
                    If lobjField.IsDefault Then
                        lobjPreEditDataSet.Append("Y")
                    Else
                        lobjPreEditDataSet.Append("N")
                    End If
                End If
            Next

            ' The count covers user rows and synthetic records together. The same RECORDSEPARATOR
            ' that splits records separates this header from the data.
            lstrDataBack = "0" + "||" + CStr(lintRecordCount) + StockConstants.RECORDSEPARATOR + lobjPreEditDataSet.ToString()

        Catch ex As Exception
            Logger.WriteLog("Error in GetPreEditUserScreenFields() : " + ex.Message())
            lstrDataBack = CStr(False)
        Finally
            If Not lobjDataReader Is Nothing Then lobjDataReader.Close()
            lobjDataReader = Nothing
            lobjSqlCommand = Nothing
        End Try

        Return lstrDataBack

    End Function
#End Region

#Region "SetPreEditUserScreenFields"

    ''' <summary>
    ''' Replaces the user's rows for this screen inside one transaction: deletes them, reads the
    ''' table-wide maximum USFID, then inserts records 1 to count, giving each record the next id.
    ''' Records with a blank id are the synthetic ones from GetPreEditUserScreenFields. Any error
    ''' rolls back and is rethrown.
    ''' </summary>
    Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
        Dim lobjSqlCommand As SqlCommand = Nothing
        Dim lintCount As Integer
        Try
            Dim myRH As New RecordHelper(pstrUSFRecords)
            Dim lintBeginIndex As Integer
            ' A blank count means no records are inserted, so the call only deletes the user's
            ' rows.
            If (myRH.getField(0, 2).Trim.Length = 0) Then
                lintBeginIndex = 0
            Else
                lintBeginIndex = CInt(myRH.getField(0, 2))
            End If
            lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCommand.Transaction = mobjUserScreenFieldsConn.BeginTransaction()
            'clean specifc user's userscreenfields data 
            lobjSqlCommand.CommandText = " DELETE FROM " & General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & CStr(mintScreenId) & " and " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId
            lobjSqlCommand.ExecuteNonQuery()

            Dim lstrPrimaryKey As Object = Nothing
            Try
                Dim lstrQuery As String = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & General.TABLE_USER_SCREEN_FIELDS
                ' A new command on a connection with a pending local transaction must be enlisted
                ' in that transaction, so the delete command's transaction is passed in. Later
                ' inserts and the commit use this command.
                lobjSqlCommand = New SqlCommand(lstrQuery, mobjUserScreenFieldsConn, lobjSqlCommand.Transaction)

                lobjSqlCommand.CommandText = lstrQuery
                lstrPrimaryKey = lobjSqlCommand.ExecuteScalar()
                ' An empty table gives DBNull, which becomes 0 so the first new id is 1. A failed
                ' query is swallowed here.
                If lstrPrimaryKey Is (System.DBNull.Value) Then
                    lstrPrimaryKey = 0
                End If
            Catch ex As Exception
            End Try

            Dim lstrRecord() As String
            For lintCount = 1 To lintBeginIndex
                lstrRecord = myRH.getRecord(lintCount)
                ' The user id, row state and timestamp written into blank-id records do not reach
                ' the INSERT, which takes those values from this instance.
                If lstrRecord(0).Trim.Length = 0 Then
                    lstrPrimaryKey += 1
                    lstrRecord(0) = CStr(lstrPrimaryKey)
                    lstrRecord(1) = CStr(mlngUsId)
                    lstrRecord(14) = CStr(1)
                    lstrRecord(7) = GetSQLDateValue(CStr(Now)).Replace("'", "")
                Else
                    lstrPrimaryKey += 1
                    lstrRecord(0) = CStr(lstrPrimaryKey)
                End If
                lobjSqlCommand.CommandText = GetUserScreenFieldsQuery(lstrRecord)
                lobjSqlCommand.ExecuteNonQuery()
            Next

            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand.Transaction.Commit()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SetPreEditUserScreenFields() : " & ex.Message())
            If Not lobjSqlCommand Is Nothing AndAlso Not lobjSqlCommand.Transaction Is Nothing Then
                lobjSqlCommand.Transaction.Rollback()
            End If
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Uses only slots 0 (id), 3 (screen), 4 (SFId), 5 (position) and 12 (stored in USFFIELD3, read
    ''' back as width) from the record. User, mode, creator, creation time and row state 1 come from
    ''' this instance. A non-numeric slot makes CLng throw, which rolls back the caller's
    ''' transaction.
    ''' </summary>
    Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
        Dim lstrInsertQuery As New StringBuilder
        lstrInsertQuery.Append("INSERT INTO " & General.TABLE_USER_SCREEN_FIELDS & " ( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) " & _
            "VALUES ( ")
        lstrInsertQuery.Append(lstrRecord(0)) ' pk
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(mlngUsId)
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(THICK_CLIENT)
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(CLng(lstrRecord(3)))
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(CLng(lstrRecord(4)))
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(CLng(lstrRecord(5)))
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(mlngUsId)
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(GetSQLDateValue(CStr(Now)))
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(" Null ")
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(" Null ")
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(" Null ")
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(" Null ")
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(CLng(lstrRecord(12)))
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(" Null ")
        lstrInsertQuery.Append(" , ")
        lstrInsertQuery.Append(" 1 ")
        lstrInsertQuery.Append(" ) ")

        Return lstrInsertQuery.ToString()
    End Function

#End Region
#Region "Get the Basic data require to formulate The Screen Query -Screen Basic Data , Screen Fields , User Screen Fields , Screen Multiple Queries "
    ''' <summary>
    ''' Get Screen Info from Screens table
    ''' </summary>
    Private Function GetScreenData() As Boolean
        ' Reads this screen's active Screens row into the table list, where clause and, if
        ' present, the summary flag. Returns True after a successful query even when no row
        ' matched (table and clause are then empty), False on error, and False when the cached
        ' table name is reused because forced reloads are off.
        Dim lobjDataAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim lstrQuery As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjRows As DataRowCollection
        Dim lobjColumns As DataColumnCollection
        Dim lobjRow As DataRow
        Dim lobjDataSet As New DataSet
        ' Get data from the Screens table only in case it was not taken OR it is explicitly asked to take the data afresh from the database table
        If mstrSCRTable.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then
            Try
                lstrQuery = " SELECT * FROM " + General.TABLE_SCREENS + " WHERE " & Constants.ScreenBean.f_Id & " = " & CStr(mintScreenId) & " AND " & Constants.ScreenBean.f_RowState & " > 0 "
                lobjSqlCommand = mobjScreensConn.CreateCommand()
                lobjSqlCommand.CommandText = lstrQuery
                SyncLock mobjScreensConn
                    lobjDataAdapter = New SqlClient.SqlDataAdapter(lobjSqlCommand)
                    lobjDataAdapter.Fill(lobjDataSet)
                End SyncLock
                lobjRows = lobjDataSet.Tables(0).Rows
                lobjColumns = lobjDataSet.Tables(0).Columns
                ' Reset before reading, so a screen with no active row produces an empty FROM
                ' target in GetScreenQuery.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""

                If (Not lobjRows Is Nothing) AndAlso (lobjRows.Count > 0) Then
                    lobjRow = lobjRows.Item(0)
                    mstrSCRTable = CType(lobjRow(Constants.ScreenBean.f_Tables), String)
                    mstrSCRWhereClause = CStr(lobjRow(Constants.ScreenBean.f_WhereClause))

                    ' Without the SCRSUMMARYTYPE column mblnsummaryType keeps whatever value it
                    ' had, from the SummaryType property or an earlier load.
                    mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjColumns, "SCRSUMMARYTYPE")
                    If mblnSummaryTypeIsPresent Then
                        If Not IsDBNull(lobjRow("SCRSUMMARYTYPE")) Then
                            mblnsummaryType = Convert.ToBoolean(lobjRow("SCRSUMMARYTYPE"))
                        Else
                            mblnsummaryType = False
                        End If
                    End If
                End If
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenData() : " & ex.Message())
                Return False
            Finally
                If Not lobjDataSet Is Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not lobjDataAdapter Is Nothing Then
                    lobjDataAdapter.Dispose()
                End If
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Gets UserScreenFields for a particular UserID and ScreenID
    ''' </summary>
    ReadOnly Property GetUserScreenFields() As ArrayList
        Get
            Return mobjUserScreenFieldsColl
        End Get
    End Property

    ''' <summary>
    ''' Gets number of fields for a particular screen
    ''' </summary>
    Private Function GetScreenFieldsCount() As Integer
        Dim lintNoOfScreenFields As Integer
        Try
            ' The catch covers a collection set to Nothing, in which case 0 is reported.
            lintNoOfScreenFields = mobjUserScreenFieldsColl.Count
        Catch ex As Exception
            lintNoOfScreenFields = 0
        End Try
        Return lintNoOfScreenFields
    End Function

    ''' <summary>
    ''' Case-insensitive match of each column's text against the name. Only the searched name is
    ''' trimmed.
    ''' </summary>
    Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As DataColumnCollection, ByVal pstrColumnName As String) As Boolean
        For lintColumnCount As Integer = 0 To pobjDataColCollection.Count - 1
            If pobjDataColCollection.Item(lintColumnCount).ToString.ToUpper() = pstrColumnName.ToUpper.Trim Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Rebuilds both field collections as new instances, so references taken earlier keep the old
    ''' data. Rows that fail to convert are logged and skipped. An SFId that is already in the hash
    ''' throws after the list Add, so that field ends up in the list only. Returns True on success
    ''' and False on error or when the cached fields are reused.
    ''' </summary>
    Public Function GetScreenFieldsData() As Boolean
        Dim lobjDataAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim lstrQuery As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjRows As DataRowCollection
        Dim lobjColumns As DataColumnCollection
        Dim lobjRow As DataRow
        Dim lobjDataSet As New DataSet
        Dim lobjScreenField As ScreenField
        Dim lstrAggregateFunc As String
        ' Get data from the Sources table only in case of first time operation or any forceful reload 
        If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 OrElse gbln_ForceFullDatabase_Search Then
            Try
                lstrQuery = " SELECT * FROM " + General.TABLE_SCREEN_FIELDS + " WHERE " & Constants.ScreenFieldBean.f_ScrId & " = " & CStr(mintScreenId) & " AND " & Constants.ScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.ScreenFieldBean.f_Position

                lobjSqlCommand = mobjScreensConn.CreateCommand()
                lobjSqlCommand.CommandText = lstrQuery
                SyncLock mobjScreensConn
                    lobjDataAdapter = New SqlClient.SqlDataAdapter(lobjSqlCommand)
                    lobjDataAdapter.Fill(lobjDataSet)
                End SyncLock
                lobjRows = lobjDataSet.Tables(0).Rows
                lobjColumns = lobjDataSet.Tables(0).Columns
                If (Not lobjRows Is Nothing) AndAlso (Not lobjColumns Is Nothing) Then
                    mobjScreenFieldsColl = New ScreenFieldsArraylistSQL
                    mobjScreenFieldsHashColl = New Hashtable
                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjColumns, "SFAggregateFunction")
                    For Each lobjRow In lobjRows
                        Try
                            ' An aggregate function is read only for summary screens that have the
                            ' SFAggregateFunction column and a non-null value; otherwise it is
                            ' empty.
                            If mblnsummaryType Then
                                If Not mblnAggregateFunctionIsPresent Then
                                    lstrAggregateFunc = ""
                                ElseIf Not IsDBNull(lobjRow("SFAggregateFunction")) Then
                                    lstrAggregateFunc = CType(lobjRow("SFAggregateFunction"), String)
                                Else
                                    lstrAggregateFunc = ""
                                End If
                            Else
                                lstrAggregateFunc = ""
                            End If

                            lobjScreenField = New ScreenField(CInt(lobjRow(Constants.ScreenFieldBean.f_ScrId)), _
                                                              CInt(lobjRow(Constants.ScreenFieldBean.f_Id)), _
                                                              CStr(lobjRow(Constants.ScreenFieldBean.f_Name)), _
                                                              CStr(lobjRow(Constants.ScreenFieldBean.f_DisplayName)), _
                                                              CInt(lobjRow(Constants.ScreenFieldBean.f_DataType)), _
                                                              CInt(lobjRow(Constants.ScreenFieldBean.f_Type)), _
                                                              CInt(lobjRow(Constants.ScreenFieldBean.f_Width)), _
                                                              CInt(lobjRow(Constants.ScreenFieldBean.f_Precision)), _
                                                              CInt(lobjRow(Constants.ScreenFieldBean.f_Position)), _
                                                              GetStringValue(lobjRow("SFFIELD3")), _
                                                              GetStringValue(lobjRow("SFFIELD4")), _
                                                              GetStringValue(lstrAggregateFunc))
                            ' The MarketWatchType setter turns a blank or Nothing value into "0".
                            lobjScreenField.MarketWatchType = GetStringValue(lobjRow(Constants.ScreenFieldBean.f_Field1))

                            mobjScreenFieldsColl.Add(lobjScreenField)
                            mobjScreenFieldsHashColl.Add(lobjRow(Constants.ScreenFieldBean.f_Id), lobjScreenField)
                        Catch ex As Exception
                            Logger.WriteLog("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & ex.Message())
                        End Try
                    Next
                End If

                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenFieldsData() : " & ex.Message())
                Return False
            Finally
                If Not lobjDataSet Is Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not lobjDataAdapter Is Nothing Then
                    lobjDataAdapter.Dispose()
                End If
                lobjSqlCommand = Nothing
            End Try
        End If

        Return False
    End Function


    ''' <summary>
    ''' Joins the user's active rows, in position order, with the screen field hash by SFId. Each
    ''' copy keeps the screen field's metadata but takes its position and its width (from USFFIELD3)
    ''' from the user row. Rows with an unknown SFId are skipped. With no rows the previous
    ''' collection is kept.
    ''' </summary>
    Private Function GetUserScreenFieldsData() As Boolean
        Dim lobjDataAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim lstrQuery As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjRows As DataRowCollection
        Dim lobjColumns As DataColumnCollection
        Dim lobjRow As DataRow
        Dim lobjDataSet As New DataSet
        Dim lobjScreenField, lobjSField As ScreenSQL.ScreenField
        Try
            lstrQuery = " SELECT * FROM " & General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & CStr(mintScreenId) & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0  ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCommand.CommandText = lstrQuery
            SyncLock mobjUserScreenFieldsConn
                lobjDataAdapter = New SqlClient.SqlDataAdapter(lobjSqlCommand)
                lobjDataAdapter.Fill(lobjDataSet)
            End SyncLock
            lobjRows = lobjDataSet.Tables(0).Rows
            lobjColumns = lobjDataSet.Tables(0).Columns
            If (Not lobjRows Is Nothing) AndAlso (Not lobjColumns Is Nothing) AndAlso (lobjRows.Count > 0) AndAlso (lobjColumns.Count > 0) Then
                mobjUserScreenFieldsColl = New ArrayList()
                For Each lobjRow In lobjRows
                    lobjSField = CType(mobjScreenFieldsHashColl(lobjRow(Constants.UserScreenFieldBean.f_SfId)), ScreenSQL.ScreenField)
                    Try
                        If Not lobjSField Is Nothing Then
                            lobjScreenField = New ScreenSQL.ScreenField(CInt(lobjRow(Constants.UserScreenFieldBean.f_ScrId)), _
                                                                     lobjSField.SFId, _
                                                                     lobjSField.Name, _
                                                                     lobjSField.DisplayName, _
                                                                     lobjSField.DataType, _
                                                                     lobjSField.SFType, _
                                                                     CInt(GetStringValue(lobjRow(Constants.UserScreenFieldBean.f_Field3))), _
                                                                     lobjSField.Precision, _
                                                                     CInt(lobjRow(Constants.UserScreenFieldBean.f_Position)), _
                                                                     lobjSField.Field3, _
                                                                     lobjSField.Field4, GetStringValue(lobjSField.FunctionType))
                            mobjUserScreenFieldsColl.Add(lobjScreenField)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message())
                    End Try
                Next
            End If

            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message())
            Return False
        Finally
            If Not lobjDataSet Is Nothing Then
                lobjDataSet.Clear()
                lobjDataSet.Dispose()
            End If
            If Not lobjDataAdapter Is Nothing Then
                lobjDataAdapter.Dispose()
            End If
            lobjSqlCommand = Nothing
        End Try
    End Function

#End Region

#Region "UserScreenFields methods"

    ''' <summary>
    ''' Seeds the user's rows from the default fields. With pblnSetDefault it first deletes the
    ''' user's rows for this screen. Inserts run one by one without a transaction, and each failure
    ''' is logged and skipped. Returns False when no screen fields are loaded.
    ''' </summary>
    Private Function FillDataInUserScreenFieldsTable(Optional ByVal pblnSetDefault As Boolean = False) As Boolean
        Dim lintScreenFieldsCount As Integer
        Dim lstrQuery As String
        Dim lobjSqlCommand As SqlCommand = Nothing
        Try
            Try
                Dim lobjScreenField As ScreenField
                lintScreenFieldsCount = mobjScreenFieldsColl.Count
                If lintScreenFieldsCount > 0 Then
                    lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand()
                    SyncLock mobjUserScreenFieldsConn
                        If pblnSetDefault Then
                            lobjSqlCommand.CommandText = " Delete from UserScreenFields where USFUSId =  " & mlngUsId & " and USFSCRID =  " & mintScreenId
                            lobjSqlCommand.ExecuteNonQuery()
                        End If
                        For lintCount As Integer = 0 To lintScreenFieldsCount - 1
                            lobjScreenField = CType(mobjScreenFieldsColl(lintCount), ScreenField)
                            ' Screen id 86 copies every field, not only the defaults.
                            If lobjScreenField.IsDefault OrElse mintScreenId = "86" Then
                                ' Each insert is built by a separate max-id query, so it must run
                                ' before the next field's command is built, or two rows would get
                                ' the same id.
                                lstrQuery = GetUserScreenFieldsInsertCommand(lobjScreenField)
                                Try


                                    lobjSqlCommand.CommandText = lstrQuery
                                    lobjSqlCommand.ExecuteNonQuery()
                                Catch ex As Exception
                                    Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrQuery)
                                End Try
                            End If
                        Next

                    End SyncLock
                    lobjSqlCommand = Nothing

                    Return True
                End If
                Return False
            Catch ex As Exception
                Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message())
                If Not lobjSqlCommand Is Nothing Then
                End If
                Return False
            End Try
        Finally
            lobjSqlCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds an INSERT for one field using the table-wide maximum USFID plus one. Example: a
    ''' maximum of 41 gives 42, and an empty table gives 1. The field's width goes into USFFIELD3,
    ''' where GetUserScreenFieldsData reads it back. Any error returns an empty string.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As ScreenField) As String
        Dim lstrInsertQuery As New StringBuilder
        Dim lobjSqlCommand As SqlCommand = Nothing
        Dim lstrQuery As String
        Dim lobjPrimaryKey As Object
        Try
            lstrQuery = " SELECT Max(" & Constants.UserScreenFieldBean.f_Id & ") FROM " & General.TABLE_USER_SCREEN_FIELDS
            lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCommand.CommandText = lstrQuery
            lobjPrimaryKey = lobjSqlCommand.ExecuteScalar()
            'Primary Key is not an auto increment field , so the next value after the maximum is taken
            If lobjPrimaryKey Is (System.DBNull.Value) Then
                lobjPrimaryKey = 0
            End If
            lobjPrimaryKey += 1
            lstrInsertQuery.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) " & _
                "VALUES ( ")
            lstrInsertQuery.Append(lobjPrimaryKey) ' pk
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(mlngUsId)
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(THICK_CLIENT)
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(mintScreenId)
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(pobjScreenField.SFId)
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(pobjScreenField.Position)
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(mlngUsId)
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(GetSQLDateValue(CStr(Now)))
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(" Null ")
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(" Null ")
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(" Null ")
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(" Null ")
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(GetSQLStringValue(pobjScreenField.Width))
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(" Null ")
            lstrInsertQuery.Append(" , ")
            lstrInsertQuery.Append(" 1 ")
            lstrInsertQuery.Append(" ) ")

            Return lstrInsertQuery.ToString
        Catch ex As Exception

            Return ""
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand.Dispose()
            End If
            lobjSqlCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds "SELECT cols FROM table [WHERE ...]" from the user columns in order, one select item
    ''' per column so the results line up with the DataTable. Plain names are used verbatim, and
    ''' $-wrapped names are replaced by expressions from Field3 or Field4. The VvNetPosition screen
    ''' appends four extra columns. Errors return an empty string.
    ''' </summary>
    Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String
        Dim lstrQuery As New StringBuilder
        Dim lintColumnCount As Integer
        Dim lintCount As Integer
        Dim lobjScreen As ScreenField
        Dim lobjScreenFieldData, lobjSField As ScreenField
        Dim lstrTempStr As String

        Try

            lintColumnCount = mobjUserScreenFieldsColl.Count

            lstrQuery.Append(" SELECT ")
            For lintCount = 0 To lintColumnCount - 1
                lobjScreen = CType(mobjUserScreenFieldsColl(lintCount), ScreenField)
                If lobjScreen.Name.Trim.StartsWith("$") And lobjScreen.Name.EndsWith("$") Then

                    If lobjScreen.Name.Trim.ToUpper = ScreenFieldBean.IDENTIFIER.ToUpper Then
                        lobjScreenFieldData = CType(mobjScreenFieldsHashColl(lobjScreen.SFId), ScreenField)
                        If Not lobjScreenFieldData Is Nothing Then
                            'Here we need to modify the query and change accordingl
                            If lobjScreen.Field4.Trim.Split("|").Length > 3 Then
                                lstrQuery.Append(lobjScreenFieldData.Field4)
                            Else
                                lstrQuery.Append(lobjScreen.Name.Replace("$", ""))
                            End If
                        End If
                    ElseIf lobjScreen.Name.Trim.ToUpper = ScreenFieldBean.USER_NAME.ToUpper OrElse lobjScreen.Name.Trim.ToUpper = ScreenFieldBean.BACKOFFICE_ID.ToUpper Then

                        ' Rewrites the upper-cased Field3 column name: a trailing "ID" becomes
                        ' "BackOfficeId" (TRADERID gives TRADERBackOfficeId), a trailing "BY" gets
                        ' "LoginId" appended (CREATEDBY gives CREATEDBYLoginId), and anything else
                        ' is used as written.
                        lstrTempStr = lobjScreen.Field3.Trim.ToUpper
                        If lstrTempStr.EndsWith("ID") Then
                            lstrTempStr = lstrTempStr.Substring(0, lstrTempStr.Length - 2)
                            lstrTempStr += "BackOfficeId"
                            lstrQuery.Append(lstrTempStr)
                        ElseIf lstrTempStr.EndsWith("BY") Then
                            lstrTempStr += "LoginId"
                            lstrQuery.Append(lstrTempStr)
                        Else
                            lstrQuery.Append(lobjScreen.Field3)
                        End If
                    ElseIf lobjScreen.Name.Trim.ToUpper = "$Price$".ToUpper OrElse lobjScreen.Name.ToUpper = "$AvgPrice$".ToUpper OrElse lobjScreen.Name.ToUpper = "$MTM$" OrElse lobjScreen.Name.ToUpper = "$LTP$" Then

                        ' Price, average price, MTM and LTP select the screen field's Field4
                        ' expression, or the empty literal when the field is unknown.
                        lobjSField = CType(mobjScreenFieldsHashColl(lobjScreen.SFId), ScreenField)
                        If Not lobjSField Is Nothing Then
                            lstrQuery.Append(lobjSField.Field4)
                        Else
                            lstrQuery.Append("''")
                        End If
                    Else
                        If lobjScreen.Field3 <> Nothing And lobjScreen.Field3.Trim() <> "" Then
                            lstrQuery.Append(lobjScreen.Field3)
                        Else
                            lstrQuery.Append("''")
                        End If
                    End If
                Else
                    lstrQuery.Append(lobjScreen.Name)
                End If
                If lintColumnCount - 1 <> lintCount Then
                    lstrQuery.Append(" , ")
                End If
            Next
            If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                lstrQuery.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
            End If

            lstrQuery.Append(" FROM ")
            lstrQuery.Append(mstrSCRTable & "  ")
            ' Example: a caller clause "A=1" and a screen clause "B=2" give " WHERE A=1 AND B=2".
            ' With only the screen clause it becomes " WHERE B=2".
            If pstrWhereClause IsNot Nothing AndAlso pstrWhereClause.Trim() <> "" Then
                lstrQuery.Append(" WHERE ")
                lstrQuery.Append(pstrWhereClause)
            End If

            If mstrSCRWhereClause IsNot Nothing Then
                If mstrSCRWhereClause <> "" Then
                    If pstrWhereClause.Trim() = "" Then
                        lstrQuery.Append(" WHERE ")
                    Else
                        lstrQuery.Append(" AND ")
                    End If
                    lstrQuery.Append(mstrSCRWhereClause)
                End If
            End If

            Return lstrQuery.ToString()
        Catch ex As Exception
            Logger.WriteLog("Error in GetScreenQuery() : " + ex.Message())
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Plain text replacement of every occurrence of one operator with another.
    ''' </summary>
    Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, ByVal pstrOperator As String) As String
        Return pstrQuery.Replace(pstrExistingOpt, pstrOperator)
    End Function

    ''' <summary>
    ''' Counts the user's active rows for this screen. Zero, or any error, returns False, which
    ''' makes callers seed the default fields.
    ''' </summary>
    Private Function IsDataInUserScreenFields() As Boolean
        Dim lintCount As Integer
        Dim lobjSqlCommand As SqlCommand = Nothing
        Dim lstrQuery As String
        Try
            lstrQuery = " SELECT Count(*) FROM " & General.TABLE_USER_SCREEN_FIELDS & " WHERE " & Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & Constants.UserScreenFieldBean.f_ScrId & " = " & CStr(mintScreenId) & " AND " & Constants.UserScreenFieldBean.f_RowState & " > 0 "
            lobjSqlCommand = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCommand.CommandText = lstrQuery
            lintCount = lobjSqlCommand.ExecuteScalar()
            If lintCount <= 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand.Dispose()
            End If
            lobjSqlCommand = Nothing
        End Try
    End Function

#End Region

#End Region
#End Region

#Region "Inner Class Screen Field "
    ''' <summary>
    ''' Metadata for one screen column. Field3 and Field4 are overloaded: GetScreenQuery treats them
    ''' as SQL column names and expressions, while GetDataString passes Field3 to the formatter and
    ''' flags columns whose Field3 is "4". Format info, visibility and alignment are decoded once
    ''' from the packed type number in the constructor.
    ''' </summary>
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
        Private mstrField3 As String
        Private mstrField4 As String
        Private mstrMarketWatchType As String

        Private mstrFunctionType As String
        Private mstrFormatInfo As String
        Private mdblValue As Double
        Private mintAlignment As Integer
        Private mblnVisible As Boolean = True

        ''' <summary>
        ''' For user columns this is the screen id from the user row, which GetDataString compares
        ''' with the screen constants.
        ''' </summary>
        ReadOnly Property SCRID() As Integer
            Get
                Return mintScreenId
            End Get
        End Property

        ' The following function is also being used by ScreenLister 
        Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
            pstrName = pstrName.Trim.ToUpper()
            ' Convert Substring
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
        ''' Removes one "CONVERT(" and the data type through the next "),", then blanks the
        ''' unmatched ")" left behind. Example: "SELECT CONVERT(VARCHAR(10),COL) FROM T" becomes
        ''' "SELECT COL  FROM T". It recurses while another CONVERT( remains.
        ''' </summary>
        Private Shared Function ReplaceConvertForSqlite(ByVal pstrString As String) As String
            Dim lintStartIndex As Integer
            Dim lstrBuilder As StringBuilder = New STringBuilder
            pstrString = pstrString.Trim()
            lintStartIndex = pstrString.IndexOf("CONVERT(") + 8
            pstrString = pstrString.Remove(lintStartIndex - 8, 8)
            ' Remove the datatype followed by the COMMA as well(CONVERT ( datatype , column ) 
            pstrString = pstrString.Remove(lintStartIndex - 8, pstrString.IndexOf("),") + 2 - (lintStartIndex - 8))

            'replace SQLserver functions with sqlite 
            pstrString = ChangeSQlFunctions(pstrString, lintStartIndex)
            If pstrString.IndexOf("CONVERT(") > -1 Then
                pstrString = ReplaceConvertForSqlite(pstrString)
            End If
            Return pstrString
        End Function

        ''' <summary>
        ''' Counts "(" in the first lintStartIndex characters and starts the open count at minus
        ''' that total. Scanning the whole text, it blanks the first ")" that makes the closes
        ''' outnumber the opens, then stops.
        ''' </summary>
        Private Shared Function ChangeSQlFunctions(ByVal pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
            Dim lcharArrFunctionString() As Char = pstrFunctionString.ToCharArray
            Dim lintPresentCount As Integer
            Dim lintOpeningCount As Integer
            Dim lintpreviousCount As Integer
            Dim lstrString As String = pstrFunctionString.Substring(0, lintStartIndex)
            Dim lcharArray() As Char = lstrString.ToCharArray
            'get current brac,kets count in previous string
            For lintIndex As Integer = 0 To lcharArray.Length - 1
                If lcharArray(lintIndex) = "(" Then
                    lintpreviousCount += 1
                End If
            Next

            'get count of currentstring brackets
            lintOpeningCount = lintOpeningCount - lintpreviousCount
            For lintIndex As Integer = 0 To lcharArrFunctionString.Length - 1
                If lcharArrFunctionString(lintIndex) = "(" Then
                    lintOpeningCount += 1
                End If
                If lcharArrFunctionString(lintIndex) = ")" Then
                    lintPresentCount += 1
                    'if bracketMisingHappens in string bcaz of extra )
                    If lintPresentCount > lintOpeningCount Then
                        lcharArrFunctionString(lintIndex) = System.Char.Parse(" ")
                        lintPresentCount -= 1
                        Exit For
                    End If
                End If
            Next
            Dim lstrBuilder As StringBuilder = New StringBuilder
            For lintIndex As Integer = 0 To lcharArrFunctionString.Length - 1
                lstrBuilder.Append(CStr(lcharArrFunctionString(lintIndex)))
            Next
            Return lstrBuilder.ToString()

        End Function
        ''' <summary>
        ''' Replaces "+" with "||" unless a later quote exists, non-space text lies between the "+"
        ''' and that quote, and the last non-space character before the "+" is not a quote. Example:
        ''' "COL1 + COL2 + 'X'" becomes "COL1 + COL2 || 'X'".
        ''' </summary>
        Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String
            Dim lblnVariableOpening, lblnVariableClosing As Boolean
            Dim lcharArray() As Char = pstrString.ToCharArray
            For lintIndex As Integer = 0 To lcharArray.Length - 1
                If lcharArray(lintIndex) = "+" Then
                    lblnVariableOpening = True
                    lblnVariableClosing = False

                    pstrString = FormString(lcharArray)
                    'to check wether the letftstring is only blankSpace
                    For lintPreIndex As Integer = lintIndex + 1 To pstrString.IndexOf("'", lintIndex) - 1
                        If lcharArray(lintPreIndex) <> Char.Parse(" ") Then
                            lblnVariableOpening = False
                            Exit For
                        End If
                    Next
                    If lblnVariableOpening = False Then
                        'settingVariable closing to true 
                        lblnVariableClosing = True
                    End If
                    'this means that Previous string is a variable
                    If lblnVariableClosing OrElse pstrString.IndexOf("'", lintIndex) < lintIndex Then
                        'to check wether the letftstring is only blankSpace
                        For lintPreIndex As Integer = lintIndex - 1 To 0 Step -1
                            If lcharArray(lintPreIndex) <> Char.Parse(" ") Then
                                If lcharArray(lintPreIndex) = "'" Then
                                    lblnVariableOpening = True
                                Else
                                    lblnVariableOpening = False
                                End If
                                Exit For
                            End If
                        Next
                    End If
                    If lblnVariableOpening OrElse lblnVariableClosing = False Then
                        lcharArray(lintIndex) = "|"
                        HandleConcatinationOperator(lcharArray, lintIndex)
                    End If
                End If
            Next

            Return FormString(lcharArray)
        End Function

        ''' <summary>
        ''' Joins the characters back into a string. ConvertConcatinationOperator calls it after
        ''' each change so its IndexOf searches see the current text.
        ''' </summary>
        Private Shared Function FormString(ByVal pobjArray As Char()) As String
            Dim lstrBuilder As StringBuilder = New StringBuilder

            For lintIndex As Integer = 0 To pobjArray.Length - 1
                lstrBuilder.Append(CStr(pobjArray(lintIndex)))
            Next
            Return lstrBuilder.ToString()
        End Function
        ''' <summary>
        ''' Grows the array by one, shifts everything after pintIndex one place right and writes "|"
        ''' at pintIndex + 1. The caller has already written "|" at pintIndex, so together they form
        ''' "||".
        ''' </summary>
        Private Shared Sub HandleConcatinationOperator(ByRef lobjArray As Char(), ByVal pintIndex As Integer)
            ReDim Preserve lobjArray(0 To lobjArray.Length)
            For lintIndexCount As Integer = lobjArray.Length - 1 To pintIndex + 2 Step -1
                lobjArray(lintIndexCount) = lobjArray(lintIndexCount - 1)
            Next
            lobjArray(pintIndex + 1) = "|"
        End Sub

        ''' <summary>
        ''' Stores the values as given and then decodes the type number, so FormatInfo, Visible and
        ''' Alignment are correct as soon as the object exists.
        ''' </summary>
        Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer, ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)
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

        ReadOnly Property SFId() As Integer
            Get
                Return mintId
            End Get
        End Property

        ReadOnly Property Name() As String
            Get

                Return mstrName
            End Get
        End Property

        ReadOnly Property DataType() As Integer
            Get
                Return mintDataType
            End Get
        End Property
        ReadOnly Property SFType() As Integer
            Get
                Return mintType
            End Get
        End Property

        ReadOnly Property Precision() As Integer
            Get
                Return mintPrecision
            End Get
        End Property

        ReadOnly Property DisplayName() As String
            Get
                Return mstrDisplayName
            End Get
        End Property

        ReadOnly Property Width() As Integer
            Get
                Return mintWidth
            End Get
        End Property

        ReadOnly Property Position() As Integer
            Get
                Return mintPosition
            End Get
        End Property

        ' Need a Get Set Method to set Value of Field 3 on the basis of AutoAdjust Column Width
        ' This is only for Non default fields . The default field option should be disabled
        Property Field3() As String
            Get
                Return mstrField3
            End Get
            Set(ByVal strField3 As String)
                mstrField3 = strField3
            End Set
        End Property

        ReadOnly Property Field4() As String
            Get
                Return mstrField4
            End Get
        End Property

        ReadOnly Property FormatInfo() As String
            Get
                Return mstrFormatInfo
            End Get
        End Property

        Property FunctionType() As String
            Get
                Return mstrFunctionType
            End Get
            Set(ByVal pstrFunctionType As String)
                mstrFunctionType = pstrFunctionType
            End Set
        End Property
        'Get Set Methods for Value

        Property Value() As Double
            Get
                Return mdblValue
            End Get
            Set(ByVal Value As Double)
                mdblValue = Value
            End Set
        End Property
        'Align is a ReadOnly property
        ReadOnly Property Alignment() As Integer
            Get
                Return mintAlignment
            End Get
        End Property

        ''' <summary>
        ''' False when the hidden digit of the type is "1", as decoded in GetSFType.
        ''' </summary>
        ReadOnly Property Visible() As Boolean ' Used only in case of UserScreenFields
            Get
                Return mblnVisible
            End Get
        End Property


        'This function extracts all the details from strack and calls functions to get the format info
        Private Sub ProcessData()
            ' '89|NAME|Name|150|0|1|0|1
            ' '90|EMAIL|Email-Id|300|1|1|0|1
            mstrFormatInfo = GetSFType()

        End Sub

        ''' <summary>
        ''' One-letter data type code for the format info: "A" for string, "N" for integer or
        ''' double, "D" for the date and time types, and empty for anything else.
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
        ''' Pads the type with leading zeros to TYPE_STRING_LENGTH and reads single digits at
        ''' configured positions. For a length of 6, type 101 becomes "000101". Returns the hidden
        ''' or shown marker, the right or left alignment marker, the data type letter and the
        ''' exchange digit, concatenated.
        ''' </summary>
        Private Function GetSFType() As String
            Dim lstrTypeStr As String
            Dim lstrHiddenColumnVal As String
            lstrTypeStr = CStr(mintType)
            'changes the legth of Type = Length of (String(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH))
            lstrTypeStr = lstrTypeStr.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")


            If (lstrTypeStr.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1") Then
                lstrHiddenColumnVal = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                mblnVisible = False
            Else
                lstrHiddenColumnVal = ScreensConstants.DisplayColumnNamesConstants.showField
                mblnVisible = True
            End If

            If (lstrTypeStr.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1") Then
                lstrHiddenColumnVal += ScreensConstants.DisplayColumnNamesConstants.rightAlignment
            Else
                lstrHiddenColumnVal += ScreensConstants.DisplayColumnNamesConstants.leftAlignment
            End If

            ' Digit "0" gives Alignment 0, "1" gives 2 and "2" gives 1. Any other digit leaves the
            ' default 0. Digit "2" still gets the left marker in the format info.
            If (lstrTypeStr.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0") Then
                mintAlignment = 0
            ElseIf (lstrTypeStr.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1") Then
                mintAlignment = 2
            ElseIf (lstrTypeStr.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2") Then
                mintAlignment = 1
            End If
            lstrHiddenColumnVal += GetDataType()
            lstrHiddenColumnVal += lstrTypeStr.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)

            Return lstrHiddenColumnVal
        End Function

        ''' <summary>
        ''' Same padding as GetSFType. CInt of the single digit at the exchange position, so the
        ''' result is 0 to 9.
        ''' </summary>
        ReadOnly Property ExchangeId() As Integer
            Get
                Dim lstrTypeStr As String
                lstrTypeStr = CStr(mintType)
                'changes the legth of Type = Length of (String(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH))
                lstrTypeStr = lstrTypeStr.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

                'Extract Exchange Info and Return
                Return CInt(lstrTypeStr.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1))
            End Get
        End Property

        ''' <summary>
        ''' True when the digit at the default position of the padded type is "1".
        ''' FillDataInUserScreenFieldsTable seeds only these fields, apart from screen 86.
        ''' </summary>
        Function IsDefault() As Boolean
            Dim lstrTypeStr As String
            lstrTypeStr = CStr(mintType)
            'changes the legth of Type = Length of (String(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH))
            lstrTypeStr = lstrTypeStr.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

            'check if field is default
            If lstrTypeStr.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True when the digit at the removable position of the padded type is "1". The pre-edit
        ''' output reports it as "Y" or "N".
        ''' </summary>
        Public Function IsRemovable() As Boolean
            Dim lstrTypeStr As String
            lstrTypeStr = CStr(mintType)
            'changes the legth of Type = Length of (String(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH))
            lstrTypeStr = lstrTypeStr.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

            'check if field is removable
            If lstrTypeStr.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Property MarketWatchType() As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal pstrMarketWArchType As String)
                If pstrMarketWArchType Is Nothing OrElse pstrMarketWArchType.Trim.Length = 0 Then
                    mstrMarketWatchType = "0"
                Else
                    mstrMarketWatchType = pstrMarketWArchType
                End If
            End Set
        End Property
    End Class
#End Region

#Region "Graveyard"
    ' WARNING: The enumeration members below must match the database
    Private Enum UserScreenFields

        ''' <summary>
        ''' Ordinal values 0 to 14 follow the UserScreenFields column order used by both INSERT
        ''' builders and the record slots that SetPreEditUserScreenFields reads, such as 3 for the
        ''' screen, 4 for the field and 12 for USFFIELD3.
        ''' </summary>
        USFID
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
End Class

End Namespace
