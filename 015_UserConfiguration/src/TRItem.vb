''' <summary>
''' Pairs an identifier with a display name, both fixed at construction and exposed only through
''' read-only properties.
''' </summary>
Public Class TRItem
    Private mstrName As String
    Private mstrID As String

    ''' <summary>
    ''' Note the argument order: ID first, then name.
    ''' </summary>
    Public Sub New(ByVal pstrID As String, ByVal pstrName As String)
        mstrID = pstrID
        mstrName = pstrName
    End Sub

    Public ReadOnly Property Text() As String
        Get
            Text = mstrName
        End Get
    End Property

    Public ReadOnly Property ID() As String
        Get
            ID = mstrID
        End Get
    End Property
End Class
