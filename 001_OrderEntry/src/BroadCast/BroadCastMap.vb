' Keeps one BroadCastData per token string in a Hashtable and refreshes it in place from each
' incoming record.
Option Strict On
Imports Utilities
Imports RecordSplitter
Imports Infrastructure
Imports System

Namespace BroadCast
Public Class BroadCastMap
    Public BCastMap As Hashtable

    Sub New(ByVal skey As String)
        BCastMap = New Hashtable
    End Sub

    ''' <summary>
    ''' Returns Nothing for an unknown token, so callers must check the result before use.
    ''' </summary>
    Public Function GetBroadCastObj(ByVal Token As String) As BroadCastData
        If BCastMap.Contains(Token) Then
            Return CType(BCastMap(Token), BroadCastData)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A new token is stored only if its first conversion succeeds, so a record lacking column 2 or
    ''' 3 never creates an entry. An existing entry is updated in place without checking the result,
    ''' so values read before a failure stay changed.
    ''' </summary>
    Public Sub AddUpdate(ByVal Token As String, ByVal objRecordHelper As RecordHelper)
        Dim objBroadCastData As BroadCastData
        Try
            If Not BCastMap.Contains(Token) Then

                objBroadCastData = New BroadCastData

                If objBroadCastData.ConvertToBroadCast(objRecordHelper) Then

                    If Not BCastMap.Contains(Token) Then
                        BCastMap.Add(Token, objBroadCastData)
                    End If
                End If
            Else
                objBroadCastData = CType(BCastMap(Token), BroadCastData)
                objBroadCastData.ConvertToBroadCast(objRecordHelper)
            End If
        Catch ex As Exception
            Logger.WriteLog("BroadCastData : AddUpdate Exception" & ex.Message)
        End Try
    End Sub

End Class
End Namespace
