' Checks SocketHelper against a TcpListener on the loopback address. The test connects, accepts
' the client, and checks that send writes its text as one line. It then writes from the server
' side, putting two lines into one write and splitting another line across two writes with a pause
' between them. Each MessageReceived call lands in a BlockingCollection, so the test thread can
' wait for it with a timeout.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Xunit

''' <summary>
''' The terminal's client socket against a server on this machine that the test starts.
''' </summary>
Public Class SocketHelperTests

    <Fact>
    Public Sub LinesComeOutWholeWhateverTheReadsAndSentOnesEndWithALineFeed()
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Try
            Dim lobjReceived As New BlockingCollection(Of String)
            Dim lobjSocket As New SocketHelper
            AddHandler lobjSocket.MessageReceived, Sub(pstrMessage As String) lobjReceived.Add(pstrMessage)
            lobjSocket.Connect("127.0.0.1", CType(lobjListener.LocalEndpoint, IPEndPoint).Port)
            ' Connect completes against the listener's backlog, so accepting only after it does
            ' not block.
            Using lobjServer As TcpClient = lobjListener.AcceptTcpClient()
                Assert.True(lobjSocket.ConnectedToServer)
                Dim lobjStream As NetworkStream = lobjServer.GetStream()
                lobjSocket.send("CONNECT|7|K7", False)
                ' ReadLine returning exactly this text shows that send ended it with a line
                ' terminator.
                Assert.Equal("CONNECT|7|K7", New StreamReader(lobjStream).ReadLine())

                ' Two lines in one write give two messages; a line cut between two writes gives one.
                Dim lbytFirst() As Byte = Encoding.ASCII.GetBytes("63|09:15:00|1|1" & vbLf & "61|09:15:00|1|")
                lobjStream.Write(lbytFirst, 0, lbytFirst.Length)
                ' The pause makes the second write likely to arrive in a later read, leaving
                ' "61|09:15:00|1|" waiting for its end.
                Thread.Sleep(100)
                Dim lbytRest() As Byte = Encoding.ASCII.GetBytes("1|500325" & vbLf)
                lobjStream.Write(lbytRest, 0, lbytRest.Length)

                Dim lstrMessage As String = Nothing
                ' TryTake waits up to 5000 ms and returns False if no message came in that time.
                Assert.True(lobjReceived.TryTake(lstrMessage, 5000))
                Assert.Equal("63|09:15:00|1|1", lstrMessage)
                Assert.True(lobjReceived.TryTake(lstrMessage, 5000))
                ' The two pieces joined give "61|09:15:00|1|" & "1|500325", one message without
                ' its line feed.
                Assert.Equal("61|09:15:00|1|1|500325", lstrMessage)
            End Using
            lobjSocket.Disconnect()
        Finally
            ' Stopping in Finally frees the port even when an assertion fails.
            lobjListener.Stop()
        End Try
    End Sub

End Class
