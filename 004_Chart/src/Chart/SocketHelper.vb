' Keeps one TCP connection to the local machine and exchanges ASCII text over it. initialize must
' run first: it picks the port, connects, and stores the client and stream that SendData and the
' receive thread both use. startReceiving then starts a background thread that polls the stream
' and raises MessageArrived once for each chunk it reads. The loop runs until setStopValue(True)
' or a read error, so setServerPort must be set before initialize, and the stop flag before
' stopping.
Imports System
Imports System.Text
Imports System.Net.Sockets
Imports System.Configuration

Namespace Chart
Public Class SocketHelper

#Region "Global Declaration"

    Private tcpClient As TcpClient
    Private tcpStream As NetworkStream
    Private mstrServerIp As String
    Private mstrServerPort As String
    Private mblnStop As Boolean
    ''' <summary>
    ''' Becomes True only after both Connect and GetStream succeed, and goes back to False on any
    ''' failure in initialize.
    ''' </summary>
    Private mblnConnected As Boolean = False
#End Region

#Region "Public Event"

    ''' <summary>
    ''' Raised on the receive thread, not the caller's thread, so handlers that touch UI or shared
    ''' state must marshal or lock.
    ''' </summary>
    Public Event MessageArrived(ByVal pstrValue As String)

#End Region

#Region "Property"

    Public WriteOnly Property setServerIp() As String
        Set(ByVal Value As String)
            mstrServerIp = Value
        End Set
    End Property

    Public WriteOnly Property setServerPort() As String
        Set(ByVal Value As String)
            mstrServerPort = Value
        End Set
    End Property

    Public WriteOnly Property setStopValue() As Boolean
        Set(ByVal Value As Boolean)
            mblnStop = Value
        End Set
    End Property

#End Region

    'TcpClient interacts with TcpStream


    Public Sub initialize()
        Try
            tcpClient = New TcpClient()

            Dim reader As New AppSettingsReader()
            ' The port given through setServerPort is used when set. Otherwise the ChartPort setting
            ' replaces the 2222 default. If the key is missing, GetValue
            ' throws and the catch leaves the helper unconnected.
            If String.IsNullOrEmpty(mstrServerPort) Then
                mstrPort = CType(reader.GetValue("ChartPort", GetType(String)), String)
            Else
                mstrPort = mstrServerPort
            End If


            ' Always targets 127.0.0.1. A port text that is not numeric makes CInt throw, and that
            ' lands in the catch below.
            tcpClient.Connect("127.0.0.1", CInt(mstrPort))
            tcpStream = tcpClient.GetStream()
            mblnConnected = True

        Catch exception As Exception
            mblnConnected = False
            Infrastructure.Logger.WriteLog("Failed to connect " & exception.Message)
            Infrastructure.Logger.WriteLog("Failed to connect " & exception.StackTrace)

        End Try
    End Sub

    Public Sub DisconnectSocket()
        Call tcpClient.Close()
    End Sub


    Public Sub SendData(ByVal pstrData As String)
        Try
            If Not tcpStream Is Nothing Then
                ' Encoding.ASCII gives one byte per character, so pstrData.Length equals the byte
                ' count; non-ASCII characters are sent as '?'.
                tcpStream.Write(System.Text.Encoding.ASCII.GetBytes(pstrData), 0, pstrData.Length)
                tcpStream.Flush()
            End If
        Catch e As Exception
            Infrastructure.Logger.WriteLog("Failed to send " & e.Message)
        End Try
    End Sub

#Region "Receiv Message Thread"

    Private mReceivThread As Threading.Thread
    ''' <summary>
    ''' Relies on implicit Integer-to-String conversion. initialize overwrites this field on every
    ''' call, either from the setting or from setServerPort.
    ''' </summary>
    Private mstrPort As String = 2222

    Public Sub startReceiving()
        ' Aborts any earlier receive thread first, so at most one thread per helper reads the
        ' stream.
        If Not (mReceivThread Is Nothing) Then
            mReceivThread.Abort()
            mReceivThread = Nothing
        End If

        mReceivThread = New Threading.Thread(AddressOf receivThread)
        mReceivThread.Name = "ReceivThread"
        mReceivThread.Start()
    End Sub

    ''' <summary>
    ''' Errors from Abort are swallowed, so calling this twice or with no thread running is
    ''' harmless.
    ''' </summary>
    Public Sub stopBroadCastRcvThread()
        Try
            If Not (mReceivThread Is Nothing) Then
                mReceivThread.Abort()
                mReceivThread = Nothing
            End If
        Catch e As Exception
        End Try
    End Sub

    Private Sub receivThread()
        ' Data buffer for incoming data.  
        Dim bytes As Byte() = New [Byte](4096) {}
        Dim data As String = ""
 
        ' Polls instead of blocking in Read: DataAvailable is checked and the loop sleeps 5 ms, so
        ' the thread can see mblnStop between reads.
        While Not mblnStop
            Try
                If Not tcpClient Is Nothing Then
                    If (Not tcpStream Is Nothing AndAlso tcpStream.DataAvailable) Then
                        ' Receiv the message which is sent by remote machine

                        Dim strLen As Int16 = tcpStream.Read(bytes, 0, bytes.Length)
                        data = System.Text.Encoding.ASCII.GetString(bytes, 0, strLen)
                        ' Each Read chunk becomes one event, so a message can arrive split or
                        ' merged. A chunk of one byte, such as a lone newline, raises nothing.
                        If data.Length > 1 Then
                            RaiseEvent MessageArrived(data)
                        End If
                        tcpStream.Flush()
                    End If
                End If
 
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Receive stopped " & ex.Message)
                ' Any read error ends the thread for good; startReceiving must be called again to
                ' resume.
                Exit While
            End Try
            Threading.Thread.Sleep(5)

        End While
    End Sub

#End Region

End Class
End Namespace
