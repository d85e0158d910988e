''' <summary>
''' Enumerations of the configuration screens. A user/profile level goes to the server as its
''' number: 1 for a user, 2 for a profile, as the rights and limits screens send it.
''' </summary>
Public Class Enumerations
    Public Enum UserProfileLevel
        UserProfileLevelUser = 1
        UserProfileLevelProfile = 2
    End Enum
End Class
