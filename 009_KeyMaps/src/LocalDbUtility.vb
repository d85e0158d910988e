' Converts values between SQL literal text, display text and stored numbers, and manages local
' SQLite database files through the Finisar provider. The GetSQL helpers turn raw values into
' quoted or bare literals, and the query builders paste them into CREATE, INSERT and UPDATE text.
' ExecuteInsertQuery and ExecuteUpdateQuery run that text on a connection that OpenDatabase or
' OpenUserSpecificDatabase provides. Connections are passed ByRef so the open helpers can create
' them, or close them and set them to Nothing when opening fails. Dates are kept as seconds
' counted from the start of 1980, and GetFormattedValue and GetStringDate turn them back into
' text.
Imports System.IO
Imports Infrastructure
Imports System.Data
Imports System.Text
Imports System.Globalization
Imports System.Windows.Forms
Imports Finisar.SQLite

Public Class LocalDbUtility
    ''' <summary>
    ''' Year, month, day and 24-hour time in fixed widths keep the stored date text in the same
    ''' order as the dates themselves when SQLite compares it as text.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

    'Return the SQL Value for String /Date/ Numeric Data to execute the SQL Query
    Public Shared Function GetSQLValue1(ByVal pobjValue As Object) As String
        ' DBNull is checked before any GetType call. Types are matched exactly, so a Double,
        ' Decimal, Byte or Boolean reaches the last branch and becomes Null, and only Short,
        ' Integer and Long pass through as bare numbers.
        If (pobjValue Is DBNull.Value) Then
            Return " Null "
        ElseIf (pobjValue.GetType() Is GetType(String)) Then
            ' Doubling each single quote keeps the literal intact, so it's becomes 'it''s' with
            ' padding spaces on both sides.
            Return " '" + Replace(pobjValue, "'", "''") + "' "
        ElseIf (pobjValue.GetType() Is GetType(Short)) Or _
                (pobjValue.GetType() Is GetType(Integer)) Or _
                (pobjValue.GetType() Is GetType(Long)) Then
            ' The number is implicitly converted to its string form and left unquoted.
            Return pobjValue
        ElseIf (pobjValue.GetType() Is GetType(DateTime)) Then
            ' The DateTime is concatenated with the current culture's default format, not
            ' DATE_FORMAT, so the stored text depends on the machine's regional settings.
            Return " '" & pobjValue & "' "
        Else
            Return " Null "
        End If
    End Function
    'Return SQL String Value
    Public Shared Function GetSQLStringValue1(ByVal pstrValue As String) As String
        ' Nothing is treated like an empty string, so a missing value and a blank one both become
        ' SQL Null.
        If (pstrValue Is Nothing) Then
            pstrValue = ""
        End If
        If (pstrValue.Trim() = "") Then
            Return " Null "
        End If
        ' Outer whitespace is trimmed before quoting, so "  ab " is stored as 'ab'.
        Return " '" + Replace(pstrValue.Trim(), "'", "''") + "' "
    End Function
    'Return SQL Numeric Value 
    Public Shared Function GetSQLNumericValue1(ByVal pstrValue As String) As String
        If (pstrValue Is Nothing) Then
            pstrValue = ""
        End If
        If (pstrValue.Trim() = "") Then
            Return " Null "
        End If
        Dim ldblValue As Double
        ' Parsing uses the invariant culture with NumberStyles.Float, so "12.5" and "1e3" count as
        ' numbers, while "1,500" fails and is quoted as text. Strings that parse to NaN or
        ' Infinity are also quoted, because as bare words they would not be valid SQL numbers.
        If (Double.TryParse(pstrValue, NumberStyles.Float, CultureInfo.InvariantCulture, ldblValue)) AndAlso _
           (Not Double.IsNaN(ldblValue)) AndAlso (Not Double.IsInfinity(ldblValue)) Then
            ' The original string is returned untrimmed, so surrounding spaces that the parse
            ' accepted stay in the query.
            Return pstrValue
        End If
        Return " '" + Replace(pstrValue.Trim(), "'", "''") + "' "
    End Function
    'Return SQL Date Value 
    Public Shared Function GetSQLDateValue1(ByVal pstrValue As String) As String
        If (pstrValue Is Nothing) Then
            pstrValue = ""
        End If
        If (pstrValue.Trim() = "") Then
            Return " Null "
        End If

        ' Date.Parse reads the text in the current culture and rewrites it in DATE_FORMAT. Text
        ' that will not parse raises a FormatException to the caller, because nothing here catches
        ' it.
        Return " '" + Date.Parse(pstrValue).ToString(DATE_FORMAT) + "' "
    End Function
    'Formatting the Given value as per the Data Type which is coming From CSV Values
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String
        Dim lstrReturn As String = ""
        Dim lintTemp As Integer
        Dim lobjDate As DateTime
        Dim lobjException As Exception

        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING) Then
            'If the Value is BD null then Return the empty string
            If (pobjValue Is DBNull.Value) Then
                lstrReturn = ""
            Else
                lstrReturn = pobjValue
            End If
        End If

        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER) Or (pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) Then
            ' A Nothing value returns "0" at once and skips both scaling and formatting. DBNull
            ' and non-numeric text also become "0", but they still go through the steps below.
            If (pobjValue Is Nothing) Then
                Return "0"
            End If
            If (pobjValue Is DBNull.Value) Then
                pobjValue = "0"
            End If
            If (Not IsNumeric(pobjValue)) Then
                lstrReturn = "0"
            Else
                lstrReturn = pobjValue
            End If

            'Based On the Presion Divide the Original Value
            If (pintPresion > 0) Then
                ' The string is compared with the number 0 through VB conversion, so "0" and "0.0"
                ' both skip the division.
                If (Not lstrReturn = 0) Then
                    ' Precision scales the stored whole number down by a power of ten. For
                    ' example, precision 2 gives 100, so 12345 becomes 123.45. Convert.ToInt32
                    ' caps this at precision 9, and any larger precision throws out of
                    ' this function.
                    lintTemp = Convert.ToInt32("1" + StrDup(pintPresion, "0"))
                    ' The quotient is stored back as a string in the current culture's number
                    ' format.
                    lstrReturn = Double.Parse((Convert.ToDouble(lstrReturn) / lintTemp))
                End If
            Else
                ' With no precision, the checked value is kept as it is, without the division.
            End If

            'If the Data Type is Double then Formatting the same based on the presion
            If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) Then
                ' pstrField3 holds the number of decimals to show. With "2", 1234.5 becomes
                ' "1,234.50" under a culture that groups thousands with commas. Text in pstrField3
                ' that is not numeric leaves the value as it is.
                If (lstrReturn.Length > 0) And (Not pstrField3 = "") Then
                    If (IsNumeric(pstrField3)) Then
                        lstrReturn = FormatNumber(lstrReturn, Int32.Parse(pstrField3), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    End If
                End If
            End If
        End If

        'Format the Date Values
        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) Or (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME) Or (pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME) Or (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE) Or (pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME) Then

            ' Zero or negative seconds mean that no date was stored, so they show as blank.
            If (pobjValue Is DBNull.Value) OrElse (pobjValue <= 0) Then
                lstrReturn = ""
            Else

                ' Any failure in this block, such as a seconds value that pushes the date past
                ' DateTime.MaxValue, is swallowed and leaves the result blank.
                Try
                    lobjDate = New DateTime(1980, 1, 1)
                    ' The value is seconds after the start of 1980, so 86400 yields the day after
                    ' that base.
                    lobjDate = lobjDate.AddSeconds(pobjValue)

                    If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) Then
                        lstrReturn = lobjDate.ToShortDateString()
                    ElseIf (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME) Then
                        lstrReturn = lobjDate.ToString()
                    ElseIf (pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME) Then
                        ' ToLocalTime treats the unspecified-kind date as UTC and shifts it by the
                        ' local offset, so only the time type is adjusted. The default string form
                        ' is then cut after its first space to keep just the time.
                        lstrReturn = lobjDate.ToLocalTime()
                        lstrReturn = lstrReturn.Substring(lstrReturn.IndexOf(" ") + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        lstrReturn = lobjDate.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        lstrReturn = lobjDate.ToString
                    End If

                Catch ex As Exception

                End Try
            End If
        End If

        'Expiry Date Binding Code
        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE) Then
            ' Unlike the other date types, there is no check for zero or a negative value here, so
            ' 0 shows the 1980 base date.
            If (pobjValue Is DBNull.Value) Then
                lstrReturn = ""
            Else

                Try
                    lobjDate = New DateTime(1980, 1, 1)
                    ' Assigning the midnight Date to a string uses VB's conversion, which omits
                    ' the time when it is zero, so only the date text remains.
                    lobjDate = lobjDate.AddSeconds(pobjValue)

                    'Date is Displayed as Short Date String
                    lstrReturn = lobjDate.Date

                Catch ex As Exception
                End Try
            End If
        End If

        'Boolean Value Formatting :
        'Formatting Boolean Values For Position
        'Do Check the field3 and Split the Return string and show it in the Screen
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            ' The value chooses a label from pstrField3 by position. With "N|Y", 1 or "Y" picks
            ' "Y", and 0 or "N" picks "N". An index outside the labels, or a Nothing value, throws
            ' and is caught, which leaves the result blank.
            Try
                If Not pstrField3 = "" Then
                    'Format of field3 : N|Y
                    Dim lstrArr() As String = pstrField3.Split("|"c)
                    Dim index As Integer
                    If IsNumeric(pobjValue) Then
                        ' A numeric value is used directly as the zero-based label index.
                        index = Convert.ToInt16(pobjValue)
                    ElseIf pobjValue.ToString().ToUpper() = "N" Then
                        index = 0
                    ElseIf pobjValue.ToString().ToUpper() = "Y" Then
                        index = 1
                    Else
                        ' Any text other than Y or N returns blank at once, without using the
                        ' labels.
                        Return ""
                    End If
                    lstrReturn = lstrArr(index)
                End If
            Catch lobjException
            End Try
        End If

        Return lstrReturn
    End Function
    'Return The String Value
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        If (pobjValue Is DBNull.Value) Then
            If (pobjValue.GetType() Is GetType(String)) Or (pobjValue.GetType() Is GetType(DateTime)) Then
                Return ""
            ElseIf (pobjValue.GetType() Is GetType(Short)) Or _
                    (pobjValue.GetType() Is GetType(Integer)) Or _
                    (pobjValue.GetType() Is GetType(Long)) Then
                Return "0"
            Else
                Return ""
            End If
        Else
            ' Only String, Short, Integer, Long and DateTime values come back as text, each
            ' through VB's default conversion. Any other type, such as Double, returns the empty
            ' string.
            If (pobjValue.GetType() Is GetType(String)) Then
                Return pobjValue
            ElseIf (pobjValue.GetType() Is GetType(Short)) Or (pobjValue.GetType() Is GetType(Integer)) Or (pobjValue.GetType() Is GetType(Long)) Then
                Return pobjValue
            ElseIf (pobjValue.GetType() Is GetType(DateTime)) Then
                Return pobjValue
            Else
                Return ""
            End If
        End If
    End Function
    'Get the String date from the Double Value
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        ' This reverses the stored-seconds form, like the date branches of GetFormattedValue, but
        ' always gives the full date and time.
        Dim lstrDate As String
        Dim lobjDT As DateTime
        Try
            ' Zero or negative seconds mean no date, and an overflow past the DateTime range is
            ' caught, so both give an empty string.
            If (pdblDate <= 0) Then
                Return ""
            End If

            ' ToString uses the current culture's general date-and-time format.
            lobjDT = DateAdd(DateInterval.Second, pdblDate, New DateTime(1980, 1, 1))
            lstrDate = lobjDT.ToString()
        Catch ex As Exception
            lstrDate = ""
        End Try

        Return lstrDate
    End Function
    'Get the specific Id for the Buy sell Action
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Dim lstrBuySell As String

        ' The match ignores case, so "buy" gives "1" and "SELL" gives "2", the codes that
        ' GetBuySellString maps back. A Nothing argument throws here, because there is no Try
        ' block.
        lstrBuySell = pstrBuySell.ToUpper()
        If lstrBuySell = "Buy".ToUpper() Then
            Return "1"
        ElseIf lstrBuySell = "Sell".ToUpper() Then
            Return "2"
        End If
        Return ""
    End Function
    'Get the Buy Sell String 
    Public Shared Function GetBuySellString(ByVal pstrBuySell As String) As String
        Dim lstrReturn As String

        ' The numeric gate returns blank for Nothing or text. A numeric string still has to be
        ' exactly "1" or "2", so "1.0" also gives blank.
        If Not (IsNumeric(pstrBuySell)) Then
            Return ""
        End If
        Select Case pstrBuySell
            Case "1"
                lstrReturn = "Buy"
            Case "2"
                lstrReturn = "Sell"
            Case Else
                lstrReturn = ""
        End Select

        Return lstrReturn
    End Function
    'Open The Database
    Public Shared Function OpenDatabase(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                        ByVal pstrDataSource As String, _
                                        Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean

        ' This flag becomes the New= setting of the connection string, and it only matters when
        ' the connection is built in this call.
        Dim lstrDBNew As String

        Try

            'create a new database connection:

            lstrDBNew = "False"
            ' A connection passed in is reused, and opened again if it is closed; only a missing
            ' one is built here.
            If (pobjConnection Is Nothing) Then
                pobjConnection = New Finisar.SQLite.SQLiteConnection()
                If (pblnCreateNewFile) Then
                    lstrDBNew = "True"
                End If
                ' The file is StartupPath\pstrDataSource.db, so a source of "42\Trades" resolves
                ' into the 42 subfolder. The data source can therefore carry a relative folder.
                pobjConnection.ConnectionString = "Data Source=" + Application.StartupPath() + "\" + pstrDataSource + ".db" + ";New=" + lstrDBNew + ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            ElseIf (pobjConnection.State = ConnectionState.Closed) Then
                pobjConnection.Open()
            End If

            If (pobjConnection.State = ConnectionState.Open) Then
                ' Every successful open also makes sure the SysInfo table exists, and the
                ' function's result is that step's result.
                Return CreateSysInfoTable(pobjConnection)
            Else
                ' A connection that is still not open is reported as success.
                Return True
            End If

        Catch ex As Exception
            ' On failure the connection is closed and the caller's reference is cleared, so the
            ' next call builds a fresh one. The original exception is then rethrown.
            If (Not pobjConnection Is Nothing) Then
                If (Not pobjConnection.State = ConnectionState.Closed) Then
                    pobjConnection.Close()
                End If
            End If
            pobjConnection = Nothing
            Throw
        End Try
    End Function
    'Create The Database In the Separate User Folder
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                                    ByVal plngUserIdForConnection As Long, _
                                                    ByVal pstrDatabaseName As String, _
                                                    Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try
            ' Each user gets a folder named by their numeric id under the startup path, and it is
            ' created when it is missing.
            If (Not Directory.Exists(Application.StartupPath() & "\" & plngUserIdForConnection)) Then
                Directory.CreateDirectory(Application.StartupPath() & "\" & plngUserIdForConnection)
            End If

            ' A missing database file forces New=True so that it gets created. An existing file
            ' uses the caller's flag. A connection that is already set is reused by OpenDatabase
            ' whatever the path.
            If (File.Exists(Application.StartupPath() & "\" & plngUserIdForConnection & "\" & pstrDatabaseName & ".db")) Then
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, pblnCreateNewFile)
            Else
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, True)
            End If

        Catch ex As Exception
            ' Exceptions rethrown by OpenDatabase end here as False, and by then OpenDatabase has
            ' set the connection to Nothing.
            Return False
        End Try
    End Function

    ' Create Table User Specific in the Separate Folders 
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                                   ByVal plngUserIdForConnection As Long, _
                                                   ByVal pstrCreateQuery As String, _
                                                   ByVal pstrDatabase As String, _
                                                   ByVal pstrTable As String) As Boolean
        Dim lobjCommand As SQLiteCommand = Nothing

        Try

            ' The database is opened only when no connection is given. An existing connection is
            ' used as it is, whatever user id or database name is passed.
            If pobjConnection Is Nothing Then
                If (Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase)) Then
                    Return False
                End If
            End If

            If Not pobjConnection Is Nothing Then
                ' The name check ignores case, and when the table already exists the create query
                ' is skipped and True is still returned.
                If Not DoesTableExist(pstrTable, pobjConnection) Then
                    lobjCommand = pobjConnection.CreateCommand()
                    lobjCommand.CommandText = pstrCreateQuery
                    lobjCommand.ExecuteNonQuery()
                End If
            End If

            Return True

        Catch ex As Exception
            ' A failing create query returns False. The Finally block still disposes the command.
            Return False
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
                lobjCommand = Nothing
            End If
        End Try
    End Function

    'Get the SQL Lite Create Query as per the Given Table Name ,Columns and column count
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String
        ' Names are read from index 1 to pintNumberOfColumns, and each holds a full column
        ' definition. For example, "A INT" and "B TEXT" with a count of 2 give " CREATE TABLE T (
        ' A INT, B TEXT ) ". Empty entries are skipped, and any exception, such as a short array,
        ' returns "".
        Dim sb As StringBuilder = New StringBuilder()
        Try

            sb.Append(" CREATE TABLE " + pstrTableName + " ( ")
            For lintCurrentIndex As Integer = 1 To pintNumberOfColumns
                If Not pstrNames(lintCurrentIndex) = "" Then
                    sb.Append(pstrNames(lintCurrentIndex))
                    If Not lintCurrentIndex = pintNumberOfColumns Then
                        sb.Append(", ")
                    End If
                End If
            Next

            sb.Append(" ) ")

            Return sb.ToString()

        Catch ex As Exception
            Return ""
        End Try
    End Function

    'Get the Insert Query as per the given table name and the column value arrays and the column count
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer) As String
        ' Values must already be SQL literals, such as those returned by GetSQLStringValue1,
        ' because they are pasted in unchanged. Names and values are both read from index 1 to the
        ' column count, and any error returns "".
        Dim sb As StringBuilder = New StringBuilder()
        Try
            sb.Append("INSERT INTO " + pstrTableName + " ( ")
            For lintCurrentIndex As Integer = 1 To pintNumberOfColumns
                sb.Append(pstrNames(lintCurrentIndex))
                If Not lintCurrentIndex = pintNumberOfColumns Then
                    sb.Append(", ")
                End If
            Next

            sb.Append(" ) VALUES ( ")

            For lintCurrentIndex As Integer = 1 To pintNumberOfColumns
                sb.Append(pstrValues(lintCurrentIndex))
                If Not lintCurrentIndex = pintNumberOfColumns Then
                    sb.Append(", ")
                End If
            Next
            sb.Append(" ) ")
            Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''UPdate Query For the Integer Array Index
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex() As Integer, _
                                          ByVal pintNumberOfColumns As Integer) As String
        ' pintUpdateKeyIndex lists 1-based column positions, which become the WHERE terms joined
        ' by AND and are left out of SET. For three columns A, B, C with the key list {1}, the
        ' result is "UPDATE T SET B=vb, C=vc WHERE A=va".
        Dim sb As StringBuilder = New StringBuilder()
        Dim lintCurrentIndex As Integer
        Dim lintKeyIndex As Integer = 0
        Try
            sb.Append("UPDATE " + pstrTableName + " SET ")
            For lintCurrentIndex = 1 To pintNumberOfColumns
                ' lintKeyIndex keeps the last key that matched, so it equals the current column
                ' only when that column is in the key list.
                For lintCnt As Integer = 1 To pintUpdateKeyIndex.Length
                    If (lintCurrentIndex = pintUpdateKeyIndex(lintCnt - 1)) Then
                        lintKeyIndex = lintCurrentIndex
                        Exit For
                    End If
                Next

                If (lintKeyIndex <> lintCurrentIndex) Then
                    sb.Append(pstrNames(lintCurrentIndex) + "=" + pstrValues(lintCurrentIndex))
                    If Not lintCurrentIndex = pintNumberOfColumns Then
                        sb.Append(", ")
                    End If
                End If
            Next
            ' When the last column is a key, its separator was already appended by the previous
            ' column, so the trailing ", " is trimmed here.
            If sb.ToString.EndsWith(", ") Then sb.Length -= 2

            sb.Append(" WHERE ")
            For lintCnt As Integer = 0 To (pintUpdateKeyIndex.Length() - 1)
                If (lintCnt = 0) Then
                    sb.Append(pstrNames(pintUpdateKeyIndex(lintCnt)) + "=" + pstrValues(pintUpdateKeyIndex(lintCnt)))
                Else
                    sb.Append(" AND  " + pstrNames(pintUpdateKeyIndex(lintCnt)) + "=" + pstrValues(pintUpdateKeyIndex(lintCnt)))
                End If
            Next

            Return sb.ToString()

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ' Update Query For the Integer Values Index 
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, _
                                          ByVal pstrNames() As String, _
                                          ByVal pstrValues() As String, _
                                          ByVal pintUpdateKeyIndex As Integer, _
                                          ByVal pintUpdateKeyIndex1 As Integer, _
                                          ByVal pintNumberOfColumns As Integer) As String
        Dim sb As StringBuilder = New StringBuilder()
        Dim lintCurrentIndex As Integer
        Try
            sb.Append("UPDATE " + pstrTableName + " SET ")
            For lintCurrentIndex = 1 To pintNumberOfColumns
                ' Only the first key column is left out of SET. The second key column is still
                ' assigned in SET and is also matched in WHERE.
                If Not pintUpdateKeyIndex = lintCurrentIndex Then
                    sb.Append(pstrNames(lintCurrentIndex) + "=" + pstrValues(lintCurrentIndex))
                    If Not lintCurrentIndex = pintNumberOfColumns Then
                        sb.Append(", ")
                    End If
                End If
            Next
            ' When the first key is the last column, the dangling separator is removed before
            ' WHERE is added.
            If sb.ToString.EndsWith(", ") Then sb.Length -= 2

            sb.Append(" WHERE " + pstrNames(pintUpdateKeyIndex) + "=" + pstrValues(pintUpdateKeyIndex))
            sb.Append(" AND " + pstrNames(pintUpdateKeyIndex1) + "=" + pstrValues(pintUpdateKeyIndex1))

            Return sb.ToString()

        Catch ex As Exception
            Return ""
        End Try
    End Function

    'Return the Table Exist or Not 
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Boolean
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim lobjTableExist As Object
        Try
            lobjCommand = pobjConnection.CreateCommand()
            ' Both sides are upper-cased, so "SysInfo" matches a table created as SYSINFO. Quotes
            ' in the name are doubled before it is embedded.
            lobjCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" + Replace(pstrTableName, "'", "''") + "')"
            lobjTableExist = lobjCommand.ExecuteScalar()
            If (lobjTableExist Is Nothing) Then
                Return False
            ElseIf (lobjTableExist > 0) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any error is logged with the table name and connection string and then reported as
            ' False. A caller such as CreateSysInfoTable will then try to create the table.
            Infrastructure.Logger.WriteLog("Error in DoesTableExist : Table : " + pstrTableName)
            Infrastructure.Logger.WriteLog("Error in DoesTableExist : Connection : " + pobjConnection.ConnectionString)
            Return False
        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
            lobjCommand = Nothing
            lobjTableExist = Nothing
            lobjCommand = Nothing
        End Try
    End Function

    'Execute the Insert query 
    Public Shared Sub ExecuteInsertQuery(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                         ByVal pstrInsertQuery As String)
        ' This overload drops the Boolean result, so a failed insert is known only from the log.
        ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Sub

    'Execute the Insert query with Command
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                         ByVal pstrInsertQuery As String, _
                                         ByRef pobjCommand As Finisar.SQLite.SQLiteCommand) As Boolean
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand

        Try
            ' A command passed in by the caller is reused and left undisposed for further calls. A
            ' command created here is disposed in Finally.
            If (pobjCommand Is Nothing) Then
                lobjCommand = pobjConnection.CreateCommand()
            Else
                lobjCommand = pobjCommand
            End If

            lobjCommand.CommandText = pstrInsertQuery
            lobjCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            ' On failure both the error message and the full query text are logged, and False is
            ' returned without rethrowing.
            Logger.WriteLog("Error in ExecuteInsertQuery : " + ex.Message)
            Logger.WriteLog("Error in ExecuteInsertQuery :  Query : " + pstrInsertQuery)
            Return False
        Finally
            If (pobjCommand Is Nothing) AndAlso (Not lobjCommand Is Nothing) Then
                lobjCommand.Dispose()
            End If
        End Try
    End Function

    'Execute the Update Query Based On The Command or Not 
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, _
                                         ByVal pstrUpdateQuery As String, _
                                         ByRef pobjCommand As Finisar.SQLite.SQLiteCommand) As Boolean
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand
        Try
            ' This uses the same command ownership rule as ExecuteInsertQuery: only a command
            ' created here is disposed.
            If (pobjCommand Is Nothing) Then
                lobjCommand = pobjConnection.CreateCommand()
            Else
                lobjCommand = pobjCommand
            End If

            lobjCommand.CommandText = pstrUpdateQuery
            lobjCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            Logger.WriteLog("Error in ExecuteUpdateQuery : " + ex.Message)
            Logger.WriteLog("Error in ExecuteUpdateQuery :  Query : " + pstrUpdateQuery)
            Return False
        Finally
            If (pobjCommand Is Nothing) AndAlso (Not lobjCommand Is Nothing) Then
                lobjCommand.Dispose()
            End If
        End Try
    End Function

    ' Create  Table of Sys Info  Version  / Security Update Time / Contract Update Time 
    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Boolean
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand

        Try
            ' True means the connection is open and the table exists or was just created. A closed
            ' connection or a failing CREATE gives False.
            If (pobjConnection.State = ConnectionState.Open) Then
                If (Not DoesTableExist("SysInfo", pobjConnection)) Then
                    lobjCommand = pobjConnection.CreateCommand()
                    lobjCommand.CommandText = "CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))"
                    lobjCommand.ExecuteNonQuery()
                    lobjCommand = Nothing
                End If
                Return True
            End If

        Catch ex As Exception
            lobjCommand = Nothing
            Return False
        End Try

        Return False
    End Function

    'Get   SQL Lite Version From the Sys Info Missing Version the Existing one have to include the Version
    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrDataSource As String) As String
        Dim lobjReader As Finisar.SQLite.SQLiteDataReader = Nothing
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim lstrReturn As String = ""
        Dim llngValue As Long

        Try
            ' OpenDatabase reuses or opens the connection and makes sure SysInfo exists before the
            ' read.
            If (OpenDatabase(pobjConnection, pstrDataSource)) Then
                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = " SELECT * FROM SysInfo "
                lobjReader = lobjCommand.ExecuteReader()
                If (lobjReader.Read()) Then
                    ' CLIENTVERSION from the first row is converted to Long. Text that is not
                    ' numeric throws, and the Catch block then returns "0". No row, or a failed
                    ' open, also gives "0".
                    llngValue = lobjReader("CLIENTVERSION")
                    lstrReturn = llngValue
                    Return lstrReturn
                End If
            End If
            lstrReturn = "0"
            Return lstrReturn

        Catch ex As Exception
            lstrReturn = "0"
            Return lstrReturn
        Finally
            If (Not lobjReader Is Nothing) Then
                If Not lobjReader.IsClosed() Then
                    ' The remaining rows are read through before Close is called on the reader.
                    While lobjReader.Read()
                    End While
                    lobjReader.Close()
                End If
                lobjReader = Nothing
            End If
            If (Not lobjCommand Is Nothing) Then
                lobjCommand = Nothing
            End If
        End Try

    End Function

    'Get the Each Table Different Ids for the Insertion 
    Public Shared Function GetMaxId(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Dim lobjCommand As Finisar.SQLite.SQLiteCommand
        Dim lobjValue As Object

        Try
            lobjCommand = pobjConnection.CreateCommand()
            ' The column and table names are concatenated without quoting, so they must be valid
            ' SQL identifiers.
            lobjCommand.CommandText = "SELECT Max(" + pstrColumnName + ") FROM " + pstrTableName
            lobjValue = lobjCommand.ExecuteScalar()
            ' MAX over an empty table gives DBNull, so an empty table returns 0, while -1 is kept
            ' for errors.
            If (Not lobjValue Is Nothing) And (Not lobjValue Is DBNull.Value) Then
                ' The value is converted to Integer on return, and a value outside the Integer
                ' range throws inside the Try block and yields -1.
                Return lobjValue
            Else
                Return 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxId : " + ex.Message)
            Return -1
        End Try
    End Function

End Class
