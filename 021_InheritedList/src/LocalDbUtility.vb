Imports System.Text
Imports System.IO
Imports Infrastructure.Logger
Imports Finisar.SQLite

''' <summary>
''' Shared helpers that turn stored values into display text and SQL literals, and open SQLite files
''' under the application folder. Dates are kept as seconds from 1980-01-01 throughout.
''' </summary>
Public Class LocalDbUtility

#Region "Declarations"

    ''' <summary>
    ''' Used only by GetSQLDateValue when rewriting parsed dates.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
#End Region

#Region "Public methods"

    ''' <summary>
    ''' Given a value it returns then value for it to be placed in an SQL Query
    ''' </summary>
    ''' <param name="pobjValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String

        ' Only DBNull, String, Short, Integer, Long and Date produce a value. Every other type,
        ' Double and Decimal included, becomes Null. Nothing is not accepted, since GetType on it
        ' throws.
        If pobjValue Is DBNull.Value Then
            Return " Null "
        Else
            If pobjValue.GetType Is GetType(String) Then
                ' Single quotes are doubled so the text stays one SQL literal; it's becomes
                ' 'it''s'.
                Return " '" & Replace(pobjValue, "'", "''") & "' "

            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return pobjValue

            ElseIf pobjValue.GetType Is GetType(Date) Then
                Return " '" & CType(pobjValue, Date).ToString(DATE_FORMAT) & "' "

            Else
                Return " Null "

            End If

        End If


    End Function

    ''' <summary>
    ''' Returns the string to be place in SQLquery for a string value
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String

        If pstrValue Is Nothing Then pstrValue = ""

        ' Nothing, empty and whitespace-only text all map to SQL Null. Other text is trimmed and
        ' quoted.
        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Return " '" & Replace(pstrValue.Trim, "'", "''") & "' "
        End If

    End Function

    ''' <summary>
    ''' Returns the string to be place in SQLquery for a Numeric value
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String

        If pstrValue Is Nothing Then pstrValue = ""

        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            ' The text goes in untrimmed and unquoted, so it must already be a valid SQL number.
            Return pstrValue
        End If

    End Function

    ''' <summary>
    ''' Returns the string to be place in SQLquery for a Date value
    ''' </summary>
    ''' <param name="pstrValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String

        If pstrValue Is Nothing Then pstrValue = ""

        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            ' Date.Parse reads the text in the current culture and throws FormatException when it
            ' cannot. The result is rewritten with DATE_FORMAT.
            Return " '" & Date.Parse(pstrValue).ToString(DATE_FORMAT) & "' "
        End If

    End Function

    ''' <summary>
    ''' Given a value it converts it to the proper format based on the data type received for displaying a control
    ''' </summary>
    ''' <param name="pobjValue"></param>
    ''' <param name="pintDataType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String

        ' A data type matched by none of the branches below returns an empty string.
        Dim strFormattedString As String = ""
        Dim intPoints As Integer

        Dim dtmDateTime As Date
        Dim dtmNull As Date

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                strFormattedString = ""
            Else
                strFormattedString = pobjValue
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            ' Nothing returns "0" at once, skipping precision and decimal formatting.
            If pobjValue Is Nothing Then Return "0"

            If pobjValue Is DBNull.Value Then pobjValue = "0"

            If Not IsNumeric(pobjValue) Then
                strFormattedString = "0"
            Else
                strFormattedString = pobjValue
            End If

            If pintPresion > 0 Then
                ' A zero value is left as it is rather than divided.
                If CDbl(strFormattedString) <> 0 Then
                    ' The raw number is stored scaled by 10 to the power of the precision, so with
                    ' precision 2 the value 12345 becomes 123.45. Int32 limits this to precision 9
                    ' (10 to the ninth). A larger precision throws OverflowException, which is not caught
                    ' here.
                    intPoints = Convert.ToInt32("1" & StrDup(pintPresion, "0"))
                    strFormattedString = Double.Parse((Convert.ToDouble(strFormattedString) / intPoints))

                End If
            Else
                ' With no precision, a numeric value is used as received; a DBNull or other
                ' non-numeric value stays "0".
                If IsNumeric(pobjValue) Then strFormattedString = pobjValue
            End If


            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Then
                If strFormattedString.Length > 0 And pstrField3 <> "" Then
                    ' For numeric types, pstrField3 holds the number of decimal places and is used
                    ' only when it parses as a number. A value of "2" turns 1234.5 into 1,234.50,
                    ' using the current culture's separators.
                    If IsNumeric(pstrField3) Then strFormattedString = FormatNumber(strFormattedString, Integer.Parse(pstrField3))
                End If

            End If

        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or _
            pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or _
            pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or _
            pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or _
            pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then

            ' Zero, negative and DBNull values mean no date and show as empty.
            If pobjValue Is DBNull.Value OrElse pobjValue <= 0 Then
                strFormattedString = ""
            Else
                Try

                    dtmNull = New Date(1980, 1, 1)
                    ' Stored dates are seconds counted from 1980-01-01 00:00, not from the Unix
                    ' epoch. For example, 86400 shows as 1980-01-02 and 3600 as 01:00 on
                    ' 1980-01-01. A value too large for Date throws inside the Try and gives an
                    ' empty string.
                    dtmDateTime = dtmNull.AddSeconds(pobjValue)

                    If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Then
                        strFormattedString = dtmDateTime.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        strFormattedString = dtmDateTime.ToString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' ToLocalTime shifts the value as if it were UTC. Everything up to the
                        ' first space is then dropped, so only the time part of the local text
                        ' remains.
                        strFormattedString = dtmDateTime.ToLocalTime
                        strFormattedString = strFormattedString.Substring(strFormattedString.IndexOf(" ") + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        strFormattedString = dtmDateTime.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        strFormattedString = dtmDateTime.ToString
                    End If
                Catch ex As Exception

                End Try


            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then

            ' Unlike the other date types, zero and negative values are not filtered here, so 0
            ' shows as 1980-01-01.
            If pobjValue Is DBNull.Value Then
                strFormattedString = ""
            Else
                Try

                    dtmNull = New Date(1980, 1, 1)
                    dtmDateTime = dtmNull.AddSeconds(pobjValue)
                    ' Only the date part is kept, and its text layout follows the current culture.
                    strFormattedString = dtmDateTime.Date

                Catch ex As Exception

                End Try


            End If
        End If


        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Dim objBoolValue() As String
            Dim intBoolValue As Integer

            Try
                If pstrField3 <> "" Then
                    ' For booleans, pstrField3 holds the display labels separated by "|", with
                    ' index 0 for false and 1 for true. With "No|Yes", a value of 1 or "Y" shows
                    ' Yes. A blank pstrField3 gives an empty string.
                    objBoolValue = (pstrField3.Split("|"))
                    If IsNumeric(pobjValue) Then
                        intBoolValue = Convert.ToInt16(pobjValue)
                    Else
                        If CStr(pobjValue).ToUpper = "N" Then
                            intBoolValue = 0
                        ElseIf CStr(pobjValue).ToUpper = "Y" Then
                            intBoolValue = 1
                        Else
                            ' Text other than Y or N, in any case, gives an empty string. A number
                            ' outside the label range throws inside the Try and also yields an
                            ' empty string.
                            Return ""
                        End If
                    End If
                    strFormattedString = objBoolValue(intBoolValue)
                End If

            Catch ex As Exception

            End Try

        End If


        Return strFormattedString

    End Function

    ''' <summary>
    ''' Given a value it returns it as a string for it to be displayed
    ''' </summary>
    ''' <param name="pobjValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String

        If pobjValue Is DBNull.Value Then
            If pobjValue.GetType Is GetType(String) Or pobjValue.GetType Is GetType(Date) Then
                Return ""

            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return "0"

            Else
                Return ""

            End If
        Else
            ' Strings, the integer types and Date are returned through the default String
            ' conversion. Any other type gives an empty string.
            If pobjValue.GetType Is GetType(String) Then
                Return pobjValue

            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return pobjValue

            ElseIf pobjValue.GetType Is GetType(Date) Then
                Return pobjValue

            Else
                Return ""

            End If
        End If

    End Function

    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String

        Dim dtmDate As Date

        Try
            ' Uses the same 1980-01-01 base as GetFormattedValue. Zero or negative gives an empty
            ' string, and a value too large for Date is caught and also gives an empty string.
            If pdblDate <= 0 Then Return ""
            dtmDate = DateAdd(DateInterval.Second, pdblDate, New Date(1980, 1, 1))
            Return dtmDate.ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String

        ' Matching ignores case, so "BUY" and "buy" both give "1". Nothing throws on ToUpper.
        Select Case pstrBuySell.ToUpper
            Case "Buy".ToUpper
                Return "1"
            Case "Sell".ToUpper
                Return "2"
            Case Else
                Return ""
        End Select

    End Function

    Public Shared Function GetBuySellString(ByVal pstrBuySell As String) As String

        ' Codes must be exactly "1" or "2". Numeric text such as " 1" or "1.0" passes IsNumeric
        ' but still gives an empty string.
        If IsNumeric(pstrBuySell) = False Then Return ""

        Select Case pstrBuySell
            Case "1"
                Return "Buy"
            Case "2"
                Return "Sell"
            Case Else
                Return ""
        End Select


    End Function

#Region "DB Management"
    ''' <summary>
    ''' Will open a specific database in the Installed directory.
    ''' </summary>
    ''' <param name="pobjConnection">the SQL connections to open</param>
    ''' <param name="pstrDataSource">The data base file name</param>
    ''' <returns>The boolean value TRUE if the database is opened successfully. FALSE otherwise.</returns>
    ''' <remarks></remarks>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean

        Dim strNewDatabase As String = "False"

        Try
            ' An existing connection is used as it is, whatever its state. Only a missing one is
            ' built and opened, with the file placed under the application folder and ".db"
            ' appended.
            If pobjConnection Is Nothing Then
                pobjConnection = New SQLiteConnection()
                If pblnCreateNewFile Then strNewDatabase = "True"
                pobjConnection.ConnectionString = "Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db;New=" & strNewDatabase & ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If

            ' Every opened database gets a SysInfo table; the result of that step is not checked.
            If pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If

            ' This is the only return, and it gives True. Every failure throws instead, after
            ' closing the connection and setting the caller's reference to Nothing, so a later
            ' call builds a fresh one.
            Return True

        Catch ex As Exception

            If Not pobjConnection Is Nothing Then If pobjConnection.State <> ConnectionState.Closed Then pobjConnection.Close()

            pobjConnection = Nothing

            Throw (ex)

        End Try

    End Function

    ''' <summary>
    ''' Will open a the specified version database in the database folder of that user in the Installed directory.
    ''' </summary>
    ''' <param name="pobjConnection">the SQL connections to open</param>
    ''' <param name="plngUserIdForConnection">ID for the user whose database is to be opened</param>
    ''' <param name="pstrDatabaseName">The database name</param>
    ''' <param name="pblnCreateNewFile">Default : False : Should the file be created in case it does not exist</param>
    ''' <returns>The boolean value TRUE if the database is opened successfully. FALSE otherwise.</returns>
    ''' <remarks></remarks>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, _
                                                        ByVal plngUserIdForConnection As Long, _
                                                        ByVal pstrDatabaseName As String, _
                                                        Optional ByVal pblnCreateNewFile As Boolean = False) _
                                                    As Boolean

        Try

            ' Each user's files live in a folder named after the user ID under the application
            ' folder. For user 42 and name Orders, the file is 42\Orders.db.
            If IO.Directory.Exists(Application.StartupPath & "\" & plngUserIdForConnection) = False Then IO.Directory.CreateDirectory(Application.StartupPath & "\" & plngUserIdForConnection)

            If IO.File.Exists(Application.StartupPath & "\" & plngUserIdForConnection & "\" & pstrDatabaseName & ".db") Then

                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, pblnCreateNewFile)

            Else

                ' A missing file forces New=True so that it is created.
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, True)

            End If

        Catch ex As Exception
            ' Any failure, including the exception rethrown by OpenDatabase, is reported only as
            ' False.
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Will create a table for a user specic database with the given specifications : column count, column names, table name etc
    ''' </summary>
    ''' <param name="pobjConnection">Connection in which the create stamen has to be executed</param>
    ''' <param name="plngUserIdForConnection">ID for the user whose database is to be opened</param>
    ''' <param name="pstrCreateQuery">The query to be executed</param>
    ''' <param name="pstrDatabase">Database to open as specified in the pstrCreateQuery </param>
    ''' <param name="pstrTable">the table in which the create statement is to be executed</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection, _
                                                       ByVal plngUserIdForConnection As Long, _
                                                       ByVal pstrCreateQuery As String, _
                                                       ByVal pstrDatabase As String, _
                                                       ByVal pstrTable As String) _
                                                  As Boolean

        Dim objCommand As SQLiteCommand = Nothing

        Try

            ' The connection is ByRef, so a connection opened here is returned to the caller and
            ' stays open.
            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) Then Return False
            End If

            If Not pobjConnection Is Nothing Then
                ' An existing table, matched by name without regard to case, counts as success and
                ' the query is not run. The query itself is not checked against pstrTable.
                If Not DoesTableExist(pstrTable, pobjConnection) Then
                    Dim strCreateTable As String = pstrCreateQuery
                    objCommand = pobjConnection.CreateCommand
                    objCommand.CommandText = strCreateTable
                    objCommand.ExecuteNonQuery()
                End If
            End If

            Return True

        Catch ex As Exception
            ' Any failure, including a bad create query, returns False without logging.
            Return False
        Finally
            If Not objCommand Is Nothing Then objCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Will return the required create query for a table with the given specifications
    ''' </summary>
    ''' <param name="pstrTableName">Table for which the create query is required</param>
    ''' <param name="pstrNames">Column names</param>
    ''' <param name="pintNumberOfColumns">The number of columns required</param>
    ''' <returns>Create query</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String

        Dim strCreateQuery As New StringBuilder
        Dim blnFirstColumn As Boolean = True
        Dim intCounter As Integer

        Try
            strCreateQuery.Append(" CREATE TABLE " & pstrTableName & " ( ")

            ' Arrays are read from index 1 to pintNumberOfColumns, so index 0 is ignored and the
            ' array needs pintNumberOfColumns + 1 elements. A shorter array is caught and yields
            ' an empty string. Each entry holds a whole column definition, and blank entries are
            ' skipped. With {"", "ID INTEGER", "NAME TEXT"} and 2, the result is " CREATE TABLE T
            ' ( ID INTEGER, NAME TEXT ) ".
            For intCounter = 1 To pintNumberOfColumns
                If pstrNames(intCounter) <> "" Then
                    If Not blnFirstColumn Then strCreateQuery.Append(", ")
                    strCreateQuery.Append(pstrNames(intCounter))
                    blnFirstColumn = False
                End If
            Next

            strCreateQuery.Append(" ) ")

            Return strCreateQuery.ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Will return the required insert query for a table with the given specifications
    ''' </summary>
    ''' <param name="pstrTableName">Table for which the Insert query is required</param>
    ''' <param name="pstrNames">Column names</param>
    ''' <param name="pstrValues">Column Values to be inserted</param>
    ''' <param name="pintNumberOfColumns">The number of columns required</param>
    ''' <returns>Create query</returns>
    ''' <remarks></remarks>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer) As String

        Dim strInsertQuery As New StringBuilder
        Dim intCounter As Integer

        Try

            strInsertQuery.Append("INSERT INTO " & pstrTableName & " ( ")

            ' Uses the same 1-based layout as GetCreateQuery, and pstrValues must match pstrNames
            ' index for index. Values are copied verbatim, so they must already be SQL literals,
            ' such as those from GetSQLStringValue or GetSQLNumericValue.
            For intCounter = 1 To pintNumberOfColumns
                strInsertQuery.Append(pstrNames(intCounter))
                If intCounter <> pintNumberOfColumns Then strInsertQuery.Append(", ")
            Next

            strInsertQuery.Append(" ) VALUES ( ")

            For intCounter = 1 To pintNumberOfColumns
                strInsertQuery.Append(pstrValues(intCounter))
                If intCounter <> pintNumberOfColumns Then strInsertQuery.Append(", ")
            Next

            strInsertQuery.Append(" ) ")

            Return strInsertQuery.ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Will return the required update query for a table with the given specifications
    ''' </summary>
    ''' <param name="pstrTableName">Table for which the update query is required</param>
    ''' <param name="pstrNames">Column names in the table</param>
    ''' <param name="pstrValues">Column values to be updated</param>
    ''' <param name="pintUpdateKeyIndex">Column index from pstrNames used for reference</param>
    ''' <param name="pintNumberOfColumns">The number of columns required</param>
    ''' <returns>Update query</returns>
    ''' <remarks></remarks>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex As Integer, _
                                          ByVal pintNumberOfColumns As Integer) _
                                        As String


        Dim strUpdateQuery As New StringBuilder
        Dim intCounter As Integer

        Try

            strUpdateQuery.Append("UPDATE " & pstrTableName & " SET ")

            For intCounter = 1 To pintNumberOfColumns
                ' The key column is left out of SET and used only in WHERE. With names {"", "ID",
                ' "QTY"}, values {"", "7", "10"} and key 1, the result is "UPDATE T SET QTY=10
                ' WHERE ID=7".
                If pintUpdateKeyIndex <> intCounter Then
                    strUpdateQuery.Append(pstrNames(intCounter) & "=" & pstrValues(intCounter))

                    If intCounter <> pintNumberOfColumns Then strUpdateQuery.Append(", ")
                End If
            Next
            If strUpdateQuery.ToString.EndsWith(", ") Then strUpdateQuery.Length -= 2

            strUpdateQuery.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))

            Return strUpdateQuery.ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Will check if a table exists in the given connection object
    ''' </summary>
    ''' <param name="pstrTableName">Table for which the existence should be tested for</param>
    ''' <param name="pobjConnection">Connection object which should be used for the checking</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean

        Dim objCommand As SQLiteCommand = Nothing
        Dim objResult As Object

        Try
            objCommand = pobjConnection.CreateCommand
            ' The name comparison ignores case, and quotes in the name are doubled so it stays one
            ' literal.
            objCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & Replace(pstrTableName, "'", "''") & "')"
            objResult = objCommand.ExecuteScalar

            If objResult Is Nothing Then
                Return False
            ElseIf objResult > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            WriteLog("Error in DoesTableExist : Table : " & pstrTableName)
            WriteLog("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)

            ' Any error is logged and reported as a missing table.
            Return False
        Finally
            If Not objCommand Is Nothing Then objCommand.Dispose()
            objCommand = Nothing
            objResult = Nothing
            objCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Will execute the given insert command
    ''' </summary>
    ''' <param name="pobjConnection">Connection object which should be used for the checking</param>
    ''' <param name="pstrInsertQuery">Insert query to execute</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    ''' <summary>
    ''' Will execute the given insert command
    ''' </summary>
    ''' <param name="pobjConnection">Connection object which should be used for the checking</param>
    ''' <param name="pstrInsertQuery">Insert query to execute</param>
    ''' <param name="pobjCommand">Optional : Command object to  execute the query</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean

        Dim objCommand As SQLiteCommand = Nothing
        Try
            ' A supplied command is reused and its CommandText overwritten; otherwise a new one is
            ' made from the connection.
            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrInsertQuery
            objCommand.ExecuteNonQuery()

            Return True

        Catch ex As Exception

            WriteLog("Error in ExecuteInsertQuery : " & ex.Message)
            WriteLog("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)

            ' Failures are logged with the query text and returned as False rather than thrown.
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso Not objCommand Is Nothing Then objCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Will execute the given update command
    ''' </summary>
    ''' <param name="pobjConnection">Connection object which should be used for the checking</param>
    ''' <param name="pobjCommand">Optional : Command object to  execute the query</param>
    ''' <param name="pstrUpdateQuery">Update query to execute</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean

        Dim objCommand As SQLiteCommand = Nothing
        Try
            ' Uses the same command reuse and error handling as ExecuteInsertQuery.
            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrUpdateQuery
            objCommand.ExecuteNonQuery()

            Return True

        Catch ex As Exception

            WriteLog("Error in ExecuteUpdateQuery : " & ex.Message)
            WriteLog("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)

            Return False
        Finally
            If pobjCommand Is Nothing AndAlso Not objCommand Is Nothing Then objCommand.Dispose()
        End Try

    End Function

    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean

        Dim objCommand As SQLiteCommand

        Try

            If pobjConnection.State = ConnectionState.Open Then
                ' DoesTableExist ignores case, so the check for "SysInfo" finds the table created
                ' below as SYSINFO.
                If DoesTableExist("SysInfo", pobjConnection) Then Return True

                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = "CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))"
                objCommand.ExecuteNonQuery()

                objCommand = Nothing

                Return True
            End If

        Catch ex As Exception
            objCommand = Nothing
        End Try

        ' Reached when the connection is not open or the create fails.
        Return False

    End Function

    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String) As String


        Dim objResult As SQLiteDataReader = Nothing
        Dim objCommand As SQLiteCommand = Nothing
        Dim strSQLiteVersion As String
        Dim lngClientVersion As Long


        Try

            ' OpenDatabase reuses a connection that is already set, so pstrDataSource only matters
            ' when pobjConnection is Nothing.
            If OpenDatabase(pobjConnection, pstrDataSource) Then


                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = " SELECT * FROM SysInfo "

                objResult = objCommand.ExecuteReader
                If objResult.Read Then

                    ' Only the first row is read, and CLIENTVERSION must convert to a Long. Text
                    ' that does not convert is caught and gives "0", as do an empty table and a
                    ' failed open.
                    lngClientVersion = objResult.Item("CLIENTVERSION")

                    strSQLiteVersion = lngClientVersion
                    Return strSQLiteVersion

                End If

            End If

            Return "0"

        Catch ex As Exception
            Return "0"
        Finally

            If Not objResult Is Nothing Then
                If Not objResult.IsClosed Then
                    While objResult.Read()
                    End While
                    objResult.Close()
                End If

                objResult = Nothing

            End If

            If Not objCommand Is Nothing Then objCommand = Nothing

        End Try

    End Function
#End Region
#End Region

End Class
