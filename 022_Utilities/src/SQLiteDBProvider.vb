' Implements IDBProvider over one shared SQLite file connection. ConnectTo records the folder and
' the database name and ignores the user and password arguments. OpenConnection builds the file
' path from these values and opens the connection, or reuses it while it is Open; CloseConnection
' closes it and clears the field. Both methods hold the same lock. GetListOfTables opens the
' connection on demand and reads table names from the schema table. Failures are logged and turned
' into False or an empty list.
Imports Infrastructure
Imports System.Data
Imports Finisar.SQLite
Public Class SQLiteDBProvider
    Implements IDBProvider

#Region "Private Members"

    Private mstrDatabasePath As String
    Private mstrDataSource As String

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Holds the single shared connection: Nothing until the first successful open, and Nothing
    ''' again after close.
    ''' </summary>
    Private mobjConnection As Finisar.SQLite.SQLiteConnection
    Private mobjLockObject As New Object()

    ''' <summary>
    ''' The constructor is private, so code outside this class cannot create an instance with New.
    ''' </summary>
    Private Sub New()

    End Sub

#End Region

#Region "IDBProvider Methods"

    Public ReadOnly Property GetConnection() As System.Data.IDbConnection Implements IDBProvider.GetConnection
        Get
            Return mobjConnection
        End Get
    End Property

    ''' <summary>
    ''' Only the folder and the database name are kept, and nothing connects until OpenConnection
    ''' runs.
    ''' </summary>
    Public Sub ConnectTo(ByVal pstrDataBasePathOrInstanceName As String, ByVal pstrDataSource As String, Optional ByVal pstrDatabaseUserName As String = "", Optional ByVal pstrDatabasePassword As String = "") Implements IDBProvider.ConnectTo
        mstrDatabasePath = pstrDataBasePathOrInstanceName
        mstrDataSource = pstrDataSource
    End Sub

    Public Function OpenConnection() As Boolean Implements IDBProvider.OpenConnection
        Dim retval As Boolean = False
        Try
            SyncLock mobjLockObject
                ' Any state other than Open gets a brand-new connection object rather than a
                ' reopen.
                If mobjConnection Is Nothing OrElse mobjConnection.State <> ConnectionState.Open Then
                    mobjConnection = New SQLiteConnection()
                    ' The file is the folder plus the name plus .db; for example, folder C:\Data
                    ' and name Trade give C:\Data\Trade.db. New=False opens an existing file
                    ' instead of creating one, and Synchronous=False turns off synchronous writes.
                    mobjConnection.ConnectionString = "Data Source=" + mstrDatabasePath + "\" + mstrDataSource + ".db;New=False;Compress=True;Synchronous=False"
                    mobjConnection.Open()
                    retval = True
                Else
                    retval = True
                End If
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in SQLiteDBProvider Open Connection .DataSource = " + mstrDataSource + "   Exception = " + ex.Message.ToString)
            Logger.WriteLog("Error in SQLiteDBProvider Open Connection .DataSource = " + mstrDataSource + "   Exception = " + ex.StackTrace.ToString)
            retval = False
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Returns True only if an existing connection that was not Closed was closed here.
    ''' </summary>
    Public Function CloseConnection() As Boolean Implements IDBProvider.CloseConnection
        Try
            SyncLock mobjLockObject
                If mobjConnection IsNot Nothing Then
                    If mobjConnection.State <> ConnectionState.Closed Then
                        mobjConnection.Close()
                        ' Clearing the field forces the next OpenConnection to build a fresh
                        ' connection.
                        mobjConnection = Nothing
                        Return True
                    End If
                End If
                Return False
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in SQLiteDBProvider Close Connection .DataSource = " + mstrDataSource + "   Exception = " + ex.Message.ToString)
            Logger.WriteLog("Error in SQLiteDBProvider Close Connection .DataSource = " + mstrDataSource + "   Exception = " + ex.StackTrace.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The connection stays open afterwards and only the reader is closed. A failed open yields an
    ''' empty list.
    ''' </summary>
    Public Function GetListOfTables() As List(Of String) Implements IDBProvider.GetListOfTables
        Dim lstTableNames As New List(Of String)
        Dim cmdSearch As IDbCommand = Nothing
        Dim dr As IDataReader = Nothing
        Try
            If Me.OpenConnection Then
                cmdSearch = Me.GetConnection.CreateCommand
                cmdSearch.CommandType = CommandType.Text
                cmdSearch.CommandTimeout = 90
                ' sqlite_master rows with type 'table' are the tables, returned sorted by name.
                cmdSearch.CommandText = "Select Name from Sqlite_master Where Type ='table' Order By Name"
                dr = cmdSearch.ExecuteReader
                While dr.Read
                    lstTableNames.Add(dr.GetString(0))
                End While
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SQLiteDBProvider GetListOfTables " + ex.Message.ToString)
            Logger.WriteLog("Error in SQLiteDBProvider GetListOfTables " + ex.StackTrace.ToString)
        Finally
            If Not dr Is Nothing Then
                dr.Close()
                dr = Nothing
            End If
        End Try
        Return lstTableNames
    End Function

    ''' <summary>
    ''' This is the SQLite null-replacement function, padded with spaces so it can be spliced
    ''' between SQL tokens.
    ''' </summary>
    Public ReadOnly Property IsNull As String Implements IDBProvider.IsNull
        Get
            Return " IFNULL "
        End Get
    End Property

#End Region

End Class
