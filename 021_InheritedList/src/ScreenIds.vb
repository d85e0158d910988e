' Holds a screen's numeric id and name as a list view item, so the list shows the name while each
' row keeps its id.
Imports CommonBuilder
Imports NbrConstants

Public Class ScreenIds
    Inherits ListViewItem
    Private mlngScreenId As Long
    Private mstrScreenName As String

    Property ScreenId() As Long
        Get
            Return mlngScreenId
        End Get
        Set(ByVal Value As Long)
            mlngScreenId = Value
        End Set
    End Property

    Property ScreenName() As String
        Get
            Return mstrScreenName
        End Get
        Set(ByVal Value As String)
            mstrScreenName = Value
        End Set
    End Property
    Public Sub New(ByVal pScreenId As Long, ByVal pScreenName As String)
        mlngScreenId = pScreenId
        mstrScreenName = pScreenName
        ' Text is copied from the name only here, so setting ScreenName later leaves the shown
        ' text unchanged.
        Me.Text = mstrScreenName
    End Sub

End Class
