' Shared helpers for a local SQLite store. They turn values into SQL literal text, build CREATE,
' INSERT and UPDATE statements from parallel name and value arrays, open per-user database files,
' and run statements. A write usually goes like this: each value is turned into a literal with
' GetSQLValue, GetSQLStringValue, GetSQLNumericValue or GetSQLDateValue, then placed beside its
' column name in arrays for GetInsertQuery or GetUpdateQuery, and the text is run with
' ExecuteInsertQuery or ExecuteUpdateQuery. The connection comes from OpenDatabase or
' OpenUserSpecificDatabase and is passed ByRef throughout, so an open call can replace the
' caller's connection or set it to Nothing. GetFormattedValue, GetStringDate and
' ConvertLongToStringDate work the other way, turning stored scaled numbers and seconds counts
' into display text.
Imports Finisar.SQLite
Imports System.Text
Imports System.Globalization
Imports Infrastructure
Imports Utilities


Public Class LocalDbUtility
    ''' <summary>
    ''' Year first, zero-padded and 24-hour, so date literals written in this layout sort as text in
    ''' time order.
    ''' </summary>
    Public Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' Matches on the exact runtime type. DBNull gives " Null ", String gives a quoted literal,
    ''' Short, Integer and Long give bare digits, and Date gives a quoted DATE_FORMAT literal. The
    ''' padding spaces let the result be concatenated straight into statement text. Nothing is not
    ''' DBNull, so pobjValue.GetType throws on Nothing; callers pass DBNull.Value for a null.
    ''' </summary>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        If pobjValue Is DBNull.Value Then
            Return " Null "
        ElseIf pobjValue.GetType Is GetType(String) Then
            ' Embedded quotes are doubled: the text it's becomes ' it''s ' wrapped in spaces.
            Return " '" & Replace(CType(pobjValue, String), "'", "''") & "' "
        ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
            Return CStr(pobjValue)
        ElseIf pobjValue.GetType Is GetType(Date) Then
            ' The date is written in DATE_FORMAT, as in GetSQLDateValue.
            Return " '" & CType(pobjValue, Date).ToString(LocalDbUtility.DATE_FORMAT) & "' "
        End If
        ' Any unmatched type, such as Double, Decimal or Boolean, yields empty text.
        Return ""
    End Function

    ''' <summary>
    ''' Nothing, empty and all-blank input become " Null ", so blank text is stored as NULL. Other
    ''' text is trimmed and quoted: "  ab'c " gives " 'ab''c' ".
    ''' </summary>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Return " '" & Replace(pstrValue.Trim, "'", "''") & "' "
        End If
    End Function

    ''' <summary>
    ''' Text that Decimal parses under the invariant culture with NumberStyles.Float (sign, '.'
    ''' point, exponent, surrounding blanks) goes out unquoted, so "1.5e3" stays 1.5e3 and SQLite
    ''' reads it as a number. Float excludes group separators, so "1,000" or a comma decimal such as
    ''' "1,5" fails the parse and is quoted as text by GetSQLStringValue.
    ''' </summary>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        Dim mdecValue As Decimal
        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim = "" Then
            Return " Null "
        ElseIf Decimal.TryParse(pstrValue, NumberStyles.Float, CultureInfo.InvariantCulture, mdecValue) Then
            ' The caller's own spelling is returned, not the parsed Decimal, so leading zeros and
            ' the exponent form survive into the statement.
            Return pstrValue
        Else
            Return GetSQLStringValue(pstrValue)
        End If
    End Function

    ''' <summary>
    ''' Blank input gives " Null ". Parsable input is rewritten in DATE_FORMAT. When parsing fails,
    ''' the error is logged and the original text goes through GetSQLValue, so it is stored as a
    ''' quoted string: tomorrow becomes ' tomorrow '. The outer Try only catches what the inner
    ''' Catch itself throws, such as a logging failure, and then falls through to " Null ".
    ''' </summary>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        Try
            Try
                If pstrValue Is Nothing Then pstrValue = ""
                If pstrValue.Trim = "" Then
                    Return " Null "
                Else
                    ' Date.Parse reads the input under the current culture, so the day and month
                    ' order expected from the caller follows the machine's regional settings.
                    Return " '" & Date.Parse(pstrValue).ToString(LocalDbUtility.DATE_FORMAT) & "' "
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while Formatting Date " & pstrValue & " in GetSQLDateValue ." & ex.Message)
                Logger.WriteLog("Call Stack." & ex.StackTrace)
                Return LocalDbUtility.GetSQLValue(pstrValue)
            End Try
        Catch ex As Exception

        End Try
        Return " Null "
    End Function

    ''' <summary>
    ''' pdblDate counts seconds after one of two fixed base dates, and pblnIsFrom1970 chooses which
    ''' one. Zero or negative counts give "". For example, 86400 gives midnight one day after the
    ''' chosen base. A count that pushes past the Date range throws inside the Try and also gives
    ''' "".
    ''' </summary>
    Public Shared Function ConvertLongToStringDate(ByVal pdblDate As Double, ByVal pblnIsFrom1970 As Boolean) As String
        Try
            Dim oDate As Date

            If pdblDate <= 0 Then
                Return ""
            End If

            If pblnIsFrom1970 Then
                oDate = DateAdd(DateInterval.Second, pdblDate, New Date(1970, 1, 1))
            Else
                oDate = DateAdd(DateInterval.Second, pdblDate, New Date(1980, 1, 1))
            End If

            ' The parameterless ToString uses the current culture's general date-and-time pattern,
            ' not DATE_FORMAT, so this text is meant for display rather than for SQL.
            Return oDate.ToString

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Branches on a ScreensConstants data-type code. Numbers may be stored as scaled integers,
    ''' dates as seconds after the base date that GetStringDate uses, and booleans as an index into
    ''' pstrField3, a list of labels separated by '|'. For doubles, pstrField3 instead holds a digit
    ''' count for FormatNumber. mstrValue starts as Nothing and is returned as is when no branch
    ''' sets it, which happens for an unknown type code, a swallowed date error or an empty
    ''' pstrField3 on a boolean.
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer,
                                  ByVal pintPresion As Integer, ByVal pstrField3 As String) As String
        '*****************************************************************************
        'Purpose : Display Formatted values.
        'Inputs  : pobjValue
        '          pintDataType
        '          pintPresion
        '          pintField3
        'Output  : If Success then Formatted Value.
        '*****************************************************************************
        Dim mstrValue As String = Nothing
        Dim mintDivideBy As Integer
        Dim mintDecimalInd As Integer
        Dim mdtmDateTime As Date
        Dim mstrFieldElements As String()
        Dim mintSelVal As Integer
        ' Double-to-text conversion below uses the current culture, so the separator searched for
        ' and padded around must come from the same culture, for example ',' under many European
        ' settings.
        Dim mstrDecimalSep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                mstrValue = ""
            Else
                mstrValue = CType(pobjValue, String)
            End If

        ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER OrElse pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            If pobjValue Is Nothing Then
                ' Nothing returns "0" straight away and skips the padding and FormatNumber steps.
                ' DBNull goes on as "0" and can still be formatted: with pstrField3 "2" it comes
                ' back as "0.00".
                Return "0"
            ElseIf pobjValue Is DBNull.Value Then
                pobjValue = "0"
            End If

            ' IsNumeric follows the current culture, and text it rejects is shown as zero.
            If IsNumeric(pobjValue) = False Then
                mstrValue = "0"
            Else
                mstrValue = CType(pobjValue, String)
            End If

            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE AndAlso pintPresion > 0 Then
                ' Zero skips scaling and padding, so with precision 2 a stored 0 stays "0" and is
                ' not shown as "0.00".
                If CDbl(mstrValue) <> 0 Then
                    ' The divisor is 10 raised to the precision, so precision 2 gives 100 and a
                    ' stored 12345 shows as 123.45. Convert.ToInt32 caps the divisor at 10 to the
                    ' ninth, so a precision above 9 throws here, and nothing in this branch catches it.
                    mintDivideBy = Convert.ToInt32("1" & StrDup(pintPresion, "0"))
                    ' The quotient is turned into text in the current culture, so 12345 / 100
                    ' gives "123.45", while 12300 / 100 gives "123", with no separator.
                    mstrValue = CType(Double.Parse(Convert.ToDouble(mstrValue) / mintDivideBy), String)
                    mintDecimalInd = mstrValue.IndexOf(mstrDecimalSep)
                    ' A whole-number quotient has no separator yet, so one is appended to anchor
                    ' the zero padding that follows.
                    If mintDecimalInd = -1 Then
                        mstrValue += mstrDecimalSep
                        mintDecimalInd = mstrValue.IndexOf(mstrDecimalSep)
                    End If
                    ' Pads with zeros up to precision digits after the separator. For "123." (from
                    ' "123") with precision 2: index 3 + 2 + 1 gives length 6, so "123.00". For
                    ' "123.4" the result is "123.40". Longer fractions are left as they are,
                    ' because PadRight never truncates.
                    mstrValue = mstrValue.PadRight(mintDecimalInd + pintPresion + mstrDecimalSep.Length, "0"c)
                End If
            Else
                ' Integers, and doubles with no precision, are not scaled. The stored value's text
                ' is shown unchanged.
                If IsNumeric(pobjValue) Then mstrValue = CType(pobjValue, String)
            End If

            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                If mstrValue.Length > 0 AndAlso pstrField3 <> "" Then
                    If IsNumeric(pstrField3) Then
                        ' FormatNumber rounds to the requested digit count and applies the
                        ' regional digit grouping. With pstrField3 "2", "123.456" becomes
                        ' "123.46", and under an en-US style setting "1234567" becomes
                        ' "1,234,567.00".
                        mstrValue = FormatNumber(mstrValue, Integer.Parse(pstrField3), TriState.UseDefault,
                                                        TriState.UseDefault, TriState.UseDefault)
                    End If
                End If
            End If

        ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE OrElse pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME OrElse _
                    pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME OrElse pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE OrElse _
                    pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
            ' The comparison is late-bound on the object. A count of zero or less means no date
            ' and shows as blank.
            If pobjValue Is DBNull.Value OrElse pobjValue <= 0 Then
                mstrValue = ""
            Else
                Try
                    mdtmDateTime = New Date(1980, 1, 1)
                    ' The object is converted to Double for AddSeconds. A count of 90061 gives the
                    ' base date plus 1 day, 1 hour, 1 minute and 1 second.
                    mdtmDateTime = mdtmDateTime.AddSeconds(pobjValue)

                    If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Then
                        mstrValue = mdtmDateTime.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        mstrValue = mdtmDateTime.ToString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' The base date has an unspecified Kind, which ToLocalTime treats as UTC.
                        ' So only the time-only type shifts the value into the machine's time
                        ' zone; the other date types show it unshifted.
                        mstrValue = CType(mdtmDateTime.ToLocalTime(), String)
                        ' Drops the text up to the first space, which is the date part of the
                        ' general pattern, leaving the time and any AM/PM designator. With no
                        ' space, IndexOf gives -1 and the whole text is kept.
                        mstrValue = mstrValue.Substring(mstrValue.IndexOf(" ") + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        mstrValue = mdtmDateTime.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        mstrValue = mdtmDateTime.ToString()
                    End If
                Catch ex As Exception

                End Try
            End If

        ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            ' Unlike the other date types, zero and negative counts are not blanked here: 0 shows
            ' the base date itself.
            If pobjValue Is DBNull.Value Then
                mstrValue = ""
            Else
                Try
                    mdtmDateTime = New Date(1980, 1, 1)
                    mdtmDateTime = mdtmDateTime.AddSeconds(pobjValue)
                    ' Only the date part is kept. VB's Date-to-String conversion leaves out a
                    ' midnight time, so the result is a short date.
                    mstrValue = CType(mdtmDateTime.Date, String)
                Catch ex As Exception

                End Try
            End If
        ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            ' pstrField3 lists labels separated by '|', and the value picks one by position. With
            ' "No|Yes", the values 1 and "Y" both give "Yes", and 0 and "N" both give "No". Other
            ' non-numeric text gives "". An index beyond the list throws into the empty Catch, and
            ' Nothing is returned.
            Try
                If pstrField3 <> "" Then
                    mstrFieldElements = pstrField3.Split("|"c)

                    If IsNumeric(pobjValue) Then
                        ' Numeric values are used directly as the label index, so a third label
                        ' can be reached with 2.
                        mintSelVal = Convert.ToInt16(pobjValue)
                    ElseIf CType(pobjValue, String).ToUpper = "N" Then
                        mintSelVal = 0
                    ElseIf CType(pobjValue, String).ToUpper = "Y" Then
                        mintSelVal = 1
                    Else
                        Return ""
                    End If
                    mstrValue = mstrFieldElements(mintSelVal)
                End If
            Catch ex As Exception

            End Try
        End If

        Return mstrValue
    End Function

    ''' <summary>
    ''' Turns a database value into display or storage text. Strings and Short, Integer and Long
    ''' values convert directly, and dates convert by VB's culture-dependent Date-to-String
    ''' conversion. Booleans become "1" or "0", matching how GetSQLValue-style integer columns hold
    ''' them. DBNull and any unmatched type give "". For Nothing, GetType throws, the error is
    ''' logged, and "" is returned.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        Try
            If pobjValue Is DBNull.Value Then
                If pobjValue.GetType Is GetType(String) Or pobjValue.GetType Is GetType(Date) Then
                    Return ""
                ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                    Return "0"
                End If
                Return ""

            ElseIf pobjValue.GetType Is GetType(String) Then
                Return CType(pobjValue, String)
            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return CType(pobjValue, String)
            ElseIf pobjValue.GetType Is GetType(Date) Then
                Return CType(pobjValue, String)
            ElseIf pobjValue.GetType Is GetType(Boolean) Then
                ' Boolean.Parse receives the value converted to its text "True" or "False" and
                ' reads it back.
                If Boolean.Parse(pobjValue) Then
                    Return "1"
                Else
                    Return "0"
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetStringValue : " & ex.Message)
        End Try


        Return ""
    End Function

    ''' <summary>
    ''' Same conversion as ConvertLongToStringDate with pblnIsFrom1970 False. The seconds count uses
    ''' the base date of GetFormattedValue's date branches, and zero, negative or out-of-range
    ''' counts give "".
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        Try
            Dim oDate As Date

            If pdblDate <= 0 Then
                Return ""
            End If

            oDate = DateAdd(DateInterval.Second, pdblDate, New Date(1980, 1, 1))
            Return oDate.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Case-insensitive: "buy", "Buy" and "BUY" all give "1", and any form of "sell" gives "2".
    ''' Anything else gives "". GetBuySellString maps the ids back. A Nothing argument throws on
    ''' ToUpper, because nothing here catches it.
    ''' </summary>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        '*****************************************************************************************************
        'Purpose : Convert BuySell string to Int.
        '          Local DB inserts.
        'Input   : pstrBuySell
        'Output  : BuySell Id. Else ""
        '*****************************************************************************************************
        Select Case pstrBuySell.ToUpper
            Case "Buy".ToUpper
                Return "1"
            Case "Sell".ToUpper
                Return "2"
        End Select
        Return ""
    End Function

    Public Shared Function GetBuySellString(ByVal pstrBuySell As String) As String
        '*****************************************************************************************************
        'Purpose : Convert BuySell Id to String.
        '          Local DB Retrieval.
        'Input   : pstrBuySell
        'Output  : BuySell. Else ""
        '*****************************************************************************************************
        If Not IsNumeric(pstrBuySell) Then
            Return ""
        End If

        ' The match is on exact text, so numeric forms such as "01" or " 1" pass the IsNumeric
        ' check above but still give "".
        Select Case pstrBuySell
            Case "1"
                Return "Buy"
            Case "2"
                Return "Sell"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The file is StartupPath\pstrDataSource.db. pstrDataSource carries no extension and may
    ''' include a subfolder, as OpenUserSpecificDatabase passes "userid\name". The function returns
    ''' True on success. Otherwise it closes the connection, sets the caller's connection to
    ''' Nothing, logs and rethrows, so it never returns False.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String,
                              Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        '*****************************************************************************************************
        'Purpose : Opens Connection to Local DB
        'Input   : pobjConnection, pstrDataSource, pblnCreateNewFile - creates new file if not exists and does not cache.
        'Output  : If Success then True else False
        '*****************************************************************************************************
        Dim mstrNew As String
        Try
            mstrNew = "False"
            ' This parses as (State = Open) = False, so any connection that is not open is
            ' replaced by a new one. An already open connection is reused only on the file that
            ' pstrDataSource names: one on another file (the last user's) is replaced too.
            If pobjConnection Is Nothing OrElse pobjConnection.State = ConnectionState.Open = False OrElse Not pobjConnection.ConnectionString.StartsWith("Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db;") Then
                'Open new conection.
                pobjConnection = New SQLiteConnection
                ' New=True tells the provider to create the file, and it is used only when a fresh
                ' connection is built here.
                If pblnCreateNewFile Then
                    mstrNew = "True"
                End If
                ' Compress and Synchronous are provider options. Synchronous=False turns off
                ' SQLite's waiting for disk syncs after writes, so writes are faster but less
                ' durable if the machine fails.
                pobjConnection.ConnectionString = "Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db" & ";New=" & mstrNew & ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If

            ' SysInfo is ensured whenever creation is requested, even if an already open
            ' connection was reused above.
            If pblnCreateNewFile AndAlso pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If
            Return True
        Catch ex As Exception
            If pobjConnection Is Nothing = False Then
                If pobjConnection.State <> ConnectionState.Closed Then pobjConnection.Close()
            End If
            pobjConnection = Nothing

            Logger.WriteLog("Error in LocalDBUtility OpenDataBase " & ex.StackTrace)

            Logger.WriteLog("Error in LocalDBUtility OpenDataBase STACKTRACE : - " & ex.StackTrace)
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Gives each user a private copy of a base database. For user 42 and "Orders",
    ''' StartupPath\Orders.db is copied once to StartupPath\42\Orders.db, and that copy is what gets
    ''' opened. The folder is created on first use. A missing base file makes File.Copy throw. Any
    ''' exception, including one rethrown by OpenDatabase, ends in the Catch and returns False, so
    ''' failure is reported by the return value rather than thrown.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long,
                                                    ByVal pstrDatabaseName As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean

        Try
            Dim mstrBaseLocalDbUri As String
            Dim mstrDbUiURI As String


            mstrBaseLocalDbUri = Application.StartupPath & "\" & pstrDatabaseName & ".db"
            mstrDbUiURI = Application.StartupPath & "\" & plngUserIdForConnection & "\" & pstrDatabaseName & ".db"

            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & plngUserIdForConnection) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & plngUserIdForConnection)
            End If

            If Not System.IO.File.Exists(mstrDbUiURI) Then
                System.IO.File.Copy(mstrBaseLocalDbUri, mstrDbUiURI)
            End If

            If System.IO.File.Exists(mstrDbUiURI) Then
                ' The relative name "42\Orders" makes OpenDatabase build the path inside the user
                ' folder. An open connection to another user's file fails its prefix check there
                ' and is replaced.
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, pblnCreateNewFile)
            Else
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, True)
            End If

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' If the caller has no connection yet, it opens the user's database and fills the ByRef
    ''' connection for later use. The create statement runs only when no table named pstrTable
    ''' exists, so pstrTable must match the name inside pstrCreateQuery. True means the table now
    ''' exists or already did; any error gives False.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCreateQuery As String, ByVal pstrDatabase As String, ByVal pstrTable As String) As Boolean
        '*****************************************************************************
        'Purpose : Creates Table using the Create Query
        'Inputs  : pobjConnection
        '          pstrCreateQuery
        '          pstrTable
        'Output  : If Success then True
        '*****************************************************************************
        Dim mobjCommand As SQLiteCommand = Nothing
        Dim mstrQuery As String

        Try
            If (pobjConnection Is Nothing) Then
                If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) = False Then
                    Return False
                End If
            End If

            If Not (pobjConnection Is Nothing) Then
                If DoesTableExist(pstrTable, pobjConnection) = False Then
                    mstrQuery = pstrCreateQuery

                    mobjCommand = pobjConnection.CreateCommand
                    mobjCommand.CommandText = mstrQuery
                    mobjCommand.ExecuteNonQuery()
                End If
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            If mobjCommand Is Nothing = False Then mobjCommand = Nothing
        End Try

    End Function

    ''' <summary>
    ''' pstrNames is read from index 1 to pintNumberOfColumns, and index 0 is ignored. Each entry is
    ''' a full column definition. With {_, "A INT", "B TEXT"} and 2 columns, the result is " CREATE
    ''' TABLE T ( A INT, B TEXT ) ". Blank entries are skipped. An array shorter than the count
    ''' throws into the Catch and gives "".
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String,
                                   ByVal pstrNames As String(),
                                   ByVal pintNumberOfColumns As Integer) As String
        '****************************************************************************
        'Purpose : Generates Create Queries.
        'Inputs  : pstrTableName
        '          pstrNames
        '          pintNumberOfColumns
        'Output  : If Success then CreateQuery else ""
        '****************************************************************************
        Dim mintCounter As Integer
        Dim mobjStrBuilder As New StringBuilder

        Try
            mobjStrBuilder.Append(" CREATE TABLE " & pstrTableName & " ( ")
            For mintCounter = 1 To pintNumberOfColumns
                If pstrNames(mintCounter) <> "" Then
                    mobjStrBuilder.Append(pstrNames(mintCounter))
                    If mintCounter <> pintNumberOfColumns Then
                        mobjStrBuilder.Append(", ")
                    End If
                End If
            Next
            mobjStrBuilder.Append(" ) ")
            Return mobjStrBuilder.ToString

        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' pstrNames and pstrValues are parallel arrays, and the values must already be SQL literals
    ''' from the GetSQL*Value helpers. With pblnStartFromOne, indexes 1 to pintNumberOfColumns are
    ''' used. Otherwise indexes 0 to pintNumberOfColumns - 1 are used, so the count always means the
    ''' number of columns. Example: {_, "ID", "NAME"} with {_, "5", " 'x' "} gives INSERT INTO T (
    ''' ID, NAME ) VALUES ( 5,  'x'  ).
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String,
                                   ByVal pstrNames As String(),
                                   ByVal pstrValues As String(),
                                   ByVal pintNumberOfColumns As Integer,
                                   Optional ByVal pblnStartFromOne As Boolean = True) As String
        '*****************************************************************************
        'Purpose : Generates Insert Queries.
        'Inputs  : pstrTableName
        '          pstrNames
        '          pstrValues
        '          pintNumberOfColumns
        'Output  : If Success then InsertQuery else ""
        '*****************************************************************************
        Dim mintCounter As Integer
        Dim mintKeyCounter As Integer
        Dim mobjStrBuilder As New StringBuilder

        Try
            If pblnStartFromOne = True Then
                mintKeyCounter = 1
            Else
                mintKeyCounter = 0
                ' The parameter is ByVal, so the decrement turns the count into a last index for
                ' this call only.
                pintNumberOfColumns -= 1
            End If
            mobjStrBuilder.Append("INSERT INTO " & pstrTableName & " ( ")
            For mintCounter = mintKeyCounter To pintNumberOfColumns
                mobjStrBuilder.Append(pstrNames(mintCounter))
                If mintCounter <> pintNumberOfColumns Then
                    mobjStrBuilder.Append(", ")
                End If
            Next

            mobjStrBuilder.Append(" ) VALUES ( ")
            For mintCounter = mintKeyCounter To pintNumberOfColumns
                mobjStrBuilder.Append(pstrValues(mintCounter))
                If mintCounter <> pintNumberOfColumns Then
                    mobjStrBuilder.Append(", ")
                End If
            Next

            mobjStrBuilder.Append(" ) ")

            Return mobjStrBuilder.ToString

        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Every column except the key goes into SET, and the key alone forms the WHERE clause. With
    ''' names {_, ID, NAME, QTY}, values {_, 5, 'x', 3}, key 1 and 3 columns, the result is UPDATE T
    ''' SET NAME= 'x' , QTY=3 WHERE ID=5. The key index uses the same base as pblnStartFromOne.
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String,
                                   ByVal pstrNames As String(),
                                   ByVal pstrValues As String(),
                                   ByVal pintUpdateKeyIndex As Integer,
                                   ByVal pintNumberOfColumns As Integer,
                                   Optional ByVal pblnStartFromOne As Boolean = True) As String
        '*****************************************************************************
        'Purpose : Generates Update Queries.
        'Inputs  : pstrTableName
        '          pstrNames
        '          pstrValues
        '          pintUpdateKeyIndex
        '          pintNumberOfColumns
        'Output  : If Success then UpdateQuery else ""
        '*****************************************************************************
        Dim mintCounter As Integer
        Dim mintKeyCounter As Integer
        Dim mobjStrBuilder As New StringBuilder

        Try
            If pblnStartFromOne = True Then
                mintKeyCounter = 1
            Else
                mintKeyCounter = 0
                pintNumberOfColumns -= 1
            End If

            mobjStrBuilder.Append("UPDATE " & pstrTableName & " SET ")
            For mintCounter = mintKeyCounter To pintNumberOfColumns
                If pintUpdateKeyIndex <> mintCounter Then
                    mobjStrBuilder.Append(pstrNames(mintCounter) & "=" & pstrValues(mintCounter))
                    If mintCounter <> pintNumberOfColumns Then
                        mobjStrBuilder.Append(", ")
                    End If
                End If
            Next
            ' When the key is the last column, the loop has already written ", " after the
            ' previous column; this drops it before WHERE is added.
            If mobjStrBuilder.ToString.EndsWith(", ") Then mobjStrBuilder.Length -= 2

            mobjStrBuilder.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))

            Return mobjStrBuilder.ToString

        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Composite-key form: every index in pintUpdateKeyIndex is left out of SET and joined with AND
    ''' in WHERE. Keys {1, 2} give ... WHERE ID=5 AND LINE=2. A repeated key index makes
    ''' Hashtable.Add throw, and the function returns "".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String,
                                   ByVal pstrNames As String(),
                                   ByVal pstrValues As String(),
                                   ByVal pintUpdateKeyIndex As Integer(),
                                   ByVal pintNumberOfColumns As Integer,
                                   Optional ByVal pblnStartFromOne As Boolean = True) As String
        '*****************************************************************************
        'Purpose : Generates Update Queries.
        'Inputs  : pstrTableName
        '          pstrNames
        '          pstrValues
        '          pintUpdateKeyIndex
        '          pintNumberOfColumns
        'Output  : If Success then UpdateQuery else ""
        '*****************************************************************************

        Dim mintCounter As Integer
        Dim mintKeyCounter As Integer
        Dim mobjStrBuilder As New StringBuilder
        Dim mhshKeys As Hashtable

        mhshKeys = New Hashtable
        Try
            If pblnStartFromOne = True Then
                mintKeyCounter = 1
            Else
                mintKeyCounter = 0
                pintNumberOfColumns -= 1
            End If

            For mintCounter = 0 To pintUpdateKeyIndex.Length - 1
                ' Keys are stored as boxed Integer so that Contains with the Integer loop counter
                ' finds them; a key boxed as another numeric type would not match.
                mhshKeys.Add(Integer.Parse(pintUpdateKeyIndex(mintCounter)), pintUpdateKeyIndex(mintCounter))
            Next

            mobjStrBuilder.Append("UPDATE " & pstrTableName & " SET ")
            For mintCounter = mintKeyCounter To pintNumberOfColumns
                If Not mhshKeys.Contains(mintCounter) Then
                    mobjStrBuilder.Append(pstrNames(mintCounter) & "=" & pstrValues(mintCounter))
                    If mintCounter <> pintNumberOfColumns Then
                        mobjStrBuilder.Append(", ")
                    End If
                End If
            Next

            ' Trims the separator left behind when the last column is one of the keys.
            If mobjStrBuilder.ToString.EndsWith(", ") Then mobjStrBuilder.Length -= 2
            mobjStrBuilder.Append(" WHERE ")

            For mintCounter = 0 To pintUpdateKeyIndex.Length - 1
                If mintCounter > 0 Then
                    mobjStrBuilder.Append(" AND ")
                End If

                mobjStrBuilder.Append(pstrNames(Integer.Parse(pintUpdateKeyIndex(mintCounter))) & "=" & pstrValues(Integer.Parse(pintUpdateKeyIndex(mintCounter))))
            Next
            Return mobjStrBuilder.ToString
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Looks the name up in sqlite_master with Upper on both sides, so "sysinfo" matches a table
    ''' created as SYSINFO. Quotes in the name are doubled. A count above zero gives True. Any error
    ''' is logged and gives False, the same answer as for a missing table. If the connection is
    ''' Nothing, reading its ConnectionString in the Catch throws again, and that exception leaves
    ''' the function.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        '*****************************************************************************
        'Purpose : Checks if the Table Exists
        'Inputs  : pobjConnection, pstTableName
        'Output  : Returns true if Table Exists
        '*****************************************************************************
        Dim mobjcmd As SQLiteCommand = Nothing
        Dim mobjReturnValue As Object
        Try
            mobjcmd = pobjConnection.CreateCommand()
            mobjcmd.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & Replace(pstrTableName, "'", "''") & "')"
            mobjReturnValue = mobjcmd.ExecuteScalar
            If mobjReturnValue Is Nothing Then Return False
            ' The count comes back boxed, and the late-bound comparison with 0 works for whatever
            ' integer type the provider returns.
            If mobjReturnValue > 0 Then Return True

            Return False

        Catch ex As Exception
            Logger.WriteLog("Error in DoesTableExist : " & ex.Message)

            Logger.WriteLog("Error in DoesTableExist : Table : " & pstrTableName)
            Logger.WriteLog("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Logger.WriteLog("Error in DoesTableExist : " & ex.StackTrace)
            Return False

        Finally
            If mobjcmd Is Nothing = False Then
                mobjcmd.Dispose()
            End If
            mobjcmd = Nothing
            mobjReturnValue = Nothing
            mobjcmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as DoesTableExist, restricted to entries of type 'view'.
    ''' </summary>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        '*****************************************************************************
        'Purpose : Checks if the View Exists
        'Inputs  : pobjConnection, pstrViewName
        'Output  : Returns true if View Exists
        '*****************************************************************************
        Dim mobjcmd As SQLiteCommand = Nothing
        Dim mobjReturnValue As Object

        Try
            mobjcmd = pobjConnection.CreateCommand()
            mobjcmd.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='view' AND Upper(name)=Upper('" & Replace(pstrViewName, "'", "''") & "')"
            mobjReturnValue = mobjcmd.ExecuteScalar
            If mobjReturnValue Is Nothing Then Return False
            If mobjReturnValue > 0 Then Return True

            Return False

        Catch ex As Exception
            Logger.WriteLog("Error in DoesViewExist : View : " & pstrViewName)
            Logger.WriteLog("Error in DoesViewExist : Connection : " & pobjConnection.ConnectionString)
            Return False

        Finally
            If mobjcmd Is Nothing = False Then
                mobjcmd.Dispose()
            End If
            mobjcmd = Nothing
            mobjReturnValue = Nothing
            mobjcmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Passing no command makes the three-argument overload create its own command and dispose of
    ''' it afterwards.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String) As Boolean
        '*****************************************************************************
        'Purpose : Performs Insert with Autocommit
        'Inputs  : pobjConnection, pstrInsertQuery
        'Output  : If Success then True else false
        '*****************************************************************************
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    ''' <summary>
    ''' A supplied command is reused, with its CommandText overwritten, so a caller can run several
    ''' statements through one command, such as one tied to a transaction. Only a command created
    ''' here is disposed. Failure is logged with the full query text and returns False instead of
    ''' throwing.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        '*****************************************************************************
        'Purpose : Performs Insert without Autocommit
        'Inputs  : pobjConnection, pstrInsertQuery
        'Output  : If Success then True else false
        '*****************************************************************************
        Dim mobjCommand As SQLiteCommand = Nothing

        Try
            If pobjCommand Is Nothing Then
                mobjCommand = pobjConnection.CreateCommand()
            Else
                mobjCommand = pobjCommand
            End If

            mobjCommand.CommandText = pstrInsertQuery
            mobjCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in ExecuteInsertQuery : " & ex.Message)
            Logger.WriteLog("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso mobjCommand IsNot Nothing Then mobjCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Follows the same command-reuse and disposal rules as ExecuteInsertQuery.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection,
                                       ByVal pstrUpdateQuery As String,
                                       ByRef pobjCommand As SQLiteCommand) As Boolean
        '*****************************************************************************
        'Purpose : Performs Update without Autocommit
        'Inputs  : pobjConnection, pstrUpdateQuery
        'Output  : If Success then True else false
        '*****************************************************************************
        Dim mobjCommand As SQLiteCommand = Nothing

        Try
            If pobjCommand Is Nothing Then
                mobjCommand = pobjConnection.CreateCommand()
            Else
                mobjCommand = pobjCommand
            End If

            mobjCommand.CommandText = pstrUpdateQuery
            mobjCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in ExecuteUpdateQuery : " & ex.Message)
            Logger.WriteLog("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso mobjCommand IsNot Nothing Then mobjCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Called by OpenDatabase when a new file is requested. It creates SYSINFO with three text
    ''' columns unless it already exists; the existence check ignores case, so "SysInfo" matches. It
    ''' returns False when the connection is not open or creation fails.
    ''' </summary>
    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        '*****************************************************************************
        'Purpose : Creates SysInfo table which stores the client Version.
        'Inputs  : pobjConnection
        'Output  : If Success then True
        '*****************************************************************************
        Dim mobjcmd As SQLiteCommand
        Try
            If pobjConnection.State = ConnectionState.Open Then
                If DoesTableExist("SysInfo", pobjConnection) = False Then
                    mobjcmd = pobjConnection.CreateCommand()
                    mobjcmd.CommandText = "CREATE TABLE SYSINFO (" &
                                                    "CLIENTVERSION VARCHAR(16), " &
                                                    "SECURITIESUPDATETIME VARCHAR(32), " &
                                                    "CONTRACTSUPDATETIME VARCHAR(32))"
                    mobjcmd.ExecuteNonQuery()
                    mobjcmd = Nothing
                End If
                Return True
            End If
        Catch ex As Exception
            mobjcmd = Nothing
            Return False
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Reopens or reuses the connection through OpenDatabase, which may replace it, and then reads
    ''' CLIENTVERSION from the first SysInfo row. No row, a failed open (OpenDatabase throws) or any
    ''' other error gives "0".
    ''' </summary>
    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String) As String
        '****************************************************************************
        'Purpose : Gets the Client Version from the Local db.
        'Inputs  : pobjConnection
        '          pstrDataSource
        'Output  : If Success then Client Version else "0"
        '****************************************************************************
        Dim mobjDataReader As SQLiteDataReader = Nothing
        Dim mobjCommand As SQLiteCommand = Nothing
        Dim mstrQuery As String
        Try
            If OpenDatabase(pobjConnection, pstrDataSource) = True Then
                mobjCommand = pobjConnection.CreateCommand
                mstrQuery = " SELECT * FROM SysInfo "
                mobjCommand.CommandText = mstrQuery
                mobjDataReader = mobjCommand.ExecuteReader()
                If mobjDataReader.Read() Then
                    ' The VARCHAR value is converted to Long, so text that does not convert, such
                    ' as a dotted version, lands in the Catch and gives "0".
                    Return CType(mobjDataReader("CLIENTVERSION"), Long).ToString
                End If
            End If
            Return "0"

        Catch ex As Exception
            Return "0"
        Finally
            If Not mobjDataReader Is Nothing Then
                If Not mobjDataReader.IsClosed Then
                    ' Any remaining rows are read before the reader is closed.
                    While mobjDataReader.Read()

                    End While
                    mobjDataReader.Close()
                End If
                mobjDataReader = Nothing
            End If

            If mobjCommand Is Nothing = False Then
                mobjCommand = Nothing
            End If

        End Try
    End Function

    ''' <summary>
    ''' Max over an empty table is NULL, which arrives as DBNull and gives 0. Errors, including a
    ''' maximum too large for Integer in CInt, give -1, so -1 separates failure from an empty table.
    ''' </summary>
    Public Shared Function GetMaxId(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        '*****************************************************************************
        'Purpose : Gets the Max Pk column value 
        'Inputs  : pobjConnection, pstrtableName, pstrColumnName
        'Output  : If Success then MaxValue(Existing) else 0 is returned. -1 is Retutned if Error Condition
        '*****************************************************************************
        Try
            Using mobjcmd As SQLiteCommand = pobjConnection.CreateCommand()
            mobjcmd.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName
            Dim mobjMaxId As Object = mobjcmd.ExecuteScalar
            If mobjMaxId Is Nothing OrElse mobjMaxId Is DBNull.Value Then
                Return 0
            Else
                Return CInt(mobjMaxId)
            End If
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function

    Public Shared Function GetMaxRowID(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String,
                                       ByVal pstrColumnName As String, ByVal plngMarketWatchId As Integer) As Integer
        '*****************************************************************************
        'Purpose : Gets the Max Pk column value 
        'Inputs  : pobjConnection, pstrtableName, pstrColumnName
        'Output  : If Success then MaxValue(Existing) else 0 is returned. -1 is Retutned if Error Condition
        '*****************************************************************************
        Dim mobjcmd As SQLiteCommand
        Dim mobjMaxId As Object

        Try
            mobjcmd = pobjConnection.CreateCommand()
            ' Same 0 and -1 rules as GetMaxId, but only rows whose market-watch id column equals
            ' plngMarketWatchId are considered.
            mobjcmd.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName & " where " & Constants.MarketWatchTokenBean.f_MwId & " = " & plngMarketWatchId
            mobjMaxId = mobjcmd.ExecuteScalar
            If mobjMaxId Is Nothing OrElse mobjMaxId Is DBNull.Value Then
                Return 0
            Else
                Return CInt(mobjMaxId)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function

End Class
