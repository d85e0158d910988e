Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>A label as Mono draws it.</summary>
Friend Module DrawnText

    ''' <summary>Whether the label, drawn as it stands, shows its text: its picture differs from its picture without the text.</summary>
    Friend Function DrawsItsText(ByVal pobjLabel As Label) As Boolean
        Dim lstrText As String = pobjLabel.Text
        Dim lobjPictures As New List(Of Bitmap)
        For Each lstrShown As String In {lstrText, ""}
            pobjLabel.Text = lstrShown
            lobjPictures.Add(New Bitmap(pobjLabel.Width, pobjLabel.Height))
            pobjLabel.DrawToBitmap(lobjPictures.Last, New Rectangle(Point.Empty, pobjLabel.Size))
        Next
        pobjLabel.Text = lstrText
        Return Enumerable.Range(0, pobjLabel.Width * pobjLabel.Height).Any(Function(i) lobjPictures(0).GetPixel(i Mod pobjLabel.Width, i \ pobjLabel.Width) <> lobjPictures(1).GetPixel(i Mod pobjLabel.Width, i \ pobjLabel.Width))
    End Function

End Module

''' <summary>
''' The multi-leg order after a refused scrip, and Manual Quote Entry opened from its menu item.
''' </summary>
Partial Public Class OrderEntryTests

    ''' <summary>A trader's session of the exchanges and markets given (CategoryExchgMkt) on a masters database of the rows given.</summary>
    Private Shared Sub LogInOnMasters(ByVal pstrRows As String, ByVal pstrCategories As String)
        Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
            lobjConnection.Open()
            Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) & pstrRows
                lobjCommand.ExecuteNonQuery()
            End Using
        End Using
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|" & pstrCategories & "|"))
    End Sub

    ''' <summary>
    ''' A multi-leg order opened on an NSE future is refused with the product's message; the next one,
    ''' on a ZALVITRO future in the same panel, shows its two legs in the panel and goes.
    ''' </summary>
    <Fact>
    Public Sub AMultiLegOrderAfterARefusedNSEScripShowsItsLegsAndGoes()
        Using lobjFolder As New RunnerFolder()
            LogInOnMasters(FUTURES &
                "INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA27DECFUT', '600001', 1, 1, 5, 1);" &
                "INSERT INTO ZALVITROContracts VALUES (600002, 600002, 'FUTSTK', '', 'BETA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 1500, 0, 'BETA27DECFUT', '600002', 1, 1, 5, 2);", "1^1^1^1,1^1^2^2,1^2^2^2")
            ' Answers each message as the user does.
            Dim lobjAnswered As New List(Of String)
            Dim lobjTimer As New Timer With {.Interval = 50}
            AddHandler lobjTimer.Tick, Sub()
                                           Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                           If lobjDialog Is Nothing Then Exit Sub
                                           lobjAnswered.Add(String.Join("|", Texts(lobjDialog)))
                                           StartTests.Buttons(lobjDialog).First(Function(b) b.Text = "OK").PerformClick()
                                       End Sub
            Using lobjMDI As New frmMDI
                Try
                    modMDI.gfrmMDIMain = lobjMDI
                    Dim lobjHandle As IntPtr = lobjMDI.Handle
                    lobjTimer.Start()
                    lobjMDI.OpenMultiLegOrder(2, "500325^2^2", Nothing)
                    Assert.Contains(lobjAnswered, Function(a) a.Contains("MultiLeg Order Only Allowed for ZALVITRO Exchange."))
                    lobjMDI.OpenMultiLegOrder(2, "600001^1^2", Nothing)
                    Application.DoEvents()
                    Dim lobjBase As Control = Find(Of Control)(modMDI.gobjfrmmultilegorderEntry, "pnlBase")
                    For Each lobjLeg As Control In {modMDI.lobjMultiLegOrderEntryControl, modMDI.lobjMultiLegOrderEntryControl1}
                        Assert.True(lobjBase.ClientRectangle.Contains(lobjLeg.Bounds), lobjLeg.Bounds.ToString & " outside " & lobjBase.ClientRectangle.ToString)
                    Next
                    Find(Of ComboBox)(modMDI.lobjMultiLegOrderEntryControl, "txtZALVITRODerScripId").SelectedIndex = 1
                    modMDI.lobjMultiLegOrderEntryControl.Rate = "810" : modMDI.lobjMultiLegOrderEntryControl1.Rate = "805"
                    Dim lobjRequests As New List(Of String)
                    Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Spread order placed|0")
                        Find(Of Button)(modMDI.gobjfrmmultilegorderEntry, "btnSubmit").PerformClick()
                        Dim ldteGiveUp As Date = Now.AddSeconds(10)
                        While lobjRequests.Count = 0 AndAlso Now < ldteGiveUp
                            Application.DoEvents()
                        End While
                    End Using
                    Assert.StartsWith("/AddMultiLegOrder?", lobjRequests.Single())
                Finally
                    lobjTimer.Stop()
                    modMDI.gobjfrmmultilegorderEntry.Dispose()
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Manual Quote Entry from its menu item is the manual entry, so named and without the strategy's
    ''' Save; the quote made in it (Enter in a field) sends its buy and its sell, and the entry hides:
    ''' the market watch under it draws again, and the item opens the entry afresh for the next quote.
    ''' </summary>
    <Fact>
    Public Sub ManualQuoteEntryFromItsMenuItemSendsTheQuote()
        ScreenOverWatchTests.OnAWatch(Sub(lobjMDI, lobjWatch)
                    modMDI.gstrTransactionPwd = "trader1trans"
                    Dim lobjRequests As New List(Of String)
                    For lintQuote As Integer = 1 To 2
                        GetType(frmMDI).GetMethod("mnu_ManualQuoteEntry_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                        Dim lobjEntry As frmQuoteOrderEntry = lobjMDI.MdiChildren.OfType(Of frmQuoteOrderEntry).Single
                        Assert.Equal("Manual Entry", lobjEntry.txtStrategyName.Text)
                        Assert.False(lobjEntry.btnSave.Visible)
                        lobjEntry.cboExchange.SelectedIndex = 0
                        lobjEntry.ctlSymbol.Text = "ALPHA"
                        lobjEntry.txtSeries.Text = "EQ"
                        lobjEntry.ctlUserControl.SetTxtBackOfficeId = "CLIENT1"
                        lobjEntry.txtQuantity.Text = "1"
                        lobjEntry.txtBuyPrice.Text = "2440"
                        lobjEntry.txtSellPrice.Text = "2460"
                        Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order placed")
                            ' Enter shows the quote, Ctrl confirms it.
                            For Each lintKey As Keys In {Keys.Enter, Keys.ControlKey}
                                Try
                                    GetType(frmQuoteOrderEntry).GetMethod("ControlKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjEntry, {lobjEntry.txtSellPrice, New KeyEventArgs(lintKey)})
                                Catch ex As TargetInvocationException When TypeOf ex.InnerException Is EntryPointNotFoundException
                                    ' The focus moved back through user32 once the orders are sent, missing under Mono.
                                End Try
                            Next
                            Dim ldteGiveUp As Date = Now.AddSeconds(10)
                            While Received(lobjRequests, Function(r) r.StartsWith("/AddOrder?")) < 2 * lintQuote AndAlso Now < ldteGiveUp
                                Application.DoEvents()
                            End While
                        End Using
                        Assert.False(lobjEntry.Visible)
                        Assert.True(lobjWatch.ctlMarketWatchControl.RePaintCell(0, 0))
                    Next
                    Assert.Equal({"OEBuySellIndicator=1", "OEBuySellIndicator=1", "OEBuySellIndicator=2", "OEBuySellIndicator=2"}, lobjRequests.Where(Function(r) r.StartsWith("/AddOrder?")).Select(Function(r) r.Split("&"c).Single(Function(f) f.StartsWith("OEBuySellIndicator="))).OrderBy(Function(f) f).ToArray)
        End Sub)
    End Sub

End Class
