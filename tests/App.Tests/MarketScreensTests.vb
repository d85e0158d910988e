Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Windows.Forms
Imports MultiLegMW
Imports Xunit

''' <summary>
''' The prices of the scrips that the exchange's own feed does not carry (NSE, the commodity
''' exchanges), the Options Calculator and the message pane beside the Multiple Market Watch.
''' </summary>
Public Class MarketScreensTests

    ''' <summary>
    ''' A listener of the test stands for the broker's broadcast server: an NSE future is asked for
    ''' on that connection, and the market watch line it answers prices the scrip.
    ''' </summary>
    <Fact>
    Public Sub APriceLineOfTheBroadcastServerPricesTheScripAskedForOnIt()
        LoginTests.LogIn()
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        modMDI.gstrBroadcastServerIP = "127.0.0.1:" & CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        Try
            Using lobjMDI As New frmMDI
                Dim lobjAccept As Threading.Tasks.Task(Of TcpClient) = lobjListener.AcceptTcpClientAsync()
                GetType(frmMDI).GetMethod("StartTradeStream", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                Assert.True(lobjAccept.Wait(5000))
                Using lobjServer As TcpClient = lobjAccept.Result
                    lobjServer.ReceiveTimeout = 5000
                    Dim lobjReader As New StreamReader(lobjServer.GetStream())
                    Assert.Equal("HeartBeat|7|abc123", lobjReader.ReadLine())
                    ' As a market watch opens its scrips.
                    modMDI.SendMessagesOverSocket("OPEN|7|abc123|5|500325^2^2")
                    Assert.Equal("OPEN|7|abc123|5|500325^2^2", lobjReader.ReadLine())
                    Dim lstrLine As String = "61|09:15:30|2|2|500325||500325|1200|2449.10|-|0.90|0.04|10|9:15:29|2449.50|300|2449.05|900|200|2449.15|800|2450.00" & New String("|"c, 14)
                    Dim lbytLine() As Byte = Encoding.ASCII.GetBytes(lstrLine & vbLf)
                    lobjServer.GetStream().Write(lbytLine, 0, lbytLine.Length)

                    Dim ldteGiveUp As Date = Now.AddSeconds(5)
                    While lobjMDI.GetLTPFromHash("500325", "2", "2") <> 2449.1 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Equal(2449.1, lobjMDI.GetLTPFromHash("500325", "2", "2"))
                    Assert.Equal("2449.15", lobjMDI.GetCurrentlySelectedScriptPrice("500325^2^2", Constants.General.BUY_VALUE))
                End Using
            End Using
        Finally
            If modMDI.gobjReceiveSocket IsNot Nothing Then modMDI.gobjReceiveSocket.Disconnect()
            modMDI.gobjReceiveSocket = Nothing
            lobjListener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The calculator builds under Mono's charting, and in manual mode Calculate prices the option
    ''' from the figures typed: spot, strike, rate, dividend yield and volatility, to the contract's expiry.
    ''' </summary>
    <Fact>
    Public Sub TheOptionsCalculatorPricesWhatIsTyped()
        LoginTests.LogIn()
        Using lobjForm As New frmOptionAid
            lobjForm.Show()
            Dim ldteExpiry As Date = Date.Today.AddDays(365)
            Dim lobjExpiry As Object = lobjForm.Controls.Find("ctlExpiryDate", True)(0)
            lobjExpiry.ExpiryDates = {ldteExpiry.ToShortDateString()}
            lobjExpiry.ExpiryDate = ldteExpiry.ToShortDateString()
            CType(lobjForm.Controls.Find("rdoManual", True)(0), RadioButton).Checked = True
            lobjForm.Controls.Find("txtStrikePrice", True)(0).Text = "2500"
            lobjForm.Controls.Find("txtExpDays", True)(0).Text = "365"
            CType(lobjForm.Controls.Find("nudAssetPrice", True)(0), NumericUpDown).Value = 2450
            CType(lobjForm.Controls.Find("nudIntRate", True)(0), NumericUpDown).Value = 6
            CType(lobjForm.Controls.Find("nudDivRate", True)(0), NumericUpDown).Value = 1
            CType(lobjForm.Controls.Find("nudVolatility", True)(0), NumericUpDown).Value = 20
            CType(lobjForm.Controls.Find("btnCalulate", True)(0), Button).PerformClick()

            Dim lobjCalculator As New OptionCalculator With {.SpotPrice = 2450, .StrikePrice = 2500, .DividentYield = 1,
                                                             .IntrestRate = 6, .TimeToExpiry = 365, .Volatility = 20}
            Assert.NotEqual("0.00", CalculatorUtils.CallPrice(lobjCalculator).ToString("0.00"))
            Assert.Equal(CalculatorUtils.CallPrice(lobjCalculator).ToString("0.00"), lobjForm.Controls.Find("txtCallFairValue", True)(0).Text)
            Assert.Equal(CalculatorUtils.PutPrice(lobjCalculator).ToString("0.00"), lobjForm.Controls.Find("txtPutFairValue", True)(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' The Multiple Market Watch takes the message pane's room while it is open; the pane, where a
    ''' click gives the main window the keys again, comes back when it closes.
    ''' </summary>
    <Fact>
    Public Sub TheMessagePaneComesBackWhenTheMultipleMarketWatchCloses()
        ' The main window shows the login as it opens: it is left unanswered (hidden) here.
        Dim lobjTimer As New Timer With {.Interval = 100}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lobjLogin As frmLogin In Application.OpenForms.OfType(Of frmLogin)().ToArray()
                                           lobjLogin.Hide()
                                       Next
                                   End Sub
        lobjTimer.Start()
        Using lobjMDI As New frmMDI
            lobjMDI.Show()
            lobjTimer.Stop()
            LoginTests.LogIn()
            Dim lobjPane As Control = lobjMDI.Controls("txtBroadcast")
            Assert.True(lobjPane.Visible)
            Dim lobjScreen As New frmMultipleMW With {.MdiParent = lobjMDI}
            lobjScreen.Show()
            Assert.False(lobjPane.Visible)
            lobjScreen.Close()
            Assert.True(lobjPane.Visible)
            modMDI.gfrmMDIMain = Nothing
        End Using
    End Sub

End Class
