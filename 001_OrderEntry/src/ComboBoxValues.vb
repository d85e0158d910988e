''' <summary>
''' Pairs a name with an integer id; ToString returns only the name, so anything listing these
''' objects as text shows the name while the id stays available.
''' </summary>
Public Class ComboBoxValues

    Private mstrName As String

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    Private mintId As Integer
    Public Property Id() As Integer
        Get
            Return mintId
        End Get
        Set(ByVal Value As Integer)
            mintId = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores both values as given, without any checks.
    ''' </summary>
    Public Sub New(ByVal pstrName As String, ByVal pintID As Integer)
        mstrName = pstrName
        mintId = pintID
    End Sub

    Public Overrides Function ToString() As String
        Return CStr(mstrName)
    End Function
End Class
