' Stores readable order and trade messages as rows of a per-user transaction-database table.
' OpenTable creates the table on demand through CreateTable. InsertOrderTradeMessage then fills
' the row array CurrentOrderTradeMessage from an order or trade record, via FillFromOrder or
' FillFromTrade. It converts each value to SQL text, pairs it with the column names from GetNames
' and runs one insert. The ORDERTRADEMESSAGE enum is the shared column index for the definitions,
' the names, the row array and the values, so all four must stay in the same order. Row ids come
' from the shared counter MaxMessageId, which is seeded from the table's current maximum.
Imports Utilities.LocalDbUtilitySQL
Imports System.Data.SqlClient
Imports Constants.General
Imports Constants.OrderTradeMessages
Imports Infrastructure
Public Class OrderTradeMessage
#Region "Constants"
    ''' <summary>
    ''' Column positions run from 1 to 20, and index 0 of every array sized with NUMBER_OF_COLUMNS
    ''' is left empty. Adding a column means adding a member here and raising NUMBER_OF_COLUMNS. The
    ''' new index must also be filled in CreateTable, GetNames, both fill methods and
    ''' InsertOrderTradeMessage.
    ''' </summary>
    Private Enum ORDERTRADEMESSAGE
        OTMID = 1
        OTMUSID = 2
        OTMUSBackOfficeId
        OTMExchangeId
        OTMMarketId
        OTMSegmentId
        OTMBuySell
        OTMMessageType
        OTMMessage
        OTMCreatedBy
        OTMCreatedByLoginId
        OTMLastUpdatedBy
        OTMLastUpdatedByLoginId
        OTMField1
        OTMField2
        OTMField3
        OTMField4
        OTMRowState
        OTMCreatedAt
        OTMLastUpdatedAt
    End Enum
#End Region

    ''' <summary>
    ''' Must equal the last enum value. Arrays declared with this bound hold 21 elements, indices 0
    ''' to 20.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 20                                           'NUMBER OF COLUMNS IN THE TABLE
    ''' <summary>
    ''' Shared by all instances, it holds the last id issued in this process. A value of 0 means the
    ''' id must be read again from the table.
    ''' </summary>
    Private Shared MaxMessageId As Integer
    ''' <summary>
    ''' Row values as strings, by column index. Each order or trade fill replaces the whole array,
    ''' so it holds only the last row prepared.
    ''' </summary>
    Public CurrentOrderTradeMessage As String()

    ''' <summary>
    ''' Builds one column definition per index and hands the array to GetCreateQuery. The resulting
    ''' SQL goes to CreateUserSpecificTable for the user's transaction database. An empty query or
    ''' any exception gives False, and nothing is logged here.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim strSql As String
        Dim arrColumn(NUMBER_OF_COLUMNS) As String

        ' These types and sizes limit what an insert can store: login and back-office ids up to 14
        ' characters, and the message up to 1020.
        arrColumn(ORDERTRADEMESSAGE.OTMID) = f_OTMID & " bigint NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMUSID) = f_OTMUSID & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = f_OTMUSBackOfficeId & " varchar(14) NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMExchangeId) = f_OTMExchangeId & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMMarketId) = f_OTMMarketId & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMSegmentId) = f_OTMSegmentId & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMBuySell) = f_OTMBuySell & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMMessageType) = f_OTMMessageType & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMMessage) = f_OTMMessage & " varchar(1020)  NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMCreatedBy) = f_OTMCreatedBy & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = f_OTMCreatedByLoginId & " varchar(14) NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = f_OTMLastUpdatedBy & " int NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = f_OTMLastUpdatedByLoginId & " varchar(14) NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMField1) = f_OTMField1 & " int NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMField2) = f_OTMField2 & " datetime NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMField3) = f_OTMField3 & " varchar (30) NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMField4) = f_OTMField4 & " varchar (254) NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMRowState) = f_OTMRowState & " int NOT NULL"
        arrColumn(ORDERTRADEMESSAGE.OTMCreatedAt) = f_OTMCreatedAt & " DateTime  NOT NULL"
        ' This column has no nullability clause, so whether it accepts NULL is left to the
        ' database default.
        arrColumn(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = f_OTMLastUpdatedAt & " DATETIME "

        Try
            'Building Create table query
            strSql = GetCreateQuery(TABLE_ORDER_TRADE_MESSAGES, arrColumn, NUMBER_OF_COLUMNS)
            ' An empty query is treated as failure without contacting the database.
            If strSql <> "" Then
                Return CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strSql, DATABASE_TRANSACTION, TABLE_ORDER_TRADE_MESSAGES)
            Else
                Return False
            End If

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Returns True without touching the connection unless pblnCheckTable is set. With the check, a
    ''' Nothing connection is first opened through OpenUserSpecificDatabase; because the parameter
    ''' is ByRef, the caller receives that connection. The table is then created if it is missing.
    ''' False means the connection could not be obtained, the creation failed, or an exception was
    ''' logged.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, "")
                If Not (pobjConnection Is Nothing) Then
                    If Not DoesTableExist(TABLE_ORDER_TRADE_MESSAGES, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
                ' Reached only when the connection is still Nothing after the open attempt.
                Return False
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the column names in the same index order as CreateTable, so GetInsertQuery can pair
    ''' strColumn(i) with strValues(i).
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim arrColumn(NUMBER_OF_COLUMNS) As String

        arrColumn(ORDERTRADEMESSAGE.OTMID) = f_OTMID
        arrColumn(ORDERTRADEMESSAGE.OTMUSID) = f_OTMUSID
        arrColumn(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = f_OTMUSBackOfficeId
        arrColumn(ORDERTRADEMESSAGE.OTMExchangeId) = f_OTMExchangeId
        arrColumn(ORDERTRADEMESSAGE.OTMMarketId) = f_OTMMarketId
        arrColumn(ORDERTRADEMESSAGE.OTMSegmentId) = f_OTMSegmentId
        arrColumn(ORDERTRADEMESSAGE.OTMBuySell) = f_OTMBuySell
        arrColumn(ORDERTRADEMESSAGE.OTMMessageType) = f_OTMMessageType
        arrColumn(ORDERTRADEMESSAGE.OTMMessage) = f_OTMMessage
        arrColumn(ORDERTRADEMESSAGE.OTMCreatedBy) = f_OTMCreatedBy
        arrColumn(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = f_OTMCreatedByLoginId
        arrColumn(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = f_OTMLastUpdatedBy
        arrColumn(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = f_OTMLastUpdatedByLoginId
        arrColumn(ORDERTRADEMESSAGE.OTMField1) = f_OTMField1
        arrColumn(ORDERTRADEMESSAGE.OTMField2) = f_OTMField2
        arrColumn(ORDERTRADEMESSAGE.OTMField3) = f_OTMField3
        arrColumn(ORDERTRADEMESSAGE.OTMField4) = f_OTMField4
        arrColumn(ORDERTRADEMESSAGE.OTMRowState) = f_OTMRowState
        arrColumn(ORDERTRADEMESSAGE.OTMCreatedAt) = f_OTMCreatedAt
        arrColumn(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = f_OTMLastUpdatedAt


        Return arrColumn
    End Function

    ''' <summary>
    ''' Writes one message row, using an id taken from MaxMessageId. The first call in the process,
    ''' or the first after a failed insert, reads MAX(OTMId) from the table; every call then adds 1.
    ''' With 41 as the current maximum, the next rows get 42, 43 and so on without further queries.
    ''' The first element of pstrCurrentOrderTrade selects the order or trade layout. Any exception
    ''' is swallowed and gives False.
    ''' </summary>
    Public Function InsertOrderTradeMessage(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCurrentOrderTrade As String(), ByVal pstrHumanReadbleMessage As String, ByRef pobjCommand As SqlClient.SqlCommand) As Boolean

        Dim lngOrderTradeMessageId As Long

        Dim strSQl As String
        Dim strColumn As String()
        Dim strValues(NUMBER_OF_COLUMNS) As String

        ' Gets the Max of the field
        Try

            ' Zero triggers a reload. If GetMaxOTMId throws, the counter stays 0 and the next call
            ' tries again.
            If MaxMessageId = 0 Then MaxMessageId = GetMaxOTMId(pobjConnection)
            MaxMessageId = MaxMessageId + 1
            lngOrderTradeMessageId = MaxMessageId
            ' An identifier other than the order stream, the trade stream or "51" fills nothing,
            ' so the row from the previous call is reused. On an instance never filled, the next
            ' line throws on Nothing and the method returns False.
            Select Case pstrCurrentOrderTrade(0)
                Case Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM
                    FillFromOrder(pstrCurrentOrderTrade)
                Case Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM, "51"
                    FillFromTrade(pstrCurrentOrderTrade)
            End Select
            ' Set after the fill because both fill methods allocate a new array and leave the id
            ' and message empty.
            CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMID) = lngOrderTradeMessageId
            CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessage) = pstrHumanReadbleMessage

            strColumn = GetNames()

            ' Each value goes through the converter that matches its column's type. The results
            ' are SQL text placed straight into the insert statement.
            strValues(ORDERTRADEMESSAGE.OTMID) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMID))
            strValues(ORDERTRADEMESSAGE.OTMUSID) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSID))
            strValues(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId))
            strValues(ORDERTRADEMESSAGE.OTMExchangeId) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMExchangeId))
            strValues(ORDERTRADEMESSAGE.OTMMarketId) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMarketId))
            strValues(ORDERTRADEMESSAGE.OTMSegmentId) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMSegmentId))
            strValues(ORDERTRADEMESSAGE.OTMBuySell) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMBuySell))
            strValues(ORDERTRADEMESSAGE.OTMMessageType) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessageType))
            strValues(ORDERTRADEMESSAGE.OTMMessage) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessage))
            strValues(ORDERTRADEMESSAGE.OTMCreatedBy) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedBy))
            ' CreatedByLoginId is NOT NULL in the table, so an empty login id falls back to the
            ' back-office id. A Nothing value throws here instead, and the method returns False.
            If CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId).Length > 0 Then
                strValues(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId))
            Else
                strValues(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId))
            End If
            strValues(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedBy))
            strValues(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId))
            strValues(ORDERTRADEMESSAGE.OTMField1) = GetSQLNumericValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField1))
            strValues(ORDERTRADEMESSAGE.OTMField2) = GetSQLITEDateValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField2))
            strValues(ORDERTRADEMESSAGE.OTMField3) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField3))
            strValues(ORDERTRADEMESSAGE.OTMField4) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField4))
            strValues(ORDERTRADEMESSAGE.OTMRowState) = GetSQLStringValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMRowState))
            strValues(ORDERTRADEMESSAGE.OTMCreatedAt) = GetSQLITEDateValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedAt))
            strValues(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = GetSQLITEDateValue(CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedAt))

            ' Build the Insert query and execute it
            strSQl = GetInsertQuery(TABLE_ORDER_TRADE_MESSAGES, strColumn, strValues, NUMBER_OF_COLUMNS, True)
            If strSQl <> "" Then
                ' Resetting to 0 makes the next call re-read the maximum from the table rather
                ' than continue the in-memory count. An exception instead of a False result leaves
                ' the counter already advanced.
                If Not ExecuteInsertQuery(pobjConnection, strSQl, pobjCommand, False) Then
                    MaxMessageId = 0
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        Finally


        End Try

    End Function

    ''' <summary>
    ''' Returns 0 for an empty table, because MAX gives NULL and that arrives as DBNull. It also
    ''' returns 0 for a Nothing result, and passes any error to the caller. The first id is then 1.
    ''' </summary>
    Private Shared Function GetMaxOTMId(ByRef pobjConnection As SqlClient.SqlConnection) As Long
        Dim objCommand As SqlClient.SqlCommand = Nothing
        Dim objResult As Object = Nothing


        Try

            objCommand = pobjConnection.CreateCommand

            With objCommand
                ' The query names the column as the literal OTMId rather than through f_OTMID.
                .CommandText = "SELECT Max(OTMId) FROM " & TABLE_ORDER_TRADE_MESSAGES
                objResult = .ExecuteScalar
            End With

            If objResult Is Nothing Then
                Return 0
            ElseIf objResult IsNot DBNull.Value Then
                ' The column is bigint, so the scalar converts to Long.
                Return CType(objResult, Long)
            End If

        Catch ex As Exception
            Throw

        Finally
            ' The command is disposed on every path, including the rethrow.
            If objCommand IsNot Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Copies an order record into a fresh row array, mapping each order field index to its column.
    ''' The message type is always the order-confirmation constant. The id and message columns are
    ''' left for InsertOrderTradeMessage to set.
    ''' </summary>
    Private Sub FillFromOrder(ByVal pstrMessageArr As String())

        CurrentOrderTradeMessage = New String(NUMBER_OF_COLUMNS) {}

        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSID) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.USER_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.CLIENT_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMExchangeId) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.EXCHANGE_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMarketId) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.MARKET_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMSegmentId) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.SEGMENT_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMBuySell) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.SIDE)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessageType) = CStr(InteractiveOrders.Constants.OrderMessageTypes.ORDER_CONFIRMATION_MESSAGE)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedBy) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.CREATED_BY)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.CREATED_BY_LOGIN_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.LAST_UPDATED_BY)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.LAST_UPDATED_BY_LOGIN_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField1) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.USER_QUOTATION_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField2) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.QUOTATION_DATETIME)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField3) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.QUOTATION_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField4) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.CROSS_QUOTATION_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMRowState) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.ROW_STATE)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedAt) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.CREATED_AT)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = pstrMessageArr(InteractiveOrders.Constants.OrderValues.LAST_UPDATED_AT)


    End Sub

    ''' <summary>
    ''' Applies the same mapping to trade records, using the trade field indices. The message type
    ''' is always TRADE_AFTER_MARKET_HOURS_MESSAGE, for every trade passed in. As with orders, the
    ''' id and message columns stay empty here.
    ''' </summary>
    Private Sub FillFromTrade(ByVal pstrMessageArr As String())

        CurrentOrderTradeMessage = New String(NUMBER_OF_COLUMNS) {}

        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSID) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.USER_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMUSBackOfficeId) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.CLIENT_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMExchangeId) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.EXCHANGE_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMarketId) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.MARKET_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMSegmentId) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.SEGMENT_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMBuySell) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.SIDE)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMMessageType) = CStr(InteractiveTrades.Constants.TradeMessageTypes.TRADE_AFTER_MARKET_HOURS_MESSAGE)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedBy) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.CREATED_BY)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedByLoginId) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.CREATED_BY_LOGIN_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedBy) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.LAST_UPDATED_BY)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedByLoginId) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.LAST_UPDATED_BY_LOGIN_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField1) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.USER_QUOTATION_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField2) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.QUOTATION_DATETIME)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField3) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.QUOTATION_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMField4) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.CROSS_QUOTATION_ID)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMRowState) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.ROW_STATE)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMCreatedAt) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.CREATED_AT)
        CurrentOrderTradeMessage(ORDERTRADEMESSAGE.OTMLastUpdatedAt) = pstrMessageArr(InteractiveTrades.Constants.TradeValues.LAST_UPDATED_AT)


    End Sub


End Class
