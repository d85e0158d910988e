' Tests the main window's market watch items and the screens around the watches against a
' `Net.HttpListener` from `TestServer.Serve`, which is given a list to record the requests and the
' answer texts to send. Five of the eight tests first write `Masters.db` beside the runner,
' through `WriteMasters` or the same schema script inline, before logging in. The forms are driven
' through `Show`, `PerformClick`, public members, or non-public handlers reached by reflection.
' Answers that land later are waited for by pumping messages for up to ten seconds. The shared
' `modMDI` globals the forms read (`gfrmMDIMain`, `gfrmMarketWatch`, `gfrmActiveMarketWatch`) and
' the masters connection are reset in `Finally` blocks, so one test's forms are not left for the
' next.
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
    Friend Shared ReadOnly WATCH As String = String.Join("~", "0||19", "5|7|MW5|1|3|7||7||||||^0^0||1|N|1||", "0||1|14", "43|8|0|0|Last Trade Price|||2|0|2|8|||",
        "0||2|77", "61||1|1|500325||||2450" & New String("|"c, 69), "61||1|1|500112||||810" & New String("|"c, 69), "0||2|6", "8|1|1|500325|1|", "9|1|1|500112|1|")

    <Fact>
    Public Sub MultipleMarketWatchShowsTheChosenWatchInsideItsPane()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        ' The listener, main window, screen and panel are all disposed by this one `Using`, in
        ' reverse order, even when an assert throws.
        Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, WATCH), lobjMDI As New frmMDI, lobjMultiple As New frmMultipleMW, lobjPane As New Panel
            ' The watch code reaches the main window through this global rather than through a
            ' parameter, so it is set before any watch opens and cleared in `Finally`, leaving no
            ' disposed form for later tests.
            modMDI.gfrmMDIMain = lobjMDI
            ' The panel must belong to the multiple watch screen before `OpenMarketWatch` is
            ' handed it, as the pane the watch is placed in.
            lobjMultiple.Controls.Add(lobjPane)
            Try
                ' The watch already open elsewhere is closed first.
                Dim lobjOpen As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI}
                lobjOpen.Show()
                lobjOpen.LoadMultiLegMW(5)
                ' The list entry makes `lobjOpen` the open copy of watch 5 that `OpenMarketWatch`
                ' meets; the asserts below expect it to be disposed and replaced in the list by
                ' the new watch.
                modMDI.gfrmMarketWatch.Add(lobjOpen)
                ' The arguments are the watch id 5, its name "MW5" as in the served text, and the
                ' pane. The result is cast back because the asserts need the watch's own members.
                Dim lobjWatch As frmMultiLegMW = CType(lobjMultiple.OpenMarketWatch(5, "MW5", Nothing, lobjPane, 0), frmMultiLegMW)
                Assert.True(lobjOpen.IsDisposed)
                ' The list holds the new watch and nothing else, so opening the watch in the pane
                ' neither left the old entry nor added a second one.
                Assert.Equal({lobjWatch}, modMDI.gfrmMarketWatch.ToArray())
                Assert.Same(lobjPane, lobjWatch.Parent)
                ' `WATCH` lists two scrips, ALPHA and BETA, so the grid loaded from the served
                ' answer has two rows.
                Assert.Equal(2, lobjWatch.ctlMarketWatchControl.MaxRow)
                Assert.True(lobjWatch.ctlMarketWatchControl.IsActive)
            Finally
                ' The global list outlives the test, so it is emptied even when an assert fails.
                modMDI.gfrmMarketWatch.Clear()
                modMDI.gfrmMDIMain = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Ctrl+C on the third row of a watch of three and Ctrl+V on the second moves the copied row
    ''' there; the first row, which no key named, stays first.
    ''' </summary>
    <Fact>
    Public Sub APasteAfterCopyMovesOnlyTheCopiedRow()
        ' Builds a three-scrip watch from `WATCH`: a price line and a row line for 500113 are
        ' added, and the two headers before those groups change from 2 to 3. The rows are then
        ' 500325, 500112, 500113.
        Dim lstrWatch As String = WATCH.Replace("0||2|77", "0||3|77").Replace("~0||2|6", "~61||1|1|500113||||430" & New String("|"c, 69) & "~0||3|6") & "~10|1|1|500113|1|"
        Using lobjFolder As New RunnerFolder()
            ' Each token becomes a `Securities` row named `S` plus the token, so all three scrips
            ' of the watch resolve in the masters.
            WriteMasters(String.Concat({"500325", "500112", "500113"}.Select(Function(t) "INSERT INTO Securities VALUES (" & t & ", 'S" & t & "', 'EQ', 'S" & t & "', '', " & t & ", 0, 1, 0, 5, 0, '" & t & "', 'S" & t & "', '', 1);")))
            LoginTests.LogIn()
            Using lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), lstrWatch), lobjMDI As New frmMDI
                modMDI.gfrmMDIMain = lobjMDI
                Try
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    Dim lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI}
                    lobjWatch.Show()
                    lobjWatch.LoadMultiLegMW(5)
                    Dim lobjGrid As MultiLegMW.MultiLegMW = lobjWatch.ctlMarketWatchControl
                    ' `OnKeyDown` is protected on `Form`, so it is fetched by reflection and
                    ' invoked on the watch window as a key press would reach it.
                    Dim lobjKeyDown As MethodInfo = GetType(Form).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic)
                    ' Row 2, column 0 selects the third row, 500113, before Ctrl+C.
                    lobjGrid.OnItemClicked(2, 0)
                    lobjKeyDown.Invoke(lobjWatch, {New KeyEventArgs(Keys.Control Or Keys.C)})
                    ' Selecting row 1 (500112) before Ctrl+V makes it the place the copied row
                    ' goes.
                    lobjGrid.OnItemClicked(1, 0)
                    lobjKeyDown.Invoke(lobjWatch, {New KeyEventArgs(Keys.Control Or Keys.V)})
                    ' Traced: the rows 500325, 500112, 500113 become 500325, 500113, 500112. The
                    ' copied row sits where it was pasted and the one there moves down. Row 0,
                    ' which no key named, is unchanged.
                    Assert.Equal({"500325^1^1", "500113^1^1", "500112^1^1"}, lobjGrid.GetKeys().Split("~"c))
                Finally
                    modMDI.gfrmMarketWatch.Clear()
                    modMDI.gfrmMDIMain = Nothing
                    ' The masters connection is closed so the folder made for this test can be
                    ' removed when its `Using` ends.
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Auction depth: Find looks the typed equity up in the masters and asks the server for its
    ''' auction; the offers and the last price of the answer fill the ladder. An equity with no
    ''' auction found next shows none of those figures.
    ''' </summary>
    <Fact>
    Public Sub AuctionDepthFindsTheTypedEquityAndShowsItsOffers()
        Using lobjFolder As New RunnerFolder()
            ' With Finisar SQLite, `New=True` creates the database file anew, so rows from an
            ' earlier test do not remain.
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    ' The schema script is found four directories above the test binaries. It runs
                    ' in the same command as the two `Securities` rows, so the tables exist before
                    ' the inserts.
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & _
                        "INSERT INTO Securities VALUES (500325, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', '', 1);" & _
                        "INSERT INTO Securities VALUES (532540, 'GAMMA', 'EQ', 'GAMMA LTD', '', 532540, 0, 1, 0, 5, 0, '532540', 'GAMMA', '', 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            LoginTests.LogIn()
            ' The labels checked below belong to the ZALVITRO ladder, so the default exchange is
            ' set to match it.
            modMDI.gstrDefaultExchange = "ZALVITRO"
            ' The offers' colours that the login reads, red on white unless the user chose others.
            modMDI.gobjMBPSellForeColor = Constants.General.MBPSELLColor : modMDI.gobjMBPSellBackColor = Constants.General.MBPSELLBackGroundColor
            Dim lobjRequests As New List(Of String)
            ' Two answers are served: the first carries an auction for ALPHA (500325), the second
            ' is a refusal text for 532540, GAMMA's token.
            Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, "0||1~4141|1|1|500325|500325|500325|101|1|1|N101|500325|500|2695.00|2205.00|2460.00|300|2450.00|2460.00|100|2470.00|200|0|0|0|0|0|0|27", "1|No auction for 532540|0"),
                  lobjAuction As New frmAuctionMBP
                Try
                    lobjAuction.Show()
                    lobjAuction.txtSymbol.Text = "ALPHA"
                    lobjAuction.txtSeries.Text = "EQ"
                    ' `btnFind_Click` is not public, so it is invoked by reflection with both
                    ' event arguments `Nothing`, as if Find were pressed.
                    GetType(frmAuctionMBP).GetMethod("btnFind_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjAuction, {Nothing, Nothing})
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    ' The sixth ladder quantity fills only when the answer has been applied, so
                    ' messages are pumped until it has text or ten seconds pass. The asserts then
                    ' report a timeout.
                    While lobjAuction.lblZALVITROQuantity6.Text = "" AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    ' The request names the token found in the masters for the typed symbol ALPHA,
                    ' which shows the lookup ran before the server was asked.
                    Assert.Contains("marketbypricetoken=500325", lobjRequests(0))
                    Assert.Equal({"2460.00", "100", "2450.00", "300"}, {lobjAuction.lblZALVITROPrice6.Text, lobjAuction.lblZALVITROQuantity6.Text, lobjAuction.lblLtpDisp.Text, lobjAuction.lblAuctionQtyDisp.Text})
                    ' Each figure is drawn, under Mono too.
                    For Each lobjFigure As Label In lobjAuction.CmpGroupBox1.Controls.OfType(Of Label)().Concat(lobjAuction.grpZALVITRO.Controls.OfType(Of Label)()).Where(Function(l) l.Text <> "")
                        ' The label's name is the failure message, so a figure that fails to draw
                        ' is named in the test output.
                        Assert.True(DrawsItsText(lobjFigure), lobjFigure.Name)
                    Next
                    lobjAuction.txtSymbol.Text = "GAMMA"
                    GetType(frmAuctionMBP).GetMethod("btnFind_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjAuction, {Nothing, Nothing})
                    ldteGiveUp = Now.AddSeconds(10)
                    ' The wait ends once the second request is recorded. The answer to it may
                    ' still be unapplied at that point.
                    While lobjRequests.Count < 2 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    ' One more pass of the message loop lets the answer to the GAMMA request be
                    ' applied before the labels are checked.
                    Application.DoEvents()
                    Assert.Contains("marketbypricetoken=532540", lobjRequests(1))
                    ' Only the labels whose names contain `Disp` are checked. None may keep the
                    ' ALPHA figures once GAMMA's refusal has been shown.
                    Assert.Empty(lobjAuction.CmpGroupBox1.Controls.OfType(Of Label)().Concat(lobjAuction.grpZALVITRO.Controls.OfType(Of Label)()).Where(Function(l) l.Name.Contains("Disp") AndAlso l.Text <> ""))
                Finally
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' NSE auctions: the server's auctions (a header with the last row's and column's index,
    ''' names, types, widths, positions, then the rows) fill the grid, one row an auction.
    ''' </summary>
    <Fact>
    Public Sub NSEAuctionsListTheServersAuctions()
        LoginTests.LogIn()
        Dim lobjRequests As New List(Of String)
        ' The answer's header is followed by groups split by `~`: names, types, widths and
        ' positions, each for the three columns Exchange, Token and Symbol, then two data rows.
        Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, "0||1|2~Exchange|Token|Symbol~Decimal|Decimal|String~90|90|90~1|2|3~2|500325|ALPHA~2|532540|GAMMA"),
              lobjAuctions As New frmNSEAuctionMarketWatch
            lobjAuctions.Show()
            ' Showing the form is enough to send the request. No other action is taken before this
            ' assert.
            Assert.StartsWith("/ListAuctions?", lobjRequests(0))
            Assert.Equal(2, lobjAuctions.ctlNSEAuctionMarketWatch.MaxRow)
            ' Cells are zero-based (row, column): (0, 1) is the first row's Token, 500325, and (1,
            ' 2) the second row's Symbol, GAMMA.
            Assert.Equal({"500325", "GAMMA"}, {lobjAuctions.ctlNSEAuctionMarketWatch.GetCellData(0, 1), lobjAuctions.ctlNSEAuctionMarketWatch.GetCellData(1, 2)})
        End Using
    End Sub

    ''' <summary>
    ''' The masters beside the runner: the tables, then the rows given.
    ''' </summary>
    Friend Shared Sub WriteMasters(ByVal pstrRows As String)
        Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
            lobjConnection.Open()
            Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                ' The table script and the caller's rows run as one command, so `pstrRows` can
                ' hold several `INSERT` statements ended by semicolons, as callers pass them.
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & pstrRows
                lobjCommand.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The watch's right-click Buy on a future (600001^1^2) opens the future's order window, as Buy
    ''' (F1) on the row does, not an empty cash one.
    ''' </summary>
    <Fact>
    Public Sub TheWatchsBuyOnAFutureOpensTheFuturesOrderWindow()
        Using lobjFolder As New RunnerFolder()
            ' Token 600001 is recorded as a stock future of ALPHA, so the order window can be
            ' checked for ALPHA's symbol.
            WriteMasters("INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);")
            LoginTests.LogIn()
            ' A one-row watch whose only row is the future 600001 on segment 2, in place of the
            ' cash rows of `WATCH`.
            Dim lstrWatch As String = String.Join("~", "0||19", "5|7|MW5|1|3|7||7||||||^0^0||1|N|1||", "0||1|14", "43|8|0|0|Last Trade Price|||2|0|2|8|||",
                "0||1|77", "61||1|2|600001||||2450" & New String("|"c, 69), "0||1|6", "8|1|2|600001|1|")
            Using lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), lstrWatch), lobjMDI As New frmMDI
                modMDI.gfrmMDIMain = lobjMDI
                Try
                    Dim lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI}
                    lobjWatch.Show()
                    lobjWatch.LoadMultiLegMW(5)
                    ' The right-click items act on the active watch, read from this global, so it
                    ' must point at this window before the click.
                    modMDI.gfrmActiveMarketWatch = lobjWatch
                    lobjWatch.mntBuy.PerformClick()
                    ' The Buy item leaves its window in `gfrmFloatingOrder`. The first order of
                    ' its buy/sell control shows which scrip the window was opened for.
                    Dim lobjOrder As OrderEntry.OrderInfo = CType(modMDI.gfrmFloatingOrder.Controls.Find("ctlBuySellControl", True)(0), OrderEntry.BuySellControl).GetOrdersInfo()(0)
                    ' The cast to `DerivativesOrderEntry` fails unless a derivatives order was
                    ' made, so the check also proves the window is not a cash one.
                    Assert.Equal({"600001", "ALPHA"}, {CStr(lobjOrder.Token), CType(lobjOrder, OrderEntry.DerivativesOrderEntry).Symbol})
                Finally
                    ' The order window is not part of any `Using`, so it is disposed here, and its
                    ' global is cleared so the next test does not reuse it.
                    If modMDI.gfrmFloatingOrder IsNot Nothing Then modMDI.gfrmFloatingOrder.Dispose()
                    modMDI.gfrmFloatingOrder = Nothing
                    modMDI.gfrmMarketWatch.Clear()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The watch's right-click items name the row clicked: a cash row (ALPHA) clicked after a
    ''' future (BETA) names ALPHA.
    ''' </summary>
    <Fact>
    Public Sub TheWatchsItemsNameACashRowClickedAfterAFuture()
        Using lobjFolder As New RunnerFolder()
            WriteMasters("INSERT INTO Securities VALUES (500325, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', '', 1);" &
                "INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'BETA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'BETA27DECFUT', '600001', 1, 1, 5, 1);")
            LoginTests.LogIn()
            ' `Replace` changes every occurrence, so BETA's price line and its row line both
            ' become token 600001 on segment 2, the future named BETA in the masters.
            Dim lstrWatch As String = WATCH.Replace("1|1|500112", "1|2|600001")
            Using lobjServer As Net.HttpListener = TestServer.Serve(New List(Of String), lstrWatch), lobjMDI As New frmMDI
                modMDI.gfrmMDIMain = lobjMDI
                Try
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    Dim lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI}
                    lobjWatch.Show()
                    lobjWatch.LoadMultiLegMW(5)
                    ' Row 1 is the future. Its menu text is kept before the cash row is clicked,
                    ' to show the later text really changed.
                    lobjWatch.ctlMarketWatchControl.OnItemClicked(1, 0)
                    Dim lstrAfterFuture As String = lobjWatch.mntViewOrderDetails.Text
                    lobjWatch.ctlMarketWatchControl.OnItemClicked(0, 0)
                    ' Expected: "BETA" after the future's click, then "ALPHA" once row 0, the cash
                    ' row, is clicked.
                    Assert.Equal({"Order Book For BETA", "Order Book For ALPHA"}, {lstrAfterFuture, lobjWatch.mntViewOrderDetails.Text})
                Finally
                    modMDI.gfrmMarketWatch.Clear()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' ZALVITRO Charts opens the exchange's chart of the active watch's selected scrip.
    ''' </summary>
    <Fact>
    Public Sub ZALVITROChartsOpensTheChartOfTheActiveWatchsSelectedScrip()
        Using lobjFolder As New RunnerFolder()
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
                lobjConnection.Open()
                Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & _
                        "INSERT INTO Securities VALUES (500325, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', '', 1);"
                    lobjCommand.ExecuteNonQuery()
                End Using
            End Using
            LoginTests.LogIn()
            Dim lobjRequests As New List(Of String)
            Using lobjServer As Net.HttpListener = TestServer.Serve(lobjRequests, WATCH), lobjMDI As New frmMDI
                modMDI.gfrmMDIMain = lobjMDI
                Try
                    Dim lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5, .MdiParent = lobjMDI}
                    lobjWatch.Show()
                    lobjWatch.LoadMultiLegMW(5)
                    modMDI.gfrmActiveMarketWatch = lobjWatch
                    ' The menu handler is non-public and takes no arguments, so it is invoked by
                    ' reflection with `Nothing`.
                    GetType(frmMDI).GetMethod("mnu_ZALVITROCharts_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                    ' `Single` fails if no chart window or more than one was opened. The title
                    ' carries the symbol of the watch's selected scrip, ALPHA.
                    Assert.Equal("Chart (ALPHA)", lobjMDI.MdiChildren.OfType(Of frmZALVITROCharts)().Single().Text)
                Finally
                    modMDI.gfrmMarketWatch.Clear()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The market statistics of an exchange and market, asked for twice by the same window, is
    ''' one window: the second call shows the first again.
    ''' </summary>
    <Fact>
    Public Sub TheMarketStatisticsAskedTwiceByAWindowIsOneWindow()
        LoginTests.LogIn()
        ' Statistics windows already open from other tests are noted, so only the ones these two
        ' calls open are counted.
        Dim lobjBefore As List(Of Form) = Application.OpenForms.OfType(Of Search.frmMarketStatistics).Cast(Of Form).ToList
        Using lobjCaller As New Form
            Dim lobjStatistics As Object = Nothing
            Assert.Null(AdminTests.MessageOf(Sub()
                                                 modMDI.ShowMarketStatistics(1, 1, lobjStatistics, lobjCaller, Nothing, "ReceiveSelectedScript")
                                                 modMDI.ShowMarketStatistics(1, 1, lobjStatistics, lobjCaller, Nothing, "ReceiveSelectedScript")
                                             End Sub))
            Dim lobjShown As List(Of Form) = Application.OpenForms.OfType(Of Search.frmMarketStatistics).Cast(Of Form).Except(lobjBefore).ToList
            ' The new windows are disposed before the count is asserted, so a failing assert does
            ' not leave them open.
            lobjShown.ForEach(Sub(f) f.Dispose())
            ' Two calls with the same exchange, market and caller must end with one window, not
            ' one per call.
            Assert.Equal(1, lobjShown.Count)
        End Using
    End Sub

End Class
