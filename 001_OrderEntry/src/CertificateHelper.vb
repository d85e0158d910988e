' Formats certificate-related values as display text. Byte arrays become spaced hex pairs, a
' Hashtable of name/value pairs becomes one "name = value" line per entry, and date strings are
' parsed and rewritten in fixed day-month-year layouts.
Imports System.Collections
Imports System.Text
Imports Infrastructure

Public Class CertificateHelper

    Public Shared Function GetBytesString(ByVal pBytes As Byte()) As String
        Logger.WriteLog(If(pBytes Is Nothing, 0, pBytes.Length))
        Dim lstrBuffer As StringBuilder = New StringBuilder(If(pBytes Is Nothing, 0, pBytes.Length))
        If Not pBytes Is Nothing AndAlso pBytes.Length > 0 Then
            For lint As Integer = 0 To pBytes.Length - 1
                ' Each byte becomes two uppercase hex digits and a space, and the last byte also
                ' gets a trailing space. For example, bytes 0, 10 and 255 give "00 0A FF ", while
                ' a null or empty array returns an empty string.
                If pBytes(lint).ToString().Equals("0") Then
                    lstrBuffer.Append("00 ")
                ElseIf Hex(pBytes(lint)).ToString().Trim().Length = 1 Then
                    lstrBuffer.Append("0").Append(Hex(pBytes(lint))).Append(" ")
                Else
                    lstrBuffer.Append(Hex(pBytes(lint))).Append(" ")
                End If
            Next
        End If
        Return lstrBuffer.ToString()
    End Function

    Public Shared Function GetComapanyDetails(ByVal pHash As Hashtable) As String
        Dim lstrBuffer As StringBuilder = New StringBuilder()
        Dim lstrValue As String

        ' Keys are read as strings, and lines follow the Hashtable's own enumeration order, which
        ' is not the order the entries were added.
        For Each lstrValue In pHash.Keys
            lstrBuffer.Append(lstrValue).Append(" = ").Append(pHash.Item(lstrValue)).Append(vbNewLine)
        Next

        Return lstrBuffer.ToString()
    End Function

    Public Shared Function GetDate(ByVal pDate As String) As String
        ' DateTime.Parse reads the text with the current culture and throws on text it cannot
        ' parse.
        Return DateTime.Parse(pDate).ToString("dd MMM yyyy HH:mm:ss")
    End Function

    ''' <summary>
    ''' Parses the text the same way as GetDate but drops the time part.
    ''' </summary>
    Public Shared Function GetShortDate(ByVal pDate As String) As String
        Return DateTime.Parse(pDate).ToString("dd MMM yyyy")
    End Function

End Class
