' Checks that clsTickerData, given a ten-field quote through AssignData, builds its texts. A
' derivative shows instrument, symbol, expiry, strike, option type, LTQ and LTP; an equity shows
' symbol and series; PlusMinus "+", "-" or "" picks the up, down or no-change arrow, followed by a
' space.
Imports Xunit
Imports Ticker

Public Class TickerDataTests
    <Fact>
    Public Sub QuoteFieldsMakeTheTickerTextAndArrow()
        Dim lobjDerivative As New clsTickerData
        ' Log time, symbol, series, instrument, strike, expiry, option type, LTQ, LTP, +/-.
        lobjDerivative.AssignData = New String() {"10:00", "ABC", "", "OPTSTK", "500", "26JUN", "CE", "75", "12.5", "+"}
        ' The text's order differs from the field order, and the empty series is left out.
        Assert.Equal("OPTSTK ABC 26JUN 500 CE 75 12.5", lobjDerivative.DisplayString)
        Assert.Equal(ChrW(Constants.Ticker.UP_CHAR_INTERGER) & " ", lobjDerivative.DisplayArrow)

        Dim lobjEquity As New clsTickerData
        lobjEquity.AssignData = New String() {"10:00", "XYZ", "EQ", "", "", "", "", "10", "99", "-"}
        Assert.Equal("XYZ EQ", lobjEquity.DisplaySymbol)
        Assert.Equal(ChrW(Constants.Ticker.DOWN_CHAR_INTEGER) & " ", lobjEquity.DisplayArrow)
        lobjEquity.PlusMinus = ""
        Assert.Equal(ChrW(Constants.Ticker.NOCHANGE_CHAR_INTEGER) & " ", lobjEquity.DisplayArrow)
    End Sub
End Class
