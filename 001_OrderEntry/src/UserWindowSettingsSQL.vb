' Stores and restores each window's size and screen position in a per-user local SQL Server table,
' keyed by window name. OpenTable opens the user-specific database and creates the table on first
' use. The two GetWindowsLocationAndSize overloads read rows into a Hashtable of
' GUI.WindowLocationAndSize objects keyed by the upper-cased name, and SaveWindowsLocationAndSize
' writes such a Hashtable back. Saving goes through the shared CurrentUserSetting array: each
' entry is copied into it, then IsKeyPresent decides between GetUpdateQuery and GetInsertQuery.
' Both builders read that array, so it must be filled before either is called.
Imports System.Data.SqlClient
Imports Infrastructure

Public Class UserWindowSettingsSQL
    ''' <summary>
    ''' Arrays declared with this bound have slots 0 to 5. Slot 0 is left empty and the enum values
    ''' 1 to 5 index the rest, and 5 is also passed as the column count to the create and insert
    ''' helpers.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 5
    Private Shared TABLE_NAME As String = "UserWindowSettings"
    ' Position of columns in the record
    Private Enum UserWindowSettings
        WindowName = 1
        Width = 2
        Height = 3
        XPosition = 4
        YPosition = 5
    End Enum

    ''' <summary>
    ''' Holds the one record being saved, as strings indexed by the enum. SaveWindowsLocationAndSize
    ''' re-dimensions and fills it for each window, and the two query builders read from it. Between
    ''' calls it keeps the last window that was saved.
    ''' </summary>
    Private Shared CurrentUserSetting() As String

#Region " Private Methods "
    ''' <summary>
    ''' Returns a fresh six-slot array whose slots 1 to 5 hold the column names, so callers look up
    ''' a name by enum value; slot 0 stays Nothing.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim pastrName(NUMBER_OF_COLUMNS) As String
        pastrName(UserWindowSettings.WindowName) = "WindowName"
        pastrName(UserWindowSettings.Width) = "Width"
        pastrName(UserWindowSettings.Height) = "Height"
        pastrName(UserWindowSettings.XPosition) = "XPosition"
        pastrName(UserWindowSettings.YPosition) = "YPosition"
        Return pastrName
    End Function
#End Region

#Region " Database Interaction Functions "
    ''' <summary>
    ''' Builds one "name type" definition per column; for example, slot 1 becomes "WindowName
    ''' varchar(30)" and slots 2 to 5 are int. These go to the utility that builds the CREATE
    ''' statement. Returns False if no statement comes back, and also on any exception, which is
    ''' logged rather than thrown.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, _
                                        ByVal plngUserIdForConnection As Long) As Boolean
        Dim pastrDefinition(NUMBER_OF_COLUMNS) As String
        Dim pstrQuery As String
        Try
            Dim pastrColumnNames As String() = GetNames()

            pastrDefinition(UserWindowSettings.WindowName) = pastrColumnNames(UserWindowSettings.WindowName) & " varchar(30)"
            pastrDefinition(UserWindowSettings.Width) = pastrColumnNames(UserWindowSettings.Width) & " int"
            pastrDefinition(UserWindowSettings.Height) = pastrColumnNames(UserWindowSettings.Height) & " int"
            pastrDefinition(UserWindowSettings.XPosition) = pastrColumnNames(UserWindowSettings.XPosition) & " int"
            pastrDefinition(UserWindowSettings.YPosition) = pastrColumnNames(UserWindowSettings.YPosition) & " int"

            pstrQuery = Utilities.LocalDbUtilitySQL.GetCreateQuery(TABLE_NAME, pastrDefinition, NUMBER_OF_COLUMNS)
            If pstrQuery <> "" Then
                ' The table is created in the user-specific database UserScreenFields_Express, the
                ' same one that OpenTable and SaveWindowsLocationAndSize open. The utility's
                ' result becomes this function's result.
                CreateTable = Utilities.LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, _
                                        plngUserIdForConnection, pstrQuery, "UserScreenFields_Express", TABLE_NAME)
            Else
                CreateTable = False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in UserWindowSettings.CreateTable : " & ex.Message)
            CreateTable = False
        End Try
    End Function
    ''' <summary>
    ''' The connection is ByRef so that the open call can set the caller's variable, which the
    ''' readers below then use. Returns True when the table already exists or was just created.
    ''' Returns False when the connection is still Nothing or anything throws.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, _
                                     ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "UserScreenFields_Express", Application.StartupPath, "")

            ' A Nothing connection after the open call is treated as failure, and no table check
            ' is attempted.
            If pobjConnection IsNot Nothing Then
                If Not Utilities.LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    OpenTable = CreateTable(pobjConnection, plngUserIdForConnection)
                Else
                    OpenTable = True
                End If
            Else
                OpenTable = False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.OpenTable : " & ex.Message)
            OpenTable = False
        End Try
    End Function
    ''' <summary>
    ''' Passes each value in CurrentUserSetting through the utility's string or numeric formatter,
    ''' then hands names and values to the shared INSERT builder. On any exception it logs and
    ''' returns "", which SaveWindowsLocationAndSize still sets as command text, so the failure
    ''' shows up when that command runs.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String
        Dim pastrName(NUMBER_OF_COLUMNS) As String
        Dim pastrValue(NUMBER_OF_COLUMNS) As String

        ' The array allocated above is replaced by the one GetNames returns.
        pastrName = GetNames()
        Try
            pastrValue(UserWindowSettings.WindowName) = Utilities.LocalDbUtilitySQL.GetSQLStringValue(CurrentUserSetting(UserWindowSettings.WindowName))
            pastrValue(UserWindowSettings.Width) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.Width))
            pastrValue(UserWindowSettings.Height) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.Height))
            pastrValue(UserWindowSettings.XPosition) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.XPosition))
            pastrValue(UserWindowSettings.YPosition) = Utilities.LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.YPosition))
            GetInsertQuery = Utilities.LocalDbUtilitySQL.GetInsertQuery(TABLE_NAME, pastrName, pastrValue, NUMBER_OF_COLUMNS, True)
        Catch ex As Exception
            Logger.WriteLog("Error in UserWindowSettings.GetInsertQuery : " & ex.Message)
            GetInsertQuery = ""
        End Try
    End Function
    ''' <summary>
    ''' Writes the four numbers into the SQL text as stored, without quotes, and matches the row on
    ''' WindowName. For Width 800, Height 600, X 10, Y 20 and name MAIN, the text is UPDATE
    ''' UserWindowSettings SET Width = 800, Height = 600, XPosition = 10, YPosition = 20 WHERE
    ''' WindowName = 'MAIN'.
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String
        Dim pstrQuery As New System.Text.StringBuilder
        Dim pastrColumn() As String
        Try
            pastrColumn = GetNames()
            pstrQuery.Append("UPDATE ")
            pstrQuery.Append(TABLE_NAME)
            pstrQuery.Append(" SET ")

            pstrQuery.Append(pastrColumn(UserWindowSettings.Width)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.Width)).Append(", ")
            pstrQuery.Append(pastrColumn(UserWindowSettings.Height)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.Height)).Append(", ")
            pstrQuery.Append(pastrColumn(UserWindowSettings.XPosition)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.XPosition)).Append(", ")
            pstrQuery.Append(pastrColumn(UserWindowSettings.YPosition)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.YPosition))
            pstrQuery.Append(" WHERE ")
            ' Doubling each single quote keeps the name inside the quoted literal, so a name like
            ' Item's List is written as 'Item''s List'.
            pstrQuery.Append(pastrColumn(UserWindowSettings.WindowName)).Append(" = '").Append(Replace(CurrentUserSetting(UserWindowSettings.WindowName), "'", "''")).Append("'")

            GetUpdateQuery = pstrQuery.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.GetUpdateQuery : " & ex.Message)
            GetUpdateQuery = ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when a row with this window name exists and its stored name is not empty.
    ''' ExecuteScalar yields the first column of the first row, or Nothing when no row matches,
    ''' which maps to False. Errors are rethrown to the caller, and the command is disposed in both
    ''' cases.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As SqlConnection, ByVal pstrKey As String) As Boolean
        Dim pobjCommand As SqlCommand = Nothing
        Dim pastrColumn() As String
        Dim pstrTemp As String
        Try
            pastrColumn = GetNames()

            pobjCommand = pobjConnection.CreateCommand
            pobjCommand.CommandText = "SELECT " & pastrColumn(UserWindowSettings.WindowName) & " FROM " & TABLE_NAME & _
                     " WHERE " & pastrColumn(UserWindowSettings.WindowName) & " = @WindowName"
            pobjCommand.Parameters.AddWithValue("@WindowName", pstrKey)
            pstrTemp = CStr(pobjCommand.ExecuteScalar)
            If (pstrTemp Is Nothing) Then Return False
            If pstrTemp <> "" Then Return True
            Return False
        Catch ex As Exception
            Throw
        Finally
            If pobjCommand IsNot Nothing Then pobjCommand.Dispose()
            pobjCommand = Nothing
            pstrTemp = Nothing
        End Try
    End Function
#End Region

#Region "BackWard Compatibility"
    ''' <summary>
    ''' Loads every saved window into a Hashtable keyed by the upper-cased window name. OpenTable is
    ''' called first so that a missing table gets created, but its result is not checked. A failure
    ''' there surfaces as an exception in the query, and the whole call then returns Nothing.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, _
                                               ByVal plngUserIdForConnection As Long) As Hashtable

        Dim pobjSQLCommand As SqlCommand = Nothing
        Dim pobjDataReader As SqlDataReader = Nothing
        Dim pobjWindowsLocationAndSize As GUI.WindowLocationAndSize
        Dim phshWindowsLocationAndSize As Hashtable = Nothing
        Dim pastrColumnName() As String
        Try
            pastrColumnName = GetNames()
            OpenTable(pobjConnection, plngUserIdForConnection)
            pobjSQLCommand = pobjConnection.CreateCommand
            pobjSQLCommand.CommandText = "SELECT * FROM " & TABLE_NAME
            pobjDataReader = pobjSQLCommand.ExecuteReader()
            If pobjDataReader IsNot Nothing Then
                phshWindowsLocationAndSize = New Hashtable
                While pobjDataReader.Read
                    Try
                        ' The constructor takes name, X, Y, width and height, which differs from
                        ' the enum's column order. A row whose value cannot be converted, such as
                        ' a NULL width, throws here. That row is logged and skipped, and the loop
                        ' goes on with the next row.
                        pobjWindowsLocationAndSize = New GUI.WindowLocationAndSize(CStr(pobjDataReader.Item(pastrColumnName(UserWindowSettings.WindowName))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.XPosition))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.YPosition))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.Width))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.Height))))
                        ' Keys are upper-cased, so Main and MAIN share one entry; when two rows
                        ' collide, the row read later replaces the earlier one.
                        If Not phshWindowsLocationAndSize.Contains(UCase(pobjWindowsLocationAndSize.Name)) Then
                            phshWindowsLocationAndSize.Add(UCase(pobjWindowsLocationAndSize.Name), pobjWindowsLocationAndSize)
                        Else

                            phshWindowsLocationAndSize.Remove(UCase(pobjWindowsLocationAndSize.Name))
                            phshWindowsLocationAndSize.Add(UCase(pobjWindowsLocationAndSize.Name), pobjWindowsLocationAndSize)
                        End If

                    Catch ex As Exception
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " & ex.Message)
                    End Try
                End While
            End If
            ' An empty result is turned into Nothing, so callers see Nothing both when no windows
            ' are saved and when the read failed.
            If phshWindowsLocationAndSize IsNot Nothing Then
                If phshWindowsLocationAndSize.Count <= 0 Then phshWindowsLocationAndSize = Nothing
            End If
            GetWindowsLocationAndSize = phshWindowsLocationAndSize
        Catch ex As Exception
            GetWindowsLocationAndSize = Nothing
        Finally
            ' Runs on success and on error alike. Any rows not yet read are consumed before the
            ' reader is closed, so the connection is free for the next command.
            If pobjDataReader IsNot Nothing Then
                If Not pobjDataReader.IsClosed Then
                    While pobjDataReader.Read
                    End While
                    pobjDataReader.Close()
                End If
                pobjDataReader = Nothing
            End If
            If pobjSQLCommand IsNot Nothing Then pobjSQLCommand = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the setting for one window. The name is trimmed and upper-cased, then passed as a
    ''' parameter to LIKE with no wildcards added. It therefore matches as an equality unless the
    ''' name itself contains % or _. A Nothing name throws at Trim, and the call returns Nothing.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, _
                                               ByVal plngUserIdForConnection As Long, _
                                               ByVal pstrScreenName As String) As Hashtable
        Dim pobjSQLCommand As SqlCommand = Nothing
        Dim pobjDataReader As SqlDataReader = Nothing
        Dim pobjWindowsLocationAndSize As GUI.WindowLocationAndSize
        Dim phshWindowsLocationAndSize As Hashtable = Nothing
        Dim pastrColumnName() As String = Nothing
        Try
            pstrScreenName = pstrScreenName.Trim.ToUpper
            pastrColumnName = GetNames()
            OpenTable(pobjConnection, plngUserIdForConnection)
            pobjSQLCommand = pobjConnection.CreateCommand
            pobjSQLCommand.CommandText = "SELECT * FROM UserWindowSettings Where WindowName like @WindowName"
            pobjSQLCommand.Parameters.AddWithValue("@WindowName", pstrScreenName)
            pobjDataReader = pobjSQLCommand.ExecuteReader()
            If pobjDataReader IsNot Nothing Then
                phshWindowsLocationAndSize = New Hashtable
                ' Only the first returned row is read, so the result holds at most one entry, or
                ' is Nothing when nothing matched.
                If pobjDataReader.Read Then
                    Try
                        pobjWindowsLocationAndSize = New GUI.WindowLocationAndSize(CStr(pobjDataReader.Item(pastrColumnName(UserWindowSettings.WindowName))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.XPosition))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.YPosition))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.Width))), _
                                    CInt(pobjDataReader.Item(pastrColumnName(UserWindowSettings.Height))))


                        If Not phshWindowsLocationAndSize.Contains(UCase(pobjWindowsLocationAndSize.Name)) Then
                            phshWindowsLocationAndSize.Add(UCase(pobjWindowsLocationAndSize.Name), pobjWindowsLocationAndSize)
                        Else
                            phshWindowsLocationAndSize.Remove(UCase(pobjWindowsLocationAndSize.Name))
                            phshWindowsLocationAndSize.Add(UCase(pobjWindowsLocationAndSize.Name), pobjWindowsLocationAndSize)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " & ex.Message)
                    End Try
                End If
            End If
            If phshWindowsLocationAndSize IsNot Nothing Then
                If phshWindowsLocationAndSize.Count <= 0 Then phshWindowsLocationAndSize = Nothing
            End If
            GetWindowsLocationAndSize = phshWindowsLocationAndSize
        Catch ex As Exception
            GetWindowsLocationAndSize = Nothing
        Finally
            If pobjDataReader IsNot Nothing Then
                If Not pobjDataReader.IsClosed Then
                    ' Consumes any further rows that LIKE matched but the single Read above left
                    ' unread, before the reader is closed.
                    While pobjDataReader.Read
                    End While
                    pobjDataReader.Close()
                End If
                pobjDataReader = Nothing
            End If
            If pobjSQLCommand IsNot Nothing Then pobjSQLCommand = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes each WindowLocationAndSize in the Hashtable to the table, keeping one row per window
    ''' name. With pblnCalledForAllForms True, only entries whose StateChanged is set are written;
    ''' with the default False, every entry is written. Each entry has its own Try, so one failure
    ''' is logged and the rest are still saved.
    ''' </summary>
    Public Shared Sub SaveWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, ByRef pobjWindowLocationAndSize As Hashtable, Optional ByVal pblnCalledForAllForms As Boolean = False)
        Try
            Dim pobjSqlCommand As SqlCommand
            Dim pstrQuery As String
            If pobjWindowLocationAndSize IsNot Nothing Then
                If pobjWindowLocationAndSize.Count > 0 Then
                    For Each pobjWindowLocationAndSizeObj As GUI.WindowLocationAndSize In pobjWindowLocationAndSize.Values
                        Try

                            If pblnCalledForAllForms AndAlso pobjWindowLocationAndSizeObj.StateChanged Then
                                ' ReDim gives a fresh six-slot array, so no value from the
                                ' previous window carries over into the query built below.
                                ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                                CurrentUserSetting(UserWindowSettings.WindowName) = pobjWindowLocationAndSizeObj.Name
                                CurrentUserSetting(UserWindowSettings.XPosition) = CStr(pobjWindowLocationAndSizeObj.Location.X)
                                CurrentUserSetting(UserWindowSettings.YPosition) = CStr(pobjWindowLocationAndSizeObj.Location.Y)
                                CurrentUserSetting(UserWindowSettings.Width) = CStr(pobjWindowLocationAndSizeObj.Size.Width)
                                CurrentUserSetting(UserWindowSettings.Height) = CStr(pobjWindowLocationAndSizeObj.Size.Height)


                                ' Before every entry, the database is reopened for the user in
                                ' gobjUtilityLoginDetails, not for a user id passed in. The ByRef
                                ' connection may be set again by this call.
                                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
                                ' Checking for the key before building the query keeps one row per
                                ' window name. An error in the check is passed on, so no
                                ' insert is attempted.
                                If IsKeyPresent(pobjConnection, pobjWindowLocationAndSizeObj.Name) Then
                                    pstrQuery = GetUpdateQuery()
                                Else
                                    pstrQuery = GetInsertQuery()
                                End If
                                ' The command runs the text built just above, whether it is an
                                ' update or an insert. If that text is empty, the command fails
                                ' here and the loop's handler logs the error.
                                pobjSqlCommand = pobjConnection.CreateCommand
                                pobjSqlCommand.CommandText = pstrQuery
                                pobjSqlCommand.ExecuteNonQuery()
                            ElseIf Not pblnCalledForAllForms Then
                                ' Same steps as the branch above, taken for every entry when the
                                ' call is not for all forms.
                                ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                                CurrentUserSetting(UserWindowSettings.WindowName) = pobjWindowLocationAndSizeObj.Name
                                CurrentUserSetting(UserWindowSettings.XPosition) = CStr(pobjWindowLocationAndSizeObj.Location.X)
                                CurrentUserSetting(UserWindowSettings.YPosition) = CStr(pobjWindowLocationAndSizeObj.Location.Y)
                                CurrentUserSetting(UserWindowSettings.Width) = CStr(pobjWindowLocationAndSizeObj.Size.Width)
                                CurrentUserSetting(UserWindowSettings.Height) = CStr(pobjWindowLocationAndSizeObj.Size.Height)


                                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
                                ' As above, the existence check picks UPDATE or INSERT, and it
                                ' compares the name as stored in the object, not upper-cased.
                                If IsKeyPresent(pobjConnection, pobjWindowLocationAndSizeObj.Name) Then
                                    pstrQuery = GetUpdateQuery()
                                Else
                                    pstrQuery = GetInsertQuery()
                                End If
                                pobjSqlCommand = pobjConnection.CreateCommand
                                pobjSqlCommand.CommandText = pstrQuery
                                pobjSqlCommand.ExecuteNonQuery()
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in SaveWindowsLoctionAndSize Loop : " & ex.Message)
                        End Try
                    Next
                End If
            End If
        Catch ex As Exception
            ' Errors outside the per-entry loop are only logged, and the caller gets no sign of
            ' failure.
            Logger.WriteLog("Error in SaveWindowsLocationAndSize : " & ex.Message)
        End Try
    End Sub
#End Region

End Class
