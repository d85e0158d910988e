' Keeps per-instrument default order values (disclosed quantity, quantity, price and protection
' percentage) in a per-user SQLite table, and mirrors them in the shared Hashtable
' mobjScripWiseOrdSett under the key "Id^ExchangeId^MarketId". OpenTable creates the table on
' first use. readScripWiseOrdSetttings loads the stored rows into the cache, and saveOrderSettings
' then uses the cache to choose between UPDATE and INSERT. Equity instruments are read as
' SecurityBase and all other markets as ContractBase, so the two fill different descriptive
' columns. Statements are built as text with caller values and instrument names passed through
' EscapeSql, and errors are logged or swallowed rather than thrown to callers.
Imports System.Text
Imports Finisar.SQLite
Imports Utilities
Imports Constants
Imports Infrastructure

Public Class DefaultOrderSettingsSqlite

    ''' <summary>
    ''' Every query here uses this name; the table lives in the per-user database selected by
    ''' DATABASE_USER_SCREEN_FIELDS.
    ''' </summary>
    Private Shared TABLE_NAME As String = "ScripWiseOrderValues"
    ''' <summary>
    ''' Set only when OpenTable has to create the table, and then holds whether creation succeeded;
    ''' it stays False when the table already existed.
    ''' </summary>
    Public Shared mblnIsTblExists As Boolean = False
    ''' <summary>
    ''' Shared cache keyed by "Id^ExchangeId^MarketId", so Id 22, exchange 1 and market 2 give
    ''' "22^1^2". saveOrderSettings treats a present key as proof that a row already exists, so the
    ''' cache and the table must be kept in step.
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Hashtable

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal, for example a'b
    ''' becomes a''b. Nothing is returned unchanged; StringBuilder.Append then adds no text, so the
    ''' column receives the empty literal ''.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            Return pstrValue
        End If
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Every column is varchar, so defaults are stored and read back as text exactly as passed. No
    ''' unique constraint is declared on tokenkey, so uniqueness rests on the cache check in
    ''' saveOrderSettings. Creation is delegated to LocalDbUtility.CreateUserSpecificTable, and any
    ''' exception yields False.
    ''' </summary>
    Private Shared Function createTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Dim lobjQuery As New StringBuilder
            lobjQuery.Append("create table ").Append(TABLE_NAME).Append(" ( ")
            lobjQuery.Append("tokenkey varchar(10), ")
            lobjQuery.Append("symbol varchar(50), ")
            lobjQuery.Append("series varchar(10) null, ")
            lobjQuery.Append("scripname varchar(100) null, ")
            lobjQuery.Append("instName varchar(50) null, ")
            lobjQuery.Append("expirydate varchar(50) null, ")
            lobjQuery.Append("defaultDQ varchar(10), ")
            lobjQuery.Append("defaultQTY varchar(10), ")
            lobjQuery.Append("defaultPrice varchar(20), ")
            lobjQuery.Append("defaultProtPer varchar(10) ) ")

            Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lobjQuery.ToString, DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
        Catch pobjException As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database on pobjConnection and creates the table if it is missing. Returns
    ''' True when the table already existed or was just created, and False when the connection is
    ''' still Nothing or anything throws.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_USER_SCREEN_FIELDS, False)
            If pobjConnection Is Nothing = False Then
                If Not LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    mblnIsTblExists = createTable(pobjConnection, plngUserIdForConnection)
                    Return mblnIsTblExists
                End If
                Return True
            End If
        Catch pobjException As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The choice between UPDATE and INSERT comes only from the in-memory cache. On a hit,
    ''' checkForExists writes the new values into the cached entry before updateOrderSettings runs.
    ''' The cache must therefore already hold the stored rows, normally through
    ''' readScripWiseOrdSetttings, or a second row with the same tokenkey is inserted.
    ''' </summary>
    Public Shared Sub saveOrderSettings(ByRef pobjConnection As SQLiteConnection, ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)

        Dim lblnIsExists As Boolean = checkForExists(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)

        If lblnIsExists = True Then
            updateOrderSettings(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)
            Exit Sub
        End If

        Dim lstrKey As String
        Dim lobjCommand As SQLiteCommand = Nothing
        Try
            Dim lstrQuery As New StringBuilder
            Dim lstruct As New DefaultOrderSettings.structOrdValues
            ' Equity instruments fill series and scripname; other markets fill instName and
            ' expirydate instead. Columns left out of each INSERT stay NULL in the table, while
            ' the cached struct gets empty strings for them.
            If pobjScript.MarketId = MKT_EQUITY_VALUE Then

                Dim lobjSecurity As SecurityBase = CType(pobjScript, SecurityBase)

                lstrKey = lobjSecurity.Id & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
                lstruct.token = lstrKey
                lstruct.symbol = lobjSecurity.Symbol
                lstruct.series = lobjSecurity.Series
                lstruct.scripname = lobjSecurity.Name
                lstruct.instName = ""
                lstruct.dispexpdt = ""
                ' The column order in this list must match the order of the values appended below:
                ' key, symbol, series, name, then the four defaults.
                lstrQuery.Append("insert into ").Append(TABLE_NAME).Append("( tokenkey,symbol,series,scripname,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                lstrQuery.Append(" Values ( ")
                lstrQuery.Append("'").Append(lobjSecurity.Id).Append("^").Append(lobjSecurity.ExchangeId).Append("^").Append(lobjSecurity.MarketId).Append("'").Append(" , ")
                lstrQuery.Append("'").Append(EscapeSql(lobjSecurity.Symbol)).Append("' , '").Append(EscapeSql(lobjSecurity.Series)).Append("'").Append(" , '").Append(EscapeSql(lobjSecurity.Name)).Append("' , ")
                lstrQuery.Append("'").Append(EscapeSql(pstrDQ)).Append("' , '").Append(EscapeSql(pstrQTY)).Append("',")
                lstrQuery.Append("'").Append(EscapeSql(pstrPrice)).Append("' , '").Append(EscapeSql(pstrProtPer)).Append("' )")
            Else
                Dim lobjContract As ContractBase = CType(pobjScript, ContractBase)
                lstrKey = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
                lstruct.token = lstrKey
                lstruct.symbol = lobjContract.Symbol
                lstruct.series = ""
                lstruct.scripname = ""
                lstruct.instName = lobjContract.InstrumentName
                lstruct.dispexpdt = lobjContract.DisplayExpiryDate
                ' Same shape as the equity insert, but with instrument name and display expiry
                ' date in place of series and scrip name.
                lstrQuery.Append("INSERT INTO ").Append(TABLE_NAME).Append("( tokenkey,symbol,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                lstrQuery.Append(" Values ( ")
                lstrQuery.Append("'").Append(lobjContract.Id).Append("^").Append(lobjContract.ExchangeId).Append("^").Append(lobjContract.MarketId).Append("'").Append(" , ")
                lstrQuery.Append("'").Append(EscapeSql(lobjContract.Symbol)).Append("'").Append(" , '").Append(EscapeSql(lobjContract.InstrumentName)).Append("' , '").Append(EscapeSql(lobjContract.DisplayExpiryDate)).Append("', ")
                lstrQuery.Append("'").Append(EscapeSql(pstrDQ)).Append("','").Append(EscapeSql(pstrQTY)).Append("',")
                lstrQuery.Append("'").Append(EscapeSql(pstrPrice)).Append("','").Append(EscapeSql(pstrProtPer)).Append("' )")
            End If


            ' Reopens the database with the logged-in user's id from gobjUtilityLoginDetails
            ' before writing; updateOrderSettings and deleteOrdsetttingForScrip make the same
            ' call.
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

            lobjCommand = pobjConnection.CreateCommand()

            lobjCommand.CommandText = lstrQuery.ToString()
            lobjCommand.ExecuteNonQuery()


            ' The cache is only changed after the insert succeeds. A failed insert is logged
            ' and leaves memory unchanged.
            If mobjScripWiseOrdSett Is Nothing = False Then
                lstruct.DQ = pstrDQ
                lstruct.QTY = pstrQTY
                lstruct.PRICE = pstrPrice
                lstruct.PROTPER = pstrProtPer
                ' The key was absent when checkForExists ran, and this check keeps Add from
                ' throwing if it is present anyway.
                If mobjScripWiseOrdSett.ContainsKey(lstrKey) = False Then
                    mobjScripWiseOrdSett.Add(lstrKey, lstruct)
                End If
            End If

        Catch pobjexception As Exception
            ' Covers a failed cast of pobjScript as well as database errors; in either case
            ' nothing is added to the cache.
            Logger.WriteLog("Error while saving scrip wise default values." & pobjexception.Message)

        Finally
            If Not lobjCommand Is Nothing Then
                lobjCommand.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Called only from saveOrderSettings, after checkForExists has already put the new values into
    ''' the cache. The cache therefore holds them whether or not this statement succeeds.
    ''' </summary>
    Private Shared Sub updateOrderSettings(ByRef pobjConnection As SQLiteConnection, ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)

        Dim lobjCommand As SQLiteCommand = Nothing
        Try
            Dim lstrQuery As New StringBuilder
            Dim lstrKey As String
            If pobjScript.MarketId = MKT_EQUITY_VALUE Then
                Dim lobjSecurity As SecurityBase = CType(pobjScript, SecurityBase)
                ' The key is built the same way as in saveOrderSettings and checkForExists. Any
                ' change to its format must be made in all three places, or existing rows stop
                ' matching.
                lstrKey = lobjSecurity.Id & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
            Else
                Dim lobjContract As ContractBase = CType(pobjScript, ContractBase)
                lstrKey = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
            End If

            lstrQuery.Append("UPDATE ").Append(TABLE_NAME).Append(" SET  ")
            lstrQuery.Append("defaultDQ =").Append("'").Append(EscapeSql(pstrDQ)).Append("',")
            lstrQuery.Append("defaultQTY =").Append("'").Append(EscapeSql(pstrQTY)).Append("',")
            lstrQuery.Append("defaultPrice =").Append("'").Append(EscapeSql(pstrPrice)).Append("',")
            lstrQuery.Append("defaultProtPer =").Append("'").Append(EscapeSql(pstrProtPer)).Append("'")
            ' Only the four default columns change, and the descriptive columns keep their
            ' insert-time values. If no row matches, the statement changes nothing and raises no
            ' error.
            lstrQuery.Append(" WHERE tokenkey =").Append("'").Append(EscapeSql(lstrKey)).Append("'")

            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

            lobjCommand = pobjConnection.CreateCommand()

            lobjCommand.CommandText = lstrQuery.ToString()
            lobjCommand.ExecuteNonQuery()

        Catch ex As Exception
            Logger.WriteLog("Error while setting scrip wise default values." & ex.Message)
        Finally
            If lobjCommand Is Nothing = False Then
                lobjCommand.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' pstrKey must already be in "Id^ExchangeId^MarketId" form. The cache entry is removed only
    ''' after the DELETE runs without throwing, so a failed delete leaves both the table and the
    ''' cache as they were.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SQLiteConnection, ByVal pstrKey As String)
        Dim lobj As SQLiteCommand = Nothing
        Try
            Dim lstr As New StringBuilder
            lstr.Append("DELETE  FROM ").Append(TABLE_NAME).Append(" WHERE tokenkey =").Append("'").Append(EscapeSql(pstrKey)).Append("'")
            LocalDbUtility.OpenUserSpecificDatabase(pobjcoon, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            lobj = pobjcoon.CreateCommand()
            lobj.CommandText = lstr.ToString
            lobj.ExecuteNonQuery()
            If Not mobjScripWiseOrdSett Is Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) Then
                    mobjScripWiseOrdSett.Remove(pstrKey)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while deleting scrip wise default values." & ex.Message)
        Finally
            If Not lobj Is Nothing Then
                lobj.Dispose()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' On a hit this also overwrites the cached entry's four defaults, reading the value, editing
    ''' it and storing it back under the same key. Returns False when the cache is Nothing, the key
    ''' is missing or the cast throws.
    ''' </summary>
    Private Shared Function checkForExists(ByVal pobjScript As Utilities.IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String) As Boolean
        Try


            Dim lstrKey As String
            If pobjScript.MarketId = MKT_EQUITY_VALUE Then
                Dim lobjSecurity As SecurityBase = CType(pobjScript, SecurityBase)
                lstrKey = lobjSecurity.Id & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
            Else
                Dim lobjContract As ContractBase = CType(pobjScript, ContractBase)
                lstrKey = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
            End If

            If Not mobjScripWiseOrdSett Is Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(lstrKey) Then
                    Dim lstruct As DefaultOrderSettings.structOrdValues = mobjScripWiseOrdSett(lstrKey)
                    lstruct.DQ = pstrDQ
                    lstruct.QTY = pstrQTY
                    lstruct.PRICE = pstrPrice
                    lstruct.PROTPER = pstrProtPer
                    mobjScripWiseOrdSett(lstrKey) = lstruct
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Opens with gobjUtilityLoginDetails.UserId rather than plngUserIdForConnection, and ignores
    ''' OpenTable's result. If the table cannot be opened, the command or reader call throws and is
    ''' swallowed before any row is read. Rows whose tokenkey is already cached are skipped, so
    ''' entries already in memory win and repeated calls add no duplicates.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long)
        Dim Command As SQLiteCommand = Nothing
        Dim DataReader As SQLiteDataReader = Nothing
        Try
            OpenTable(pobjConnection, gobjUtilityLoginDetails.UserId)
            Command = pobjConnection.CreateCommand()
            Command.CommandText = "SELECT tokenkey,symbol,series,scripname,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer FROM " & TABLE_NAME
            DataReader = Command.ExecuteReader()
            While DataReader.Read()
                Dim lstruct As DefaultOrderSettings.structOrdValues
                lstruct.token = LocalDbUtility.GetStringValue(DataReader("tokenkey"))
                lstruct.symbol = LocalDbUtility.GetStringValue(DataReader("symbol"))
                lstruct.series = LocalDbUtility.GetStringValue(DataReader("series"))
                lstruct.scripname = LocalDbUtility.GetStringValue(DataReader("scripname"))
                lstruct.instName = LocalDbUtility.GetStringValue(DataReader("instName"))
                lstruct.dispexpdt = LocalDbUtility.GetStringValue(DataReader("expirydate"))
                lstruct.DQ = LocalDbUtility.GetStringValue(DataReader("defaultDQ"))
                lstruct.QTY = LocalDbUtility.GetStringValue(DataReader("defaultQTY"))
                lstruct.PRICE = LocalDbUtility.GetStringValue(DataReader("defaultPrice"))
                lstruct.PROTPER = LocalDbUtility.GetStringValue(DataReader("defaultProtPer"))
                If mobjScripWiseOrdSett.ContainsKey(lstruct.token) = False Then
                    mobjScripWiseOrdSett.Add(lstruct.token, lstruct)
                End If
            End While
        Catch ex As Exception

        Finally
            ' Both cleanups run whether or not reading failed, and the reader is closed before its
            ' command is disposed.
            If DataReader Is Nothing = False Then
                DataReader.Close()
            End If
            If Command Is Nothing = False Then
                Command.Dispose()
            End If

        End Try
    End Sub
End Class
