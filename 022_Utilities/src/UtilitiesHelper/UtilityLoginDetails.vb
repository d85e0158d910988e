' Keeps one process-wide record of the signed-in user, with their sub-users, institutional clients
' and brokers, created on first request and never replaced, so every reader sees the same values.
Namespace UtilitiesHelper
    ''' <summary>
    ''' What the login answer carries for the signed-in user, shared by every part of the program
    ''' through GETInstance; the login and the sub-user load fill it.
    ''' </summary>
    <Serializable()> _
    Public Class UtilityLoginDetails

        ''' <summary>
        ''' Stays Nothing until the first GETInstance call; from then on each call returns this same
        ''' object.
        ''' </summary>
        Private Shared mobjInstance As UtilityLoginDetails

        Public Property UserId As Integer
        Public Property UserLoginId As String
        Public Property UserType As String
        Public Property UserBackOfficeId As String
        Public Property LoginKey As String
        Public Property LoginKeyValue As String
        Public Property LoginDone As Boolean
        Public Property MTMAdmin As String
        Public Property InstitutionalClient As Boolean
        ''' <summary>
        ''' Starts as an empty string, unlike the other string properties, which stay Nothing until
        ''' set.
        ''' </summary>
        Public Property DefaultMWID As String = ""
        Public Property HasSubUsers As Boolean
        Public Property NumberOfSubUsers As Integer
        Public Property SubUserIds As String()
        Public Property SubUserLoginIds As String()
        Public Property SubUserBackOfficeIds As String()
        Public Property SubUserDetailsForSmartSearch As UserDetails()
        Public Property InstitutionalClients As UserDetails()
        Public Property DMA_Brokers As String()

        ''' <summary>
        ''' Private, so GETInstance is the only way to obtain an instance.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared Function GETInstance() As UtilityLoginDetails
            If mobjInstance Is Nothing Then
                mobjInstance = New UtilityLoginDetails()
            End If
            Return mobjInstance
        End Function

    End Class
End Namespace
