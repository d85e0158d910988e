Namespace UtilitiesHelper
    ''' <summary>
    ''' The connection settings of the session (server, proxy, secure HTTP) and the login key and
    ''' thick-client parameters that every request to the server carries; one shared instance.
    ''' </summary>
    <Serializable()> _
    Public Class UtilityConnParameters

        Private Shared mobjInstance As UtilityConnParameters

        Public Property SERVER As String
        Public Property PROXYSERVER As String
        Public Property PROXYPORT As Integer
        Public Property PROXYSOCKSPORT As Integer
        Public Property PROXYUSER As String
        Public Property PROXYPASSWORD As String
        Public Property UserSecureHTTP As Boolean
        Public Property UserId As Integer
        Public Property LoginKeyName As String
        Public Property LoginKeyValue As String
        Public Property ThickClientParameter As String
        Public Property ThickClientValue As String

        Private Sub New()
        End Sub

        Public Shared Function GetInstance() As UtilityConnParameters
            If mobjInstance Is Nothing Then
                mobjInstance = New UtilityConnParameters()
            End If
            Return mobjInstance
        End Function

    End Class
End Namespace
