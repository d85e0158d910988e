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

    ''' <summary>
    ''' A client typed that is not in the drop-down is picked by its whole back office id, not by
    ''' the first listed client whose id starts with it.
    ''' </summary>
    <Fact>
    Public Sub ATypedClientOutsideTheListIsPickedByItsWholeId()
        Dim lobjShort As New UserDetails With {.UserId = 7, .LoginId = "ravi", .BackOfficeId = "AB1"}
        Dim lobjLong As New UserDetails With {.UserId = 8, .LoginId = "meena", .BackOfficeId = "AB12"}
        GetType(LoginBackOfficeIdControl.User).GetField("mdctUsers", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing,
            New Dictionary(Of Long, UserDetails) From {{7, lobjShort}, {8, lobjLong}})
        Using lctlBackOffice As New LoginBackOfficeIdControl.BackOffice
            Dim lobjLogin As UtilitiesHelper.UtilityLoginDetails = UtilitiesHelper.UtilityLoginDetails.GETInstance
            lobjLogin.UserType = CStr(Constants.UserBean.USER_TYPE_NORMAL) : lobjLogin.HasSubUsers = True : lobjLogin.NumberOfSubUsers = 1
            lobjLogin.SubUserBackOfficeIds = {"AB12"} : lobjLogin.SubUserDetailsForSmartSearch = {lobjLong}
            lctlBackOffice.LoginDetails = lobjLogin
            lctlBackOffice.SetTxtBackOfficeId = "ab1"
            Assert.Equal("AB1", lctlBackOffice.SubUserBackOfficeId)
        End Using
    End Sub

End Class
