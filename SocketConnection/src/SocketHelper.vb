Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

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
''' plain ASCII text; message and sleepTime are the heartbeat's text and period. Each message,
''' either way, ends with a line feed.
''' </summary>
Public Class SocketHelper

    Public Const Compression_Normal As String = "N"

    Public MarketWatchSent As Boolean
    Public message As String
    Public sleepTime As Integer

    Private Const MESSAGE_DELIMITER As Char = ChrW(10)

    Private mobjClient As TcpClient

    ''' <summary>
    ''' One message from the server, without its line feed; raised on the receiving thread.
    ''' </summary>
    Public Event MessageReceived(ByVal pstrMessage As String)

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
        Dim lbytMessage() As Byte = Encoding.ASCII.GetBytes(pstrMessage & MESSAGE_DELIMITER)
        Dim lobjStream As NetworkStream = mobjClient.GetStream()
        lobjStream.Write(lbytMessage, 0, lbytMessage.Length)
        If pblnFlush Then lobjStream.Flush()
    End Sub

    ''' <summary>
    ''' Connects to the server and reads what it sends on a background thread until it closes.
    ''' </summary>
    Public Sub Connect(ByVal pstrIP As String, ByVal pintPort As Integer)
        mobjClient = New TcpClient()
        mobjClient.NoDelay = True
        mobjClient.Connect(pstrIP, pintPort)
        Dim lobjReader As New Thread(AddressOf ReceiveMessages)
        lobjReader.IsBackground = True
        lobjReader.Start(mobjClient)
    End Sub

    Public Sub Disconnect()
        If mobjClient IsNot Nothing Then mobjClient.Close()
    End Sub

    ''' <summary>
    ''' Raises MessageReceived for each line; a line cut between two reads waits for its end.
    ''' </summary>
    Private Sub ReceiveMessages(ByVal pobjClient As Object)
        Dim lobjDecoder As Decoder = Encoding.UTF8.GetDecoder()
        Dim lbytBuffer(8191) As Byte
        Dim lchrBuffer(8191) As Char
        Dim lobjPending As New StringBuilder
        Try
            Dim lobjStream As NetworkStream = DirectCast(pobjClient, TcpClient).GetStream()
            Dim lintRead As Integer = lobjStream.Read(lbytBuffer, 0, lbytBuffer.Length)
            While lintRead > 0
                lobjPending.Append(lchrBuffer, 0, lobjDecoder.GetChars(lbytBuffer, 0, lintRead, lchrBuffer, 0))
                Dim lstrMessages() As String = lobjPending.ToString().Split(MESSAGE_DELIMITER)
                lobjPending.Length = 0
                lobjPending.Append(lstrMessages(lstrMessages.Length - 1))
                For lintMessage As Integer = 0 To lstrMessages.Length - 2
                    If lstrMessages(lintMessage).Length > 0 Then RaiseEvent MessageReceived(lstrMessages(lintMessage))
                Next
                lintRead = lobjStream.Read(lbytBuffer, 0, lbytBuffer.Length)
            End While
        Catch ex As IOException
            ' The connection was closed.
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
            ' Closed before its first read (a disconnect or reconnect at once).
        End Try
    End Sub

End Class
