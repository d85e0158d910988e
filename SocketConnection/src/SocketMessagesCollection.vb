Imports System.IO

''' <summary>
''' The socket messages of the session by message code, and the names and column headers of the
''' codes, read from SocketMessageCodes.txt ("code|name" a line) and SocketColumnHeaders.txt
''' ("code|header1|header2..." a line) in the program's folder.
''' </summary>
Public Class SocketMessagesCollection

    ''' <summary>
    ''' Code → ArrayList of messages, the first one being the header row.
    ''' </summary>
    Private Shared mobjMessages As Hashtable = Hashtable.Synchronized(New Hashtable)

    Public Shared Function GetSocketMessages() As Hashtable
        Return mobjMessages
    End Function

    ''' <summary>
    ''' The codes that have messages, each with its count.
    ''' </summary>
    Public Shared Function ReadArrivedMessages() As Hashtable
        Dim lobjArrived As New Hashtable
        SyncLock mobjMessages.SyncRoot
            For Each lobjEntry As DictionaryEntry In mobjMessages
                lobjArrived(lobjEntry.Key) = DirectCast(lobjEntry.Value, ArrayList).Count
            Next
        End SyncLock
        Return lobjArrived
    End Function

    Public Shared Function ReadMessageCodeFiles() As Hashtable
        Dim lobjCodes As New Hashtable
        For Each lstrFields As String() In ReadLines("SocketMessageCodes.txt")
            lobjCodes(CInt(lstrFields(0))) = lstrFields(1)
        Next
        Return lobjCodes
    End Function

    ''' <summary>
    ''' Code → Hashtable of the headers by column number from 1.
    ''' </summary>
    Public Shared Function ReadColumnHeaderFiles() As Hashtable
        Dim lobjHeaders As New Hashtable
        For Each lstrFields As String() In ReadLines("SocketColumnHeaders.txt")
            Dim lobjColumns As New Hashtable
            For lintColumn As Integer = 1 To lstrFields.Length - 1
                lobjColumns(lintColumn) = lstrFields(lintColumn)
            Next
            lobjHeaders(CInt(lstrFields(0))) = lobjColumns
        Next
        Return lobjHeaders
    End Function

    Private Shared Function ReadLines(ByVal pstrFile As String) As List(Of String())
        Dim lobjLines As New List(Of String())
        Dim lstrPath As String = Path.Combine(Windows.Forms.Application.StartupPath, pstrFile)
        If File.Exists(lstrPath) Then
            For Each lstrLine As String In File.ReadAllLines(lstrPath)
                Dim lstrFields() As String = lstrLine.Split("|"c)
                If lstrFields.Length > 1 AndAlso IsNumeric(lstrFields(0)) Then lobjLines.Add(lstrFields)
            Next
        End If
        Return lobjLines
    End Function

End Class
