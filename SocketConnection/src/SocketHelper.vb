Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' A compression the server may apply to what it sends over a socket.
''' </summary>
Public Class SocketCompressionTypes
    Public CompressionType As String
    Public CompressionTypeName As String

    Public Sub New(ByVal pstrType As String, ByVal pstrName As String)
        CompressionType = pstrType
        CompressionTypeName = pstrName
    End Sub
End Class

''' <summary>
''' A TCP connection of the terminal to the server (broadcast, heartbeat, interactive). It sends
''' plain ASCII text; message and sleepTime are the heartbeat's text and period.
''' </summary>
Public Class SocketHelper

    Public Const Compression_Normal As String = "N"

    Public MarketWatchSent As Boolean
    Public message As String
    Public sleepTime As Integer

    Private mobjClient As TcpClient

    Public Shared Function GetCompressionTypes() As SocketCompressionTypes()
        Return New SocketCompressionTypes() {New SocketCompressionTypes(Compression_Normal, "Normal"), _
                                             New SocketCompressionTypes("G", "GZip"), _
                                             New SocketCompressionTypes("D", "Deflate")}
    End Function

    Public ReadOnly Property ConnectedToServer() As Boolean
        Get
            Return mobjClient IsNot Nothing AndAlso mobjClient.Connected
        End Get
    End Property

    ''' <summary>
    ''' Sends the text; pblnFlush waits until it has left the buffer.
    ''' </summary>
    Public Sub send(ByVal pstrMessage As String, ByVal pblnFlush As Boolean)
        If Not ConnectedToServer Then Throw New IOException("Not connected to the server")
        Dim lbytMessage() As Byte = Encoding.ASCII.GetBytes(pstrMessage)
        Dim lobjStream As NetworkStream = mobjClient.GetStream()
        lobjStream.Write(lbytMessage, 0, lbytMessage.Length)
        If pblnFlush Then lobjStream.Flush()
    End Sub

End Class
