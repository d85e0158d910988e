Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms
Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' The direct broadcast: the lines of the receiver (DirectController) reach the screens of their
''' message code.
''' </summary>
Public Class BroadcastTests

    ''' <summary>
    ''' A listener of the test stands for the receiver: the terminal names its session to it, and
    ''' the time line it sends reaches the exchange clock through the queue and its timer.
    ''' </summary>
    <Fact>
    Public Sub ATimeLineOfTheReceiverReachesTheExchangeClock()
        LoginTests.LogIn()
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        modMDI.gstrDirectBroadcastIP = "127.0.0.1"
        modMDI.gstrDirectBroadcastPort = CStr(CType(lobjListener.LocalEndpoint, IPEndPoint).Port)
        Try
            Using lobjMDI As New frmMDI, lobjTime As New frmExchangeTime
                GetType(frmMDI).GetMethod("ConnectDirectBroadcast", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Dim lobjAccept As Threading.Tasks.Task(Of TcpClient) = lobjListener.AcceptTcpClientAsync()
                Assert.True(lobjAccept.Wait(5000))
                Using lobjReceiver As TcpClient = lobjAccept.Result
                    lobjReceiver.ReceiveTimeout = 5000
                    Assert.Equal("CONNECT|7|abc123", New StreamReader(lobjReceiver.GetStream()).ReadLine())
                    Dim lbytLine() As Byte = Encoding.ASCII.GetBytes("63|09:15:30|1|4" & vbLf)
                    lobjReceiver.GetStream().Write(lbytLine, 0, lbytLine.Length)

                    Dim ldteShown As Date = Date.Today.Add(New TimeSpan(9, 15, 30))
                    Dim lobjClock As ExchangeTime = CType(lobjTime.Controls("ctlExchangeTime"), ExchangeTime)
                    Dim ldteGiveUp As Date = Now.AddSeconds(5)
                    While lobjClock.gStartTime <> ldteShown AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Equal(ldteShown, lobjClock.gStartTime)
                End Using
            End Using
        Finally
            If modMDI.gobjReceiveDirectBroadcastSocket IsNot Nothing Then modMDI.gobjReceiveDirectBroadcastSocket.Disconnect()
            lobjListener.Stop()
        End Try
    End Sub

End Class
