''' <summary>
''' Holds ColorInfo objects in a typed list, answers whether any has a given ID, and builds a new
''' collection of those whose FormId matches.
''' </summary>
Public Class ColorInfoCollection
    Inherits CollectionBase

    Public Sub Add(ByVal pobjColorInfo As ColorInfo)
        List.Add(pobjColorInfo)
    End Sub

    Public Function Contains(ByVal pintId As Integer) As Boolean
        Dim intIndex As Integer
        For intIndex = 0 To List.Count - 1
            ' A linear scan that stops at the first match; an empty collection returns False.
            If DirectCast(List.Item(intIndex), ColorInfo).ID = pintId Then
                Return True
            End If
        Next intIndex
        Return False
    End Function

    Public Function GetInfo(ByVal pintFormId As Integer) As ColorInfoCollection
        Dim objNewInfo As New ColorInfoCollection
        Dim intIndex As Integer
        For intIndex = 0 To List.Count - 1
            ' Matches keep their original order, and the result is an empty collection, not
            ' Nothing, when none match.
            If DirectCast(List.Item(intIndex), ColorInfo).FormId = pintFormId Then
                objNewInfo.Add(DirectCast(List.Item(intIndex), ColorInfo))
            End If
        Next intIndex
        Return objNewInfo
    End Function

End Class
