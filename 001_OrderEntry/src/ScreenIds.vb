''' <summary>
''' A list view row that holds a screen's numeric id and name and shows the name as the row's text.
''' </summary>
Public Class ScreenIds
    Inherits ListViewItem

    Private mlngScreenId As Long
    Private mstrScreenName As String

    Public Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal value As Long)
            mlngScreenId = value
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

        mlngScreenId = pScreenId
        mstrScreenName = pScreenName

        ' Text is copied only here, so later ScreenName assignments leave the displayed label
        ' unchanged.
        Me.Text = mstrScreenName
    End Sub
End Class
