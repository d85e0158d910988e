' Stores auto-quote strategies in a user-specific SQL Server database using two tables.
' QuoteMaster holds each strategy's settings, and QuoteTransaction holds its run-state rows
' (status, executed and pending rounds and quantities), which point back to the strategy through
' Strategy_Id. OpenTable and CheckView create the tables and the reporting view when they are
' missing. Every write is built from a paired name array and value array (GetQ_M_Names with
' GetQ_M_Values, GetQ_T_Names with GetQ_T_Values), and each pair must stay in the same order. New
' ids are the current maximum plus one. Readers take the QuoteTransaction row with the highest
' Qt_id for each user, exchange, market and token, and count only rows whose Rowstate is above
' zero.
Imports Utilities
Imports System.Data.SqlClient
Imports System.Text
Imports SQLite.NET
Imports Constants
Imports Constants.General
Imports Infrastructure
Public Class AutoQuoteOrder
#Region " Private Enums "

    Private Enum Strategy
        ExecutedBuyRounds = 0
        ExecutedSellRounds = 1
        PendingBuyRounds = 2
        PendingSellRounds = 3
        ExecutedBuyQty = 4
        ExecutedSellQty = 5
        PendingBuyQty = 5
        PendingSellQty = 6
        Size = 7
    End Enum


#End Region

#Region "Private Variable"
    Private mstrErrorMessage As String
    Private Shared StrategyValue(7) As String
    ''' <summary>
    ''' Application path that CheckView passes when it has to open the database itself, so it must
    ''' be assigned before CheckView is called with a Nothing connection.
    ''' </summary>
    Public Shared mstrAppPath As String

#End Region

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Ensures that QuoteMaster and QuoteTransaction exist, creating whichever is missing, and
    ''' opens the user's transaction database first if pobjConnection is Nothing.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean

        Dim lblnRetVal As Boolean
        Try
            ' With pblnCheckTable False nothing is checked and True is returned. True is also
            ' returned when the connection still could not be opened, because the inner block is
            ' then skipped.
            If pblnCheckTable = True Then
                lblnRetVal = True
                If pobjConnection Is Nothing Then
                    ' pobjConnection is passed ByRef, so the opened connection reaches the caller
                    ' as well as the checks below.
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, (pstrAppPath), "")
                End If
                If Not pobjConnection Is Nothing Then
                    'Check if the Tables QuoteMaster and QuoteTransaction Exist or not
                    If LocalDbUtilitySQL.DoesTableExist(TABLE_QUOTE_MASTER, pobjConnection) = False Then
                        lblnRetVal = CreateTable_QUOTE_MASTER(pobjConnection, plngUserIdForConnection)
                    End If
                    ' QuoteTransaction is only checked once QuoteMaster exists or has just been
                    ' created, so a failed master creation returns False without touching the
                    ' second table.
                    If lblnRetVal = True Then
                        If LocalDbUtilitySQL.DoesTableExist(TABLE_QUOTE_TRANSACTION, pobjConnection) = False Then
                            lblnRetVal = CreateTable_QUOTE_TRANSACTION(pobjConnection, plngUserIdForConnection)
                        End If
                    End If
                    Return lblnRetVal
                End If
            End If
            Return True
        Catch ex As Exception
            ' Any exception is logged and reported as False rather than rethrown.
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates the QuoteMaster table through the shared helper and returns whether the helper
    ''' reported success.
    ''' </summary>
    Private Shared Function CreateTable_QUOTE_MASTER(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lstrCreatetable As StringBuilder = New StringBuilder()
        Dim blnResult As Boolean

        ' Prices, the price difference and the duration are bigint because GetQ_M_Values stores
        ' them multiplied by StrategyDetails.MultiplyingFactor. Rowstate marks a row as live when
        ' it is above zero, and every query in this class filters on that.
        lstrCreatetable.Append("Create Table QuoteMaster(Strategy_Id int not null, Strategy_Name  varchar(100) not null,  User_For_Strategy  varchar(20) not null, UserId int  not null,  Pro_Cli  int not null,ExchangeString varchar(10) not null, ExchangeId  int not null, MarketString varchar(10) not null,  MarketId  int not null, Token bigint not null, Symbol  varchar(20) not null, Series  varchar(3),  Instrument  varchar(10),  Expiry_Dt  bigint,  Strike_prc  bigint,  Option_type  varchar(3), Qty  bigint not null, Buy_Price_lmt  bigint not null,  Price_diff  bigint,  Sell_Price_lmt  bigint  ,  Frequency  int not null,   No_of_Rounds  int,  Duration_In_Min  int, IsAutoUpdate varchar(1), CreatedBy  bigint not null,  CreatedAt  datetime not null,  UpdatedBy  bigint,  Updatedat  datetime,  Rowstate  int)")
        Try
            If lstrCreatetable.ToString = "" Then
                Return False
            Else
                blnResult = LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrCreatetable.ToString, DATABASE_TRANSACTION, TABLE_QUOTE_MASTER)
                If blnResult = True Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand = Nothing
            End If
            lstrCreatetable = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Creates the QuoteTransaction table, with the same flow as CreateTable_QUOTE_MASTER.
    ''' </summary>
    Private Shared Function CreateTable_QUOTE_TRANSACTION(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim lobjCommand As SqlClient.SqlCommand = Nothing
        Dim lstrCreatetable As StringBuilder = New StringBuilder()
        Dim blnResult As Boolean

        ' Each row is one run of a strategy, linked by Strategy_id. Status holds a one-letter
        ' code: this class writes 'I' and reads 'P' and 'R'. The four pending and four executed
        ' counters start from No_of_Rounds and Qty when a row is inserted.
        lstrCreatetable.Append("Create Table QuoteTransaction(Qt_id  bigint not null,  Strategy_id  int not null,  Start_time  datetime not null,  End_time  datetime,  Executed_Buy_Rounds  int not null,Executed_Sell_Rounds  int not null,  Pending_Buy_Rounds  int not null, Pending_Sell_Rounds  int not null, Executed_Buy_Qty  bigint not null, Executed_Sell_Qty  bigint not null, Pending_Buy_Qty  bigint not null, Pending_Sell_Qty  bigint not null, Status  char(1) not null,  CreatedBy  bigint not null,  CreatedAt  datetime not null,  UpdatedBy  bigint,  Updatedat  datetime,  Rowstate  int)")
        Try
            If lstrCreatetable.ToString = "" Then
                Return False
            Else
                blnResult = LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrCreatetable.ToString, DATABASE_TRANSACTION, TABLE_QUOTE_TRANSACTION)
                If blnResult = True Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand = Nothing
            End If
            lstrCreatetable = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates the VIEW_VVSTRATEGYDETAILS view when it is absent and returns whether it exists
    ''' afterwards. It returns True without checking when pblnCheckTable is False or when no
    ''' connection could be opened.
    ''' </summary>
    Public Shared Function CheckView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable = True Then
                If pobjConnection Is Nothing Then
                    ' Opens the database using the shared mstrAppPath, unlike OpenTable, which
                    ' receives the path as an argument.
                    LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If
                If Not pobjConnection Is Nothing Then
                    'Check if the view  Exist or not
                    If LocalDbUtilitySQL.DoesViewExist(VIEW_VVSTRATEGYDETAILS, pobjConnection) = False Then
                        Return CreateView(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in AutoQuoteEntry CreateView : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs a CREATE VIEW statement on the given connection, returning True on success and logging
    ''' and returning False on failure.
    ''' </summary>
    Private Shared Function CreateView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim objcmd As New SqlClient.SqlCommand
        Dim strcmd As String
        Try
            ' The view joins each live strategy to its latest live transaction: the inner query
            ' takes MAX(QT_ID) per user, exchange, market and token. For example, if a strategy
            ' has live QuoteTransaction rows 3 and 7, only row 7 appears. Row 7 remains the one
            ' shown even if row 7 is later made non-live, because the inner query only considers
            ' live rows.
            strcmd = " Create View " + VIEW_VVSTRATEGYDETAILS + "  as  Select QM.Strategy_Id,QT.Status,QM.Strategy_Name,QM.User_For_Strategy,QM.UserId, " & _
                    " QM.Pro_Cli,QM.ExchangeString,QM.ExchangeId,QM.MarketString,QM.MarketId, " & _
                    " QM.Token,QM.Symbol,QM.Series,QM.Instrument,QM.Expiry_Dt,QM.Strike_prc,QM.Option_type, " & _
                    " QM.Qty,QM.Buy_Price_lmt,QM.Price_diff,QM.Sell_Price_lmt,QM.Frequency,QM.No_of_Rounds,QM.Duration_In_Min ," & _
                    "QT.Executed_Buy_Rounds,QT.Executed_Sell_Rounds,QT.Pending_Buy_Rounds,QT.Pending_Sell_Rounds," & _
                    "QT.Executed_Buy_Qty,QT.Executed_Sell_Qty,QT.Pending_Buy_Qty,QT.Pending_Sell_Qty,QT.QT_ID,QM.IsAutoUpdate " & _
                    " from QuoteTransaction QT ,QuoteMaster QM  where QT.Strategy_Id =QM.Strategy_Id  " & _
                    " and QT.QT_ID IN ( SELECT MAX(QT_ID) FROM QuoteTransaction QT1 ,QuoteMaster QM1 where QT1.Strategy_Id =QM1.Strategy_Id and " & _
                    "QT1.Rowstate > 0 and QM1.RowState > 0 " & _
                    " GROUP BY QM1.USERID,QM1.EXCHANGEID,QM1.MARKETID,QM1.TOKEN) " & _
                    " and QT.Rowstate > 0 and QM.RowState > 0 "

            objcmd.Connection = pobjConnection
            objcmd.CommandType = CommandType.Text
            objcmd.CommandText = strcmd
            objcmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in AutoQuoteEntry CreateView : " & ex.Message)
            Return False

        Finally
            If objcmd IsNot Nothing Then
                objcmd = Nothing
            End If
        End Try


    End Function


    ''' <summary>
    ''' Marks all strategies of the user as inactive.
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <remarks></remarks>
    Public Shared Sub KillAllStrategies(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long)
        ' Sets Status to 'I' on every QuoteTransaction row in the user's database, historical rows
        ' included, since the UPDATE has no WHERE clause.
        Dim objCMD As SqlClient.SqlCommand = Nothing
        Try
            ' The database is opened by the name "Transactions" with empty path arguments, as in
            ' the other methods below that open it themselves.
            If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then

                Dim strSQL As String = ""
                strSQL = "Update QuoteTransaction set Status = 'I'"
                objCMD = pobjConnection.CreateCommand()
                objCMD.CommandType = CommandType.Text
                objCMD.CommandText = strSQL
                ' Failures are only logged; the caller gets no result or message.
                objCMD.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)
        Finally
            If objCMD IsNot Nothing Then
                objCMD = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns today's strategies as one string, with records separated by '~' and the 14 fields of
    ''' each record separated by '|' in SELECT order. The result is an empty string when nothing
    ''' matches or the database cannot be opened.
    ''' </summary>
    Public Shared Function GetDaysStrategy(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As String
        Dim objCMD As SqlClient.SqlCommand = Nothing
        Dim objReader As SqlDataReader = Nothing
        Dim strSQL As String
        Dim sb As StringBuilder = New StringBuilder()
        Try
            If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then
                ' Status is shown as text: 'P' becomes Paused, 'R' becomes Running, and every
                ' other code, including 'I', becomes Inactive.
                strSQL = " Select QM.Strategy_Id,Strategy_Name, " & _
                         "case Status when 'P' then 'Paused' when 'R' then 'Running' else 'Inactive' end ,Start_Time,End_Time " & _
                         ",ExchangeId,MarketId,Symbol,Series,Instrument,Expiry_Dt,Strike_prc,Option_Type,User_For_Strategy " & _
                         "from quoteTransaction as QT,quotemaster as QM where QM.Strategy_Id = QT.Strategy_Id  and  QT.QT_ID " & _
                         "IN ( SELECT MAX(QT_ID) FROM QuoteTransaction QT1 ,QuoteMaster QM1 where QT1.Strategy_Id =QM1.Strategy_Id  " & _
                         " and datediff(day,Start_Time,End_Time) = 0 and datediff(day,getdate(),Start_Time) =0 " & _
                         " and QT1.Rowstate > 0 and QM1.RowState > 0 " & _
                         " GROUP BY QM1.USERID,QM1.EXCHANGEID,QM1.MARKETID,QM1.TOKEN) " & _
                         " and QT.Rowstate > 0 and QM.RowState > 0 "


                objCMD = pobjConnection.CreateCommand()
                objCMD.CommandType = CommandType.Text
                objCMD.CommandText = strSQL
                objReader = objCMD.ExecuteReader
                While objReader.Read
                    ' A NULL column is appended as an empty string because DBNull converts to "",
                    ' so an option-less row still keeps all 14 positions, for example
                    ' "5|Nifty|Running|...||...".
                    sb.Append(objReader(0))
                    sb.Append("|")
                    sb.Append(objReader(1))
                    sb.Append("|")
                    sb.Append(objReader(2))
                    sb.Append("|")
                    sb.Append(objReader(3))
                    sb.Append("|")
                    sb.Append(objReader(4))
                    sb.Append("|")
                    sb.Append(objReader(5))
                    sb.Append("|")
                    sb.Append(objReader(6))
                    sb.Append("|")
                    sb.Append(objReader(7))
                    sb.Append("|")
                    sb.Append(objReader(8))
                    sb.Append("|")
                    sb.Append(objReader(9))
                    sb.Append("|")
                    sb.Append(objReader(10))
                    sb.Append("|")
                    sb.Append(objReader(11))
                    sb.Append("|")
                    sb.Append(objReader(12))
                    sb.Append("|")
                    sb.Append(objReader(13))
                    sb.Append("~")

                End While

                ' Drops the trailing '~' left by the last record. Two rows give
                ' "1|...|u1~2|...|u2" rather than ending in '~'.
                If sb.Length > 0 Then
                    sb.Remove(sb.Length - 1, 1)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)
        Finally
            ' The reader is closed here so that the connection can be used for the next command.
            If objReader IsNot Nothing Then
                objReader.Close()
                objReader = Nothing

            End If
            If objCMD IsNot Nothing Then
                objCMD = Nothing
            End If
        End Try
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Method to update Autoquote value for the User when he changes is Settings.
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <remarks></remarks>
    Public Shared Sub UpdateStategyValues(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjStrategyDetails As StrategyDetails, ByRef pstrErrorMessage As String)
        Dim objCMD As SqlClient.SqlCommand = Nothing
        Try
            If pobjStrategyDetails IsNot Nothing Then
                If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then

                    ' Only an already saved strategy is updated; with Strategy_Id of zero or less
                    ' the method does nothing and leaves pstrErrorMessage untouched.
                    If pobjStrategyDetails.Strategy_Id > 0 Then
                        Dim strSQL As String = ""
                        ' The name and value arrays come from the update variants, so position 0
                        ' of each is Qt_id and both end with an empty entry, whose index is the
                        ' Length - 1 passed here.
                        strSQL = LocalDbUtilitySQL.GetUpdateQuery("QuoteTransaction", GetQ_T_Names(False), GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False), 0, GetQ_T_Names(False).Length - 1, False)
                        Utilities.LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strSQL, objCMD)
                    End If
                End If
            Else
                pstrErrorMessage = "Strategy Detail object is null."
            End If
        Catch ex As Exception
            ' Errors are returned through pstrErrorMessage and logged; nothing is rethrown.
            pstrErrorMessage = ex.Message
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)
        Finally
            If objCMD IsNot Nothing Then
                objCMD = Nothing
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Saves a strategy in one of two modes. A positive Strategy_Id updates the existing
    ''' QuoteMaster row and then its current QuoteTransaction row. Otherwise a new QuoteMaster row
    ''' is inserted, followed by its first QuoteTransaction row. plngStrategyId receives the
    ''' strategy id in both modes.
    ''' </summary>
    Public Shared Sub SaveStrategyToDatabase(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjStrategyDetails As StrategyDetails, ByRef pstrErrorMessage As String, ByRef plngStrategyId As Long)
        Dim objCMD As SqlClient.SqlCommand = Nothing
        Dim blnResult As Boolean
        Try
            If Not pobjStrategyDetails Is Nothing Then
                If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then
                    If pobjStrategyDetails.Strategy_Id > 0 Then

                        Dim strColumnName() As String = GetQ_M_Names(False)
                        ' GetQ_M_Values sets plngStrategyId to the existing Strategy_Id in update
                        ' mode.
                        Dim strColumnValues() As String = GetQ_M_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False, plngStrategyId)

                        Dim strSQl As String = LocalDbUtilitySQL.GetUpdateQuery("QuoteMaster", strColumnName, strColumnValues, 0, strColumnName.Length - 1, False)
                        blnResult = Utilities.LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strSQl, objCMD)
                        ' QuoteTransaction is only touched after QuoteMaster succeeds, so a master
                        ' failure leaves both tables as they were.
                        If blnResult = True Then
                            strColumnName = Nothing
                            strColumnValues = Nothing
                            strColumnName = GetQ_T_Names(False)
                            strColumnValues = GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False)
                            strSQl = LocalDbUtilitySQL.GetUpdateQuery("QuoteTransaction", strColumnName, strColumnValues, 0, strColumnName.Length - 1, False)
                            blnResult = Utilities.LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strSQl, objCMD)
                            If blnResult = False Then
                                pstrErrorMessage = "Failed to update QuoteTransaction."
                            End If
                        Else
                            pstrErrorMessage = "Failed to update QuoteMaster."
                        End If
                    Else
                        ' Refuses a second live strategy for the same user, exchange, market and
                        ' token. That is the same grouping the view and GetDaysStrategy use to
                        ' pick the latest row.
                        If ValidateStrategyForUser(pobjConnection, plngUserIdForConnection, pobjStrategyDetails) Then
                            Dim strColumnName() As String = GetQ_M_Names(True)
                            ' In insert mode GetQ_M_Values assigns the new Strategy_Id (maximum
                            ' plus one) to both plngStrategyId and pobjStrategyDetails.Strategy_Id
                            ' before the INSERT is built.
                            Dim strColumnValues() As String = GetQ_M_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, plngStrategyId)
                            Dim strSQl As String = LocalDbUtilitySQL.GetInsertQuery("QuoteMaster", strColumnName, strColumnValues, strColumnName.Length - 1, False)
                            blnResult = Utilities.LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strSQl, objCMD, False)
                            If blnResult = True Then
                                strColumnName = Nothing
                                strColumnValues = Nothing
                                strSQl = ""
                                strColumnName = GetQ_T_Names(True)
                                ' plngStrategyId now holds the new strategy id, which becomes the
                                ' Strategy_id column of the first transaction row.
                                strColumnValues = GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, plngStrategyId)
                                strSQl = LocalDbUtilitySQL.GetInsertQuery("QuoteTransaction", strColumnName, strColumnValues, strColumnName.Length - 1, False)
                                blnResult = Utilities.LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strSQl, objCMD, False)
                                If blnResult = False Then
                                    pstrErrorMessage = "Failed to update QuoteTransaction."
                                    'Rollback of Quote Master in case Quote Transaction failed to insert
                                    strSQl = ""
                                    ' The two inserts run as separate statements, so a failed
                                    ' transaction insert is undone by deleting the master row just
                                    ' written under plngStrategyId.
                                    strSQl = " Delete from QuoteMaster where Strategy_Id = " & CStr(plngStrategyId)
                                    blnResult = Utilities.LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strSQl, objCMD)
                                    If blnResult = False Then
                                        Logger.WriteLog("Error while RollBacking the QuoteMaster Entry")
                                    End If

                                    ' A zero Strategy_Id tells the caller that nothing was saved,
                                    ' so the next save takes the insert path again. plngStrategyId
                                    ' still holds the deleted id.
                                    pobjStrategyDetails.Strategy_Id = 0


                                Else
                                    ' Element 0 is the Qt_id computed in GetQ_T_Values: the row
                                    ' that the status changes and value updates target.
                                    pobjStrategyDetails.Id = CLng(strColumnValues(0))
                                End If
                            Else
                                pstrErrorMessage = "Failed to update QuoteTransaction."
                            End If
                        Else
                            ' No row is written and no id is assigned when the duplicate check
                            ' fails.
                            pstrErrorMessage = "Strategy for the user already exists."
                        End If

                    End If
                End If
            Else
                pstrErrorMessage = "Strategy Detail object is null."
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Logger.WriteLog("Error in SaveStrategyToDatabase." & ex.Message)
            Logger.WriteLog("Error in SaveStrategyToDatabase.StackTrace : - " & ex.StackTrace)

        Finally
            If objCMD IsNot Nothing Then
                objCMD = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Adds a new QuoteTransaction row for an already saved strategy, with counters reset from
    ''' No_of_Rounds and Qty. Because readers pick the highest Qt_id, this new row replaces the
    ''' previous one as the current row.
    ''' </summary>
    Public Shared Sub InsertStrategyImage(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjStrategyDetails As StrategyDetails)
        Dim objCMD As SqlClient.SqlCommand = Nothing
        Try
            ' The database is not opened here, so pobjConnection must already be open. A Nothing
            ' pobjStrategyDetails raises an exception that is only logged.
            Dim strColumnName() As String = GetQ_T_Names(pblnIS_Insert:=True)
            Dim strColumnValues() As String = GetQ_T_Values(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, pobjStrategyDetails.Strategy_Id)
            Dim strSQl As String = LocalDbUtilitySQL.GetInsertQuery("QuoteTransaction", strColumnName, strColumnValues, strColumnName.Length - 1, False)
            Dim blnResult As Boolean = Utilities.LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strSQl, objCMD, False)
            If blnResult Then
                ' Id moves to the new row so that ChangeStrategyStatus and UpdateStategyValues act
                ' on it rather than on the older row.
                pobjStrategyDetails.Id = CLng(strColumnValues(0))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in InsertStategyImage. " & ex.Message)
            Logger.WriteLog("Error in InsertStategyImage. Stack Trace :- " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the user has no live QuoteMaster row for the same exchange, market and
    ''' token. It returns False when such a row exists or the database cannot be opened.
    ''' </summary>
    Private Shared Function ValidateStrategyForUser(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjStrategyDetails As StrategyDetails) As Boolean
        Dim objCMD As SqlClient.SqlCommand = Nothing
        'Check for the existance of same strategy
        Dim strSql As String
        If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then
            ' UserId, ExchangeId and Token are concatenated as numbers, while MarketId is bound as
            ' the @MarketId parameter added below.
            strSql = "Select Strategy_Id from QuoteMaster where UserId = " & CStr(plngUserIdForConnection) & " and ExchangeId =" & CStr(pobjStrategyDetails.ExchangeId) & " and MarketId = @MarketId" & " and Token =" & CStr(pobjStrategyDetails.Token) & " and RowState > 0 "
            If objCMD Is Nothing Then
                objCMD = pobjConnection.CreateCommand
            End If
            objCMD.CommandText = strSql
            objCMD.Parameters.AddWithValue("@MarketId", pobjStrategyDetails.MarketId)
            ' ExecuteScalar returns the Strategy_Id of the first matching row, and any positive id
            ' means the strategy already exists.
            If objCMD.ExecuteScalar > 0 Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Deletes a strategy's live master row and its live transaction rows outright instead of
    ''' lowering Rowstate. It returns True when both statements run without an exception, whether or
    ''' not any row matched.
    ''' </summary>
    Public Shared Function DropStrategyForUser(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngStrategyId As Long) As Boolean
        Dim objCMD As SqlClient.SqlCommand = Nothing
        If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then
            Try

                If objCMD Is Nothing Then
                    objCMD = pobjConnection.CreateCommand
                End If
                Dim strSql As String

                ' The master row is deleted first; a failure here raises an exception before the
                ' transaction rows are touched.
                strSql = "Delete from QuoteMaster where Strategy_Id = " & CStr(plngStrategyId) & " and RowState > 0 "
                objCMD.CommandText = strSql
                objCMD.ExecuteScalar()

                strSql = "Delete from QuoteTransaction where Strategy_Id = " & CStr(plngStrategyId) & " and RowState > 0"
                objCMD.CommandText = strSql

                objCMD.ExecuteScalar()

                Return True
            Catch ex As Exception
                Logger.WriteLog("Error while Deleting Strategy. " & ex.Message)
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sets Status on the single QuoteTransaction row with the given Qt_id, which is normally
    ''' StrategyDetails.Id. Errors are only logged.
    ''' </summary>
    Public Shared Sub ChangeStrategyStatus(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngQuoteTransactionId As Long, ByVal pstrStrategyStatus As String)
        Dim objCMD As SqlClient.SqlCommand = Nothing
        If Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "Transactions", "", "") Then
            Try
                Dim strSql As String

                strSql = "Update QuoteTransaction set Status = @Status" & " where Qt_id  = " & CStr(plngQuoteTransactionId) & " and RowState > 0"
                If objCMD Is Nothing Then
                    objCMD = pobjConnection.CreateCommand
                End If
                objCMD.CommandText = strSql
                ' A Nothing status is bound as an empty string, because AddWithValue with Nothing
                ' would leave the parameter without a value.
                objCMD.Parameters.AddWithValue("@Status", If(pstrStrategyStatus, ""))
                objCMD.ExecuteNonQuery()
            Catch ex As Exception
                Logger.WriteLog("Error while Changing Strategy Status. " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the QuoteMaster column list in the exact order GetQ_M_Values produces values. Insert
    ''' mode gives 28 entries and update mode 13, each ending with an empty entry.
    ''' </summary>
    Private Shared Function GetQ_M_Names(ByVal pblnIS_Insert As Boolean) As String()
        Dim arrMaster As ArrayList = New ArrayList()
        ' Strategy_Id always comes first, so position 0 of the value array is the strategy id in
        ' both modes.
        arrMaster.Add("Strategy_Id")
        If pblnIS_Insert Then
            arrMaster.Add("Strategy_Name")
            arrMaster.Add("User_For_Strategy")
            arrMaster.Add("UserId")
            arrMaster.Add("Pro_Cli")
            arrMaster.Add("ExchangeString")
            arrMaster.Add("ExchangeId")
            arrMaster.Add("MarketString")
            arrMaster.Add("MarketId")
            arrMaster.Add("Token")
            arrMaster.Add("Symbol")
            arrMaster.Add("Series")
            arrMaster.Add("Instrument")
            arrMaster.Add("Expiry_Dt")
            arrMaster.Add("Strike_prc")
            arrMaster.Add("Option_type")
        End If
        arrMaster.Add("Qty")
        arrMaster.Add("Buy_Price_lmt")
        arrMaster.Add("Price_diff")
        arrMaster.Add("Sell_Price_lmt")
        arrMaster.Add("Frequency")
        arrMaster.Add("No_of_Rounds")
        arrMaster.Add("Duration_In_Min")
        arrMaster.Add("IsAutoUpdate")
        ' The audit pair depends on the mode, so the same user id and timestamp values land in
        ' CreatedBy/CreatedAt on insert and in UpdatedBy/Updatedat on update.
        If pblnIS_Insert Then
            arrMaster.Add("CreatedBy")
            arrMaster.Add("CreatedAt")
        Else
            arrMaster.Add("UpdatedBy")
            arrMaster.Add("Updatedat")
        End If
        ' Rowstate is written in both modes, so an update also sets it back to 1.
        arrMaster.Add("Rowstate")
        arrMaster.Add("")
        Return DirectCast(arrMaster.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Produces QuoteMaster values as SQL literal strings that line up one for one with
    ''' GetQ_M_Names. Text goes through GetSQLStringValue and numbers through CStr.
    ''' </summary>
    Private Shared Function GetQ_M_Values(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjStrategyDetails As StrategyDetails, ByVal pblnIS_Insert As Boolean, ByRef plngStrategyId As Long) As String()
        Dim arrValue As ArrayList = New ArrayList()
        Try
            If pblnIS_Insert = False Then
                arrValue.Add(CStr(pobjStrategyDetails.Strategy_Id))
                plngStrategyId = pobjStrategyDetails.Strategy_Id

            Else
                ' A new id is the highest existing Strategy_Id plus one; for example, a maximum of
                ' 41 gives 42. The id is written into both ByRef outputs so that callers and
                ' GetQ_T_Values can use it.
                Dim lngID As Long = Utilities.LocalDbUtilitySQL.GetMaxId(pobjConnection, "QuoteMaster", "Strategy_Id")
                lngID += 1
                plngStrategyId = lngID
                pobjStrategyDetails.Strategy_Id = plngStrategyId
                arrValue.Add(CStr(lngID))
            End If
            If pblnIS_Insert Then


                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.Strategy_Name))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.User_For_Strategy))
                arrValue.Add(CStr(pobjStrategyDetails.UserId))
                ' Pro_Cli is stored as its integer value, matching the int column.
                arrValue.Add(CStr(CInt(pobjStrategyDetails.Pro_Cli)))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.ExchangeString))
                arrValue.Add(CStr(pobjStrategyDetails.ExchangeId))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.MarketString))
                arrValue.Add(pobjStrategyDetails.MarketId)
                arrValue.Add(CStr(pobjStrategyDetails.Token))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.Symbol))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.Series))
                arrValue.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Instrument))
                arrValue.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Expiry_Dt))
                arrValue.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Strike_prc))
                arrValue.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Option_type))
            End If
            arrValue.Add(CStr(pobjStrategyDetails.Qty))
            ' The limits, price difference and duration are scaled by MultiplyingFactor into
            ' integers. With a factor of 100, for instance, a buy limit of 12.5 would be stored as
            ' 1250.
            arrValue.Add(CStr(pobjStrategyDetails.Buy_Price_lmt * StrategyDetails.MultiplyingFactor))
            arrValue.Add(CStr(pobjStrategyDetails.Price_diff * StrategyDetails.MultiplyingFactor))
            arrValue.Add(CStr(pobjStrategyDetails.Sell_Price_lmt * StrategyDetails.MultiplyingFactor))
            arrValue.Add(CStr(pobjStrategyDetails.Frequency))
            arrValue.Add(CStr(pobjStrategyDetails.No_of_Rounds))
            arrValue.Add(CStr(pobjStrategyDetails.Duration_In_Min * StrategyDetails.MultiplyingFactor))

            ' IsAutoUpdate is written as a quoted one-character literal, 'Y' or 'N', matching the
            ' varchar(1) column.
            If (pobjStrategyDetails.IsAutoUpdateQuote = True) Then
                arrValue.Add("'Y'")
            Else
                arrValue.Add("'N'")
            End If

            arrValue.Add(CStr(plngUserIdForConnection))
            ' The timestamp is Date.Now formatted with the current culture and then quoted.
            arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))
            ' Rowstate 1 marks the row as live for every query that filters on Rowstate > 0.
            arrValue.Add("1")
            arrValue.Add("")
            Return DirectCast(arrValue.ToArray(GetType(String)), String())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the QuoteTransaction column list in the same order as GetQ_T_Values. Insert mode
    ''' gives 17 entries and update mode 14, each ending with an empty entry.
    ''' </summary>
    Private Shared Function GetQ_T_Names(ByVal pblnIS_Insert As Boolean) As String()
        Dim arrMaster As ArrayList = New ArrayList()
        ' Insert mode also sets Strategy_id and Start_time, while update mode leaves them
        ' unchanged; Qt_id is first in both modes.
        If pblnIS_Insert Then
            arrMaster.Add("Qt_id")
            arrMaster.Add("Strategy_id")
            arrMaster.Add("Start_time")
        Else
            arrMaster.Add("Qt_id")
        End If

        ' End_time is written on every insert and update, so it always holds the time of the last
        ' write.
        arrMaster.Add("End_time")
        arrMaster.Add("Executed_Buy_Rounds")
        arrMaster.Add("Executed_Sell_Rounds")
        arrMaster.Add("Pending_Buy_Rounds")
        arrMaster.Add("Pending_Sell_Rounds")
        arrMaster.Add("Executed_Buy_Qty")
        arrMaster.Add("Executed_Sell_Qty")
        arrMaster.Add("Pending_Buy_Qty")
        arrMaster.Add("Pending_Sell_Qty")
        arrMaster.Add("Status")

        If pblnIS_Insert Then
            arrMaster.Add("CreatedBy")
            arrMaster.Add("CreatedAt")
            arrMaster.Add("Rowstate")
        Else
            arrMaster.Add("UpdatedBy")
            arrMaster.Add("Updatedat")
        End If
        arrMaster.Add("")
        Return DirectCast(arrMaster.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Produces QuoteTransaction values aligned with GetQ_T_Names. plngStrategyId is only read in
    ''' insert mode.
    ''' </summary>
    Private Shared Function GetQ_T_Values(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjStrategyDetails As StrategyDetails, ByVal pblnIS_Insert As Boolean, Optional ByVal plngStrategyId As Long = 0) As String()
        Dim arrValue As ArrayList = New ArrayList()
        Try
            If pblnIS_Insert = True Then
                ' A new Qt_id is the highest existing one plus one. Being the highest value, it
                ' becomes the row that the view and GetDaysStrategy select.
                Dim lngID As Long = Utilities.LocalDbUtilitySQL.GetMaxId(pobjConnection, "quoteTransaction", "Qt_id")
                lngID += 1
                arrValue.Add(CStr(lngID))
                arrValue.Add(CStr(plngStrategyId))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))


            Else
                ' In update mode the row is identified by StrategyDetails.Id, which
                ' SaveStrategyToDatabase and InsertStrategyImage set after an insert.
                arrValue.Add(CStr(pobjStrategyDetails.Id))

            End If
            arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))


            If pblnIS_Insert = True Then
                ' A fresh run starts with nothing executed and everything pending. For
                ' No_of_Rounds 5 and Qty 100 the counters are 0, 0, 5, 5, 0, 0, 100, 100.
                arrValue.Add("0")
                arrValue.Add("0")
                arrValue.Add(CStr(pobjStrategyDetails.No_of_Rounds))
                arrValue.Add(CStr(pobjStrategyDetails.No_of_Rounds))
                arrValue.Add("0")
                arrValue.Add("0")
                arrValue.Add(CStr(pobjStrategyDetails.Qty))
                arrValue.Add(CStr(pobjStrategyDetails.Qty))
            Else
                ' An update copies the live counters held on the StrategyDetails object, without
                ' computing anything from the database.
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Executed_Buy_Rounds))
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Executed_Sell_Rounds))
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Pending_Buy_Rounds))
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Pending_Sell_Rounds))
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Executed_Buy_Qty))
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Executed_Sell_Qty))
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Pending_Buy_Qty))
                arrValue.Add(CStr(pobjStrategyDetails.Lv_Pending_Sell_Qty))
            End If
            ' Status is converted by StrategyDetails.GetStatusID and quoted as a text literal.
            arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(StrategyDetails.GetStatusID(pobjStrategyDetails.Status)))
            If pblnIS_Insert = True Then
                arrValue.Add(CStr(plngUserIdForConnection))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))
                ' Rowstate is set to 1 only on insert; the update variant leaves the existing
                ' Rowstate unchanged.
                arrValue.Add("1")
            Else
                arrValue.Add(CStr(plngUserIdForConnection))
                arrValue.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))
            End If

            arrValue.Add("")
            Return DirectCast(arrValue.ToArray(GetType(String)), String())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
