' Adds a Group string to SecurityBase; the private constructor blocks construction from outside
' the class.
Imports SQLite.NET

Public Class BSEEGR
    Inherits Utilities.SecurityBase

    Private Sub New()


    End Sub

    ''' <summary>
    ''' The brackets let the keyword Group serve as the property name.
    ''' </summary>
    Public Property [Group] As String

End Class
