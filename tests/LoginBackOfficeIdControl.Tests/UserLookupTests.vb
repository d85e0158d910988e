Imports Xunit
Imports Utilities

Public Class UserLookupTests

    ''' <summary>
    ''' The picker finds a client by back office id whatever its case and spaces, and hands the
    ''' users a search finds on through SearchedUsers.
    ''' </summary>
    <Fact>
    Public Sub BackOfficeIdLookupIgnoresCaseAndSearchResultsArriveByEvent()
        Dim lobjUser As New LoginBackOfficeIdControl.User
        lobjUser.dctUserColl = New Dictionary(Of Long, UserDetails) From {
            {7, New UserDetails With {.UserId = 7, .LoginId = "ravi", .BackOfficeId = "AB12", .FirstName = "Ravi", .LastName = "Shah"}},
            {8, New UserDetails With {.UserId = 8, .LoginId = "meena", .BackOfficeId = "CD34", .FirstName = "Meena", .LastName = "Rao"}}}

        Assert.Equal(8, lobjUser.GetDataWithBackOfficeId(" cd34 ").UserId)
        Assert.Null(lobjUser.GetDataWithBackOfficeId("ZZ99"))

        Dim lobjFound() As UserDetails = Nothing
        AddHandler lobjUser.SearchedUsers, Sub(pobjUsers) lobjFound = pobjUsers
        lobjUser.FetchUsersForLinq("Sh")
        Assert.Equal({7}, lobjFound.Select(Function(u) u.UserId).ToArray())
    End Sub

    ''' <summary>
    ''' The terminal's search settings choose the fields the typed text is matched on.
    ''' </summary>
    <Fact>
    Public Sub TheSearchSettingsChooseTheFieldsMatched()
        Dim lobjUser As New LoginBackOfficeIdControl.User
        lobjUser.dctUserColl = New Dictionary(Of Long, UserDetails) From {
            {7, New UserDetails With {.UserId = 7, .LoginId = "ravi", .BackOfficeId = "AB12", .FirstName = "Ravi", .LastName = "Shah"}},
            {8, New UserDetails With {.UserId = 8, .LoginId = "Shanti", .BackOfficeId = "CD34", .FirstName = "Meena", .LastName = "Rao"}}}
        Try
            LoginBackOfficeIdControl.User.SearchByLastName = False
            Assert.Equal({8}, lobjUser.FetchUsersForLinq("Sh").Select(Function(u) u.UserId).ToArray())
            LoginBackOfficeIdControl.User.SearchByLoginId = False
            Assert.Empty(lobjUser.FetchUsersForLinq("Sh"))
        Finally
            LoginBackOfficeIdControl.User.SearchByLastName = True
            LoginBackOfficeIdControl.User.SearchByLoginId = True
        End Try
    End Sub

End Class
