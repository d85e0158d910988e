' Tracks the last traded price and close price per instrument from market broadcast messages.
' SaveLTP_FromBroadCast maps one broadcast field array into MarketByPriceValues, deriving the
' segment and scaling prices to whole numbers. It then stores both prices in the shared
' mobjLTPDataHash cache and upserts the table row, trying an update and inserting when nothing was
' updated. GetLTP reads the cache first and queries the table only in DB mode. GetKey and
' GetSaveStatement read the instance array that SaveLTP_FromBroadCast fills, so that method must
' run before them.
Imports System.Data.SqlClient
Imports Utilities
Imports Utilities.LocalDbUtilitySQL
Imports Infrastructure
Imports System.Text

Public Class CurrentMarketByPrice
    Public Const CURRENT_MARKET_BY_PRICE As String = "CurrentMarketByPrice"

    ''' <summary>
    ''' Count of columns stored in the table (slots 1 to 6). The close price in slot 7 goes only
    ''' into the cache and is never written to the table.
    ''' </summary>
    Public Const NUMBER_OF_COLUMNS As Integer = 6
    ''' <summary>
    ''' Values of the instrument being saved, indexed by CurrentMarketByPriceFields.
    ''' SaveLTP_FromBroadCast sizes it to 8 slots, 0 to 7, with slot 0 unused; Values can also
    ''' replace it. Calls on one instance must not overlap, because only the shared cache is locked
    ''' and each save overwrites this array.
    ''' </summary>
    Private MarketByPriceValues() As String
    Public Structure structLTPValues
        ''' <summary>
        ''' Ltp Table have a Real type column 
        ''' But Struct variable can't declare as Real so added variables in DECIMAL
        ''' </summary>
        ''' <remarks></remarks>
        Public LTP As Decimal
        ''' <summary>
        ''' Both prices hold the scaled whole-number values made by SaveLTP_FromBroadCast, not the
        ''' prices as received.
        ''' </summary>
        Public ClosePrice As Decimal
    End Structure

    Public Property Values() As String()
        Get
            Return MarketByPriceValues
        End Get
        Set(ByVal value As String())
            MarketByPriceValues = value
        End Set
    End Property
    ''' <summary>
    ''' Builds the cache key token-exchange-market from slots 1, 2 and 3, so token 500, exchange 1
    ''' and market 2 give "500-1-2". Only an 8-slot array, as made by SaveLTP_FromBroadCast, yields
    ''' a key; any other length or Nothing gives an empty string. The setter ignores its value.
    ''' </summary>
    Public Property GetKey() As String
        Get
            If MarketByPriceValues IsNot Nothing Then
                If MarketByPriceValues.Length = 8 Then
                    Return (MarketByPriceValues(1) & "-" & MarketByPriceValues(2) & "-" & MarketByPriceValues(3))
                Else
                    Return ("")
                End If
            Else
                Return ("")
            End If
        End Get
        Set(ByVal value As String)

        End Set
    End Property

#Region "Table Creation Code"
    ''' <summary>
    ''' Shared across all instances. Keys are token-exchange-market without segment, so saves
    ''' differing only in segment share one entry. Every read and write here takes SyncLock on the
    ''' dictionary itself.
    ''' </summary>
    Public Shared mobjLTPDataHash As New System.Collections.Generic.Dictionary(Of String, structLTPValues)
    ''' <summary>
    ''' Only with pblnCheckTable True does it open a missing connection, passing mstrAppPath, and
    ''' create the table when it is absent. A connection still Nothing after opening falls through
    ''' to True; exceptions are logged and give False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable = True Then
                If pobjConnection Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    If Utilities.LocalDbUtilitySQL.DoesTableExist(CURRENT_MARKET_BY_PRICE, pobjConnection) = False Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Passed to OpenUserSpecificDatabase by OpenTable, so it should be set before OpenTable is
    ''' called with checking on and no connection.
    ''' </summary>
    Public Shared mstrAppPath As String
    ''' <summary>
    ''' Defines six columns in slots 1 to 6 and passes NUMBER_OF_COLUMNS, so slot 7 of the array is
    ''' never used. An empty query or an exception gives False.
    ''' </summary>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim strColumnNames(7) As String
        strColumnNames(1) = "CMBPToken bigint NOT NULL"
        strColumnNames(2) = "CMBPExchange int NOT NULL"
        strColumnNames(3) = "CMBPMarket int NOT NULL"
        strColumnNames(4) = "CMBPSegment int NOT NULL"
        strColumnNames(5) = "CMBPLastTradePrice bigint NOT NULL"
        strColumnNames(6) = "CMBPLastTradeTime datetime "
        Try
            Dim strCreateQuery As String
            strCreateQuery = LocalDbUtilitySQL.GetCreateQuery(CURRENT_MARKET_BY_PRICE, strColumnNames, NUMBER_OF_COLUMNS)
            If strCreateQuery <> "" Then
                Return (LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, Constants.General.DATABASE_TRANSACTION, CURRENT_MARKET_BY_PRICE))
            Else
                Return (False)
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Insert, Update, Select"
    ''' <summary>
    ''' Column names at the CurrentMarketByPriceFields indexes, matching the definitions in
    ''' CreateTable; slot 0 stays Nothing.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strColumnNames(6) As String
        strColumnNames(CurrentMarketByPriceFields.CMBPToken) = "CMBPToken"
        strColumnNames(CurrentMarketByPriceFields.CMBPExchange) = "CMBPExchange"
        strColumnNames(CurrentMarketByPriceFields.CMBPMarket) = "CMBPMarket"
        strColumnNames(CurrentMarketByPriceFields.CMBPSegment) = "CMBPSegment"
        strColumnNames(CurrentMarketByPriceFields.CMBPLastTradePrice) = "CMBPLastTradePrice"
        strColumnNames(CurrentMarketByPriceFields.CMBPLastTradeTime) = "CMBPLastTradeTime"
        Return strColumnNames
    End Function
    ''' <summary>
    ''' Checks the cache under the lock, building the key in the same token-exchange-market order as
    ''' GetKey so values saved by SaveLTP_FromBroadCast are found. On a miss, non-DB mode returns
    ''' zeros. DB mode queries the stored price, sets ClosePrice to 0 and does not cache the result.
    ''' If the query throws, the error is logged and the function ends without a Return, giving a
    ''' structure with both fields zero.
    ''' </summary>
    Public Shared Function GetLTP(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pintToken As Integer, Optional ByVal ISLDBMode As Boolean = False) As structLTPValues
        'this function returns ltp and close price using structLTPValues
        Dim objLTPValues As New structLTPValues
        SyncLock mobjLTPDataHash
            Dim strLtpKey As New StringBuilder
            strLtpKey.Append(pintToken).Append("-").Append(pintExchangeId).Append("-").Append(pintMarketId)
            If mobjLTPDataHash.ContainsKey(strLtpKey.ToString) = True Then
                objLTPValues = mobjLTPDataHash.Item(strLtpKey.ToString)
                Return objLTPValues
            End If
        End SyncLock
        If ISLDBMode Then
            Dim lngLTP As Long = -1
            Try
                'code to fetch Ltp Value from Db
                Dim strSQLSelect As String
                ' Segment is not filtered, so when several rows match, ExecuteScalar takes the
                ' first column of the first row.
                strSQLSelect = "Select CMBPLastTradePrice from " & CURRENT_MARKET_BY_PRICE & " Where CMBPExchange= " & pintExchangeId & " and CMBPMarket =" & pintMarketId & " and CMBPToken =" & pintToken
                Dim objSqlCommand As SqlClient.SqlCommand
                objSqlCommand = pobjConnection.CreateCommand()
                objSqlCommand.CommandType = Data.CommandType.Text
                objSqlCommand.CommandText = strSQLSelect
                ' When no row matches, ExecuteScalar returns Nothing and CLng turns it into 0.
                lngLTP = CLng(objSqlCommand.ExecuteScalar)
                objLTPValues.LTP = lngLTP
                objLTPValues.ClosePrice = 0.0
                Return objLTPValues
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error while fetching LTP for Token" & pintToken & " for exchange " & pintExchangeId & " " & ex.Message)
            End Try
        Else
            objLTPValues.LTP = 0.0
            objLTPValues.ClosePrice = 0.0
            Return objLTPValues
        End If
    End Function
    ''' <summary>
    ''' Formats the six stored values from MarketByPriceValues and returns an insert or an update
    ''' statement. The update matches on token, exchange, market and segment, so a row for the same
    ''' instrument with another segment is not updated and the caller then inserts a new row.
    ''' Exceptions are rethrown to SaveLTP_FromBroadCast, which logs them.
    ''' </summary>
    Private Function GetSaveStatement(ByVal pblnInsert As Boolean) As String
        Dim strSQLStatement As String = Nothing
        Dim strColumnValues(6) As String
        Dim strColumnNames() As String
        strColumnNames = GetNames()
        Try
            strColumnValues(CurrentMarketByPriceFields.CMBPToken) = GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken))
            strColumnValues(CurrentMarketByPriceFields.CMBPExchange) = GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange))
            strColumnValues(CurrentMarketByPriceFields.CMBPMarket) = GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket))
            strColumnValues(CurrentMarketByPriceFields.CMBPSegment) = GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment))
            strColumnValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = GetSQLNumericValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice))
            strColumnValues(CurrentMarketByPriceFields.CMBPLastTradeTime) = GetSQLDateValue(MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradeTime))
            If pblnInsert = True Then
                Return LocalDbUtilitySQL.GetInsertQuery(CURRENT_MARKET_BY_PRICE, strColumnNames, strColumnValues, NUMBER_OF_COLUMNS, True)
            Else
                strSQLStatement = GetUpdateQuery(CURRENT_MARKET_BY_PRICE, strColumnNames, strColumnValues, New Integer() {CurrentMarketByPriceFields.CMBPToken, CurrentMarketByPriceFields.CMBPExchange, CurrentMarketByPriceFields.CMBPMarket, CurrentMarketByPriceFields.CMBPSegment}, NUMBER_OF_COLUMNS, True)
                Return strSQLStatement
            End If
        Catch ex As Exception
            Throw
        End Try

        Return strSQLStatement
    End Function
#End Region

    Private Enum Open_NetPosition_LTPMessage
        SOURCE = 1
        MARKET = 2
        TOKEN = 3
        LASTTRADEPRICE = 4
        SEGMENT = 5
    End Enum

    ''' <summary>
    ''' Positions of fields in the incoming broadcast array, unlike CurrentMarketByPriceFields,
    ''' which are slots in MarketByPriceValues. SaveLTP_FromBroadCast also reads positions 16, 19
    ''' and 39 directly.
    ''' </summary>
    Enum CurrentMarketByPriceMessage
        CMBPToken = 4
        CMBPExchange = 2
        CMBPMarket = 3
        CMBPLastTradePrice = 8
        CMBPLastTradeTime = 13
        CMBPClosePrice = 21
    End Enum

    ''' <summary>
    ''' Slots of MarketByPriceValues and of the column-name and value arrays; CMBPClosePrice (7) is
    ''' kept only for the cache.
    ''' </summary>
    Enum CurrentMarketByPriceFields
        CMBPToken = 1
        CMBPExchange = 2
        CMBPMarket = 3
        CMBPSegment = 4
        CMBPLastTradePrice = 5
        CMBPLastTradeTime = 6
        CMBPClosePrice = 7
    End Enum

    ''' <summary>
    ''' Does nothing when the connection is Nothing, not even a cache update. Otherwise it fills
    ''' MarketByPriceValues, updates the cache and then writes the row. Exceptions are logged with
    ''' message, stack trace and inner message and not rethrown. Because the cache is written before
    ''' the database, a failed write still leaves the new price cached.
    ''' </summary>
    Public Sub SaveLTP_FromBroadCast(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrBroadcastMessage() As String)
        Dim intNumberOfRecordsSaved As Integer
        Dim objCommand As SqlClient.SqlCommand = Nothing
        Dim strSaveStatement As String = Nothing
        Dim ltpValues As New structLTPValues

        Try
            ' A blank trade time is replaced by the current local time, and the caller sees the
            ' change because the array is shared with it.
            If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime).Trim.Length = 0 Then
                pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime) = Format(Now, "dd-MM-yyyy HH:mm:ss")
            End If

            If pobjConnection Is Nothing = False Then
                ReDim MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPToken) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPToken)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPExchange) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPExchange)
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPMarket)
                ' Segment is chosen by market first, then by the instrument text at position 39.
                ' "FUTCOM" and "OPTCOM" are tested before the generic "FUT" and "OPT" prefixes,
                ' otherwise commodity futures and options would land in the plain futures or
                ' options segment. Text matching no test gets the commodity cash segment.
                If MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.MKT_EQUITY_VALUE Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_EQUITY_VALUE
                ElseIf MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.MKT_CURRENCY_VALUE Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_FUTURES_VALUE
                ElseIf pstrBroadcastMessage(39).Trim.ToUpper.StartsWith("COM") Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_CASH_VALUE
                    'Changed the string as commodities are coming as FUTCOM for future and OPTCOM for options
                ElseIf pstrBroadcastMessage(39).Trim.ToUpper = "FUTCOM" Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_FUTURES_VALUE
                ElseIf pstrBroadcastMessage(39).Trim.ToUpper = "OPTCOM" Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_OPTIONS_VALUE
                ElseIf pstrBroadcastMessage(39).Trim.ToUpper().StartsWith("FUT") Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_FUTURES_VALUE
                ElseIf pstrBroadcastMessage(39).Trim.ToUpper().StartsWith("OPT") Then
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_OPTIONS_VALUE
                Else
                    MarketByPriceValues(CurrentMarketByPriceFields.CMBPSegment) = Constants.General.SGT_COMM_CASH_VALUE
                End If
                ' Prices are stored as whole numbers: currency prices are multiplied by 1,000,000
                ' and others by 10,000, so "83.2575" in the currency market becomes 83257500 and
                ' "12.5" elsewhere becomes 125000. The trade price comes from position 8, else 16,
                ' else 19, else 0.
                If MarketByPriceValues(CurrentMarketByPriceFields.CMBPMarket) = Constants.General.MKT_CURRENCY_VALUE Then
                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice) * 1000000
                    ElseIf pstrBroadcastMessage(16).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = pstrBroadcastMessage(16) * 1000000
                    ElseIf pstrBroadcastMessage(19).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = pstrBroadcastMessage(19) * 1000000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = 0
                    End If
                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice) * 1000000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = 0
                    End If
                Else
                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradePrice) * 10000
                    ElseIf pstrBroadcastMessage(16).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = pstrBroadcastMessage(16) * 10000
                    ElseIf pstrBroadcastMessage(19).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = pstrBroadcastMessage(19) * 10000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice) = 0
                    End If
                    If pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice).Trim.Length > 0 Then
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPClosePrice) * 10000
                    Else
                        MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice) = 0
                    End If
                End If
                MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradeTime) = pstrBroadcastMessage(CurrentMarketByPriceMessage.CMBPLastTradeTime)
                ' LTP and ClosePrice are converted from the scaled strings. GetKey needs the
                ' 8-slot array made above to give a non-empty key.
                SyncLock mobjLTPDataHash
                    ltpValues.LTP = MarketByPriceValues(CurrentMarketByPriceFields.CMBPLastTradePrice)
                    ltpValues.ClosePrice = MarketByPriceValues(CurrentMarketByPriceFields.CMBPClosePrice)
                    If mobjLTPDataHash.ContainsKey(GetKey) = False Then
                        mobjLTPDataHash.Add(GetKey, ltpValues)
                    Else
                        mobjLTPDataHash.Item(GetKey) = ltpValues
                    End If
                End SyncLock
                ' Update first: zero or fewer affected rows means no matching row, so the insert
                ' statement is built and run instead.
                strSaveStatement = GetSaveStatement(False)
                objCommand = pobjConnection.CreateCommand()
                objCommand.CommandText = strSaveStatement
                intNumberOfRecordsSaved = objCommand.ExecuteNonQuery()
                If intNumberOfRecordsSaved <= 0 Then
                    strSaveStatement = GetSaveStatement(True)
                    objCommand = pobjConnection.CreateCommand()
                    objCommand.CommandText = strSaveStatement
                    intNumberOfRecordsSaved = objCommand.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SaveLTP : " & ex.Message)
            Infrastructure.Logger.WriteLog("Error in SaveLTP : " & ex.StackTrace)
            Infrastructure.Logger.WriteLog("-----INNERT EXCEPTION----------")
            If ex.InnerException IsNot Nothing Then
                Infrastructure.Logger.WriteLog("Error in SaveLTP : " & ex.InnerException.Message)
            End If
            If objCommand Is Nothing = False Then
                objCommand = Nothing
            End If
        End Try
    End Sub


End Class
