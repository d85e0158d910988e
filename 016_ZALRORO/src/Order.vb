Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Data.SqlClient
Imports Utilities.LocalDbUtilitySQL
Imports Infrastructure
Imports Constants
Imports RecordSplitter

''' <summary>
''' The orders of the user's transaction database, kept like Trade keeps the trades: one order row
''' is loaded into CurrentOrder, slot n holding column n-1, and read with GetFieldValue using the
''' OrderConstants slots.
''' </summary>
Public Class Order

    ''' <summary>
    ''' The trading date the order messages count their days from. It starts as this machine's
    ''' date; the terminal may set the server's date.
    ''' </summary>
    Public Shared SERVER_DATE As Date = Date.Today

    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private CurrentOrder() As String

    ''' <summary>
    ''' Column definitions in OrderConstants order; the name is the text before the first space.
    ''' </summary>
    Private Shared ReadOnly COLUMNS() As String = { _
        OrderBean.f_Id & " bigint PRIMARY KEY CLUSTERED", OrderBean.f_Source & " int NOT NULL", OrderBean.f_Market & " int NOT NULL", _
        OrderBean.f_Segment & " int", OrderBean.f_NseToken & " bigint", OrderBean.f_ZalvitroToken & " bigint", OrderBean.f_Token & " bigint NOT NULL", _
        OrderBean.f_IsIn & " varchar(30)", OrderBean.f_Identifier & " varchar(30)", OrderBean.f_InstrumentType & " varchar(14)", _
        OrderBean.f_Symbol & " varchar(14) NOT NULL", OrderBean.f_Series & " varchar(2)", OrderBean.f_ExpiryDate & " bigint", _
        OrderBean.f_StrikePrice & " bigint", OrderBean.f_OptionType & " varchar(2)", OrderBean.f_LogTime & " bigint", _
        OrderBean.f_AlphaChar & " varchar(2)", OrderBean.f_TransactionCode & " int NOT NULL", OrderBean.f_ErrorCode & " int NOT NULL", _
        OrderBean.f_UsId & " bigint NOT NULL", OrderBean.f_UsLoginId & " varchar(30)", OrderBean.f_USBackOfficeId & " varchar(30)", _
        OrderBean.f_SubmitStatus & " int", OrderBean.f_OrderNumber & " bigint NOT NULL", OrderBean.f_BookType & " int", _
        OrderBean.f_BuySellIndicator & " int NOT NULL", OrderBean.f_Volume & " bigint NOT NULL", OrderBean.f_VolumeRemaining & " bigint NOT NULL", _
        OrderBean.f_DisclosedVolume & " bigint", OrderBean.f_DisclosedVolumeRemaining & " bigint", OrderBean.f_MinimumVolume & " bigint", _
        OrderBean.f_VolumeFilledToday & " bigint", OrderBean.f_Price & " bigint", OrderBean.f_TriggerPrice & " bigint", _
        OrderBean.f_Flags & " int", OrderBean.f_Broker & " varchar(14)", OrderBean.f_TraderId & " varchar(50)", _
        OrderBean.f_BranchId & " int", OrderBean.f_Remarks & " varchar(254)", OrderBean.f_EntryDateTime & " bigint", _
        OrderBean.f_LastModifiedDateTime & " bigint", OrderBean.f_ParticipantType & " varchar(2)", OrderBean.f_CompetitorPeriod & " int", _
        OrderBean.f_SolicitorPeriod & " int", OrderBean.f_ModifiedCancelledBy & " varchar(2)", OrderBean.f_ReasonCode & " int", _
        OrderBean.f_AuctionNumber & " int", OrderBean.f_CounterPartyBroker & " varchar(14)", OrderBean.f_SuspendedSecurity & " varchar(2)", _
        OrderBean.f_GoodTillDate & " bigint", OrderBean.f_GoodTillTime & " bigint", OrderBean.f_Settlor & " varchar(14)", _
        OrderBean.f_ProClientIndicator & " int", OrderBean.f_SettlementPeriod & " int", OrderBean.f_CaLevel & " int", _
        OrderBean.f_OpenClose & " varchar(2)", OrderBean.f_CoverUnCover & " varchar(2)", OrderBean.f_GiveUpFlag & " varchar(2)", _
        OrderBean.f_Purpose & " int", OrderBean.f_AdminUsId & " bigint", OrderBean.f_AdminUSBackOfficeId & " varchar(30)", _
        OrderBean.f_Reason & " varchar(254)", OrderBean.f_Status & " int", OrderBean.f_ExpectedApproverId & " bigint", _
        OrderBean.f_ActualApproverId & " bigint", OrderBean.f_ApproverRemarks & " varchar(254)", OrderBean.f_IntuitionalClient & " varchar(30)", _
        OrderBean.f_CreatedBy & " bigint", "OECreatedByLoginId varchar(30)", OrderBean.f_CreatedAt & " datetime", _
        OrderBean.f_LastUpdatedBy & " bigint", "OELastUpdatedByLoginId varchar(30)", OrderBean.f_LastUpdatedAt & " datetime", _
        OrderBean.f_Field1 & " bigint", OrderBean.f_Field2 & " datetime", OrderBean.f_Field3 & " varchar(30)", _
        OrderBean.f_Field4 & " varchar(254)", OrderBean.f_RowState & " int NOT NULL", "OEErrorMessage varchar(254)"}

    ''' <summary>
    ''' Nothing when no order is loaded or the index is past the end.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintOrderField As Integer) As String
        If Not CurrentOrder Is Nothing AndAlso CurrentOrder.Length > pintOrderField Then
            Return CurrentOrder(pintOrderField)
        End If
        Return Nothing
    End Function

    Public WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = value
        End Set
    End Property

    ''' <summary>
    ''' Column names in OrderConstants slots (slot 0 empty).
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim arrNames(OrderConstants.SIZE) As String
        For i As Integer = 1 To OrderConstants.SIZE
            arrNames(i) = COLUMNS(i - 1).Split(" "c)(0)
        Next
        Return arrNames
    End Function

    ''' <summary>
    ''' Creates the Orders table, plus an index on the order number that the lookups filter on.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            If CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, _
                                       "CREATE TABLE " & General.TABLE_ORDERS & " ( " & String.Join(", ", COLUMNS) & " )", _
                                       General.DATABASE_TRANSACTION, General.TABLE_ORDERS) Then
                Using objCommand As SqlCommand = pobjConnection.CreateCommand
                    objCommand.CommandText = "CREATE INDEX IDX_OEOrdernumber ON " & General.TABLE_ORDERS & "(" & OrderBean.f_OrderNumber & ")"
                    objCommand.ExecuteNonQuery()
                End Using
                Return True
            End If
            Return False
        Catch ex As Exception
            Logger.WriteLog("Error in Order CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the Orders table when it is absent. Does nothing and returns True unless
    ''' pblnCheckTable is True. A Nothing connection is opened here and handed back to the caller.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, General.DATABASE_TRANSACTION, pstrAppPath, "")
                End If
                If Not pobjConnection Is Nothing AndAlso Not DoesTableExist(General.TABLE_ORDERS, pobjConnection) Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in Order OpenTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The newest row (highest OEID) of each order number, leaving out modification and
    ''' cancellation requests and rejections, joined by commas. No order gives "0", which matches
    ''' no row in the callers' "OEID IN ( ... )"; errors are logged and give "0" too.
    ''' </summary>
    Public Shared Function GetOrderIdsToBeDisplayed(ByRef pobjConnection As SqlConnection) As String
        Dim lobjIds As New StringBuilder
        Try
            Using objCommand As SqlCommand = pobjConnection.CreateCommand
                objCommand.CommandText = "SELECT MAX(" & OrderBean.f_Id & ") FROM " & General.TABLE_ORDERS & _
                    " WHERE " & OrderBean.f_TransactionCode & " NOT IN ( @ModRequest, @ModRejection, @CancelRequest, @CancelRejection ) GROUP BY " & OrderBean.f_OrderNumber
                objCommand.Parameters.AddWithValue("@ModRequest", StockConstants.ORDER_MODIFICATION_REQUEST)
                objCommand.Parameters.AddWithValue("@ModRejection", StockConstants.ORDER_MODIFICATION_REJECTION)
                objCommand.Parameters.AddWithValue("@CancelRequest", StockConstants.ORDER_CANCELLATION_REQUEST)
                objCommand.Parameters.AddWithValue("@CancelRejection", StockConstants.ORDER_CANCELLATION_REJECTION)
                Using rdr As SqlDataReader = objCommand.ExecuteReader()
                    Do While rdr.Read()
                        If lobjIds.Length > 0 Then lobjIds.Append(",")
                        lobjIds.Append(CStr(rdr.GetValue(0)))
                    Loop
                End Using
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in GetOrderIdsToBeDisplayed : " & ex.Message)
        End Try
        If lobjIds.Length = 0 Then Return "0"
        Return lobjIds.ToString
    End Function

    ''' <summary>
    ''' Loads into CurrentOrder the newest row (highest OEID) of one order number on one exchange,
    ''' market and token. Remarks that are not empty must match, and pblnLiveOnly keeps to rows with
    ''' OEROWSTATE &gt; 0. The trade id, transaction code and broker id of the trade that asks are
    ''' not part of the match. With no
    ''' match CurrentOrder is emptied, so GetFieldValue gives Nothing. Returns whether a row was
    ''' loaded.
    ''' </summary>
    Public Function SetCurrentOrderUsingOrderNumber(ByRef pobjConnection As SqlConnection, _
                                                    ByVal plngUserIdForConnection As Long, _
                                                    ByVal plngTRId As Long, _
                                                    ByVal plngOrderNumber As Long, _
                                                    ByVal pintExchange As Integer, _
                                                    ByVal pintMarket As Integer, _
                                                    ByVal plngToken As Long, _
                                                    ByVal pintTransactionCode As Integer, _
                                                    ByVal pstrBrokerId As String, _
                                                    ByVal pstrRemarks As String, _
                                                    ByVal pblnLiveOnly As Boolean) As Boolean
        Dim sqlQuery As New StringBuilder
        CurrentOrder = Nothing
        Try
            sqlQuery.Append("SELECT * FROM ").Append(General.TABLE_ORDERS)
            sqlQuery.Append(" WHERE ").Append(OrderBean.f_OrderNumber).Append(" = @OrderNumber")
            sqlQuery.Append(" AND ").Append(OrderBean.f_Source).Append(" = @Exchange")
            sqlQuery.Append(" AND ").Append(OrderBean.f_Market).Append(" = @Market")
            sqlQuery.Append(" AND ").Append(OrderBean.f_Token).Append(" = @Token")
            If Not String.IsNullOrEmpty(pstrRemarks) Then sqlQuery.Append(" AND ").Append(OrderBean.f_Remarks).Append(" = @Remarks")
            If pblnLiveOnly Then sqlQuery.Append(" AND ").Append(OrderBean.f_RowState).Append(" > 0")
            sqlQuery.Append(" ORDER BY ").Append(OrderBean.f_Id).Append(" DESC")

            Using objCommand As SqlCommand = pobjConnection.CreateCommand
                objCommand.CommandText = sqlQuery.ToString
                objCommand.Parameters.AddWithValue("@OrderNumber", plngOrderNumber)
                objCommand.Parameters.AddWithValue("@Exchange", pintExchange)
                objCommand.Parameters.AddWithValue("@Market", pintMarket)
                objCommand.Parameters.AddWithValue("@Token", plngToken)
                objCommand.Parameters.AddWithValue("@Remarks", If(pstrRemarks, ""))
                Using rdr As SqlDataReader = objCommand.ExecuteReader()
                    If rdr.Read() Then
                        ReadOrder(rdr)
                        Return True
                    End If
                End Using
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in SetCurrentOrderUsingOrderNumber : " & ex.Message)
        End Try
        Return False
    End Function

    Private Sub ReadOrder(ByVal rdr As SqlDataReader)
        ReDim CurrentOrder(OrderConstants.SIZE)
        For i As Integer = 1 To OrderConstants.SIZE
            CurrentOrder(i) = GetStringValue(rdr(i - 1))
        Next
    End Sub

    ''' <summary>
    ''' Formats one stored order for editing, as the server's pre-edit answer: a header record, a
    ''' record holding 1, a row of column names and a row of values in the same order. Returns the
    ''' not-found text when the OEID is absent, and an empty string on error.
    ''' </summary>
    Public Function GetPreEditOrderUsingOrderId(ByRef pobjConnection As SqlConnection, ByVal plngOrderId As Long) As String
        Dim strQuery As New StringBuilder
        Try
            CurrentOrder = Nothing
            Using objCommand As SqlCommand = pobjConnection.CreateCommand
                objCommand.CommandText = "SELECT * FROM " & General.TABLE_ORDERS & " WHERE " & OrderBean.f_Id & " = @Id"
                objCommand.Parameters.AddWithValue("@Id", plngOrderId)
                Using rdr As SqlDataReader = objCommand.ExecuteReader()
                    If rdr.Read() Then ReadOrder(rdr)
                End Using
            End Using
            If CurrentOrder Is Nothing Then Return "1|Order Does Not Exists in ZALRORO|"

            strQuery.Append("0").Append(StockConstants.COLUMNSEPARATOR).Append(StockConstants.COLUMNSEPARATOR).Append(StockConstants.RECORDSEPARATOR)
            strQuery.Append("1").Append(StockConstants.COLUMNSEPARATOR).Append(StockConstants.RECORDSEPARATOR)
            Dim arrNames() As String = GetNames()
            For i As Integer = 1 To OrderConstants.SIZE
                If i > 1 Then strQuery.Append(StockConstants.COLUMNSEPARATOR)
                strQuery.Append(arrNames(i))
            Next
            strQuery.Append(StockConstants.RECORDSEPARATOR)
            For i As Integer = 1 To OrderConstants.SIZE
                If i > 1 Then strQuery.Append(StockConstants.COLUMNSEPARATOR)
                strQuery.Append(CurrentOrder(i))
            Next
            Return strQuery.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in GetPreEditOrderUsingOrderId : " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The highest OEID stored; an empty table, or any error, gives 0.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        Try
            Using objCommand As SqlCommand = pobjConnection.CreateCommand
                objCommand.CommandText = "SELECT MAX(" & OrderBean.f_Id & ") FROM " & General.TABLE_ORDERS
                Dim objValue As Object = objCommand.ExecuteScalar
                If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
                Return CLng(objValue)
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in Order.GetMAXId : " & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fetches the user's orders after pstrStartOrderIndex (up to pstrLastOrderIndex when given) from
    ''' the server, as Trade.PerformDeltaDownload fetches the trades, and stores them with SetOrder:
    ''' a batch as full as gintDeltaBatchSize asks again from the last OEID stored. False when the
    ''' answer's header is not 0 or the tries run out.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, _
                                         ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, _
                                         ByVal plngUserId As Long, _
                                         ByVal pstrStartOrderIndex As String, _
                                         ByVal pstrLastOrderIndex As String, _
                                         ByRef plngCount As Long) As Boolean
        Dim strParams() As String = {OrderBean.f_Id, "To" & OrderBean.f_Id, StockConstants.PARAMDELTABATCHSIZE}
        Dim strValues() As String = {pstrStartOrderIndex, pstrLastOrderIndex, CStr(modGlobal.gintDeltaBatchSize)}
        Dim intMaxCount As Integer = modGlobal.gintDeltaMaxTries
        Do
            Try
                Dim strResult As String = pobjGetDataForStocks.GetDataFromServer(Constants.OrderConstants.URL_DELTA_DOWNLOAD_ORDERS, strParams, strValues, False, Nothing)
                Dim objRecordHelper As New RecordHelper(strResult)
                If Not objRecordHelper.getField(0, 0).Equals("0") Then Return False
                SetOrder(pobjConnection, plngUserId, strResult, plngCount)
                If modGlobal.gintDeltaBatchSize = 0 OrElse Int32.Parse(objRecordHelper.getField(0, 2)) < modGlobal.gintDeltaBatchSize Then Return True
                strValues(0) = CurrentOrder(OrderConstants.Id)
                intMaxCount = modGlobal.gintDeltaMaxTries
            Catch ex As Exception
                Logger.WriteLog("Error in Order PerformDeltaDownload : " & ex.Message)
                intMaxCount = intMaxCount - 1
                If intMaxCount <= 0 Then Return False
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Stores the orders of a server message: a header record starting with 0 is dropped, then each
    ''' record of more than one field is an order whose field n is slot n (OrderConstants), inserted
    ''' into Orders with its message and counted. A record that cannot be inserted is logged and the
    ''' rest go on.
    ''' </summary>
    Public Function SetOrder(ByRef pobjConnection As SqlConnection, _
                             ByVal plngUserIdForConnection As Long, _
                             ByVal pstrOrderMessage As String, _
                             ByRef plngCount As Long) As Boolean
        If pstrOrderMessage.StartsWith("0" & StockConstants.COLUMNSEPARATOR) Then
            Dim intIndex As Integer = pstrOrderMessage.IndexOf(StockConstants.RECORDSEPARATOR)
            pstrOrderMessage = If(intIndex < 0, "", pstrOrderMessage.Substring(intIndex + 1))
        End If
        Dim objRecordHelper As New RecordHelper(pstrOrderMessage)
        Dim arrNames() As String = GetNames()
        For i As Integer = 0 To objRecordHelper.getRecords.Length - 1
            If objRecordHelper.getRecord(i).Length > 1 Then
                ReDim CurrentOrder(OrderConstants.SIZE)
                CurrentOrder(0) = objRecordHelper.getField(i, 0)
                Try
                    Using objCommand As SqlCommand = pobjConnection.CreateCommand
                        For intField As Integer = 1 To OrderConstants.SIZE
                            If intField < objRecordHelper.getRecord(i).Length Then CurrentOrder(intField) = objRecordHelper.getField(i, intField)
                            Dim objValue As Object = DBNull.Value
                            If Not String.IsNullOrEmpty(CurrentOrder(intField)) Then
                                objValue = CurrentOrder(intField)
                                If COLUMNS(intField - 1).EndsWith(" datetime") Then objValue = DateTime.ParseExact(CurrentOrder(intField), "dd-MM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                            End If
                            objCommand.Parameters.AddWithValue("@P" & intField, objValue)
                        Next
                        objCommand.CommandText = "INSERT INTO " & General.TABLE_ORDERS & " (" & String.Join(", ", arrNames, 1, OrderConstants.SIZE) & _
                            ") VALUES (@P" & String.Join(", @P", Enumerable.Range(1, OrderConstants.SIZE)) & ")"
                        objCommand.ExecuteNonQuery()
                    End Using
                    SaveOrderMessage(pobjConnection, plngUserIdForConnection)
                    plngCount = plngCount + 1
                Catch ex As Exception
                    Logger.WriteLog("Error in SetOrder : " & ex.Message)
                End Try
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Keeps the message of the order just stored (OrderMessageProcessor) in the local log
    ''' (OrderTradeMessage), as Trade keeps its trades'; a transaction code with no message keeps none.
    ''' </summary>
    Private Sub SaveOrderMessage(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long)
        Try
            Dim objOrderMessageProcessor As New OrderMessageProcessor
            objOrderMessageProcessor.SetOrderMessage(CurrentOrder)
            Dim strOrderMessage As String = objOrderMessageProcessor.GetMessage()
            If strOrderMessage = "" Then Return
            OrderTradeMessage.OpenTable(pobjConnection, plngUserIdForConnection, "", False)
            Dim objOrderTradeMessage As New OrderTradeMessage
            objOrderTradeMessage.InsertOrderTradeMessage(pobjConnection, plngUserIdForConnection, CurrentOrder, strOrderMessage, Nothing)
        Catch ex As Exception
            Logger.WriteLog("Error in SaveOrderMessage : " & ex.Message)
        End Try
    End Sub

End Class

Module OrderColumns

    ''' <summary>
    ''' Slot layout of CurrentOrder. Slot 0 is unused; slots 1 to 79 follow the Orders columns in
    ''' CREATE TABLE order, because rows are read back with SELECT * into slot n from column n-1.
    ''' It stands in a module so that 016's unqualified OrderConstants (Trade) finds it before the
    ''' imported Constants.OrderConstants, which other parts keep reading.
    ''' </summary>
    Public Enum OrderConstants
        Id = 1
        Source
        Market
        Segment
        NSEToken
        ZALVITROToken
        Token
        ISIN
        Identifier
        InstrumentType
        Symbol
        Series
        ExpiryDate
        StrikePrice
        OptionType
        LogTime
        AlphaChar
        TransactionCode
        OrdErrorCode
        UsId
        UsLoginId
        USBackOfficeId
        SubmitStatus
        OrderNumber
        BookType
        BuySellindicator
        Volume
        VolumeRemaining
        DisclosedVolume
        DisclosedVolumeRemaining
        MinimumVolume
        VolumeFilledToday
        Price
        TriggerPrice
        Flags
        BrokerId
        TraderId
        BranchId
        Remarks
        EntryDateTime
        LastModifiedDateTime
        ParticipantType
        CompetitorPeriod
        SolicitorPeriod
        ModifiedCancelledBy
        ReasonCode
        AuctionNumber
        CounterPartyBroker
        SuspendedSecurity
        GoodTillDate
        GoodTillTime
        Settlor
        ProClientIndicator
        SettlementPeriod
        CaLevel
        OpenClose
        CoverUnCover
        GiveUpFlag
        Purpose
        AdminUsId
        SSOL
        Reason
        Status
        ExpectedApproverId
        ActualApproverId
        ApproverRemarks
        IntuitionalClient
        CreatedBy
        CreatedByLoginId
        CreatedAt
        LastUpdatedBy
        LastUpdatedByLoginId
        LastUpdatedAt
        Field1
        Field2
        Field3
        Field4
        RowState
        ErrorMessage
        SIZE = 79
    End Enum

End Module
