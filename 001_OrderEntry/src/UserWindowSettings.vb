' Stores each window's position and size in a per-user SQLite table and reads them back as
' Hashtables of GUI.WindowLocationAndSize keyed by upper-cased window name. The readers call
' OpenTable first. It opens the user-specific database through the ByRef connection and creates
' the table if it is missing. The save path walks a Hashtable of window states and fills the
' shared CurrentUserSetting array for one window at a time. It then uses IsKeyPresent to choose
' between the UPDATE and INSERT builders, which both read that array, so the array must be filled
' before either builder runs.
Imports Finisar.SQLite
Imports Infrastructure

Public Class UserWindowSettings

    ''' <summary>
    ''' Values start at 1 and serve as indexes into every name, schema and value array here. Slot 0
    ''' of those arrays is never set.
    ''' </summary>
    Private Enum COLUMN_NAMES
        WindowName = 1
        Width = 2
        Height = 3
        XPosition = 4
        YPosition = 5
    End Enum

    ''' <summary>
    ''' Holds, as strings, the values of the single window being saved, indexed by COLUMN_NAMES.
    ''' SaveWindowsLocationAndSize rebuilds it for each window, and GetInsertQuery and
    ''' GetUpdateQuery read it, so those builders see whichever window was filled last.
    ''' </summary>
    Private Shared CurrentUserSetting() As String
    ''' <summary>
    ''' In VB, Dim a(5) gives indexes 0 to 5, which leaves room for enum values 1 to 5. The same
    ''' count is also passed to the LocalDbUtility builders.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Int32 = 5
    Private Shared TABLE_NAME As String = "UserWindowSettings"

    ''' <summary>
    ''' Builds a new array on each call. The readers look up columns in SQLite results by these
    ''' names, so they must match the table's column names.
    ''' </summary>
    Private Shared Function GetNames() As String()

        Dim pstrNames(NUMBER_OF_COLUMNS) As String

        pstrNames(COLUMN_NAMES.WindowName) = "WindowName"
        pstrNames(COLUMN_NAMES.Width) = "Width"
        pstrNames(COLUMN_NAMES.Height) = "Height"
        pstrNames(COLUMN_NAMES.XPosition) = "XPosition"
        pstrNames(COLUMN_NAMES.YPosition) = "YPosition"

        GetNames = pstrNames

    End Function

    ''' <summary>
    ''' Pairs each column name with its SQL type and lets LocalDbUtility turn the schema into a
    ''' CREATE statement and run it in the user's screen-fields database. Any exception is logged
    ''' and reported as False.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Int64) As Boolean

        Dim pblnReturnValue As Boolean
        Dim pstrTableSchema(NUMBER_OF_COLUMNS) As String
        Dim pstrColumnNames() As String
        Dim pstrStatement As String                ' create table statement
        Try
            pstrColumnNames = GetNames()
            ' For example, this entry becomes "WindowName varchar(30)". The four other columns
            ' become "<name> int".
            pstrTableSchema(COLUMN_NAMES.WindowName) = pstrColumnNames(COLUMN_NAMES.WindowName) & " varchar(30)"
            pstrTableSchema(COLUMN_NAMES.Width) = pstrColumnNames(COLUMN_NAMES.Width) & " int"
            pstrTableSchema(COLUMN_NAMES.Height) = pstrColumnNames(COLUMN_NAMES.Height) & " int"
            pstrTableSchema(COLUMN_NAMES.XPosition) = pstrColumnNames(COLUMN_NAMES.XPosition) & " int"
            pstrTableSchema(COLUMN_NAMES.YPosition) = pstrColumnNames(COLUMN_NAMES.YPosition) & " int"

            pstrStatement = LocalDbUtility.GetCreateQuery(TABLE_NAME, pstrTableSchema, NUMBER_OF_COLUMNS)
            ' An empty statement means no schema could be built, so creation is not attempted.
            If pstrStatement <> "" Then
                pblnReturnValue = LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, pstrStatement, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
            Else
                pblnReturnValue = False
            End If

        Catch exc As Exception
            Logger.WriteLog("Error in UserWindowSettings.CreateTable : " + exc.Message)
            pblnReturnValue = False
        End Try

        Return pblnReturnValue

    End Function

    ''' <summary>
    ''' Returns True when the table already exists, the result of CreateTable when it has to be
    ''' made, and False when no connection is obtained or an exception occurs.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Int64) As Boolean

        Dim pblnReturnValue As Boolean

        Try
            ' The connection is passed ByRef, so this call can assign it. That is why it is tested
            ' for Nothing only afterwards.
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            If pobjConnection IsNot Nothing Then
                If Not (LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection)) Then
                    pblnReturnValue = CreateTable(pobjConnection, plngUserIdForConnection)
                Else
                    pblnReturnValue = True
                End If
            Else
                pblnReturnValue = False
            End If

        Catch exc As Exception
            Logger.WriteLog("Error in UserSetting.OpenTable : " + exc.Message)
            pblnReturnValue = False
        End Try

        Return pblnReturnValue
    End Function

    ''' <summary>
    ''' Returns an empty string on error. The helper builds the INSERT statement from the names and
    ''' the formatted values taken from CurrentUserSetting.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String

        Dim pstrReturnValue As String
        Dim pstrColumnNames(NUMBER_OF_COLUMNS) As String
        Dim pstrColumnValues(NUMBER_OF_COLUMNS) As String

        pstrColumnNames = GetNames()

        Try
            ' The window name is stored upper-cased. Both the UPDATE's WHERE clause and the
            ' lookups upper-case their key so that they match stored rows.
            pstrColumnValues(COLUMN_NAMES.WindowName) = LocalDbUtility.GetSQLStringValue(CurrentUserSetting(COLUMN_NAMES.WindowName)).ToUpper
            pstrColumnValues(COLUMN_NAMES.Width) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(COLUMN_NAMES.Width))
            pstrColumnValues(COLUMN_NAMES.Height) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(COLUMN_NAMES.Height))
            pstrColumnValues(COLUMN_NAMES.XPosition) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(COLUMN_NAMES.XPosition))
            pstrColumnValues(COLUMN_NAMES.YPosition) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(COLUMN_NAMES.YPosition))
            pstrReturnValue = LocalDbUtility.GetInsertQuery(TABLE_NAME, pstrColumnNames, pstrColumnValues, NUMBER_OF_COLUMNS, True)

        Catch exc As Exception
            Logger.WriteLog("Error in UserWindowSettings.GetInsertQuery : " + exc.Message)
            pstrReturnValue = ""
        End Try

        Return pstrReturnValue

    End Function

    ''' <summary>
    ''' For example, width 800, height 600 and position 10,20 for "OrderEntry" give: UPDATE
    ''' UserWindowSettings SET Width = 800, Height = 600, XPosition = 10, YPosition = 20 WHERE
    ''' WindowName = 'ORDERENTRY'. The statement touches only the row that has that upper-cased
    ''' name.
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String

        Dim pstrReturnValue As String
        Dim pstrColumnNames() As String
        Dim pstrDBQuery As New Text.StringBuilder

        Try
            pstrColumnNames = GetNames()
            pstrDBQuery.Append("UPDATE ")
            pstrDBQuery.Append(TABLE_NAME)
            pstrDBQuery.Append(" SET ")
            ' Numeric values are appended as they are, without quotes. They come from integer
            ' properties converted to strings when the array was filled.
            pstrDBQuery.Append(pstrColumnNames(COLUMN_NAMES.Width)).Append(" = ").Append(CurrentUserSetting(COLUMN_NAMES.Width)).Append(", ")
            pstrDBQuery.Append(pstrColumnNames(COLUMN_NAMES.Height)).Append(" = ").Append(CurrentUserSetting(COLUMN_NAMES.Height)).Append(", ")
            pstrDBQuery.Append(pstrColumnNames(COLUMN_NAMES.XPosition)).Append(" = ").Append(CurrentUserSetting(COLUMN_NAMES.XPosition)).Append(", ")
            pstrDBQuery.Append(pstrColumnNames(COLUMN_NAMES.YPosition)).Append(" = ").Append(CurrentUserSetting(COLUMN_NAMES.YPosition))
            pstrDBQuery.Append(" WHERE ")
            ' Single quotes are doubled so that the name stays one SQL literal. For example,
            ' "Order's" becomes 'ORDER''S'.
            pstrDBQuery.Append(pstrColumnNames(COLUMN_NAMES.WindowName)).Append(" = '").Append(CurrentUserSetting(COLUMN_NAMES.WindowName).ToUpper().Replace("'", "''")).Append("'")
            pstrReturnValue = pstrDBQuery.ToString

        Catch exc As Exception
            Logger.WriteLog("Error in UserSetting.GetUpdateQuery : " + exc.Message)
            pstrReturnValue = ""
        End Try

        Return pstrReturnValue

    End Function

    ''' <summary>
    ''' Tells the save path whether to update or insert. Any error is passed on to the caller.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As SQLiteConnection, ByVal pstrKey As String) As Boolean

        Dim pobjCommand As SQLiteCommand = Nothing
        Dim pstrColumnNames() As String
        Dim pstrTempValue As String

        Try
            pstrColumnNames = GetNames()

            ' Builds a SELECT on the upper-cased, quote-escaped key and returns True only when a
            ' non-empty name comes back.
            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT " & _
            pstrColumnNames(COLUMN_NAMES.WindowName) & _
            " FROM " & TABLE_NAME & " WHERE " & pstrColumnNames(COLUMN_NAMES.WindowName).ToUpper & " = '" & pstrKey.ToUpper.Replace("'", "''") & "'"

            ' ExecuteScalar returns Nothing when no row matches, which is treated as absent.
            pstrTempValue = pobjCommand.ExecuteScalar()
            If pstrTempValue Is Nothing Then
                Return (False)
            End If
            If Not pstrTempValue.ToString = "" Then
                Return (True)
            Else
                Return (False)
            End If

        Catch exc As Exception
            ' Rethrown so that the per-window handler in SaveWindowsLocationAndSize logs the
            ' failure and skips that window instead of inserting a duplicate.
            Throw
        Finally
            If pobjCommand IsNot Nothing Then
                pobjCommand.Dispose()
            End If
            pobjCommand = Nothing
            pstrTempValue = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Loads every saved window. Returns Nothing when the table is empty, when no row converts, or
    ''' on any outer error. Otherwise it returns a Hashtable keyed by upper-cased name.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SQLiteConnection, _
                                                   ByVal plngUserIdForConnection As Int64) As Hashtable

        Dim pobjCommand As SQLiteCommand = Nothing
        Dim pobjReader As SQLiteDataReader = Nothing
        Dim pobjWindowLocationAndSize As GUI.WindowLocationAndSize
        Dim pobjWindowLocationAndSizeContainer As Hashtable = Nothing
        Dim pstrColumnNames() As String

        Try
            pstrColumnNames = GetNames()
            ' The result is ignored. If no usable connection results, the CreateCommand call below
            ' throws, and the outer handler returns Nothing.
            UserWindowSettings.OpenTable(pobjConnection, plngUserIdForConnection)

            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT * FROM " & TABLE_NAME & " "

            pobjReader = pobjCommand.ExecuteReader()
            If pobjReader IsNot Nothing Then
                pobjWindowLocationAndSizeContainer = New Hashtable
                While pobjReader.Read()
                    Try
                        ' The constructor takes name, X, Y, width and height, which is not the
                        ' enum's column order.
                        pobjWindowLocationAndSize = New GUI.WindowLocationAndSize(
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.WindowName)), String), _
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.XPosition)), Int32), _
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.YPosition)), Int32), _
                           CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.Width)), Int32), _
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.Height)), Int32))

                        ' Rows whose names differ only in case share one key, and the later row
                        ' read replaces the earlier one. For example, rows "Main" and "MAIN" leave
                        ' one entry under "MAIN".
                        If Not pobjWindowLocationAndSizeContainer.Contains(pobjWindowLocationAndSize.Name.ToUpper) Then
                            pobjWindowLocationAndSizeContainer.Add(pobjWindowLocationAndSize.Name.ToUpper, pobjWindowLocationAndSize)
                        Else
                            pobjWindowLocationAndSizeContainer.Remove(pobjWindowLocationAndSize.Name.ToUpper)
                            pobjWindowLocationAndSizeContainer.Add(pobjWindowLocationAndSize.Name.ToUpper, pobjWindowLocationAndSize)
                        End If
                    Catch exc As Exception
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " + exc.Message)
                    End Try
                End While
            End If

            If pobjWindowLocationAndSizeContainer IsNot Nothing Then
                ' An empty table comes back as Nothing rather than an empty Hashtable, so callers
                ' test for Nothing.
                If pobjWindowLocationAndSizeContainer.Count <= 0 Then
                    pobjWindowLocationAndSizeContainer = Nothing
                End If
            End If

            GetWindowsLocationAndSize = pobjWindowLocationAndSizeContainer
        Catch exc As Exception
            GetWindowsLocationAndSize = Nothing
        Finally
            ' Remaining rows are read off before the reader is closed. The command is disposed
            ' afterwards.
            If pobjReader IsNot Nothing Then
                If Not pobjReader.IsClosed Then
                    While pobjReader.Read()
                    End While
                    pobjReader.Close()
                End If
                pobjReader = Nothing
            End If
            If pobjCommand IsNot Nothing Then
                pobjCommand.Dispose()
                pobjCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same as the overload above but limited to one window. The result is a Hashtable with at most
    ''' one entry, or Nothing when no row matches or on error.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SQLiteConnection, _
                                                   ByVal plngUserIdForConnection As Int64, _
                                                   ByVal pstrScreenName As String) As Hashtable

        Dim pobjCommand As SQLiteCommand = Nothing
        Dim pobjReader As SQLiteDataReader = Nothing
        Dim pobjWindowLocationAndSize As GUI.WindowLocationAndSize
        Dim pobjWindowLocationAndSizeContainer As Hashtable = Nothing
        Dim pstrColumnNames() As String = Nothing

        Try

            ' Trimming and upper-casing matches the upper-cased names that GetInsertQuery stores.
            ' For example, " orderEntry " becomes "ORDERENTRY". A Nothing name throws here and
            ' yields Nothing.
            pstrScreenName = pstrScreenName.Trim.ToUpper

            pstrColumnNames = GetNames()
            UserWindowSettings.OpenTable(pobjConnection, plngUserIdForConnection)

            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT * FROM " & TABLE_NAME & " Where WindowName = '" & pstrScreenName.Replace("'", "''") & "'"

            pobjReader = pobjCommand.ExecuteReader()
            If pobjReader IsNot Nothing Then
                pobjWindowLocationAndSizeContainer = New Hashtable
                ' Only the first matching row is used. Any others are drained in the Finally
                ' block.
                If pobjReader.Read() Then
                    Try
                        pobjWindowLocationAndSize = New GUI.WindowLocationAndSize(
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.WindowName)), String), _
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.XPosition)), Int32), _
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.YPosition)), Int32), _
                           CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.Width)), Int32), _
                            CType(pobjReader.Item(pstrColumnNames(COLUMN_NAMES.Height)), Int32))

                        If Not pobjWindowLocationAndSizeContainer.Contains(pobjWindowLocationAndSize.Name.ToUpper) Then
                            pobjWindowLocationAndSizeContainer.Add(pobjWindowLocationAndSize.Name.ToUpper, pobjWindowLocationAndSize)
                        Else
                            pobjWindowLocationAndSizeContainer.Remove(pobjWindowLocationAndSize.Name.ToUpper)
                            pobjWindowLocationAndSizeContainer.Add(pobjWindowLocationAndSize.Name.ToUpper, pobjWindowLocationAndSize)
                        End If
                    Catch exc As Exception
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " + exc.Message)
                    End Try
                End If
            End If

            If pobjWindowLocationAndSizeContainer IsNot Nothing Then
                If pobjWindowLocationAndSizeContainer.Count <= 0 Then
                    pobjWindowLocationAndSizeContainer = Nothing
                End If
            End If

            GetWindowsLocationAndSize = pobjWindowLocationAndSizeContainer
        Catch exc As Exception
            GetWindowsLocationAndSize = Nothing
        Finally
            If pobjReader IsNot Nothing Then
                If Not pobjReader.IsClosed Then
                    While pobjReader.Read()
                    End While
                    pobjReader.Close()
                End If
                pobjReader = Nothing
            End If
            If pobjCommand IsNot Nothing Then
                pobjCommand.Dispose()
                pobjCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes window states to the database one window at a time. Failures are only logged, never
    ''' thrown, so a caller cannot tell which windows were saved.
    ''' </summary>
    Public Shared Sub SaveWindowsLocationAndSize(ByRef pobjConnection As SQLiteConnection, _
    ByRef pobjWindowLocationAndSize As Hashtable, Optional ByVal pblnCalledForAllForms As Boolean = False)

        Dim pobjCommand As SQLiteCommand = Nothing
        Dim pstrQuery As String
        Dim pobjWLAEnum As IEnumerator = Nothing
        Dim pobjWindowLocationAndSizeContainer As GUI.WindowLocationAndSize

        Try
            If pobjWindowLocationAndSize IsNot Nothing Then
                If pobjWindowLocationAndSize.Count > 0 Then
                    Try
                        pobjWLAEnum = pobjWindowLocationAndSize.Values.GetEnumerator
                        While pobjWLAEnum.MoveNext

                            pobjWindowLocationAndSizeContainer = CType(pobjWLAEnum.Current, GUI.WindowLocationAndSize)

                            Try
                                ' With the flag set, only windows whose StateChanged is True are
                                ' written. Without it, every entry in the Hashtable is written.
                                ' The two branches are otherwise identical.
                                If (pblnCalledForAllForms AndAlso pobjWindowLocationAndSizeContainer.StateChanged) Then

                                    ' ReDim discards the previous window's values before this
                                    ' window's values are stored.
                                    ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                                    CurrentUserSetting(COLUMN_NAMES.WindowName) = pobjWindowLocationAndSizeContainer.Name
                                    CurrentUserSetting(COLUMN_NAMES.XPosition) = pobjWindowLocationAndSizeContainer.Location.X
                                    CurrentUserSetting(COLUMN_NAMES.YPosition) = pobjWindowLocationAndSizeContainer.Location.Y
                                    CurrentUserSetting(COLUMN_NAMES.Width) = pobjWindowLocationAndSizeContainer.Size.Width
                                    CurrentUserSetting(COLUMN_NAMES.Height) = pobjWindowLocationAndSizeContainer.Size.Height

                                    ' The database is opened with the global login user id, not a
                                    ' parameter, and it is reopened for each window saved.
                                    LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                                    ' An existing row is updated in place. Otherwise a new row is
                                    ' inserted, so each window keeps one row.
                                    If IsKeyPresent(pobjConnection, pobjWindowLocationAndSizeContainer.Name) Then
                                        pstrQuery = GetUpdateQuery()
                                    Else
                                        pstrQuery = GetInsertQuery()
                                    End If

                                    pobjCommand = pobjConnection.CreateCommand
                                    pobjCommand.CommandText = pstrQuery
                                    pobjCommand.ExecuteNonQuery()
                                ElseIf Not pblnCalledForAllForms Then
                                    'Save from UP State.
                                    ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                                    CurrentUserSetting(COLUMN_NAMES.WindowName) = pobjWindowLocationAndSizeContainer.Name
                                    CurrentUserSetting(COLUMN_NAMES.XPosition) = pobjWindowLocationAndSizeContainer.Location.X
                                    CurrentUserSetting(COLUMN_NAMES.YPosition) = pobjWindowLocationAndSizeContainer.Location.Y
                                    CurrentUserSetting(COLUMN_NAMES.Width) = pobjWindowLocationAndSizeContainer.Size.Width
                                    CurrentUserSetting(COLUMN_NAMES.Height) = pobjWindowLocationAndSizeContainer.Size.Height

                                    LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                                    If IsKeyPresent(pobjConnection, pobjWindowLocationAndSizeContainer.Name) Then
                                        pstrQuery = GetUpdateQuery()
                                    Else
                                        pstrQuery = GetInsertQuery()
                                    End If

                                    pobjCommand = pobjConnection.CreateCommand
                                    pobjCommand.CommandText = pstrQuery
                                    pobjCommand.ExecuteNonQuery()
                                End If
                            Catch exc As Exception
                                ' One window's failure is logged, and the loop moves on to the
                                ' next window.
                                Logger.WriteLog("Error in SaveWindowsLoctionAndSize Loop : " + exc.Message)
                            Finally
                                ' The command is disposed after each window so that none stays
                                ' open into the next iteration.
                                If pobjCommand IsNot Nothing Then
                                    pobjCommand.Dispose()
                                    pobjCommand = Nothing
                                End If
                            End Try
                        End While
                    Finally
                        ' The enumerator is disposed only if it implements IDisposable.
                        If TypeOf pobjWLAEnum Is IDisposable Then
                            CType(pobjWLAEnum, IDisposable).Dispose()
                        End If
                    End Try
                End If
            End If

        Catch exc As Exception
            Logger.WriteLog("Error in SaveWindowsLocationAndSize : " + exc.Message)
        End Try

    End Sub

End Class
