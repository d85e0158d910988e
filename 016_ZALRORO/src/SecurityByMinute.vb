' Saves per-minute security trading records into a table in a per-user transaction database,
' through SqlClient. A private enum gives each column a fixed ordinal, and every array here is
' indexed by it: column definitions, column names, parsed stream fields and formatted SQL values.
' Because of that, the schema, the INSERT column list and the incoming field order stay aligned.
' OpenTable (when asked to check) and SetScripRates ensure the table exists through CreateTable.
' SetScripRates then splits a delimited stream into records, loads each into the CurrentRecord
' field and asks GetInsertQuery for one INSERT per record. GetMAXId separately reads the highest
' stored Id.
Imports System.Text

Public Class SecurityByMinute
#Region "Defines"
    ''' <summary>
    ''' Holds the raw field strings of the record being saved, indexed by Security_By_Minute
    ''' ordinals. SetScripRates fills it just before calling GetInsertQuery, which reads it. Because
    ''' it is instance state, the two calls must stay in that order for each record.
    ''' </summary>
    Private CurrentRecord As String()

    ''' <summary>
    ''' Column ordinals start at 1, so ID through ROWSTATE occupy slots 1 to 32 and SIZE is 33. An
    ''' array declared as (SIZE) has 34 slots, so slot 0 and slot 33 are never filled by this class.
    ''' The same ordinals double as the field positions inside each incoming stream record, so
    ''' reordering members changes both the table layout and the parsing.
    ''' </summary>
    Private Enum Security_By_Minute
        ID = 1
        EXID
        SegmentId
        Token
        NSEToken
        ZALVITROToken
        InstrumentName
        Symbol
        Series
        ExpiryDate
        StrikePrice
        OptionType
        VolumeTradedToday
        ValueTradedToday
        AverageTradePrice
        LastTradePrice
        OpenPrice
        ClosePrice
        HighPrice
        LowPrice
        Day
        PercentageChangeInPrice
        NumberOfTradesToday
        CreatedBy
        CreatedAt
        LastUpdatedBy
        LastUpdatedAt
        FIELD1
        FIELD2
        FIELD3
        FIELD4
        ROWSTATE
        SIZE
    End Enum
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Returns True without touching the database unless pblnCheckTable is True. When checking, it
    ''' opens the user's transaction database if no connection was passed; the ByRef parameter lets
    ''' the opened connection reach the caller. It then creates the table only when it does not
    ''' exist yet. If the connection is still Nothing after the open attempt, the check is skipped
    ''' and the result is still True. Any exception is logged and turns into False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If (pblnCheckTable) Then
                If pobjConnection Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "")
                End If

                If pobjConnection IsNot Nothing Then
                    If (Not Utilities.LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_SECURITY_BY_MINUTE, pobjConnection)) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            ' Reached both when no check was requested and when no connection could be obtained,
            ' so True here does not prove the table exists.
            Return True

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in ScripRates OpenTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one "name type nullability" definition per column at its enum ordinal and passes the
    ''' array with SIZE to the shared utility that writes the CREATE statement. Returns False when
    ''' that utility yields an empty query or anything throws, otherwise whatever the user-specific
    ''' create call reports.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, plngUserIdForConnection As Long) As Boolean
        ' Sized by SIZE so the definition array matches the name and value arrays in GetNames and
        ' GetInsertQuery; an added column needs an entry in all three plus SetScripRates.
        Dim arrFields(Security_By_Minute.SIZE) As String

        arrFields(Security_By_Minute.ID) = Constants.SecurityByMinute.f_Id & " bigint NOT NULL"
        arrFields(Security_By_Minute.EXID) = Constants.SecurityByMinute.f_ExId & " int NOT NULL"
        arrFields(Security_By_Minute.SegmentId) = Constants.SecurityByMinute.f_SegmentId & " int NOT NULL"
        arrFields(Security_By_Minute.Token) = Constants.SecurityByMinute.f_Token & " int NOT NULL"
        arrFields(Security_By_Minute.NSEToken) = Constants.SecurityByMinute.f_NseToken & " int NOT NULL"
        arrFields(Security_By_Minute.ZALVITROToken) = Constants.SecurityByMinute.f_ZalvitroToken & " int NOT NULL"
        arrFields(Security_By_Minute.InstrumentName) = Constants.SecurityByMinute.f_InstrumentName & " varchar(14) NULL"
        arrFields(Security_By_Minute.Symbol) = Constants.SecurityByMinute.f_Symbol & " varchar(30) NOT NULL"
        arrFields(Security_By_Minute.Series) = Constants.SecurityByMinute.f_Series & " char(2)"
        arrFields(Security_By_Minute.ExpiryDate) = Constants.SecurityByMinute.f_ExpiryDate & " int"
        arrFields(Security_By_Minute.StrikePrice) = Constants.SecurityByMinute.f_StrikePrice & " bigint"
        arrFields(Security_By_Minute.OptionType) = Constants.SecurityByMinute.f_OptionType & " char(2)"
        arrFields(Security_By_Minute.VolumeTradedToday) = Constants.SecurityByMinute.f_VolumeTradedToday & " bigint NOT NULL"
        arrFields(Security_By_Minute.ValueTradedToday) = Constants.SecurityByMinute.f_ValueTradedToday & " bigint NOT NULL"
        arrFields(Security_By_Minute.AverageTradePrice) = Constants.SecurityByMinute.f_AverageTradePrice & " bigint NOT NULL"
        arrFields(Security_By_Minute.LastTradePrice) = Constants.SecurityByMinute.f_LastTradePrice & " bigint NOT NULL "
        arrFields(Security_By_Minute.OpenPrice) = Constants.SecurityByMinute.f_OpenPrice & " bigint NOT NULL"
        arrFields(Security_By_Minute.ClosePrice) = Constants.SecurityByMinute.f_ClosePrice & " bigint NOT NULL"
        arrFields(Security_By_Minute.HighPrice) = Constants.SecurityByMinute.f_HighPrice & " bigint NOT NULL"
        arrFields(Security_By_Minute.LowPrice) = Constants.SecurityByMinute.f_LowPrice & " bigint NOT NULL"
        arrFields(Security_By_Minute.Day) = Constants.SecurityByMinute.f_Day & " datetime NOT NULL"
        arrFields(Security_By_Minute.PercentageChangeInPrice) = Constants.SecurityByMinute.f_PercentageChangeInPrice & " int NOT NULL"
        arrFields(Security_By_Minute.NumberOfTradesToday) = Constants.SecurityByMinute.f_NumberOfTradesToday & " int NOT NULL"
        arrFields(Security_By_Minute.CreatedBy) = Constants.SecurityByMinute.f_CreatedBy & " int NOT NULL"
        arrFields(Security_By_Minute.CreatedAt) = Constants.SecurityByMinute.f_CreatedAt & " datetime NOT NULL"
        arrFields(Security_By_Minute.LastUpdatedBy) = Constants.SecurityByMinute.f_LastUpdatedBy & " bigint "
        arrFields(Security_By_Minute.LastUpdatedAt) = Constants.SecurityByMinute.f_LastUpdatedAt & " datetime "
        arrFields(Security_By_Minute.FIELD1) = Constants.SecurityByMinute.f_Field1 & " bigint"
        arrFields(Security_By_Minute.FIELD2) = Constants.SecurityByMinute.f_Field2 & " datetime"
        arrFields(Security_By_Minute.FIELD3) = Constants.SecurityByMinute.f_Field3 & " varchar(30)"
        arrFields(Security_By_Minute.FIELD4) = Constants.SecurityByMinute.f_Field4 & " varchar(254)"
        arrFields(Security_By_Minute.ROWSTATE) = Constants.SecurityByMinute.f_RowState & " bigint NOT NULL"

        Try
            Dim strQuery As String = Utilities.LocalDbUtilitySQL.GetCreateQuery(Constants.General.TABLE_SECURITY_BY_MINUTE, arrFields, Security_By_Minute.SIZE)
            ' An empty query string is treated as a build failure, and no statement is sent to the
            ' database.
            If (strQuery <> "") Then
                Return Utilities.LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strQuery, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_SECURITY_BY_MINUTE)
            End If
            Return False
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in ScripRates CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs SELECT MAX over the Id column and converts the scalar through a string to Long. An
    ''' empty table yields DBNull, which maps to 0. Any exception is logged and also yields 0, so a
    ''' caller cannot tell a failed query from an empty table. For example, a stored maximum of 57
    ''' becomes "57" and then 57. The command is disposed in Finally whether or not the query
    ''' succeeded.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlClient.SqlConnection) As Long
        Dim strQuery As New StringBuilder
        Dim cmdObj As SqlClient.SqlCommand = Nothing
        Dim objMax As Object, strMAXId As String

        Try
            strQuery.Append("SELECT MAX(").Append(Constants.SecurityByMinute.f_Id).Append(") FROM ").Append(Constants.General.TABLE_SECURITY_BY_MINUTE)

            cmdObj = pobjConnection.CreateCommand()
            cmdObj.CommandText = strQuery.ToString()
            objMax = cmdObj.ExecuteScalar()

            If (objMax Is DBNull.Value) Then
                ' The integer 0 is implicitly converted to the string "0" so that the single
                ' Long.Parse at the end handles every path.
                strMAXId = 0
            Else
                strMAXId = objMax
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in ScripRates.GetMaxId() : " & ex.Message)
            strMAXId = 0
        Finally
            If (Not cmdObj Is Nothing) Then cmdObj.Dispose()
            cmdObj = Nothing
        End Try

        ' Long.Parse sits outside the Try, so a scalar that does not parse as a Long would throw
        ' to the caller instead of being logged.
        Return Long.Parse(strMAXId)
    End Function

    ''' <summary>
    ''' Turns the strings in CurrentRecord into SQL literals by column type: numeric formatting for
    ''' int and bigint columns, string formatting for varchar and char columns, date formatting for
    ''' datetime columns. It then asks the utility for an INSERT statement over the names from
    ''' GetNames. CurrentRecord must already be filled, which SetScripRates does for each record.
    ''' Returns "" on any exception; SetScripRates reads that as a signal to skip the record.
    ''' </summary>
    Private Function GetInsertQuery() As String
        Dim arrFields(Security_By_Minute.SIZE) As String
        Dim arrValues(Security_By_Minute.SIZE) As String

        ' The freshly sized array is replaced by the one GetNames returns; both have SIZE + 1
        ' slots, so the names stay at the same ordinals as the values.
        arrFields = GetNames()

        Try
            arrValues(Security_By_Minute.ID) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ID))
            arrValues(Security_By_Minute.EXID) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.EXID))
            arrValues(Security_By_Minute.SegmentId) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.SegmentId))
            arrValues(Security_By_Minute.Token) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.Token))
            arrValues(Security_By_Minute.NSEToken) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.NSEToken))
            arrValues(Security_By_Minute.ZALVITROToken) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ZALVITROToken))
            arrValues(Security_By_Minute.InstrumentName) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.InstrumentName))
            arrValues(Security_By_Minute.Symbol) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.Symbol))
            arrValues(Security_By_Minute.Series) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.Series))
            arrValues(Security_By_Minute.ExpiryDate) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ExpiryDate))
            arrValues(Security_By_Minute.StrikePrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.StrikePrice))
            arrValues(Security_By_Minute.OptionType) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.OptionType))
            arrValues(Security_By_Minute.VolumeTradedToday) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.VolumeTradedToday))
            arrValues(Security_By_Minute.ValueTradedToday) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ValueTradedToday))
            arrValues(Security_By_Minute.AverageTradePrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.AverageTradePrice))
            arrValues(Security_By_Minute.LastTradePrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.LastTradePrice))
            arrValues(Security_By_Minute.OpenPrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.OpenPrice))
            arrValues(Security_By_Minute.ClosePrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ClosePrice))
            arrValues(Security_By_Minute.HighPrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.HighPrice))
            arrValues(Security_By_Minute.LowPrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.LowPrice))
            ' Day, CreatedAt, LastUpdatedAt and FIELD2 are the datetime columns in CreateTable, so
            ' these four go through the date formatter instead of the numeric or string one.
            arrValues(Security_By_Minute.Day) = Utilities.LocalDbUtilitySQL.GetSQLITEDateValue(CurrentRecord(Security_By_Minute.Day))
            arrValues(Security_By_Minute.PercentageChangeInPrice) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.PercentageChangeInPrice))
            arrValues(Security_By_Minute.NumberOfTradesToday) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.NumberOfTradesToday))
            arrValues(Security_By_Minute.CreatedBy) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.CreatedBy))
            arrValues(Security_By_Minute.CreatedAt) = Utilities.LocalDbUtilitySQL.GetSQLITEDateValue(CurrentRecord(Security_By_Minute.CreatedAt))
            arrValues(Security_By_Minute.LastUpdatedBy) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.LastUpdatedBy))
            arrValues(Security_By_Minute.LastUpdatedAt) = Utilities.LocalDbUtilitySQL.GetSQLITEDateValue(CurrentRecord(Security_By_Minute.LastUpdatedAt))
            arrValues(Security_By_Minute.FIELD1) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.FIELD1))
            arrValues(Security_By_Minute.FIELD2) = Utilities.LocalDbUtilitySQL.GetSQLITEDateValue(CurrentRecord(Security_By_Minute.FIELD2))
            arrValues(Security_By_Minute.FIELD3) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.FIELD3))
            arrValues(Security_By_Minute.FIELD4) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(CurrentRecord(Security_By_Minute.FIELD4))
            arrValues(Security_By_Minute.ROWSTATE) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentRecord(Security_By_Minute.ROWSTATE))

            ' Names and values are passed side by side with SIZE, so column n of the statement
            ' takes arrValues(n) for each ordinal from 1 to 32.
            Return Utilities.LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_SECURITY_BY_MINUTE, arrFields, arrValues, Security_By_Minute.SIZE, True)

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in ScripRates GetInsertQuery : " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a new array of bare column names at their enum ordinals, matching the positions used
    ''' in CreateTable's definitions and GetInsertQuery's values.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim arrFields(Security_By_Minute.SIZE) As String

        arrFields(Security_By_Minute.ID) = Constants.SecurityByMinute.f_Id
        arrFields(Security_By_Minute.EXID) = Constants.SecurityByMinute.f_ExId
        arrFields(Security_By_Minute.SegmentId) = Constants.SecurityByMinute.f_SegmentId
        arrFields(Security_By_Minute.Token) = Constants.SecurityByMinute.f_Token
        arrFields(Security_By_Minute.NSEToken) = Constants.SecurityByMinute.f_NseToken
        arrFields(Security_By_Minute.ZALVITROToken) = Constants.SecurityByMinute.f_ZalvitroToken
        arrFields(Security_By_Minute.InstrumentName) = Constants.SecurityByMinute.f_InstrumentName
        arrFields(Security_By_Minute.Symbol) = Constants.SecurityByMinute.f_Symbol
        arrFields(Security_By_Minute.Series) = Constants.SecurityByMinute.f_Series
        arrFields(Security_By_Minute.ExpiryDate) = Constants.SecurityByMinute.f_ExpiryDate
        arrFields(Security_By_Minute.StrikePrice) = Constants.SecurityByMinute.f_StrikePrice
        arrFields(Security_By_Minute.OptionType) = Constants.SecurityByMinute.f_OptionType
        arrFields(Security_By_Minute.VolumeTradedToday) = Constants.SecurityByMinute.f_VolumeTradedToday
        arrFields(Security_By_Minute.ValueTradedToday) = Constants.SecurityByMinute.f_ValueTradedToday
        arrFields(Security_By_Minute.AverageTradePrice) = Constants.SecurityByMinute.f_AverageTradePrice
        arrFields(Security_By_Minute.LastTradePrice) = Constants.SecurityByMinute.f_LastTradePrice
        arrFields(Security_By_Minute.OpenPrice) = Constants.SecurityByMinute.f_OpenPrice
        arrFields(Security_By_Minute.ClosePrice) = Constants.SecurityByMinute.f_ClosePrice
        arrFields(Security_By_Minute.HighPrice) = Constants.SecurityByMinute.f_HighPrice
        arrFields(Security_By_Minute.LowPrice) = Constants.SecurityByMinute.f_LowPrice
        arrFields(Security_By_Minute.Day) = Constants.SecurityByMinute.f_Day
        arrFields(Security_By_Minute.PercentageChangeInPrice) = Constants.SecurityByMinute.f_PercentageChangeInPrice
        arrFields(Security_By_Minute.NumberOfTradesToday) = Constants.SecurityByMinute.f_NumberOfTradesToday
        arrFields(Security_By_Minute.CreatedBy) = Constants.SecurityByMinute.f_CreatedBy
        arrFields(Security_By_Minute.CreatedAt) = Constants.SecurityByMinute.f_CreatedAt
        arrFields(Security_By_Minute.LastUpdatedBy) = Constants.SecurityByMinute.f_LastUpdatedBy
        arrFields(Security_By_Minute.LastUpdatedAt) = Constants.SecurityByMinute.f_LastUpdatedAt
        arrFields(Security_By_Minute.FIELD1) = Constants.SecurityByMinute.f_Field1
        arrFields(Security_By_Minute.FIELD2) = Constants.SecurityByMinute.f_Field2
        arrFields(Security_By_Minute.FIELD3) = Constants.SecurityByMinute.f_Field3
        arrFields(Security_By_Minute.FIELD4) = Constants.SecurityByMinute.f_Field4
        arrFields(Security_By_Minute.ROWSTATE) = Constants.SecurityByMinute.f_RowState

        Return arrFields
    End Function

    ''' <summary>
    ''' Ensures the database is open, or else tries to create the table; the result of that create
    ''' call is ignored. It then strips an optional leading record and splits the rest into records.
    ''' Each record with a first field is copied into CurrentRecord and inserted with its own
    ''' statement. Any exception is written to the console and ends the loop, so records after the
    ''' failing one are not saved, while earlier inserts stay in place.
    ''' </summary>
    Public Sub SetScripRates(ByRef pobjConnection As SqlClient.SqlConnection, plngUserIdForConnection As Long, ByVal pstrScripRatesStream As String)
        Try
            If (Not Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, "", "")) Then
                If (Not CreateTable(pobjConnection, plngUserIdForConnection)) Then
                End If
            End If
            ' A stream whose first field is "0" starts with a leading record that is dropped up to
            ' and including the first record separator. If no record separator exists, IndexOf
            ' gives -1 and Substring(0) keeps the whole stream unchanged.
            If pstrScripRatesStream.StartsWith("0" & Constants.StockConstants.COLUMNSEPARATOR) Then
                Dim index As Integer = pstrScripRatesStream.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
                pstrScripRatesStream = pstrScripRatesStream.Substring(index + 1)
            End If
            ' RecordHelper does the splitting by column and record separators; records are
            ' addressed by index i and fields by the same 1-based ordinals as the enum.
            Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrScripRatesStream)
            Dim strQuery As String
            For i As Integer = 0 To objRecordHelper.getRecords.Length - 1
                ' A new array for each record keeps values from the previous record out of fields
                ' the stream leaves unset.
                CurrentRecord = New String(Security_By_Minute.SIZE) {}
                ' Field 1 is the ID position; a record without it is skipped entirely, with no
                ' insert and no console message.
                If Not objRecordHelper.getField(i, 1) Is Nothing Then
                    ' Each field is copied from the stream position equal to its enum ordinal, so
                    ' the sender must emit the 32 fields in exactly the enum's order.
                    CurrentRecord(Security_By_Minute.ID) = objRecordHelper.getField(i, Security_By_Minute.ID)
                    CurrentRecord(Security_By_Minute.EXID) = objRecordHelper.getField(i, Security_By_Minute.EXID)
                    CurrentRecord(Security_By_Minute.SegmentId) = objRecordHelper.getField(i, Security_By_Minute.SegmentId)
                    CurrentRecord(Security_By_Minute.Token) = objRecordHelper.getField(i, Security_By_Minute.Token)
                    CurrentRecord(Security_By_Minute.NSEToken) = objRecordHelper.getField(i, Security_By_Minute.NSEToken)
                    CurrentRecord(Security_By_Minute.ZALVITROToken) = objRecordHelper.getField(i, Security_By_Minute.ZALVITROToken)
                    CurrentRecord(Security_By_Minute.InstrumentName) = objRecordHelper.getField(i, Security_By_Minute.InstrumentName)
                    CurrentRecord(Security_By_Minute.Symbol) = objRecordHelper.getField(i, Security_By_Minute.Symbol)
                    CurrentRecord(Security_By_Minute.Series) = objRecordHelper.getField(i, Security_By_Minute.Series)
                    CurrentRecord(Security_By_Minute.ExpiryDate) = objRecordHelper.getField(i, Security_By_Minute.ExpiryDate)
                    CurrentRecord(Security_By_Minute.StrikePrice) = objRecordHelper.getField(i, Security_By_Minute.StrikePrice)
                    CurrentRecord(Security_By_Minute.OptionType) = objRecordHelper.getField(i, Security_By_Minute.OptionType)
                    CurrentRecord(Security_By_Minute.VolumeTradedToday) = objRecordHelper.getField(i, Security_By_Minute.VolumeTradedToday)
                    CurrentRecord(Security_By_Minute.ValueTradedToday) = objRecordHelper.getField(i, Security_By_Minute.ValueTradedToday)
                    CurrentRecord(Security_By_Minute.AverageTradePrice) = objRecordHelper.getField(i, Security_By_Minute.AverageTradePrice)
                    CurrentRecord(Security_By_Minute.LastTradePrice) = objRecordHelper.getField(i, Security_By_Minute.LastTradePrice)
                    CurrentRecord(Security_By_Minute.OpenPrice) = objRecordHelper.getField(i, Security_By_Minute.OpenPrice)
                    CurrentRecord(Security_By_Minute.ClosePrice) = objRecordHelper.getField(i, Security_By_Minute.ClosePrice)
                    CurrentRecord(Security_By_Minute.HighPrice) = objRecordHelper.getField(i, Security_By_Minute.HighPrice)
                    CurrentRecord(Security_By_Minute.LowPrice) = objRecordHelper.getField(i, Security_By_Minute.LowPrice)
                    CurrentRecord(Security_By_Minute.Day) = objRecordHelper.getField(i, Security_By_Minute.Day)
                    CurrentRecord(Security_By_Minute.PercentageChangeInPrice) = objRecordHelper.getField(i, Security_By_Minute.PercentageChangeInPrice)
                    CurrentRecord(Security_By_Minute.NumberOfTradesToday) = objRecordHelper.getField(i, Security_By_Minute.NumberOfTradesToday)
                    CurrentRecord(Security_By_Minute.CreatedBy) = objRecordHelper.getField(i, Security_By_Minute.CreatedBy)
                    CurrentRecord(Security_By_Minute.CreatedAt) = objRecordHelper.getField(i, Security_By_Minute.CreatedAt)
                    CurrentRecord(Security_By_Minute.LastUpdatedBy) = objRecordHelper.getField(i, Security_By_Minute.LastUpdatedBy)
                    CurrentRecord(Security_By_Minute.LastUpdatedAt) = objRecordHelper.getField(i, Security_By_Minute.LastUpdatedAt)
                    CurrentRecord(Security_By_Minute.FIELD1) = objRecordHelper.getField(i, Security_By_Minute.FIELD1)
                    CurrentRecord(Security_By_Minute.FIELD2) = objRecordHelper.getField(i, Security_By_Minute.FIELD2)
                    CurrentRecord(Security_By_Minute.FIELD3) = objRecordHelper.getField(i, Security_By_Minute.FIELD3)
                    CurrentRecord(Security_By_Minute.FIELD4) = objRecordHelper.getField(i, Security_By_Minute.FIELD4)
                    CurrentRecord(Security_By_Minute.ROWSTATE) = objRecordHelper.getField(i, Security_By_Minute.ROWSTATE)
                    ' Called only after all 32 slots of CurrentRecord are assigned, because
                    ' GetInsertQuery reads them through the shared field and not through a
                    ' parameter.
                    strQuery = GetInsertQuery()
                    ' An empty query means GetInsertQuery failed for this record; it is reported
                    ' on the console and the loop goes on to the next record.
                    If (strQuery <> "") Then
                        Utilities.LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strQuery)
                    Else
                        Console.WriteLine("Unable to save data to DB in ScripRates ")
                    End If
                End If
            Next
        Catch ex As Exception
            ' Errors from opening the database, splitting the stream or executing an insert all
            ' end here, are written to the console only and are not passed to the caller.
            Console.WriteLine(ex.Message)
        End Try
    End Sub
#End Region

End Class
