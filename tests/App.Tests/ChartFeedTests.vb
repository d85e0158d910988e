Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The charts program takes its live bars from the terminal: over the terminal's chart socket
''' (ExcelListenPort), the terminal hands it the depth lines of the receiver.
''' </summary>
Public Class ChartFeedTests

    ''' <summary>
    ''' A chart that names its scrip (CHART~OPENMBP) gets the receiver's depth line of it as it
    ''' came, with its last price at 8, ended by "/z".
    ''' </summary>
    <Fact>
    Public Sub ADepthLineOfTheReceiverReachesTheChartThatOpenedItsScrip()
        LoginTests.LogIn()
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        modMDI.gstrDirectBroadcastIP = "127.0.0.1"
        modMDI.gstrDirectBroadcastPort = CStr(CType(lobjListener.LocalEndpoint, IPEndPoint).Port)
        Try
            Using lobjMDI As New frmMDI
                GetType(frmMDI).GetMethod("ConnectDirectBroadcast", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                modMDI.InitializeServerSocket()
                Using lobjReceiver As TcpClient = lobjListener.AcceptTcpClient(), lobjChart As New TcpClient(modMDI.gstrServerSocketIP, modMDI.gstrServerSocketPort)
                    Dim lbytOpen() As Byte = Encoding.ASCII.GetBytes("CHART~OPENMBP|7|abc123|500325^1^1")
                    lobjChart.GetStream().Write(lbytOpen, 0, lbytOpen.Length)
                    Dim ldteGiveUp As Date = Now.AddSeconds(5)
                    While Not modMDI.Is_ChartsOpen() AndAlso Now < ldteGiveUp
                        Threading.Thread.Sleep(10)
                    End While

                    Dim lstrDepth As String = "60|09:20:00|1|1|500325||500325|250400|2447.70|+|15.00|0.62|100|9:20:0|2444.70"
                    Dim lbytLine() As Byte = Encoding.ASCII.GetBytes(lstrDepth & vbLf)
                    lobjReceiver.GetStream().Write(lbytLine, 0, lbytLine.Length)
                    Dim lstrFed As String = ""
                    ldteGiveUp = Now.AddSeconds(5)
                    While Not lstrFed.EndsWith("/z") AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                        If lobjChart.Available > 0 Then
                            Dim lbytFed(lobjChart.Available - 1) As Byte
                            lstrFed &= Encoding.ASCII.GetString(lbytFed, 0, lobjChart.GetStream().Read(lbytFed, 0, lbytFed.Length))
                        End If
                    End While
                    Assert.Equal(lstrDepth & "/z", lstrFed)
                End Using
            End Using
        Finally
            ' The terminal closes its chart socket itself once the last chart has gone.
            Dim ldteClosed As Date = Now.AddSeconds(5)
            While modMDI.gobjServerSocket IsNot Nothing AndAlso Now < ldteClosed
                Threading.Thread.Sleep(10)
            End While
            If modMDI.gobjReceiveDirectBroadcastSocket IsNot Nothing Then modMDI.gobjReceiveDirectBroadcastSocket.Disconnect()
            lobjListener.Stop()
        End Try
    End Sub

End Class
