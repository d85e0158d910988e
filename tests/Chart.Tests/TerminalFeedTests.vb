Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Chart
Imports Xunit

''' <summary>
''' The terminal feeds the charts program over a socket on this machine: each market picture it sends
''' becomes a bar on the open intraday chart of that contract.
''' </summary>
Public Class TerminalFeedTests

    <Fact>
    Public Sub MarketPictureFromTheTerminal_AddsABarToTheOpenChart()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
        Dim objTerminal As New TcpListener(IPAddress.Loopback, CInt(Global.System.Configuration.ConfigurationManager.AppSettings("ChartPort")))
        objTerminal.Start()
        Dim frmMain As New frmChartsExe
        Try
            frmMain.Show()
            Dim objAccept = objTerminal.AcceptTcpClientAsync()
            Assert.True(objAccept.Wait(5000), "The charts program did not connect to the terminal.")
            Using objClient As TcpClient = objAccept.Result, frmView As New frmChart
                ' An intraday chart of token 22 (exchange 1, market 1) is open, bars drawn one by one.
                Dim objBar As modStartUp.BarData
                objBar.jDateVal = Date.Today.AddHours(9.25)
                objBar.OpenPrice = 100 : objBar.HighPrice = 100 : objBar.LowPrice = 100 : objBar.ClosePrice = 100 : objBar.Ltp = 100
                objBar.Volume = 1000
                modStartUp.gstrActiveChartKey = ""
                frmMain.CboIntraData.SelectedIndex = 6
                frmView.setSymbol = "ACC"
                frmView.Key = "22^1^1"
                frmView.ChartsData = New List(Of modStartUp.BarData) From {objBar}
                modStartUp.gobjChartsColl = New Hashtable From {{"0^22^1^1", frmView}}
                modStartUp.gstrActiveChartKey = "22^1^1"
                modStartUp.gstrActiveChartChartType = "0"
                frmMain.RefreshChartOn_SelectionChange()

                ' Time in field 1, exchange 2, market 3, token 4, last price 8, volume 12; "/z" ends it.
                Dim strPicture As String = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT & "|09:20:00|1|1|22|0|0|0|101.5|0|0|0|1300/z"
                Dim bytData As Byte() = Text.Encoding.ASCII.GetBytes(strPicture)
                objClient.GetStream().Write(bytData, 0, bytData.Length)
                ' The tick is drawn on the window's own thread, so the chart stays as it is while
                ' that thread is busy.
                Thread.Sleep(1000)
                Assert.Equal(1, frmView.StockChartX1.RecordCount)

                Dim dtmUntil As Date = Now.AddSeconds(5)
                While frmView.StockChartX1.RecordCount < 2 AndAlso Now < dtmUntil
                    Application.DoEvents()
                    Thread.Sleep(10)
                End While
                Assert.Equal(2, frmView.StockChartX1.RecordCount)
                Assert.Equal(101.5, frmView.StockChartX1.GetValue("ACC.close", 2))
                Assert.Equal(1300, frmView.StockChartX1.GetValue("ACC.volume", 2))
                Assert.Equal(2, frmView.ChartsData.Count)
            End Using
        Finally
            frmMain.Close()
            objTerminal.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub IntervalPickedWhileATickWaits_CountsTheTickOnce()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
        Dim objTerminal As New TcpListener(IPAddress.Loopback, CInt(Global.System.Configuration.ConfigurationManager.AppSettings("ChartPort")))
        objTerminal.Start()
        Dim frmMain As New frmChartsExe
        Try
            frmMain.Show()
            Dim objAccept = objTerminal.AcceptTcpClientAsync()
            Assert.True(objAccept.Wait(5000), "The charts program did not connect to the terminal.")
            Using objClient As TcpClient = objAccept.Result, frmView As New frmChart
                ' An intraday chart of token 22 in 1 minute bars; the day's volume is 1000 at 09:15:00
                ' and 1200 at 09:15:40.
                Dim objFirst, objSecond As modStartUp.BarData
                objFirst.jDateVal = Date.Today.AddHours(9.25)
                objFirst.OpenPrice = 100 : objFirst.HighPrice = 100 : objFirst.LowPrice = 100 : objFirst.ClosePrice = 100 : objFirst.Ltp = 100
                objFirst.Volume = 1000
                objSecond = objFirst
                objSecond.jDateVal = objFirst.jDateVal.AddSeconds(40)
                objSecond.Volume = 1200
                modStartUp.gstrActiveChartKey = ""
                frmMain.CboIntraData.SelectedIndex = 0
                frmView.setSymbol = "ACC"
                frmView.Key = "22^1^1"
                frmView.ChartsData = New List(Of modStartUp.BarData) From {objFirst, objSecond}
                modStartUp.gobjChartsColl = New Hashtable From {{"0^22^1^1", frmView}}
                modStartUp.gstrActiveChartKey = "22^1^1"
                modStartUp.gstrActiveChartChartType = "0"
                frmMain.RefreshChartOn_SelectionChange()

                Dim bytData As Byte() = Text.Encoding.ASCII.GetBytes(Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT & "|09:16:20|1|1|22|0|0|0|101.5|0|0|0|1300/z")
                objClient.GetStream().Write(bytData, 0, bytData.Length)
                ' The user picks the interval again while the window's thread is busy and the tick waits.
                Thread.Sleep(1000)
                frmMain.RefreshChartOn_SelectionChange()

                Dim dtmUntil As Date = Now.AddSeconds(2)
                While Now < dtmUntil
                    Application.DoEvents()
                    Thread.Sleep(10)
                End While
                ' The bar closed by the tick holds the 100 traded since 09:15:40.
                Assert.Equal(2, frmView.StockChartX1.RecordCount)
                Assert.Equal(101.5, frmView.StockChartX1.GetValue("ACC.close", 2))
                Assert.Equal(100, frmView.StockChartX1.GetValue("ACC.volume", 2))
            End Using
        Finally
            frmMain.Close()
            objTerminal.Stop()
        End Try
    End Sub

End Class
