''' <summary>
''' The users the back-office picker searches: ZALRORO.User's reads of Users.txt, under the name the
''' picker and the terminal use. Every new User shares the cache that InitializeUserCollection loads.
''' </summary>
Public Class User
    Inherits ZALRORO.User

    Private Shared mdctUsers As Dictionary(Of Long, Utilities.UserDetails)

    ''' <summary>
    ''' The most users the picker's drop-down lists, from the terminal's settings.
    ''' </summary>
    Public Shared Property MaxUsersInDropDown As Long

    ''' <summary>
    ''' The back office ids of the institutional clients of the login (LoginDetails), whose orders
    ''' the order entry marks institutional.
    ''' </summary>
    Public Shared ReadOnly Property mobjInstClient As List(Of String)
        Get
            If LoginDetails Is Nothing OrElse LoginDetails.InstitutionalClients Is Nothing Then Return New List(Of String)
            Return LoginDetails.InstitutionalClients.Select(Function(lobjClient) lobjClient.BackOfficeId).ToList()
        End Get
    End Property

    Public Sub New()
        dctUserColl = mdctUsers
    End Sub

    ''' <summary>
    ''' Loads Users.txt into the shared cache, up to the number of users the picker may cache
    ''' (BackOffice.AllowedMaxUsers).
    ''' </summary>
    Public Shared Sub InitializeUserCollection()
        Dim lobjUsers As New User
        lobjUsers.MaxUserInColl = BackOffice.AllowedMaxUsers
        mdctUsers = lobjUsers.dctUserColl
    End Sub

    ''' <summary>
    ''' The distinct participant (broker) codes of the cached users with this login id: the brokers
    ''' a DMA user places orders through.
    ''' </summary>
    Public Shared Function GetDistinctBrokerCodesForDMAUser(ByVal pstrLoginId As String) As String()
        If mdctUsers Is Nothing Then Return New String() {}
        Return (From lobjUser In mdctUsers.Values
                Where lobjUser.LoginId IsNot Nothing AndAlso lobjUser.LoginId.Trim.ToUpper = pstrLoginId AndAlso Not String.IsNullOrEmpty(lobjUser.ParticipantCode)
                Select lobjUser.ParticipantCode Distinct).ToArray()
    End Function
End Class
