' Tests the contract and validation helpers of Utilities with no database behind them. It covers
' IScripFactory building contracts by class name, expiry and strike display conversions,
' ScriptCollection matching, the two-way expiry maps of MyExpiryDatesHash, the Indices fallbacks
' and the text checks of UtilityValidateChar. Each fact builds its own objects and asserts on the
' values they return.
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class ContractTests

    <Fact>
    Public Sub FactoryMakesContractsByNameAndUnknownScripOtherwise()
        ' The factory matches the class name without regard to case, so "nsecontract" still yields
        ' an NSEContract.
        Dim lobjContract As ContractBase = CType(IScripFactory.CreateInstance("nsecontract"), ContractBase)
        Assert.IsType(Of NSEContract)(lobjContract)
        ' StrikePrice holds the stored whole number, and the display form divides it by 100, so
        ' 12345 reads back as 123.45.
        lobjContract.StrikePrice = 12345
        Assert.Equal(123.45, lobjContract.DisplayStrikePrice)
        ' An unrecognised name yields an UnknownScrip object, not Nothing.
        Assert.IsType(Of UnknownScrip)(IScripFactory.CreateInstance("NoSuchContract"))
    End Sub

    <Fact>
    Public Sub ExpiryDisplayIsFormattedAndOtherTextKept()
        Assert.Equal("27 Dec 2012", ContractBase.GetFormatedExpiryDate("2012-12-27"))
        Assert.Equal("", ContractBase.GetFormatedExpiryDate(""))
        Dim lobjContract As ContractBase = CType(IScripFactory.CreateInstance("MCXContract"), ContractBase)
        ' The setter reformats what it is given, so "12/27/2012" reads back as "27 Dec 2012".
        lobjContract.DisplayExpiryDate = "12/27/2012"
        Assert.Equal("27 Dec 2012", lobjContract.DisplayExpiryDate)
    End Sub

    <Fact>
    Public Sub CollectionMatchesScriptsOnExchangeMarketAndId()
        Dim lobjCollection As New ScriptCollection
        Dim lobjFirst As IScript = IScripFactory.CreateInstance("NSEContract")
        lobjFirst.ExchangeId = 2 : lobjFirst.MarketId = 2 : lobjFirst.Id = 7
        lobjCollection.Add(lobjFirst)
        Dim lobjSame As IScript = CType(lobjFirst.Clone(), IScript)
        Assert.True(lobjCollection.Contains(lobjSame))
        ' Contains found the clone; changing only Id now makes it miss, so Id takes part in the
        ' match.
        lobjSame.Id = 8
        Assert.False(lobjCollection.Contains(lobjSame))
    End Sub

    <Fact>
    Public Sub ExpiryDatesConvertBothWaysPerExchangeAndMarket()
        Dim lobjDates As New MyExpiryDatesHash
        ' Both lists are registered under exchange "2" and market "2", and the arrays pair up by
        ' position: 1000 goes with 27 Dec 2012 and 2000 with 31 Jan 2013.
        lobjDates.AddLongExpiryList({"1000", "2000"}, "2", "2")
        lobjDates.AddStringExpiryList({"27 Dec 2012", "31 Jan 2013"}, "2", "2")
        lobjDates.AddExpiryList({"1000", "2000"}, {"27 Dec 2012", "31 Jan 2013"}, "2", "2")
        Assert.Equal("31 Jan 2013", lobjDates.GetStringExpiryDate(2000, "2", "2"))
        ' The look-up trims and ignores case, so " 27 dec 2012 " still returns "1000", while an
        ' exchange with nothing registered gives "-1".
        Assert.Equal("1000", lobjDates.GetLongExpiryDate(" 27 dec 2012 ", "2", "2"))
        Assert.Equal("-1", lobjDates.GetLongExpiryDate("27 Dec 2012", "3", "2"))
    End Sub

    <Fact>
    Public Sub IndicesFallBackOnBlankValues()
        Dim lobjIndices As New Indices
        lobjIndices.Name = "SENSEX"
        ' A blank label, even a single space, falls back to Name when read.
        lobjIndices.Label = " "
        lobjIndices.Source = ""
        lobjIndices.DisplayPosition = 9
        Assert.Equal("SENSEX", lobjIndices.Label)
        ' With no ids set, the key is two zeros and the name joined by "^".
        Assert.Equal("0^0^SENSEX", lobjIndices.Key)
        ' A position of 9 is not kept, and the getter returns 2.
        Assert.Equal(2, lobjIndices.DisplayPosition)
    End Sub

    <Fact>
    Public Sub PriceTextShiftedLeftByAllItsDigitsBecomesAFraction()
        Assert.Equal("65.04", UtilityValidateChar.ShiftDecimalInText("6504", -2))
        ' When the shift uses up every digit, a leading "0" is added, so "65" becomes "0.65".
        Assert.Equal("0.65", UtilityValidateChar.ShiftDecimalInText("65", -2))
    End Sub

    <Fact>
    Public Sub BlankOptionalNumberPassesItsSignCheck()
        ' The result is text: an empty optional value passes as "True", while "0" fails with a
        ' message that begins with a space.
        Assert.Equal("True", UtilityValidateChar.ValidateNumber(False, "", 0, 100, 4))
        Assert.Equal(" Must be greater than Zero", UtilityValidateChar.ValidateNumber(False, "0", 0, 100, 4))
    End Sub

    <Fact>
    Public Sub QuantityWithSeparatorOrPastLongRangeGetsAMessage()
        ' A thousands separator fails, and twenty nines overflow a Long; both get the same
        ' message, not an exception.
        Assert.Equal("Please enter a valid numeric value.", UtilityValidateChar.ValidateVolume("1,000", 9999999999, 1, 0))
        Assert.Equal("Please enter a valid numeric value.", UtilityValidateChar.ValidateVolume("99999999999999999999", 9999999999, 1, 0))
        Assert.Equal("Success", UtilityValidateChar.ValidateVolume("1000", 9999999999, 1, 0))
    End Sub
End Class
