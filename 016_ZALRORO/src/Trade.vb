' Keeps a user's trades in a local SQL Server database and turns delimited trade messages into
' rows of its Trades table. Each instance holds one trade at a time in the CurrentTrade string
' array, indexed by the TRADES enum. SetTrade, GetTrade and GetPreEditTradeUsingTradeId fill that
' array. GetInsertQuery then pairs it with the column names from GetNames to build an insert. The
' shared Check and Open methods create the table, a view, a scalar function and two stored
' procedures, but only when asked to check. PerformDeltaDownload pages trades from a server by ID
' and passes each batch to SetTrade, taking the ID of the last trade loaded as the start of the
' next page.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Data.SqlClient
Imports Utilities.LocalDbUtilitySQL
Imports Utilities
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure
Imports Constants

''' <summary>
''' Instance members work on the per-instance CurrentTrade buffer and message collection, so one
''' instance should handle one stream of messages. The shared members only touch the database schema
''' or run stand-alone queries.
''' </summary>
Public Class Trade

    ''' <summary>
    ''' SetTrade compares these three header values, and also "0", against the start of an incoming
    ''' message. When the message starts with one of them followed by the column separator, SetTrade
    ''' drops the header record before splitting the rest into records.
    ''' </summary>
    Public Const NO_TRADE_DOWNLOAD As Integer = 3
    Public Const DELTA_TRADE_DOWNLOAD As Integer = 4
    Public Const FULL_TRADE_DOWNLOAD As Integer = 5

    Private mobjMessages As Collection  'Holds messages
    Private mstrErrorMessage As String  'Holds Error Message
    ''' <summary>
    ''' Set through the write-only GetDataForStocks property and handed to every Order that SetTrade
    ''' creates to look up the order behind a trade. PerformDeltaDownload does not use it and takes
    ''' its own instance as a parameter instead.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks

    ''' <summary>
    ''' Every OpenUserSpecificDatabase call in this class passes this shared path. It has to be
    ''' assigned before any Check or Open method is called with a Nothing connection, or before
    ''' SetTrade runs.
    ''' </summary>
    Public Shared mstrAppPath As String

    ''' <summary>
    ''' Row buffer for the current trade, reallocated with ReDim to TRADES.SIZE, which gives 55
    ''' slots numbered 0 to 54. Parsed "51" records fill slot 0 with the message identifier. Rows
    ''' read back from the database put column i-1 into slot i and leave slot 0 as Nothing.
    ''' </summary>
    Private CurrentTrade() As String
    ''' <summary>
    ''' Positions 1 to 54 follow the column order of the CREATE TABLE in CreateTable exactly, with
    ''' TRExchange matching the TRSource column. The SELECT * loaders depend on that match when they
    ''' copy reader column i-1 into slot i. A column added to the table must be added in the same
    ''' place here and in GetNames.
    ''' </summary>
    Enum TRADES
        MessageIdentifier = 0
        TRID = 1
        TRExchange = 2
        TRMarket = 3
        TRSegment = 4
        TRNSEToken = 5
        TRBSEToken = 6
        TRToken = 7
        TRISIN = 8
        Identifier = 9
        TRInstrumentType = 10
        TRSymbol = 11
        TRSeries = 12
        TRExpiryDate = 13
        TRStrikePrice = 14
        TROptionType = 15
        TRType = 16
        TRLogTime = 17
        TRAlphaChar = 18
        TRTransactionCode = 19
        TRErrorCode = 20
        TRUSID = 21
        TRUSBackOfficeId = 22
        TRNumber = 23
        TRBuySellIndicator = 24
        TRVolume = 25
        TRPrice = 26
        TROrderNumber = 27
        TRBrokerId = 28
        TRTraderId = 29
        TROrginalVolume = 30
        TROriginalDisclosedVolume = 31
        TRRemainingVolume = 32
        TRDisclosedVolumeRemaining = 33
        TRVolumeFilledToday = 34
        TRTradeTime = 35
        TRCounterOrderNumber = 36
        TRCounterBroker = 37
        TRAdminUsId = 38
        TRAdminUSBackOfficeId = 39
        TRCreatedBy = 40
        TRCreatedByLoginId = 41
        TRCreatedAt = 42
        TRLastUpdatedBy = 43
        TRLastUpdatedByLoginId = 44
        TRLastUpdatedAt = 45
        TRFIELD1 = 46
        TRFIELD2 = 47
        TRFIELD3 = 48
        TRFIELD4 = 49
        TRROWSTATE = 50
        TRErrorMessage = 51
        TROldUsBackOfficeId = 52
        TROldParticipantCode = 53
        TRParticipantCode = 54
        ''' <summary>
        ''' SIZE shares its value with TRParticipantCode, the last column. As a ReDim bound it gives
        ''' an array of 55 slots (0 to 54), and as a loop bound it stops at the last column. Any new
        ''' field needs SIZE raised along with it.
        ''' </summary>
        SIZE = 54
    End Enum

    ''' <summary>
    ''' Field positions inside a trade confirmation record, where position 0 is the message
    ''' identifier. The literal indices SetTrade reads in its confirmation branch follow this
    ''' layout: 2 is the trade ID, 8 the trade number, 11 the order number, 31 and 32 the new user
    ''' ID and back-office ID, and 34 the new participant code.
    ''' </summary>
    Enum TradesConfirmation
        TRTransactionCode = 1
        TRID = 2
        TRExchange = 3
        TRMarket = 4
        TRToken = 5
        TRLogTime = 6
        TRErrorCode = 7
        TRNumber = 8
        TRVolume = 9
        TRPrice = 10
        TROrderNumber = 11
        TRRemainingVolume = 12
        TRDisclosedVolumeRemaining = 13
        TRVolumeFilledToday = 14
        TRTradeTime = 15
        TRAdminUSId = 16
        TRAdminUSBackOfficeId = 17
        TRCreatedBy = 18
        TRCreatedByLoginId = 19
        TRCreatedAt = 20
        TRLastUpdatedBy = 21
        TRLastUpdatedByLoginId = 22
        TRLastUpdatedAt = 23
        TRFIELD1 = 24
        TRFIELD2 = 25
        TRFIELD3 = 26
        TRFIELD4 = 27
        TRROWSTATE = 28
        TRErrorMessage = 29
        TROEID = 30
        TRNewUsId = 31
        TRNewBackOfficeId = 32
        TROldParticipantCode = 33
        TRNewParticipantCode = 34
        Size = 34
    End Enum

    ''' <summary>
    ''' Same layout as TradesConfirmation, minus the Size member. SetTrade's on-stop branch reads
    ''' the ID, exchange, market, token, log time, order number, trade time and audit fields from
    ''' these positions.
    ''' </summary>
    Enum OnStopNotification
        TRTransactionCode = 1
        TRID = 2
        TRExchange = 3
        TRMarket = 4
        TRToken = 5
        TRLogTime = 6
        TRErrorCode = 7
        TRNumber = 8
        TRVolume = 9
        TRPrice = 10
        TROrderNumber = 11
        TRRemainingVolume = 12
        TRDisclosedVolumeRemaining = 13
        TRVolumeFilledToday = 14
        TRTradeTime = 15
        TRAdminUSId = 16
        TRAdminUSBackOfficeId = 17
        TRCreatedBy = 18
        TRCreatedByLoginId = 19
        TRCreatedAt = 20
        TRLastUpdatedBy = 21
        TRLastUpdatedByLoginId = 22
        TRLastUpdatedAt = 23
        TRFIELD1 = 24
        TRFIELD2 = 25
        TRFIELD3 = 26
        TRFIELD4 = 27
        TRROWSTATE = 28
        TRErrorMessage = 29
        TROEID = 30
        TRNewUsId = 31
        TRNewBackOfficeId = 32
        TROldParticipantCode = 33
        TRNewParticipantCode = 34
    End Enum

    ''' <summary>
    ''' A shorter 22-position record layout in which the order number comes at position 7 and the
    ''' OEID at 22. SetTrade's literal indices do not follow this layout.
    ''' </summary>
    Enum OnStopNotification1
        TRTransactionCode = 1
        TRId = 2
        TRExchange = 3
        TRMarket = 4
        TRToken = 5
        TRLogTime = 6
        TROrderNumber = 7
        TRTradeTime = 8
        TRAdminUsId = 9
        TRAdminUSBackOfficeId = 10
        TRCreatedBy = 11
        TRCreatedByLogin = 12
        TRCreatedAt = 13
        TRLastUpdatedBy = 14
        TRLastUpdatedByLogin = 15
        TRLastUpdatedAt = 16
        TRField1 = 17
        TRField2 = 18
        TRField3 = 19
        TRField4 = 20
        TRRowState = 21
        TROEID = 22
    End Enum

    Public Event TradeMessage(ByVal pstrTradeInteractiveMessage As String)
    ''' <summary>
    ''' Writes straight into the buffer without any checks. A trade must already be loaded or parsed
    ''' so the array exists, and the index must lie between 0 and 54, or the assignment throws.
    ''' </summary>
    Public Sub SetFieldValue(ByVal pintTradeField As Integer, ByVal pstrValue As String)

        CurrentTrade(pintTradeField) = pstrValue

    End Sub

    ''' <summary>
    ''' Returns Nothing instead of throwing when no trade is loaded or the index is past the end.
    ''' For example, index 60 on the 55-slot array gives Nothing. A negative index passes the length
    ''' test and throws, so callers must pass zero or more.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintTradeField As Integer) As String

        If Not CurrentTrade Is Nothing Then
            If CurrentTrade.Length > pintTradeField Then
                Return CurrentTrade(pintTradeField)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Builds the Trades DDL and passes it to CreateUserSpecificTable with the transaction database
    ''' and Trades table constants. Only when that call succeeds does it add the order-number index.
    ''' It returns False if either step fails or throws, and the exception message goes to the log.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim arrstrColumns(54) As String
        ' Sysobjects column name Xtype and Name in LocalDB under Table object
        ' Tables : U, View : V
        Dim strCreateTable As StringBuilder = New StringBuilder()
        ' The column order written here is the order that the TRADES enum and every SELECT *
        ' loader in this class assume. TRID is the clustered primary key, so inserting an existing
        ' ID fails, which is why SetTrade checks DoesTradeExist before each insert.
        strCreateTable.Append("CREATE TABLE Trades ( TRID bigint  PRIMARY KEY CLUSTERED, TRSource int NOT NULL, TRMarket int NOT NULL, ")
        strCreateTable.Append(" TRSegment int NOT NULL, TRNSEToken bigint NOT NULL, TRBSEToken bigint NOT NULL, TRToken bigint NOT NULL, TRISIN varchar(30), ")
        strCreateTable.Append(" Identifier varchar(30), TRInstrumentType varchar(14), TRSymbol varchar(14) NOT NULL, TRSeries varchar(2), TRExpiryDate bigint, TRStrikePrice bigint, ")
        strCreateTable.Append(" TROptionType varchar(2) NULL, TRType int , TRLogTime bigint NOT NULL, TRAlphaChar varchar(2) NOT NULL, TRTransactionCode int NOT NULL, TRErrorCode int NOT NULL, ")
        strCreateTable.Append(" TRUSID bigint NOT NULL, TRUSBackOfficeId varchar(30) NOT NULL, TRNumber bigint NOT NULL, TRBuySellIndicator int NOT NULL, TRVolume bigint NOT NULL, TRPrice bigint NOT NULL, ")
        strCreateTable.Append(" TROrderNumber bigint NOT NULL, TRBrokerId varchar(14) NOT NULL, TRTraderId varchar(50), TROrginalVolume bigint NOT NULL, TROriginalDisclosedVolume bigint NOT NULL, TRRemainingVolume bigint NOT NULL, ")
        strCreateTable.Append(" TRDisclosedVolumeRemaining bigint NOT NULL, TRVolumeFilledToday bigint NOT NULL, TRTradeTime bigint NOT NULL, TRCounterOrderNumber bigint NOT NULL, TRCounterBroker varchar(14), TRAdminUsId bigint, ")
        strCreateTable.Append(" TRAdminUSBackOfficeId varchar(30), TRCreatedBy bigint NOT NULL, TRCreatedByLoginId varchar(30) NOT NULL, TRCreatedAt datetime NULL, TRLastUpdatedBy bigint, TRLastUpdatedByLoginId varchar(30), TRLastUpdatedAt datetime, ")
        'FB- 33881-NSE Holding Reports
        strCreateTable.Append(" TRFIELD1 bigint, TRFIELD2 datetime, TRFIELD3 varchar(30), TRFIELD4 varchar(254), TRROWSTATE bigint NOT NULL, TRErrorMessage varchar(254), TROldUsBackOfficeId varchar(50), TROldParticipantCode varchar(50), TRParticipantCode varchar(50) );")
        Try
            If strCreateTable.ToString <> "" Then
                ' The index is created only after this call reports the table as created. If the
                ' index statement then throws, the function returns False even though the table
                ' already exists.
                If CreateUserSpecificTable(pobjConnection, _
                                           plngUserIdForConnection, _
                                           strCreateTable.ToString, _
                                           Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_TRADES) Then
                    'additional code added so that indices get created
                    Dim objCommand As SqlCommand = pobjConnection.CreateCommand

                    ' Speeds up lookups filtered by order number, such as GetTrade's subquery and
                    ' the grouping in the MyAvgTrades view.
                    objCommand.CommandText = "CREATE INDEX IDX_TROrdernumber ON TRADES(TROrdernumber)"
                    objCommand.ExecuteNonQuery()

                    Return True
                End If
            End If
            ' Reached when CreateUserSpecificTable returns False, so the index is not attempted.
            Return False

        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        Finally
            strCreateTable = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Creates the MyAvgTrades view over rows with a positive row state and transaction code 2222.
    ''' It groups them by token, source, market and order number, giving a volume-weighted average
    ''' price and the total traded quantity for each group. CheckView calls it only when the view is
    ''' missing.
    ''' </summary>
    Private Shared Function CreateView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim objCmd As SqlCommand = New SqlCommand

        Try
            ' Example: fills of 100 at 2500 and 300 at 2700 give 1,060,000 divided by 400, which
            ' is 2650. In market 4 the result is also divided by 100, giving 26.5. When the total
            ' volume is 0, the CASE divides by 1 instead, so the average is 0 and no
            ' divide-by-zero error is raised.
            Dim strCreateView As String = " Create View MyAvgTrades  as  " & _
            "Select trToken as Vtoken ,trsource as Vsource,trmarket as Vmarket,trordernumber as Vordernumber, " & _
            "sum(trprice*trvolume) / (case sum(trvolume) when 0 then 1 else sum(trvolume) end ) / " & _
            "(case when trmarket = 4 then 100.0000 else  1.0000 end) as TRAvgTradePrice ,TBTradedQty=sum(trvolume) " & _
            "from TRADES  where(trrowstate > 0 And trtransactioncode = 2222)  group by trToken,trsource,trmarket,trordernumber"

            objCmd.Connection = pobjConnection
            objCmd.CommandType = CommandType.Text
            objCmd.CommandText = strCreateView

            objCmd.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateView : " & ex.Message)
            Return False
        Finally
            If Not objCmd Is Nothing Then
                objCmd = Nothing
            End If
        End Try

    End Function

    Private Shared Function CreateProTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim sql As StringBuilder = New StringBuilder
        Dim objCMD As SqlCommand = New SqlCommand

        Try

            sql.Append(" Create PROCEDURE PRC_PRO_CREATE_TRADE_FILE_AXIS ")
            sql.Append(" @pa_updateselectflag int,    ")
            sql.Append(" @pa_lasttradeid bigint       ")

            sql.Append(" AS       ")
            sql.Append(" DECLARE @@GBLPREVTRID INTEGER        ")
            sql.Append(" DECLARE @@GBLCURTRID INTEGER        ")

            sql.Append(" BEGIN ")

            ' A caller would first run the procedure with another flag value to get the new
            ' highest ID and the rows, then run it again with flag 1 and that ID to mark the log
            ' entry.
            sql.Append(" if @pa_updateselectflag = 1        ")
            sql.Append(" Begin ")
            sql.Append(" UPDATE TRADEFILELOG  ")
            sql.Append(" SET TFL_ROWSTATE = 1  ")
            sql.Append(" WHERE TFL_TRID=@pa_lasttradeid   ")
            sql.Append(" End  ")

            sql.Append(" Else  ")
            sql.Append(" BEGIN  ")
            sql.Append(" SET @@GBLPREVTRID=0  SET @@GBLCURTRID=0       ")

            ' TRADEFILELOG is created lazily on the first non-flag run, so the mark mode depends
            ' on an earlier run having created the table.
            sql.Append(" IF NOT EXISTS( SELECT * FROM SYSOBJECTS WHERE XTYPE='U' AND NAME LIKE 'TRADEFILELOG')       ")

            sql.Append(" BEGIN  ")

            sql.Append(" CREATE TABLE TRADEFILELOG  (       ")
            sql.Append(" TFL_ID INTEGER IDENTITY,  TFL_TRID INTEGER,      ")
            sql.Append(" TFL_DATETIME DATETIME DEFAULT GETDATE(),     ")
            sql.Append(" TFL_ROWSTATE INTEGER DEFAULT 0  )   ")

            sql.Append(" End  ")

            ' The highest ID is read while @@GBLPREVTRID is still 0, before the log is consulted.
            ' On a first run it therefore covers every qualifying trade.
            sql.Append(" SELECT @@GBLCURTRID=MAX(TRID) FROM TRADES     ")
            sql.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 AND TRID > @@GBLPREVTRID  and upper(TRUSBACKOFFICEID)='OWN' and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 ")
            sql.Append(" SELECT @@GBLPREVTRID=TFL_TRID FROM TRADEFILELOG      ")
            sql.Append(" WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )    ")
            ' Taken only when there are qualifying trades and the log has no previous ID, which
            ' happens on the first run or when the last logged value was 0. An empty Trades table
            ' falls through to the Else block. That block finds no ID above 0 and returns 0 with
            ' an empty row set.
            sql.Append(" IF (ISNULL(@@GBLCURTRID,0)>0 and isnull(@@GBLPREVTRID,0)=0)  ")
            sql.Append(" BEGIN  ")
            sql.Append(" INSERT INTO TRADEFILELOG (TFL_TRID) VALUES (ISNULL(@@GBLCURTRID,0))     ")
            ' Two result sets come back in order: first the highest ID as a one-row scalar, then
            ' the trade rows. A reader has to move to the next result set to reach the rows.
            sql.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,     ")
            sql.Append(" DEALERID=TRADMINUSBACKOFFICEID,       ")
            ' Style 109 starts with "mon dd yyyy", so the VARCHAR(11) cut keeps only the date. The
            ' expiry is stored as seconds after 1970-01-01 and is added to 1970-01-01 here.
            sql.Append(" SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),     ")
            sql.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B' ELSE 'S' END,       ")
            ' TRPRICE is stored scaled by 10000. For example, 745250 comes out as 74.525.
            sql.Append(" ORDERNO=TRORDERNUMBER,  TRADENO=TRNumber,  QTY=TRVolume,PRICE=TRPRICE/10000.0,       ")
            ' Example: 2 units at a stored price of 745250 give 2*745250/10000 = 149.05, times
            ' BCCMarketLot, or times 1000 when no contract row matched, giving 149050. The trade
            ' time gets 19800 seconds added before it is formatted in style 113.
            sql.Append(" TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),      ")
            sql.Append(" EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,106)       ")
            sql.Append(" FROM TRADES ")
            sql.Append(" With (NOLOCK)  ")
            ' A left outer join, so trades with no matching contract row are still returned, with
            ' BCCMarketLot NULL and the ISNULL default applied.
            sql.Append(" left outer join Masters_Express.dbo.bsecurrencycontracts ON TRToken = BCCToken   ")
            sql.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 AND        ")
            sql.Append(" upper(TRUSBACKOFFICEID)='OWN'  and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0  ")
            sql.Append(" End  ")

            sql.Append(" Else  ")

            sql.Append(" Begin  ")

            ' Later runs start from the trade ID in the newest log row, which is the one with the
            ' highest TFL_ID, and consider only trades above it.
            sql.Append(" SELECT @@GBLPREVTRID=TFL_TRID      ")
            sql.Append(" FROM TRADEFILELOG WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )       ")
            sql.Append(" SELECT @@GBLCURTRID =MAX(TRID) FROM TRADES WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 AND TRID > @@GBLPREVTRID   ")
            ' A log row is added only when something newer exists. With nothing new, the scalar
            ' result is 0 and the row query returns no rows, but both result sets are still sent.
            sql.Append(" IF ISNULL(@@GBLCURTRID,0)>0   ")

            sql.Append(" BEGIN  ")
            sql.Append(" INSERT INTO TRADEFILELOG (TFL_TRID) VALUES ( ISNULL(@@GBLCURTRID,0))   ")
            sql.Append(" End ")
            sql.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,       ")
            sql.Append(" DEALERID=TRADMINUSBACKOFFICEID,  SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),   BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR', ")
            sql.Append(" BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B'ELSE 'S' END,   ")
            ' The tab characters are only whitespace inside the SQL text and do not change the
            ' statement.
            sql.Append(" ORDERNO=TRORDERNUMBER,TRADENO=TRNumber,QTY=TRVolume,PRICE=" & vbTab & vbTab & vbTab & " ")
            sql.Append(" TRPRICE/10000.0,TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,106)  FROM TRADES  ")
            sql.Append(" WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on (TRToken = BCCToken)   ")
            sql.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 AND upper(TRUSBACKOFFICEID)='OWN' and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 AND TRID > @@GBLPREVTRID  ")
            sql.Append(" End ")
            sql.Append(" End ")
            sql.Append(" End ")

            objCMD.Connection = pobjConnection
            objCMD.CommandType = CommandType.Text
            objCMD.CommandText = sql.ToString

            objCMD.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateProcedure : " & ex.Message)
            Return False

        Finally

            If Not objCMD Is Nothing Then
                objCMD = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Same two-mode procedure as CreateProTradeFileProcedure, sharing the same TRADEFILELOG table,
    ''' but without the 'OWN' back-office filter, so it covers every qualifying trade. The two
    ''' procedures therefore read and advance the same log position.
    ''' </summary>
    Private Shared Function CreateALLTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim sql As StringBuilder = New StringBuilder
        Dim objCMD As SqlCommand = New SqlCommand

        Try

            sql.Append(" Create PROCEDURE PRC_ALL_CREATE_TRADE_FILE_AXIS  ")
            sql.Append(" @pa_updateselectflag int,    ")
            sql.Append(" @pa_lasttradeid bigint    ")

            sql.Append(" AS    ")
            sql.Append(" DECLARE @@GBLPREVTRID INTEGER     ")
            sql.Append(" DECLARE @@GBLCURTRID INTEGER     ")

            sql.Append(" BEGIN     ")

            sql.Append(" if @pa_updateselectflag = 1     ")
            sql.Append(" Begin     ")
            sql.Append(" UPDATE TRADEFILELOG   ")
            sql.Append(" SET TFL_ROWSTATE=1   ")
            sql.Append(" WHERE TFL_TRID=@pa_lasttradeid     ")
            sql.Append(" End     ")

            sql.Append(" else    ")
            sql.Append(" BEGIN     ")
            sql.Append(" SET @@GBLPREVTRID=0  SET @@GBLCURTRID=0    ")

            sql.Append(" IF NOT EXISTS( SELECT * FROM SYSOBJECTS WHERE XTYPE='U' AND NAME LIKE 'TRADEFILELOG')    ")

            sql.Append(" BEGIN    ")
            sql.Append(" CREATE TABLE TRADEFILELOG  (     ")
            sql.Append(" TFL_ID INTEGER IDENTITY,  TFL_TRID INTEGER,   ")
            sql.Append(" TFL_DATETIME DATETIME DEFAULT GETDATE(),   ")
            sql.Append(" TFL_ROWSTATE INTEGER DEFAULT 0  )  END    ")

            ' The qualifying conditions are positive row state, code 2222, and
            ' fn_IsUSESpreadSymbol returning 0. The highest-ID query and the row query use the
            ' same conditions, so the logged ID is always the last row returned.
            sql.Append(" SELECT @@GBLCURTRID=MAX(TRID) FROM TRADES   ")
            sql.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222   ")
            sql.Append(" AND TRID > @@GBLPREVTRID  and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0   ")
            sql.Append(" SELECT @@GBLPREVTRID=TFL_TRID FROM TRADEFILELOG   ")
            sql.Append(" WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )    ")

            sql.Append(" IF (ISNULL(@@GBLCURTRID,0)>0 and isnull(@@GBLPREVTRID,0)=0) ")

            sql.Append(" BEGIN  INSERT INTO TRADEFILELOG (TFL_TRID) VALUES (ISNULL(@@GBLCURTRID,0))   ")
            sql.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,    ")
            sql.Append(" DEALERID=TRADMINUSBACKOFFICEID,    ")
            sql.Append(" SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),  ")
            sql.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B' ELSE 'S' END,    ")
            sql.Append(" ORDERNO=TRORDERNUMBER,  TRADENO=TRNumber,  QTY=TRVolume,PRICE=TRPRICE/10000.0,    ")
            sql.Append(" TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),   ")
            sql.Append(" EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,106)    ")
            sql.Append(" FROM TRADES WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on TRToken = BCCToken ")
            sql.Append(" WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222  and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 ")
            sql.Append(" End  ")

            sql.Append(" Else ")
            sql.Append(" Begin ")
            sql.Append("  SELECT @@GBLPREVTRID=TFL_TRID   ")
            sql.Append(" FROM TRADEFILELOG WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )  ")
            sql.Append(" SELECT @@GBLCURTRID =MAX(TRID) FROM TRADES WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222   ")
            sql.Append(" AND TRID > @@GBLPREVTRID and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 ")

            sql.Append(" IF ISNULL(@@GBLCURTRID,0)>0 ")
            sql.Append("  BEGIN  INSERT INTO TRADEFILELOG (TFL_TRID) ")
            sql.Append(" VALUES ( ISNULL(@@GBLCURTRID,0))  END  SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,   ")
            sql.Append(" DEALERID=TRADMINUSBACKOFFICEID,  SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),  ")
            ' The tab characters added between the fragments act only as whitespace in the SQL.
            sql.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1'" & vbTab & vbTab & vbTab & "  ")
            sql.Append(" THEN 'B' ELSE 'S' END,  ORDERNO=TRORDERNUMBER,TRADENO=TRNumber,QTY=TRVolume,PRICE=" & vbTab & vbTab & vbTab & vbTab)
            sql.Append(" TRPRICE/10000.0,TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR," & vbTab & vbTab)
            sql.Append(" DATEADD(s,TRTRADETIME+19800,'01-01-1970') ,113),EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s," & vbTab & vbTab)
            sql.Append(" TREXPIRYDATE,'01-01-1970') ,106)  FROM TRADES WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on (TRToken = BCCToken)  WHERE TRROWSTATE > 0 AND  ")
            ' The three closing ENDs close the Else block, the non-flag block and the procedure
            ' body.
            sql.Append(" TRTRANSACTIONCODE = 2222  AND TRID > @@GBLPREVTRID and dbo.fn_IsUSESpreadSymbol(trsource,trsegment,trToken,trsymbol) = 0 end  END  end  ")

            objCMD.Connection = pobjConnection
            objCMD.CommandType = CommandType.Text
            objCMD.CommandText = sql.ToString

            objCMD.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateProcedure : " & ex.Message)
            Return False

        Finally

            If Not objCMD Is Nothing Then
                objCMD = Nothing
            End If
        End Try

    End Function

    'function added for spread symbol handling
    Private Shared Function CreateFunction(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        ' Creates fn_IsUSESpreadSymbol, which the two trade-file procedures call to leave rows
        ' out. It must exist before either procedure is executed, and CheckFunction creates it
        ' when it is missing.
        Dim objCmd As SqlCommand = New SqlCommand

        Try
            ' The function returns 1 only when exchange is 7, segment is 2 and the trimmed symbol
            ' is longer than 6 characters. For example, (7, 2, token, 'ABCDEFGH') gives 1, (7, 2,
            ' token, 'ABCDEF') gives 0, and any other exchange or segment gives 0.
            Dim strCreateFunction As String = "CREATE Function fn_IsUSESpreadSymbol(@pa_Exchange int,@pa_Segment int,@pa_Token bigint,@pa_Symbol varchar(20)) returns int  " & _
            "as  " & _
            "Begin  " & _
            "declare @@retval int  if @pa_Exchange = 7 " & _
            "and @pa_Segment = 2 and len(ltrim(rtrim(@pa_Symbol))) > 6  set @@retval = 1  Else  set @@retval = 0  return @@retval  end"

            objCmd.Connection = pobjConnection
            objCmd.CommandType = CommandType.Text
            objCmd.CommandText = strCreateFunction

            objCmd.ExecuteNonQuery()

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateFunction : " & ex.Message)
            Return False
        Finally
            If Not objCmd Is Nothing Then
                objCmd = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Does nothing and returns True unless pblnCheckTable is set. When it is set, it opens the
    ''' database if the connection is Nothing, then creates the Trades table if it is missing and
    ''' returns CreateTable's result. It also returns True when the table exists or when the
    ''' connection still could not be opened.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    ' The connection is passed ByRef, so a connection opened here goes back to the
                    ' caller and is reused by later calls.
                    OpenUserSpecificDatabase(pobjConnection, _
                                                 plngUserIdForConnection, _
                                                 Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If Not pobjConnection Is Nothing Then
                    If Not DoesTableExist(Constants.General.TABLE_TRADES, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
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
    ''' AndAlso stops early, so the ALL procedure is checked and created only when the PRO procedure
    ''' check succeeded.
    ''' </summary>
    Public Shared Function CheckProcedures(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean

        If CheckProTradeFileProcedure(pobjConnection, plngUserIdForConnection, pblnCheckTable) AndAlso CheckALLTradeFileProcedure(pobjConnection, plngUserIdForConnection, pblnCheckTable) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Same pattern as OpenTable, applied to the PRO trade-file procedure, which is created only
    ''' when DoesProcedureExist reports it missing.
    ''' </summary>
    Private Shared Function CheckProTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then

                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, _
                                                 plngUserIdForConnection, _
                                                 Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If

                If Not pobjConnection Is Nothing Then

                    If Not DoesProcedureExist(Constants.General.PROCEDURE_CREATE_TRADE_FILE_PRO, pobjConnection) Then

                        Return CreateProTradeFileProcedure(pobjConnection, plngUserIdForConnection)

                    End If
                    ' The procedure already exists, so nothing is recreated. An existing procedure
                    ' keeps its old body even after the SQL text in CreateProTradeFileProcedure
                    ' changes.
                    Return True

                End If

            End If

            ' Also reached when no check was asked for, or when the connection could not be
            ' opened, so True does not prove the procedure exists.
            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in Trades CheckProTradeFileProcedure : " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same as CheckProTradeFileProcedure, but for the ALL procedure. An existing procedure is left
    ''' as it is and not replaced.
    ''' </summary>
    Private Shared Function CheckALLTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then

                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, _
                                                 plngUserIdForConnection, _
                                                 Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If

                If Not pobjConnection Is Nothing Then

                    If Not DoesProcedureExist(Constants.General.PROCEDURE_CREATE_TRADE_FILE_ALL, pobjConnection) Then

                        Return CreateALLTradeFileProcedure(pobjConnection, plngUserIdForConnection)

                    End If
                    Return True

                End If

            End If

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in Trades CheckALLTradeFileProcedure : " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates MyAvgTrades only when pblnCheckTable is set and DoesViewExist reports it missing.
    ''' Because the view selects from Trades, the table check should come first.
    ''' </summary>
    Public Shared Function CheckView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, _
                                                 plngUserIdForConnection, _
                                                 Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If Not pobjConnection Is Nothing Then
                    If Not DoesViewExist(Constants.General.TABLE_MyAvgTrades, pobjConnection) Then
                        Return CreateView(pobjConnection, plngUserIdForConnection)
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CreateView : " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates fn_IsUSESpreadSymbol when it is missing. The trade-file procedures call it when they
    ''' run, so this check has to succeed before those procedures are executed.
    ''' </summary>
    Public Shared Function CheckFunction(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean

        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, _
                                                 plngUserIdForConnection, _
                                                 Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If Not pobjConnection Is Nothing Then
                    If Not DoesFunctionExist(Constants.General.FUNCTION_IS_USE_SPREAD_SYMBOL, pobjConnection) Then
                        Return CreateFunction(pobjConnection, plngUserIdForConnection)
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in Trades CheckFunction : " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads a trade by ID into CurrentTrade and returns it as a delimited string. The string holds
    ''' a "0" header record, a "1" record, a record of column names and a record of display values.
    ''' Price and strike price are rescaled for display, and those scaled values are also written
    ''' back into CurrentTrade.
    ''' </summary>
    Public Function GetPreEditTradeUsingTradeId(ByRef pobjConnection As SqlConnection, _
                                    ByVal plngTradeId As Long) As String

        Dim objCommand As SqlCommand = Nothing
        Dim rdr As SqlDataReader = Nothing
        Dim arrNames() As String
        Dim sqlQuery As String
        Dim strQuery As StringBuilder = New StringBuilder
        Dim i As Integer

        Try

            ' The existence test runs before the SELECT, so the reader loop below only runs for a
            ' trade that was present moments earlier.
            If Not DoesTradeExist(pobjConnection, plngTradeId) Then
                Return "1|Trade Does Not Exists in ZALRORO|"
            End If

            sqlQuery = "SELECT * FROM " & Constants.General.TABLE_TRADES & " WHERE " & Constants.TradeBean.f_Id & " = " & plngTradeId

            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = sqlQuery

            rdr = objCommand.ExecuteReader()

            If rdr.Read() Then

                Console.WriteLine("Found Trade " & plngTradeId & " in ZALRORO")

                ' Reader column i-1 goes into slot i, which relies on the table's column order
                ' matching the TRADES enum. Slot 0 stays Nothing.
                ReDim CurrentTrade(54)

                For i = 1 To 54

                    CurrentTrade(i) = GetStringValue(rdr(i - 1))

                Next

            End If

            If Not rdr.IsClosed Then
                rdr.Close()

            End If
            rdr = Nothing

            ' The result is laid out as "0" followed by two column separators and a record
            ' separator, then "1", a column separator and a record separator, then the names and
            ' the values, with no trailing separator.
            arrNames = GetNames()

            strQuery.Append("0")
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(StockConstants.RECORDSEPARATOR)
            'Taking Confirmation Message
            strQuery.Append("1")
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(StockConstants.RECORDSEPARATOR)
            ' Only a subset of columns is sent. The created and updated audit fields, the error
            ' message, the old back-office and participant fields and the participant code are
            ' left out, and the values record below follows exactly the same order.
            strQuery.Append(arrNames(TRADES.TRID))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRExchange))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRMarket))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRSegment))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRNSEToken))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRBSEToken))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRToken))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRISIN))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.Identifier))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRInstrumentType))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRSymbol))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRSeries))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRExpiryDate))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRStrikePrice))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TROptionType))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRType))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRLogTime))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRAlphaChar))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRTransactionCode))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRErrorCode))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRUSID))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRUSBackOfficeId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRNumber))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRBuySellIndicator))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRPrice))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TROrderNumber))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRBrokerId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRTraderId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TROrginalVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TROriginalDisclosedVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRRemainingVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRDisclosedVolumeRemaining))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRVolumeFilledToday))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRTradeTime))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRCounterOrderNumber))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRCounterBroker))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRAdminUsId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRAdminUSBackOfficeId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRFIELD1))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRFIELD2))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRFIELD3))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRFIELD4))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(arrNames(TRADES.TRROWSTATE))
            strQuery.Append(StockConstants.RECORDSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRID))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRExchange))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRMarket))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRSegment))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRNSEToken))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRBSEToken))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRToken))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRISIN))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.Identifier))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRInstrumentType))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRSymbol))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRSeries))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRExpiryDate))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)

            ' An empty strike or "-1" is left as it is. Otherwise it is divided by 100, so 150000
            ' becomes 1500. This overwrites CurrentTrade, so a later GetInsertQuery on the same
            ' instance would store the scaled value.
            If CurrentTrade(TRADES.TRStrikePrice) <> "" Then
                If CurrentTrade(TRADES.TRStrikePrice) <> "-1" Then
                    CurrentTrade(TRADES.TRStrikePrice) = CType(CurrentTrade(TRADES.TRStrikePrice), Double) / 100
                End If

            End If

            strQuery.Append(CurrentTrade(TRADES.TRStrikePrice))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TROptionType))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRType))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRLogTime))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRAlphaChar))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRTransactionCode))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRErrorCode))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRUSID))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRUSBackOfficeId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRNumber))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRBuySellIndicator))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)

            ' In the currency market the price is divided by 10000, so 245075 becomes 24.5075. In
            ' other markets it is divided by 100, so 245075 becomes 2450.75. An empty price is
            ' skipped, and CurrentTrade keeps the scaled value.
            If CurrentTrade(TRADES.TRPrice) <> "" Then
                If CurrentTrade(TRADES.TRMarket) = Constants.General.MKT_CURRENCY_VALUE Then
                    CurrentTrade(TRADES.TRPrice) = CType(CurrentTrade(TRADES.TRPrice), Double) / 10000
                Else
                    CurrentTrade(TRADES.TRPrice) = CType(CurrentTrade(TRADES.TRPrice), Double) / 100
                End If
            End If

            strQuery.Append(CurrentTrade(TRADES.TRPrice))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TROrderNumber))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRBrokerId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRTraderId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TROrginalVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TROriginalDisclosedVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRRemainingVolume))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRDisclosedVolumeRemaining))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRVolumeFilledToday))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRTradeTime))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRCounterOrderNumber))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRCounterBroker))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRAdminUsId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRAdminUSBackOfficeId))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRFIELD1))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRFIELD2))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRFIELD3))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRFIELD4))
            strQuery.Append(StockConstants.COLUMNSEPARATOR)
            strQuery.Append(CurrentTrade(TRADES.TRROWSTATE))

            ' Only the success path returns the built string. The not-found case returns early
            ' with the '1|...|' string.
            Return strQuery.ToString

        Catch ex As Exception
            Logger.WriteLog("Error in  GetPreEditTradeUsingTradeId : " & ex.Message)
            Logger.WriteLog(ex.StackTrace)
            ' Any failure, such as a non-numeric price, gives an empty string after the message
            ' and stack trace are logged, so callers must treat "" as an error.
            Return ""

        Finally
            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
            If Not rdr Is Nothing Then
                If Not rdr.IsClosed Then
                    rdr.Close()
                End If
                rdr = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Turns every CurrentTrade slot from 1 to 54 into a SQL literal and calls the shared insert
    ''' builder with the matching column names. It returns "" if anything throws. SetTrade's
    ''' modification branches skip the insert when the result is "".
    ''' </summary>
    Private Function GetInsertQuery() As String

        Dim arrValues() As String = New String(54) {}
        Dim arrNames() As String = New String(54) {}

        arrNames = GetNames()

        Try

            ' The formatter for each slot follows the column type in CreateTable: numeric values
            ' for bigint and int columns, string values for varchar columns, and the date
            ' formatter for datetime columns. Slot 0 stays empty in both arrays.
            arrValues(TRADES.TRID) = GetSQLNumericValue(CurrentTrade(TRADES.TRID))
            arrValues(TRADES.TRExchange) = GetSQLNumericValue(CurrentTrade(TRADES.TRExchange))

            arrValues(TRADES.TRMarket) = GetSQLNumericValue(CurrentTrade(TRADES.TRMarket))
            arrValues(TRADES.TRSegment) = GetSQLNumericValue(CurrentTrade(TRADES.TRSegment))

            arrValues(TRADES.TRNSEToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRNSEToken))
            arrValues(TRADES.TRBSEToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRBSEToken))
            arrValues(TRADES.TRToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRToken))

            arrValues(TRADES.TRISIN) = GetSQLStringValue(CurrentTrade(TRADES.TRISIN))
            arrValues(TRADES.Identifier) = GetSQLStringValue(CurrentTrade(TRADES.Identifier))
            arrValues(TRADES.TRInstrumentType) = GetSQLStringValue(CurrentTrade(TRADES.TRInstrumentType))
            arrValues(TRADES.TRSymbol) = GetSQLStringValue(CurrentTrade(TRADES.TRSymbol))
            arrValues(TRADES.TRSeries) = GetSQLStringValue(CurrentTrade(TRADES.TRSeries))

            arrValues(TRADES.TRExpiryDate) = GetSQLNumericValue(CurrentTrade(TRADES.TRExpiryDate))
            arrValues(TRADES.TRStrikePrice) = GetSQLNumericValue(CurrentTrade(TRADES.TRStrikePrice))
            arrValues(TRADES.TROptionType) = GetSQLStringValue(CurrentTrade(TRADES.TROptionType))

            arrValues(TRADES.TRType) = GetSQLNumericValue(CurrentTrade(TRADES.TRType))
            arrValues(TRADES.TRLogTime) = GetSQLNumericValue(CurrentTrade(TRADES.TRLogTime))

            arrValues(TRADES.TRAlphaChar) = GetSQLStringValue(CurrentTrade(TRADES.TRAlphaChar))
            arrValues(TRADES.TRTransactionCode) = GetSQLNumericValue(CurrentTrade(TRADES.TRTransactionCode))
            arrValues(TRADES.TRErrorCode) = GetSQLNumericValue(CurrentTrade(TRADES.TRErrorCode))
            arrValues(TRADES.TRUSID) = GetSQLNumericValue(CurrentTrade(TRADES.TRUSID))
            arrValues(TRADES.TRUSBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TRUSBackOfficeId))
            arrValues(TRADES.TRNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TRNumber))
            arrValues(TRADES.TRBuySellIndicator) = GetSQLNumericValue(CurrentTrade(TRADES.TRBuySellIndicator))
            arrValues(TRADES.TRVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TRVolume))
            arrValues(TRADES.TRPrice) = GetSQLNumericValue(CurrentTrade(TRADES.TRPrice))
            arrValues(TRADES.TROrderNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TROrderNumber))
            arrValues(TRADES.TRBrokerId) = GetSQLStringValue(CurrentTrade(TRADES.TRBrokerId))
            arrValues(TRADES.TRTraderId) = GetSQLStringValue(CurrentTrade(TRADES.TRTraderId))

            arrValues(TRADES.TROrginalVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TROrginalVolume))
            arrValues(TRADES.TROriginalDisclosedVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TROriginalDisclosedVolume))
            arrValues(TRADES.TRRemainingVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TRRemainingVolume))
            arrValues(TRADES.TRDisclosedVolumeRemaining) = GetSQLNumericValue(CurrentTrade(TRADES.TRDisclosedVolumeRemaining))
            arrValues(TRADES.TRVolumeFilledToday) = GetSQLNumericValue(CurrentTrade(TRADES.TRVolumeFilledToday))

            arrValues(TRADES.TRTradeTime) = GetSQLStringValue(CurrentTrade(TRADES.TRTradeTime))

            arrValues(TRADES.TRCounterOrderNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TRCounterOrderNumber))
            arrValues(TRADES.TRCounterBroker) = GetSQLStringValue(CurrentTrade(TRADES.TRCounterBroker))

            arrValues(TRADES.TRAdminUsId) = GetSQLNumericValue(CurrentTrade(TRADES.TRAdminUsId))

            arrValues(TRADES.TRAdminUSBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TRAdminUSBackOfficeId))
            arrValues(TRADES.TRCreatedBy) = GetSQLNumericValue(CurrentTrade(TRADES.TRCreatedBy))
            arrValues(TRADES.TRCreatedByLoginId) = GetSQLStringValue(CurrentTrade(TRADES.TRCreatedByLoginId))
            ' TRCreatedAt, TRLastUpdatedAt and TRFIELD2 are datetime columns, so they go through
            ' the date formatter rather than the string one.
            arrValues(TRADES.TRCreatedAt) = GetSQLITEDateValue(CurrentTrade(TRADES.TRCreatedAt))
            arrValues(TRADES.TRLastUpdatedBy) = GetSQLNumericValue(CurrentTrade(TRADES.TRLastUpdatedBy))
            arrValues(TRADES.TRLastUpdatedByLoginId) = GetSQLStringValue(CurrentTrade(TRADES.TRLastUpdatedByLoginId))
            arrValues(TRADES.TRLastUpdatedAt) = GetSQLITEDateValue(CurrentTrade(TRADES.TRLastUpdatedAt))

            arrValues(TRADES.TRFIELD1) = GetSQLNumericValue(CurrentTrade(TRADES.TRFIELD1))
            arrValues(TRADES.TRFIELD2) = GetSQLITEDateValue(CurrentTrade(TRADES.TRFIELD2))
            arrValues(TRADES.TRFIELD3) = GetSQLStringValue(CurrentTrade(TRADES.TRFIELD3))
            arrValues(TRADES.TRFIELD4) = GetSQLStringValue(CurrentTrade(TRADES.TRFIELD4))

            arrValues(TRADES.TRROWSTATE) = GetSQLNumericValue(CurrentTrade(TRADES.TRROWSTATE))
            arrValues(TRADES.TRErrorMessage) = GetSQLStringValue(CurrentTrade(TRADES.TRErrorMessage))

            'FB- 33881-NSE Holding Reports
            arrValues(TRADES.TROldUsBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TROldUsBackOfficeId))
            arrValues(TRADES.TROldParticipantCode) = GetSQLStringValue(CurrentTrade(TRADES.TROldParticipantCode))
            arrValues(TRADES.TRParticipantCode) = GetSQLStringValue(CurrentTrade(TRADES.TRParticipantCode))
            ' SIZE is passed as the count, and the last argument is True. Both arrays are indexed
            ' by the TRADES enum, so names and values line up by position.
            GetInsertQuery = (LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_TRADES, arrNames, arrValues, CInt(TRADES.SIZE), True))
        Catch ex As Exception
            Logger.WriteLog("Error in GetInsertQuery : " & ex.Message)
            GetInsertQuery = ""
        End Try
    End Function

    ''' <summary>
    ''' Builds the column-name array that GetInsertQuery and the TRADE_INTRADAY_TO_DELIVERY update
    ''' use. Entries come from the TradeBean constants at the enum positions. A new field needs an
    ''' entry here as well as in the enum and the DDL.
    ''' </summary>
    Private Shared Function GetNames() As String()

        ' Slot 0, MessageIdentifier, is never assigned, so it stays Nothing because it has no
        ' column.
        Dim arrNames(TRADES.SIZE) As String
        'create the array of all order Bean names
        arrNames(TRADES.TRID) = Constants.TradeBean.f_Id
        ' TRExchange maps to the Source column, matching TRSource in the DDL. TRBSEToken maps to
        ' f_ZalvitroToken.
        arrNames(TRADES.TRExchange) = Constants.TradeBean.f_Source
        arrNames(TRADES.TRMarket) = Constants.TradeBean.f_Market
        arrNames(TRADES.TRSegment) = Constants.TradeBean.f_Segment
        arrNames(TRADES.TRNSEToken) = Constants.TradeBean.f_NseToken
        arrNames(TRADES.TRBSEToken) = Constants.TradeBean.f_ZalvitroToken
        arrNames(TRADES.TRToken) = Constants.TradeBean.f_Token
        arrNames(TRADES.TRISIN) = Constants.TradeBean.f_Isin
        arrNames(TRADES.Identifier) = Constants.TradeBean.f_Identifier
        arrNames(TRADES.TRInstrumentType) = Constants.TradeBean.f_InstrumentType
        arrNames(TRADES.TRSymbol) = Constants.TradeBean.f_Symbol
        arrNames(TRADES.TRSeries) = Constants.TradeBean.f_Series
        arrNames(TRADES.TRExpiryDate) = Constants.TradeBean.f_ExpiryDate
        arrNames(TRADES.TRStrikePrice) = Constants.TradeBean.f_StrikePrice
        arrNames(TRADES.TROptionType) = Constants.TradeBean.f_OptionType
        arrNames(TRADES.TRType) = Constants.TradeBean.f_Type
        arrNames(TRADES.TRLogTime) = Constants.TradeBean.f_LogTime
        arrNames(TRADES.TRAlphaChar) = Constants.TradeBean.f_AlphaChar
        arrNames(TRADES.TRTransactionCode) = Constants.TradeBean.f_TransactionCode
        arrNames(TRADES.TRErrorCode) = Constants.TradeBean.f_ErrorCode
        arrNames(TRADES.TRUSID) = Constants.TradeBean.f_UsId
        arrNames(TRADES.TRUSBackOfficeId) = Constants.TradeBean.f_USBackOfficeId
        arrNames(TRADES.TRNumber) = Constants.TradeBean.f_Number
        arrNames(TRADES.TRBuySellIndicator) = Constants.TradeBean.f_BuySellindicator
        arrNames(TRADES.TRVolume) = Constants.TradeBean.f_Volume
        arrNames(TRADES.TRPrice) = Constants.TradeBean.f_Price
        arrNames(TRADES.TROrderNumber) = Constants.TradeBean.f_OrderNumber
        arrNames(TRADES.TRBrokerId) = Constants.TradeBean.f_BrokerId
        arrNames(TRADES.TRTraderId) = Constants.TradeBean.f_TraderId
        arrNames(TRADES.TROrginalVolume) = Constants.TradeBean.f_OrginalVolume
        arrNames(TRADES.TROriginalDisclosedVolume) = Constants.TradeBean.f_OriginalDisclosedVolume
        arrNames(TRADES.TRRemainingVolume) = Constants.TradeBean.f_RemainingVolume
        arrNames(TRADES.TRDisclosedVolumeRemaining) = Constants.TradeBean.f_DisclosedVolumeRemaining
        arrNames(TRADES.TRVolumeFilledToday) = Constants.TradeBean.f_VolumeFilledToday
        arrNames(TRADES.TRTradeTime) = Constants.TradeBean.f_TradeTime
        arrNames(TRADES.TRCounterOrderNumber) = Constants.TradeBean.f_CounterOrderNumber
        arrNames(TRADES.TRCounterBroker) = Constants.TradeBean.f_CounterBroker
        arrNames(TRADES.TRAdminUsId) = Constants.TradeBean.f_AdminUsId
        arrNames(TRADES.TRAdminUSBackOfficeId) = Constants.TradeBean.f_AdminUSBackOfficeId
        arrNames(TRADES.TRCreatedBy) = Constants.TradeBean.f_CreatedBy
        arrNames(TRADES.TRCreatedByLoginId) = Constants.TradeBean.f_CreatedByLoginId
        arrNames(TRADES.TRCreatedAt) = Constants.TradeBean.f_CreatedAt
        arrNames(TRADES.TRLastUpdatedBy) = Constants.TradeBean.f_LastUpdatedBy
        arrNames(TRADES.TRLastUpdatedByLoginId) = Constants.TradeBean.f_LastUpdatedByLoginId
        arrNames(TRADES.TRLastUpdatedAt) = Constants.TradeBean.f_LastUpdatedAt

        arrNames(TRADES.TRFIELD1) = Constants.TradeBean.f_Field1
        arrNames(TRADES.TRFIELD2) = Constants.TradeBean.f_Field2
        arrNames(TRADES.TRFIELD3) = Constants.TradeBean.f_Field3
        arrNames(TRADES.TRFIELD4) = Constants.TradeBean.f_Field4
        arrNames(TRADES.TRROWSTATE) = Constants.TradeBean.f_RowState
        arrNames(TRADES.TRErrorMessage) = Constants.TradeBean.f_ErrorMessage

        'FB- 33881-NSE Holding Reports 
        arrNames(TRADES.TROldUsBackOfficeId) = Constants.TradeBean.f_OldBackOfficeId
        arrNames(TRADES.TROldParticipantCode) = Constants.TradeBean.f_OldParticipantCode
        arrNames(TRADES.TRParticipantCode) = Constants.TradeBean.f_ParticipantCode
        Return arrNames

    End Function

    ''' <summary>
    ''' Convenience overload with no count or command. The count is passed as Nothing, so a
    ''' temporary zero is updated and then thrown away.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlConnection, _
                            ByVal plngUserIdForConnection As Long, _
        ByVal pstrTradeMessage As String) As Boolean
        Return SetTrade(pobjConnection, plngUserIdForConnection, pstrTradeMessage, Nothing, Nothing)
    End Function
    ''' <summary>
    ''' Overload that returns the number of records handled through plngCount but uses no shared
    ''' command.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlConnection, _
                            ByVal plngUserIdForConnection As Long, _
                            ByVal pstrTradeMessage As String, _
                            ByRef plngCount As Long) As Boolean
        Return SetTrade(pobjConnection, plngUserIdForConnection, pstrTradeMessage, plngCount, Nothing)
    End Function

    ''' <summary>
    ''' Main message handler. It strips an optional header, splits the message into records, and
    ''' sends each record to a branch chosen by the message identifier or transaction code. Trades
    ''' are inserted, modified or updated in the Trades table, and their messages are saved. It
    ''' returns False only when an exception ends processing, and any records handled before that
    ''' stay written.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlConnection, _
                            ByVal plngUserIdForConnection As Long, _
                            ByVal pstrTradeMessage As String, _
                            ByRef plngCount As Long, _
                            ByRef pobjCommand As SqlCommand) As Boolean

        ' CurrentTrade and mobjMessages are rewritten for every record, so the lock serializes
        ' calls on one instance. Different instances are not synchronized with each other.
        SyncLock Me
            Dim strTradeId As String

            Dim lngTRId As Long
            Dim strQuery As String
            Dim objOldTrade As Order 'these variables are related to trade message
            Dim lngTROrderNumber As Long
            Dim strTRBrokerId As String
            Dim lngTRToken As Long
            Dim intTRExchange As Integer
            Dim intTRMarket As Integer
            Dim intTransCode As Integer
            Dim intTRTransactionCode As Integer = 0
            Dim i As Integer
            Dim intFieldIndex As Integer
            Dim objRecordHelper As RecordHelper

            strTRBrokerId = ""
            ' Stays False unless the loop reaches its end without an exception.
            SetTrade = False

            ' Created lazily because SaveTradeMessage adds to this collection and would fail if it
            ' were Nothing.
            If mobjMessages Is Nothing Then
                mobjMessages = New Collection
            End If

            ' Cleared at the start so getErrorMessage reports only a failure from this call.
            mstrErrorMessage = Nothing
            Try

                ' When opening fails, the code tries to create the table, ignores the result and
                ' carries on processing the message.
                If OpenUserSpecificDatabase(pobjConnection, _
                                        plngUserIdForConnection, _
                                        Constants.General.DATABASE_TRANSACTION, _
                                        mstrAppPath, "") = False Then
                    ' Table does not exist so create Table
                    If CreateTable(pobjConnection, plngUserIdForConnection) = False Then

                    End If

                End If

                ' Example: with C as the column separator and R as the record separator,
                ' "0C...R51C..." is cut down to "51C...", so the header is never treated as a
                ' trade. A message with one of these prefixes but no record separator becomes
                ' empty, and no records are processed.
                If pstrTradeMessage.StartsWith(NO_TRADE_DOWNLOAD & StockConstants.COLUMNSEPARATOR) _
                Or pstrTradeMessage.StartsWith(FULL_TRADE_DOWNLOAD & StockConstants.COLUMNSEPARATOR) _
                Or pstrTradeMessage.StartsWith(DELTA_TRADE_DOWNLOAD & StockConstants.COLUMNSEPARATOR) _
                Or pstrTradeMessage.StartsWith("0" & StockConstants.COLUMNSEPARATOR) Then
                    intTransCode = pstrTradeMessage.IndexOf(StockConstants.RECORDSEPARATOR)
                    If intTransCode < 0 Then
                        pstrTradeMessage = ""
                    Else
                        pstrTradeMessage = pstrTradeMessage.Substring(intTransCode + 1)
                    End If
                End If

                ' Records and fields below are indexed from 0 through RecordHelper, with field 0
                ' being the message identifier and field 1 the transaction code.
                objRecordHelper = New RecordHelper(pstrTradeMessage)

                ' Only the final record is tested for the N or Y marker. A record with N or Y
                ' first anywhere else goes through the normal branches.
                For i = 0 To objRecordHelper.getRecords.Length - 1
                    'Checks recvd message is a continuation record.

                    If (i = objRecordHelper.getRecords.Length - 1 AndAlso (objRecordHelper.getField(i, 0) = "N" OrElse objRecordHelper.getField(i, 0) = "Y")) Then

                        Exit For
                    End If

                    ' Records with a single field are skipped without being counted.
                    If objRecordHelper.getRecord(i).Length > 1 Then
                        'Message is a confirmation
                        If objRecordHelper.getField(i, 0) = "51" Then
                            ' A "51" record carries a full trade whose field positions equal the
                            ' TRADES indices, so it is copied one to one. Fields past index 54 are
                            ' dropped, and a short record leaves the remaining slots as Nothing.
                            ReDim CurrentTrade(TRADES.SIZE)

                            For intFieldIndex = 0 To objRecordHelper.getRecord(i).Length - 1

                                If intFieldIndex <= 54 Then
                                    CurrentTrade(intFieldIndex) = objRecordHelper.getField(i, intFieldIndex)
                                End If

                            Next
                            ' Long.Parse throws on an empty or non-numeric trade ID. The outer
                            ' Catch then stops processing every later record in the message and
                            ' returns False.
                            If Not DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) Then
                                strQuery = GetInsertQuery()

                                If ExecuteInsertQuery(pobjConnection, strQuery, pobjCommand, False) Then

                                    ' The trade message is saved only when the insert succeeded,
                                    ' so a failed insert produces no saved message.
                                    Me.SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)

                                    ' Both this path and the failed-insert path add to the count,
                                    ' so plngCount counts "51" records handled, not rows inserted.
                                    plngCount = plngCount + 1
                                Else
                                    'Not yet returning false because some times becos of profit booking lead to defect and that can not be resolved within the server.
                                    'It has to be resolved and sorted out at the LSCF. We can not wait for the defect to be identified from LSCF and then be forwarded to us. that may happen or may take long time.
                                    plngCount = plngCount + 1
                                End If
                            Else

                                ' A trade that already exists is also counted, so sending a batch
                                ' again does not change the count.
                                plngCount = plngCount + 1

                            End If

                        Else
                            'It is a Message for the previously enter Order

                            objOldTrade = New Order
                            ' Set before any lookup so the order can use the shared data source
                            ' when it loads itself.
                            objOldTrade.GetDataForStocks = mobjGetDataForStocks

                            ' Passed to the lookup as a zero trade ID, so the order is found by
                            ' order number, exchange, market, token, code and broker ID.
                            lngTRId = 0
                            ' Trade confirmations and ORDER_MIRAGE records share this branch.
                            ' Fields 3, 4, 5 and 11 are exchange, market, token and order number,
                            ' and field 24 is passed as the broker ID for the lookup.
                            If objRecordHelper.getField(i, 1) = Constants.StockConstants.TRADE_CONFIRMATION OrElse objRecordHelper.getField(i, 1) = Constants.StockConstants.ORDER_MIRAGE Then

                                intTRExchange = Integer.Parse(objRecordHelper.getField(i, 3))
                                intTRMarket = Integer.Parse(objRecordHelper.getField(i, 4))
                                lngTRToken = Long.Parse(objRecordHelper.getField(i, 5))
                                lngTROrderNumber = Long.Parse(objRecordHelper.getField(i, 11))
                                strTRBrokerId = objRecordHelper.getField(i, 24)
                                ' The code is parsed from field 1 as a Long and stored in an
                                ' Integer. Option Strict Off allows the narrowing, and a value
                                ' outside the Integer range throws.
                                intTRTransactionCode = Long.Parse(objRecordHelper.getField(i, 1))

                                ' This branch passes True as the last argument, while the on-stop
                                ' branch passes False.
                                objOldTrade.SetCurrentOrderUsingOrderNumber(pobjConnection, _
                                                                            plngUserIdForConnection, _
                                                                            lngTRId, _
                                                                            lngTROrderNumber, _
                                                                            intTRExchange, _
                                                                            intTRMarket, _
                                                                            lngTRToken, _
                                                                            intTRTransactionCode, _
                                                                            strTRBrokerId, _
                                                                            "", _
                                                                            True)
                                ' A non-Nothing order error code is used as the sign that the
                                ' order was found. Otherwise the record is only written to the
                                ' console and skipped.
                                If Not objOldTrade.GetFieldValue(OrderConstants.OrdErrorCode) Is Nothing Then

                                    ' The trade is built from two sources: the message fields give
                                    ' the identity, volumes, prices and audit data, and the found
                                    ' order gives the instrument details, side, broker and trader.
                                    ReDim CurrentTrade(TRADES.SIZE)

                                    CurrentTrade(TRADES.MessageIdentifier) = objRecordHelper.getField(i, 0)
                                    CurrentTrade(TRADES.TRID) = objRecordHelper.getField(i, 2)
                                    CurrentTrade(TRADES.TRExchange) = objRecordHelper.getField(i, 3)
                                    CurrentTrade(TRADES.TRMarket) = objRecordHelper.getField(i, 4)
                                    CurrentTrade(TRADES.TRToken) = objRecordHelper.getField(i, 5)
                                    CurrentTrade(TRADES.TRLogTime) = objRecordHelper.getField(i, 6)
                                    CurrentTrade(TRADES.TRTransactionCode) = objRecordHelper.getField(i, 1)
                                    CurrentTrade(TRADES.TRErrorCode) = objRecordHelper.getField(i, 7)

                                    CurrentTrade(TRADES.TRNumber) = objRecordHelper.getField(i, 8)
                                    CurrentTrade(TRADES.TRVolume) = objRecordHelper.getField(i, 9)
                                    CurrentTrade(TRADES.TRPrice) = objRecordHelper.getField(i, 10)
                                    CurrentTrade(TRADES.TROrderNumber) = objRecordHelper.getField(i, 11)

                                    CurrentTrade(TRADES.TRRemainingVolume) = objRecordHelper.getField(i, 12)
                                    CurrentTrade(TRADES.TRDisclosedVolumeRemaining) = objRecordHelper.getField(i, 13)
                                    CurrentTrade(TRADES.TRVolumeFilledToday) = objRecordHelper.getField(i, 14)
                                    CurrentTrade(TRADES.TRTradeTime) = objRecordHelper.getField(i, 15)

                                    CurrentTrade(TRADES.TRCreatedBy) = objRecordHelper.getField(i, 18)
                                    CurrentTrade(TRADES.TRCreatedByLoginId) = objRecordHelper.getField(i, 19)
                                    CurrentTrade(TRADES.TRCreatedAt) = objRecordHelper.getField(i, 20)
                                    CurrentTrade(TRADES.TRLastUpdatedBy) = objRecordHelper.getField(i, 21)
                                    CurrentTrade(TRADES.TRLastUpdatedByLoginId) = objRecordHelper.getField(i, 22)
                                    CurrentTrade(TRADES.TRLastUpdatedAt) = objRecordHelper.getField(i, 23)

                                    CurrentTrade(TRADES.TRFIELD1) = objRecordHelper.getField(i, 24)
                                    CurrentTrade(TRADES.TRFIELD2) = objRecordHelper.getField(i, 25)
                                    CurrentTrade(TRADES.TRFIELD3) = objRecordHelper.getField(i, 26)
                                    CurrentTrade(TRADES.TRFIELD4) = objRecordHelper.getField(i, 27)

                                    CurrentTrade(TRADES.TRROWSTATE) = objRecordHelper.getField(i, 28)
                                    CurrentTrade(TRADES.TRErrorMessage) = objRecordHelper.getField(i, 29)
                                    ' The participant code comes from field 34 and the user IDs
                                    ' from fields 31 and 32, which are the "new" positions in the
                                    ' confirmation layout. The old back-office and old participant
                                    ' slots stay Nothing.
                                    CurrentTrade(TRADES.TRParticipantCode) = objRecordHelper.getField(i, 34)

                                    CurrentTrade(TRADES.TRUSBackOfficeId) = objRecordHelper.getField(i, 32)
                                    CurrentTrade(TRADES.TRUSID) = objRecordHelper.getField(i, 31)

                                    ' Instrument details are copied from the order rather than
                                    ' read from the message, so they match the order as stored.
                                    CurrentTrade(TRADES.TRNSEToken) = objOldTrade.GetFieldValue(OrderConstants.NSEToken)
                                    CurrentTrade(TRADES.TRBSEToken) = objOldTrade.GetFieldValue(OrderConstants.ZALVITROToken)
                                    CurrentTrade(TRADES.TRISIN) = objOldTrade.GetFieldValue(OrderConstants.ISIN)
                                    CurrentTrade(TRADES.Identifier) = objOldTrade.GetFieldValue(OrderConstants.Identifier)
                                    CurrentTrade(TRADES.TRInstrumentType) = objOldTrade.GetFieldValue(OrderConstants.InstrumentType)
                                    CurrentTrade(TRADES.TRSymbol) = objOldTrade.GetFieldValue(OrderConstants.Symbol)
                                    CurrentTrade(TRADES.TRSeries) = objOldTrade.GetFieldValue(OrderConstants.Series)
                                    CurrentTrade(TRADES.TRExpiryDate) = objOldTrade.GetFieldValue(OrderConstants.ExpiryDate)
                                    CurrentTrade(TRADES.TRStrikePrice) = objOldTrade.GetFieldValue(OrderConstants.StrikePrice)
                                    CurrentTrade(TRADES.TROptionType) = objOldTrade.GetFieldValue(OrderConstants.OptionType)
                                    CurrentTrade(TRADES.TRType) = ""
                                    CurrentTrade(TRADES.TRSegment) = objOldTrade.GetFieldValue(OrderConstants.Segment)

                                    CurrentTrade(TRADES.TRBuySellIndicator) = objOldTrade.GetFieldValue(OrderConstants.BuySellindicator)
                                    ' The alpha character is the first two characters of the
                                    ' order's symbol. A symbol shorter than two characters throws
                                    ' and ends processing of the whole message.
                                    CurrentTrade(TRADES.TRAlphaChar) = objOldTrade.GetFieldValue(OrderConstants.Symbol).Substring(0, 2)

                                    CurrentTrade(TRADES.TRBrokerId) = objOldTrade.GetFieldValue(OrderConstants.BrokerId)
                                    CurrentTrade(TRADES.TRTraderId) = objOldTrade.GetFieldValue(OrderConstants.TraderId)
                                    CurrentTrade(TRADES.TROrginalVolume) = objOldTrade.GetFieldValue(OrderConstants.Volume)
                                    CurrentTrade(TRADES.TROriginalDisclosedVolume) = objOldTrade.GetFieldValue(OrderConstants.DisclosedVolume)
                                    ' Counter-order details are not present in this record, so
                                    ' fixed placeholders are written: "0" for the number and an
                                    ' empty counter broker.
                                    CurrentTrade(TRADES.TRCounterOrderNumber) = CStr(0)

                                    CurrentTrade(TRADES.TRCounterBroker) = ""
                                    CurrentTrade(TRADES.TRAdminUsId) = objOldTrade.GetFieldValue(OrderConstants.AdminUsId)
                                    CurrentTrade(TRADES.TRAdminUSBackOfficeId) = objOldTrade.GetFieldValue(OrderConstants.SSOL)

                                    ' Trades that already exist are skipped and not counted,
                                    ' unlike in the "51" branch.
                                    If Not DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) Then
                                        strQuery = GetInsertQuery()

                                        ' The insert result is not checked, and this branch passes
                                        ' True as the fourth argument.
                                        ExecuteInsertQuery(pobjConnection, strQuery, pobjCommand, True)

                                        ' Only trade confirmations save a trade message.
                                        ' ORDER_MIRAGE records are inserted without one.
                                        If objRecordHelper.getField(i, 1) = Constants.StockConstants.TRADE_CONFIRMATION Then
                                            Me.SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)
                                        End If

                                        plngCount = plngCount + 1
                                    End If
                                Else
                                    ' The parameters of the failed lookup are printed to help
                                    ' trace records that had no matching order.
                                    Console.WriteLine("No Old Order Found for Ord No = " & lngTROrderNumber & " Exchange = " & intTRExchange & " Market = " & intTRMarket & " Token " & lngTRToken & " Txn Code " & intTRTransactionCode & " OEId " & strTRBrokerId)

                                End If
                            ElseIf Integer.Parse(objRecordHelper.getField(i, 1)) = Constants.StockConstants.ON_STOP_NOTIFICATION Then

                                ' Reached only when the code is not a confirmation or mirage.
                                ' Integer.Parse throws on a non-numeric code, which ends
                                ' processing of the message.
                                intTRExchange = Integer.Parse(objRecordHelper.getField(i, 3))
                                intTRMarket = Integer.Parse(objRecordHelper.getField(i, 4))
                                lngTRToken = Long.Parse(objRecordHelper.getField(i, 5))
                                lngTROrderNumber = Long.Parse(objRecordHelper.getField(i, 11))

                                intTRTransactionCode = Long.Parse(objRecordHelper.getField(i, 1))
                                strTRBrokerId = objRecordHelper.getField(i, 24)

                                ' Same lookup as the confirmation branch, except that False is
                                ' passed as the last argument.
                                objOldTrade.SetCurrentOrderUsingOrderNumber(pobjConnection, _
                                                                            plngUserIdForConnection, _
                                                                            lngTRId, _
                                                                            lngTROrderNumber, _
                                                                            intTRExchange, _
                                                                            intTRMarket, _
                                                                            lngTRToken, _
                                                                            intTRTransactionCode, _
                                                                            strTRBrokerId, _
                                                                            "", _
                                                                            False)

                                ' As in the confirmation branch, the record is stored only when
                                ' the order lookup gave an error code.
                                If Not objOldTrade.GetFieldValue(OrderConstants.OrdErrorCode) Is Nothing Then

                                    ReDim CurrentTrade(TRADES.SIZE)

                                    CurrentTrade(TRADES.MessageIdentifier) = objRecordHelper.getField(i, 0)
                                    CurrentTrade(TRADES.TRID) = objRecordHelper.getField(i, 2)
                                    CurrentTrade(TRADES.TRExchange) = objRecordHelper.getField(i, 3)
                                    CurrentTrade(TRADES.TRMarket) = objRecordHelper.getField(i, 4)
                                    CurrentTrade(TRADES.TRToken) = objRecordHelper.getField(i, 5)
                                    CurrentTrade(TRADES.TRLogTime) = objRecordHelper.getField(i, 6)
                                    CurrentTrade(TRADES.TRTransactionCode) = objRecordHelper.getField(i, 1)
                                    ' An on-stop record carries no fill, so the error code, trade
                                    ' number, volumes and price are set to "0" and the error
                                    ' message to empty, while the identity and audit fields still
                                    ' come from the message.
                                    CurrentTrade(TRADES.TRErrorCode) = "0"

                                    CurrentTrade(TRADES.TRNumber) = "0"
                                    CurrentTrade(TRADES.TRVolume) = "0"
                                    CurrentTrade(TRADES.TRPrice) = "0"
                                    CurrentTrade(TRADES.TROrderNumber) = objRecordHelper.getField(i, 11)

                                    CurrentTrade(TRADES.TRRemainingVolume) = "0"
                                    CurrentTrade(TRADES.TRDisclosedVolumeRemaining) = "0"
                                    CurrentTrade(TRADES.TRVolumeFilledToday) = "0"
                                    CurrentTrade(TRADES.TRTradeTime) = objRecordHelper.getField(i, 15)

                                    CurrentTrade(TRADES.TRCreatedBy) = objRecordHelper.getField(i, 18)
                                    CurrentTrade(TRADES.TRCreatedByLoginId) = objRecordHelper.getField(i, 19)
                                    CurrentTrade(TRADES.TRCreatedAt) = objRecordHelper.getField(i, 20)
                                    CurrentTrade(TRADES.TRLastUpdatedBy) = objRecordHelper.getField(i, 21)
                                    CurrentTrade(TRADES.TRLastUpdatedByLoginId) = objRecordHelper.getField(i, 22)
                                    CurrentTrade(TRADES.TRLastUpdatedAt) = objRecordHelper.getField(i, 23)

                                    CurrentTrade(TRADES.TRFIELD1) = objRecordHelper.getField(i, 24)
                                    CurrentTrade(TRADES.TRFIELD2) = objRecordHelper.getField(i, 25)
                                    CurrentTrade(TRADES.TRFIELD3) = objRecordHelper.getField(i, 26)
                                    CurrentTrade(TRADES.TRFIELD4) = objRecordHelper.getField(i, 27)

                                    CurrentTrade(TRADES.TRROWSTATE) = objRecordHelper.getField(i, 28)
                                    CurrentTrade(TRADES.TRErrorMessage) = ""

                                    CurrentTrade(TRADES.TRUSBackOfficeId) = objRecordHelper.getField(i, 32)
                                    CurrentTrade(TRADES.TRUSID) = objRecordHelper.getField(i, 31)

                                    CurrentTrade(TRADES.TRNSEToken) = objOldTrade.GetFieldValue(OrderConstants.NSEToken)
                                    CurrentTrade(TRADES.TRBSEToken) = objOldTrade.GetFieldValue(OrderConstants.ZALVITROToken)
                                    CurrentTrade(TRADES.TRISIN) = objOldTrade.GetFieldValue(OrderConstants.ISIN)

                                    CurrentTrade(TRADES.Identifier) = objOldTrade.GetFieldValue(OrderConstants.Identifier)
                                    CurrentTrade(TRADES.TRInstrumentType) = objOldTrade.GetFieldValue(OrderConstants.InstrumentType)
                                    CurrentTrade(TRADES.TRSymbol) = objOldTrade.GetFieldValue(OrderConstants.Symbol)
                                    CurrentTrade(TRADES.TRSeries) = objOldTrade.GetFieldValue(OrderConstants.Series)
                                    CurrentTrade(TRADES.TRExpiryDate) = objOldTrade.GetFieldValue(OrderConstants.ExpiryDate)
                                    CurrentTrade(TRADES.TRStrikePrice) = objOldTrade.GetFieldValue(OrderConstants.StrikePrice)
                                    CurrentTrade(TRADES.TROptionType) = objOldTrade.GetFieldValue(OrderConstants.OptionType)
                                    CurrentTrade(TRADES.TRType) = ""
                                    CurrentTrade(TRADES.TRSegment) = objOldTrade.GetFieldValue(OrderConstants.Segment)

                                    CurrentTrade(TRADES.TRBuySellIndicator) = objOldTrade.GetFieldValue(OrderConstants.BuySellindicator)
                                    CurrentTrade(TRADES.TRAlphaChar) = objOldTrade.GetFieldValue(OrderConstants.Symbol).Substring(0, 2)

                                    CurrentTrade(TRADES.TRBrokerId) = objOldTrade.GetFieldValue(OrderConstants.BrokerId)
                                    CurrentTrade(TRADES.TRTraderId) = objOldTrade.GetFieldValue(OrderConstants.TraderId)
                                    CurrentTrade(TRADES.TROrginalVolume) = objOldTrade.GetFieldValue(OrderConstants.Volume)
                                    CurrentTrade(TRADES.TROriginalDisclosedVolume) = objOldTrade.GetFieldValue(OrderConstants.DisclosedVolume)
                                    CurrentTrade(TRADES.TRCounterOrderNumber) = CStr(0)

                                    CurrentTrade(TRADES.TRCounterBroker) = ""
                                    CurrentTrade(TRADES.TRAdminUsId) = objOldTrade.GetFieldValue(OrderConstants.AdminUsId)
                                    CurrentTrade(TRADES.TRAdminUSBackOfficeId) = objOldTrade.GetFieldValue(OrderConstants.SSOL)

                                    If Not DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) Then

                                        strQuery = GetInsertQuery()

                                        ' Unlike the confirmation branch, the trade message is
                                        ' saved whether or not the insert succeeded.
                                        ExecuteInsertQuery(pobjConnection, strQuery, pobjCommand, False)
                                        Me.SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)

                                        plngCount = plngCount + 1
                                    End If

                                End If
                            ElseIf objRecordHelper.getField(i, 1) = Constants.StockConstants.TRADE_MODIFICATION_REQUEST Then
                                ' Loads the newest row with code 2222 for the order number,
                                ' exchange, market and token in fields 11, 3, 4 and 5 into
                                ' CurrentTrade. An empty result means a row was found.
                                strTradeId = GetTrade(pobjConnection, _
                                                                    plngUserIdForConnection, _
                                                                    objRecordHelper.getField(i, 8), _
                                                                    objRecordHelper.getField(i, 11), _
                                                                    objRecordHelper.getField(i, 3), _
                                                                    objRecordHelper.getField(i, 4), _
                                                                    objRecordHelper.getField(i, 5), _
                                                                    "2222")
                                ' The loaded row serves as a template. Its participant code and
                                ' back-office ID are copied into the "old" slots before the new
                                ' values from the message overwrite them, so the order of these
                                ' assignments matters.
                                If strTradeId Is Nothing OrElse strTradeId.Trim().Length = 0 Then
                                CurrentTrade(TRADES.TROldParticipantCode) = CurrentTrade(TRADES.TRParticipantCode)   'FB- 33881-NSE Holding Reports 
                                CurrentTrade(TRADES.TROldUsBackOfficeId) = CurrentTrade(TRADES.TRUSBackOfficeId)
                                ' The new trade ID and transaction code come from the message, so
                                ' a new row is inserted and the row it was copied from stays as it
                                ' was. Nothing is added to plngCount in this branch.
                                CurrentTrade(TRADES.TRID) = objRecordHelper.getField(i, 2)
                                CurrentTrade(TRADES.TRTransactionCode) = objRecordHelper.getField(i, 1)
                                CurrentTrade(TRADES.TRUSID) = objRecordHelper.getField(i, 31)
                                CurrentTrade(TRADES.TRParticipantCode) = objRecordHelper.getField(i, 34)     'FB- 33881-NSE Holding Reports
                                CurrentTrade(TRADES.TRUSBackOfficeId) = objRecordHelper.getField(i, 32)
                                CurrentTrade(TRADES.TRAdminUsId) = objRecordHelper.getField(i, 16)
                                CurrentTrade(TRADES.TRAdminUSBackOfficeId) = objRecordHelper.getField(i, 17)
                                CurrentTrade(TRADES.TRCreatedAt) = objRecordHelper.getField(i, 20)
                                CurrentTrade(TRADES.TRCreatedBy) = objRecordHelper.getField(i, 18)
                                CurrentTrade(TRADES.TRCreatedByLoginId) = objRecordHelper.getField(i, 19)
                                CurrentTrade(TRADES.TRFIELD1) = objRecordHelper.getField(i, 24)
                                'Set Query for this trade here becos we have changed the records above, increase performance
                                strQuery = GetInsertQuery()
                                ' An empty query means GetInsertQuery failed, so no insert is
                                ' tried and nothing is logged for that case.
                                If strQuery <> "" Then
                                    If ExecuteInsertQuery(pobjConnection, strQuery, pobjCommand, False) = False Then
                                        Logger.WriteLog("For TransactionCode 5445, TRId = " & objRecordHelper.getField(i, 2) & "  INSERT Failed ")
                                    End If
                                End If
                                Else
                                    ' Logged when GetTrade did not find a row. CurrentTrade then
                                    ' still holds whatever trade was loaded before.
                                    Logger.WriteLog("For TransactionCode 5445, TRId = " & objRecordHelper.getField(i, 2) & "  Not found ")
                                End If
                            ElseIf objRecordHelper.getField(i, 1) = Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                                ' Finds the newest row with code 2222 for the order, in the same
                                ' way as the modification request. That row is retired to code
                                ' 1996 and a copy is inserted under the new trade ID with code
                                ' TRADE_CONFIRMATION.
                                strTradeId = GetTrade(pobjConnection, _
                                                                        plngUserIdForConnection, _
                                                                        objRecordHelper.getField(i, 8), _
                                                                        objRecordHelper.getField(i, 11), _
                                                                        objRecordHelper.getField(i, 3), _
                                                                        objRecordHelper.getField(i, 4), _
                                                                        objRecordHelper.getField(i, 5), _
                                                                        "2222")

                                ' An empty string means GetTrade loaded a row into CurrentTrade.
                                ' Any other text, which is the not-found or error string, ends up
                                ' in the Else branch.
                                If strTradeId Is Nothing OrElse strTradeId.Trim().Length = 0 Then

                                    ' Checks the ID of the row GetTrade just loaded, not the ID in
                                    ' the message.
                                    If DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(TRADES.TRID))) Then
                                        'Update to 1996 first
                                        Dim strColumns(1) As String
                                        Dim strValues(1) As String
                                        strColumns(0) = Constants.TradeBean.f_Id
                                        strValues(0) = CurrentTrade(TRADES.TRID)
                                        strColumns(1) = Constants.TradeBean.f_TransactionCode
                                        strValues(1) = "1996"
                                        ' The update covers the ID and transaction-code columns.
                                        ' The retired row no longer has code 2222, so later
                                        ' GetTrade lookups with code 2222 do not find it.
                                        Dim strUpdateQuery As String = GetUpdateQuery(Constants.General.TABLE_TRADES, strColumns, strValues, 0, strColumns.Length, False)
                                        If ExecuteUpdateQuery(pobjConnection, strUpdateQuery, Nothing) = False Then
                                            Logger.WriteLog("For MsgId 76, TransactionCode 2287, TRId = " & objRecordHelper.getField(i, 2) & "  Update from Tranaction Code 2222 to 1996 FAILED.")
                                        End If

                                        'Treating transaction code 2287 as 51 (Confirmation)
                                        CurrentTrade(TRADES.TRTransactionCode) = CStr(Constants.StockConstants.TRADE_CONFIRMATION)
                                        ' Overwrites the loaded row with the message's ID, user
                                        ' and audit fields. Volume, price, instrument and broker
                                        ' stay as they were in the retired row.
                                        CurrentTrade(TRADES.TRID) = objRecordHelper.getField(i, 2)
                                        CurrentTrade(TRADES.TRUSID) = objRecordHelper.getField(i, 31)
                                        CurrentTrade(TRADES.TRLogTime) = objRecordHelper.getField(i, 6)
                                        CurrentTrade(TRADES.TRErrorCode) = objRecordHelper.getField(i, 7)
                                        CurrentTrade(TRADES.TRNumber) = objRecordHelper.getField(i, 8)
                                        CurrentTrade(TRADES.TROrderNumber) = objRecordHelper.getField(i, 11)

                                        ' The old back-office ID is saved before field 32 replaces
                                        ' it. Swapping these two lines would lose the old value.
                                        CurrentTrade(TRADES.TROldUsBackOfficeId) = CurrentTrade(TRADES.TRUSBackOfficeId)
                                        CurrentTrade(TRADES.TRUSBackOfficeId) = objRecordHelper.getField(i, 32)
                                        CurrentTrade(TRADES.TRTradeTime) = objRecordHelper.getField(i, 15)
                                        CurrentTrade(TRADES.TRAdminUsId) = objRecordHelper.getField(i, 16)
                                        CurrentTrade(TRADES.TRAdminUSBackOfficeId) = objRecordHelper.getField(i, 17)
                                        CurrentTrade(TRADES.TRCreatedBy) = objRecordHelper.getField(i, 18)
                                        CurrentTrade(TRADES.TRCreatedByLoginId) = objRecordHelper.getField(i, 19)
                                        CurrentTrade(TRADES.TRCreatedAt) = objRecordHelper.getField(i, 20)
                                        CurrentTrade(TRADES.TRLastUpdatedBy) = objRecordHelper.getField(i, 21)
                                        CurrentTrade(TRADES.TRLastUpdatedByLoginId) = objRecordHelper.getField(i, 22)
                                        CurrentTrade(TRADES.TRLastUpdatedAt) = objRecordHelper.getField(i, 23)

                                        CurrentTrade(TRADES.TRFIELD1) = objRecordHelper.getField(i, 24)
                                        CurrentTrade(TRADES.TRFIELD2) = objRecordHelper.getField(i, 25)
                                        CurrentTrade(TRADES.TRFIELD3) = objRecordHelper.getField(i, 26)
                                        CurrentTrade(TRADES.TRFIELD4) = objRecordHelper.getField(i, 27)
                                        CurrentTrade(TRADES.TRROWSTATE) = objRecordHelper.getField(i, 28)
                                        CurrentTrade(TRADES.TRErrorMessage) = objRecordHelper.getField(i, 29)

                                        ' A failed insert is only logged, and the retired row
                                        ' keeps code 1996 in either case.
                                        strQuery = GetInsertQuery()
                                        If strQuery <> "" Then
                                            If ExecuteInsertQuery(pobjConnection, strQuery, pobjCommand, False) = False Then

                                                Logger.WriteLog("For TransactionCode 2287, TRId = " & objRecordHelper.getField(i, 2) & "  INSERT Failed ")

                                            End If
                                        End If

                                    End If

                                Else
                                    'Trade record is missing in ZALRORO, so can not proceed for modification.
                                    Logger.WriteLog("For TransactionCode 2287, TRId = " & objRecordHelper.getField(i, 2) & "  Not found ")
                                End If

                            ElseIf objRecordHelper.getField(i, 1) = Constants.StockConstants.TRADE_INTRADAY_TO_DELIVERY Then

                                ' The trade must already exist under the ID in field 2, or the
                                ' record is only logged.
                                If DoesTradeExist(pobjConnection, Long.Parse(objRecordHelper.getField(i, 2))) Then

                                    ' Loads the full row into CurrentTrade. An empty return means
                                    ' it was found, which is the condition for the update below.
                                    strTradeId = GetTrade(pobjConnection, _
                                                                   plngUserIdForConnection, _
                                                                   CLng(objRecordHelper.getField(i, 2)))

                                    If strTradeId.Trim.Length = 0 Then
                                        'Update to Intra Day to Delivery
                                        'In Order Management we only store Delivery in Trades Table so not overriding values.

                                        'FB- 33881-NSE Holding Reports 
                                        Dim strColumns(1) As String
                                        Dim strValues(1) As String
                                        Dim strArrColumns() As String

                                        ' Column names come from GetNames, so the ID and TRFIELD4
                                        ' names here are the same ones GetInsertQuery uses.
                                        strArrColumns = GetNames()
                                        strColumns(0) = strArrColumns(TRADES.TRID)
                                        strValues(0) = GetSQLNumericValue(objRecordHelper.getField(i, 2))
                                        strColumns(1) = strArrColumns(TRADES.TRFIELD4)
                                        strValues(1) = GetSQLStringValue(objRecordHelper.getField(i, 27))
                                        ' The update covers only the ID and TRFIELD4, which is
                                        ' taken from field 27. The other columns of the trade stay
                                        ' as they are.
                                        Dim strUpdateQuery As String = GetUpdateQuery(Constants.General.TABLE_TRADES, strColumns, strValues, 0, strColumns.Length, False)
                                        If ExecuteUpdateQuery(pobjConnection, strUpdateQuery, Nothing) = False Then
                                            Logger.WriteLog("For MsgId 76, TransactionCode 104, TRId = " & objRecordHelper.getField(i, 2) & "  Update from IntraDay to Delivery FAILED.")
                                        End If
                                    End If

                                Else
                                    ' Logged when the trade is missing, and nothing is written.
                                    Logger.WriteLog("For TransactionCode 104, TRId = " & objRecordHelper.getField(i, 2) & "  Not found ")

                                End If
                            Else 'Most probably new order no need to store
                                ' Records with other codes are not stored. The printed values are
                                ' whatever the last branch that set them left behind, or their
                                ' initial defaults.
                                Console.WriteLine("No Old Order Found for Ord No = " & lngTROrderNumber & " Exchange = " & intTRExchange & " Market = " & intTRMarket & " Token " & lngTRToken & " Txn Code " & intTRTransactionCode & " OEId " & strTRBrokerId)

                            End If
                        End If

                    End If

                Next

                ' True even when some inserts or updates failed along the way, because those
                ' failures are only logged.
                SetTrade = True

            Catch ex As Exception
                ' Records handled before the exception stay in the database. The message is kept
                ' for getErrorMessage.
                Logger.WriteLog("Error in Set Trade : " & ex.Message)
                mstrErrorMessage = ex.Message

                SetTrade = False

            Finally

            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Formats the trade array into message text and, when that gives text, adds it to the
    ''' in-memory message collection and to the order-trade message table. Both failures are logged
    ''' and not passed on, so the function returns True in every case. mobjMessages must already
    ''' exist, which SetTrade ensures.
    ''' </summary>
    Private Function SaveTradeMessage(ByRef pobjConnection As SqlConnection, _
                                ByVal plngUserIdForConnection As Long, _
                                ByVal pstrCurrentTrade() As String, _
                                ByRef pobjCommand As SqlCommand) As Boolean

        Dim objTradeMessageProcessor As TradeMessageProcessor
        Dim strTradeMessage As String = ""
        Dim objOrderTradeMessage As OrderTradeMessage

        Try
            ' A failure in the processor leaves the text empty, so nothing is added to the
            ' collection or the table.
            objTradeMessageProcessor = New TradeMessageProcessor

            objTradeMessageProcessor.SetTradeMessage(pstrCurrentTrade)

            strTradeMessage = objTradeMessageProcessor.GetMessage()

        Catch ex As Exception

            Logger.WriteLog("Error in SaveTradeMessage : Error in TradeProcessor : " & ex.Message)

        End Try

        If strTradeMessage <> "" Then

            ' Callers read these through the Messages property and reset them with ClearMessages.
            ' The collection grows across SetTrade calls until it is cleared.
            mobjMessages.Add(strTradeMessage)

            Try

                objOrderTradeMessage = New OrderTradeMessage

                ' Makes sure the target table exists before the insert, which uses the same shared
                ' command as the trade insert.
                OrderTradeMessage.OpenTable(pobjConnection, plngUserIdForConnection, "", False)

                objOrderTradeMessage.InsertOrderTradeMessage(pobjConnection, _
                                                        plngUserIdForConnection, _
                                                        pstrCurrentTrade, _
                                                        strTradeMessage, _
                                                        pobjCommand)

            Catch ex As Exception

                Logger.WriteLog("Error in SaveTradeMessage : Error in TradeTradeMessage Dumping to ZALRORO : " & ex.Message)

            End Try

        End If

        ' Failures inside are only logged, so the result is the same for every outcome.
        Return True

    End Function

    ''' <summary>
    ''' Returns every trade ID in the table as one comma-separated string, in the order the reader
    ''' returns the rows. For example, rows 5, 7 and 9 give "5,7,9", and an empty table gives "".
    ''' </summary>
    Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
        Dim objCommand As SqlCommand = Nothing
        Dim rdr As SqlDataReader = Nothing
        Dim strSQLQuery As StringBuilder = New StringBuilder
        Dim lstrValue As String = ""
        Try

            objCommand = pobjConnection.CreateCommand
            ' No ORDER BY is given, so the order of IDs is whatever the server returns.
            objCommand.CommandText = "SELECT " & Constants.TradeBean.f_Id & " FROM " & Constants.General.TABLE_TRADES
            rdr = objCommand.ExecuteReader()

            Do While (rdr.Read())

                strSQLQuery.Append(CStr(rdr.GetValue(0))).Append(",")

            Loop

            If strSQLQuery.Length > 0 Then

                ' Removes the trailing comma added after the last ID.
                lstrValue = strSQLQuery.ToString.Substring(0, strSQLQuery.Length - 1)

            End If

        Catch ex As Exception
            ' Errors are shown in a dialog instead of being logged. Since the result is assigned
            ' only after the loop, an error returns "".
            MyMessage.Show("Error in getIdList : " & ex.Message, "", "Error", CustomDialogIcons.Error)
            Return lstrValue

        Finally

            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
            If Not rdr Is Nothing Then
                If Not rdr.IsClosed Then
                    rdr.Close()

                End If
                rdr = Nothing
            End If
        End Try
        Return lstrValue
    End Function

    ''' <summary>
    ''' This method returns Max Id of Trade from the table.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        ' An empty table gives DBNull, which becomes 0, and any error also gives 0. A 0 result
        ' therefore cannot tell an empty table from a failed query.
        Dim objCommand As SqlCommand
        Dim objValue As Object
        Dim lstrValue As String
        Dim lstrSQL As New StringBuilder
        objCommand = Nothing
        Try
            ' NOLOCK reads without waiting on shared locks, so the maximum can include rows from
            ' uncommitted inserts.
            lstrSQL.Append("SELECT MAX(").Append(Constants.TradeBean.f_Id).Append(") FROM ").Append(Constants.General.TABLE_TRADES).Append(" with (nolock)")
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandTimeout = 90
            objCommand.CommandText = lstrSQL.ToString
            objValue = objCommand.ExecuteScalar
            If objValue Is DBNull.Value Then
                lstrValue = CStr(0)
            Else
                lstrValue = CStr(objValue)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in Trades.GetMaxId() : " & ex.Message)
            lstrValue = CStr(0)
        Finally
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
        End Try
        ' The parse cannot fail here, because every path stores either the scalar's text or "0".
        Return Long.Parse(lstrValue)
    End Function
    ''' <summary>
    ''' Same maximum-ID query as GetMAXId, but it opens and closes its own connection to the named
    ''' database for the given user and application path, so it needs no open connection from the
    ''' caller.
    ''' </summary>
    Public Shared Function GetMAXIdForDelta(ByVal pstrdbname As String, ByVal plngusid As Long, ByVal pstrApppath As String) As Long
        Dim objCommand As SqlCommand
        Dim objValue As Object
        Dim lstrValue As String
        Dim lstrSQL As New StringBuilder
        Dim lobjconn As SqlConnection = Nothing
        objCommand = Nothing
        Try
            ' The connection is opened here into a local variable and is closed in Finally
            ' whatever happens.
            LocalDbUtilitySQL.OpenUserSpecificDatabase(lobjconn, plngusid, pstrdbname, pstrApppath, "")
            lstrSQL.Append("SELECT MAX(").Append(Constants.TradeBean.f_Id).Append(") FROM ").Append(Constants.General.TABLE_TRADES).Append(" with (nolock)")
            objCommand = lobjconn.CreateCommand
            objCommand.CommandTimeout = 90
            objCommand.CommandText = lstrSQL.ToString
            ' Opens the connection if the helper handed it back in a state other than Open.
            If lobjconn.State <> ConnectionState.Open Then
                lobjconn.Open()
            End If
            objValue = objCommand.ExecuteScalar
            ' Both DBNull and Nothing become 0, so an empty table or a missing result both give 0.
            If objValue IsNot DBNull.Value AndAlso objValue IsNot Nothing Then
                lstrValue = CStr(objValue)
            Else
                lstrValue = CStr(0)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in MarginPosition.GetMaxId() : " & ex.Message)
            lstrValue = CStr(0)
        Finally
            If Not lobjconn Is Nothing Then
                lobjconn.Close()
            End If
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
        End Try
        Return Long.Parse(lstrValue)
    End Function

    ''' <summary>
    ''' Counts rows with the given ID. Any error is written to the console and the function returns
    ''' False, so a caller may then try an insert that hits the primary key.
    ''' </summary>
    Private Shared Function DoesTradeExist(ByRef pobjConnection As SqlConnection, _
                                            ByVal plngTRId As Long) As Boolean

        Dim sqlQuery As StringBuilder = New StringBuilder
        Dim cnt As Integer
        Dim objComm As SqlCommand = Nothing

        DoesTradeExist = False

        Try
            sqlQuery.Append("SELECT COUNT(1) FROM ").Append(Constants.General.TABLE_TRADES)
            ' The ID is a Long joined straight into the SQL text, so only digits and a sign can
            ' appear in it.
            sqlQuery.Append(" WHERE ").Append(Constants.TradeBean.f_Id).Append(" = ").Append(plngTRId)
            objComm = pobjConnection.CreateCommand
            objComm.CommandText = sqlQuery.ToString
            cnt = CInt(objComm.ExecuteScalar)
            If cnt >= 1 Then
                DoesTradeExist = True
            End If

        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)

        Finally
            If Not objComm Is Nothing Then
                objComm.Dispose()
            End If

            objComm = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns 0 when no trade is loaded or slot 1 is blank. A non-numeric ID throws from
    ''' Long.Parse.
    ''' </summary>
    Public ReadOnly Property TRId() As Long
        Get

            ' Any array made with ReDim to TRADES.SIZE has 55 slots, so it passes this length
            ' test.
            If Not CurrentTrade Is Nothing AndAlso CurrentTrade.Length >= 54 Then
                If Not CurrentTrade(1) Is Nothing Then
                    If CurrentTrade(1).Trim.Length > 0 Then
                        Return Long.Parse(CurrentTrade(1))
                    End If
                End If

            End If

            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Replaces the collection instead of clearing it, so a reference taken earlier from Messages
    ''' keeps the old messages.
    ''' </summary>
    Public Sub ClearMessages()
        mobjMessages = New Collection
    End Sub

    ''' <summary>
    ''' Returns the live collection, not a copy. It is Nothing until SetTrade or ClearMessages has
    ''' run.
    ''' </summary>
    Public ReadOnly Property Messages() As Collection
        Get

            Return mobjMessages

        End Get

    End Property

    ''' <summary>
    ''' Convenience overload with an empty exclude list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlClient.SqlConnection, _
                                      ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, _
                                      ByVal plngUserId As Long, _
                                      ByVal pstrStartTradeIndex As String, _
                                      ByVal pstrLastTradeIndex As String, _
                                      ByRef plngCount As Long) As Boolean

        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartTradeIndex, pstrLastTradeIndex, "", plngCount)
    End Function

    ''' <summary>
    ''' Pages trades from the server between the start and last IDs in batches of gintDeltaBatchSize
    ''' and passes each reply to SetTrade. After each batch the start ID moves to the last trade
    ''' loaded. It returns True only when the last reply it received had a "0" header.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlClient.SqlConnection, _
                                      ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, _
                                      ByVal plngUserId As Long, _
                                      ByVal pstrStartTradeIndex As String, _
                                      ByVal pstrLastTradeIndex As String, _
                                      ByVal pstrExcludeList As String, _
                                      ByRef plngCount As Long) As Boolean

        Dim strParams(5) As String
        Dim strResult As String
        Dim strValues(5) As String
        Dim blnDataPresent As Boolean = False
        Dim blnExit As Boolean = False
        Dim objRecordHelper As RecordHelper
        ' A retry budget shared by exceptions and by batches that did not move the start ID
        ' forward. Reaching zero ends the loop.
        Dim intMaxCount As Integer = modGlobal.gintDeltaMaxTries

        mstrErrorMessage = Nothing

        Try
            ' Parameter names are the ID column name, the same name with "To" and "Ex" in front,
            ' and the batch-size key. The values are the start ID, last ID, batch size and exclude
            ' list in the same order.
            strParams(0) = Constants.TradeBean.f_Id
            strParams(1) = "To" & Constants.TradeBean.f_Id
            strParams(2) = Constants.StockConstants.PARAMDELTABATCHSIZE
            strParams(3) = "Ex" & Constants.TradeBean.f_Id
            strValues(0) = pstrStartTradeIndex
            strValues(1) = pstrLastTradeIndex
            strValues(2) = CStr(modGlobal.gintDeltaBatchSize)
            strValues(3) = pstrExcludeList

            Do While Not blnExit
                Try
                    ' The call uses the parameter instance, not the one set through the
                    ' GetDataForStocks property.
                    strResult = pobjGetDataForStocks.GetDataFromServer(Constants.OrderConstants.URL_DELTA_DOWNLOAD_TRADES, strParams, strValues, False, Nothing)

                    objRecordHelper = New RecordHelper(strResult)

                    ' A reply whose first field is "0" carries trades. Its third field is the
                    ' number of records in the batch, which is compared with the batch size below.
                    If objRecordHelper.getField(0, 0).Equals("0") Then
                        ' The result of SetTrade is ignored, so a batch that failed part way still
                        ' advances the start ID to whatever trade was loaded last.
                        SetTrade(pobjConnection, plngUserId, strResult, plngCount)
                        blnDataPresent = True
                        'If There is no limit on number of records on batch or number of records obtained is less than batch size indicating all records in this batch are fetched
                        'If there is infinite loop with some specific value in delta file. The count below will reduced to 0, so exiting the loop after try for entire batch size.
                        If modGlobal.gintDeltaBatchSize = 0 Or Int32.Parse(objRecordHelper.getField(0, 2)) < modGlobal.gintDeltaBatchSize Or intMaxCount = 0 Then
                            ' Example: with a batch size of 100, a header count of 37 ends the
                            ' loop after this batch. A count of 100 asks for another batch.
                            blnExit = True
                        Else
                            ' intMaxCount is restored when the start id moves forward and drops by
                            ' one when it stays the same, so it counts failures and stalled batches.
                            If strValues(0) = CurrentTrade(TRADES.TRID) Then
                                ' CurrentTrade is read without a check. If no trade has ever been
                                ' loaded, this throws, and the inner Catch counts it as a failed
                                ' try.
                                intMaxCount = intMaxCount - 1
                            Else
                                intMaxCount = modGlobal.gintDeltaMaxTries
                            End If
                            'Required in case of repeat query for every batch of records.
                            strValues(0) = CurrentTrade(TRADES.TRID)
                        End If
                    Else
                        ' A non-"0" reply sets the result to False even after earlier batches
                        ' succeeded, so the return value reflects only the last reply.
                        blnDataPresent = False
                        blnExit = True
                    End If

                Catch ex As Exception
                    ' Each exception uses up one try. The loop ends once the budget reaches zero,
                    ' and the result keeps its last value.
                    intMaxCount = intMaxCount - 1
                    If intMaxCount <= 0 Then
                        blnExit = True
                    End If
                End Try

            Loop

        Catch ex As Exception
            Logger.WriteLog("Error in PerformDeltaDownload : " & ex.Message)
            mstrErrorMessage = ex.Message
        End Try

        ' Exceptions are logged and their message kept. They never escape from this method.
        Return blnDataPresent

    End Function

    ''' <summary>
    ''' Replays cached messages through SetTrade in their 1-based collection order. The caller's
    ''' collection is then replaced with an empty one, so messages that failed are dropped as well.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlConnection, _
                        ByVal plngUserIdForConnection As Long, _
                        ByRef pobjTradeCache As Collection) As Boolean
        Dim blnAllTradesSet As Boolean = True
        For i As Integer = 1 To pobjTradeCache.Count
            ' And evaluates both sides, so every cached message is processed even after one has
            ' failed.
            blnAllTradesSet = blnAllTradesSet And SetTrade(pobjConnection, plngUserIdForConnection, pobjTradeCache(i))
        Next
        ' The collection is passed ByRef, so the caller's variable now refers to the new empty
        ' collection.
        pobjTradeCache = New Collection
        Return blnAllTradesSet
    End Function

    ''' <summary>
    ''' Holds the message of the last exception caught by SetTrade or PerformDeltaDownload. Both
    ''' reset it to Nothing when they start.
    ''' </summary>
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function

    ''' <summary>
    ''' Stores the data source that SetTrade hands to the orders it uses for lookups.
    ''' </summary>
    Public WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = value
        End Set
    End Property
    ''' <summary>
    ''' Loads the newest row, the one with the highest TRID, that has a positive row state and
    ''' matches the order number, source, market and token. A code filter is added when a positive
    ''' code is passed. It returns "" when a row was loaded and a string starting "1|" otherwise,
    ''' and on that path CurrentTrade keeps its previous contents.
    ''' </summary>
    Private Function GetTrade(ByRef pobjConnection As SqlConnection, _
                               ByVal plngUserIdForConnection As Long, _
                               ByVal plngTRNumber As Long, _
                               ByVal plngTROrderNumber As Long, _
                               ByVal pintExchangeId As Integer, _
                               ByVal pintMarketId As Integer, _
                               ByVal plngToken As Integer, _
                               Optional ByVal plngTransactionCode As Long = 0) As String
        Dim objCommand As SqlCommand
        Dim rdr As SqlDataReader = Nothing
        Dim sqlQuery As StringBuilder = New StringBuilder
        Dim strQuery As String
        Dim strTransactionCodeCheck As String = ""
        Dim intCount As Integer

        Try
            ' A code of 0 or less leaves out the code filter, so rows with any code can match.
            If plngTransactionCode > 0 Then
                strTransactionCodeCheck = " AND " & Constants.TradeBean.f_TransactionCode & " = " & plngTransactionCode
            End If

            ' The values are joined into the SQL text as numbers. The token parameter is an
            ' Integer, so a token outside the Integer range throws when the caller's string is
            ' converted.
            strQuery = "SELECT * FROM " & Constants.General.TABLE_TRADES & _
                        " WHERE TRID = " & _
                        " ( SELECT MAX(TRId) FROM " & _
                            Constants.General.TABLE_TRADES & " WHERE " & _
                            Constants.TradeBean.f_RowState & " > 0 " & _
                            " AND " & Constants.TradeBean.f_OrderNumber & " = " & plngTROrderNumber & _
                            " AND " & Constants.TradeBean.f_Source & " = " & pintExchangeId & _
                            " AND " & Constants.TradeBean.f_Market & " = " & pintMarketId & _
                            " AND " & Constants.TradeBean.f_Token & " = " & plngToken & _
                            strTransactionCodeCheck & " ) "

            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = strQuery

            rdr = objCommand.ExecuteReader()

            If rdr.Read() Then

                ' Column i-1 goes into slot i, so the table's column order must match the TRADES
                ' enum.
                ReDim CurrentTrade(TRADES.SIZE)

                For intCount = 1 To TRADES.SIZE
                    CurrentTrade(intCount) = GetStringValue(rdr(intCount - 1))
                Next
            Else

                ' Returned with the reader still open, and Finally closes it.
                Return "1|Trade Does Not Exists in ZALRORO|"
            End If

            Return ""

        Catch ex As Exception
            Logger.WriteLog("Error in GetTrade : " & ex.Message)
            ' Errors are logged and returned as "1|" followed by the message and "|", so callers
            ' that check for "" treat them as not found.
            Return "1|" & ex.Message & "|"
        Finally
            If rdr IsNot Nothing AndAlso rdr.IsClosed = False Then
                rdr.Close()
            End If
            rdr = Nothing
        End Try

        Return ""

    End Function
    ''' <summary>
    ''' Loads one trade by its ID into CurrentTrade and returns "" when found. When the trade is
    ''' missing or an error occurs it returns a string starting "1|", and CurrentTrade keeps its
    ''' previous contents.
    ''' </summary>
    Private Function GetTrade(ByRef pobjConnection As SqlConnection, _
                         ByVal plngUserIdForConnection As Long, _
                         ByVal plngTRID As Long) As String

        'This method get trade details for Trade ID passed from Trades table.

        Dim objCommand As SqlCommand
        Dim rdr As SqlDataReader = Nothing
        Dim sqlQuery As StringBuilder = New StringBuilder
        Dim strQuery As String
        Dim strTransactionCodeCheck As String = ""
        Dim intCount As Integer

        Try

            ' The ID is a Long joined into the SQL text, and since TRID is the primary key, at
            ' most one row comes back.
            strQuery = "SELECT * FROM " & Constants.General.TABLE_TRADES & " WHERE TRID = " & plngTRID

            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = strQuery

            rdr = objCommand.ExecuteReader()

            If rdr.Read() Then

                ReDim CurrentTrade(TRADES.SIZE)

                For intCount = 1 To TRADES.SIZE
                    CurrentTrade(intCount) = GetStringValue(rdr(intCount - 1))
                Next
            Else

                ' Reached when no row has this ID. The TRADE_INTRADAY_TO_DELIVERY branch checks
                ' existence first, so there it happens only if the row was removed between the two
                ' queries.
                Return "1|Trade Does Not Exists in ZALRORO|"
            End If

            Return ""

        Catch ex As Exception
            Logger.WriteLog("Error in GetTrade : " & ex.Message)
            Return "1|" & ex.Message & "|"
        Finally
            If rdr IsNot Nothing AndAlso rdr.IsClosed = False Then
                rdr.Close()
            End If
            rdr = Nothing
        End Try

        Return ""

    End Function

End Class
