' Builds SQL text for values and statements, turns stored raw values into display text, and opens
' per-user SQLite database files under the application's startup folder. Dates are stored as
' seconds past a fixed base date, and the formatting methods convert them back.
' OpenUserSpecificDatabase copies a shared template file into a folder named after the user id,
' then hands the relative path to OpenDatabase, which may add the SysInfo table. Insert, update,
' max-id and SysInfo work lock on the connection object so that callers sharing one connection run
' their statements one at a time. A migration path lists schema entries, reads table rows as
' comma-joined text, and rebuilds them into INSERT statements.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Utilities.ScreensConstants
Imports Finisar.SQLite
Imports System.Text
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms
Imports Infrastructure

''' <summary>
''' Every member is Shared. The only mutable shared state is _attributes, which nothing in this
''' class reassigns.
''' </summary>
<Serializable()> _
Public Class LocalDbUtility
    ''' <summary>
    ''' Puts the year first and uses a 24-hour clock, so stored date text sorts in time order.
    ''' GetSQLValue and GetSQLDateValue both use it.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
    ''' <summary>
    ''' RemoveReadOnlyDirectoryAttributes assigns this value to a folder and to each of its
    ''' subfolders. That replaces their whole attribute set, so flags such as ReadOnly or Hidden are
    ''' cleared.
    ''' </summary>
    Private Shared _attributes As System.IO.FileAttributes = IO.FileAttributes.Normal

#Region "SQL Related Functions"

    ''' <summary>
    ''' Chooses the literal form by an exact runtime type match. DBNull becomes Null, text is
    ''' quoted, whole numbers are left bare, dates use DATE_FORMAT, and anything else goes through
    ''' CStr. CStr uses the current culture, so a Double can come out with a comma as the decimal
    ''' mark. Nothing is not DBNull, so for Nothing the GetType call throws.
    ''' </summary>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        ' The result is padded with spaces so it can be concatenated straight into a statement
        ' without adding spaces around it.
        If pobjValue Is DBNull.Value Then
            Return " Null "
        ElseIf pobjValue.GetType Is GetType(String) Then
            ' Doubles each single quote so the text stays inside the literal. For example, it's
            ' becomes ' 'it''s' '.
            Return " '" & Replace(CStr(pobjValue), "'", "''") & "' "
        ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) _
            Or pobjValue.GetType Is GetType(Long) Then
            Return CStr(pobjValue)
        ElseIf pobjValue.GetType Is GetType(Date) Then
            Return " '" & CType(pobjValue, Date).ToString(DATE_FORMAT) & "' "
        Else
            Return CStr(pobjValue)
        End If
    End Function

    ''' <summary>
    ''' Nothing and whitespace-only text both become Null. Other text is trimmed and upper-cased in
    ''' the current culture, and its quotes are doubled, so "  o'k " becomes " 'O''K' ".
    ''' </summary>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = ""

        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Return " '" & Replace(pstrValue.Trim.ToUpper(), "'", "''") & "' "
        End If
    End Function

    ''' <summary>
    ''' Blank input becomes Null. Any other text is returned exactly as given: not trimmed, not
    ''' padded and not checked. The caller must pass text that is already valid numeric SQL.
    ''' </summary>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = ""

        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Return pstrValue
        End If
    End Function

    'Purpose        : Returns Formatted Date Value For Always Formatted As yyyy-MM-dd HH:mm:ss
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        ' DateTime.Parse reads the text in the current culture, and the date is written back out
        ' in DATE_FORMAT. If parsing fails, the inner Catch hands the original text to
        ' GetSQLValue, which quotes it unchanged. The outer Try only matters if that fallback
        ' itself throws.
        Try
            Try
                Dim lblndatetime As DateTime
                If pstrValue Is Nothing Then pstrValue = ""

                If pstrValue.Trim = "" Then
                    Return " Null "
                Else
                    lblndatetime = DateTime.Parse(pstrValue)
                    Return " '" & lblndatetime.ToString(DATE_FORMAT) & "' "
                End If
            Catch ex As Exception
                Return GetSQLValue(pstrValue)
            End Try
        Catch ex As Exception
        End Try

        ' Reached only when the outer Catch swallowed an exception raised by the fallback.
        Return " Null "
    End Function

    ''' <summary>
    ''' Accepts only the exact dd-MM-yyyy HH:mm:ss shape, read in the invariant culture, and
    ''' rewrites it year-first. Unlike GetSQLDateValue, the quoted result has no padding spaces. Any
    ''' other shape, including a date with no time, is quoted unchanged by GetSQLValue.
    ''' </summary>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As String) As String
        Try
            Try
                Dim lblndatetime As DateTime
                If pstrValue Is Nothing Then pstrValue = ""

                If pstrValue.Trim = "" Then
                    Return " Null "
                Else
                    lblndatetime = DateTime.ParseExact(pstrValue, "dd-MM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
                    Return "'" + Format(lblndatetime, "yyyy-MM-dd HH:mm:ss") + "'"
                End If
            Catch ex As Exception
                Return GetSQLValue(pstrValue)
            End Try
        Catch ex As Exception
            Return " Null "
        End Try
    End Function

    ''' <summary>
    ''' Each data-type block below is a separate If rather than an ElseIf chain, so a type code that
    ''' none of them handles returns an empty string. The meaning of pstrField3 depends on the type.
    ''' For Double it is a count of decimal places passed to FormatNumber. For Boolean it is a
    ''' pipe-separated list of labels.
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, ByVal pintPresion As Integer, ByVal pstrField3 As String) As String
        Dim lstrReplacedValue As String = ""
        Dim lintFact As Integer
        Dim lintDecimalPosition As Integer
        Dim datTemp As Date
        Dim lintBoolIndex As Integer

        '*** String
        If pintDataType = DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                lstrReplacedValue = ""
            Else
                lstrReplacedValue = CStr(pobjValue)
            End If
        End If

        '*** Double Or Integer : Double
        If pintDataType = DataType.DATA_TYPE_INTEGER Or pintDataType = DataType.DATA_TYPE_DOUBLE Then
            ' Nothing returns "0" at once, with no precision padding or number formatting. DBNull
            ' is instead replaced by "0" and continues through the steps below.
            If pobjValue Is Nothing Then Return "0"

            If pobjValue Is DBNull.Value Then pobjValue = "0"
            ' Text that is not numeric becomes "0" instead of raising an error in the CDbl call
            ' below.
            If IsNumeric(pobjValue) = False Then
                lstrReplacedValue = "0"
            Else
                lstrReplacedValue = CStr(pobjValue)
            End If

            ' A zero value skips the scaling, so it stays "0" with no decimals unless pstrField3
            ' formats it afterwards.
            If pintDataType = DataType.DATA_TYPE_DOUBLE AndAlso pintPresion > 0 Then
                If CDbl(lstrReplacedValue) <> 0 Then
                    ' Builds 10 to the power of the precision by text: precision 2 gives "100",
                    ' which is 100. A precision of 10 or more does not fit in Int32, and no Try
                    ' surrounds this line, so the exception leaves the method.
                    lintFact = Convert.ToInt32("1" & StrDup(pintPresion, "0"))
                    ' The stored number is an integer scaled by lintFact. Dividing gives the real
                    ' value as current-culture text, for example 12345 with precision 2 gives
                    ' 123.45.
                    lstrReplacedValue = Double.Parse(Convert.ToDouble(lstrReplacedValue) / lintFact)

                    ' The separator comes from the current culture because the quotient text was
                    ' written in that culture. Searching for a fixed "." would miss a comma
                    ' separator.
                    Dim lstrDecimalSep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                    lintDecimalPosition = lstrReplacedValue.IndexOf(lstrDecimalSep)
                    ' A whole quotient has no separator, so one is appended to give the padding a
                    ' fixed point. For example, 1200 with precision 2 becomes "12" and then "12.".
                    If lintDecimalPosition = -1 Then
                        lstrReplacedValue = lstrReplacedValue & lstrDecimalSep
                        lintDecimalPosition = lstrReplacedValue.IndexOf(lstrDecimalSep)
                    End If

                    ' The target length is the digits before the separator, plus one for the
                    ' separator, plus the precision, so "12." becomes "12.00". PadRight only adds
                    ' characters. A longer fraction is left as it is, not cut.
                    lstrReplacedValue = lstrReplacedValue.PadRight(lintDecimalPosition + pintPresion + 1, "0")
                End If
            Else
                ' For Integer, or for Double with no precision, the raw value's text replaces
                ' whatever was set above.
                lstrReplacedValue = CStr(pobjValue)
            End If

            If pintDataType = DataType.DATA_TYPE_DOUBLE Then
                ' When pstrField3 is a number, FormatNumber rounds or pads to that many decimals
                ' using the current culture's number format. Non-numeric pstrField3 leaves the
                ' text unchanged.
                If lstrReplacedValue.Length > 0 And pstrField3 <> "" Then
                    If IsNumeric(pstrField3) Then
                        lstrReplacedValue = FormatNumber(lstrReplacedValue, Integer.Parse(pstrField3))
                    End If
                End If
            End If
        End If

        '*** Date/DateTime : Double
        If pintDataType = DataType.DATA_TYPE_DATE Or pintDataType = DataType.DATA_TYPE_DATE_TIME Or pintDataType = DataType.DATA_TYPE_TIME Or pintDataType = DataType.DATA_TYPE_PURE_DATE Or pintDataType = DataType.DATA_TYPE_PURE_DATE_TIME Then
            ' These five types hold seconds counted from the base date built below. DBNull, zero
            ' and negative values show as empty.
            If pobjValue Is DBNull.Value OrElse pobjValue <= 0 Then
                lstrReplacedValue = ""
            Else
                Try
                    datTemp = New Date(1980, 1, 1)
                    ' Adds the raw seconds to the base. For example, 86400 lands one day past it
                    ' and 5400 lands at 01:30 on the base day. If this step throws, the result
                    ' stays empty because the Catch below swallows the exception.
                    datTemp = datTemp.AddSeconds(pobjValue)
                    If pintDataType = DataType.DATA_TYPE_DATE Then
                        lstrReplacedValue = datTemp.ToShortDateString
                    ElseIf pintDataType = DataType.DATA_TYPE_DATE_TIME Then
                        lstrReplacedValue = datTemp.ToString
                    ElseIf pintDataType = DataType.DATA_TYPE_TIME Then
                        ' Only the Time type calls ToLocalTime, which treats the unspecified-kind
                        ' value as UTC and shifts it by the local offset. The date text is then
                        ' cut after its first space, so only the time part remains.
                        lstrReplacedValue = datTemp.ToLocalTime
                        lstrReplacedValue = lstrReplacedValue.Substring(lstrReplacedValue.IndexOf(" ") + 1)
                    ElseIf pintDataType = DataType.DATA_TYPE_PURE_DATE Then
                        lstrReplacedValue = datTemp.ToShortDateString
                    ElseIf pintDataType = DataType.DATA_TYPE_PURE_DATE_TIME Then
                        lstrReplacedValue = datTemp.ToString
                    End If
                Catch ex As Exception
                End Try
            End If
        End If

        '*** Expiry Date/Expiry DateTime : Double
        If pintDataType = DataType.DATA_TYPE_EXPIRY_DATE Then
            ' Unlike the date block above, zero and negative values are not treated as empty; zero
            ' shows the base date itself. The midnight Date value is converted to text by Visual
            ' Basic rules, which leave out a midnight time, so only the date shows.
            If pobjValue Is DBNull.Value Then
                lstrReplacedValue = ""
            Else
                Try
                    datTemp = New Date(1980, 1, 1)
                    datTemp = datTemp.AddSeconds(pobjValue)
                    lstrReplacedValue = datTemp.Date
                Catch ex As Exception
                End Try
            End If
        End If

        '*** Boolean : String
        If pintDataType = DataType.DATA_TYPE_BOOLEAN Then
            Try
                ' With labels such as "No|Yes", a numeric value picks a label by index, so 0 gives
                ' "No" and 1 gives "Yes". "N" and "Y" in either case map to 0 and 1. Any other
                ' text returns "" at once. An index past the labels, or a DBNull value, throws
                ' into the Catch and leaves the result empty.
                If pstrField3 <> "" Then
                    Dim lstrArray() As String = pstrField3.Split("|")

                    If IsNumeric(pobjValue) Then
                        lintBoolIndex = CInt(pobjValue)
                    ElseIf CStr(pobjValue).ToUpper = "N" Then
                        lintBoolIndex = 0
                    ElseIf CStr(pobjValue).ToUpper = "Y" Then
                        lintBoolIndex = 1
                    Else
                        Return ""
                    End If

                    lstrReplacedValue = lstrArray(lintBoolIndex)
                End If
            Catch ex As Exception
            End Try
        End If

        Return lstrReplacedValue
    End Function

    ''' <summary>
    ''' Serialises one cell for FetchAllRowFromTable. DBNull and unmatched types such as Byte come
    ''' back as "". Nothing makes GetType throw, and the Catch logs the error and returns "". Dates
    ''' go through CStr in the current culture, and Booleans become "1" or "0".
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        Try
            If pobjValue Is DBNull.Value Then
                If pobjValue.GetType Is GetType(String) Or pobjValue.GetType Is GetType(Date) Then
                    Return ""
                ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) _
                Or pobjValue.GetType Is GetType(Long) Then
                    Return "0"
                Else
                    Return ""
                End If
            ElseIf pobjValue.GetType Is GetType(String) Then
                Return CStr(pobjValue)
            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) _
                    Or pobjValue.GetType Is GetType(Long) Then
                Return CStr(pobjValue)
            ElseIf pobjValue.GetType Is GetType(Date) Then
                Return CStr(pobjValue)
            ElseIf pobjValue.GetType Is GetType(Double) Or pobjValue.GetType Is GetType(Single) _
                    Or pobjValue.GetType Is GetType(Decimal) Then
                ' The invariant culture always writes "." as the decimal mark. That keeps a number
                ' from adding an extra field when rows are joined with commas, even under a
                ' comma-decimal culture.
                Return Convert.ToString(pobjValue, CultureInfo.InvariantCulture)
            ElseIf pobjValue.GetType Is GetType(Boolean) Then
                If Boolean.Parse(CStr(pobjValue)) Then Return "1"
                Return "0"
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetStringValue : " + ex.Message)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Uses the same seconds-from-base encoding as the date types in GetFormattedValue. Zero and
    ''' negative values give "". A count that pushes past the Date range throws and also gives "".
    ''' Otherwise the result is the full date and time in the current culture.
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        Dim datDate As Date

        Try
            If pdblDate <= 0 Then
                Return ""
            End If

            datDate = DateAdd(DateInterval.Second, pdblDate, New Date(1980, 1, 1))
            Return datDate.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        ' Nothing input throws here, outside any Try. Comparing upper-cased forms makes the match
        ' ignore case.
        Dim lstrCurrentValue = pstrBuySell.ToUpper
        If lstrCurrentValue = Constants.General.BUY.ToUpper Then
            Return Constants.General.BUY_VALUE
        ElseIf lstrCurrentValue = Constants.General.SELL.ToUpper Then
            Return Constants.General.SELL_VALUE
        End If

        Return ""

    End Function
    Public Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String
        ' Only numeric text reaches the Select. Non-numeric text, and any number that matches
        ' neither value constant, returns "".
        If Not IsNumeric(pstrBuySellId) Then
            Return ""
        Else
            Select Case pstrBuySellId
                Case Constants.General.BUY_VALUE
                    Return Constants.General.BUY
                Case Constants.General.SELL_VALUE
                    Return Constants.General.SELL
                Case Else
                    Return ""
            End Select
        End If
    End Function
    '*******************************************************************************************
    Public Shared Function GetDataBaseDetails(ByVal pobjConnection As SQLiteConnection) As ArrayList
        Dim lobjCommand As SQLiteCommand
        Dim lar As New ArrayList
        Dim lobjReader As SQLiteDataReader = Nothing
        Dim lstrQuery As String

        lobjCommand = New SQLiteCommand
        Try
            lobjCommand.Connection = pobjConnection
            lobjCommand.CommandType = CommandType.Text
            lstrQuery = "SELECT name,sql,type FROM sqlite_master " &
                " where upper(name) <> upper('sysinfo')"
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader
            While lobjReader.Read
                ' Column 1 is the stored SQL. Entries without it, such as indexes SQLite creates
                ' automatically, are skipped.
                If Not lobjReader.IsDBNull(1) Then lar.Add(lobjReader.GetString(0) & "-" & lobjReader.GetString(1) & "-" & lobjReader.GetString(2))
            End While
        Catch ex As Exception
            Logger.WriteLog("Error while fetching Master Database Details " & ex.Message)
        Finally
            ' The reader is closed whether the loop finished or failed. The command is only
            ' released.
            If lobjReader IsNot Nothing Then
                lobjReader.Close()
                lobjReader = Nothing
            End If
            lobjCommand = Nothing
        End Try
        Return lar

    End Function

    ''' <summary>
    ''' The table name is concatenated into the query as given. Each row becomes its cells'
    ''' GetStringValue text joined by commas, which CreateInsertQueryForMigration later splits back
    ''' apart. Unlike GetDataBaseDetails, a failure here is logged and then rethrown.
    ''' </summary>
    Public Shared Function FetchAllRowFromTable(ByVal pstrTableName As String, ByVal pobjConnection As SQLiteConnection) As ArrayList
        Dim lobjCommand As SQLiteCommand
        Dim lobjReader As SQLiteDataReader = Nothing
        Dim lstrQuery As String
        Dim lintColumnCount As Integer
        Dim lstrRowToInsert As StringBuilder
        Dim lintIndex As Integer
        Dim lintReverse As Integer
        Dim lar As New ArrayList

        Try
            lobjCommand = New SQLiteCommand
            lobjCommand.Connection = pobjConnection
            lobjCommand.CommandType = CommandType.Text
            lstrQuery = "Select * from " & pstrTableName
            lobjCommand.CommandText = lstrQuery
            lobjReader = lobjCommand.ExecuteReader

            lintColumnCount = lobjReader.FieldCount

            While lobjReader.Read()
                lstrRowToInsert = New StringBuilder
                lintReverse = lintColumnCount
                ' lintReverse counts down from the column count, so lintIndex runs upward from 0.
                ' With three columns, lintIndex takes 0, 1 and 2, then stops at 3.
                lintIndex = lintColumnCount - lintReverse

                Try
                    While lintIndex <> lintColumnCount
                        Try

                            ' If reading or converting a cell throws, that cell and its comma are
                            ' both left out, so that row ends up with fewer fields.
                            lstrRowToInsert.Append(GetStringValue(lobjReader(lintIndex)))
                            lstrRowToInsert.Append(",")
                        Catch ex As Exception
                        End Try
                        lintReverse = lintReverse - 1
                        lintIndex = lintColumnCount - lintReverse

                    End While
                Catch ex As Exception
                End Try

                ' Drops the trailing comma. A row is added only if at least one cell was appended.
                If lstrRowToInsert.Length > 0 Then
                    lstrRowToInsert.Remove(lstrRowToInsert.Length - 1, 1)
                    lar.Add(lstrRowToInsert.ToString)
                End If
            End While
        Catch ex As Exception
            Logger.WriteLog("Error while fetching rows from " & pstrTableName & " : " & ex.Message)
            ' Rethrows the original exception after logging, and Finally still closes the reader.
            Throw
        Finally
            If lobjReader IsNot Nothing Then
                lobjReader.Close()
                lobjReader = Nothing
            End If
            lobjCommand = Nothing
        End Try

        Return lar
    End Function

    ''' <summary>
    ''' Each structure entry is a column name and a type separated by spaces, such as "QTY INT".
    ''' Entry i pairs with the comma-separated field i of pstrRowData. For example, table T with "ID
    ''' INT","NAME VARCHAR" and row "7,pen" gives " Insert into T ( ID,NAME ) Values ( 7,'pen' );".
    ''' Each entry needs at least two tokens, and the row needs at least as many fields as there are
    ''' entries.
    ''' </summary>
    Public Shared Function CreateInsertQueryForMigration(ByVal pstrTableName As String, ByVal pstrColumnStructure() As String, ByVal pstrRowData As String) As String
        Dim lstrInsertQuery As StringBuilder
        Dim lstrColumnsData() As String
        Dim lstrColumnInfo() As String
        Dim lstrColumnName As String
        Dim lstrColumnType As String
        Dim lstrColumnValue As String
        Dim lintIndex As Integer
        Dim lintIndex2 As Integer
        Dim lobjValueBuilder As StringBuilder

        lstrInsertQuery = New StringBuilder
        lobjValueBuilder = New StringBuilder

        lstrColumnsData = pstrRowData.Split(",")

        lstrInsertQuery.Append(" Insert into ")
        lstrInsertQuery.Append(pstrTableName)
        lstrInsertQuery.Append(" ( ")

        For lintIndex = 0 To pstrColumnStructure.Length - 1
            lstrColumnValue = pstrColumnStructure(lintIndex).Trim
            lstrColumnInfo = lstrColumnValue.Trim.Split(" ")
            lstrColumnName = lstrColumnInfo(0)
            lstrColumnType = lstrColumnInfo(1)

            ' Consecutive spaces split into empty tokens. For example, "PRICE  DECIMAL" gives
            ' "PRICE", "" and "DECIMAL", so the loop takes the first non-empty token from index 2
            ' onward as the type.
            If lstrColumnType.Trim.Length = 0 AndAlso lstrColumnInfo.Length > 1 Then
                For lintIndex2 = 2 To lstrColumnInfo.Length - 1
                    lstrColumnType = lstrColumnInfo(lintIndex2)
                    If lstrColumnType.Trim.Length > 0 Then
                        Exit For
                    End If
                Next
            End If

            lstrInsertQuery.Append(lstrColumnName)
            lstrInsertQuery.Append(",")

            ' A type that FormatValueAsPerDataType does not recognise yields empty text, which
            ' leaves an empty slot between commas in the value list.
            lobjValueBuilder.Append(FormatValueAsPerDataType(lstrColumnType, lstrColumnsData(lintIndex)))
            lobjValueBuilder.Append(",")
        Next

        ' Removes the trailing commas left by the loop from both the column list and the value
        ' list.
        lstrInsertQuery.Remove(lstrInsertQuery.Length - 1, 1)
        lobjValueBuilder.Remove(lobjValueBuilder.Length - 1, 1)

        lstrInsertQuery.Append(" ) Values ( ")
        lstrInsertQuery.Append(lobjValueBuilder.ToString)
        lstrInsertQuery.Append(" );")
        Return lstrInsertQuery.ToString
    End Function

    ''' <summary>
    ''' Uses prefix matches, so INT and INTEGER both map to " INT ". VARCHAR of any length, STRING,
    ''' CHAR and BOOLEAN become VARCHAR(250). A type outside these cases gives "".
    ''' </summary>
    Private Shared Function FormatColumnAsPerDataType(ByVal pstrDataType As String) As String
        Dim lstrColumnString As String = ""

        If pstrDataType.Trim.ToUpper.StartsWith("INT") Then
            lstrColumnString = " INT "
        ElseIf pstrDataType.Trim.ToUpper.StartsWith("LONG") OrElse pstrDataType.Trim.ToUpper.StartsWith("BIGINT") Then
            lstrColumnString = " BIGINT "
        ElseIf pstrDataType.Trim.ToUpper.StartsWith("VARCHAR") OrElse pstrDataType.Trim.ToUpper = "STRING" OrElse pstrDataType.Trim.ToUpper = "CHAR" Then
            lstrColumnString = " VARCHAR(250) "
        ElseIf pstrDataType.Trim.ToUpper = "DATETIME" Then
            lstrColumnString = " DATATIME "
        ElseIf pstrDataType.Trim.ToUpper = "BOOLEAN" Then
            lstrColumnString = " VARCHAR(250) "
        End If

        Return lstrColumnString
    End Function

    ''' <summary>
    ''' Types are compared after trimming and upper-casing. Integer types, and the exact word
    ''' DECIMAL, pass blank values as NULL and other values unquoted. Text types are quoted with
    ''' their quotes doubled. DATETIME and BOOLEAN are quoted as they are, and PRIMARY passes the
    ''' value through raw. A blank text value becomes '' rather than NULL.
    ''' </summary>
    Public Shared Function FormatValueAsPerDataType(ByVal pstrDataType As String, ByVal pstrRowElement As String) As String
        Dim lstrColumnString As String = ""

        If pstrDataType.Trim.ToUpper.StartsWith("INT") Then
            If pstrRowElement.Trim.Length = 0 Then
                lstrColumnString = "NULL"
            Else
                lstrColumnString = pstrRowElement
            End If
        ElseIf pstrDataType.Trim.ToUpper.StartsWith("LONG") OrElse pstrDataType.Trim.ToUpper.StartsWith("BIGINT") OrElse _
            pstrDataType.Trim.ToUpper = "DECIMAL" Then
            If pstrRowElement.Trim.Length = 0 Then
                lstrColumnString = "NULL"

            Else
                lstrColumnString = pstrRowElement
            End If
        ElseIf pstrDataType.Trim.ToUpper.StartsWith("VARCHAR") OrElse pstrDataType.Trim.ToUpper = "STRING" OrElse pstrDataType.Trim.ToUpper = "CHAR" Then
            lstrColumnString = "'" & HandleTheSingleCoutes(pstrRowElement) & "'"
        ElseIf pstrDataType.Trim.ToUpper = "DATETIME" Then
            lstrColumnString = "'" & pstrRowElement & "'"
        ElseIf pstrDataType.Trim.ToUpper = "BOOLEAN" Then
            lstrColumnString = "'" & pstrRowElement & "'"
        ElseIf pstrDataType.Trim.ToUpper = "PRIMARY" Then
            lstrColumnString = pstrRowElement
        End If

        Return lstrColumnString
    End Function

    ''' <summary>
    ''' Nothing and whitespace-only text return "". Any other text keeps its leading and trailing
    ''' spaces and only has its quotes doubled.
    ''' </summary>
    Private Shared Function HandleTheSingleCoutes(ByVal pstrRowElement As String) As String
        If pstrRowElement IsNot Nothing AndAlso pstrRowElement.Trim.Length > 0 Then
            If pstrRowElement.IndexOf("'") > -1 Then
                Return pstrRowElement.Replace("'", "''")
            End If

            Return pstrRowElement
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Works on the caller's variable by reference. An already open connection is kept. Otherwise a
    ''' new one is opened on StartupPath\pstrDataSource.db, and pstrDataSource may include a
    ''' subfolder. The method either returns True or throws. On failure it closes the connection and
    ''' sets the caller's variable to Nothing before rethrowing, so no half-opened connection is
    ''' handed back.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Dim lstrNew As String
        Try
            lstrNew = "False"

            ' An open connection is reused whatever file it points to. OpenUserSpecificDatabase
            ' clears a connection to another user's file before calling here for that reason.
            If pobjConnection Is Nothing OrElse (Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Open) Then
                pobjConnection = New SQLiteConnection

                ' New=False asks the provider to open an existing file rather than start a fresh
                ' database. The create flag below therefore only adds a table and never creates
                ' the file.
                pobjConnection.ConnectionString = "Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db;New=" & lstrNew & ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If

            ' CreateSysInfoTable's result is ignored here.
            If pblnCreateNewFile = True AndAlso pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If

            Return True
        Catch ex As Exception
            If Not pobjConnection Is Nothing Then
                If Not pobjConnection.State = ConnectionState.Closed Then
                    pobjConnection.Close()
                End If
            End If
            pobjConnection = Nothing
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each user id gets its own folder under the startup path. For example, user 42 and database
    ''' "Main" use StartupPath\42\Main.db, first copied from StartupPath\Main.db. Later opens keep
    ''' the user's own copy. Any exception, including one rethrown by OpenDatabase, ends in False.
    ''' By then the connection variable may already be Nothing.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Dim lstrActualFileName As String
        Dim lstrUserLocalDbFileName As String

        Try
            lstrActualFileName = Application.StartupPath & "\" & pstrDatabaseName & ".db"
            lstrUserLocalDbFileName = Application.StartupPath & "\" & plngUserIdForConnection & "\" & pstrDatabaseName & ".db"
            If Not IO.Directory.Exists(Application.StartupPath & "\" & plngUserIdForConnection) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\" & plngUserIdForConnection)
            End If
            ' The copy happens only when the user's file is missing, so existing user data is
            ' never overwritten. A missing template makes File.Copy throw, and the method returns
            ' False.
            If Not IO.File.Exists(lstrUserLocalDbFileName) Then
                IO.File.Copy(lstrActualFileName, lstrUserLocalDbFileName)
            End If
            ' A connection open on another user's store (the last login's) is not this user's.
            If pobjConnection IsNot Nothing AndAlso Not pobjConnection.ConnectionString.StartsWith("Data Source=" & lstrUserLocalDbFileName & ";") Then pobjConnection = Nothing
            ' The prefix checked above is exactly what OpenDatabase builds for this path, so a
            ' connection it opened earlier for the same user and database is reused. When the
            ' user's file is missing at this point, True is passed so the SysInfo table is added.
            If IO.File.Exists(lstrUserLocalDbFileName) Then
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, pblnCreateNewFile)
            Else
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, True)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A connection that is not Nothing is used as it is. Otherwise the user's database is opened
    ''' first. The create query runs only when DoesTableExist reports pstrTable as absent, so
    ''' pstrTable must name the table that the query creates. Returns True when the table already
    ''' existed or was created, and False when opening or any later step fails.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCreateQuery As String, ByVal pstrDatabase As String, ByVal pstrTable As String) As Boolean
        Dim lstrUpdateStatement As String
        Dim lobjTableCreation As SQLiteCommand = Nothing

        Try
            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase, False) Then
                    Return False
                End If
            End If

            If Not pobjConnection Is Nothing Then
                If Not DoesTableExist(pstrTable, pobjConnection) Then
                    lstrUpdateStatement = pstrCreateQuery
                    lobjTableCreation = pobjConnection.CreateCommand
                    lobjTableCreation.CommandText = lstrUpdateStatement
                    lobjTableCreation.ExecuteNonQuery()
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not lobjTableCreation Is Nothing Then lobjTableCreation = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The arrays are 1-based and slot 0 is ignored. Each name entry is a full column definition,
    ''' and empty entries are skipped. For example, {"", "ID INT", "NAME VARCHAR(20)"} with 2
    ''' columns gives " CREATE TABLE T ( ID INT, NAME VARCHAR(20) ) ". A short array throws into the
    ''' Catch, and the method returns "".
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim lstrStatement As New Text.StringBuilder
        Dim lintIndex As Integer

        Try
            lstrStatement.Append(" CREATE TABLE " & pstrTableName & " ( ")

            For lintIndex = 1 To pintNumberOfColumns
                If pstrNames(lintIndex) <> "" Then
                    lstrStatement.Append(pstrNames(lintIndex))
                    If lintIndex <> pintNumberOfColumns Then
                        lstrStatement.Append(", ")
                    End If
                End If
            Next

            lstrStatement.Append(" ) ")


            Return lstrStatement.ToString
        Catch ex As Exception
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Names and values are parallel arrays, and the values are written as given, so they must
    ''' already be SQL literals, for example from GetSQLValue. When pblnStartFromOne is False,
    ''' indices 0 to n-1 are used instead of 1 to n, so the column count n means the same in both
    ''' modes. Any error returns "".
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim lintIndex As Integer
        Dim lintStart As Integer
        Dim lstrInsertStatement As New Text.StringBuilder

        Try
            If pblnStartFromOne = True Then
                lintStart = 1
            Else
                lintStart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If

            lstrInsertStatement.Append("INSERT INTO " & pstrTableName & " ( ")
            For lintIndex = lintStart To pintNumberOfColumns
                lstrInsertStatement.Append(pstrNames(lintIndex))
                If lintIndex <> pintNumberOfColumns Then lstrInsertStatement.Append(", ")
            Next
            lstrInsertStatement.Append(" ) VALUES ( ")

            For lintIndex = lintStart To pintNumberOfColumns
                lstrInsertStatement.Append(pstrValues(lintIndex))
                If lintIndex <> pintNumberOfColumns Then lstrInsertStatement.Append(", ")
            Next
            lstrInsertStatement.Append(" ); ")
            Return lstrInsertStatement.ToString
        Catch ex As Exception
            Return ("")
        End Try

    End Function

    ''' <summary>
    ''' Sets every column except the key and uses the key column alone in WHERE. The key index uses
    ''' the same base as the arrays. For example, names ID, NAME, QTY at 1 to 3 with key 1 give
    ''' "UPDATE T SET NAME=..., QTY=... WHERE ID=...;".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim lintIndex As Integer
        Dim lintStart As Integer
        Dim lstrUpdateStatement As New Text.StringBuilder

        Try
            If pblnStartFromOne = True Then
                lintStart = 1
            Else
                lintStart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If

            lstrUpdateStatement.Append("UPDATE " & pstrTableName & " SET ")
            For lintIndex = lintStart To pintNumberOfColumns
                If pintUpdateKeyIndex <> lintIndex Then
                    lstrUpdateStatement.Append(pstrNames(lintIndex) & "=" & pstrValues(lintIndex))
                    If lintIndex <> pintNumberOfColumns Then lstrUpdateStatement.Append(", ")
                End If
            Next
            ' When the key is the last index, the loop leaves a trailing ", " after the previous
            ' column. For example, key 3 of 3 leaves "NAME=..., ", and this line trims it.
            If lstrUpdateStatement.ToString.EndsWith(", ") Then lstrUpdateStatement.Length -= 2
            lstrUpdateStatement.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))
            lstrUpdateStatement.Append(";")
            Return lstrUpdateStatement.ToString
        Catch ex As Exception
            Return ("")
        End Try

    End Function

    ''' <summary>
    ''' Handles several key columns, which are all left out of SET and joined with AND in WHERE.
    ''' Unlike the single-key overload, no ";" is appended. A key index listed twice makes
    ''' Hashtable.Add throw, and the method returns "".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex() As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim lintIndex As Integer
        Dim lintStart As Integer
        Dim lstrUpdateStatement As New Text.StringBuilder
        Dim lhashTable As New Hashtable
        Try
            If pblnStartFromOne = True Then
                lintStart = 1
            Else
                lintStart = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If

            For lintIndex = 0 To pintUpdateKeyIndex.Length - 1
                ' Keys are stored as Integer so that the Contains lookup below, which also passes
                ' an Integer, finds them.
                lhashTable.Add(Integer.Parse(pintUpdateKeyIndex(lintIndex)), pintUpdateKeyIndex(lintIndex))
            Next

            lstrUpdateStatement.Append("UPDATE " & pstrTableName & " SET ")
            For lintIndex = lintStart To pintNumberOfColumns
                If lhashTable.Contains(lintIndex) = False Then

                    lstrUpdateStatement.Append(pstrNames(lintIndex) & "=" & pstrValues(lintIndex))

                    If lintIndex <> pintNumberOfColumns Then lstrUpdateStatement.Append(", ")
                End If
            Next
            ' Trims the separator left when the last column is a key.
            If lstrUpdateStatement.ToString.EndsWith(", ") Then lstrUpdateStatement.Length -= 2
            lstrUpdateStatement.Append(" WHERE ")
            For lintIndex = 0 To pintUpdateKeyIndex.Length - 1
                If lintIndex > 0 Then lstrUpdateStatement.Append(" AND ")
                lstrUpdateStatement.Append(pstrNames(Integer.Parse(pintUpdateKeyIndex(lintIndex))) & "=" & pstrValues(Integer.Parse(pintUpdateKeyIndex(lintIndex))))
            Next

            Return lstrUpdateStatement.ToString
        Catch ex As Exception
            Return ("")
        End Try

    End Function

    ''' <summary>
    ''' Counts tables whose name matches ignoring case, with quotes in the name doubled. A Nothing
    ''' connection returns False. Errors are logged together with the connection string and also
    ''' return False, so False means either absent or not checked. CreateUserSpecificTable relies on
    ''' this result.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim lobjExist As SQLiteCommand = Nothing
        Dim lobjResult As Object

        Try
            If pobjConnection Is Nothing Then Return False

            lobjExist = pobjConnection.CreateCommand()
            lobjExist.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & Replace(pstrTableName, "'", "''") & "')"
            lobjResult = lobjExist.ExecuteScalar()

            If lobjResult Is Nothing Then
                Return False
            ElseIf lobjResult > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in DoesTableExist : Table : " & pstrTableName)
            Logger.WriteLog("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Logger.WriteLog(ex.Message)
            Logger.WriteLog(ex.StackTrace)
            Return False
        Finally
            If Not lobjExist Is Nothing Then lobjExist = Nothing
            lobjResult = Nothing
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Checks views the same way DoesTableExist checks tables. It has no Nothing check, and it
    ''' disposes the command in Finally.
    ''' </summary>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim lobjExist As SQLiteCommand = Nothing
        Dim lobjResult As Object

        Try
            lobjExist = pobjConnection.CreateCommand()
            lobjExist.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='view' AND Upper(name)=Upper('" & Replace(pstrViewName, "'", "''") & "')"
            lobjResult = lobjExist.ExecuteScalar()

            If lobjResult Is Nothing Then
                Return False
            ElseIf lobjResult > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in DoesViewExist : view : " & pstrViewName)
            Logger.WriteLog("Error in DoesViewExist : Connection : " & pobjConnection.ConnectionString)
            Logger.WriteLog(ex.Message)
            Return False
        Finally
            If Not lobjExist Is Nothing Then lobjExist.Dispose()
            lobjExist = Nothing
            lobjResult = Nothing
            lobjExist = Nothing
        End Try
        Return False
    End Function


    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String) As Boolean
        ' Passing Nothing makes the overload below create a new command for this call.
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    ''' <summary>
    ''' Locking on the connection object serialises this call with the other methods here that lock
    ''' the same object. A supplied command is reused, and its CommandText is overwritten. Every
    ''' failure is logged with the query text and reported as False rather than thrown, including a
    ''' Nothing connection, which makes SyncLock throw.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim lobjInsertTable As SQLiteCommand
        Try
            SyncLock pobjConnection
                If pobjCommand Is Nothing Then
                    lobjInsertTable = pobjConnection.CreateCommand
                Else
                    lobjInsertTable = pobjCommand
                End If
                lobjInsertTable.CommandText = pstrInsertQuery
                lobjInsertTable.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Logger.WriteLog("Error in ExecuteInsertQuery : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same lock, command-reuse and failure rules as ExecuteInsertQuery. Callers
    ''' without a command pass Nothing.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim lobjUpdateTable As SQLiteCommand
        Try
            SyncLock pobjConnection
                If pobjCommand Is Nothing Then
                    lobjUpdateTable = pobjConnection.CreateCommand
                Else
                    lobjUpdateTable = pobjCommand
                End If
                lobjUpdateTable.CommandText = pstrUpdateQuery
                lobjUpdateTable.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Logger.WriteLog("Error in ExecuteUpdateQuery : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates SYSINFO only when it is missing. Returns True whenever the connection was open,
    ''' whether or not the table was created, and False when the connection was not open or an error
    ''' occurred. GetDataBaseDetails leaves this table out of migration listings.
    ''' </summary>
    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim lblnCreateRequired As Boolean = False
        Dim lobjTableCreation As SQLiteCommand

        Try
            SyncLock pobjConnection
                If pobjConnection.State = ConnectionState.Open Then
                    If Not DoesTableExist("SysInfo", pobjConnection) Then
                        lobjTableCreation = pobjConnection.CreateCommand
                        lobjTableCreation.CommandText = "CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))"
                        lobjTableCreation.ExecuteNonQuery()
                        lobjTableCreation = Nothing
                    End If

                    lblnCreateRequired = True
                End If
            End SyncLock
        Catch ex As Exception
            lobjTableCreation = Nothing
            Return False
        End Try
        Return lblnCreateRequired
    End Function


    ''' <summary>
    ''' Opens the database if needed and reads CLIENTVERSION from the first SysInfo row. Exit Try
    ''' jumps straight to Finally and skips the "0" assignment. A missing row, a missing table, or a
    ''' value that is not a whole number all give "0".
    ''' </summary>
    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String) As String

        Dim llngVersionNo As Long
        Dim lobjReader As SQLiteDataReader
        Dim lobjGetVersion As SQLiteCommand
        Dim lstrReturnVersion As String
        lobjReader = Nothing
        lobjGetVersion = Nothing
        Try
            SyncLock pobjConnection
                If OpenDatabase(pobjConnection, pstrDataSource) Then
                    lobjGetVersion = pobjConnection.CreateCommand
                    lobjGetVersion.CommandText = " SELECT * FROM SysInfo "
                    lobjReader = lobjGetVersion.ExecuteReader
                    If lobjReader.Read Then
                        ' CLIENTVERSION is created as VARCHAR, so this conversion needs
                        ' whole-number text. Anything else throws into the Catch, which gives "0".
                        llngVersionNo = lobjReader("CLIENTVERSION")
                        lstrReturnVersion = llngVersionNo
                        Exit Try
                    End If
                End If
            End SyncLock
            lstrReturnVersion = "0"
        Catch ex As Exception
            lstrReturnVersion = "0"
        Finally
            If Not lobjReader Is Nothing Then
                If Not lobjReader.IsClosed Then
                    ' Reads any remaining rows before closing.
                    While lobjReader.Read
                    End While
                    lobjReader.Close()
                End If
                lobjReader = Nothing
            End If
            If Not lobjGetVersion Is Nothing Then lobjGetVersion = Nothing
        End Try
        Return lstrReturnVersion
    End Function

    ''' <summary>
    ''' An empty table gives a NULL maximum, which returns 0. Any error, including a maximum too
    ''' large for Integer, returns -1, so a caller can tell failure from an empty table. The table
    ''' and column names are concatenated as given.
    ''' </summary>
    Public Shared Function GetMaxId(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Dim lobjGetMaxId As SQLiteCommand
        Dim lobjResult As Object

        Try
            SyncLock pobjConnection
                lobjGetMaxId = pobjConnection.CreateCommand()
                lobjGetMaxId.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName
                lobjResult = lobjGetMaxId.ExecuteScalar()

                If lobjResult Is Nothing OrElse lobjResult Is DBNull.Value Then
                    Return 0
                Else
                    Return CInt(lobjResult)
                End If
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Same as GetMaxId, but limited to rows whose Constants.MarketWatchTokenBean.f_MwId column
    ''' equals plngMarketWatchId.
    ''' </summary>
    Public Shared Function GetMaxRowID(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String, ByVal plngMarketWatchId As Integer) As Integer
        Dim lobjGetMaxId As SQLiteCommand
        Dim lobjResult As Object

        Try
            SyncLock pobjConnection
                lobjGetMaxId = pobjConnection.CreateCommand()
                lobjGetMaxId.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName & " where " _
                                            & Constants.MarketWatchTokenBean.f_MwId & " = " & plngMarketWatchId
                lobjResult = lobjGetMaxId.ExecuteScalar()

                If lobjResult Is Nothing OrElse lobjResult Is DBNull.Value Then
                    Return 0
                Else
                    Return CInt(lobjResult)
                End If
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function

    Public Shared Function ApplySecurityAccess(ByVal pstrFolder As String) As Boolean
        Try
            ' The three-argument rule constructor uses no inheritance flags, so the FullControl
            ' grant to authenticated users applies to this folder itself and not to its contents.
            ' Only failures in these ACL steps return False. The attribute reset below swallows
            ' its own errors.
            Dim lobjUserSidWildcard As New System.Security.Principal.SecurityIdentifier( _
                System.Security.Principal.WellKnownSidType.AuthenticatedUserSid, Nothing)
            Dim lobjUserFullAccess As New System.Security.AccessControl.FileSystemAccessRule(lobjUserSidWildcard, _
                System.Security.AccessControl.FileSystemRights.FullControl, _
                System.Security.AccessControl.AccessControlType.Allow)

            ' Obtain this directory's existing security information.
            Dim lobjSecurity As System.Security.AccessControl.DirectorySecurity = _
                System.IO.Directory.GetAccessControl(pstrFolder)
            ' Give authenticated users full access to this directory.
            lobjSecurity.AddAccessRule(lobjUserFullAccess)
            ' Write the modified security back to the directory.
            System.IO.Directory.SetAccessControl(pstrFolder, lobjSecurity)

            RemoveReadOnlyDirectoryAttributes(pstrFolder)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Assigns _attributes to the folder, then to every subfolder at any depth. Files are not
    ''' changed. If listing the subfolders throws, for example on access denied, the root has
    ''' already been changed but no subfolder is, and the error is silently dropped.
    ''' </summary>
    Private Shared Sub RemoveReadOnlyDirectoryAttributes(ByVal path As String)
        Try
            Dim dirInfo As DirectoryInfo
            dirInfo = New DirectoryInfo(path)
            dirInfo.Attributes = _attributes

            Dim directories As String() = Directory.GetDirectories(path, "*", SearchOption.AllDirectories)
            For Each subdirectory As String In directories
                dirInfo = New DirectoryInfo(subdirectory)
                dirInfo.Attributes = _attributes
            Next subdirectory
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Grants the "Users" account FullControl in two rules. The first covers the folder itself, and
    ''' the second reaches only its children. If either modification reports failure, the method
    ''' returns False before anything is written. An exception is logged, and the function then
    ''' returns its default value, False.
    ''' </summary>
    Public Shared Function SetNormalAcl(ByVal pstrPath As String) As Boolean
        Try

            Dim lobjAccessControl As System.Security.AccessControl.FileSystemRights = Nothing
            lobjAccessControl = System.Security.AccessControl.FileSystemRights.FullControl

            Dim lobjAccessRule As System.Security.AccessControl.FileSystemAccessRule
            Dim lobjInheritanceFlags As System.Security.AccessControl.InheritanceFlags
            Dim lblnResult As Boolean

            '' Explicitly set the ACL
            '1. Get the current ACLs.
            '2. Modify them to include a new ACE.
            '3. Set the modified ACLs.
            lobjAccessRule = New System.Security.AccessControl.FileSystemAccessRule( _
                "Users", _
                lobjAccessControl, _
                System.Security.AccessControl.InheritanceFlags.None, _
                System.Security.AccessControl.PropagationFlags.NoPropagateInherit, _
                System.Security.AccessControl.AccessControlType.Allow)

            Dim dInfo As New IO.DirectoryInfo(pstrPath)

            ' Only the access section is read, so only the DACL is written back.
            Dim dSecurity As System.Security.AccessControl.DirectorySecurity = dInfo.GetAccessControl(System.Security.AccessControl.AccessControlSections.Access)
            lblnResult = False
            ' Set removes every existing Allow rule for Users on this folder and replaces them
            ' with this one.
            dSecurity.ModifyAccessRule(System.Security.AccessControl.AccessControlModification.Set, lobjAccessRule, lblnResult)
            If Not lblnResult Then Return False

            lobjInheritanceFlags = System.Security.AccessControl.InheritanceFlags.ObjectInherit

            ' The combined flags make the second rule flow to both subfolders and files. This
            ' overwrites the previous line's value.
            lobjInheritanceFlags = System.Security.AccessControl.InheritanceFlags.ContainerInherit Or System.Security.AccessControl.InheritanceFlags.ObjectInherit

            ' InheritOnly keeps this rule off the folder itself, so the folder's own access comes
            ' only from the first rule.
            lobjAccessRule = New System.Security.AccessControl.FileSystemAccessRule( _
                "Users", _
                lobjAccessControl, _
                lobjInheritanceFlags, _
                System.Security.AccessControl.PropagationFlags.InheritOnly, _
                System.Security.AccessControl.AccessControlType.Allow)

            lblnResult = False
            dSecurity.ModifyAccessRule(System.Security.AccessControl.AccessControlModification.Add, lobjAccessRule, lblnResult)

            If Not lblnResult Then Return False

            ' Apply the changes.
            dInfo.SetAccessControl(dSecurity)

            Return True

        Catch ex As Exception
            Logger.WriteLog("Error In Change Rights : " & ex.Message)

        End Try
    End Function
End Class
