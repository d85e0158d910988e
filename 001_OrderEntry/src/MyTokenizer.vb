' Splits a comma-separated list of NAME=value pairs, such as a certificate subject, into a
' Hashtable keyed by upper-cased name. PlaceHolders holds the key strings that callers look up in
' that table.
Imports System.Collections

Public Class MyTokenizer

    Public Class PlaceHolders
        Public Shared CommonName As String = "CN"
        Public Shared OrganizationUnit As String = "OU"
        Public Shared OrganizationName As String = "O"
        Public Shared LocalityName As String = "L"
        Public Shared StateName As String = "S"
        Public Shared Country As String = "C"
    End Class

    Public Shared Function GetTokens(ByVal pstrValue As String) As Hashtable
        Dim lhash As Hashtable = New Hashtable()
        Dim lstrArray = pstrValue.Split(",".ToCharArray)
        Dim lstrValue As String
        Dim lstrTokens() As String
        For Each lstrValue In lstrArray
            lstrTokens = lstrValue.Trim().Split("=".ToCharArray)
            ' Pairs without "=" are skipped and the first occurrence of a name wins, so "CN=A,
            ' cn=B" keeps CN -> A. Any text after a second "=" in a pair is dropped.
            If lstrTokens.Length >= 2 AndAlso Not lhash.Contains(lstrTokens(0).ToString().ToUpper()) Then
                lhash.Add(lstrTokens(0).ToString().ToUpper(), lstrTokens(1).ToString())
            End If
        Next
        Return lhash
    End Function
End Class
