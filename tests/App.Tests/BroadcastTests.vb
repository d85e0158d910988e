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

    ''' <summary>
    ''' The exchange clock opened by its item shows the time of the exchange's time line and counts
    ''' on from it.
    ''' </summary>
    <Fact>
    Public Sub TheExchangeClockShowsTheTimeOfItsLine()
        LoginTests.LogIn()
        Using lobjMDI As New frmMDI
            Try
                LoginTests.ShowWithoutLogin(lobjMDI)
                modMDI.gfrmMDIMain = lobjMDI
                lobjMDI.OpenScreen("frmExchangeTime")
                GetType(frmMDI).GetMethod("RouteDirectBroadcastMessage", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, {"63|09:15:30|1|4"})
                Dim lobjShown As Control = modMDI.gfrmExchangeTime.Controls.Find("lblTime", True)(0)
                Dim ldteGiveUp As Date = Now.AddSeconds(5)
                While lobjShown.Text = "TIME" AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Dim ltspShown As TimeSpan = CDate(lobjShown.Text).TimeOfDay
                Assert.True(ltspShown > New TimeSpan(9, 15, 30) AndAlso ltspShown < New TimeSpan(9, 15, 40), lobjShown.Text)
            Finally
                If modMDI.gfrmExchangeTime IsNot Nothing Then modMDI.gfrmExchangeTime.Close()
                modMDI.gfrmMDIMain = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A market watch line keeps its scrip's prices: an order opened on the scrip's key starts a buy
    ''' at the best offer and a sell at the best bid, and the order window's readers find the rest.
    ''' </summary>
    <Fact>
    Public Sub AMarketWatchLinePricesTheOrdersOfItsScrip()
        LoginTests.LogIn()
        Using lobjMDI As New frmMDI
            ' Code, time, exchange, market, token, NSE and exchange tokens, volume, last price, change,
            ' last quantity and time, average; buy quantity, price, total; sell quantity, price, total; close.
            Dim lstrLine As String = "61|09:15:30|1|1|500325||500325|1200|2450.50|+|50.50|2.10|10|9:15:29|2445.00|300|2449.95|900|200|2450.05|800|2400.00" & New String("|"c, 14)
            GetType(frmMDI).GetMethod("RouteDirectBroadcastMessage", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, {lstrLine})
            Assert.Equal("2450.05", lobjMDI.GetCurrentlySelectedScriptPrice("500325^1^1", Constants.General.BUY_VALUE))
            Assert.Equal("2449.95", lobjMDI.GetCurrentlySelectedScriptPrice("500325^1^1", Constants.General.SELL_VALUE))
            Assert.Equal({2450.5, 2400.0}, {lobjMDI.GetLTPFromHash("500325", "1", "1"), lobjMDI.GetClosePriceFromHash("500325", "1", "1")})
            Assert.Equal({300L, 200L}, {lobjMDI.GetBidQtyFromHash("500325", "1", "1"), lobjMDI.GetAskQtyFromHash("500325", "1", "1")})
        End Using
    End Sub

    ''' <summary>
    ''' A listener of the test stands for the broker's broadcast server: the terminal names its
    ''' session with the heartbeat's message, and a trade stream line it sends shows on the ticker.
    ''' </summary>
    <Fact>
    Public Sub ATradeOfTheBroadcastServerReachesTheTradeTicker()
        LoginTests.LogIn()
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        modMDI.gstrBroadcastServerIP = "127.0.0.1:" & CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        Try
            Using lobjMDI As New frmMDI
                ' The window has a handle, as it has once shown, so a line can be handed to its thread.
                Dim lptrHandle As IntPtr = lobjMDI.Handle
                Dim lobjAccept As Threading.Tasks.Task(Of TcpClient) = lobjListener.AcceptTcpClientAsync()
                GetType(frmMDI).GetMethod("StartTradeStream", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Assert.True(lobjAccept.Wait(5000))
                Using lobjServer As TcpClient = lobjAccept.Result
                    lobjServer.ReceiveTimeout = 5000
                    Assert.Equal("HeartBeat|7|abc123", New StreamReader(lobjServer.GetStream()).ReadLine())
                    Dim larrTrade() As String = Enumerable.Repeat("", 42).ToArray()
                    larrTrade(0) = "52" : larrTrade(1) = "2222" : larrTrade(3) = "1" : larrTrade(4) = "1" : larrTrade(5) = "500325"
                    larrTrade(9) = "7" : larrTrade(11) = "7" : larrTrade(10) = "245025" : larrTrade(19) = "client1" : larrTrade(36) = "ALPHA" : larrTrade(41) = "1"
                    ' A line of another message code does not reach the ticker.
                    Dim lbytLines() As Byte = Encoding.ASCII.GetBytes("50|1|2" & vbLf & String.Join("|", larrTrade) & vbLf)
                    lobjServer.GetStream().Write(lbytLines, 0, lbytLines.Length)

                    Dim lobjTicker As StatusStrip = CType(lobjMDI.Controls("sbarTradeTicker"), StatusStrip)
                    Dim ldteGiveUp As Date = Now.AddSeconds(5)
                    While lobjTicker.Items.Count = 0 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Equal(1, lobjTicker.Items.Count)
                    Assert.Equal("ZALVITRO:ALPHA 7@" & FormatNumber(2450.25, 2) & ":CLIENT1", lobjTicker.Items(0).Text)
                End Using
            End Using
        Finally
            If modMDI.gobjReceiveSocket IsNot Nothing Then modMDI.gobjReceiveSocket.Disconnect()
            modMDI.gobjReceiveSocket = Nothing
            lobjListener.Stop()
        End Try
    End Sub

End Class
