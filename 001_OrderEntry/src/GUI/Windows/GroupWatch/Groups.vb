
    ''' <summary>
    ''' Wraps a group's numeric id and name in a list view row: the constructor stores both and
    ''' shows the name as the row text, so a selected item gives back its id.
    ''' </summary>
    Public Class Groups
        Inherits System.Windows.Forms.ListViewItem

        private mlngId	As Long
        private mstrName As String
        
        Public ReadOnly Property Id() As Long
            Get
                 Return mlngId
            End Get
        End Property
    
        Public ReadOnly Property GName() As String
            Get
                  Return mstrName
            End Get
        End Property
    
       Public Sub New (pintGroupId As Long, pstrGroupName As String)
          mlngId				= pintGroupId
          mstrName				= pstrGroupName
          ' The row text is copied once here, so GName keeps the constructor's name even if Text
          ' is later changed.
          Me.Text				= mstrName
       End Sub

   End Class
