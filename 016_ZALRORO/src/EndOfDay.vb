' Keeps a per-user local EndOfDay table that records, by action code and day string, which daily
' reset steps have finished, and runs those steps. RunEndOfDay opens the user database and then
' goes through four steps in a fixed order: truncate, start-of-day positions, user deposits and
' margin positions. For each step it asks ActionDone whether a marker row exists and runs the step
' only when none is found. Each step inserts its own marker row only on success, so a repeated run
' on the same day redoes only the steps still pending. The three download steps page through
' server data with the GetDataForStocks object and pass each batch to the matching local store
' class, while errors are gathered in ErrorMessage instead of being thrown.
Imports Utilities.LocalDbUtilitySQL
Imports Constants
Imports Constants.General
Imports Constants.StockConstants
Imports Constants.RmsConstants
Imports Constants.UserConstants
Imports Infrastructure
Imports RecordSplitter

Public Class EndOfDay

#Region "Constants"
    ''' <summary>
    ''' Table name used both by the existence check in OpenTable and by the CREATE query built in
    ''' CreateTable.
    ''' </summary>
    Public Const END_OF_DAY As String = "EndOfDay"
    ''' <summary>
    ''' Count handed to GetCreateQuery; it matches the two column definitions placed at indices 1
    ''' and 2 in CreateTable.
    ''' </summary>
    Public Const NUMBER_OF_COLUMNS As Integer = 2
#End Region

#Region "EOD Actions"
    ''' <summary>
    ''' Codes written to the Action column; one row with a code and a RunDay marks that step as
    ''' finished for that day.
    ''' </summary>
    Public Const ACTION_TRUNCATE_TABLES As Integer = 1
    Public Const ACTION_DOWNLOAD_START_OF_DAY As Integer = 2
    Public Const ACTION_DOWNLOAD_USER_DEPOSIT As Integer = 3
    Public Const ACTION_DOWNLOAD_MARGIN_POSITION As Integer = 4
    Public Const ACTION_DOWNLOAD_USERS As Integer = 5
#End Region

#Region "Variables"
    ''' <summary>
    ''' Must be set through the GetDataForStocks property before RunEndOfDay, because all three
    ''' download methods call it directly. If it is Nothing, each call throws inside the retry loop,
    ''' every try counts as a failure, and the step returns False.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' User id handed to the store classes when downloaded rows are saved; it is separate from the
    ''' connection user id passed to each method.
    ''' </summary>
    Private mlngUserId As Long
    ''' <summary>
    ''' Helpers append to this with a line break, while RunEndOfDay replaces it outright when a step
    ''' fails, so after a run it may hold only the last step failure plus anything appended after
    ''' it.
    ''' </summary>
    Private mstrErrorMessage As String
#End Region

#Region "Public Properties"
    Public Property ErrorMessage As String
        Get
            Return mstrErrorMessage
        End Get
        Set(value As String)
            mstrErrorMessage = value
        End Set
    End Property

    Property UserId As Long
        Get
            Return mlngUserId
        End Get
        Set(value As Long)
            mlngUserId = value
        End Set
    End Property

    Public Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Get
            Return mobjGetDataForStocks
        End Get
        Set(value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = value
        End Set
    End Property
#End Region

#Region "Open/Create Tables"
    ''' <summary>
    ''' Method to open connection to EndOfDay table on local database.
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlClient.SqlConnection, _
                                     ByVal plngUserIdForConnection As Long, _
                                     ByVal pstrAppPath As String, _
                                     Optional pblnCheckTable As Boolean = False) As Boolean
        ' When pblnCheckTable is False nothing is opened or checked and the result is True. It is
        ' also True when the connection is still Nothing after the open attempt.
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    ' Only opens a database when the caller passed no connection; an existing
                    ' connection is used as it is.
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, "")
                End If
                If pobjConnection IsNot Nothing Then
                    ' Creates the table only if it is missing, so repeated calls with
                    ' pblnCheckTable set leave an existing table and its markers untouched.
                    If Not DoesTableExist(EndOfDay.END_OF_DAY, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in EOD Open Table : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Method to create EndOfDay table.
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <returns></returns>
    Public Shared Function CreateTable(ByRef pobjConnection As SqlClient.SqlConnection, _
                                       ByVal plngUserIdForConnection As Long) As Boolean
        Dim strQuery As String
        ' The array has indices 0 to 2; index 0 is left unset and the two column definitions sit
        ' at 1 and 2 for GetCreateQuery.
        Dim arrstrColumns(2) As String

        arrstrColumns(1) = "Action int NOT NULL"
        arrstrColumns(2) = "RunDay varchar(10) NOT NULL"

        Try
            strQuery = GetCreateQuery(END_OF_DAY, arrstrColumns, NUMBER_OF_COLUMNS)
            ' An empty query string yields False without touching the database.
            If strQuery <> "" Then
                Return CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strQuery, DATABASE_TRANSACTION, END_OF_DAY)
            End If
            Return False
        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Do End Of Day"
    ''' <summary>
    ''' Method to perform all EOD settings
    ''' </summary>
    ''' <param name="pobjConnection"></param>
    ''' <param name="plngUserIdForConnection"></param>
    ''' <param name="pstrForDate"></param>
    ''' <param name="pstrAppPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RunEndOfDay(ByRef pobjConnection As SqlClient.SqlConnection, _
                                ByVal plngUserIdForConnection As Long, _
                                ByVal pstrForDate As String, _
                                ByVal pstrAppPath As String) As Boolean
        Dim objCommand As SqlClient.SqlCommand
        Dim blnRetVal As Boolean = True
        Try
            ' If the database cannot be opened, the table is created on the same connection
            ' reference; a failed create only sets the message, and execution still continues to
            ' CreateCommand below.
            If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, "") Then
                If Not CreateTable(pobjConnection, plngUserIdForConnection) Then
                    mstrErrorMessage = "Unable to create EOD table"
                End If
            End If

            ' One command object is reused by every step so that each ActionDone check and each
            ' marker insert runs on this connection.
            objCommand = pobjConnection.CreateCommand()

            ' Truncation comes first so the download steps below fill tables that have just been
            ' emptied. A failed step sets blnRetVal to False but does not stop the later steps
            ' from running.
            If Not ActionDone(objCommand, pstrForDate, ACTION_TRUNCATE_TABLES) Then
                If Not TruncateTables(objCommand, pstrForDate) Then
                    mstrErrorMessage = "Unable to truncate tables."
                    blnRetVal = False
                End If
            End If

            If Not ActionDone(objCommand, pstrForDate, ACTION_DOWNLOAD_START_OF_DAY) Then
                If Not DownloadStartOfDayPositions(pobjConnection, objCommand, pstrForDate) Then
                    mstrErrorMessage = "Unable to Download Start of Day Positions"
                    blnRetVal = False
                End If
            End If

            If Not ActionDone(objCommand, pstrForDate, ACTION_DOWNLOAD_USER_DEPOSIT) Then
                If Not DownloadUserDeposits(pobjConnection, objCommand, pstrForDate) Then
                    mstrErrorMessage = "Unable to Download User Deposits"
                    blnRetVal = False
                End If
            End If

            If Not ActionDone(objCommand, pstrForDate, ACTION_DOWNLOAD_MARGIN_POSITION) Then
                If Not DownloadMarginPositions(pobjConnection, objCommand, pstrForDate) Then
                    mstrErrorMessage = "Unable to Download Margin Positions"
                    blnRetVal = False
                End If
            End If

        Catch ex As Exception
            ' Any exception here, such as a Nothing connection at CreateCommand, ends the
            ' remaining steps and makes the result False.
            mstrErrorMessage &= vbCrLf & "RUN EOD: " & ex.Message
            blnRetVal = False
        End Try
        Return blnRetVal
    End Function

    ''' <summary>
    ''' Writes one marker row for the action and day. The step methods in this class build the same
    ''' INSERT inline instead of calling this.
    ''' </summary>
    Public Function UpdateAction(ByRef pobjCommand As SqlClient.SqlCommand, _
                                 ByVal pstrForDate As String, _
                                 ByVal pintAction As Integer) As Boolean
        Try
            ' The day is stored exactly as given, so ActionDone and later runs must pass the same
            ' string format for the marker to match.
            pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & _
                                               pintAction & _
                                               ", " & GetSQLStringValue(pstrForDate) & _
                                               ")"
            pobjCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            mstrErrorMessage &= vbCrLf & "INSERT END_OF_DAY : " & ex.Message
        End Try
        Return False
    End Function

    Public Function ActionDone(ByRef pobjCommand As SqlClient.SqlCommand, _
                               ByVal pstrForDate As String, _
                               ByVal pintAction As Integer) As Boolean
        Dim objBuilder As New Text.StringBuilder
        Dim blnActionDone As Boolean
        Dim intNumOfActions As Integer

        Try
            objBuilder.Append("SELECT COUNT(Action) as cnt" & _
                              " FROM EndOfDay" & _
                              " WHERE Action = " & pintAction & _
                              " AND RunDay =" & GetSQLStringValue(pstrForDate))

            pobjCommand.CommandText = objBuilder.ToString()
            ' COUNT always returns one row, so ExecuteScalar gives 0 or more. Example: with one
            ' marker row, the count is 1, blnActionDone becomes False, and True is returned.
            intNumOfActions = CInt(pobjCommand.ExecuteScalar())
            blnActionDone = False
            If intNumOfActions = 0 Then
                blnActionDone = True
            End If

        Catch ex As Exception
            mstrErrorMessage &= vbCrLf & "ACTION DONE: " & ex.Message
            blnActionDone = True
        Finally
            ' Only releases the builder reference; it has no effect on the returned value.
            objBuilder = Nothing
        End Try

        ' The result is inverted. This returns True when at least one row exists for the action
        ' and date, so True means the step is already done. If the query throws, blnActionDone
        ' is set to True and this returns False, so the caller runs that step.
        Return Not blnActionDone
    End Function

    ''' <summary>
    ''' Method to truncate all tables
    ''' </summary>
    ''' <param name="pobjCommand"></param>
    ''' <param name="pstrToday"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TruncateTables(ByRef pobjCommand As SqlClient.SqlCommand, _
                                   ByVal pstrToday As String) As Boolean
        ' Stays False unless every delete and the marker insert complete.
        Dim blnRetVal As Boolean = False
        Try
            ' Deletes run one after another; if any of them throws, the rest and the marker insert
            ' are skipped, so the step stays pending and is tried again in full on the next run.
            pobjCommand.CommandText = "DELETE FROM " & TABLE_ORDERS
            pobjCommand.ExecuteNonQuery()
            pobjCommand.CommandText = "DELETE FROM " & TABLE_TRADES
            pobjCommand.ExecuteNonQuery()
            pobjCommand.CommandText = "DELETE FROM " & TABLE_ORDER_TRADE_MESSAGES
            pobjCommand.ExecuteNonQuery()
            pobjCommand.CommandText = "DELETE FROM " & TABLE_BROADCAST_MESSAGES
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & TABLE_MARGIN_POSITIONS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & TABLE_USER_DEPOSITS
            pobjCommand.ExecuteNonQuery()

            pobjCommand.CommandText = "DELETE FROM " & TABLE_START_OF_DAY_POSITIONS
            pobjCommand.ExecuteNonQuery()

            ' The marker row is written only after all seven tables are cleared, so a partial
            ' truncate is never recorded as done.
            pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & _
                                             ACTION_TRUNCATE_TABLES & _
                                             ", " & GetSQLStringValue(pstrToday) & _
                                             ")"
            pobjCommand.ExecuteNonQuery()

            blnRetVal = True
        Catch ex As Exception
            mstrErrorMessage &= vbCrLf & "TRUNCATE TABLES: " & ex.Message
        End Try
        Return blnRetVal
    End Function

    ''' <summary>
    ''' Removes rows created before the given day from the six daily tables, unlike TruncateTables,
    ''' which clears them completely. It returns nothing and reports no errors.
    ''' </summary>
    Public Sub CheckForEod(ByRef pobjCommand As SqlClient.SqlCommand, _
                           ByVal pstrToday As String)
        Dim strDate As DateTime

        Try
            ' Turns a dd-MM-yyyy string into a yyyy-MM-dd HH:mm:ss string at midnight. If parsing
            ' fails, the original string is passed on unchanged as the parameter value.
            strDate = DateTime.ParseExact(pstrToday, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
            pstrToday = Format(strDate, "yyyy-MM-dd HH:mm:ss")
        Catch ex As Exception

        End Try

        Try
            ' Clearing first stops a leftover @Today from an earlier call from making AddWithValue
            ' add a duplicate name.
            pobjCommand.Parameters.Clear()
            pobjCommand.Parameters.AddWithValue("@Today", pstrToday)
        Catch ex As Exception

        End Try

        ' Each delete has its own Try, so a failure on one table does not prevent the others from
        ' being cleaned.
        Try
            pobjCommand.CommandText = "delete FROM BroadcastMessages where BMCreatedAT < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            pobjCommand.CommandText = "delete from MarginPositions where MPCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            pobjCommand.CommandText = "delete from OrderTradeMessages where OTMCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' Orders whose OEStatus is 4 are kept even when they are older than the given day.
            pobjCommand.CommandText = "delete from Orders where OECreatedAT < @Today and OEStatus <> 4"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            pobjCommand.CommandText = "delete from StartOfDayPositions where SDCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            pobjCommand.CommandText = "delete from Trades where TRCreatedAt < @Today"
            pobjCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        Try
            ' Clears the parameter so later users of the shared command, such as the marker
            ' inserts, do not carry @Today.
            pobjCommand.Parameters.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Function DownloadStartOfDayPositions(ByRef pobjConnection As SqlClient.SqlConnection, _
                                                 ByRef pobjCommand As SqlClient.SqlCommand, _
                                                 ByVal pstrToday As String) As Boolean
        Dim blnStatus As Boolean = False
        Dim blnBreak As Boolean
        Dim strSOD As String
        Dim lngStartTime As Long
        Dim objRecordHelper As RecordHelper
        Dim objSOP As StartOfDayPositions
        Dim arrstrParamNames(3), arrstrParamValues(3) As String
        Dim intTries As Integer

        blnStatus = False
        blnBreak = False

        ' Retry budget for consecutive failed requests; each success resets it to the full
        ' gintDeltaMaxTries.
        intTries = gintDeltaMaxTries
        Try
            arrstrParamNames(0) = StartOfDayPositionBean.f_Id
            ' Paging starts from id 0, and the batch size tells the server how many rows to return
            ' per request.
            arrstrParamValues(0) = "0"
            arrstrParamNames(1) = PARAMDELTABATCHSIZE
            arrstrParamValues(1) = CStr(gintDeltaBatchSize)

            lngStartTime = Date.Now.Ticks
            objSOP = New StartOfDayPositions
            While Not blnBreak
                Try
                    strSOD = _
                        mobjGetDataForStocks.GetDataFromServer(URL_DOWNLOAD_START_OF_DAY_POSITIONS, _
                                                            arrstrParamNames, _
                                                            arrstrParamValues, False, _
                                                            Nothing)
                    intTries = gintDeltaMaxTries
                    Console.WriteLine("Time taken to Download Start of Day Positions " & _
                                      (Date.Now.Ticks - lngStartTime))
                    lngStartTime = Date.Now.Ticks
                    objRecordHelper = New RecordHelper(strSOD)
                    ' A batch is stored only when the first field of the first record is "0"; any
                    ' other value ends the loop, and if it happens on the first request blnStatus
                    ' stays False.
                    If objRecordHelper.getField(0, 0).Equals("0") Then
                        objSOP.SetStartOfDayPositions(pobjConnection, _
                                                   mlngUserId, _
                                                  strSOD)
                        Console.WriteLine("Time taken to Insert Margin Positions " & _
                                         (Date.Now.Ticks - lngStartTime))
                        blnStatus = True
                        ' Example with a batch size of 500: the first reply reports 500 rows, so
                        ' the next request starts from objSOP.SDId. A later reply reports 120, and
                        ' because 120 is less than 500 the loop ends. A batch size of 0 always
                        ' means a single request.
                        If (gintDeltaBatchSize = 0) Or _
                            (Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize) Or _
                            (intTries = 0) Then
                            blnBreak = True
                        Else
                            ' The next page starts from the last id held by the store object after
                            ' saving this batch, so this value must be updated by
                            ' SetStartOfDayPositions.
                            arrstrParamValues(0) = CStr(objSOP.SDId)
                        End If
                    Else
                        blnBreak = True
                    End If
                Catch ex As Exception
                    ' Example with gintDeltaMaxTries 3: three failed requests in a row end the
                    ' loop. A success in between resets the count, and batches already saved still
                    ' leave blnStatus True.
                    intTries -= 1
                    If intTries <= 0 Then
                        blnBreak = True
                    End If
                End Try
            End While

            ' The marker is written when at least one batch was stored, even if a later page
            ' failed, so the step is not retried on the next run.
            If blnStatus Then
                pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & _
                                                 ACTION_DOWNLOAD_START_OF_DAY & _
                                                 ", " & GetSQLStringValue(pstrToday) & _
                                                 ")"
                pobjCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            mstrErrorMessage &= vbCrLf & "DOWNLOAD MP: " & ex.Message
        End Try
        Return blnStatus
    End Function

    ''' <summary>
    ''' Follows the same paging, retry and marker pattern as DownloadStartOfDayPositions, but it
    ''' pages by deposit sequence id and saves through UserDeposit.
    ''' </summary>
    Private Function DownloadUserDeposits(ByRef pobjConnection As SqlClient.SqlConnection, _
                                           ByRef pobjCommand As SqlClient.SqlCommand, _
                                           ByVal pstrToday As String) As Boolean
        Dim blnStatus As Boolean = False
        Dim blnBreak As Boolean
        Dim strSOD As String
        Dim lngStartTime As Long
        Dim objRecordHelper As RecordHelper
        Dim objUD As UserDeposit
        Dim arrstrParamNames(3), arrstrParamValues(3) As String
        Dim intTries As Integer

        blnStatus = False
        blnBreak = False

        intTries = gintDeltaMaxTries
        Try
            arrstrParamNames(0) = UserDepositBean.f_SequenceId
            arrstrParamValues(0) = "0"
            arrstrParamNames(1) = PARAMDELTABATCHSIZE
            arrstrParamValues(1) = CStr(gintDeltaBatchSize)

            lngStartTime = Date.Now.Ticks
            objUD = New UserDeposit
            While Not blnBreak
                Try
                    strSOD = _
                        mobjGetDataForStocks.GetDataFromServer(URL_DELTA_DOWNLOAD_USER_DEPOSITS, _
                                                            arrstrParamNames, _
                                                            arrstrParamValues, False, _
                                                            Nothing)
                    intTries = gintDeltaMaxTries
                    Console.WriteLine("Time taken to Download Start of Day Positions " & _
                                      (Date.Now.Ticks - lngStartTime))
                    lngStartTime = Date.Now.Ticks
                    objRecordHelper = New RecordHelper(strSOD)
                    ' Any first field other than "0" stops paging; with no batch stored, the
                    ' method returns False and writes no marker.
                    If objRecordHelper.getField(0, 0).Equals("0") Then
                        objUD.SetUserDeposit(pobjConnection, _
                                             mlngUserId, _
                                             strSOD, "")
                        Console.WriteLine("Time taken to Insert Margin Positions " & _
                                         (Date.Now.Ticks - lngStartTime))
                        blnStatus = True
                        If (gintDeltaBatchSize = 0) Or _
                            (Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize) Or _
                            (intTries = 0) Then
                            blnBreak = True
                        Else
                            ' The next page continues after the last sequence id recorded by
                            ' SetUserDeposit for this batch.
                            arrstrParamValues(0) = CStr(objUD.UDSequenceId)
                        End If
                    Else
                        blnBreak = True
                    End If
                Catch ex As Exception
                    intTries -= 1
                    If intTries <= 0 Then
                        blnBreak = True
                    End If
                End Try
            End While

            ' Marker for ACTION_DOWNLOAD_USER_DEPOSIT, written only if at least one batch was
            ' saved.
            If blnStatus Then
                pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & _
                                                 ACTION_DOWNLOAD_USER_DEPOSIT & _
                                                 ", " & GetSQLStringValue(pstrToday) & _
                                                 ")"
                pobjCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            mstrErrorMessage &= vbCrLf & "DOWNLOAD MP: " & ex.Message
        End Try
        Return blnStatus
    End Function

    ''' <summary>
    ''' Follows the same paging, retry and marker pattern as the other two downloads, but it pages
    ''' by margin position sequence id and saves through MarginPosition.
    ''' </summary>
    Private Function DownloadMarginPositions(ByRef pobjConnection As SqlClient.SqlConnection, _
                                             ByRef pobjCommand As SqlClient.SqlCommand, _
                                             ByVal pstrToday As String) As Boolean
        Dim blnStatus As Boolean = False
        Dim blnBreak As Boolean
        Dim strMarginPositions As String
        Dim lngStartTime As Long
        Dim objRecordHelper As RecordHelper
        Dim objMP As MarginPosition
        Dim arrstrParamNames(3), arrstrParamValues(3) As String
        Dim intTries As Integer

        blnStatus = False
        blnBreak = False

        intTries = gintDeltaMaxTries
        Try
            arrstrParamNames(0) = MarginPositionBean.f_SequenceId
            arrstrParamValues(0) = "0"
            arrstrParamNames(1) = PARAMDELTABATCHSIZE
            arrstrParamValues(1) = CStr(gintDeltaBatchSize)

            lngStartTime = Date.Now.Ticks
            objMP = New MarginPosition
            While Not blnBreak
                Try
                    strMarginPositions = _
                        mobjGetDataForStocks.GetDataFromServer(URL_DELTA_DOWNLOAD_MARGIN_POSITIONS, _
                                                            arrstrParamNames, _
                                                            arrstrParamValues, False, _
                                                            Nothing)
                    intTries = gintDeltaMaxTries
                    Console.WriteLine("Time taken to Download Margin Positions " & _
                                      (Date.Now.Ticks - lngStartTime))
                    lngStartTime = Date.Now.Ticks
                    objRecordHelper = New RecordHelper(strMarginPositions)
                    If objRecordHelper.getField(0, 0).Equals("0") Then
                        objMP.SetMarginPosition(pobjConnection, _
                                                mlngUserId, _
                                                strMarginPositions, "")
                        Console.WriteLine("Time taken to Insert Margin Positions " & _
                                         (Date.Now.Ticks - lngStartTime))
                        blnStatus = True
                        ' Ends paging when batching is off, when the reported row count is below
                        ' the batch size, or when the retry count is zero. Otherwise it asks for
                        ' the rows after MPSequenceId.
                        If (gintDeltaBatchSize = 0) Or _
                            (Integer.Parse(objRecordHelper.getField(0, 2)) < gintDeltaBatchSize) Or _
                            (intTries = 0) Then
                            blnBreak = True
                        Else
                            arrstrParamValues(0) = CStr(objMP.MPSequenceId)
                        End If
                    Else
                        blnBreak = True
                    End If
                Catch ex As Exception
                    intTries -= 1
                    If intTries <= 0 Then
                        blnBreak = True
                    End If
                End Try
            End While

            ' Marker for ACTION_DOWNLOAD_MARGIN_POSITION, written only if at least one batch was
            ' saved. An exception in this insert is caught below, but blnStatus is still returned
            ' as True.
            If blnStatus Then
                pobjCommand.CommandText = "INSERT INTO EndOfDay VALUES (" & _
                                                 ACTION_DOWNLOAD_MARGIN_POSITION & _
                                                 ", " & GetSQLStringValue(pstrToday) & _
                                                 ")"
                pobjCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            mstrErrorMessage &= vbCrLf & "DOWNLOAD MP: " & ex.Message
        End Try
        Return blnStatus
    End Function

#End Region

End Class
