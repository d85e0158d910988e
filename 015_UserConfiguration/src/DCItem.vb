''' <summary>
''' Pairs an ID with a name, both fixed at construction and read-only after, with the name exposed
''' as Text.
''' </summary>
Public Class DCItem
    Private mstrName As String
    Private mstrID As String
    ''' <summary>
    ''' The ID comes first and the name second; swapping them silently exchanges Text and ID.
    ''' </summary>
    Public Sub New(ByVal pstrID As String, ByVal pstrName As String)
        mstrID = pstrID
        mstrName = pstrName
    End Sub
    Public ReadOnly Property Text() As String
        Get
            Return mstrName
        End Get
    End Property
    Public ReadOnly Property ID() As String
        Get
            Return mstrID
        End Get
    End Property
End Class
