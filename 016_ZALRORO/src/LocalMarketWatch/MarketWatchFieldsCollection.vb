' Holds MarketWatchField objects in a typed list built on CollectionBase, with lookup, membership
' test and removal by Id, by leg and field id pair, by display name or by position. Each keyed
' search scans from index 0 and stops at the first match, so when duplicates exist only the
' earliest added one is found or removed. Keyed lookups return Nothing or False on an empty list
' or when nothing matches.
Option Explicit On
Imports System

Namespace LocalMarketWatch
Public Class MarketWatchFieldsCollection : Inherits CollectionBase
#Region "Methods/Properties to Handle the MarketWatchFieldsCollection"

    ''' <summary>
    ''' With this one-argument Integer overload as the default indexer, col(5) searches by Id and
    ''' not by position, so positional access must go through Item.
    ''' </summary>
    Default Public ReadOnly Property MarketWatchField(ByVal pintId As Integer) As MarketWatchField
        Get
            Dim lobjMarketWatchFieldsCollection As MarketWatchField
            Dim lintCount As Integer

            If List.Count > 0 Then
                For lintCount = 0 To List.Count - 1
                    lobjMarketWatchFieldsCollection = CType(List(lintCount), MarketWatchField)

                    If pintId = lobjMarketWatchFieldsCollection.Id Then
                        Return lobjMarketWatchFieldsCollection
                    End If
                Next lintCount
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Both ids must match on the same element, so a field with leg 2 and field 7 is not found by
    ''' asking for leg 2 and field 8.
    ''' </summary>
    Default Public ReadOnly Property MarketWatchField(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As MarketWatchField
        Get
            Dim lobjMarketWatchFieldsCollection As MarketWatchField
            Dim lintCount As Integer

            If List.Count > 0 Then
                For lintCount = 0 To List.Count - 1
                    lobjMarketWatchFieldsCollection = CType(List(lintCount), MarketWatchField)

                    If pintLegId = lobjMarketWatchFieldsCollection.LegId AndAlso _
                       pintFieldId = lobjMarketWatchFieldsCollection.FieldId Then
                        Return lobjMarketWatchFieldsCollection
                    End If
                Next lintCount
            End If

            Return Nothing
        End Get
    End Property

    Default Public ReadOnly Property MarketWatchField(ByVal pstrColumnName As String) As MarketWatchField
        Get
            Dim lobjMarketWatchFieldsCollection As MarketWatchField
            Dim lintCount As Integer

            If List.Count > 0 Then
                For lintCount = 0 To List.Count - 1
                    lobjMarketWatchFieldsCollection = CType(List(lintCount), MarketWatchField)

                    ' Both sides are trimmed and uppercased before comparing, so " bid " matches a
                    ' DisplayName of "Bid". The argument and every DisplayName scanned before a
                    ' match must not be Nothing, or Trim fails.
                    If pstrColumnName.Trim.ToUpper = lobjMarketWatchFieldsCollection.DisplayName.Trim.ToUpper Then
                        Return lobjMarketWatchFieldsCollection
                    End If
                Next lintCount
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The argument is a zero-based list position, from 0 to Count - 1, not an Id, and no range
    ''' check is done here.
    ''' </summary>
    Public Function Item(ByVal pintSequenceNo As Integer) As MarketWatchField
        Return CType(List.Item(pintSequenceNo), MarketWatchField)
    End Function

    ''' <summary>
    ''' Matches by the list's equality test on the object itself, unlike the Id and leg/field
    ''' overloads, which compare key values.
    ''' </summary>
    Public Function Contains(ByVal pobjField As MarketWatchField) As Boolean
        Return List.Contains(pobjField)
    End Function

    Public Function Contains(ByVal pintId As Integer) As Boolean
        Dim lobjMarketWatchFieldsCollection As MarketWatchField
        Dim lintCount As Integer

        If List.Count > 0 Then
            For lintCount = 0 To List.Count - 1
                lobjMarketWatchFieldsCollection = CType(List(lintCount), MarketWatchField)

                If pintId = lobjMarketWatchFieldsCollection.Id Then
                    Return True
                End If
            Next lintCount
        End If

        Return False
    End Function

    Public Function Contains(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As Boolean
        Dim lobjMarketWatchFieldsCollection As MarketWatchField
        Dim lintCount As Integer

        If List.Count > 0 Then
            For lintCount = 0 To List.Count - 1
                lobjMarketWatchFieldsCollection = CType(List(lintCount), MarketWatchField)

                If pintLegId = lobjMarketWatchFieldsCollection.LegId AndAlso _
                   pintFieldId = lobjMarketWatchFieldsCollection.FieldId Then
                    Return True
                End If
            Next lintCount
        End If

        Return False
    End Function

    Public Function Add(ByVal pobjMarketWatchField As MarketWatchField) As Boolean
        ' List.Add returns the new item's index, so this is True whenever the item was added,
        ' including when the collection was empty before the call.
        Return (List.Add(pobjMarketWatchField) >= 0)
    End Function

    ''' <summary>
    ''' Takes out the first element the list considers equal to the given object.
    ''' </summary>
    Public Sub Remove(ByVal pobjMarketWatchField As MarketWatchField)
        List.Remove(pobjMarketWatchField)
    End Sub

    ''' <summary>
    ''' Removes only the first field whose Id matches.
    ''' </summary>
    Public Sub Remove(ByVal pintId As Integer)
        Dim lobjMarketWatchFieldsCollection As MarketWatchField
        Dim lintCount As Integer

        If List.Count > 0 Then
            For lintCount = 0 To List.Count - 1
                lobjMarketWatchFieldsCollection = CType(List(lintCount), MarketWatchField)

                If pintId = lobjMarketWatchFieldsCollection.Id Then
                    List.Remove(lobjMarketWatchFieldsCollection)
                    ' Leaving right after the removal matters: the loop bound was fixed from the
                    ' old count, so continuing would read one index past the shortened list.
                    Exit Sub
                End If
            Next lintCount
        End If

    End Sub

#End Region
End Class
End Namespace
