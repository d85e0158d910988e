' Holds loaded MarketWatch objects in a CollectionBase list and adds lookups by id and by name.
' Lookups scan the list in order and act on the first match. Add does not reject duplicate ids, so
' only the earliest entry with a given id is found or removed.
#Region "Namespace"
Namespace LocalMarketWatch
#End Region

    ''' <summary>
    ''' Represents a Collection of MarketWatch.
    ''' </summary>
    Public Class MarketWatchCollection
        Inherits CollectionBase

#Region "Collection interface methods"
        ''' <summary>
        ''' Indexed by market watch id, not by position. collection(7) returns the first entry whose
        ''' Id is 7, or Nothing when none matches or the list is empty.
        ''' </summary>
        Default Public ReadOnly Property MarketWatch(ByVal pintMarketWatchId As Integer) As MarketWatch
            Get
                If List.Count > 0 Then
                    Dim lobjMarketWatch As MarketWatch
                    For introw As Integer = 0 To List.Count - 1
                        lobjMarketWatch = CType(List(introw), MarketWatch)
                        If pintMarketWatchId = lobjMarketWatch.Id Then
                            Return lobjMarketWatch
                        End If
                    Next
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Uses List.Contains, which compares with Equals. MarketWatch does not override Equals, so
        ''' only the same instance matches, not another object with the same Id.
        ''' </summary>
        Public Function Contains(ByVal pobjMarketWatch As MarketWatch) As Boolean
            Return List.Contains(pobjMarketWatch)
        End Function

        Public Function Contains(ByVal pintMarketWatchId As Integer) As Boolean
            If List.Count > 0 Then
                Dim lobjMarketWatch As MarketWatch
                For introw As Integer = 0 To List.Count - 1
                    lobjMarketWatch = CType(List(introw), MarketWatch)
                    If pintMarketWatchId = lobjMarketWatch.Id Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        ''' <summary>
        ''' Compares names with the = operator. In VB comparison a Nothing name equals an empty
        ''' string.
        ''' </summary>
        Public Function Contains(ByVal pstrMarketWatchName As String) As Boolean
            If List.Count > 0 Then
                Dim lobjMarketWatch As MarketWatch
                For introw As Integer = 0 To List.Count - 1
                    lobjMarketWatch = CType(List(introw), MarketWatch)
                    If pstrMarketWatchName = lobjMarketWatch.Name Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        ''' <summary>
        ''' List.Add returns the new item's index, which is never negative, so this yields True
        ''' unless Add throws. No duplicate check is made.
        ''' </summary>
        Public Function Add(ByVal pobjMarketWatch As MarketWatch) As Boolean
            Return (List.Add(pobjMarketWatch) >= 0)
        End Function

        Public Sub Remove(ByVal pobjMarketWatch As MarketWatch)
            List.Remove(pobjMarketWatch)
        End Sub

        ''' <summary>
        ''' Returns right after the first removal because removing shifts later items down, which
        ''' would leave the For bounds stale. An unknown id removes nothing.
        ''' </summary>
        Public Sub Remove(ByVal pintMarketWatchId As Integer)
            If List.Count > 0 Then
                Dim lobjMarketWatch As MarketWatch
                For introw As Integer = 0 To List.Count - 1
                    lobjMarketWatch = CType(List(introw), MarketWatch)
                    If pintMarketWatchId = lobjMarketWatch.Id Then
                        List.Remove(lobjMarketWatch)
                        Return
                    End If
                Next
            End If
        End Sub

#End Region
    End Class

End Namespace
