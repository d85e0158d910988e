''' <summary>
''' Implements IDBProvider without a database. ConnectTo ignores its arguments, OpenConnection
''' always reports failure, and CloseConnection always reports success. GetConnection and
''' GetListOfTables return Nothing, and IsNull returns an empty string.
''' </summary>
Public Class UnknownDBProvider
    Implements IDBProvider

    ''' <summary>
    ''' Declared Friend, so only code in the same assembly can create it.
    ''' </summary>
    Friend Sub New()

    End Sub

#Region "IDBProvider Methods"

    Public Function CloseConnection() As Boolean Implements IDBProvider.CloseConnection
        Return True
    End Function

    Public Sub ConnectTo(ByVal pstrDataBasePathOrInstanceName As String, ByVal pstrDataSource As String, Optional ByVal pstrDatabaseUserName As String = "", Optional ByVal pstrDatabasePassword As String = "") Implements IDBProvider.ConnectTo

    End Sub

    Public ReadOnly Property GetConnection() As System.Data.IDbConnection Implements IDBProvider.GetConnection
        Get
            Return Nothing
        End Get
    End Property

    Public Function OpenConnection() As Boolean Implements IDBProvider.OpenConnection
        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing rather than an empty list, so callers must check before they iterate.
    ''' </summary>
    Public Function GetListOfTables() As System.Collections.Generic.List(Of String) Implements IDBProvider.GetListOfTables
        Return Nothing
    End Function

    Public ReadOnly Property IsNull As String Implements IDBProvider.IsNull
        Get
            Return ""
        End Get
    End Property

#End Region

End Class
