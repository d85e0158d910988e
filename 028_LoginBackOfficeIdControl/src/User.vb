''' <summary>
''' The users the back-office picker searches: ZALRORO.User's reads of Users.txt, under the name the
''' picker and the terminal use.
''' </summary>
Public Class User
    Inherits ZALRORO.User
End Class
