' Loads start-of-day position records from a delimited text stream into a per-user local SQL
' Server table. It also keeps a process-wide cache of buy and sell quantities and amounts for each
' position. SetStartOfDayPositions splits the stream with RecordHelper and copies each record's
' fields into the CurrentStartOfDayPositions buffer, indexed by enum c. GetInsertQuery then pairs
' that buffer with the column names from GetNames to build one INSERT per record. When the table
' may be missing, call OpenTable first: it opens the user's database if needed and calls
' CreateTable. storeSDBSQtyNAmnt and getSDBSQtyNAmnt share the static mobjSDBSAmountColl hashtable
' through the same pipe-joined key.
Imports Constants.General
Imports Constants.StartOfDayPositionBean
Imports Constants.StockConstants
Imports System.Data.SqlClient
Imports RecordSplitter
Imports System.Text
Imports Utilities
Imports Infrastructure
Public Class StartOfDayPositions
    ''' <summary>
    ''' Working buffer for one record at a time, shared by SetStartOfDayPositions, GetInsertQuery
    ''' and SDId. It is re-dimensioned for every record, so after a load it holds only the last
    ''' record read. If that last record was skipped for a blank id, every slot is Nothing.
    ''' </summary>
    Private CurrentStartOfDayPositions() As String
    ''' <summary>
    ''' Shared application path passed to LocalDbUtilitySQL when OpenTable opens the user's
    ''' database, so it must be set before OpenTable is called with the check flag.
    ''' </summary>
    Public Shared mstrAppPath As String
    ''' <summary>
    ''' Holds the message of the exception that made SetStartOfDayPositions return False. A later
    ''' successful call does not reset it.
    ''' </summary>
    Private mstrErrorMessage As String
    Public Shared mobjSDBSAmountColl As New Hashtable   'key : Token|Exchange|Market|USID|AdminUSID|IntraCNC , value = object of SDvalues structure
    ''' <summary>
    ''' Each member is both a field position in an incoming record (as passed to
    ''' RecordHelper.getField) and a slot in the 0-based buffers. Numbering starts at 1, so slot 0
    ''' of every array sized NUMBER_OF_COLUMNS is never filled.
    ''' </summary>
    Public Enum c
        SDId = 1
        SDUsId = 2
        SDExchangeId = 3
        SDMarketId = 4
        SDSegmentId = 5
        SDToken = 6
        SDInstrumentName = 7
        SDSymbol = 8
        SDSeries = 9
        SDExpiryDate = 10
        SDStrikePrice = 11
        SDOptionType = 12
        SDNetAmount = 13
        SDNetQuantity = 14
        SDBuyAmount = 15
        SDBuyQuantity = 16
        SDSellAmount = 17
        SDSellQuantity = 18
        SDSettlementPrice = 19
        SDNetPremium = 20
        SDDailyMTM = 21
        SDFutureSettlementValue = 22
        SDExerciseAssignedValue = 23
        SDCreatedAt = 24
        SDCreatedBy = 25
        SDLastUpdatedAt = 26
        SDLastUpdatedBy = 27
        SDField1 = 28
        SDField2 = 29
        SDField3 = 30
        SDField4 = 31
        SDRowState = 32
    End Enum
    'NUMBER_OF_COLUMNS must match with the count of columns listed in above Enum c
    Public Shared NUMBER_OF_COLUMNS As Integer = 32

    ''' <summary>
    ''' Last error recorded by SetStartOfDayPositions, or Nothing if none has occurred on this
    ''' instance.
    ''' </summary>
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return mstrErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Cached buy and sell totals for one position key. It is a value type, so it is boxed when
    ''' stored in the hashtable, and each read through getSDBSQtyNAmnt returns a copy.
    ''' </summary>
    Public Structure SDvalues
        Public SDBuyQuantity As Long
        Public SDBuyAmount As Long
        Public SDSellAmount As Long
        Public SDSellQuantity As Long
        Public INTRACNCFLAG As String
    End Structure

    ''' <summary>
    ''' Caches a position's buy and sell figures under the key
    ''' Token|Exchange|Market|USID|AdminUSID|IntraCNC. For example, token 123, exchange 1, market 2,
    ''' user 5, admin 9 and the default flag give "123|1|2|5|9|Y". The key must be built in exactly
    ''' the same order as in getSDBSQtyNAmnt or lookups miss. Exceptions are swallowed, so a failure
    ''' just leaves the cache unchanged.
    ''' </summary>
    Public Shared Sub storeSDBSQtyNAmnt(ByVal pstrUsid As String, ByVal pstrExchId As String, ByVal pstrMktId As String, ByVal pstrToken As String, ByVal pstrSdBuyQty As Long _
    , ByVal pstrSdBuyAmnt As Long, ByVal pstrSdSellAmnt As Long, ByVal pstrSdSellQty As Long, ByVal pstrAdminUSID As String, Optional ByVal pstrINTRACNC As String = "Y")

        Dim lstrSDDetails As New StringBuilder
        Try
            lstrSDDetails.Append(pstrToken).Append("|").Append(pstrExchId).Append("|").Append(pstrMktId).Append("|").Append(pstrUsid).Append("|").Append(pstrAdminUSID).Append("|").Append(pstrINTRACNC)
            ' Positions with neither a buy nor a sell quantity above zero are never cached, so
            ' looking them up later yields all-zero values.
            If pstrSdBuyQty > 0 OrElse pstrSdSellQty > 0 Then
                Dim lobjSdvalues As SDvalues
                ' Only the first store for a key is kept: a later call with the same key is
                ' ignored rather than overwriting. This check also keeps Hashtable.Add from
                ' throwing on a duplicate key.
                If mobjSDBSAmountColl.Item(lstrSDDetails.ToString) Is Nothing Then
                    lobjSdvalues.SDBuyAmount = pstrSdBuyAmnt
                    lobjSdvalues.SDBuyQuantity = pstrSdBuyQty
                    lobjSdvalues.SDSellAmount = pstrSdSellAmnt
                    lobjSdvalues.SDSellQuantity = pstrSdSellQty
                    lobjSdvalues.INTRACNCFLAG = pstrINTRACNC
                    mobjSDBSAmountColl.Add(lstrSDDetails.ToString, lobjSdvalues)
                End If
            End If

        Catch ex As Exception
        Finally
            lstrSDDetails.Length = 0
            lstrSDDetails = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Looks up cached buy and sell figures by the same pipe-joined key that storeSDBSQtyNAmnt
    ''' builds. On a miss it returns a default SDvalues with zero amounts and quantities and a
    ''' Nothing flag, so callers cannot tell "not cached" apart from "cached as zero" except by the
    ''' flag.
    ''' </summary>
    Public Shared Function getSDBSQtyNAmnt(ByVal pstrUsid As String, ByVal pstrExchId As String, ByVal pstrMktId As String, ByVal pstrToken As String, ByVal pstrAdminUSID As String, Optional ByVal pstrIntraCNCFlag As String = "Y") As SDvalues
        Dim lstrSDDetails As New StringBuilder
        Dim lobjSdvalues As SDvalues = New SDvalues
        Try
            lstrSDDetails.Append(pstrToken).Append("|").Append(pstrExchId).Append("|").Append(pstrMktId).Append("|").Append(pstrUsid).Append("|").Append(pstrAdminUSID).Append("|").Append(pstrIntraCNCFlag)
            ' Hashtable.Item returns Nothing for an absent key instead of throwing, so this test
            ' alone separates a hit from a miss.
            If mobjSDBSAmountColl.Item(lstrSDDetails.ToString) IsNot Nothing Then
                lobjSdvalues = DirectCast(mobjSDBSAmountColl.Item(lstrSDDetails.ToString), SDvalues)
            End If
        Catch ex As Exception
        Finally
            lstrSDDetails.Length = 0
            lstrSDDetails = Nothing
        End Try
        Return lobjSdvalues
    End Function
    ''' <summary>
    ''' Without the check flag this returns True at once and touches nothing. With the flag, it
    ''' opens the user's database when no connection is supplied (passed ByRef so the caller gets
    ''' the opened connection). It then creates the table only if it does not exist yet. Any
    ''' exception is logged and reported as False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                ' The connection can still be Nothing here if opening failed without throwing. In
                ' that case control falls through to the final Return True.
                If pobjConnection IsNot Nothing Then
                    If LocalDbUtilitySQL.DoesTableExist(TABLE_START_OF_DAY_POSITIONS, pobjConnection) = False Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the CREATE TABLE statement for the start-of-day positions table and hands it to
    ''' LocalDbUtilitySQL, which runs it against the user-specific transaction database. The
    ''' method's result is that call's result, or False if anything throws.
    ''' </summary>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
        Dim lstrColumnNames(NUMBER_OF_COLUMNS) As String
        Dim lstrSQLQuery As New System.Text.StringBuilder()
        lstrSQLQuery.Append(" CREATE TABLE StartOfDayPositions ( SDID bigint PRIMARY KEY CLUSTERED, SDUSID int NOT NULL , SDEXID int NOT NULL , SDMarketId int NULL  , ")
        lstrSQLQuery.Append(" SDSegmentId int NOT NULL , SDSCID int NOT NULL , SDInstrumentName varchar (14)  NULL , SDSymbol varchar(14) NOT NULL, SDSeries char(2) NULL , ")
        lstrSQLQuery.Append(" SDExpiryDate int NULL  , SDStrikePrice int NULL  , SDOptionType char(2) NULL , SDNetQuantity bigint NOT NULL , SDNetAmount bigint NOT NULL , SDBuyQuantity bigint NOT NULL , ")
        lstrSQLQuery.Append(" SDBuyAmount bigint NOT NULL , SDSellQuantity bigint NOT NULL , SDSellAmount bigint NOT NULL , SDSettlementPrice bigint NOT NULL , SDNetPremium bigint NOT NULL , SDDailyMTM bigint NOT NULL , ")
        lstrSQLQuery.Append(" SDFutureSettlementValue bigint NOT NULL , SDExerciseAssignedValue bigint NOT NULL , SDCREATEDAT datetime NOT NULL , SDCREATEDBY varchar (14) NOT NULL, SDLASTUPDATEDAT datetime NULL  , SDLASTUPDATEDBY varchar (14) NULL , ")
        lstrSQLQuery.Append(" SDFIELD1 bigint NULL  , SDFIELD2 datetime NULL  , SDFIELD3 varchar(30) NULL , SDFIELD4 varchar(254) NULL , SDROWSTATE int NOT NULL  );")
        Try
            If lstrSQLQuery.ToString <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserId, lstrSQLQuery.ToString, DATABASE_TRANSACTION, TABLE_START_OF_DAY_POSITIONS)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            lstrSQLQuery = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns the current buffer into one INSERT statement. Each slot is formatted as numeric,
    ''' string or date according to its column type, and paired with the column name at the same
    ''' enum index from GetNames. Any exception yields an empty string, which SetStartOfDayPositions
    ''' treats as "skip this record".
    ''' </summary>
    Private Function GetInsertQuery() As String
        Dim lstrColumnNames(NUMBER_OF_COLUMNS) As String
        Dim lstrData(NUMBER_OF_COLUMNS) As String
        Try
            lstrColumnNames = GetNames()
            lstrData(c.SDId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDId))
            lstrData(c.SDUsId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDUsId))
            lstrData(c.SDExchangeId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDExchangeId))
            lstrData(c.SDMarketId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDMarketId))
            lstrData(c.SDSegmentId) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDSegmentId))
            lstrData(c.SDToken) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDToken))
            lstrData(c.SDInstrumentName) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDInstrumentName))
            lstrData(c.SDSymbol) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDSymbol))
            lstrData(c.SDSeries) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDSeries))
            lstrData(c.SDExpiryDate) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDExpiryDate))
            lstrData(c.SDStrikePrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDStrikePrice))
            lstrData(c.SDOptionType) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDOptionType))
            lstrData(c.SDNetQuantity) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDNetQuantity))
            lstrData(c.SDNetAmount) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDNetAmount))
            lstrData(c.SDBuyQuantity) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDBuyQuantity))
            lstrData(c.SDBuyAmount) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDBuyAmount))
            lstrData(c.SDSellQuantity) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDSellQuantity))
            lstrData(c.SDSellAmount) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDSellAmount))
            lstrData(c.SDSettlementPrice) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDSettlementPrice))
            lstrData(c.SDNetPremium) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDNetPremium))
            lstrData(c.SDDailyMTM) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDDailyMTM))
            lstrData(c.SDFutureSettlementValue) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDFutureSettlementValue))
            lstrData(c.SDExerciseAssignedValue) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDExerciseAssignedValue))
            lstrData(c.SDCreatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentStartOfDayPositions(c.SDCreatedAt))
            lstrData(c.SDCreatedBy) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDCreatedBy))
            lstrData(c.SDLastUpdatedAt) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentStartOfDayPositions(c.SDLastUpdatedAt))
            lstrData(c.SDLastUpdatedBy) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDLastUpdatedBy))
            lstrData(c.SDField1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDField1))
            lstrData(c.SDField2) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentStartOfDayPositions(c.SDField2))
            lstrData(c.SDField3) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDField3))
            lstrData(c.SDField4) = LocalDbUtilitySQL.GetSQLStringValue(CurrentStartOfDayPositions(c.SDField4))
            lstrData(c.SDRowState) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentStartOfDayPositions(c.SDRowState))
            Return LocalDbUtilitySQL.GetInsertQuery(TABLE_START_OF_DAY_POSITIONS, lstrColumnNames, lstrData, NUMBER_OF_COLUMNS, True)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Maps each enum slot to its table column name. The quantity and amount pairs are crossed
    ''' here, and SetStartOfDayPositions crosses the same pairs when reading fields, so they cancel
    ''' out. For example, record field 13 (SDNetAmount) lands in slot 14, which is named f_NetAmount
    ''' here. Changing one mapping without the other moves values into the wrong columns.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim lstrColumnName(NUMBER_OF_COLUMNS) As String

        lstrColumnName(c.SDId) = f_Id
        lstrColumnName(c.SDUsId) = f_UsId
        lstrColumnName(c.SDExchangeId) = Constants.StartOfDayPositionBean.f_ExchangeId
        lstrColumnName(c.SDMarketId) = Constants.StartOfDayPositionBean.f_MarketId
        lstrColumnName(c.SDSegmentId) = f_SegmentId
        lstrColumnName(c.SDToken) = f_Token
        lstrColumnName(c.SDInstrumentName) = f_InstrumentName
        lstrColumnName(c.SDSymbol) = f_Symbol
        lstrColumnName(c.SDSeries) = f_Series
        lstrColumnName(c.SDExpiryDate) = f_ExpiryDate
        lstrColumnName(c.SDStrikePrice) = f_StrikePrice
        lstrColumnName(c.SDOptionType) = f_OptionType
        lstrColumnName(c.SDNetQuantity) = f_NetAmount
        lstrColumnName(c.SDNetAmount) = f_NetQuantity
        lstrColumnName(c.SDBuyQuantity) = f_BuyAmount
        lstrColumnName(c.SDBuyAmount) = f_BuyQuantity
        lstrColumnName(c.SDSellQuantity) = f_SellAmount
        lstrColumnName(c.SDSellAmount) = f_SellQuantity
        lstrColumnName(c.SDSettlementPrice) = f_SettlementPrice
        lstrColumnName(c.SDNetPremium) = f_NetPremium
        lstrColumnName(c.SDDailyMTM) = f_DailyMTM
        lstrColumnName(c.SDFutureSettlementValue) = f_FutureSettlementValue
        lstrColumnName(c.SDExerciseAssignedValue) = f_ExerciseAssignedValue
        lstrColumnName(c.SDCreatedAt) = f_CreatedAt
        lstrColumnName(c.SDCreatedBy) = f_CreatedBy
        lstrColumnName(c.SDLastUpdatedAt) = f_LastUpdatedAt
        lstrColumnName(c.SDLastUpdatedBy) = f_LastUpdatedBy
        lstrColumnName(c.SDField1) = f_Field1
        lstrColumnName(c.SDField2) = f_Field2
        lstrColumnName(c.SDField3) = f_Field3
        lstrColumnName(c.SDField4) = f_Field4
        lstrColumnName(c.SDRowState) = f_RowState

        Return lstrColumnName
    End Function

    ''' <summary>
    ''' Convenience overload. It forwards the stream with Nothing for the count and command
    ''' arguments; the user id it receives is not passed on.
    ''' </summary>
    Public Function SetStartOfDayPositions(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrStartOfDayPositionsStream As String) As Boolean
        Return SetStartOfDayPositions(pobjConnection, pstrStartOfDayPositionsStream, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Parses the stream and inserts one row per record that has a non-blank id, using the supplied
    ''' command object. It returns True only if the whole loop finishes. The first exception stops
    ''' processing of the remaining records, stores the message in ErrorMessage and returns False.
    ''' </summary>
    Public Function SetStartOfDayPositions(ByRef pobjConnection As SqlConnection, ByVal pstrStartOfDayPositionsStream As String, ByRef plngCount As Long, ByRef pobjCommand As SqlCommand) As Boolean
        Dim lstrSQLQuery As String
        Dim llngIndex As Integer = 0
        Dim llngRecEliminationCount As Integer = 0
        SetStartOfDayPositions = False
        Try
            'Eliminate the first record to avoid removal of the column separator from the first record in the record splitter
            If pstrStartOfDayPositionsStream.StartsWith("0" & COLUMNSEPARATOR) Then
                ' If the stream has no record separator, IndexOf returns -1 and Substring(0)
                ' leaves the stream unchanged. Otherwise everything up to and including the first
                ' separator is dropped.
                llngRecEliminationCount = pstrStartOfDayPositionsStream.IndexOf(RECORDSEPARATOR)
                pstrStartOfDayPositionsStream = pstrStartOfDayPositionsStream.Substring(llngRecEliminationCount + 1)
            End If
            Dim lobjRecordHelper As New RecordHelper(pstrStartOfDayPositionsStream)
            For llngIndex = 0 To lobjRecordHelper.getRecords().Length - 1
                ' Re-dimensioning clears every slot, so a field missing from the record cannot
                ' carry over a value from the previous one.
                ReDim CurrentStartOfDayPositions(NUMBER_OF_COLUMNS)
                'Query may work but i just wanted tyo avoid inserting blank record into local db although blank record will be needed for now when package is being formed but for local db
                'query should be executed for actual users only.
                If lobjRecordHelper.getField(llngIndex, c.SDId) IsNot Nothing AndAlso lobjRecordHelper.getField(llngIndex, c.SDId).Trim() <> "" Then
                    CurrentStartOfDayPositions(c.SDId) = lobjRecordHelper.getField(llngIndex, c.SDId)
                    CurrentStartOfDayPositions(c.SDUsId) = lobjRecordHelper.getField(llngIndex, c.SDUsId)
                    CurrentStartOfDayPositions(c.SDExchangeId) = lobjRecordHelper.getField(llngIndex, c.SDExchangeId)
                    CurrentStartOfDayPositions(c.SDMarketId) = lobjRecordHelper.getField(llngIndex, c.SDMarketId)
                    CurrentStartOfDayPositions(c.SDSegmentId) = lobjRecordHelper.getField(llngIndex, c.SDSegmentId)
                    CurrentStartOfDayPositions(c.SDToken) = lobjRecordHelper.getField(llngIndex, c.SDToken)
                    CurrentStartOfDayPositions(c.SDInstrumentName) = lobjRecordHelper.getField(llngIndex, c.SDInstrumentName)
                    CurrentStartOfDayPositions(c.SDSymbol) = lobjRecordHelper.getField(llngIndex, c.SDSymbol)
                    CurrentStartOfDayPositions(c.SDSeries) = lobjRecordHelper.getField(llngIndex, c.SDSeries)
                    CurrentStartOfDayPositions(c.SDExpiryDate) = lobjRecordHelper.getField(llngIndex, c.SDExpiryDate)
                    CurrentStartOfDayPositions(c.SDStrikePrice) = lobjRecordHelper.getField(llngIndex, c.SDStrikePrice)
                    CurrentStartOfDayPositions(c.SDOptionType) = lobjRecordHelper.getField(llngIndex, c.SDOptionType)
                    ' These six lines read each amount field into its quantity slot and each
                    ' quantity field into its amount slot. GetNames crosses the same pairs, so
                    ' every value still reaches the column named after its source field.
                    CurrentStartOfDayPositions(c.SDNetQuantity) = lobjRecordHelper.getField(llngIndex, c.SDNetAmount)
                    CurrentStartOfDayPositions(c.SDNetAmount) = lobjRecordHelper.getField(llngIndex, c.SDNetQuantity)
                    CurrentStartOfDayPositions(c.SDBuyQuantity) = lobjRecordHelper.getField(llngIndex, c.SDBuyAmount)
                    CurrentStartOfDayPositions(c.SDBuyAmount) = lobjRecordHelper.getField(llngIndex, c.SDBuyQuantity)
                    CurrentStartOfDayPositions(c.SDSellQuantity) = lobjRecordHelper.getField(llngIndex, c.SDSellAmount)
                    CurrentStartOfDayPositions(c.SDSellAmount) = lobjRecordHelper.getField(llngIndex, c.SDSellQuantity)
                    CurrentStartOfDayPositions(c.SDSettlementPrice) = lobjRecordHelper.getField(llngIndex, c.SDSettlementPrice)
                    CurrentStartOfDayPositions(c.SDNetPremium) = lobjRecordHelper.getField(llngIndex, c.SDNetPremium)
                    CurrentStartOfDayPositions(c.SDDailyMTM) = lobjRecordHelper.getField(llngIndex, c.SDDailyMTM)
                    CurrentStartOfDayPositions(c.SDFutureSettlementValue) = lobjRecordHelper.getField(llngIndex, c.SDFutureSettlementValue)
                    CurrentStartOfDayPositions(c.SDExerciseAssignedValue) = lobjRecordHelper.getField(llngIndex, c.SDExerciseAssignedValue)
                    CurrentStartOfDayPositions(c.SDCreatedAt) = lobjRecordHelper.getField(llngIndex, c.SDCreatedAt)
                    CurrentStartOfDayPositions(c.SDCreatedBy) = lobjRecordHelper.getField(llngIndex, c.SDCreatedBy)
                    CurrentStartOfDayPositions(c.SDLastUpdatedAt) = lobjRecordHelper.getField(llngIndex, c.SDLastUpdatedAt)
                    CurrentStartOfDayPositions(c.SDLastUpdatedBy) = lobjRecordHelper.getField(llngIndex, c.SDLastUpdatedBy)
                    CurrentStartOfDayPositions(c.SDField1) = lobjRecordHelper.getField(llngIndex, c.SDField1)
                    CurrentStartOfDayPositions(c.SDField2) = lobjRecordHelper.getField(llngIndex, c.SDField2)
                    CurrentStartOfDayPositions(c.SDField3) = lobjRecordHelper.getField(llngIndex, c.SDField3)
                    CurrentStartOfDayPositions(c.SDField4) = lobjRecordHelper.getField(llngIndex, c.SDField4)
                    CurrentStartOfDayPositions(c.SDRowState) = lobjRecordHelper.getField(llngIndex, c.SDRowState)
                    lstrSQLQuery = GetInsertQuery()
                    ' An empty query means GetInsertQuery failed for this record. The record is
                    ' skipped with a console message, and the loop continues rather than failing
                    ' the whole load.
                    If lstrSQLQuery <> "" Then
                        LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, lstrSQLQuery, pobjCommand, False)
                    Else
                        Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                    End If
                End If
            Next
            SetStartOfDayPositions = True
        Catch ex As Exception
            mstrErrorMessage = ex.Message
            Console.WriteLine(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Id of the record currently in the buffer. It returns 0 when no record has been loaded, when
    ''' the buffer is too short, or when the id slot is Nothing or blank. For example, this happens
    ''' after a load whose last record was skipped. Non-numeric text makes Long.Parse throw a
    ''' FormatException.
    ''' </summary>
    Public ReadOnly Property SDId() As Long
        Get
            ' The buffer is sized NUMBER_OF_COLUMNS + 1 (33 slots for 32 columns), so a buffer
            ' built by SetStartOfDayPositions always passes this length test.
            If CurrentStartOfDayPositions IsNot Nothing AndAlso CurrentStartOfDayPositions.Length >= NUMBER_OF_COLUMNS Then
                If CurrentStartOfDayPositions(c.SDId) IsNot Nothing Then
                    If CurrentStartOfDayPositions(c.SDId).Trim().Length > 0 Then
                        Return Long.Parse(CurrentStartOfDayPositions(c.SDId))
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property

End Class
