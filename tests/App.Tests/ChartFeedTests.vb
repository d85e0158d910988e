Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Xunit

''' <summary>
''' The charts program takes its live bars from the terminal: over the terminal's chart socket
''' (ExcelListenPort), the terminal hands it the depth lines of the receiver.
''' </summary>
Public Class ChartFeedTests

    Private Const DEPTH As String = "60|09:20:00|1|1|500325||500325|250400|2447.70|+|15.00|0.62|100|9:20:0|2444.70"

    ''' <summary>
    ''' A chart that names its scrip (CHART~OPENMBP) gets the receiver's depth line of it as it
    ''' came, with its last price at 8, ended by "/z", also when a chart opened before it has gone
    ''' (the terminal keeps that one in its place among its clients). A depth line of the server
    ''' stand-in's feed, through a broadcast connection that an earlier login left open, can come first.
    ''' </summary>
    <Fact>
    Public Sub ADepthLineOfTheReceiverReachesTheChartThatOpenedItsScrip()
        Const CHARTS As Integer = 2
        LoginTests.LogIn()
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        modMDI.gstrDirectBroadcastIP = "127.0.0.1"
        modMDI.gstrDirectBroadcastPort = CStr(CType(lobjListener.LocalEndpoint, IPEndPoint).Port)
        Dim lobjCharts As New List(Of TcpClient)
        Try
            Using lobjMDI As New frmMDI
                GetType(frmMDI).GetMethod("ConnectDirectBroadcast", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                modMDI.InitializeServerSocket()
                Using lobjReceiver As TcpClient = lobjListener.AcceptTcpClient()
                    For lintChart As Integer = 1 To CHARTS
                        lobjCharts.Add(New TcpClient(modMDI.gstrServerSocketIP, modMDI.gintServerSocketPort))
                        Dim lbytOpen() As Byte = Encoding.ASCII.GetBytes("CHART~OPENMBP|7|abc123|500325^1^1")
                        lobjCharts(lintChart - 1).GetStream().Write(lbytOpen, 0, lbytOpen.Length)
                        OFSTests.WaitFor(Function() ConnectedCharts() = lintChart)
                    Next
                    ' The charts opened first close, and the terminal closes its end of each.
                    For lintChart As Integer = 0 To CHARTS - 2
                        lobjCharts(lintChart).Close()
                    Next
                    OFSTests.WaitFor(Function() ConnectedCharts() = 1)

                    Dim lbytLine() As Byte = Encoding.ASCII.GetBytes(DEPTH & vbLf)
                    lobjReceiver.GetStream().Write(lbytLine, 0, lbytLine.Length)
                    Dim lobjChart As TcpClient = lobjCharts(CHARTS - 1)
                    Dim lstrFed As String = ""
                    OFSTests.WaitFor(Function()
                                         If lobjChart.Available > 0 Then
                                             Dim lbytFed(lobjChart.Available - 1) As Byte
                                             lstrFed &= Encoding.ASCII.GetString(lbytFed, 0, lobjChart.GetStream().Read(lbytFed, 0, lbytFed.Length))
                                         End If
                                         Return ("/z" & lstrFed).Contains("/z" & DEPTH & "/z")
                                     End Function)
                    Assert.Contains("/z" & DEPTH & "/z", "/z" & lstrFed)
                End Using
            End Using
        Finally
            For Each lobjChart As TcpClient In lobjCharts
                lobjChart.Close()
            Next
            ' The terminal closes its chart socket itself once the last chart has gone.
            Dim ldteClosed As Date = Now.AddSeconds(5)
            While modMDI.gobjServerSocket IsNot Nothing AndAlso Now < ldteClosed
                Threading.Thread.Sleep(10)
            End While
            If modMDI.gobjReceiveDirectBroadcastSocket IsNot Nothing Then modMDI.gobjReceiveDirectBroadcastSocket.Disconnect()
            lobjListener.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' A spreadsheet that stays busy (not Ready, as while the user edits a cell) does not hold the
    ''' terminal: the check of an open spreadsheet stops waiting and reads its workbook.
    ''' </summary>
    <Fact>
    Public Sub ABusySpreadsheetDoesNotHoldTheTerminal()
        modMDI.oXL = New BusySpreadsheet
        Try
            Dim lobjCheck As Task(Of Boolean) = Task.Run(Function() modMDI.Is_ExcelOpen_New())
            Assert.True(lobjCheck.Wait(30000))
            Assert.True(lobjCheck.Result)
        Finally
            modMDI.oXL = Nothing
        End Try
    End Sub

    ''' <summary>A spreadsheet application, late bound as the terminal holds it, busy with an open workbook.</summary>
    Public Class BusySpreadsheet
        Public ReadOnly Property Ready As Boolean = False
        Public ReadOnly Property ActiveWorkbook As Object = New Object
    End Class

    ''' <summary>The clients of the terminal's chart socket tagged CHART and still connected.</summary>
    Private Shared Function ConnectedCharts() As Integer
        Dim lintCharts As Integer = 0
        Dim lobjServer As SocketConnection.ServerSocket = modMDI.gobjServerSocket
        For lintIndex As Integer = 0 To If(lobjServer Is Nothing, -1, lobjServer.gobjList.Count - 1)
            If lobjServer.gobjList(lintIndex).sTag = "CHART" AndAlso lobjServer.gobjList(lintIndex).objSocket.Connected Then lintCharts += 1
        Next
        Return lintCharts
    End Function

End Class
