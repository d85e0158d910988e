' Keeps a per-user SQL Server table of margin positions in step with delimited messages from the
' server. SetMarginPosition parses a stream with RecordHelper into the shared 1-based array
' CurrentMarginPosition. A stream is read either as rows in table column order, or as a single
' record tagged "82" whose totals CalculateValues then derives. InsertValuesToDB looks up the
' record's MPID to choose an update or an insert built by GetInsertQuery from GetNames, then
' copies the record's segment into CurrentMarketByPrice. PerformDeltaDownload pulls batches from
' the server in sequence-id order and feeds each to SetMarginPosition, while shared helpers create
' or drop the table, read rows back as string arrays, report stored or maximum sequence ids and
' build lookup keys.
Option Strict Off
Option Explicit On 

Imports System.data.SqlClient
Imports System.Text
Imports Constants
Imports Utilities
Imports RecordSplitter
Imports CommonDialog
Imports DataForStocks
Imports Infrastructure


Public Class MarginPosition
    ''' <summary>
    ''' Download-kind codes: a stream beginning with 6, 7 or 8 followed by COLUMNSEPARATOR, like one
    ''' beginning with 0, is checked in SetMarginPosition and reduced to an empty string when it
    ''' holds no RECORDSEPARATOR.
    ''' </summary>
    Public Const NO_MARGIN_POSITION_DOWNLOAD As Int32 = 6
    Public Const DELTA_MARGIN_POSITION_DOWNLOAD As Int32 = 7
    Public Const FULL_MARGIN_POSITION_DOWNLOAD As Int32 = 8

    ''' <summary>
    ''' Names the 1-based slots of CurrentMarginPosition and of the GetNames column list.
    ''' MessageIdentifier takes 0, the unused slot, so MPID is 1, MPSymbol 10, MPROWSTATE 70,
    ''' Identifier 71 and MPAdminLoginId 73, which is NUMBER_OF_COLUMNS. Inserting a member shifts
    ''' every later value out of line with those arrays.
    ''' </summary>
    Public Enum MarginPositionColumns
        MessageIdentifier
        MPID
        MPSEQUENCEID
        MPEXID
        MPUSID
        MPUsBackOfficeId
        MPSCID
        MPMarketID
        MPCNID
        MPInstrumentName
        MPSymbol
        MPSeries
        MPExpiryDate
        MPStrikePrice
        MPOptionType
        MPTradeTurnoverAmount
        MPTurnoverAmount
        MPTradeGrossAmount
        MPTradeNetAmount
        MPGrossAmount
        MPNetAmount
        MPBuyAmount
        MPSellAmount
        MPBuyOutstandingAmount
        MPSellOutstandingAmount
        MPTotalBuyAmount
        MPTotalSellAmount
        MPBuyOutstandingDepositQty
        MPBuyOutstandingTradlingLmtQty
        MPBuyOutstandingDepositAmount
        MPBuyOutstandingTradingLmtAmt
        MPSellOutstandingDepositQty
        MPSellOutstandingTradingLmtQty
        MPSellOutstandingDepositAmount
        MPSellOutstandingTradingLmtAmt
        MPBuyDepositQuantity
        MPBuyTradingLimitQuantity
        MPBuyDepositAmount
        MPBuyTradingLimitAmount
        MPSellDepositQuantity
        MPSellTradingLimitQuantity
        MPSellDepositAmount
        MPSellTradingLimitAmount
        MPNetQuantity
        MPProfitLoss
        MPNotionalLoss
        MPUsedDeposit
        MPOrderUsedDeposit
        MPTradeUsedDeposit
        MPTradingLimitUsed
        MPOrderTradingLimitUsed
        MPTradeTradingLimitUsed
        MPSpecialMarginAmount
        MPOrderSpecialMarginAmount
        MPTradeSpecialMarginAmount
        MPLienMarginAmount
        MPOrderLienMarginAmount
        MPTradeLienMarginAmount
        MPEquitySales
        MPDerivativesSales
        MPCreatedBy
        MPCreatedByLogin
        MPCreatedAt
        MPLastUpdatedBy
        MPLastUpdatedByLogin
        MPLastUpdatedAt
        MPFIELD1
        MPFIELD2
        MPFIELD3
        MPFIELD4
        MPROWSTATE
        Identifier
        MPAdminUSId
        MPAdminLoginId
    End Enum

    ''' <summary>
    ''' Field positions of a message whose first field is "82", as read in the single-record branch
    ''' of SetMarginPosition. MPId is field 1, MPMarketId (6) comes before MPScId (7), MPINSTNAME is
    ''' 48, MPSER 50, MPLONGEXPIRYDATE 55, MPINSERTSYMBOL 56 and MPAdminUsid 58. The order differs
    ''' from MarginPositionColumns, so each field is mapped to its slot by hand.
    ''' </summary>
    Public Enum MarginPositionMessage
        MessageIdentifier
        MPId
        MPSequenceId
        MPExId
        MPUsId
        MPUsBackOfficeId
        MPMarketId
        MPScId
        MPCnId
        MPBuyOutstandingTradingLimitQuantity
        MPBuyOutstandingTradingLimitAmount
        MPSellOutstandingTradingLimitQuantity
        MPSellOutstandingTradingLimitAmount
        MPBuyOutstandingDepositQuantity
        MPBuyOutstandingDepositAmount
        MPSellOutstandingDepositQuantity
        MPSellOutstandingDepositAmount
        MPBuyTradingLimitQuantity
        MPBuyTradingLimitAmount
        MPSellTradingLimitQuantity
        MPSellTradingLimitAmount
        MPBuyDepositQuantity
        MPBuyDepositAmount
        MPSellDepositQuantity
        MPSellDepositAmount
        MPOrderSpecialMarginAmount
        MPTradeSpecialMarginAmount
        MPOrderLienMarginAmount
        MPTradeLienMarginAmount
        MPOrderUsedDeposit
        MPTradeUsedDeposit
        MPOrderTradingLimitUsed
        MPTradeTradingLimitUsed
        MPProfitLoss
        MPEquitySales
        MPDerivativesSales
        MPCreatedBy
        MPCreatedByLogin
        MPCreatedAt
        MPLastUpdatedBy
        MPLastUpdatedByLogin
        MPLastUpdatedAt
        MPField1
        MPField2
        MPField3
        MPField4
        MPRowState
        Identifier
        MPINSTNAME
        MPSYMBOL
        MPSER
        MPEXPIRYDATE
        MPSTRIKEPRICE
        MPOPTTYPE
        MPBROADLOT
        MPLONGEXPIRYDATE
        MPINSERTSYMBOL
        MPClientOwner
        MPAdminUsid
        MPAdminUsLoginId
    End Enum

    ''' <summary>
    ''' Market codes; the market id in slot 7 is stored, and matched in CurrentMarketByPrice,
    ''' exactly as received.
    ''' </summary>
    Public Const MARKET_EQUITY As Int32 = 1
    Public Const MARKET_DERIVATIVE As Int32 = 2
    Public Const MARKET_COMMODITY As Int32 = 3
    Public Const MARKET_CURRENCY As Int32 = 4

    ''' <summary>
    ''' Segment codes. CalculateValues branches on the bare numbers: 1, 2, 4 and 5 (equity, futures,
    ''' commodity cash and commodity futures here) take the branch that adds trading-limit amounts.
    ''' 3 and 6, the two options codes, fall to Case Else.
    ''' </summary>
    Public Const SEGMENT_EQUITY As Int32 = 1
    Public Const SEGMENT_FUTURES As Int32 = 2
    Public Const SEGMENT_OPTIONS As Int32 = 3
    Public Const SEGMENT_COMMODITY_CASH As Int32 = 4
    Public Const SEGMENT_COMMODITY_FUTURES As Int32 = 5
    Public Const SEGMENT_COMMODITY_OPTIONS As Int32 = 6


    ''' <summary>
    ''' Shared by every instance; OpenTable and SetMarginPosition pass it as the application path
    ''' argument to OpenUserSpecificDatabase.
    ''' </summary>
    Public Shared mstrAppPath As String

    ''' <summary>
    ''' Obtained once from UtilityScript.GetInstance in the constructor. The "82" branch of
    ''' SetMarginPosition asks it for a script by exchange, scrip and market ids when the message
    ''' carries no symbol.
    ''' </summary>
    Private mobjutilityScrip As Utilities.UtilitiesHelper.UtilityScript
    ''' <summary>
    ''' The constructor only caches the UtilityScript instance. CurrentMarginPosition stays Nothing
    ''' until the first record is parsed, and MPSequenceId reports 0 until then.
    ''' </summary>
    Public Sub New()
        mobjutilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance
    End Sub
    ''' <summary>
    ''' Working record read by CalculateValues, GetInsertQuery, InsertValuesToDB, MPSequenceId and
    ''' PerformDeltaDownload. SetMarginPosition reallocates it with ReDim for each record, giving
    ''' NUMBER_OF_COLUMNS + 1 strings with index 0 left empty. It keeps the last loaded record
    ''' afterwards, which is how PerformDeltaDownload finds where its next batch starts. The
    ''' SyncLock in SetMarginPosition stops two threads from filling it at once.
    ''' </summary>
    Private CurrentMarginPosition As String()
    ''' <summary>
    ''' Reset to Nothing at the start of SetMarginPosition and PerformDeltaDownload, and set from a
    ''' caught exception's message; getErrorMessage returns it.
    ''' </summary>
    Private mstrErrorMessage As String


    ''' <summary>
    ''' Highest slot index, not an element count: Dim x(73) makes 74 elements, 0 to 73, and the code
    ''' uses 1 to 73. It is a Shared field rather than a constant. A change reaches every array
    ''' sized from it, the column loop in GetMarginPositions and the count passed to the insert and
    ''' update builders.
    ''' </summary>
    Public Shared NUMBER_OF_COLUMNS As Int32 = 73

    ''' ****************************************************************************************************************
    '''Routine Name   :  OpenTable
    '''Created On     :  21-JUN-07
    '''Description    :  Checks whether table exists, and if not, calls CreateTable
    '''Parameters     :  pobjConnection - Connection object for the users own database
    '''                  plngUserIdForConnection - User's user id
    '''                  pblnCheckTable - If true, the table existence is first determined
    '''Modifications  :
    ''' ****************************************************************************************************************
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        ' With pblnCheckTable False nothing is checked and True comes back at once. With it True,
        ' a missing connection is opened first; if the connection is still Nothing after that, the
        ' function also returns True without any check. An existing table gives True, and a
        ' missing one gives CreateTable's result.
        Try
            If pblnCheckTable Then
                ' The connection is ByRef, so a connection opened here is handed back to the
                ' caller.
                If pobjConnection Is Nothing Then Call OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                If Not pobjConnection Is Nothing Then
                    If Not DoesTableExist(TABLE_MARGIN_POSITIONS, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    End If
                    Return True
                End If
            End If
            Return True
        Catch objException As Exception
            ' Any exception is logged under the label CreateTable, whichever step failed, and
            ' reported as False.
            Logger.WriteLog("Error in CreateTable : " & objException.Message)
            Return False
        End Try
    End Function
    ''' ****************************************************************************************************************
    '''Routine Name   :  CreateTable
    '''Created On     :  21-JUN-07
    '''Description    :  Creates the database table for storing Margin position data
    '''Parameters     :  pobjConnection - Connection object for the users own database
    '''                  plngUserId - User's user id
    '''Modifications  :
    ''' ****************************************************************************************************************
    Public Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
        Dim strQuery As String
        Dim strColumns(NUMBER_OF_COLUMNS) As String
        Dim strSQL As StringBuilder

        strSQL = New StringBuilder
        ' Ids, amounts, quantities and even expiry date and strike price are bigint, and logins
        ' and text fields are varchar. Only the created, last-updated and FIELD2 columns are
        ' datetime, which is why GetInsertQuery uses the date converter for exactly slots 62, 65
        ' and 67.
        strSQL.Append("CREATE TABLE MarginPositions ( MPID bigint  NOT NULL, MPSEQUENCEID bigint NOT NULL, MPEXID bigint NOT NULL, ")
        strSQL.Append(" MPUSID bigint NOT NULL, MPUSBackOfficeId varchar(30) NOT NULL, MPSCID bigint NOT NULL, MPMarketID bigint NOT NULL, ")
        strSQL.Append(" MPCNID bigint NOT NULL, MPInstrumentName varchar(50), MPSymbol varchar(14) NOT NULL, MPSeries varchar(2), MPExpiryDate bigint, ")
        strSQL.Append(" MPStrikePrice bigint, MPOptionType varchar(2), MPTradeTurnoverAmount bigint NOT NULL, MPTurnoverAmount bigint NOT NULL, MPTradeGrossAmount bigint NOT NULL, ")
        strSQL.Append(" MPTradeNetAmount bigint NOT NULL, MPGrossAmount bigint NOT NULL, MPNetAmount bigint NOT NULL, MPBuyAmount bigint NOT NULL, MPSellAmount bigint NOT NULL, ")
        strSQL.Append(" MPBuyOutstandingAmount bigint NOT NULL, MPSellOutstandingAmount bigint NOT NULL, MPTotalBuyAmount bigint NOT NULL, MPTotalSellAmount bigint NOT NULL, MPBuyOutstandingDepositQuantity bigint NOT NULL, ")
        strSQL.Append(" MPBuyOutstandingTradlingLimitQuantity bigint NOT NULL, MPBuyOutstandingDepositAmount bigint NOT NULL, MPBuyOutstandingTradingLimitAmount bigint NOT NULL, MPSellOutstandingDepositQuantity bigint NOT NULL, ")
        strSQL.Append(" MPSellOutstandingTradingLimitQuantity bigint NOT NULL, MPSellOutstandingDepositAmount bigint NOT NULL, MPSellOutstandingTradingLimitAmount bigint NOT NULL, MPBuyDepositQuantity bigint NOT NULL, ")
        strSQL.Append(" MPBuyTradingLimitQuantity bigint NOT NULL, MPBuyDepositAmount bigint NOT NULL, MPBuyTradingLimitAmount bigint NOT NULL, MPSellDepositQuantity bigint NOT NULL, MPSellTradingLimitQuantity bigint NOT NULL, ")
        strSQL.Append(" MPSellDepositAmount bigint NOT NULL, MPSellTradingLimitAmount bigint NOT NULL, MPNetQuantity bigint NOT NULL, MPProfitLoss bigint NOT NULL, MPNotionalLoss bigint NOT NULL, MPUsedDeposit bigint NOT NULL, ")
        strSQL.Append(" MPOrderUsedDeposit bigint NOT NULL, MPTradeUsedDeposit bigint NOT NULL, MPTradingLimitUsed bigint NOT NULL, MPOrderTradingLimitUsed bigint NOT NULL, MPTradeTradingLimitUsed bigint NOT NULL, ")
        strSQL.Append(" MPSpecialMarginAmount bigint NOT NULL, MPOrderSpecialMarginAmount bigint NOT NULL, MPTradeSpecialMarginAmount bigint NOT NULL, MPLienMarginAmount bigint NOT NULL, MPOrderLienMarginAmount bigint NOT NULL, ")
        strSQL.Append(" MPTradeLienMarginAmount bigint NOT NULL, MPEquitySales bigint NOT NULL, MPDerivativesSales bigint NOT NULL, MPCreatedBy bigint NOT NULL, MPCreatedByLogin varchar(30) NOT NULL, MPCreatedAt datetime NULL, MPLastUpdatedBy bigint, ")
        ' Column order here fixes the positions that GetMarginPositions reads through SELECT *.
        ' After MPROWSTATE come MpAdminUsid, MpAdminLoginId and then Identifier, whereas the slots
        ' hold Identifier at 71 and the admin values at 72 and 73.
        strSQL.Append(" MPLastUpdatedByLogin varchar(30), MPLastUpdatedAt datetime, MPFIELD1 bigint, MPFIELD2 datetime, MPFIELD3 varchar(30), MPFIELD4 varchar(254), MPROWSTATE bigint NOT NULL,MpAdminUsid varchar(30),MpAdminLoginId varchar(30), Identifier varchar(30),  ")
        ' MPID is the clustered primary key, so at most one row matches the MPID lookup that
        ' InsertValuesToDB uses to choose update over insert.
        strSQL.Append(" CONSTRAINT PK_MPID PRIMARY KEY CLUSTERED( MPID ASC )  ) ")
        Try
            strQuery = strSQL.ToString
            If Not strQuery = "" Then
                ' CreateUserSpecificTable receives the statement together with
                ' DATABASE_TRANSACTION and TABLE_MARGIN_POSITIONS, and its Boolean is returned
                ' unchanged. An exception gives False and, unlike OpenTable, writes no log entry.
                Return CreateUserSpecificTable(pobjConnection, plngUserId, strSQL.ToString, DATABASE_TRANSACTION, TABLE_MARGIN_POSITIONS)
            Else
                Return False
            End If
        Catch objException As Exception
            Return False
        Finally
            strSQL = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Runs DROP TABLE MarginPositions on the given connection, which ExecuteNonQuery needs to be
    ''' open. Every exception, including one for a missing table, is swallowed, so the caller gets
    ''' no sign of success or failure.
    ''' </summary>
    Public Shared Sub DropTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long)
        Dim strSQL As String
        Dim objSqlCommand As New SqlCommand

        Try
            strSQL = "DROP TABLE MarginPositions"
            objSqlCommand = New SqlCommand
            objSqlCommand.Connection = pobjConnection
            objSqlCommand.CommandType = CommandType.Text
            objSqlCommand.CommandText = strSQL
            objSqlCommand.ExecuteNonQuery()
        Catch objException As Exception
        End Try
    End Sub
    ''' ****************************************************************************************************************
    '''Routine Name   :  GetInsertQuery
    '''Created On     :  21Jun07
    '''Description    :  Returns the insert or update query for records
    '''Parameters     :  pblnInsert - True for insert query, False for update query
    '''Modifications  :
    ''' ****************************************************************************************************************
    Private Function GetInsertQuery(ByVal pblnInsert As Boolean) As String
        Dim strInsert As String
        Dim strValues() As String
        Dim strColumns() As String

        ' Each slot is turned into SQL value text according to its column type. GetSQLStringValue
        ' handles the varchar slots 5, 9, 10, 11, 14, 61, 64, 68, 69 and 71 to 73,
        ' GetSQLITEDateValue the datetime slots, and GetSQLNumericValue the rest. A new column
        ' needs the same index here, in GetNames and in both branches of SetMarginPosition.
        Try
            ReDim strColumns(NUMBER_OF_COLUMNS)
            ReDim strValues(NUMBER_OF_COLUMNS)
            ' GetNames returns a fresh array, replacing the one just sized by ReDim.
            strColumns = GetNames()
            ' strValues(n) pairs with strColumns(n) and is taken from CurrentMarginPosition(n);
            ' index 0 stays empty on all three.
            strValues(1) = GetSQLNumericValue(CurrentMarginPosition(1))
            strValues(2) = GetSQLNumericValue(CurrentMarginPosition(2))
            strValues(3) = GetSQLNumericValue(CurrentMarginPosition(3))
            strValues(4) = GetSQLNumericValue(CurrentMarginPosition(4))
            strValues(5) = GetSQLStringValue(CurrentMarginPosition(5))
            strValues(6) = GetSQLNumericValue(CurrentMarginPosition(6))
            strValues(7) = GetSQLNumericValue(CurrentMarginPosition(7))
            strValues(8) = GetSQLNumericValue(CurrentMarginPosition(8))
            strValues(9) = GetSQLStringValue(CurrentMarginPosition(9))


            strValues(10) = GetSQLStringValue(CurrentMarginPosition(10))
            ' Only writes a note to the console; the value is still used in the query unchanged.
            If strValues(10) Is Nothing OrElse strValues(10).Trim().ToUpper() = "NULL" Then
                Console.WriteLine("MPSymbol was NULL : " & strValues(10))
            End If
            strValues(11) = GetSQLStringValue(CurrentMarginPosition(11))
            strValues(12) = GetSQLNumericValue(CurrentMarginPosition(12))
            strValues(13) = GetSQLNumericValue(CurrentMarginPosition(13))


            strValues(14) = GetSQLStringValue(CurrentMarginPosition(14))
            strValues(15) = GetSQLNumericValue(CurrentMarginPosition(15))
            strValues(16) = GetSQLNumericValue(CurrentMarginPosition(16))
            strValues(17) = GetSQLNumericValue(CurrentMarginPosition(17))
            strValues(18) = GetSQLNumericValue(CurrentMarginPosition(18))
            strValues(19) = GetSQLNumericValue(CurrentMarginPosition(19))
            strValues(20) = GetSQLNumericValue(CurrentMarginPosition(20))
            strValues(21) = GetSQLNumericValue(CurrentMarginPosition(21))
            strValues(22) = GetSQLNumericValue(CurrentMarginPosition(22))
            strValues(23) = GetSQLNumericValue(CurrentMarginPosition(23))
            strValues(24) = GetSQLNumericValue(CurrentMarginPosition(24))
            strValues(25) = GetSQLNumericValue(CurrentMarginPosition(25))
            strValues(26) = GetSQLNumericValue(CurrentMarginPosition(26))
            strValues(27) = GetSQLNumericValue(CurrentMarginPosition(27))
            strValues(28) = GetSQLNumericValue(CurrentMarginPosition(28))
            strValues(29) = GetSQLNumericValue(CurrentMarginPosition(29))
            strValues(30) = GetSQLNumericValue(CurrentMarginPosition(30))
            strValues(31) = GetSQLNumericValue(CurrentMarginPosition(31))
            strValues(32) = GetSQLNumericValue(CurrentMarginPosition(32))
            strValues(33) = GetSQLNumericValue(CurrentMarginPosition(33))
            strValues(34) = GetSQLNumericValue(CurrentMarginPosition(34))
            strValues(35) = GetSQLNumericValue(CurrentMarginPosition(35))
            strValues(36) = GetSQLNumericValue(CurrentMarginPosition(36))
            strValues(37) = GetSQLNumericValue(CurrentMarginPosition(37))
            strValues(38) = GetSQLNumericValue(CurrentMarginPosition(38))
            strValues(39) = GetSQLNumericValue(CurrentMarginPosition(39))
            strValues(40) = GetSQLNumericValue(CurrentMarginPosition(40))
            strValues(41) = GetSQLNumericValue(CurrentMarginPosition(41))
            strValues(42) = GetSQLNumericValue(CurrentMarginPosition(42))
            strValues(43) = GetSQLNumericValue(CurrentMarginPosition(43))
            strValues(44) = GetSQLNumericValue(CurrentMarginPosition(44))
            strValues(45) = GetSQLNumericValue(CurrentMarginPosition(45))
            strValues(46) = GetSQLNumericValue(CurrentMarginPosition(46))
            strValues(47) = GetSQLNumericValue(CurrentMarginPosition(47))
            strValues(48) = GetSQLNumericValue(CurrentMarginPosition(48))
            strValues(49) = GetSQLNumericValue(CurrentMarginPosition(49))
            strValues(50) = GetSQLNumericValue(CurrentMarginPosition(50))
            strValues(51) = GetSQLNumericValue(CurrentMarginPosition(51))
            strValues(52) = GetSQLNumericValue(CurrentMarginPosition(52))
            strValues(53) = GetSQLNumericValue(CurrentMarginPosition(53))
            strValues(54) = GetSQLNumericValue(CurrentMarginPosition(54))
            strValues(55) = GetSQLNumericValue(CurrentMarginPosition(55))
            strValues(56) = GetSQLNumericValue(CurrentMarginPosition(56))
            strValues(57) = GetSQLNumericValue(CurrentMarginPosition(57))
            strValues(58) = GetSQLNumericValue(CurrentMarginPosition(58))
            strValues(59) = GetSQLNumericValue(CurrentMarginPosition(59))
            strValues(60) = GetSQLNumericValue(CurrentMarginPosition(60))
            strValues(61) = GetSQLStringValue(CurrentMarginPosition(61))
            strValues(62) = GetSQLITEDateValue(CurrentMarginPosition(62))
            strValues(63) = GetSQLNumericValue(CurrentMarginPosition(63))
            strValues(64) = GetSQLStringValue(CurrentMarginPosition(64))
            strValues(65) = GetSQLITEDateValue(CurrentMarginPosition(65))
            strValues(66) = GetSQLNumericValue(CurrentMarginPosition(66))
            strValues(67) = GetSQLITEDateValue(CurrentMarginPosition(67))
            strValues(68) = GetSQLStringValue(CurrentMarginPosition(68))
            strValues(69) = GetSQLStringValue(CurrentMarginPosition(69))
            ' MPROWSTATE is declared NOT NULL, so when the converted value is empty or the text
            ' NULL the row state defaults to 1. Under Option Strict Off that integer is stored as
            ' the string "1".
            If GetSQLNumericValue(CurrentMarginPosition(70)).Trim.Length = 0 OrElse GetSQLNumericValue(CurrentMarginPosition(70)).Trim.ToUpper = "NULL" Then
                strValues(70) = 1
            Else
                strValues(70) = GetSQLNumericValue(CurrentMarginPosition(70))
            End If
            strValues(71) = GetSQLStringValue(CurrentMarginPosition(71))
            strValues(72) = GetSQLStringValue(CurrentMarginPosition(72))
            strValues(73) = GetSQLStringValue(CurrentMarginPosition(73))

            ' Insert and update are built from the same column and value arrays; the update call
            ' also receives 1, the index where MPID sits in both. Any exception while converting
            ' makes the function return "", which InsertValuesToDB treats as a query it could not
            ' form.
            If pblnInsert Then
                strInsert = LocalDbUtilitySQL.GetInsertQuery(TABLE_MARGIN_POSITIONS, strColumns, strValues, NUMBER_OF_COLUMNS, True)
            Else
                strInsert = LocalDbUtilitySQL.GetUpdateQuery(TABLE_MARGIN_POSITIONS, strColumns, strValues, 1, NUMBER_OF_COLUMNS, True)
            End If
            Return strInsert
        Catch objException As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the 1-based column-name list from MarginPositionBean's field-name members, with index
    ''' 0 left Nothing. Name n must belong to the column whose value GetInsertQuery places in
    ''' strValues(n).
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim strColumnNames(NUMBER_OF_COLUMNS) As String

        strColumnNames(1) = MarginPositionBean.f_Id
        strColumnNames(2) = MarginPositionBean.f_SequenceId
        strColumnNames(3) = MarginPositionBean.f_ExId
        strColumnNames(4) = MarginPositionBean.f_UsId
        strColumnNames(5) = MarginPositionBean.f_USBackOfficeId
        strColumnNames(6) = MarginPositionBean.f_ScId
        strColumnNames(7) = MarginPositionBean.f_MarketId
        strColumnNames(8) = MarginPositionBean.f_CnId
        strColumnNames(9) = MarginPositionBean.f_InstrumentType
        strColumnNames(10) = MarginPositionBean.f_Symbol
        strColumnNames(11) = MarginPositionBean.f_Series
        strColumnNames(12) = MarginPositionBean.f_ExpiryDate
        strColumnNames(13) = MarginPositionBean.f_StrikePrice
        strColumnNames(14) = MarginPositionBean.f_OptionType
        strColumnNames(15) = MarginPositionBean.f_TradeTurnOverAmount
        strColumnNames(16) = MarginPositionBean.f_TurnOverAmount
        strColumnNames(17) = MarginPositionBean.f_TradeGrossAmount
        strColumnNames(18) = MarginPositionBean.f_TradeNetAmount
        strColumnNames(19) = MarginPositionBean.f_GrossAmount
        strColumnNames(20) = MarginPositionBean.f_NetAmount
        strColumnNames(21) = MarginPositionBean.f_BuyAmount
        strColumnNames(22) = MarginPositionBean.f_SellAmount
        strColumnNames(23) = MarginPositionBean.f_BuyOutstandingAmount
        strColumnNames(24) = MarginPositionBean.f_SellOutstandingAmount
        strColumnNames(25) = MarginPositionBean.f_TotalBuyAmount
        strColumnNames(26) = MarginPositionBean.f_TotalSellAmount
        strColumnNames(27) = MarginPositionBean.f_BuyOutstandingDepositQuantity
        strColumnNames(28) = MarginPositionBean.f_BuyOutstandingTradingLimitQuantity
        strColumnNames(29) = MarginPositionBean.f_BuyOutstandingDepositAmount
        strColumnNames(30) = MarginPositionBean.f_BuyOutstandingTradingLimitAmount
        strColumnNames(31) = MarginPositionBean.f_SellOutstandingDepositQuantity
        strColumnNames(32) = MarginPositionBean.f_SellOutstandingTradingLimitQuantity
        strColumnNames(33) = MarginPositionBean.f_SellOutstandingDepositAmount
        strColumnNames(34) = MarginPositionBean.f_SellOutstandingTradingLimitAmount
        strColumnNames(35) = MarginPositionBean.f_BuyDepositQuantity
        strColumnNames(36) = MarginPositionBean.f_BuyTradingLimitQuantity
        strColumnNames(37) = MarginPositionBean.f_BuyDepositAmount
        strColumnNames(38) = MarginPositionBean.f_BuyTradingLimitAmount
        strColumnNames(39) = MarginPositionBean.f_SellDepositQuantity
        strColumnNames(40) = MarginPositionBean.f_SellTradingLimitQuantity
        strColumnNames(41) = MarginPositionBean.f_SellDepositAmount
        strColumnNames(42) = MarginPositionBean.f_SellTradingLimitAmount
        strColumnNames(43) = MarginPositionBean.f_NetQuantity
        strColumnNames(44) = MarginPositionBean.f_ProfitLoss
        strColumnNames(45) = MarginPositionBean.f_NotionalLoss
        strColumnNames(46) = MarginPositionBean.f_UsedDeposit
        strColumnNames(47) = MarginPositionBean.f_OrderUsedDeposit
        strColumnNames(48) = MarginPositionBean.f_TradeUsedDeposit
        strColumnNames(49) = MarginPositionBean.f_TradingLimitUsed
        strColumnNames(50) = MarginPositionBean.f_OrderTradingLimitUsed
        strColumnNames(51) = MarginPositionBean.f_TradeTradingLimitUsed
        strColumnNames(52) = MarginPositionBean.f_SpecialMarginAmount
        strColumnNames(53) = MarginPositionBean.f_OrderSpecialMarginAmount
        strColumnNames(54) = MarginPositionBean.f_TradeSpecialMarginAmount
        strColumnNames(55) = MarginPositionBean.f_LienMarginAmount
        strColumnNames(56) = MarginPositionBean.f_OrderLienMarginAmount
        strColumnNames(57) = MarginPositionBean.f_TradeLienMarginAmount
        strColumnNames(58) = MarginPositionBean.f_EquitySales
        strColumnNames(59) = MarginPositionBean.f_DerivativesSales
        strColumnNames(60) = MarginPositionBean.f_CreatedBy
        strColumnNames(61) = MarginPositionBean.f_CreatedByLogin
        strColumnNames(62) = MarginPositionBean.f_CreatedAt
        strColumnNames(63) = MarginPositionBean.f_LastUpdatedBy
        strColumnNames(64) = MarginPositionBean.f_LastUpdatedByLogin
        strColumnNames(65) = MarginPositionBean.f_LastUpdatedAt
        strColumnNames(66) = MarginPositionBean.f_Field1
        strColumnNames(67) = MarginPositionBean.f_Field2
        strColumnNames(68) = MarginPositionBean.f_Field3
        strColumnNames(69) = MarginPositionBean.f_Field4
        strColumnNames(70) = MarginPositionBean.f_RowState
        strColumnNames(71) = MarginPositionBean.f_Identifier
        strColumnNames(72) = MarginPositionBean.f_AdmintUsiD
        strColumnNames(73) = MarginPositionBean.f_AdmintBackOfficeID
        Return strColumnNames
    End Function


    ''' ****************************************************************************************************************
    '''Routine Name   :  SetMarginPosition
    '''Created On     :  21-JUN-07
    '''Description    :  Parses a single margin position message and inserts records represented by the message to DB
    '''Parameters     :  pobjConnection - Connection object for the users own database
    '''                  plngUserIdForConnection - User's user id
    '''                  pstrMarginPositionStream - Stream for one MP
    '''Modifications  :
    ''' ****************************************************************************************************************
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String) As Boolean
        ' Shortest overload, with no row counter and no command object. Passing Nothing for the
        ' ByRef Long gives a temporary 0, so the count is discarded.
        Return SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Counts stored rows in plngCount but passes no command object on to ExecuteInsertQuery.
    ''' </summary>
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Long) As Boolean
        Return SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, plngCount, Nothing)
    End Function

    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Long, ByRef pobjCommand As SqlCommand) As Boolean
        Dim intIndex As Int32
        Dim objRecordHelper As RecordHelper
        Dim objutilityScript As Utilities.IScript

        ' Locks on the instance because CurrentMarginPosition and mstrErrorMessage are
        ' per-instance fields rewritten for every record. Separate instances do not block each
        ' other.
        SyncLock Me
            mstrErrorMessage = Nothing

            Try
                ' OpenUserSpecificDatabase may replace the ByRef connection. When it reports
                ' False, CreateTable is tried and its result is ignored, so processing carries on
                ' either way and any failure surfaces later as a query error.
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "") Then
                    If Not CreateTable(pobjConnection, plngUserIdForConnection) Then
                    End If
                End If

                ' A stream that opens with a download code (6, 7, 8 or 0) and the column separator
                ' but holds no RECORDSEPARATOR becomes "", so a reply with nothing after its first
                ' record yields nothing to store. With a record separator the stream is left as it
                ' is.
                If pstrMarginPositionStream.StartsWith(NO_MARGIN_POSITION_DOWNLOAD & COLUMNSEPARATOR) OrElse pstrMarginPositionStream.StartsWith(DELTA_MARGIN_POSITION_DOWNLOAD & COLUMNSEPARATOR) OrElse pstrMarginPositionStream.StartsWith(FULL_MARGIN_POSITION_DOWNLOAD & COLUMNSEPARATOR) OrElse pstrMarginPositionStream.StartsWith("0" & COLUMNSEPARATOR) Then
                    Dim intpos As Int32 = pstrMarginPositionStream.IndexOf(RECORDSEPARATOR)
                    If intpos < 0 Then
                        pstrMarginPositionStream = ""
                    Else
                        pstrMarginPositionStream = pstrMarginPositionStream
                    End If
                End If


                objRecordHelper = New RecordHelper(pstrMarginPositionStream)
                ' Field 0 of the first record decides the layout. "82" means one record laid out
                ' as MarginPositionMessage whose derived amounts still have to be computed.
                ' Anything else means rows in table column order, stored as received.
                If Not (objRecordHelper.getField(0, 0) = "82") Then
                    For intIndex = 0 To objRecordHelper.getRecords.Length - 1
                        ' A final record whose first field is N or Y ends the loop without being
                        ' stored; the same value on an earlier record does not stop it.
                        If intIndex = objRecordHelper.getRecords.Length - 1 AndAlso (objRecordHelper.getField(intIndex, 0) = "N" OrElse objRecordHelper.getField(intIndex, 0) = "Y") Then Exit For
                        ' A fresh array for each record keeps the previous record's values out of
                        ' slots this record leaves unset.
                        ReDim CurrentMarginPosition(NUMBER_OF_COLUMNS)
                        ' A record with a blank field 1, the sequence id, is skipped without
                        ' touching the return value.
                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(intIndex, 1)) Then
                            ' Row layout: field n of the record lands in slot n + 1, so field 0 is
                            ' MPID and field 70 is the Identifier.
                            CurrentMarginPosition(1) = objRecordHelper.getField(intIndex, 0) 'MPID
                            CurrentMarginPosition(2) = objRecordHelper.getField(intIndex, 1) 'MPSequenceId
                            CurrentMarginPosition(3) = objRecordHelper.getField(intIndex, 2) 'MPExId
                            CurrentMarginPosition(4) = objRecordHelper.getField(intIndex, 3) 'MPUsId
                            CurrentMarginPosition(5) = objRecordHelper.getField(intIndex, 4) 'MPUsBackOfficeID 
                            CurrentMarginPosition(6) = objRecordHelper.getField(intIndex, 5) 'MPScId
                            CurrentMarginPosition(7) = objRecordHelper.getField(intIndex, 6) 'MPMarketID
                            CurrentMarginPosition(8) = objRecordHelper.getField(intIndex, 7) 'MPCnId
                            CurrentMarginPosition(9) = objRecordHelper.getField(intIndex, 8) 'MPInstrumentName
                            CurrentMarginPosition(10) = objRecordHelper.getField(intIndex, 9) 'MPSymbol
                            CurrentMarginPosition(11) = objRecordHelper.getField(intIndex, 10) 'MPSeries
                            CurrentMarginPosition(12) = objRecordHelper.getField(intIndex, 11) 'MPExpiryDate
                            CurrentMarginPosition(13) = objRecordHelper.getField(intIndex, 12) 'MPStrikePrice
                            CurrentMarginPosition(14) = objRecordHelper.getField(intIndex, 13) 'MPOptionType
                            CurrentMarginPosition(15) = objRecordHelper.getField(intIndex, 14) 'MPTradeTurnoverAmount
                            CurrentMarginPosition(16) = objRecordHelper.getField(intIndex, 15) 'MPTurnoverAmount
                            CurrentMarginPosition(17) = objRecordHelper.getField(intIndex, 16) 'MPTradeGrossAmount
                            CurrentMarginPosition(18) = objRecordHelper.getField(intIndex, 17) 'MPTradeNetAmount
                            CurrentMarginPosition(19) = objRecordHelper.getField(intIndex, 18) 'MPGrossAmount
                            CurrentMarginPosition(20) = objRecordHelper.getField(intIndex, 19) 'MPNetAmount
                            CurrentMarginPosition(21) = objRecordHelper.getField(intIndex, 20) 'MPBuyAmount
                            CurrentMarginPosition(22) = objRecordHelper.getField(intIndex, 21) 'MPSellAmount
                            CurrentMarginPosition(23) = objRecordHelper.getField(intIndex, 22) 'MPBuyOutstandingAmount
                            CurrentMarginPosition(24) = objRecordHelper.getField(intIndex, 23) 'MPSellOutstandingAmount
                            CurrentMarginPosition(25) = objRecordHelper.getField(intIndex, 24) 'MPTotalBuyAmount
                            CurrentMarginPosition(26) = objRecordHelper.getField(intIndex, 25) 'MPTotalSellAmount
                            CurrentMarginPosition(27) = objRecordHelper.getField(intIndex, 26) 'MPBuyOutstandingDepositQuantity
                            CurrentMarginPosition(28) = objRecordHelper.getField(intIndex, 27) 'MPBuyOutstandingTradlingLimitQuantity
                            CurrentMarginPosition(29) = objRecordHelper.getField(intIndex, 28) 'MPBuyOutstandingDepositAmount
                            CurrentMarginPosition(30) = objRecordHelper.getField(intIndex, 29) 'MPBuyOutstandingTradingLimitAmount
                            CurrentMarginPosition(31) = objRecordHelper.getField(intIndex, 30) 'MPSellOutstandingDepositQuantity
                            CurrentMarginPosition(32) = objRecordHelper.getField(intIndex, 31) 'MPSellOutstandingTradingLimitQuantity
                            CurrentMarginPosition(33) = objRecordHelper.getField(intIndex, 32) 'MPSellOutstandingDepositAmount
                            CurrentMarginPosition(34) = objRecordHelper.getField(intIndex, 33) 'MPSellOutstandingTradingLimitAmount
                            CurrentMarginPosition(35) = objRecordHelper.getField(intIndex, 34) 'MPBuyDepositQuantity
                            CurrentMarginPosition(36) = objRecordHelper.getField(intIndex, 35) 'MPBuyTradingLimitQuantity
                            CurrentMarginPosition(37) = objRecordHelper.getField(intIndex, 36) 'MPBuyDepositAmount
                            CurrentMarginPosition(38) = objRecordHelper.getField(intIndex, 37) 'MPBuyTradingLimitAmount
                            CurrentMarginPosition(39) = objRecordHelper.getField(intIndex, 38) 'MPSellDepositQuantity
                            CurrentMarginPosition(40) = objRecordHelper.getField(intIndex, 39) 'MPSellTradingLimitQuantity
                            CurrentMarginPosition(41) = objRecordHelper.getField(intIndex, 40) 'MPSellDepositAmount
                            CurrentMarginPosition(42) = objRecordHelper.getField(intIndex, 41) 'MPSellTradingLimitAmount
                            CurrentMarginPosition(43) = objRecordHelper.getField(intIndex, 42) 'MPNetQuantity
                            CurrentMarginPosition(44) = objRecordHelper.getField(intIndex, 43) 'MPProfitLoss
                            CurrentMarginPosition(45) = objRecordHelper.getField(intIndex, 44) 'MPNotionalLoss
                            CurrentMarginPosition(46) = objRecordHelper.getField(intIndex, 45) 'MPUsedDeposit
                            CurrentMarginPosition(47) = objRecordHelper.getField(intIndex, 46) 'MPOrderUsedDeposit
                            CurrentMarginPosition(48) = objRecordHelper.getField(intIndex, 47) 'MPTradeUsedDeposit
                            CurrentMarginPosition(49) = objRecordHelper.getField(intIndex, 48) 'MPTradingLimitUsed
                            CurrentMarginPosition(50) = objRecordHelper.getField(intIndex, 49) 'MPOrderTradingLimitUsed
                            CurrentMarginPosition(51) = objRecordHelper.getField(intIndex, 50) 'MPTradeTradingLimitUsed
                            CurrentMarginPosition(52) = objRecordHelper.getField(intIndex, 51) 'MPSpecialMarginAmount
                            CurrentMarginPosition(53) = objRecordHelper.getField(intIndex, 52) 'MPOrderSpecialMarginAmount
                            CurrentMarginPosition(54) = objRecordHelper.getField(intIndex, 53) 'MPTradeSpecialMarginAmount
                            CurrentMarginPosition(55) = objRecordHelper.getField(intIndex, 54) 'MPLienMarginAmount
                            CurrentMarginPosition(56) = objRecordHelper.getField(intIndex, 55) 'MPOrderLienMarginAmount
                            CurrentMarginPosition(57) = objRecordHelper.getField(intIndex, 56) 'MPTradeLienMarginAmount
                            CurrentMarginPosition(58) = objRecordHelper.getField(intIndex, 57) 'MPEquitySales
                            CurrentMarginPosition(59) = objRecordHelper.getField(intIndex, 58) 'MPDerivativesSales
                            CurrentMarginPosition(60) = objRecordHelper.getField(intIndex, 59) 'MPCreatedBy
                            CurrentMarginPosition(61) = objRecordHelper.getField(intIndex, 60) 'MPCreatedByLogin
                            CurrentMarginPosition(62) = objRecordHelper.getField(intIndex, 61) 'MPCreatedAt
                            CurrentMarginPosition(63) = objRecordHelper.getField(intIndex, 62) 'MPLastUpdatedBy
                            CurrentMarginPosition(64) = objRecordHelper.getField(intIndex, 63) 'MPLastUpdatedByLogin
                            CurrentMarginPosition(65) = objRecordHelper.getField(intIndex, 64) 'MPLastUpdatedAt
                            CurrentMarginPosition(66) = objRecordHelper.getField(intIndex, 65) 'MPFIELD1
                            CurrentMarginPosition(67) = objRecordHelper.getField(intIndex, 66) 'MPFIELD2
                            CurrentMarginPosition(68) = objRecordHelper.getField(intIndex, 67) 'MPFIELD3
                            CurrentMarginPosition(69) = objRecordHelper.getField(intIndex, 68) 'MPFIELD4
                            CurrentMarginPosition(70) = objRecordHelper.getField(intIndex, 69) 'MPROWSTATE
                            CurrentMarginPosition(71) = objRecordHelper.getField(intIndex, 70) 'Identifier
                            ' The admin values are copied only when field 72 has text. Field 71
                            ' goes to slot 72 and field 72 to slot 73; otherwise both slots get
                            ' the literal text NULL, which GetInsertQuery passes through
                            ' GetSQLStringValue.
                            If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(intIndex, 72)) Then
                                CurrentMarginPosition(72) = objRecordHelper.getField(intIndex, 71) 'Admin usid
                                CurrentMarginPosition(73) = objRecordHelper.getField(intIndex, 72) 'Admin Login.

                            Else
                                CurrentMarginPosition(72) = "NULL"
                                CurrentMarginPosition(73) = "NULL"

                            End If


                            ' The result is overwritten for every stored record, so it reports
                            ' only the last one. With three records where the second fails and the
                            ' third succeeds, it returns True. If no record is stored it stays
                            ' False, the default.
                            SetMarginPosition = InsertValuesToDB(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)

                        End If
                    Next intIndex
                Else
                    ' Single "82" record: field 0 holds the message code, so every value sits one
                    ' field later than in the row layout. A blank MPID in field 1 means nothing is
                    ' stored and the result stays False.
                    If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 1)) Then
                        ReDim CurrentMarginPosition(NUMBER_OF_COLUMNS)
                        CurrentMarginPosition(1) = objRecordHelper.getField(0, 1) 'MPID
                        CurrentMarginPosition(2) = objRecordHelper.getField(0, 2) 'MPSequenceId
                        CurrentMarginPosition(3) = objRecordHelper.getField(0, 3) 'MPExId
                        CurrentMarginPosition(4) = objRecordHelper.getField(0, 4) 'MPUsId
                        CurrentMarginPosition(5) = objRecordHelper.getField(0, 5) 'MPUsBackOfficeID 
                        ' This message gives the market id before the scrip id (fields 6 and 7),
                        ' the reverse of the slot order.
                        CurrentMarginPosition(6) = objRecordHelper.getField(0, 7) 'MPScId
                        CurrentMarginPosition(7) = objRecordHelper.getField(0, 6) 'MPMarketID
                        CurrentMarginPosition(8) = objRecordHelper.getField(0, 8) 'MPCnId
                        ' The instrument name comes from field 48, after all the amount and audit
                        ' fields.
                        CurrentMarginPosition(9) = objRecordHelper.getField(0, 48) 'MPInstrumentName

                        ' The symbol sent with the message is preferred. When it is blank, the
                        ' script is looked up by exchange (slot 3), scrip (slot 6) and market
                        ' (slot 7); if no script is found, slot 10 stays Nothing.
                        If objRecordHelper.getField(0, 56).Trim.Length > 0 Then
                            CurrentMarginPosition(10) = objRecordHelper.getField(0, 56) 'MPSymbol
                        Else
                            objutilityScript = Me.mobjutilityScrip.GetScript(CurrentMarginPosition(3), CurrentMarginPosition(6), CurrentMarginPosition(7))
                            If Not objutilityScript Is Nothing Then
                                CurrentMarginPosition(10) = objutilityScript.Symbol
                            End If
                        End If
                        ' Series, strike price and option type come from fields 50, 52 and 53, and
                        ' the expiry from field 55 (MPLONGEXPIRYDATE) rather than 51
                        ' (MPEXPIRYDATE).
                        CurrentMarginPosition(11) = objRecordHelper.getField(0, 50) 'MPSeries
                        CurrentMarginPosition(12) = objRecordHelper.getField(0, 55) 'MPExpiryDate
                        CurrentMarginPosition(13) = objRecordHelper.getField(0, 52) 'MPStrikePrice
                        CurrentMarginPosition(14) = objRecordHelper.getField(0, 53) 'MPOptionType

                        ' The quantity and amount fields arrive trading-limit first (fields 9 to
                        ' 12 and 17 to 20) and deposit second (13 to 16 and 21 to 24), so they are
                        ' mapped crosswise to their slots.
                        CurrentMarginPosition(27) = objRecordHelper.getField(0, 13) 'MPBuyOutstandingDepositQuantity
                        CurrentMarginPosition(28) = objRecordHelper.getField(0, 9) 'MPBuyOutstandingTradlingLimitQuantity
                        CurrentMarginPosition(29) = objRecordHelper.getField(0, 14) 'MPBuyOutstandingDepositAmount
                        CurrentMarginPosition(30) = objRecordHelper.getField(0, 10) 'MPBuyOutstandingTradingLimitAmount
                        CurrentMarginPosition(31) = objRecordHelper.getField(0, 15) 'MPSellOutstandingDepositQuantity
                        CurrentMarginPosition(32) = objRecordHelper.getField(0, 11) 'MPSellOutstandingTradingLimitQuantity
                        CurrentMarginPosition(33) = objRecordHelper.getField(0, 16) 'MPSellOutstandingDepositAmount
                        CurrentMarginPosition(34) = objRecordHelper.getField(0, 12) 'MPSellOutstandingTradingLimitAmount
                        CurrentMarginPosition(35) = objRecordHelper.getField(0, 21) 'MPBuyDepositQuantity
                        CurrentMarginPosition(36) = objRecordHelper.getField(0, 17) 'MPBuyTradingLimitQuantity
                        CurrentMarginPosition(37) = objRecordHelper.getField(0, 22) 'MPBuyDepositAmount
                        CurrentMarginPosition(38) = objRecordHelper.getField(0, 18) 'MPBuyTradingLimitAmount
                        CurrentMarginPosition(39) = objRecordHelper.getField(0, 23) 'MPSellDepositQuantity
                        CurrentMarginPosition(40) = objRecordHelper.getField(0, 19) 'MPSellTradingLimitQuantity
                        CurrentMarginPosition(41) = objRecordHelper.getField(0, 24) 'MPSellDepositAmount
                        CurrentMarginPosition(42) = objRecordHelper.getField(0, 20) 'MPSellTradingLimitAmount
                        CurrentMarginPosition(44) = objRecordHelper.getField(0, 33) 'MPProfitLoss

                        CurrentMarginPosition(47) = objRecordHelper.getField(0, 29) 'MPOrderUsedDeposit
                        CurrentMarginPosition(48) = objRecordHelper.getField(0, 30) 'MPTradeUsedDeposit
                        ' Slot 49 is filled here, but CalculateValues replaces it with slot 50
                        ' plus slot 51.
                        CurrentMarginPosition(49) = objRecordHelper.getField(0, 32) 'MPTradingLimitUsed
                        CurrentMarginPosition(50) = objRecordHelper.getField(0, 31) 'MPOrderTradingLimitUsed
                        CurrentMarginPosition(51) = objRecordHelper.getField(0, 32) 'MPTradeTradingLimitUsed
                        CurrentMarginPosition(53) = objRecordHelper.getField(0, 25) 'MPOrderSpecialMarginAmount
                        CurrentMarginPosition(54) = objRecordHelper.getField(0, 26) 'MPTradeSpecialMarginAmount
                        CurrentMarginPosition(56) = objRecordHelper.getField(0, 27) 'MPOrderLienMarginAmount
                        CurrentMarginPosition(57) = objRecordHelper.getField(0, 28) 'MPTradeLienMarginAmount
                        ' Fields 34 to 47 map in order onto slots 58 to 71.
                        CurrentMarginPosition(58) = objRecordHelper.getField(0, 34) 'MPEquitySales
                        CurrentMarginPosition(59) = objRecordHelper.getField(0, 35) 'MPDerivativesSales
                        CurrentMarginPosition(60) = objRecordHelper.getField(0, 36) 'MPCreatedBy
                        CurrentMarginPosition(61) = objRecordHelper.getField(0, 37) 'MPCreatedByLogin
                        CurrentMarginPosition(62) = objRecordHelper.getField(0, 38) 'MPCreatedAt
                        CurrentMarginPosition(63) = objRecordHelper.getField(0, 39) 'MPLastUpdatedBy
                        CurrentMarginPosition(64) = objRecordHelper.getField(0, 40) 'MPLastUpdatedByLogin
                        CurrentMarginPosition(65) = objRecordHelper.getField(0, 41) 'MPLastUpdatedAt
                        CurrentMarginPosition(66) = objRecordHelper.getField(0, 42) 'MPFIELD1
                        CurrentMarginPosition(67) = objRecordHelper.getField(0, 43) 'MPFIELD2
                        CurrentMarginPosition(68) = objRecordHelper.getField(0, 44) 'MPFIELD3
                        CurrentMarginPosition(69) = objRecordHelper.getField(0, 45) 'MPFIELD4
                        CurrentMarginPosition(70) = objRecordHelper.getField(0, 46) 'MPROWSTATE
                        CurrentMarginPosition(71) = objRecordHelper.getField(0, 47) 'Identifier
                        ' Admin values are taken only when field 58 has text; otherwise the two
                        ' slots get the texts Null and NULL.
                        If Not String.IsNullOrWhiteSpace(objRecordHelper.getField(0, 58)) Then
                            CurrentMarginPosition(72) = objRecordHelper.getField(0, 58) 'Admin usid
                            CurrentMarginPosition(73) = objRecordHelper.getField(0, 59) 'Admin Login
                        Else
                            CurrentMarginPosition(72) = "Null"
                            CurrentMarginPosition(73) = "NULL"
                        End If

                        ' Must run after every raw slot is filled and before InsertValuesToDB. It
                        ' fills slots 15 to 26, 43, 45, 46, 52 and 55, which this branch leaves
                        ' empty, and recomputes 49. A blank or non-numeric amount makes Long.Parse
                        ' throw, so the record is not stored and the Catch reports False.
                        CalculateValues()

                        SetMarginPosition = InsertValuesToDB(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)
                    End If

                End If

            Catch objException As Exception
                ' Any failure ends the whole stream, including a parse error in CalculateValues:
                ' records after the failing one are not processed. The message is kept for
                ' getErrorMessage.
                Console.WriteLine(objException.Message)
                mstrErrorMessage = objException.Message
                SetMarginPosition = False
            End Try
        End SyncLock

    End Function

    Private Function InsertValuesToDB(ByRef plngCount As Long, ByVal pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjCommand As SqlCommand) As Boolean
        ' Two independent steps run here. The current record is first saved by update or insert,
        ' and its segment is then copied into CurrentMarketByPrice. The second step runs even when
        ' the first failed, and a failure in either one sets the result to False.
        Dim strSQL As String = ""
        Dim objReader As SqlDataReader = Nothing
        Dim objCheckCommand As SqlCommand = Nothing
        InsertValuesToDB = True
        Try
            Try
                ' The parameterised lookup by MPID decides between update and insert.
                strSQL = "SELECT MPID FROM " & TABLE_MARGIN_POSITIONS & " WHERE MPID = @MPID"
                objCheckCommand = pobjConnection.CreateCommand
                objCheckCommand.CommandText = strSQL.ToString
                ' The id is trimmed before binding, so spaces around it in the message do not stop
                ' the match.
                objCheckCommand.Parameters.AddWithValue("@MPID", CurrentMarginPosition(1).Trim)
                objReader = objCheckCommand.ExecuteReader()
            Catch objException As Exception
                ' Only an error whose message contains NETWORK ERROR is retried, once, after a 10
                ' ms pause and after reopening the connection if it closed. Any other error leaves
                ' objReader Nothing, so the Read below throws and the outer Catch returns False.
                If UCase(objException.Message).IndexOf("NETWORK ERROR") > -1 Then
                    Logger.WriteLog("NW Err for checking existing rec in netpos")
                    Threading.Thread.Sleep(10)
                    If pobjConnection.State = ConnectionState.Closed Then
                        pobjConnection.Open()
                    End If
                    ' The retry reuses the same command; if it throws again, the exception reaches
                    ' the outer Catch and the result is False.
                    objReader = objCheckCommand.ExecuteReader()
                    Logger.WriteLog("Query Executed after nw err")
                End If
            End Try

            ' The reader is closed before the save query runs, because without MARS a connection
            ' cannot run another command while a SqlDataReader on it is open.
            If objReader.Read = True Then
                objReader.Close()
                strSQL = GetInsertQuery(False)
            Else
                objReader.Close()
                strSQL = GetInsertQuery(True)
            End If
            ' plngCount grows by one for each query handed to ExecuteInsertQuery. That call's
            ' result is not checked here, so the count is of queries sent. An empty query from
            ' GetInsertQuery is only reported on the console and leaves the result True.
            If Not strSQL = "" Then
                ExecuteInsertQuery(pobjConnection, strSQL, pobjCommand, False)
                plngCount += 1
            Else
                Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
            End If
        Catch objException As Exception
            ' A failed lookup or save only sets False; the segment update below still runs.
            InsertValuesToDB = False
        Finally
            If Not objCheckCommand Is Nothing Then objCheckCommand.Dispose()
            If Not objReader Is Nothing Then
                If Not objReader.IsClosed Then objReader.Close()
            End If
        End Try
        Try
            ' When the record has a CnId, that value is written as the segment of matching
            ' CurrentMarketByPrice rows. Rows are matched on exchange (slot 3), market (slot 7)
            ' and token, and the scrip id in slot 6 is used as the token. When no row matches,
            ' nothing changes and no error is raised.
            If (CurrentMarginPosition(8).Trim.Length > 0) Then
                CurrentMarketByPrice.OpenTable(pobjConnection, plngUserIdForConnection, False)
                strSQL = "Update CurrentMarketByPrice set cmbpsegment  = @Segment where cmbpexchange = @Exchange and cmbpmarket = @Market and cmbptoken = @Token"
                objCheckCommand = pobjConnection.CreateCommand
                objCheckCommand.CommandText = strSQL
                objCheckCommand.Parameters.AddWithValue("@Segment", CurrentMarginPosition(8))
                objCheckCommand.Parameters.AddWithValue("@Exchange", CurrentMarginPosition(3))
                objCheckCommand.Parameters.AddWithValue("@Market", CurrentMarginPosition(7))
                objCheckCommand.Parameters.AddWithValue("@Token", CurrentMarginPosition(6))
                objCheckCommand.ExecuteNonQuery()
            End If
        Catch objException As Exception
            ' A segment update failure is logged and also returns False, even when the margin row
            ' itself was saved.
            InsertValuesToDB = False
            Logger.WriteLog("Error while updating Segment" & objException.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fills the derived slots of a record parsed from an "82" message, using its raw amounts. Each
    ''' line depends on slots set above it: trade turnover before turnover, trade net before trade
    ''' gross and net, net before gross, and buy and sell amounts before the totals. The order of
    ''' the statements therefore matters.
    ''' </summary>
    Private Sub CalculateValues()
        ' CInt on slot 8 throws for a blank or non-numeric segment id, and SetMarginPosition's
        ' Catch turns that into False.
        Select Case CInt(CurrentMarginPosition(8))
            ' Both deposit and trading-limit amounts count. Example with slots 37=100, 38=50,
            ' 41=30, 42=20, 29=10, 30=5, 33=4 and 34=1: trade turnover 200, turnover 220, trade
            ' net 100 + (50 - 30 - 20) = 100, trade gross 100, net 100 + 10 + (5 - 4 - 1) = 110,
            ' gross 110, buy outstanding 15, sell outstanding 5, buy 150, sell 50.
            Case 1, 2, 4, 5
                CurrentMarginPosition(15) = (Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CurrentMarginPosition(38)) + Long.Parse(CurrentMarginPosition(41)) + Long.Parse(CurrentMarginPosition(42))) 'MPTradeTurnoverAmount
                CurrentMarginPosition(16) = Long.Parse(CurrentMarginPosition(15)) + Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CurrentMarginPosition(30)) + Long.Parse(CurrentMarginPosition(33)) + Long.Parse(CurrentMarginPosition(34)) 'MPTurnoverAmount
                ' The CDbl difference goes through CStr and back through Long.Parse, so it has to
                ' print as a plain whole number for the parse to succeed.
                CurrentMarginPosition(18) = (Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(38)) - CDbl(CurrentMarginPosition(41)) - CDbl(CurrentMarginPosition(42))))) 'MPTradeNetAmount
                ' Each gross value is the absolute value of the matching net, so a net of -30
                ' gives a gross of 30.
                CurrentMarginPosition(17) = Math.Abs(Long.Parse(CurrentMarginPosition(18))) 'MPTradeGrossAmount
                CurrentMarginPosition(20) = (Long.Parse(CurrentMarginPosition(18)) + Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(30)) - CDbl(CurrentMarginPosition(33)) - CDbl(CurrentMarginPosition(34))))) 'MPNetAmount
                CurrentMarginPosition(19) = Math.Abs(Long.Parse(CurrentMarginPosition(20))) 'MPGrossAmount
                CurrentMarginPosition(23) = (Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CurrentMarginPosition(30))) 'MPBuyOutstandingAmount
                CurrentMarginPosition(24) = (Long.Parse(CurrentMarginPosition(33)) + Long.Parse(CurrentMarginPosition(34))) 'MPSellOutstandingAmount
                CurrentMarginPosition(21) = Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CurrentMarginPosition(38)) 'MPBuyAmount
                CurrentMarginPosition(22) = Long.Parse(CurrentMarginPosition(41)) + Long.Parse(CurrentMarginPosition(42)) 'MPSellAmount

            ' Only deposit amounts count. Example with slots 37=100, 41=130, 29=10 and 33=4: trade
            ' turnover 230, turnover 244, trade net -30, trade gross 30, net -30 + (10 - 4) = -24,
            ' gross 24, buy outstanding 10, sell outstanding 4, buy 100, sell 130.
            Case Else
                CurrentMarginPosition(15) = Long.Parse(CurrentMarginPosition(37)) + Long.Parse(CurrentMarginPosition(41)) 'MPTradeTurnoverAmount
                CurrentMarginPosition(16) = Long.Parse(CurrentMarginPosition(15)) + Long.Parse(CurrentMarginPosition(29)) + Long.Parse(CurrentMarginPosition(33)) 'MPTurnoverAmount
                CurrentMarginPosition(18) = Long.Parse(CStr(CDbl(CurrentMarginPosition(37)) - CDbl(CurrentMarginPosition(41)))) 'MPTradeNetAmount
                'ALWAYS SET GROSS AMOUNT TO ABSOLUTE.
                CurrentMarginPosition(17) = Math.Abs(Long.Parse(CurrentMarginPosition(18))) 'MPTradeGrossAmount

                CurrentMarginPosition(20) = Long.Parse(CurrentMarginPosition(18)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(29)) - CDbl(CurrentMarginPosition(33)))) 'MPNetAmount

                CurrentMarginPosition(19) = Math.Abs(Long.Parse(CurrentMarginPosition(20))) 'MPGrossAmount
                CurrentMarginPosition(23) = Long.Parse(CurrentMarginPosition(29)) 'MPBuyOutstandingAmount
                CurrentMarginPosition(24) = Long.Parse(CurrentMarginPosition(33)) 'MPSellOutstandingAmount
                CurrentMarginPosition(21) = (Long.Parse(CurrentMarginPosition(37)))  'MPBuyAmount
                CurrentMarginPosition(22) = (Long.Parse(CurrentMarginPosition(41)))  'MPSellAmount

        End Select


        ' Common to both branches: total buy is buy plus buy outstanding and total sell is sell
        ' plus sell outstanding. In the first example these are 150 + 15 = 165 and 50 + 5 = 55.
        ' Net quantity and notional loss are stored as 0 for every record that passes through
        ' here.
        CurrentMarginPosition(25) = (Long.Parse(CurrentMarginPosition(21)) + Long.Parse(CurrentMarginPosition(23))) 'MPTotalBuyAmount
        CurrentMarginPosition(26) = (Long.Parse(CurrentMarginPosition(22)) + Long.Parse(CurrentMarginPosition(24))) 'MPTotalSellAmount
        CurrentMarginPosition(43) = "0"
        CurrentMarginPosition(45) = "0"
        ' Used deposit, trading limit used, special margin and lien margin are each the order part
        ' plus the trade part. For example, an order used deposit of 40 and a trade used deposit
        ' of 60 give 100.
        CurrentMarginPosition(46) = (Long.Parse(CurrentMarginPosition(47)) + Long.Parse(CurrentMarginPosition(48))) 'MPUsedDeposit
        CurrentMarginPosition(49) = (Long.Parse(CurrentMarginPosition(50)) + Long.Parse(CurrentMarginPosition(51))) 'MPTradingLimitUsed
        CurrentMarginPosition(52) = (Long.Parse(CurrentMarginPosition(53)) + Long.Parse(CurrentMarginPosition(54))) 'MPSpecialMarginAmount
        CurrentMarginPosition(55) = (Long.Parse(CurrentMarginPosition(56)) + Long.Parse(CurrentMarginPosition(57))) 'MPLienMarginAmount

    End Sub

    ''' ****************************************************************************************************************
    '''Routine Name   :  getIdList
    '''Created On     :  22-Oct-2007
    '''Description    :  Gets the list of margin position sequence ids stored locally to enable delta download
    '''Parameters     :  pobjConnection - The connection for the users own DB
    '''Modifications  :
    ''' ****************************************************************************************************************
    Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
        Dim objSqlCommand As SqlCommand = Nothing
        Dim objDataReader As SqlDataReader = Nothing
        Dim strIdList As String
        Dim objStringBuilder As New StringBuilder

        ' Joins every stored sequence id into a comma-separated list, in whatever order the reader
        ' returns them since there is no ORDER BY; rows 5, 9 and 12 give "5,9,12". An empty table
        ' gives "". A value that cannot be converted is skipped on its own, while any other error
        ' shows a dialog and returns "".
        strIdList = ""

        Try
            objSqlCommand = pobjConnection.CreateCommand
            objSqlCommand.CommandText = "SELECT " & MarginPositionBean.f_SequenceId & " FROM " & TABLE_MARGIN_POSITIONS
            objDataReader = objSqlCommand.ExecuteReader()
            While objDataReader.Read
                Try
                    objStringBuilder.Append(CStr(objDataReader.GetValue(0))).Append(",")
                Catch objException As Exception
                End Try
            End While
            ' Removes the trailing comma the loop leaves after the last id.
            If objStringBuilder.Length > 0 Then
                strIdList = objStringBuilder.ToString.Substring(0, objStringBuilder.Length - 1)
            End If
        Catch objException As Exception
            MyMessage.Show("Error in getIdList : " & objException.Message, "", "Error", CommonDialog.CustomDialogIcons.Error)
            Return strIdList
        Finally
            If Not (objSqlCommand Is Nothing) Then objSqlCommand = Nothing
            If Not (objDataReader Is Nothing) Then
                If Not objDataReader.IsClosed Then objDataReader.Close()
                objDataReader = Nothing
            End If
        End Try
        Return strIdList
    End Function


    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        Dim strSQL As New StringBuilder
        Dim objSqlCommand As SqlCommand = Nothing
        Dim strMaxId As String
        Dim objMAxId As Object

        Try
            ' The NOLOCK hint reads without waiting on locks, so rows not yet committed can count
            ' toward the maximum. An empty table gives DBNull and so 0. Any error is logged and
            ' also gives 0, so callers cannot tell an empty table from a failure.
            strSQL.Append("SELECT MAX(").Append(MarginPositionBean.f_SequenceId).Append(") FROM ").Append(TABLE_MARGIN_POSITIONS).Append(" with (nolock)")
            objSqlCommand = pobjConnection.CreateCommand
            ' Allows 90 seconds instead of the SqlCommand default of 30.
            objSqlCommand.CommandTimeout = 90
            objSqlCommand.CommandText = strSQL.ToString
            objMAxId = objSqlCommand.ExecuteScalar
            If objMAxId Is DBNull.Value Then
                ' Option Strict Off turns 0 or the returned Object into the string that Long.Parse
                ' reads at the end; stored ids 5, 9 and 12 return 12.
                strMaxId = 0
            Else
                strMaxId = objMAxId
            End If
        Catch objException As Exception
            Logger.WriteLog("Error in MarginPosition.GetMaxId() : " & objException.Message)
            strMaxId = 0
        Finally
            If Not objSqlCommand Is Nothing Then objSqlCommand.Dispose()
            objSqlCommand = Nothing
        End Try
        Return Long.Parse(strMaxId)
    End Function

    Public Shared Function GetMAXIdForDelta(ByVal pstrdbname As String, ByVal plngusid As Long, ByVal pstrApppath As String) As Long
        Dim strSQL As New StringBuilder
        Dim objSqlCommand As SqlCommand = Nothing
        Dim strMaxId As String
        Dim objMAxId As Object
        Dim tempconnection As SqlConnection = Nothing
        ' Runs the same query as GetMAXId, but on a connection of its own to the database named by
        ' pstrdbname for user plngusid, so callers need no open connection. A Nothing result gives
        ' 0 as DBNull does. If no connection comes back, the exception from CreateCommand is
        ' logged and 0 is returned.
        Try
            OpenUserSpecificDatabase(tempconnection, plngusid, pstrdbname, pstrApppath, "")
            strSQL.Append("SELECT MAX(").Append(MarginPositionBean.f_SequenceId).Append(") FROM ").Append(TABLE_MARGIN_POSITIONS).Append(" with (nolock)")
            objSqlCommand = tempconnection.CreateCommand
            objSqlCommand.CommandTimeout = 90
            objSqlCommand.CommandText = strSQL.ToString
            ' The state check opens a connection that came back closed before the query runs.
            If tempconnection.State <> ConnectionState.Open Then tempconnection.Open()
            objMAxId = objSqlCommand.ExecuteScalar
            If objMAxId Is DBNull.Value OrElse objMAxId Is Nothing Then
                strMaxId = 0
            Else
                strMaxId = objMAxId
            End If
        Catch objException As Exception
            Logger.WriteLog("Error in MarginPosition.GetMaxId() : " & objException.Message)
            strMaxId = 0
        Finally
            ' The private connection is closed on every path, including after an error.
            If tempconnection IsNot Nothing Then tempconnection.Close()
            If Not objSqlCommand Is Nothing Then objSqlCommand.Dispose()
            objSqlCommand = Nothing
        End Try
        Return Long.Parse(strMaxId)
    End Function


    ''' <summary>
    ''' Sequence id of the record last loaded into CurrentMarginPosition. It is 0 before any record,
    ''' when slot 2 is blank, or after a record skipped for a blank sequence id, since that leaves a
    ''' freshly emptied array. The array always has NUMBER_OF_COLUMNS + 1 elements, so the length
    ''' test passes; a non-numeric slot 2 makes Long.Parse throw.
    ''' </summary>
    Public ReadOnly Property MPSequenceId() As Long
        Get
            If Me.CurrentMarginPosition IsNot Nothing AndAlso (Not Me.CurrentMarginPosition.Length < MarginPosition.NUMBER_OF_COLUMNS) AndAlso (Not CurrentMarginPosition(2) Is Nothing) AndAlso CurrentMarginPosition(2).Trim.Length > 0 Then
                Return Long.Parse(CurrentMarginPosition(2))
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Delta download with an empty exclusion list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, "", plngCount)
    End Function

    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
        Dim strParameters(5) As String
        Dim objRecordHelper As RecordHelper
        Dim strRecords As String
        Dim strParamValue(5) As String
        PerformDeltaDownload = False
        Dim DatadownloadComplete As Boolean = False
        Dim tryCount As Int32 = gintDeltaMaxTries
        mstrErrorMessage = Nothing



        Try
            ' Request parameters are the start sequence id, the end sequence id under "To" plus
            ' the sequence-id field name, the batch size, and an exclusion list under "Ex" plus
            ' that name. Only indices 0 to 3 are filled; 4 and 5 stay Nothing in both arrays.
            strParameters(0) = MarginPositionBean.f_SequenceId
            strParameters(1) = "To" & MarginPositionBean.f_SequenceId
            strParameters(2) = PARAMDELTABATCHSIZE
            strParameters(3) = "Ex" & MarginPositionBean.f_SequenceId
            strParamValue(0) = pstrStartMarginPositionIndex
            strParamValue(1) = pstrLastMarginPositionIndex
            strParamValue(2) = gintDeltaBatchSize
            strParamValue(3) = pstrExcludeList
            ' One request per pass. A reply whose first field is "0" is stored through
            ' SetMarginPosition, and the loop ends when storing fails, the batch size is 0, or the
            ' count in field 2 is below the batch size. Otherwise the next request starts from the
            ' last record's sequence id. With a batch size of 100, a reply counting 100 asks
            ' again, and one counting 37 ends the download.
            While Not DatadownloadComplete
                Try
                    ' The same parameter arrays are sent on each pass; only strParamValue(0)
                    ' changes between batches.
                    strRecords = pobjGetDataForStocks.GetDataFromServer(RmsConstants.URL_DELTA_DOWNLOAD_MARGIN_POSITIONS, strParameters, strParamValue, False, Nothing)
                    objRecordHelper = New RecordHelper(strRecords)
                    ' tryCount is reset after every reply, so the tryCount = 0 test below is true
                    ' only when gintDeltaMaxTries is 0.
                    tryCount = gintDeltaMaxTries
                    If objRecordHelper.getField(0, 0).Equals("0") Then
                        PerformDeltaDownload = SetMarginPosition(pobjConnection, plngUserId, strRecords, plngCount)
                        ' Or, unlike OrElse, evaluates every operand, so a non-numeric count in
                        ' field 2 throws even when an earlier test is already true. The Catch then
                        ' counts a failed try and repeats the same request.
                        If Not PerformDeltaDownload OrElse gintDeltaBatchSize = 0 Or Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or tryCount = 0 Then
                            DatadownloadComplete = True
                        Else
                            ' The next start is slot 2 of the shared CurrentMarginPosition, the
                            ' sequence id of the last record SetMarginPosition loaded.
                            strParamValue(0) = CurrentMarginPosition(2)
                        End If
                    Else
                        ' Any other first field is taken as a refusal: the result is False and no
                        ' further request is made.
                        PerformDeltaDownload = False
                        DatadownloadComplete = True
                    End If
                Catch objException As Exception
                    ' An exception repeats the request with unchanged parameters until
                    ' gintDeltaMaxTries failures in a row. Rows of a repeated batch that were
                    ' already stored are updated rather than inserted again, since
                    ' InsertValuesToDB updates when the MPID exists.
                    tryCount -= 1
                    If tryCount <= 0 Then DatadownloadComplete = True
                End Try
            End While
        Catch objException As Exception
            ' Reached only by errors in the parameter setup, since the loop catches its own; the
            ' result is then False.
            Logger.WriteLog("Error in PerformDeltaDownload : " & objException.Message)
            mstrErrorMessage = objException.Message
        End Try
    End Function
    Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjMarginPositionCache As Collection) As Boolean
        Dim strMarginPositionValues As String
        Dim intCount As Int32
        Dim blnSuccess As Boolean
        ' Stores every cached stream in turn through the three-argument overload, so no row count
        ' is kept. And, not AndAlso, makes every item run even after a failure, and the result is
        ' True only if all succeed.
        blnSuccess = True
        For intCount = 1 To pobjMarginPositionCache.Count
            ' Items are read from 1 to Count, the Collection's 1-based range. An item CStr cannot
            ' convert throws out of this method before the collection is cleared.
            strMarginPositionValues = CStr(pobjMarginPositionCache.Item(intCount))
            blnSuccess = blnSuccess And Me.SetMarginPosition(pobjConnection, plngUserIdForConnection, strMarginPositionValues)
        Next
        ' The caller's ByRef collection is replaced by an empty one, so failed items are dropped
        ' along with the stored ones.
        pobjMarginPositionCache = New Collection
        Return blnSuccess
    End Function
    Public Shared Function GetMarginPositions(ByRef pobjConnection As SqlConnection, ByVal pstrWhereClause As String) As ArrayList
        Dim objSqlCommand As SqlCommand
        Dim objDataReader As SqlDataReader = Nothing
        Dim arrlstMarginPositions As New ArrayList
        Dim strMarginPositionValues() As String
        Dim intCount As Int32

        Try
            objSqlCommand = pobjConnection.CreateCommand
            ' pstrWhereClause is appended as raw SQL after the table name. It must carry its own
            ' keyword, as in "WHERE MPUSID = 12", or be "" to return every row.
            objSqlCommand.CommandText = "SELECT * FROM " & TABLE_MARGIN_POSITIONS & " " & pstrWhereClause
            objDataReader = objSqlCommand.ExecuteReader
            While objDataReader.Read
                ' Each row becomes a 1-based array of NUMBER_OF_COLUMNS strings in which slot n
                ' holds column n - 1 of SELECT *, so slot meaning follows the table's physical
                ' column order. A table with fewer columns makes GetValue throw, and the function
                ' then returns Nothing.
                ReDim strMarginPositionValues(NUMBER_OF_COLUMNS)
                For intCount = 1 To NUMBER_OF_COLUMNS
                    ' Convert.ToString turns DBNull into "", and GetStringValue then processes
                    ' that text.
                    strMarginPositionValues(intCount) = GetStringValue(Convert.ToString(objDataReader.GetValue(intCount - 1)))
                Next
                Try
                    arrlstMarginPositions.Add(strMarginPositionValues)
                Catch objException As Exception
                    Logger.WriteLog("MarginPosition : Adding to collection : " & objException.Message)
                End Try
            End While
            Return arrlstMarginPositions
        Catch objException As Exception
            Logger.WriteLog("Error in GetMarginPositions() : " & objException.Message)
            ' Nothing on error, unlike the empty ArrayList returned when no row matches; callers
            ' have to tell the two apart.
            Return Nothing
        Finally
            If Not (objDataReader Is Nothing) Then
                If Not objDataReader.IsClosed Then objDataReader.Close()
            End If
        End Try
    End Function
    Public Shared Function AreThereOpenPosition(ByRef pobjConnection As SqlConnection) As Boolean
        Dim objSqlCommand As SqlCommand = Nothing
        Dim objExecuteScalar As Object

        Try
            objSqlCommand = pobjConnection.CreateCommand
            ' Reads VVNETPOSITION, not the margin table, and returns True when at least one row
            ' has a non-zero TotalNetQuantity. No row and any error both give False, and the error
            ' is only logged.
            objSqlCommand.CommandText = "SELECT   top 1 Token  FROM VVNETPOSITION  WHERE  TotalNetQuantity <> 0"
            objExecuteScalar = objSqlCommand.ExecuteScalar
            If objExecuteScalar Is DBNull.Value OrElse objExecuteScalar Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch objException As Exception
            Logger.WriteLog("Error in AreThereOpenPosition() : " & objException.Message)
            Return False
        Finally
            If Not objSqlCommand Is Nothing Then
                objSqlCommand.Dispose()
                objSqlCommand = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Key of user id, scrip id, exchange id and market id joined with |, taken from slots 4, 6, 3
    ''' and 7 of a 1-based record such as GetMarginPositions returns. Slots 4=12, 6=345, 3=1 and 7=2
    ''' give "12|345|1|2".
    ''' </summary>
    Public Shared Function GetKey(ByVal pstrMPValues() As String) As String
        Return pstrMPValues(4) & "|" & pstrMPValues(6) & "|" & pstrMPValues(3) & "|" & pstrMPValues(7)
    End Function
    ''' <summary>
    ''' Builds the same key from separate values, with the token in the scrip-id place, so both
    ''' overloads agree when the token equals slot 6. Returns "" if building the string throws.
    ''' </summary>
    Public Shared Function GetKey(ByVal plngUsId As Long, ByVal pstrToken As String, ByVal pintExchangeId As Int32, ByVal pintMarketId As Int32) As String
        Try
            Return plngUsId & "|" & pstrToken & "|" & pintExchangeId & "|" & pintMarketId
        Catch objException As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Message of the last exception recorded by SetMarginPosition, or by PerformDeltaDownload's
    ''' outer handler, on this instance. It is Nothing when the latest of those calls recorded none;
    ''' exceptions retried inside PerformDeltaDownload's loop are not recorded.
    ''' </summary>
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function
End Class
