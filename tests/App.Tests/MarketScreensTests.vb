Imports System.Windows.Forms
Imports MultiLegMW
Imports Xunit

''' <summary>
''' The prices of the scrips that the exchange's own feed does not carry (NSE, the commodity
''' exchanges), the Options Calculator and the message pane beside the Multiple Market Watch.
''' </summary>
Public Class MarketScreensTests

    ''' <summary>
    ''' The broker's broadcast server (the stand-in, at its HTTP port + 1 as the README's ports file
    ''' sets it) is asked for the NSE ALPHA future on that connection after trader1's sell of it under
    ''' its last price has traded: the market watch line it answers prices the scrip, with its best
    ''' offer as the buy price and the previous close (the seed's 2450), not the fill's price.
    ''' </summary>
    <Fact>
    Public Sub APriceLineOfTheBroadcastServerPricesTheScripAskedForOnIt()
        frmLogin.ApplyLoginDetails(New RecordSplitter.RecordHelper(BrokerStandIn.LogIn("trader1")))
        modMDI.gobjGetDataForStocks = DataForStocks.GetDataForStocks.GetInstance
        Assert.Contains("Traded", modMDI.gobjGetDataForStocks.GetDataFromServer("AddOrder", {"OEToken", "OESource", "OEBuySellIndicator", "OEVolume", "OEPrice", "", ""}, {"500325", "2", "2", "250", "2440", "", ""}))
        Dim larrServer() As String = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.SERVER.Split(":"c)
        modMDI.gstrBroadcastServerIP = larrServer(0) & ":" & (CInt(larrServer(1)) + 1)
        Try
            Using lobjMDI As New frmMDI
                GetType(frmMDI).GetMethod("StartTradeStream", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lobjMDI, Nothing)
                ' As a market watch opens its scrips.
                modMDI.SendMessagesOverSocket("OPEN|" & modMDI.gobjUtilityLoginDetails.UserId & "|" & Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance.LoginKeyValue & "|5|500325^2^2")
                Dim ldteGiveUp As Date = Now.AddSeconds(10)
                While lobjMDI.GetLTPFromHash("500325", "2", "2") = 0 AndAlso Now < ldteGiveUp
                    Application.DoEvents()
                End While
                Dim ldblLast As Double = lobjMDI.GetLTPFromHash("500325", "2", "2")
                Assert.NotEqual(0.0, ldblLast)
                Assert.Equal(Math.Round(ldblLast + 0.05, 2), CDbl(lobjMDI.GetCurrentlySelectedScriptPrice("500325^2^2", Constants.General.BUY_VALUE)))
                Assert.Equal(2450.0, lobjMDI.GetClosePriceFromHash("500325", "2", "2"))
            End Using
        Finally
            If modMDI.gobjReceiveSocket IsNot Nothing Then modMDI.gobjReceiveSocket.Disconnect()
            modMDI.gobjReceiveSocket = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The calculator builds under Mono's charting, and in manual mode Calculate prices the option
    ''' from the figures typed, fractions kept: spot, strike, rate, dividend yield and volatility, to the
    ''' contract's expiry.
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
            CType(lobjForm.Controls.Find("nudAssetPrice", True)(0), NumericUpDown).Value = 2450.35D
            CType(lobjForm.Controls.Find("nudIntRate", True)(0), NumericUpDown).Value = 6.25D
            CType(lobjForm.Controls.Find("nudDivRate", True)(0), NumericUpDown).Value = 1.25D
            CType(lobjForm.Controls.Find("nudVolatility", True)(0), NumericUpDown).Value = 23.47D
            CType(lobjForm.Controls.Find("btnCalulate", True)(0), Button).PerformClick()

            Dim lobjCalculator As New OptionCalculator With {.SpotPrice = 2450.35, .StrikePrice = 2500, .DividentYield = 1.25,
                                                             .IntrestRate = 6.25, .TimeToExpiry = 365, .Volatility = 23.47}
            Assert.NotEqual("0.00", CalculatorUtils.CallPrice(lobjCalculator).ToString("0.00"))
            Assert.Equal(CalculatorUtils.CallPrice(lobjCalculator).ToString("0.00"), lobjForm.Controls.Find("txtCallFairValue", True)(0).Text)
            Assert.Equal(CalculatorUtils.PutPrice(lobjCalculator).ToString("0.00"), lobjForm.Controls.Find("txtPutFairValue", True)(0).Text)

            ' The expiry tab's targets keep their fractions too.
            CType(lobjForm.Controls.Find("tbpMain", True)(0), TabControl).SelectedIndex = 1
            CType(lobjForm.Controls.Find("nudExpPrice", True)(0), NumericUpDown).Value = 2450.35D
            CType(lobjForm.Controls.Find("nudExpVolatility", True)(0), NumericUpDown).Value = 23.47D
            CType(lobjForm.Controls.Find("nudExpFirstTarget", True)(0), NumericUpDown).Value = 2400.5D
            CType(lobjForm.Controls.Find("nudExpSecondTarget", True)(0), NumericUpDown).Value = 2500.5D
            lobjForm.Controls.Find("txtExpDayToExpire", True)(0).Text = "365"
            CType(lobjForm.Controls.Find("btnExpCalculate", True)(0), Button).PerformClick()
            Assert.Equal("Probability : Price  < 2400.50", lobjForm.Controls.Find("lblExpProbLessthen", True)(0).Text)
            Assert.Equal("Probability : Price  > 2500.50", lobjForm.Controls.Find("lblExpProbPriceGreterThen", True)(0).Text)
            ' A volatility of zero is refused with the form's message, and the figures stay.
            CType(lobjForm.Controls.Find("nudExpVolatility", True)(0), NumericUpDown).Value = 0
            CType(lobjForm.Controls.Find("nudExpFirstTarget", True)(0), NumericUpDown).Value = 2300D
            Assert.Contains("Invalid volatility", AdminTests.MessageOf(Sub() CType(lobjForm.Controls.Find("btnExpCalculate", True)(0), Button).PerformClick()))
            Assert.Equal("Probability : Price  < 2400.50", lobjForm.Controls.Find("lblExpProbLessthen", True)(0).Text)
        End Using
    End Sub

    ''' <summary>
    ''' Two option aids opened on the options of two stocks each follow their own: after the second
    ''' one's, a price of the first one's future and option still reaches the first window.
    ''' </summary>
    <Fact>
    Public Sub TwoOptionAidsEachFollowTheirOwnOption()
        Using lobjFolder As New RunnerFolder()
            MarketWatchMenuTests.WriteMasters("INSERT INTO ZALVITROContracts VALUES (600001, 600001, 'FUTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'ALPHA', '600001', 1, 1, 5, 1);" &
                "INSERT INTO ZALVITROContracts VALUES (600002, 600002, 'FUTSTK', '', 'BETA', 1830124800, '30 Dec 2027', 'DEC', -1, 'XX', 'XX', 0, 250, 0, 'BETA', '600002', 1, 1, 5, 2);" &
                "INSERT INTO ZALVITROContracts VALUES (600101, 600101, 'OPTSTK', '', 'ALPHA', 1830124800, '30 Dec 2027', 'DEC', 250000, 'CE', 'CE', 0, 250, 0, 'ALPHA', '600101', 1, 1, 5, 3);" &
                "INSERT INTO ZALVITROContracts VALUES (600102, 600102, 'OPTSTK', '', 'BETA', 1830124800, '30 Dec 2027', 'DEC', 30000, 'CE', 'CE', 0, 250, 0, 'BETA', '600102', 1, 1, 5, 4);")
            LoginTests.LogIn()
            modMDI.gobjGetDataForStocks = modMDI.GetNewDataForStocksObject()
            Try
                Using lobjFirst As New frmOptionAid, lobjSecond As New frmOptionAid
                    ' Each is opened on its option, with futures as the underlying, as the watch opens it.
                    For Each lobjForm As frmOptionAid In {lobjFirst, lobjSecond}
                        lobjForm.Show()
                        CType(lobjForm.Controls.Find("rdoFutures", True)(0), RadioButton).Checked = True
                        Dim lstrOption As String = If(lobjForm Is lobjFirst, "600101", "600102")
                        lobjForm.setExchangeMarket(lstrOption & "^1^2", CType(modMDI.gobjUtilityScript.GetScriptByToken(1, CLng(lstrOption), 2, False), Utilities.ContractBase))
                    Next
                    ' The strike as the contract has it (the selector here has no strike list to show it from).
                    lobjFirst.Controls.Find("txtStrikePrice", True)(0).Text = "2500"
                    lobjFirst.MessageArrived("61||1|2|600001||||2450.00" & New String("|"c, 20))
                    lobjFirst.MessageArrived("61||1|2|600101||||250.00||||||||249.00|||251.00|")
                    Assert.Equal("2450.00", lobjFirst.Controls.Find("lblDispFuturePrice", True)(0).Text)
                    ' The volatility solved from the option's last price prices it back at that price.
                    Assert.Equal(250.0, CDbl(lobjFirst.Controls.Find("txtCallFairValue", True)(0).Text), 0)
                    ' The expectation tab sets the targets one deviation to expiry, price x vol x sqrt(days / 365), about the price.
                    Dim lobjFind As Func(Of String, Object) = Function(pstrName) lobjFirst.Controls.Find(pstrName, True)(0)
                    lobjFind("txtExpDays").Text = "30"
                    lobjFind("tbpMain").SelectedIndex = 1
                    Assert.Equal(CDbl(lobjFind("nudExpPrice").Value * lobjFind("nudExpVolatility").Value / 100) * Math.Sqrt(CDbl(lobjFind("txtExpDays").Text) / 365), CDbl(lobjFind("nudExpPrice").Value - lobjFind("nudExpFirstTarget").Value), 2)
                End Using
            Finally
                modMDI.DisConnectSQLLiteMasters()
            End Try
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
