''''''''''''''''''''''''''''''''''''''''''''
''Description: For screens with New option.
''''''''''''''''''''''''''''''''''''''''''''
Public Class ScreenIdsSQL
    Inherits ListViewItem

    ''' <summary>
    ''' Backing fields for ScreenId and ScreenName; the constructor fills both directly.
    ''' </summary>
    Private mlngScreenId As Long, mstrScreenName As String

    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal value As Long)
            Me.mlngScreenId = value
        End Set
    End Property

    Public Property ScreenName() As String
        Get
            Return mstrScreenName
        End Get
        Set(ByVal value As String)
            mstrScreenName = value
        End Set
    End Property

    Public Sub New(ByVal pScreenId As Long, ByVal pScreenName As String)
        Me.mlngScreenId = pScreenId
        Me.mstrScreenName = pScreenName

        ' Setting the ListViewItem text makes the list show the screen name; later assignments
        ' through ScreenName change only the field, not the displayed Text.
        Me.Text = mstrScreenName
    End Sub

End Class
