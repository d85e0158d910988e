''' <summary>
''' A typed list of IScript objects built on CollectionBase, adding by reference and reading or
''' removing by zero-based index. Membership is judged by matching ExchangeId, MarketId and Id
''' rather than by object identity.
''' </summary>
<Serializable()> Public Class ScriptCollection
    Inherits CollectionBase
    Public Sub Add(ByVal pobjScript As IScript)
        List.Add(pobjScript)
    End Sub
    Public Function Item(ByVal pintId As Integer) As IScript
        Return CType(List.Item(pintId), IScript)
    End Function
    Public Sub Remove(ByVal pintId As Integer)
        ' An out-of-range index is ignored here rather than raising an error, unlike Item.
        If pintId >= 0 AndAlso pintId < List.Count Then
            List.RemoveAt(pintId)
        End If
    End Sub
    Public Function Contains(ByVal pobjScrip As IScript) As Boolean
        ' A Nothing argument returns False without scanning the list.
        If Not IsNothing(pobjScrip) Then
            Dim objScript As IScript
            For Each objScript In Me
                If pobjScrip.ExchangeId = objScript.ExchangeId AndAlso _
                    pobjScrip.MarketId = objScript.MarketId AndAlso _
pobjScrip.Id = objScript.Id Then
                    Return True
                End If
            Next
            Return False
        Else
            Return False
        End If
    End Function
End Class
