' Implements IDBProvider over one shared SQL Server connection. ConnectTo only records the
' instance, database and credentials; OpenConnection later builds the connection string from them
' and opens the connection, or reuses it while it is still Open; CloseConnection closes it and
' clears the field. Both methods take the same lock, so threads do not race on the connection
' field. GetListOfTables opens the connection on demand and reads the user table names. IsNull
' gives callers the null-replacement function text to place in SQL. Errors are logged and returned
' as False or an empty list rather than thrown.
Imports Infrastructure
Imports System.Data
Imports System.Data.SqlClient
Public Class SQLDBProvider
    Implements IDBProvider

#Region "Private Members"

    ''' <summary>
    ''' These four values are set by ConnectTo and read only when OpenConnection builds the
    ''' connection string.
    ''' </summary>
    Private mstrDataBasePathOrInstanceName As String
    Private mstrDataSource As String
    Private mstrUserName As String
    Private mstrPassword As String

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Holds the single connection that every caller shares. It is Nothing until the first
    ''' successful open, and it is set back to Nothing on close.
    ''' </summary>
    Private mobjConnection As SqlConnection
    Private mobjLockObject As New Object()

    ''' <summary>
    ''' The constructor is private, so code outside this class cannot create an instance with New.
    ''' </summary>
    Private Sub New()

    End Sub

#End Region

#Region "IDBProvider Methods"

    ''' <summary>
    ''' Returns whatever connection is current, which may be Nothing before OpenConnection succeeds
    ''' or after CloseConnection.
    ''' </summary>
    Public ReadOnly Property GetConnection() As System.Data.IDbConnection Implements IDBProvider.GetConnection
        Get
            Return mobjConnection
        End Get
    End Property

    ''' <summary>
    ''' Only stores the arguments. A connection that is already open keeps its old settings until it
    ''' is closed or leaves the Open state.
    ''' </summary>
    Public Sub ConnectTo(ByVal pstrDataBasePathOrInstanceName As String, ByVal pstrDataSource As String, Optional ByVal pstrDatabaseUserName As String = "", Optional ByVal pstrDatabasePassword As String = "") Implements IDBProvider.ConnectTo
        mstrDataBasePathOrInstanceName = pstrDataBasePathOrInstanceName
        mstrDataSource = pstrDataSource
        mstrUserName = pstrDatabaseUserName
        mstrPassword = pstrDatabasePassword
    End Sub

    Public Function OpenConnection() As Boolean Implements IDBProvider.OpenConnection
        Dim retval As Boolean = False
        Try
            SyncLock mobjLockObject
                ' A connection in any state other than Open is replaced by a new object rather
                ' than reopened.
                If mobjConnection Is Nothing OrElse mobjConnection.State <> ConnectionState.Open Then
                    mobjConnection = New SqlConnection()
                    ' The .\ prefix points at a named instance on the local machine and uses SQL
                    ' authentication. For example, instance SQLEXPRESS and database Trade give
                    ' Server=.\SQLEXPRESS;Database= Trade;...
                    mobjConnection.ConnectionString = "Server=.\" + mstrDataBasePathOrInstanceName + ";Database= " + mstrDataSource + "; User Id =" + mstrUserName + ";password =" + mstrPassword + "; Trusted_Connection=False;"
                    mobjConnection.Open()
                    retval = True
                Else
                    ' The connection is already open, so this reports success without touching it.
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
    ''' Returns True only when an existing connection that was not Closed gets closed; a Nothing or
    ''' already closed connection gives False.
    ''' </summary>
    Public Function CloseConnection() As Boolean Implements IDBProvider.CloseConnection
        Try
            SyncLock mobjLockObject
                If mobjConnection IsNot Nothing Then
                    If mobjConnection.State <> ConnectionState.Closed Then
                        mobjConnection.Close()
                        ' Clearing the field makes the next OpenConnection build a fresh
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
    ''' Leaves the connection open after it returns; only the reader is closed, in Finally. If the
    ''' open fails the list is empty, and an error partway through the read returns the names
    ''' gathered so far.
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
                ' xtype 'U' limits the sysobjects catalog to user tables, sorted by name.
                cmdSearch.CommandText = "Select Name from sysobjects Where xtype = 'U' Order By Name"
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
    ''' Callers splice this text into SQL; the spaces on both sides let it sit between other tokens.
    ''' </summary>
    Public ReadOnly Property IsNull As String Implements IDBProvider.IsNull
        Get
            Return " ISNULL "
        End Get
    End Property

#End Region

End Class
