Imports System.Data.SqlClient
Imports Infrastructure

''' <summary>
''' SQL Server Express counterpart of LocalDbUtility, used when the settings live on the local
''' server instead of the SQLite files. The query builders and value conversions are the same and
''' come from LocalDbUtility; only opening a database differs.
''' </summary>
Public Class LocalDbUtilitySQL
    Inherits LocalDbUtility

    Private Const DEFAULT_INSTANCE As String = "SQLEXPRESS"

    ''' <summary>
    ''' Opens the database of that name on the local server instance (SQLEXPRESS when none is
    ''' given). An open connection is kept. The databases are made by the server's setup, so
    ''' pblnCreateNewFile, kept for the callers of the SQLite version, creates nothing.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SqlConnection, ByVal pstrDatabaseName As String, Optional ByVal pblnCreateNewFile As String = "", Optional ByVal pstrInstanceName As String = "") As Boolean
        Try
            If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then
                If pstrInstanceName Is Nothing OrElse pstrInstanceName.Trim = "" Then pstrInstanceName = DEFAULT_INSTANCE
                ' A SQL login (SQLExpressUserId, SQLExpressPassword in the settings) as SQLDBProvider
                ' connects; without one, the Windows login.
                Dim lstrUserId As String = Configuration.ConfigurationManager.AppSettings("SQLExpressUserId")
                Dim lstrLogin As String = If(String.IsNullOrEmpty(lstrUserId), "Integrated Security=True", "User Id=" & lstrUserId & ";Password=" & Configuration.ConfigurationManager.AppSettings("SQLExpressPassword") & ";Trusted_Connection=False")
                pobjConnection = New SqlConnection("Server=.\" & pstrInstanceName & ";Database=" & pstrDatabaseName & ";" & lstrLogin)
                pobjConnection.Open()
            End If
            Return True
        Catch ex As Exception
            If Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Closed Then
                pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Throw
        End Try
    End Function

    ''' <summary>
    ''' On the server every user shares one database, whose rows carry the user; so this opens
    ''' pstrDatabaseName on the instance pstrInstanceName and returns False when that fails.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String, ByVal pstrAppPath As String, ByVal pstrInstanceName As String) As Boolean
        Try
            Return OpenDatabase(pobjConnection, pstrDatabaseName, "", pstrInstanceName)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' On the server the user's tables live in the shared database, so this opens pstrDatabase when
    ''' no connection is passed and creates pstrTable with pstrCreateQuery when it is absent.
    ''' </summary>
    Public Overloads Shared Function CreateUserSpecificTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCreateQuery As String, ByVal pstrDatabase As String, ByVal pstrTable As String) As Boolean
        Try
            If pobjConnection Is Nothing Then
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase, Application.StartupPath, "") Then
                    Return False
                End If
            End If
            If Not DoesTableExist(pstrTable, pobjConnection) Then
                Using lobjTableCreation As SqlCommand = pobjConnection.CreateCommand
                    lobjTableCreation.CommandText = pstrCreateQuery
                    lobjTableCreation.ExecuteNonQuery()
                End Using
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in CreateUserSpecificTable : " & pstrTable & " : " & ex.Message)
            Return False
        End Try
    End Function

    Public Overloads Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Return DoesObjectExist(pstrTableName, pobjConnection, "'U'")
    End Function

    Public Overloads Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Return DoesObjectExist(pstrViewName, pobjConnection, "'V'")
    End Function

    Public Shared Function DoesProcedureExist(ByVal pstrProcedureName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Return DoesObjectExist(pstrProcedureName, pobjConnection, "'P'")
    End Function

    Public Shared Function DoesFunctionExist(ByVal pstrFunctionName As String, ByRef pobjConnection As SqlConnection) As Boolean
        Return DoesObjectExist(pstrFunctionName, pobjConnection, "'FN', 'IF', 'TF'")
    End Function

    ''' <summary>
    ''' Looks the name up in sysobjects among the given xtypes (U table, V view, P procedure,
    ''' FN/IF/TF function). A Nothing connection or any error reads as False.
    ''' </summary>
    Private Shared Function DoesObjectExist(ByVal pstrName As String, ByVal pobjConnection As SqlConnection, ByVal pstrTypes As String) As Boolean
        Try
            If pobjConnection Is Nothing Then Return False
            Using lobjExist As SqlCommand = pobjConnection.CreateCommand
                lobjExist.CommandText = "SELECT COUNT(*) FROM sysobjects WHERE xtype IN (" & pstrTypes & ") AND UPPER(name) = UPPER(@name)"
                lobjExist.Parameters.AddWithValue("@name", pstrName)
                Return CInt(lobjExist.ExecuteScalar()) > 0
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in DoesObjectExist : " & pstrName & " : " & ex.Message)
            Return False
        End Try
    End Function

    Public Overloads Shared Function ExecuteInsertQuery(ByRef pobjConnection As SqlConnection, ByVal pstrInsertQuery As String) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing, True)
    End Function

    ''' <summary>
    ''' Runs the statement on pobjCommand, or on a new command of the connection when it is Nothing.
    ''' A failure is logged and returns False; pblnLogQuery also writes the failed statement.
    ''' </summary>
    Public Overloads Shared Function ExecuteInsertQuery(ByRef pobjConnection As SqlConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SqlCommand, Optional ByVal pblnLogQuery As Boolean = True) As Boolean
        Try
            SyncLock pobjConnection
                Dim lobjInsertTable As SqlCommand = If(pobjCommand Is Nothing, pobjConnection.CreateCommand, pobjCommand)
                lobjInsertTable.CommandText = pstrInsertQuery
                lobjInsertTable.ExecuteNonQuery()
            End SyncLock
            Return True
        Catch ex As Exception
            If pblnLogQuery Then Logger.WriteLog("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Logger.WriteLog("Error in ExecuteInsertQuery : " & ex.Message)
            Return False
        End Try
    End Function

    Public Overloads Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SqlConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SqlCommand) As Boolean
        Return ExecuteInsertQuery(pobjConnection, pstrUpdateQuery, pobjCommand, True)
    End Function

    ''' <summary>
    ''' The highest value of the column, 0 for an empty table and -1 on error.
    ''' </summary>
    Public Overloads Shared Function GetMaxId(ByRef pobjConnection As SqlConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Try
            SyncLock pobjConnection
                Using lobjGetMaxId As SqlCommand = pobjConnection.CreateCommand
                    lobjGetMaxId.CommandText = "SELECT MAX(" & pstrColumnName & ") FROM " & pstrTableName
                    Dim lobjResult As Object = lobjGetMaxId.ExecuteScalar()
                    If lobjResult Is Nothing OrElse lobjResult Is DBNull.Value Then Return 0
                    Return CInt(lobjResult)
                End Using
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxId : " & ex.Message)
            Return -1
        End Try
    End Function

End Class
