''' <summary>
''' One request sent by HTTPHelper, as the request/response log shows it.
''' </summary>
Public Class MyRequest
    Public RequestId As Integer
    Public URL As String
    Public ServerName As String
    Public ServletName As String
    Public MethodCalled As String
    Public TimeOfRequest As DateTime
    Public ParameterNames As New ArrayList
    Public ParameterValues As New ArrayList

    Public Overrides Function ToString() As String
        Return TimeOfRequest.ToString("HH:mm:ss.fff") & "  " & ServletName
    End Function
End Class

''' <summary>
''' The answer to the request of the same RequestId.
''' </summary>
Public Class MyResponse
    Public RequestId As Integer
    Public TimeOfResponse As DateTime
    Public ResultString As String
End Class

''' <summary>
''' The requests of this session keyed by RequestId, in the order they were sent.
''' </summary>
Public Class RequestLog
    Inherits Hashtable

    Public Function GetAllKeys() As ArrayList
        SyncLock SyncRoot
            Dim lobjKeys As New ArrayList(Keys)
            lobjKeys.Sort()
            Return lobjKeys
        End SyncLock
    End Function

    ''' <summary>
    ''' The requests sent to one servlet, oldest first.
    ''' </summary>
    Public Function RequestOnServletName(ByVal pstrServletName As String) As ArrayList
        Dim lobjRequests As New ArrayList
        For Each lintKey As Integer In GetAllKeys()
            Dim lobjRequest As MyRequest = DirectCast(Item(lintKey), MyRequest)
            If lobjRequest.ServletName = pstrServletName Then lobjRequests.Add(lobjRequest)
        Next
        Return lobjRequests
    End Function
End Class
