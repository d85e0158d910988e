Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The main window's market watch items and the screens around the watches: they work on the
''' active watch, the multiple watch screen shows a watch in its pane, the auction screens read the
''' server's answers.
''' </summary>
Public Class MarketWatchMenuTests

    ''' <summary>
    ''' A watch of the scrips ALPHA and BETA (500325^1^1, 500112^1^1) as the server lists it.
    ''' </summary>
    Private Shared ReadOnly WATCH As String = String.Join("~", "0||19", "5|7|MW5|1|3|7||7||||||^0^0||1|N|1||", "0||1|14", "43|8|0|0|Last Trade Price|||2|0|2|8|||",
        "0||2|77", "61||1|1|500325||||2450" & New String("|"c, 69), "61||1|1|500112||||810" & New String("|"c, 69), "0||2|6", "8|1|1|500325|1|", "9|1|1|500112|1|")

    <Fact>
    Public Sub MultipleMarketWatchShowsTheChosenWatchInsideItsPane()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, WATCH), lobjMDI As New frmMDI, lobjMultiple As New frmMultipleMW, lobjPane As New Panel
            modMDI.gfrmMDIMain = lobjMDI
            lobjMultiple.Controls.Add(lobjPane)
            Try
                ' The watch already open elsewhere is closed first.
                Dim lobjOpen As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI}
                lobjOpen.Show()
                lobjOpen.LoadMultiLegMW(5)
                modMDI.gfrmMarketWatch.Add(lobjOpen)
                Dim lobjWatch As frmMultiLegMW = CType(lobjMultiple.OpenMarketWatch(5, "MW5", Nothing, lobjPane, 0), frmMultiLegMW)
                Assert.True(lobjOpen.IsDisposed)
                Assert.Equal({lobjWatch}, modMDI.gfrmMarketWatch.ToArray())
                Assert.Same(lobjPane, lobjWatch.Parent)
                Assert.Equal(2, lobjWatch.ctlMarketWatchControl.MaxRow)
            Finally
                modMDI.gfrmMarketWatch.Clear()
                modMDI.gfrmMDIMain = Nothing
            End Try
        End Using
    End Sub

End Class
