Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' One client of the ServerSocket: its place in the list, its socket and the tag the program
''' gives it (CHART, ExcelId, AlgoTrading).
''' </summary>
Public Class clsgState
    Public intIndex As Integer
    Public sTag As String
    Public objSocket As Socket
End Class

''' <summary>
''' The clients of a ServerSocket by place; a client keeps its place after it leaves.
''' </summary>
Public Class clsgList
    Private mobjItems As New List(Of clsgState)

    Public ReadOnly Property Count() As Integer
        Get
            SyncLock mobjItems
                Return mobjItems.Count
            End SyncLock
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As clsgState
        Get
            SyncLock mobjItems
                Return mobjItems(pintIndex)
            End SyncLock
        End Get
    End Property

    Friend Function Add(ByVal pobjSocket As Socket) As clsgState
        SyncLock mobjItems
            Dim lobjState As New clsgState
            lobjState.intIndex = mobjItems.Count
            lobjState.objSocket = pobjSocket
            mobjItems.Add(lobjState)
            Return lobjState
        End SyncLock
    End Function
End Class

''' <summary>
''' The terminal's listener for the programs beside it (the charts, Excel): it accepts clients on
''' a TCP port and exchanges plain ASCII text with them, each read being one message.
''' </summary>
Public Class ServerSocket

    Public Event SocketListen(ByVal state As clsgState)
    Public Event SocketMessageDataReceive(ByVal pstrData As String, ByVal state As clsgState)
    Public Event SocketDisconnect(ByVal state As clsgState)
    Public Event SocketError(ByVal pstrError As String)

    Public gobjList As New clsgList

    Private mobjListener As TcpListener

    Public Sub New(ByVal pstrIP As String, ByVal pintPort As Integer)
    End Sub

    ''' <summary>
    ''' Starts listening on the address and port and accepts clients on a background thread.
    ''' </summary>
    Public Sub Listen(ByVal pstrIP As String, ByVal pintPort As Integer)
        mobjListener = New TcpListener(IPAddress.Parse(pstrIP), pintPort)
        mobjListener.Start()
        Dim lobjThread As New Thread(AddressOf AcceptClients)
        lobjThread.IsBackground = True
        lobjThread.Start()
    End Sub

    ''' <summary>
    ''' Sends to the client at the place; a client that has left keeps its place and gets nothing.
    ''' </summary>
    Public Sub Send(ByVal pstrData As String, ByVal pintIndex As Integer)
        If gobjList(pintIndex).objSocket.Connected Then gobjList(pintIndex).objSocket.Send(Encoding.ASCII.GetBytes(pstrData))
    End Sub

    ''' <summary>
    ''' The place of a client still connected, -1 when none is.
    ''' </summary>
    Public ReadOnly Property ConnectedIndex() As Integer
        Get
            For lintIndex As Integer = gobjList.Count - 1 To 0 Step -1
                If gobjList(lintIndex).objSocket.Connected Then Return lintIndex
            Next
            Return -1
        End Get
    End Property

    Public Sub DisconnectSocket(ByVal pintIndex As Integer)
        gobjList(pintIndex).objSocket.Close()
    End Sub

    ''' <summary>
    ''' Stops listening and closes every client.
    ''' </summary>
    Public Sub DisconnectSocket()
        If mobjListener IsNot Nothing Then mobjListener.Stop()
        For lintIndex As Integer = 0 To gobjList.Count - 1
            gobjList(lintIndex).objSocket.Close()
        Next
    End Sub

    Private Sub AcceptClients()
        Try
            While True
                Dim lobjState As clsgState = gobjList.Add(mobjListener.AcceptSocket())
                RaiseEvent SocketListen(lobjState)
                Dim lobjReader As New Thread(AddressOf ReadClient)
                lobjReader.IsBackground = True
                lobjReader.Start(lobjState)
            End While
        Catch ex As SocketException
            ' The listener was stopped.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub ReadClient(ByVal pobjState As Object)
        Dim lobjState As clsgState = DirectCast(pobjState, clsgState)
        Dim lbytBuffer(4095) As Byte
        Try
            Dim lintRead As Integer = lobjState.objSocket.Receive(lbytBuffer)
            While lintRead > 0
                RaiseEvent SocketMessageDataReceive(Encoding.ASCII.GetString(lbytBuffer, 0, lintRead), lobjState)
                lintRead = lobjState.objSocket.Receive(lbytBuffer)
            End While
        Catch ex As SocketException
            RaiseEvent SocketError(ex.Message)
        Catch ex As ObjectDisposedException
        End Try
        RaiseEvent SocketDisconnect(lobjState)
    End Sub

End Class
