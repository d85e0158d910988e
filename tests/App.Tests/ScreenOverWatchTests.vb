' Runs tests on a live market watch. OnAWatch logs in on a masters database, shows the main
' window, opens watch 5 as a borderless child and loads it from a test server, then hands both
' windows to a test and tears everything down afterwards. One test checks that the watch stops and
' resumes drawing around a screen opened over it. The other checks that its header stays readable
' and keeps painting after a scrip is added.
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' A screen opened over a market watch and closed: the watch is active again and draws the
''' broadcast, as under Windows.
''' </summary>
Public Class ScreenOverWatchTests

    ''' <summary>
    ''' A trader's watch MW5 (MarketWatchMenuTests.WATCH) open, as the market watch list opens one,
    ''' in a main window shown without its start: pobjAction gets both.
    ''' </summary>
    Friend Shared Sub OnAWatch(ByVal pobjAction As Action(Of frmMDI, frmMultiLegMW))
        ' The folder is created first and disposed last, so files written by the login or the
        ' watch are deleted only after the window holding them is gone.
        Using lobjFolder As New RunnerFolder()
            ScripChoicesTests.LogInOnMasters("1^1^1^1")
            Using lobjMDI As New frmMDI
                Try
                    modMDI.gfrmMDIMain = lobjMDI
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    ' MarketWatchId 5 must match the id passed to LoadMultiLegMW below.
                    Dim lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI, .FormBorderStyle = FormBorderStyle.None}
                    lobjWatch.Show()
                    ' The listener is closed right after the load, so only the load's requests are
                    ' answered with WATCH; pobjAction runs with no server.
                    Using lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), MarketWatchMenuTests.WATCH)
                        lobjWatch.LoadMultiLegMW(5)
                    End Using
                    ' Processes the messages queued by Show and the load before the action
                    ' inspects the watch.
                    Application.DoEvents()
                    pobjAction(lobjMDI, lobjWatch)
                Finally
                    ' Children are disposed while the global references still point at them;
                    ' clearing gfrmMarketWatch afterwards keeps this watch out of the next test.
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

    <Fact>
    Public Sub AWatchDrawsAgainOnceTheScreenOverItIsClosed()
        OnAWatch(Sub(pobjMDI, pobjWatch)
                     ' RePaintCell's result stands for whether the watch draws: true before, false
                     ' while frmChangePwd covers it, and true again after closing.
                     Assert.True(pobjWatch.ctlMarketWatchControl.RePaintCell(0, 0))
                     pobjMDI.OpenScreen("frmChangePwd")
                     Application.DoEvents()
                     Assert.False(pobjWatch.ctlMarketWatchControl.RePaintCell(0, 0))
                     pobjMDI.MdiChildren.OfType(Of frmChangePwd).Single.Close()
                     Application.DoEvents()
                     Assert.True(pobjWatch.ctlMarketWatchControl.RePaintCell(0, 0))
                 End Sub)
    End Sub

    ''' <summary>
    ''' The watch's column names read on its light header, and after the scrip add bar over it has
    ''' added a scrip (its worker thread raises the add) the header is still drawn.
    ''' </summary>
    <Fact>
    Public Sub AWatchsColumnNamesReadAndAreDrawnAfterAScripIsAdded()
        ScripChoicesTests.OnTheScripAddBar("1^1^1^1", New List(Of String), Sub(pobjWatch, pobjBar)
                                                                               pobjBar.ctlEQContractSelector.Symbol = "BETA"
                                                                               pobjBar.ctlEQContractSelector.ScripCode = "500112"
                                                                               Assert.Null(AdminTests.MessageOf(Sub() modMDI.gfrmScripAdd.ctlScriptAdd.validateNReturn()))
                                                                               Dim ldteGiveUp As Date = Now.AddSeconds(10)
                                                                               ' The add is raised on a worker thread and reaches
                                                                               ' the watch through the message loop, so the loop
                                                                               ' pumps until there are two rows or ten seconds
                                                                               ' pass.
                                                                               While pobjWatch.ctlMarketWatchControl.MaxRow < 2 AndAlso Now < ldteGiveUp
                                                                                   Application.DoEvents()
                                                                               End While
                                                                               Assert.Equal(2, pobjWatch.ctlMarketWatchControl.MaxRow)
                                                                               ' The header is taken to be the first label with
                                                                               ' text.
                                                                               Dim lobjHeader As Label = pobjWatch.ctlMarketWatchControl.Controls.OfType(Of Label).First(Function(pobjLabel) pobjLabel.Text <> "")
                                                                               ' Brightness runs from 0 to 1, so the gap must
                                                                               ' exceed half its range. For example, 0.9 on 0.2
                                                                               ' passes and 0.6 on 0.4 fails.
                                                                               Assert.True(Math.Abs(lobjHeader.ForeColor.GetBrightness - lobjHeader.BackColor.GetBrightness) > 0.5, lobjHeader.ForeColor.ToString & " on " & lobjHeader.BackColor.ToString)
                                                                               Dim lblnDrawn As Boolean = False
                                                                               AddHandler lobjHeader.Paint, Sub() lblnDrawn = True
                                                                               ' Invalidate only queues a paint. The loop below
                                                                               ' pumps messages so that Paint runs and sets the
                                                                               ' flag, or gives up after two seconds.
                                                                               lobjHeader.Invalidate()
                                                                               ldteGiveUp = Now.AddSeconds(2)
                                                                               While Not lblnDrawn AndAlso Now < ldteGiveUp
                                                                                   Application.DoEvents()
                                                                               End While
                                                                               Assert.True(lblnDrawn)
                                                                           End Sub, String.Join("~", "0||19", "5|7|MW5|1|3|7||7||||||^0^0||1|N|1||", "0||1|14", "43|8|0|0|Last Trade Price|||2|0|2|8|||",
                                                                               "0||1|77", "61||1|1|500325||||2450" & New String("|"c, 69), "0||1|6", "8|1|1|500325|1|"), "0||1|77~61||1|1|500112||||810" & New String("|"c, 69) & "~0||1|6~9|1|1|500112|1|")
    End Sub

End Class
