Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The strategies of a ZALRORO session, kept on the local SQL Server Express (tests/run.sh starts
''' its stand-in) through the connections that the login opens for the session.
''' </summary>
Partial Public Class OrderEntryTests

    ''' <summary>
    ''' A slicing placed in the session (two rounds of 4, by hand at 2450) is kept as a strategy
    ''' with the quote strategies, and each of its slices is sent; so are those of the scrip's next
    ''' slicing, which is not kept (one strategy a scrip).
    ''' </summary>
    <Fact>
    Public Sub AnOrderSlicingPlacedInAZALROROSessionIsKeptAsAStrategy()
        Dim lobjFirst As OrderEntry.CashOrderEntry = CashOrder("4", "2450"), lobjNext As OrderEntry.CashOrderEntry = CashOrder("4", "2450")
        modMDI.OpenSQLExpressConnections()
        Dim lobjAnswered As New List(Of String)
        Using lobjTimer As Timer = Answering(lobjAnswered)
            Try
                Assert.All(PlaceSlices(lobjFirst, 2, 4, 1, 500325), Sub(r) Assert.Contains("OEVolume=2&", r))
                Assert.All(PlaceSlices(lobjNext, 2, 4, 1, 500325), Sub(r) Assert.Contains("OEVolume=2&", r))
                Assert.Contains(lobjAnswered, Function(a) a.Contains("Strategy for the user already exists."))
                Using lobjCommand As New SqlCommand("SELECT Strategy_Name, Qty, No_of_Rounds FROM QuoteMaster WHERE CreatedBy = @UserId AND Token = @Token", modMDI.gobjQuoteEntryConn)
                    lobjCommand.Parameters.AddWithValue("@UserId", 7)
                    lobjCommand.Parameters.AddWithValue("@Token", 500325)
                    Using lobjReader As SqlDataReader = lobjCommand.ExecuteReader()
                        Assert.True(lobjReader.Read())
                        Assert.Equal({"SLICE ALPHA", "4", "2"}, {CStr(lobjReader(0)), CStr(lobjReader(1)), CStr(lobjReader(2))})
                        Assert.False(lobjReader.Read())
                    End Using
                End Using
            Finally
                EndSQLExpressSession()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A future sliced in three rounds of 750: each slice carries the whole quantity as its
    ''' disclosed quantity, as the slicing gives it to a derivative, and goes with its own 250.
    ''' </summary>
    <Fact>
    Public Sub EachSliceOfASlicedFutureIsSent()
        Dim lobjFuture As OrderEntry.DerivativesOrderEntry = FutureOrder("750", "100")
        lobjFuture.DisclosedVolume = "750"
        ' A trader's session: the slicing is kept as a strategy only in a ZALRORO session.
        modMDI.gblnZALROROSelf = False
        Assert.All(PlaceSlices(lobjFuture, 3, 750, 2, 800001), Sub(r) Assert.Contains("OEVolume=250&", r))
    End Sub

    ''' <summary>
    ''' Place of Order Slicing on the variables that Slice reads from the screen: rounds of one entry
    ''' by hand at its price; the orders the server got, one a round.
    ''' </summary>
    Private Shared Function PlaceSlices(ByVal pobjEntry As OrderEntry.OrderInfo, ByVal plngRounds As Long, ByVal plngQuantity As Long, ByVal pintMarketId As Integer, ByVal plngToken As Long) As List(Of String)
        modMDI.gstrTransactionPwd = "trader1trans"
        Dim lobjRequests As New List(Of String)
        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed"), lobjForm As New frmOrderSlicing
            ' The session's user, as the screen's Load gives it.
            lobjForm.ctlLoginBackOfficeID.LoginDetails = modMDI.gobjUtilityLoginDetails
            Dim lobjVariables As New Dictionary(Of String, Object) From {{"mobjOrderEntry", New ArrayList From {pobjEntry}}, {"mstrSliceType", "Limited Rounds"},
                {"mlngRounds", plngRounds}, {"mlngQuantityToSlice", plngQuantity}, {"mintExchangeId", 1}, {"mintMarketId", pintMarketId}, {"mlngToken", plngToken}, {"mstrSymbol", "ALPHA"},
                {"mstrSeries", "EQ"}, {"mstrExchangeString", "ZALVITRO"}, {"mstrMarketString", "Equity"}, {"mstrLoginID", "CLIENT1"}, {"mstrBuySellString", pobjEntry.BuySellIndicator}, {"mstrPriceType", "MANUAL"}, {"mdecPrice", CDec(pobjEntry.Price)}}
            For Each lobjVariable As KeyValuePair(Of String, Object) In lobjVariables
                GetType(frmOrderSlicing).GetField(lobjVariable.Key, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lobjForm, lobjVariable.Value)
            Next
            GetType(frmOrderSlicing).GetMethod("btnStart_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjForm, {Nothing, EventArgs.Empty})
            Assert.True(CType(GetType(frmOrderSlicing).GetField("mobjThread", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lobjForm), Threading.Thread).Join(20000))
            ' Each slice goes out with a reply delegate: the last request may come after the thread.
            Dim ldteGiveUp As Date = Now.AddSeconds(10)
            While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) < plngRounds AndAlso Now < ldteGiveUp
                Application.DoEvents()
            End While
        End Using
        Dim lobjOrders As List(Of String) = lobjRequests.Where(Function(r) r.StartsWith("/AddOrder?")).ToList
        Assert.Equal(CInt(plngRounds), lobjOrders.Count)
        Return lobjOrders
    End Function

    ''' <summary>A timer, started, that answers each message as the user does (Yes or OK) and notes its texts.</summary>
    Friend Shared Function Answering(ByVal pobjAnswered As List(Of String)) As Timer
        Dim lobjTimer As New Timer With {.Interval = 50}
        AddHandler lobjTimer.Tick, Sub()
                                       Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                       Dim lobjButton As Button = If(lobjDialog Is Nothing, Nothing, StartTests.Buttons(lobjDialog).FirstOrDefault(Function(b) b.Visible AndAlso (b.Text = "Yes" OrElse b.Text = "OK")))
                                       If lobjButton Is Nothing Then Exit Sub
                                       pobjAnswered.Add(String.Join("|", Texts(lobjDialog)))
                                       lobjButton.PerformClick()
                                   End Sub
        lobjTimer.Start()
        Return lobjTimer
    End Function

    ''' <summary>
    ''' An auto quote strategy of two rounds made in a new strategy window of the strategies list, as
    ''' its New joins them: Save keeps it and the list shows it, Start sends its buy and sell quotes and
    ''' it runs, in the list and in its kept row, its buy traded (the trade stream's message to the main
    ''' window) is executed in its window, the list and its kept row, Stop ends it and keeps it inactive;
    ''' so does the session's end (Log Out, and Exit alike), with its window shown by the list's New and
    ''' hidden, and its end is told.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub AnAutoQuoteStrategyIsSavedListedStartedAndStopped(ByVal pblnLogOut As Boolean)
        LoginTests.LogIn()
        modMDI.OpenSQLExpressConnections()
        Try
            ' BETA in the session's masters (whose currency contracts a self1 books test may have made).
            Using lobjCommand As New SqlCommand("SELECT COUNT(*) FROM sysobjects WHERE name = 'Securities'", modMDI.gobjSQLMastersConn)
                If CInt(lobjCommand.ExecuteScalar()) = 0 Then
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")).Replace("CREATE TABLE ", "CREATE TABLE IF NOT EXISTS ")
                    lobjCommand.ExecuteNonQuery()
                    lobjCommand.CommandText = "INSERT INTO Securities VALUES (500112, 'BETA', 'EQ', 'BETA LTD', '', 500112, 0, 1, 0, 5, 0, '500112', 'BETA', '', 2)"
                    lobjCommand.ExecuteNonQuery()
                End If
            End Using
            modMDI.gstrTransactionPwd = "trader1trans"
            Dim lobjAnswered As New List(Of String)
            ' A column kept in its newest row, under the lock that its thread writes its rounds under.
            Dim lobjKept As Func(Of String, String) = Function(pstrColumn)
                                                            SyncLock modMDI.gobjQuoteEntryConn
                                                                Using lobjCommand As New SqlCommand("SELECT QT." & pstrColumn & " FROM QuoteMaster QM, QuoteTransaction QT WHERE QM.Strategy_Id = QT.Strategy_Id AND QM.CreatedBy = @UserId AND QM.Token = @Token ORDER BY QT.Qt_id DESC", modMDI.gobjQuoteEntryConn)
                                                                    lobjCommand.Parameters.AddWithValue("@UserId", 7)
                                                                    lobjCommand.Parameters.AddWithValue("@Token", 500112)
                                                                    Return CStr(lobjCommand.ExecuteScalar())
                                                                End Using
                                                            End SyncLock
                                                        End Function
            Dim lobjRequests As New List(Of String)
            Dim lobjEntry As frmQuoteOrderEntry = Nothing
            Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed"), lobjMDI As New frmMDI, lobjStrategies As New frmQuoteStrategies
                Dim lobjTimer As Timer = Answering(lobjAnswered)
                Try
                    lobjStrategies.Show()
                    ' Filled, saved and started in its window, as the user does.
                    Dim lobjStart As MethodInvoker = Sub()
                                                  lobjEntry.cboExchange.SelectedIndex = 0
                                                  lobjEntry.txtStrategyName.Text = "Quote BETA"
                                                  lobjEntry.ctlSymbol.Text = "BETA"
                                                  lobjEntry.txtSeries.Text = "EQ"
                                                  lobjEntry.ctlUserControl.SetTxtBackOfficeId = "CLIENT1"
                                                  lobjEntry.txtQuantity.Text = "3"
                                                  lobjEntry.txtBuyPrice.Text = "790"
                                                  lobjEntry.txtSellPriceDiff.Text = "20"
                                                  lobjEntry.txtSellPrice.Text = "810"
                                                  lobjEntry.cboFrequency.Text = "Limited Rounds"
                                                  lobjEntry.txtRounds.Text = "2"
                                                  lobjEntry.txtDuration.Text = "0"
                                                  lobjEntry.btnSave.PerformClick()
                                                  lobjEntry.btnStart.PerformClick()
                                              End Sub
                    If pblnLogOut Then
                        ' The list's New shows it modal; the user hides it once it runs, and under
                        ' Mono the hidden window has no handle.
                        lobjStrategies.BeginInvoke(New MethodInvoker(Sub()
                                                                         lobjEntry = Application.OpenForms.OfType(Of frmQuoteOrderEntry).Single
                                                                         Try
                                                                             lobjStart()
                                                                         Finally
                                                                             lobjEntry.bntCancel.PerformClick()
                                                                         End Try
                                                                     End Sub))
                        lobjStrategies.btnNew.PerformClick()
                        Assert.False(lobjEntry.IsHandleCreated)
                    Else
                        ' As the list's New joins its strategy window to it.
                        lobjEntry = New frmQuoteOrderEntry With {.IsManulaEntry = False, .Mode = 1}
                        For Each lobjHandler As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"SaveStrategyDetails", "SaveStrategyToDatabase"}, {"StrategyStatusChanged", "StrategyStatusChanged"}, {"RefreshBook", "FetchRecords"}}
                            Dim lobjEvent As EventInfo = GetType(frmQuoteOrderEntry).GetEvent(lobjHandler.Key)
                            lobjEvent.AddEventHandler(lobjEntry, [Delegate].CreateDelegate(lobjEvent.EventHandlerType, lobjStrategies, lobjHandler.Value))
                        Next
                        lobjEntry.Show()
                        lobjStart()
                    End If
                    Assert.Contains(lobjAnswered, Function(a) a.Contains("Successfully Saved"))
                    Dim lobjRow As ListViewItem = lobjStrategies.ctlInheritedList.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(frmQuoteStrategies.QuoteStrategyColumns.StrategyName).Text = "QUOTE BETA")
                    Assert.Equal("500112", lobjRow.SubItems(frmQuoteStrategies.QuoteStrategyColumns.Token).Text)
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) < 2 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Equal({"OEBuySellIndicator=1", "OEBuySellIndicator=2"}, lobjRequests.Where(Function(r) r.StartsWith("/AddOrder?")).Select(Function(r) r.Split("&"c).Single(Function(f) f.StartsWith("OEBuySellIndicator="))).OrderBy(Function(f) f).ToArray)
                    ' The first round waits for its quotes to be traded before the second.
                    Assert.Equal("Running", lobjRow.SubItems(frmQuoteStrategies.QuoteStrategyColumns.Status).Text)
                    Assert.Equal("R", lobjKept("Status"))
                    ' The main window, without its start (the login), gets the trade stream's message of its buy of 3.
                    LoginTests.ShowWithoutLogin(lobjMDI)
                    GetType(frmMDI).GetField("mobjTradeTickerController", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(lobjMDI, New TradeTickerController(Nothing))
                    Dim larrTrade(41) As String
                    larrTrade(0) = "52" : larrTrade(1) = "2222" : larrTrade(3) = "1" : larrTrade(4) = "1" : larrTrade(5) = "500112" : larrTrade(9) = "3" : larrTrade(41) = "1"
                    larrTrade(31) = modMDI.gobjActiveStrategyCache.Keys.Cast(Of String).Single(Function(k) k.EndsWith("^1^1^500112")).Split("^"c)(0)
                    ' Without the fetch of the session's trades into its store, which the test's server does not answer at once.
                    modMDI.gblnZALROROSelf = False
                    GetType(frmMDI).GetMethod("BroadcastServerMessageReceived", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, {String.Join("|", larrTrade)})
                    modMDI.gblnZALROROSelf = True
                    ldteGiveUp = Now.AddSeconds(10)
                    While lobjEntry.lblBuyExecutedLots.Text <> "3" AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Equal({"3", "3"}, {lobjEntry.lblBuyExecutedLots.Text, lobjRow.SubItems(frmQuoteStrategies.QuoteStrategyColumns.Executed_Buy_Qty).Text})
                    Assert.Equal("3", lobjKept("Executed_Buy_Qty"))
                    If pblnLogOut Then
                        ' Once its next round's buy is sent: a round under way as the session ends asks
                        ' for the transaction password that the Log Out takes away.
                        ldteGiveUp = Now.AddSeconds(10)
                        While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) < 3 AndAlso Now < ldteGiveUp
                            Application.DoEvents()
                        End While
                        modMDI.gfrmMDIMain = lobjMDI
                        lobjMDI.LogOut(LogOutType.LogOutExit, "", False)
                        modMDI.gfrmMDIMain = Nothing
                        modMDI.gblnMDIClosing = False
                    Else
                        lobjEntry.btnStop.PerformClick()
                        Assert.Contains(lobjAnswered, Function(a) a.Contains("Successfully Stopped"))
                        Assert.Equal("InActive", lobjRow.SubItems(frmQuoteStrategies.QuoteStrategyColumns.Status).Text)
                    End If
                    ' Its run ends and says so.
                    ldteGiveUp = Now.AddSeconds(10)
                    While Not lobjAnswered.Any(Function(a) a.Contains("Strategy Finished")) AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Contains(lobjAnswered, Function(a) a.Contains("Strategy Finished"))
                Finally
                    lobjTimer.Stop()
                    modMDI.gobjfrmQuoteStrategies = Nothing
                    If lobjEntry IsNot Nothing Then lobjEntry.Dispose()
                End Try
            End Using
            Assert.Equal("I", lobjKept("Status"))
            ' It goes, for the test's next case.
            Call New SqlCommand("DELETE FROM QuoteMaster WHERE CreatedBy = 7 AND Token = 500112", modMDI.gobjQuoteEntryConn).ExecuteNonQuery()
        Finally
            EndSQLExpressSession()
        End Try
    End Sub

    ''' <summary>
    ''' An unlimited auto quote strategy, made in a new strategy window of the strategies list, sends
    ''' its buy and sell quotes once and quotes again only once they are traded, as a limited one does.
    ''' </summary>
    <Fact>
    Public Sub AnUnlimitedAutoQuoteStrategyQuotesOnceUntilItsQuotesAreTraded()
        LoginTests.LogIn()
        modMDI.OpenSQLExpressConnections()
        Try
            Using lobjCommand As New SqlCommand("SELECT COUNT(*) FROM sysobjects WHERE name = 'Securities'", modMDI.gobjSQLMastersConn)
                If CInt(lobjCommand.ExecuteScalar()) = 0 Then
                    lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")).Replace("CREATE TABLE ", "CREATE TABLE IF NOT EXISTS ")
                    lobjCommand.ExecuteNonQuery()
                    lobjCommand.CommandText = "INSERT INTO Securities VALUES (500112, 'BETA', 'EQ', 'BETA LTD', '', 500112, 0, 1, 0, 5, 0, '500112', 'BETA', '', 2)"
                    lobjCommand.ExecuteNonQuery()
                End If
            End Using
            modMDI.gstrTransactionPwd = "trader1trans"
            Dim lobjAnswered As New List(Of String), lobjRequests As New List(Of String)
            Dim lobjEntry As New frmQuoteOrderEntry With {.IsManulaEntry = False, .Mode = 1}
            Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed"), lobjStrategies As New frmQuoteStrategies
                Dim lobjTimer As Timer = Answering(lobjAnswered)
                Try
                    lobjStrategies.Show()
                    For Each lobjHandler As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"SaveStrategyDetails", "SaveStrategyToDatabase"}, {"StrategyStatusChanged", "StrategyStatusChanged"}, {"RefreshBook", "FetchRecords"}}
                        Dim lobjEvent As EventInfo = GetType(frmQuoteOrderEntry).GetEvent(lobjHandler.Key)
                        lobjEvent.AddEventHandler(lobjEntry, [Delegate].CreateDelegate(lobjEvent.EventHandlerType, lobjStrategies, lobjHandler.Value))
                    Next
                    lobjEntry.Show()
                    lobjEntry.cboExchange.SelectedIndex = 0
                    lobjEntry.txtStrategyName.Text = "Quote BETA"
                    lobjEntry.ctlSymbol.Text = "BETA"
                    lobjEntry.txtSeries.Text = "EQ"
                    lobjEntry.ctlUserControl.SetTxtBackOfficeId = "CLIENT1"
                    lobjEntry.txtQuantity.Text = "3"
                    lobjEntry.txtBuyPrice.Text = "790"
                    lobjEntry.txtSellPriceDiff.Text = "20"
                    lobjEntry.txtSellPrice.Text = "810"
                    lobjEntry.cboFrequency.Text = "Unlimited"
                    lobjEntry.txtRounds.Text = "0"
                    lobjEntry.txtDuration.Text = "0"
                    lobjEntry.btnSave.PerformClick()
                    lobjEntry.btnStart.PerformClick()
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) < 2 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    ' A second of its polling, untraded.
                    ldteGiveUp = Now.AddSeconds(1)
                    While Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                    Assert.Equal({"OEBuySellIndicator=1", "OEBuySellIndicator=2"}, lobjRequests.Where(Function(r) r.StartsWith("/AddOrder?")).Select(Function(r) r.Split("&"c).Single(Function(f) f.StartsWith("OEBuySellIndicator="))).OrderBy(Function(f) f).ToArray)
                    lobjEntry.btnStop.PerformClick()
                    ldteGiveUp = Now.AddSeconds(10)
                    While Not lobjAnswered.Any(Function(a) a.Contains("Strategy Finished")) AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                Finally
                    lobjTimer.Stop()
                    modMDI.gobjfrmQuoteStrategies = Nothing
                    lobjEntry.Dispose()
                End Try
            End Using
            Call New SqlCommand("DELETE FROM QuoteMaster WHERE CreatedBy = 7 AND Token = 500112", modMDI.gobjQuoteEntryConn).ExecuteNonQuery()
        Finally
            EndSQLExpressSession()
        End Try
    End Sub

    ''' <summary>The session's connections to the stand-in are dropped, as before its login, for the tests after.</summary>
    Friend Shared Sub EndSQLExpressSession()
        For Each lobjField As FieldInfo In GetType(modMDI).GetFields(BindingFlags.Static Or BindingFlags.Public).Where(Function(f) f.FieldType Is GetType(SqlConnection))
            lobjField.SetValue(Nothing, Nothing)
        Next
    End Sub

    Private Shared Iterator Function Texts(ByVal pobjControl As Control) As IEnumerable(Of String)
        If pobjControl.Text <> "" Then Yield pobjControl.Text
        For Each lobjChild As Control In pobjControl.Controls
            For Each lstrText As String In Texts(lobjChild)
                Yield lstrText
            Next
        Next
    End Function

End Class
