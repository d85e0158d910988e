''' <summary>
''' Sorts list view items by the text of one column, in ascending text order.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer

    Private ReadOnly mintColumn As Integer

    Public Sub New(ByVal pintColumn As Integer)
        mintColumn = pintColumn
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Return String.Compare(CType(x, ListViewItem).SubItems(mintColumn).Text, CType(y, ListViewItem).SubItems(mintColumn).Text)
    End Function
End Class
