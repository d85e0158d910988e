Imports Utilities.UtilitiesHelper
Imports Xunit

''' <summary>
''' Market data screens: the depth window fed by a broadcast depth message, and the option
''' pricing rules of the option aid on values worked out by hand.
''' </summary>
Public Class MarketDataTests

    <Fact>
    Public Sub ADepthMessageOfTheShownScripFillsTheSummaryAndFiveLevels()
        ' ZALVITRO is exchange 1 in the terminal's list; the key of "1||500112||ZALVITRO" is
        ' 500112^1^1, the exchange, market and token fields of the depth message.
        LoginTests.LogIn()
        Using lobjMBP As New frmMarketByPrice
            lobjMBP.UpdateMBPUsingTokenString("1||500112||ZALVITRO", False, False, False)
            Dim lstrMessage As String = "60|10:15:00|1|1|500112||500112|12000|251.50|+|2.00|0.80|10|10:14:59|250.75"
            For lintLevel As Integer = 1 To 5
                lstrMessage &= "|" & (100 * lintLevel) & "|" & (251.5 - lintLevel).ToString("0.00") & "|" & lintLevel
            Next
            For lintLevel As Integer = 1 To 5
                lstrMessage &= "|" & (200 * lintLevel) & "|" & (251.5 + lintLevel).ToString("0.00") & "|" & (lintLevel + 1)
            Next
            lstrMessage &= "|5000|6000|249.00|252.00|248.50|249.50||40|3018000.00||275.00|225.00"
            lobjMBP.MessageArrived(lstrMessage)
            ' Another scrip's depth is not shown.
            lobjMBP.MessageArrived(lstrMessage.Replace("|500112|", "|500113|").Replace("251.50", "999.00"))

            Assert.True(lobjMBP.Is_ScripPresent(1, 1, 500112))
            Assert.Equal("251.50", lobjMBP.Fields(frmMarketByPrice.MBPField.LastTradePrice).DisplayValue)
            Assert.Equal("12000", lobjMBP.Fields(frmMarketByPrice.MBPField.Volume).DisplayValue)
            Assert.Equal("6000", lobjMBP.Fields(frmMarketByPrice.MBPField.TotalSellQuantity).DisplayValue)
            Dim lobjDepth As ListView = CType(lobjMBP.Controls("lvwDepth"), ListView)
            Assert.Equal({"1", "100", "250.50", "252.50", "200", "2"}, lobjDepth.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)
            Assert.Equal({"5", "500", "246.50", "256.50", "1000", "6"}, lobjDepth.Items(4).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' S = K = 100, r = 5 %, no dividend, volatility 20 %, 365 days: d1 = 0.35, d2 = 0.15,
    ''' call = 100 N(0.35) - 100 e^-0.05 N(0.15) = 10.45, put = 95.12 N(-0.15) - 100 N(-0.35) = 5.57.
    ''' </summary>
    <Fact>
    Public Sub BlackScholesPricesCallAndPutByHand()
        Dim lobjPricer As New BlackScholes
        Assert.Equal(10.45, lobjPricer.CalculateOptionPrice("Call", EURPOEAN, 100, 100, 365, 5, 0, 20), 2)
        Assert.Equal(5.57, lobjPricer.CalculateOptionPrice("Put", EURPOEAN, 100, 100, 365, 5, 0, 20), 2)
    End Sub

    ''' <summary>
    ''' S = 100, K = 110, one year in two steps, volatility 0.2, rate 0.1: u = e^(0.2 √0.5) = 1.1519,
    ''' d = 0.8681, p = (e^0.05 - d) / (u - d) = 0.6454. The European put rolls back to 8.08; the
    ''' American put is worth exercising at once, 110 - 100 = 10.
    ''' </summary>
    <Fact>
    Public Sub CoxRubinsteinPricesEuropeanAndAmericanPutsByHand()
        Dim lobjPricer As New CoxRubinstien
        Assert.Equal(8.08, lobjPricer.CalculateOptionsPrice("Put", EURPOEAN, 100, 110, 1, 0.1, 0, 0.2, 2), 2)
        Assert.Equal(10.0, lobjPricer.CalculateOptionsPrice("Put", AMERICAN, 100, 110, 1, 0.1, 0, 0.2, 2), 2)
        Assert.Equal(8.55, lobjPricer.CalculateOptionsPrice("Call", EURPOEAN, 100, 110, 1, 0.1, 0, 0.2, 2), 2)
    End Sub

End Class
