Namespace UtilitiesHelper
    ''' <summary>
    ''' The script lookups of UtilityScript on the SQL Server Express masters database: the same
    ''' queries, on its own connection.
    ''' </summary>
    <Serializable()> _
    Public Class UtilityScritSql
        Inherits UtilityScript

        Public Shared Shadows MastersConnection As IDbConnection
        Private Shared mobjSqlInstance As UtilityScritSql

        Private Sub New()
        End Sub

        Public Shared Shadows ReadOnly Property GetInstance() As UtilityScritSql
            Get
                If mobjSqlInstance Is Nothing Then
                    mobjSqlInstance = New UtilityScritSql()
                End If
                Return mobjSqlInstance
            End Get
        End Property

        ''' <summary>Opens the masters connection again when it is set and closed.</summary>
        Public Overrides Function ConnectMasters() As Boolean
            If MastersConnection Is Nothing Then Return False
            If MastersConnection.State <> ConnectionState.Open Then MastersConnection.Open()
            Return MastersConnection.State = ConnectionState.Open
        End Function

        Public Overrides Sub DisConnectMasters()
            If MastersConnection IsNot Nothing Then MastersConnection.Close()
        End Sub

        Protected Overrides ReadOnly Property Connection() As IDbConnection
            Get
                Return MastersConnection
            End Get
        End Property
    End Class
End Namespace
