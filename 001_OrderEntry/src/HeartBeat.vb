' Sets a pipe-delimited heartbeat message and send interval on a SocketHelper that must be
' assigned before LVHeartBeat runs.
Imports SocketConnection
Public Class HeartBeat
    Public mobjSocketHelper As SocketHelper
    Public Sub LVHeartBeat(ByVal pUserId As String, ByVal pLoginKey As String, ByVal pSleepTime As Integer)
        mobjSocketHelper.message = "HeartBeat" & "|" & pUserId & "|" & pLoginKey
        mobjSocketHelper.sleepTime = pSleepTime
    End Sub
End Class
