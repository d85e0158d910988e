' Stores each scrip's default order values (columns defaultDQ, defaultQTY, defaultPrice,
' defaultProtPer) in a table of a per-user local SQL Server database, and mirrors them in a shared
' in-memory Hashtable. Table rows and cache entries share one key: the token or contract id joined
' to the exchange and market ids with "^". readScripWiseOrdSetttings fills the cache after
' OpenTable has made sure the table exists. saveOrderSettings then looks only at the cache to
' choose between UPDATE and INSERT, and deleteOrdsetttingForScrip removes from both. The cache
' must be loaded before saving, because a stored key that is absent from the cache takes the
' INSERT path.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Text
Imports Utilities
Imports Infrastructure
#End Region

#Region "Default order settings Object Model"
''' <summary>
''' this class holds the static methods corresponding to default order settings
''' </summary>
Public Class DefaultOrderSettings
    ''' <summary>
    ''' Every statement here joins this name into its SQL text.
    ''' </summary>
    Private Shared TABLE_NAME As String = "ScripWiseOrderValues"
    ''' <summary>
    ''' Set only by OpenTable when it had to create the table, and then to createTable's result; it
    ''' stays False when the table already existed.
    ''' </summary>
    Public Shared mblnIsTblExists As Boolean = False
    ''' <summary>
    ''' Cache keyed by the "^"-joined string and holding boxed structOrdValues. Structures are
    ''' copied in and out, so a changed entry must be stored back under its key.
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Hashtable

    ''' <summary>
    ''' create table
    ''' </summary>
    ''' <param name="pobjConnection">connection object</param>
    ''' <returns>boolean : returns True if table created successfully </returns>
    Public Shared Function createTable(ByRef pobjConnection As SqlConnection, ByRef plngUserIdForConnection As Long) As Boolean
        ' Every column is varchar, so all defaults are kept as text. Returns True whenever
        ' CreateUserSpecificTable throws nothing; an exception is logged and gives False.
        Try
            Dim lstrQueryCreateTable As StringBuilder = New StringBuilder
            lstrQueryCreateTable.Append("create table ").Append(TABLE_NAME).Append(" ( ")
            lstrQueryCreateTable.Append("tokenkey varchar(50), ")
            lstrQueryCreateTable.Append("symbol varchar(50), ")
            lstrQueryCreateTable.Append("series varchar(10) null, ")
            lstrQueryCreateTable.Append("scripname varchar(100) null, ")
            lstrQueryCreateTable.Append("instName varchar(50) null, ")
            lstrQueryCreateTable.Append("expirydate varchar(50) null, ")
            lstrQueryCreateTable.Append("defaultDQ varchar(10), ")
            lstrQueryCreateTable.Append("defaultQTY varchar(10), ")
            lstrQueryCreateTable.Append("defaultPrice varchar(20), ")
            lstrQueryCreateTable.Append("defaultProtPer varchar(10) ) ")

            LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrQueryCreateTable.ToString, "UserScreenFields_Express", TABLE_NAME)

            Return True
        Catch ex As Exception
            Logger.WriteLog("Error while creating ScripWiseOrderValues table " + ex.Message.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' saved the order settings for particular scrip
    ''' </summary>
    Public Shared Sub saveOrderSettings(ByRef pobjConnection As SqlConnection, ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)
        ' Writes to the table and keeps the cache in step. On a hit, checkForExists has already
        ' put the new values into the cached entry, so the UPDATE only has to change the row. On a
        ' miss, equity scrips use Token and fill symbol, series and scripname, while any other
        ' market uses the contract Id and fills instName and expirydate.
        Dim lcmdInsert As SqlCommand = Nothing
        Try
            If checkForExists(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) = True Then
                updateOrderSettings(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer)
            Else
                Dim lstrInsertSql As New StringBuilder
                Dim lstrStatement As String
                Dim lobjSec As SecurityBase
                Dim lobjCont As ContractBase

                Dim lstruct As New structOrdValues
                ' The IScript is assigned to the base type for its market. An object of another
                ' type throws here, and the exception is only logged.
                If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                    lobjSec = pobjScript
                    ' Key example: token 123, exchange 1 and market 2 give "123^1^2". The update,
                    ' delete and lookup paths must build it the same way.
                    lstrStatement = lobjSec.Token & "^" & lobjSec.ExchangeId & "^" & lobjSec.MarketId
                    lstruct.token = lstrStatement
                    lstruct.symbol = lobjSec.Symbol
                    lstruct.series = lobjSec.Series
                    lstruct.scripname = lobjSec.Name
                    lstruct.instName = ""
                    lstruct.dispexpdt = ""
                    lstrInsertSql.Append("insert into ").Append(TABLE_NAME).Append("( tokenkey,symbol,series,scripname,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                    lstrInsertSql.Append(" Values ( ")
                    lstrInsertSql.Append("@tokenkey").Append(" , ")
                    lstrInsertSql.Append("@symbol , @series").Append(" , @scripname , ")
                    lstrInsertSql.Append("@defaultDQ , @defaultQTY,")
                    lstrInsertSql.Append("@defaultPrice , @defaultProtPer )")
                Else
                    lobjCont = pobjScript
                    lstrStatement = lobjCont.Id & "^" & lobjCont.ExchangeId & "^" & lobjCont.MarketId
                    lstruct.token = lstrStatement
                    lstruct.symbol = lobjCont.Symbol
                    lstruct.series = ""
                    lstruct.scripname = ""
                    lstruct.instName = lobjCont.InstrumentName
                    lstruct.dispexpdt = lobjCont.DisplayExpiryDate
                    lstrInsertSql.Append("INSERT INTO ").Append(TABLE_NAME).Append("( tokenkey,symbol,instName,expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer )")
                    lstrInsertSql.Append(" Values ( ")
                    lstrInsertSql.Append("@tokenkey").Append(" , ")
                    lstrInsertSql.Append("@symbol").Append(" , @instName , @expirydate, ")
                    lstrInsertSql.Append("@defaultDQ,@defaultQTY,")
                    lstrInsertSql.Append("@defaultPrice,@defaultProtPer )")
                End If

                ' Opens the logged-in user's database, using the user id from
                ' gobjUtilityLoginDetails, before the command is created.
                LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")

                lcmdInsert = pobjConnection.CreateCommand()
                lcmdInsert.CommandText = lstrInsertSql.ToString
                ' If(x, "") turns a Nothing argument into an empty string so each parameter
                ' carries a value. Parameters that this branch's text does not reference are still
                ' added.
                lcmdInsert.Parameters.AddWithValue("@tokenkey", lstrStatement)
                lcmdInsert.Parameters.AddWithValue("@symbol", If(lstruct.symbol, ""))
                lcmdInsert.Parameters.AddWithValue("@series", If(lstruct.series, ""))
                lcmdInsert.Parameters.AddWithValue("@scripname", If(lstruct.scripname, ""))
                lcmdInsert.Parameters.AddWithValue("@instName", If(lstruct.instName, ""))
                lcmdInsert.Parameters.AddWithValue("@expirydate", If(lstruct.dispexpdt, ""))
                lcmdInsert.Parameters.AddWithValue("@defaultDQ", If(pstrDQ, ""))
                lcmdInsert.Parameters.AddWithValue("@defaultQTY", If(pstrQTY, ""))
                lcmdInsert.Parameters.AddWithValue("@defaultPrice", If(pstrPrice, ""))
                lcmdInsert.Parameters.AddWithValue("@defaultProtPer", If(pstrProtPer, ""))
                lcmdInsert.ExecuteNonQuery()

                ' The entry is cached only after ExecuteNonQuery returns, so a failed insert
                ' leaves the cache unchanged; an existing key is not replaced.
                If mobjScripWiseOrdSett IsNot Nothing Then
                    lstruct.DQ = pstrDQ
                    lstruct.QTY = pstrQTY
                    lstruct.PRICE = pstrPrice
                    lstruct.PROTPER = pstrProtPer
                    If mobjScripWiseOrdSett.ContainsKey(lstrStatement) = False Then mobjScripWiseOrdSett.Add(lstrStatement, lstruct)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in saveOrderSettings : " + ex.Message)
        Finally
            If lcmdInsert IsNot Nothing Then
                lcmdInsert.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the four default columns of every row whose tokenkey matches the key, built the
    ''' same way as in saveOrderSettings. The cache is not touched here, since checkForExists has
    ''' already updated it. If this fails, the error is only logged, and the cache keeps values the
    ''' table does not have.
    ''' </summary>
    Private Shared Sub updateOrderSettings(ByRef pobjConnection As SqlConnection, ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String)
        Dim lcmdUpdate As SqlCommand = Nothing
        Try
            Dim lstrUpdateSql As New StringBuilder
            Dim lstrStatement As String
            Dim lobjSec As SecurityBase
            Dim lobjCont As ContractBase

            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                lobjSec = pobjScript
                lstrStatement = lobjSec.Token & "^" & lobjSec.ExchangeId & "^" & lobjSec.MarketId
            Else
                lobjCont = pobjScript
                lstrStatement = lobjCont.Id & "^" & lobjCont.ExchangeId & "^" & lobjCont.MarketId
            End If
            lstrUpdateSql.Append("UPDATE ").Append(TABLE_NAME).Append(" SET ")
            lstrUpdateSql.Append("defaultDQ =").Append("@defaultDQ,")
            lstrUpdateSql.Append("defaultQTY =").Append("@defaultQTY,")
            lstrUpdateSql.Append("defaultPrice =").Append("@defaultPrice,")
            lstrUpdateSql.Append("defaultProtPer =").Append("@defaultProtPer")
            lstrUpdateSql.Append(" WHERE tokenkey =").Append("@tokenkey")

            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")

            lcmdUpdate = pobjConnection.CreateCommand()
            lcmdUpdate.CommandText = lstrUpdateSql.ToString
            lcmdUpdate.Parameters.AddWithValue("@defaultDQ", If(pstrDQ, ""))
            lcmdUpdate.Parameters.AddWithValue("@defaultQTY", If(pstrQTY, ""))
            lcmdUpdate.Parameters.AddWithValue("@defaultPrice", If(pstrPrice, ""))
            lcmdUpdate.Parameters.AddWithValue("@defaultProtPer", If(pstrProtPer, ""))
            lcmdUpdate.Parameters.AddWithValue("@tokenkey", lstrStatement)
            lcmdUpdate.ExecuteNonQuery()
        Catch ex As Exception
            Logger.WriteLog("Error in updateOrderSettings : " + ex.Message)
        Finally
            If lcmdUpdate IsNot Nothing Then
                lcmdUpdate.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Expects a key already in the "^"-joined form. The cached entry is dropped only after the
    ''' DELETE runs, so if it throws, the entry stays. A Nothing key is sent as an empty string.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SqlConnection, ByVal pstrKey As String)
        Dim lobjCmdDelete As SqlCommand = Nothing
        Try
            Dim lstrDeleteQuery As New StringBuilder

            lstrDeleteQuery.Append("DELETE  FROM ").Append(TABLE_NAME).Append(" WHERE tokenkey =").Append("@tokenkey")

            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjcoon, gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")
            lobjCmdDelete = pobjcoon.CreateCommand
            lobjCmdDelete.CommandText = lstrDeleteQuery.ToString
            lobjCmdDelete.Parameters.AddWithValue("@tokenkey", If(pstrKey, ""))
            lobjCmdDelete.ExecuteNonQuery()

            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) Then mobjScripWiseOrdSett.Remove(pstrKey)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in deleteOrdsetttingForScrip : " + ex.Message)
        Finally
            If lobjCmdDelete IsNot Nothing Then
                lobjCmdDelete.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Consults only the cache, never the table. A missing key, a Nothing cache or any exception
    ''' returns False, which sends saveOrderSettings to its INSERT path.
    ''' </summary>
    Private Shared Function checkForExists(ByVal pobjScript As IScript, ByVal pstrDQ As String, ByVal pstrQTY As String, ByVal pstrPrice As String, ByVal pstrProtPer As String) As Boolean
        Dim lstruct As New structOrdValues
        Dim lstrtoken As String
        Dim lobjSec As SecurityBase
        Dim lobjCont As ContractBase
        Try
            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                lobjSec = pobjScript
                lstrtoken = lobjSec.Token & "^" & lobjSec.ExchangeId & "^" & lobjSec.MarketId
            Else
                lobjCont = pobjScript
                lstrtoken = lobjCont.Id & "^" & lobjCont.ExchangeId & "^" & lobjCont.MarketId
            End If
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(lstrtoken) = True Then
                    lstruct = mobjScripWiseOrdSett.Item(lstrtoken)
                    lstruct.DQ = pstrDQ
                    lstruct.QTY = pstrQTY
                    lstruct.PRICE = pstrPrice
                    lstruct.PROTPER = pstrProtPer
                    ' lstruct is a copy of the boxed value, so without this write-back the cache
                    ' would keep the old defaults.
                    mobjScripWiseOrdSett.Item(lstrtoken) = lstruct
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the table already exists or was just created. A Nothing connection returns
    ''' False, and an exception is logged and also returns False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "UserScreenFields_Express", Application.StartupPath, "")
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    mblnIsTblExists = createTable(pobjConnection, plngUserIdForConnection)
                    Return mblnIsTblExists
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.OpenTable : " + ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads every stored row into the cache. OpenTable runs first, with the logged-in user's id,
    ''' so the table exists before the SELECT; its result is not checked, so a failure shows up as a
    ''' logged SELECT error. Keys already cached keep their in-memory values, so calling this again
    ''' adds only new keys.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long)
        Dim lCmdSelect As SqlCommand
        Dim lReader As SqlDataReader = Nothing
        ' One structure is reused for all rows. Add boxes a copy, so later rows do not change
        ' entries already added.
        Dim lOrdValstruct As New structOrdValues
        Try
            OpenTable(pobjConnection, gobjUtilityLoginDetails.UserId)
            lCmdSelect = pobjConnection.CreateCommand()
            ' isnull turns the columns declared null into empty strings, so those fields get text
            ' rather than DBNull.
            lCmdSelect.CommandText = "SELECT tokenkey,symbol,isnull(series,'') series,isnull(scripname,'') scripname,isnull(instName,'') instName,isnull(expirydate,'') expirydate,defaultDQ,defaultQTY,defaultPrice,defaultProtPer FROM " & TABLE_NAME
            lReader = lCmdSelect.ExecuteReader
            If lReader.HasRows Then
                Do While lReader.Read
                    lOrdValstruct.token = lReader.Item("tokenkey")
                    lOrdValstruct.symbol = lReader.Item("symbol")
                    lOrdValstruct.series = lReader.Item("series")
                    lOrdValstruct.scripname = lReader.Item("scripname")
                    lOrdValstruct.instName = lReader.Item("instName")
                    lOrdValstruct.dispexpdt = lReader.Item("expirydate")
                    lOrdValstruct.DQ = lReader.Item("defaultDQ")
                    lOrdValstruct.QTY = lReader.Item("defaultQTY")
                    lOrdValstruct.PRICE = lReader.Item("defaultPrice")
                    lOrdValstruct.PROTPER = lReader.Item("defaultProtPer")
                    If mobjScripWiseOrdSett.ContainsKey(lOrdValstruct.token) = False Then mobjScripWiseOrdSett.Add(lOrdValstruct.token, lOrdValstruct)
                Loop
            End If
        Catch ex As Exception
            Logger.WriteLog("Error In readScripWiseOrdSetttings : " + ex.Message)
        Finally
            ' Closed even after an error so the connection can run later commands.
            If lReader IsNot Nothing Then
                lReader.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' One cache entry. token holds the tokenkey value, dispexpdt maps to expirydate, and the other
    ''' fields mirror the table's columns.
    ''' </summary>
    Public Structure structOrdValues
        Dim token As String
        Dim symbol As String
        Dim series As String
        Dim scripname As String
        Dim instName As String
        Dim dispexpdt As String
        Dim DQ As String
        Dim QTY As String
        Dim PRICE As String
        Dim PROTPER As String
    End Structure
End Class
#End Region
