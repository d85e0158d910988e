' Holds MarketWatchToken objects in a CollectionBase list and finds them by linear scans that
' match on Id, on LegId with Token and RowNumber, or on LegId with exchange and segment values.
' Every lookup walks the list from index 0 and stops at the first match, so when duplicates exist
' the earliest added entry wins. Both Add overloads append without checking for duplicates, so
' callers that need uniqueness must test with a Contains overload first. On an empty list each
' lookup returns Nothing or False.
Namespace LocalMarketWatch
Public Class MarketWatchTokensCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Returns the first token whose Id equals pintId, or Nothing when none matches; being private,
    ''' it can only be used from inside this class.
    ''' </summary>
    Private ReadOnly Property MarketWatchToken(ByVal pintId As Integer) As MarketWatchToken
        Get
            Dim objMWToken As MarketWatchToken

            If List.Count > 0 Then
                For intCount As Integer = 0 To List.Count - 1
                    objMWToken = CType(List(intCount), MarketWatchToken)

                    If pintId = objMWToken.Id Then
                        Return objMWToken
                    End If
                Next
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Matches only when LegId, Token and RowNumber all agree; for example, a token with LegId 1,
    ''' Token 500 and RowNumber 3 is found by (1, 500, 3) but not by (1, 500, 4).
    ''' </summary>
    Public ReadOnly Property MarketWatchToken(ByVal pintLegId As Integer, ByVal pintToken As Integer, ByVal pintRowNo As Integer) As MarketWatchToken
        Get
            Dim objMWToken As MarketWatchToken

            If List.Count > 0 Then
                For intCount As Integer = 0 To List.Count - 1
                    objMWToken = CType(List(intCount), MarketWatchToken)

                    If pintLegId = objMWToken.LegId AndAlso pintToken = objMWToken.Token AndAlso pintRowNo = objMWToken.RowNumber Then
                        Return objMWToken
                    End If
                Next
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the list, which compares elements with their Equals method.
    ''' </summary>
    Public Function Contains(ByVal pobjToken As MarketWatchToken) As Boolean

        Return (List.Contains(pobjToken))

    End Function

    Public Function Contains(ByVal pintId As Integer) As Boolean
        Dim objMWToken As MarketWatchToken

        If List.Count > 0 Then
            For intCount As Integer = 0 To List.Count - 1
                objMWToken = CType(List(intCount), MarketWatchToken)
                If pintId = objMWToken.Id Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Ignores Token and Id, so any entry that shares the leg and row counts as present.
    ''' </summary>
    Public Function Contains(ByVal pintLegId As Integer, ByVal pintRowNumber As Integer) As Boolean
        Dim objMWToken As MarketWatchToken

        If List.Count > 0 Then
            For intCount As Integer = 0 To List.Count - 1
                objMWToken = CType(List(intCount), MarketWatchToken)
                If pintLegId = objMWToken.LegId AndAlso pintRowNumber = objMWToken.RowNumber Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' The Long argument is compared against each token's Id, which is widened to Long for the
    ''' comparison.
    ''' </summary>
    Public Function Contains(ByVal pintLegId As Integer, ByVal plngMarketWatchToken As Long) As Boolean
        Dim objMWToken As MarketWatchToken

        If List.Count > 0 Then
            For intCount As Integer = 0 To List.Count - 1
                objMWToken = CType(List(intCount), MarketWatchToken)
                If pintLegId = objMWToken.LegId AndAlso plngMarketWatchToken = objMWToken.Id Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Here the Long argument is compared against Token, together with ExchangeId, and pintMarketId
    ''' is compared against SegmentId.
    ''' </summary>
    Public Function Contains(ByVal pintLegId As Integer, pintExchangeId As Integer, pintMarketId As Integer, plngMarketWatchToken As Long) As Boolean
        Dim objMWToken As MarketWatchToken

        If List.Count > 0 Then
            For intCount As Integer = 0 To List.Count - 1
                objMWToken = CType(List(intCount), MarketWatchToken)
                If pintLegId = objMWToken.LegId AndAlso plngMarketWatchToken = objMWToken.Token AndAlso pintExchangeId = objMWToken.ExchangeId AndAlso pintMarketId = objMWToken.SegmentId Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' CollectionBase's List.Add returns the new element's index, so True means the item was
    ''' appended.
    ''' </summary>
    Public Function Add(ByVal pobjMarketWatchToken As MarketWatchToken) As Boolean

        Return (List.Add(pobjMarketWatchToken) >= 0)

    End Function

    ''' <summary>
    ''' Appends each element of the other collection in order, read from its InnerList; a Nothing or
    ''' empty argument leaves this list unchanged.
    ''' </summary>
    Public Sub Add(ByVal pobjMaketWatchTokenColl As MarketWatchTokensCollection)

        If pobjMaketWatchTokenColl IsNot Nothing AndAlso pobjMaketWatchTokenColl.Count > 0 Then
            For intCount As Integer = 0 To pobjMaketWatchTokenColl.Count - 1
                List.Add(pobjMaketWatchTokenColl.InnerList(intCount))
            Next
        End If

    End Sub

    Public Sub Remove(ByVal pobjMarketWatchToken As MarketWatchToken)

        List.Remove(pobjMarketWatchToken)

    End Sub

    ''' <summary>
    ''' Removes only the first token with a matching Id.
    ''' </summary>
    Public Sub Remove(ByVal pintId As Integer)
        Dim objMWToken As MarketWatchToken

        If List.Count > 0 Then
            For intCount As Integer = 0 To List.Count - 1
                objMWToken = CType(List(intCount), MarketWatchToken)
                If pintId = objMWToken.Id Then
                    List.Remove(objMWToken)
                    ' Leaving the loop is required because removal shifts later items down while
                    ' the loop's upper bound was fixed at the start, so continuing could index
                    ' past the end.
                    Exit For
                End If
            Next
        End If

    End Sub

End Class

End Namespace
