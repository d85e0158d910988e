Imports System.Data.SqlClient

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
                pobjConnection = New SqlConnection("Server=.\" & pstrInstanceName & ";Database=" & pstrDatabaseName & ";Integrated Security=True")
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

End Class
