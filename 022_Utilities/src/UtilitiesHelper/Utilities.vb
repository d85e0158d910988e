' Caches exchange expiry dates and symbol lists in memory so that the rest of the program can look
' them up without going back to a data source. MyExpiryDatesHash keeps two parallel tables, one
' keyed by the numeric form of an expiry and one by its text form, each split per
' "exchange|market" key. The list methods must run before the single-entry add methods, because
' only they create the per-key tables. MySymbols keeps one symbol array per exchange and market,
' and can resolve a lookup that has no market when the exchange has just one market.
Imports System.Data.OleDb
Imports System.Data.SqlTypes

Imports SqlXml = System.Xml

Imports SQLite
Imports SQLite.SQLiteConnection

Imports Constants.UniversalConstants
Imports Constants.ErrorConstants
Imports Constants.SQLStringConstants

Imports CommonDialog.MessageBox_CheckBox

Imports Infrastructure

#Disable Warning BC42016
Namespace UtilitiesHelper
''' <summary>
''' Pairs the numeric and text forms of one expiry, so either form can be found from the other.
''' </summary>
<Serializable()> _
Public Class MyExpiryDates
    Public LongExpiryDate As Long
    Public StringExpiryDate As String
End Class
''' <summary>
''' Every lookup builds its key as exchange id, a pipe, then market id, with "-1" standing in when
''' no market is given.
''' </summary>
<Serializable()> _
Public Class MyExpiryDatesHash
    ''' <summary>
    ''' Each outer value is an inner Hashtable that holds the full list under the String key "ALL"
    ''' and one MyExpiryDates per date. Long keys in the first table and upper-cased text keys in
    ''' the second sit beside "ALL" in their tables.
    ''' </summary>
    Private mobjLongExpiryDates As Hashtable = New Hashtable
    Private mobjStringExpiryDates As Hashtable = New Hashtable
    ''' <summary>
    ''' Silently does nothing when AddLongExpiryList has not yet run for this key. A date already
    ''' present is skipped, so the first pair added for a date wins.
    ''' </summary>
    Public Sub Add(ByVal pobjMyExpiryDates As MyExpiryDates, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
        Dim lobjLongExpiryDates As Hashtable
        Dim lobjStringExpiryDates As Hashtable
        lobjLongExpiryDates = mobjLongExpiryDates(pstrExchangeId + "|" + pstrMarketId)
        If (Not lobjLongExpiryDates Is Nothing) Then
            If (Not lobjLongExpiryDates.Contains(pobjMyExpiryDates.LongExpiryDate)) Then
                lobjLongExpiryDates.Add(pobjMyExpiryDates.LongExpiryDate, pobjMyExpiryDates)
                ' Expects AddStringExpiryList to have run for the same key, because the string
                ' table is fetched without a Nothing check.
                lobjStringExpiryDates = mobjStringExpiryDates(pstrExchangeId + "|" + pstrMarketId)
                lobjStringExpiryDates.Add(pobjMyExpiryDates.StringExpiryDate.Trim.ToUpper(), pobjMyExpiryDates)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The first call for a key creates its inner table. Any later call replaces the stored "ALL"
    ''' array, so the newest list is the one returned by GetLongExpiryDates.
    ''' </summary>
    Public Sub AddLongExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
        Dim lobjLongExpiryDates As Hashtable
        lobjLongExpiryDates = mobjLongExpiryDates(pstrExchangeId + "|" + pstrMarketId)
        If ((lobjLongExpiryDates Is Nothing) OrElse (Not lobjLongExpiryDates.Contains("ALL"))) Then
            lobjLongExpiryDates = New Hashtable
            mobjLongExpiryDates.Add(pstrExchangeId + "|" + pstrMarketId, lobjLongExpiryDates)
            lobjLongExpiryDates.Add("ALL", pstrExpiryDatesList)
        Else
            lobjLongExpiryDates.Item("ALL") = pstrExpiryDatesList
        End If
    End Sub
    ''' <summary>
    ''' Mirrors AddLongExpiryList for the text-keyed table.
    ''' </summary>
    Public Sub AddStringExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
        Dim lobjStringExpiryDates As Hashtable
        lobjStringExpiryDates = mobjStringExpiryDates(pstrExchangeId + "|" + pstrMarketId)
        If ((lobjStringExpiryDates Is Nothing) OrElse (Not lobjStringExpiryDates.Contains("ALL"))) Then
            lobjStringExpiryDates = New Hashtable
            mobjStringExpiryDates.Add(pstrExchangeId + "|" + pstrMarketId, lobjStringExpiryDates)
            lobjStringExpiryDates.Add("ALL", pstrExpiryDatesList)
        Else
            lobjStringExpiryDates.Item("ALL") = pstrExpiryDatesList
        End If
    End Sub
    ''' <summary>
    ''' Walks both arrays by index, so the text array must be at least as long as the numeric one.
    ''' Each table is filled only if its list method already created it.
    ''' </summary>
    Public Sub AddExpiryList(ByVal pstrLongExpiryDatesList() As String, ByVal pstrStringExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
        Dim lobjLongExpiryDates, lobjStringExpiryDates As Hashtable
        Dim i As Integer
        Dim lobjMyExpiryDates As MyExpiryDates
        Dim lintLength As Integer
        If ((pstrLongExpiryDatesList Is Nothing) OrElse (pstrStringExpiryDatesList Is Nothing)) Then
            Exit Sub
        End If
        lobjLongExpiryDates = mobjLongExpiryDates(pstrExchangeId + "|" + pstrMarketId)
        lobjStringExpiryDates = mobjStringExpiryDates(pstrExchangeId + "|" + pstrMarketId)
        lintLength = pstrLongExpiryDatesList.Length
        For i = 0 To lintLength - 1
            lobjMyExpiryDates = New MyExpiryDates
            lobjMyExpiryDates.StringExpiryDate = pstrStringExpiryDatesList(i)
            ' The String converts implicitly to Long here, so "123" becomes 123 and a non-numeric
            ' entry raises a conversion error.
            lobjMyExpiryDates.LongExpiryDate = pstrLongExpiryDatesList(i)
            If (Not lobjLongExpiryDates Is Nothing) Then
                If (Not lobjLongExpiryDates.Contains(lobjMyExpiryDates.LongExpiryDate)) Then
                    lobjLongExpiryDates.Add(lobjMyExpiryDates.LongExpiryDate, lobjMyExpiryDates)
                End If
            End If
            If (Not lobjStringExpiryDates Is Nothing) Then
                ' Text keys are trimmed and upper-cased, so " abc " and "ABC" land on the same
                ' entry.
                If (Not lobjStringExpiryDates.Contains(lobjMyExpiryDates.StringExpiryDate.Trim.ToUpper)) Then
                    lobjStringExpiryDates.Add(lobjMyExpiryDates.StringExpiryDate.Trim.ToUpper, lobjMyExpiryDates)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns an empty string when the key or the date is unknown.
    ''' </summary>
    Public Function GetStringExpiryDate(ByVal plngLongExpiryDate As Long, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
        Dim lobjLongExpiryDates As Hashtable
        Dim lobjMyExpiryDates As MyExpiryDates
        lobjLongExpiryDates = mobjLongExpiryDates(pstrExchangeId + "|" + pstrMarketId)
        If (Not lobjLongExpiryDates Is Nothing) Then
            ' The Long parameter matches the boxed Long keys stored by the add methods; an Integer
            ' of the same value would not match in a Hashtable.
            lobjMyExpiryDates = lobjLongExpiryDates(plngLongExpiryDate)
            If (Not lobjMyExpiryDates Is Nothing) Then
                Return (lobjMyExpiryDates.StringExpiryDate)
            End If
        End If
        Return "" '2007 Feb 02
    End Function
    ''' <summary>
    ''' Returns "-1" when nothing is found. The input is trimmed and upper-cased the same way as
    ''' stored keys, so the match ignores case.
    ''' </summary>
    Public Function GetLongExpiryDate(ByVal pstrStringExpiryDate As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
        Dim lobjStringExpiryDates As Hashtable
        Dim lobjMyExpiryDates As MyExpiryDates
        lobjStringExpiryDates = mobjStringExpiryDates(pstrExchangeId + "|" + pstrMarketId)
        If (Not lobjStringExpiryDates Is Nothing) Then
            lobjMyExpiryDates = lobjStringExpiryDates(pstrStringExpiryDate.Trim.ToUpper)
            If (Not lobjMyExpiryDates Is Nothing) Then
                ' The Long is returned as its String form because the function is declared As
                ' String.
                Return (lobjMyExpiryDates.LongExpiryDate)
            End If
        End If
        Return "-1" '2007 Feb 02
    End Function
    ''' <summary>
    ''' Joining the Integer ids with &amp; yields the same key as the String overloads, for example
    ''' 5 and -1 give "5|-1". Returns Nothing when no list was stored.
    ''' </summary>
    Public Function GetStringExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim lstrExpiryDates() As String
        Dim lobjStringExpiryDates As Hashtable
        lstrExpiryDates = Nothing
        lobjStringExpiryDates = mobjStringExpiryDates(pintExchangeId & "|" & pintMarketId)
        If (Not lobjStringExpiryDates Is Nothing) Then
            lstrExpiryDates = lobjStringExpiryDates("ALL")
        End If
        Return lstrExpiryDates
    End Function
    ''' <summary>
    ''' Same key rule as GetStringExpiryDates, reading the numeric-form list instead.
    ''' </summary>
    Public Function GetLongExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim lstrExpiryDates() As String
        Dim lobjLongExpiryDates As Hashtable
        lstrExpiryDates = Nothing
        lobjLongExpiryDates = mobjLongExpiryDates(pintExchangeId & "|" & pintMarketId)
        If (Not lobjLongExpiryDates Is Nothing) Then
            lstrExpiryDates = lobjLongExpiryDates("ALL")
        End If
        Return lstrExpiryDates
    End Function
End Class

<Serializable()> _
Friend Class MySymbols

    Private mobjSymbols As Hashtable = New Hashtable
    'Key : pintExchangeId, Value := Hashtable 
    '               Key : pintMarketId, Value := string array
    Public Sub Add(ByVal pstrSymbols() As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ' Exchange ids are boxed Integers, so lookups must also pass Integer values to hit the
        ' same key.
        Dim lobjExcg As Hashtable = mobjSymbols(pintExchangeId)
        Dim lstrSymbs() As String

        If lobjExcg Is Nothing Then
            lobjExcg = New Hashtable
            mobjSymbols.Add(pintExchangeId, lobjExcg)
        End If

        ' Adding again for the same exchange and market replaces the earlier array.
        lstrSymbs = lobjExcg(pintMarketId)
        If lstrSymbs Is Nothing Then
            lobjExcg.Add(pintMarketId, pstrSymbols)
        Else
            lobjExcg(pintMarketId) = pstrSymbols
        End If
    End Sub

    ''' <summary>
    ''' A positive market id is looked up directly. For zero or a negative id, the array is returned
    ''' only if the exchange has exactly one market; otherwise a log line is written and Nothing
    ''' comes back.
    ''' </summary>
    Public Function GetSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim lmarketId As Integer
        Dim ltempHash As Hashtable
        Dim lstrSymbols() As String = Nothing
        ltempHash = mobjSymbols(pintExchangeId)

        If Not ltempHash Is Nothing Then
            If pintMarketId > 0 Then
                lstrSymbols = ltempHash(pintMarketId)
            Else
                ' For example, an exchange holding only market 2 returns market 2's symbols for a
                ' call without a market. With markets 1 and 2 it logs and returns Nothing. A
                ' market stored under 0 or below is reachable only through this single-market
                ' path.
                If ltempHash.Count = 1 Then
                    For Each lmarketId In ltempHash.Keys
                        lstrSymbols = ltempHash(lmarketId)
                    Next
                ElseIf ltempHash.Count > 1 Then
                    Logger.WriteLog(" MySymbols.GetSymbols() : MarketId is Zero. Multiple Symbols exists for this Exchange : " & pintExchangeId)
                ElseIf ltempHash.Count = 0 Then
                    Logger.WriteLog(" MySymbols.GetSymbols() : Zero Symbols for this Exchange : " & pintExchangeId)
                End If
            End If
        End If
        Return lstrSymbols
    End Function
End Class
End Namespace
#Enable Warning BC42016
