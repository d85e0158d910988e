Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The scrips that the order screens offer once the login has read the masters: the odd lot and
''' auction screens' symbol and scrip code lists, the basket's one row a scrip, and the currency
''' items' scrip add bar.
''' </summary>
Public Class ScripChoicesTests

    ''' <summary>The masters of the ZALVITRO equities ALPHA (500325) and BETA (500112), then the login of a trader of the categories given.</summary>
    Friend Shared Sub LogInOnMasters(ByVal pstrCategories As String)
        Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & IO.Path.Combine(Application.StartupPath, "Masters.db") & ";New=True")
            lobjConnection.Open()
            Using lobjCommand As IDbCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../022_Utilities/src/Masters.sql")) &
                    "INSERT INTO Securities VALUES (1, 'ALPHA', 'EQ', 'ALPHA LTD', '', 500325, 0, 1, 0, 5, 0, '500325', 'ALPHA', 'A', 1);" &
                    "INSERT INTO Securities VALUES (2, 'BETA', 'EQ', 'BETA LTD', '', 500112, 0, 1, 0, 5, 0, '500112', 'BETA', 'A', 2);"
                lobjCommand.ExecuteNonQuery()
            End Using
        End Using
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper("0|Login successful|1|18~" & LoginTests.FIELDS & "~S~1~1~1|abc123|Trader|One|CLIENT1|1|1|0|0|0|0|1|0|1|1|0|" & pstrCategories & "|"))
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal pobjForm As Control, ByVal pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True)(0), T)
    End Function

    ''' <summary>
    ''' The odd lot screen lists the session's ZALVITRO equities and their scrip codes; a symbol
    ''' chosen gives its scrip code, and the odd lot goes out on that scrip.
    ''' </summary>
    <Fact>
    Public Sub AnOddLotIsChosenBySymbolFromTheListsAndSentOnItsScrip()
        Using lobjFolder As New RunnerFolder()
            Try
                LogInOnMasters("1^1^1^1")
                Dim lobjRequests As New List(Of String)
                Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order 1000000001 Pending|0"), lobjForm As New FrmOddLot
                    ' It opens with no message, where an empty master showed "Scrip Not Found in master.".
                    Assert.Null(AdminTests.MessageOf(Sub()
                                                         lobjForm.InitializeData()
                                                         lobjForm.Show()
                                                     End Sub))
                    Dim lobjSymbol As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjForm, "txtSymbol")
                    Assert.Equal({"ALPHA", "BETA"}, lobjSymbol.Choices)
                    Assert.Equal({"500112", "500325"}, Find(Of GUI.AutoCompleteTextBox)(lobjForm, "cboScripCode").Choices.OrderBy(Function(c) c).ToArray())
                    lobjSymbol.SelectedIndex = lobjSymbol.FindStringExact("BETA")
                    Assert.Equal("500112", Find(Of Control)(lobjForm, "cboScripCode").Text)
                    Find(Of ComboBox)(lobjForm, "cboBuySell").SelectedItem = Constants.General.BUY
                    Find(Of Control)(lobjForm, "txtoddLotQty").Text = "7"
                    Find(Of Control)(lobjForm, "txtOddlotPrice").Text = "2390"
                    AdminTests.MessageOf(Sub() Find(Of Button)(lobjForm, "btnPlaceOddLotOrder").PerformClick())
                    ' Until the screen has asked for the odd lots again, a second after the answer.
                    Dim ldteGiveUp As Date = Now.AddSeconds(5)
                    While lobjRequests.Count < 2 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                End Using
                For Each lstrField As String In {"OEBSEToken=500112&", "OEVolume=7&", "OEPrice=2390&"}
                    Assert.Contains(lstrField, lobjRequests(0) & "&")
                Next
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' After a sell odd lot goes out, the screen asks for the scrip's odd lots and then views them,
    ''' both on the buy side.
    ''' </summary>
    <Fact>
    Public Sub AfterAnOddLotTheQueryAndViewAskOnTheBuySide()
        Using lobjFolder As New RunnerFolder()
            Try
                LogInOnMasters("1^1^1^1")
                Dim lobjRequests As New List(Of String)
                Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0|Order 1000000001 Pending|0", "0||0|0~~~~", "1|No odd lots|0"), lobjForm As New FrmOddLot
                    AdminTests.MessageOf(Sub()
                                             lobjForm.InitializeData()
                                             lobjForm.Show()
                                         End Sub)
                    Dim lobjSymbol As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjForm, "txtSymbol")
                    lobjSymbol.SelectedIndex = lobjSymbol.FindStringExact("BETA")
                    Find(Of ComboBox)(lobjForm, "cboBuySell").SelectedItem = Constants.General.SELL
                    Find(Of Control)(lobjForm, "txtoddLotQty").Text = "7"
                    Find(Of Control)(lobjForm, "txtOddlotPrice").Text = "2390"
                    AdminTests.MessageOf(Sub() Find(Of Button)(lobjForm, "btnPlaceOddLotOrder").PerformClick())
                    Dim ldteGiveUp As Date = Now.AddSeconds(10)
                    While lobjRequests.Count < 3 AndAlso Now < ldteGiveUp
                        Application.DoEvents()
                    End While
                End Using
                Assert.Equal({"/AddOrder", "/GetOddLotQuery", "/ViewOddLotQuery"}, lobjRequests.Select(Function(r) r.Split("?"c)(0)).ToArray())
                Assert.Contains("OEBuySellIndicator=2&", lobjRequests(0) & "&")
                Assert.Contains("OEBuySellIndicator=1&", lobjRequests(1) & "&")
                Assert.Contains("OEBuySellIndicator=1&", lobjRequests(2) & "&")
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>The auction depth on ZALVITRO lists the equities' scrip codes; one chosen gives its symbol and series.</summary>
    <Fact>
    Public Sub AuctionDepthListsTheScripCodesAndTakesTheOneChosen()
        Using lobjFolder As New RunnerFolder()
            Try
                LogInOnMasters("1^1^1^1")
                modMDI.gstrDefaultExchange = "ZALVITRO"
                Using lobjAuction As New frmAuctionMBP
                    lobjAuction.Show()
                    Dim lobjCode As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjAuction, "cboScripCode")
                    Assert.Equal({"500112", "500325"}, lobjCode.Choices.OrderBy(Function(c) c).ToArray())
                    lobjCode.SelectedIndex = lobjCode.FindStringExact("500325")
                    Assert.Equal({"ALPHA", "EQ"}, {lobjAuction.txtSymbol.Text, lobjAuction.txtSeries.Text})
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>A scrip already in the basket being made is not added a second time.</summary>
    <Fact>
    Public Sub CreateBasketRefusesAScripItAlreadyHolds()
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db")
            Try
                LogInOnMasters("1^1^1^1")
                Dim lobjRequests As New List(Of String)
                Dim lobjTimer As New Timer With {.Interval = 50}
                ' Yes to "Create New Basket?", as the user clicks it.
                AddHandler lobjTimer.Tick, Sub()
                                               Dim lobjDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                               If lobjDialog IsNot Nothing Then StartTests.Buttons(lobjDialog).First(Function(b) b.Text = "Yes").PerformClick()
                                           End Sub
                Using lobjServer As Net.HttpListener = Serve(lobjRequests, "0||0|3~~~~"), lobjBasket As New frmListBasket
                    lobjBasket.Show()
                    lobjTimer.Start()
                    Find(Of Button)(lobjBasket, "btnNew").PerformClick()
                    lobjTimer.Stop()
                    Find(Of ComboBox)(lobjBasket, "cboExchange").Text = Constants.General.EX_ZALVITRO
                    For Each lintWeight As Integer In {10, 5}
                        Find(Of Control)(lobjBasket, "txtSymbol").Text = "ALPHA"
                        Find(Of NumericUpDown)(lobjBasket, "nudAddScriptWeightage").Value = lintWeight
                        Find(Of Button)(lobjBasket, "btnAdd").PerformClick()
                    Next
                    Dim lobjList As InheritedList.InheritedVirtualListfast = Find(Of InheritedList.InheritedVirtualListfast)(lobjBasket, "lsvUser")
                    Assert.Equal(1, lobjList.GetItemCount())
                    Assert.Equal({"500325", "10"}, {lobjList.GetItemAt(0, 0), lobjList.GetItemAt(0, 2)})
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A trader of the categories given, the watch of the server's first answer (MW5) active, and
    ''' Add Script: pobjAction gets the watch and the leg of its scrip add bar. The server answers
    ''' in turn with parrAnswers.
    ''' </summary>
    Friend Shared Sub OnTheScripAddBar(ByVal pstrCategories As String, ByVal pobjRequests As List(Of String), ByVal pobjAction As Action(Of frmMultiLegMW, ScriptAddControl), ByVal ParamArray parrAnswers() As String)
        Using lobjFolder As New RunnerFolder("Screens.db", "UserScreenFields.db")
            LogInOnMasters(pstrCategories)
            ' As the main window's start reads them: the light theme.
            modMDI.ReadColorSettingsInGlobalVars()
            Using lobjServer As Net.HttpListener = Serve(pobjRequests, parrAnswers), lobjMDI As New frmMDI, lobjWatch As New frmMultiLegMW With {.MarketWatchId = 5}
                modMDI.gfrmMDIMain = lobjMDI
                Try
                    lobjWatch.Show()
                    lobjWatch.LoadMultiLegMW(5)
                    modMDI.gfrmActiveMarketWatch = lobjWatch
                    GetType(frmMDI).GetMethod("mnu_AddScript_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                    pobjAction(lobjWatch, CType(modMDI.gfrmScripAdd.ctlScriptAdd.mobjScriptAddControlCollection.Item(0), ScriptAddControl))
                Finally
                    lobjWatch.Close()
                    If modMDI.gfrmScripAdd IsNot Nothing Then modMDI.gfrmScripAdd.Dispose()
                    modMDI.gfrmScripAdd = Nothing
                    modMDI.gfrmMarketWatch.Clear()
                    modMDI.gfrmActiveMarketWatch = Nothing
                    modMDI.gfrmMDIMain = Nothing
                    modMDI.DisConnectSQLLiteMasters()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The scrip add bar refuses a symbol that the masters lack, though the scrip code box still
    ''' holds the code of the scrip it was typed over: nothing goes to the server.
    ''' </summary>
    <Fact>
    Public Sub TheScripAddBarRefusesAnUnknownSymbolWhateverTheCodeBoxHolds()
        Dim lobjRequests As New List(Of String)
        OnTheScripAddBar("1^1^1^1", lobjRequests, Sub(pobjWatch, pobjBar)
                                                      pobjBar.ctlEQContractSelector.Symbol = "ZZZQ"
                                                      Assert.Equal("500325", pobjBar.ctlEQContractSelector.ScripCode)
                                                      Assert.Contains("Invalid Symbol.", AdminTests.MessageOf(Sub() modMDI.gfrmScripAdd.ctlScriptAdd.validateNReturn()))
                                                  End Sub, MarketWatchMenuTests.WATCH)
        Assert.Equal(1, lobjRequests.Count)
    End Sub

    ''' <summary>Add NSE and Add ZALVITRO Currency Contract open the active watch's scrip add bar on their exchange's currency market.</summary>
    <Fact>
    Public Sub TheCurrencyContractItemsOpenTheScripAddBarOnTheirExchangesCurrencyMarket()
        OnTheScripAddBar("1^1^1^1,1^1^4^2,1^2^4^2", New List(Of String), Sub(pobjWatch, pobjBar)
                                                                             For Each lstrItem As String In {"NSE", "ZALVITRO"}
                                                                                 GetType(frmMDI).GetMethod("mnu_Add" & lstrItem & "CurrencyContract_Clicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(modMDI.gfrmMDIMain, Nothing)
                                                                                 Assert.Equal({lstrItem, Constants.General.MKT_CURRENCY}, {pobjBar.cboExchange.Text, pobjBar.cboMarket.Text})
                                                                             Next
                                                                         End Sub, MarketWatchMenuTests.WATCH)
    End Sub

End Class
