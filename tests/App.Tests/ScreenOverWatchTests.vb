Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' A screen opened over a market watch and closed: the watch is active again and draws the
''' broadcast, as under Windows.
''' </summary>
Public Class ScreenOverWatchTests

    <Fact>
    Public Sub AWatchDrawsAgainOnceTheScreenOverItIsClosed()
        Using lobjFolder As New RunnerFolder()
            ScripChoicesTests.LogInOnMasters("1^1^1^1")
            Dim lobjRequests As New List(Of String)
            Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, MarketWatchMenuTests.WATCH), lobjMDI As New frmMDI
                ' The main window is shown without its start (the login).
                GetType(Form).GetEvent("Load").RemoveEventHandler(lobjMDI, [Delegate].CreateDelegate(GetType(EventHandler), lobjMDI, "frmMDI_Load"))
                lobjMDI.Show()
                modMDI.gfrmMDIMain = lobjMDI
                Try
                    ' As the market watch list opens a watch.
                    Dim lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI, .FormBorderStyle = FormBorderStyle.None}
                    lobjWatch.Show()
                    lobjWatch.LoadMultiLegMW(5)
                    Application.DoEvents()
                    Assert.True(lobjWatch.ctlMarketWatchControl.RePaintCell(0, 0))
                    lobjMDI.OpenScreen("frmChangePwd")
                    Application.DoEvents()
                    Assert.False(lobjWatch.ctlMarketWatchControl.RePaintCell(0, 0))
                    lobjMDI.MdiChildren.OfType(Of frmChangePwd).Single.Close()
                    Application.DoEvents()
                    Assert.True(lobjWatch.ctlMarketWatchControl.RePaintCell(0, 0))
                Finally
                    For Each lobjChild As Form In lobjMDI.MdiChildren
                        lobjChild.Dispose()
                    Next
                    modMDI.gfrmMarketWatch.Clear()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

End Class
