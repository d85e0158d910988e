Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' The auto quote strategies listed on the local SQL Server Express (tests/run.sh starts its
''' stand-in): the screen of the strategies reads its columns from the screens database.
''' </summary>
Public Class QuoteStrategiesTests

    ''' <summary>
    ''' A saved strategy is listed by the strategies screen in the columns the list reads it by:
    ''' its id, name and status first, the user, exchange, market and token where the list finds them.
    ''' </summary>
    <Fact>
    Public Sub ASavedStrategyIsListedInTheColumnsOfTheStrategiesScreen()
        Dim lobjConnection As SqlConnection = Nothing
        Assert.True(ZALRORO.AutoQuoteOrder.OpenTable(lobjConnection, 5, "", True))
        Assert.True(ZALRORO.AutoQuoteOrder.CheckView(lobjConnection, 5, True))
        Dim lstrError As String = "", llngStrategyId As Long
        ZALRORO.AutoQuoteOrder.SaveStrategyToDatabase(lobjConnection, 5, New ZALRORO.StrategyDetails With {.Strategy_Name = "Quote BETA",
            .User_For_Strategy = "CLIENT5", .UserId = 5, .Pro_Cli = 1, .ExchangeString = "ZALVITRO", .ExchangeId = 1, .MarketString = "Equity",
            .MarketId = "1", .Token = 500326, .Symbol = "BETA", .Series = "EQ", .Qty = 1, .Buy_Price_lmt = 100, .Price_diff = 1,
            .Sell_Price_lmt = 900, .Frequency = 3, .No_of_Rounds = 2, .Status = "I"}, lstrError, llngStrategyId)
        Assert.Equal("", lstrError)

        Dim lobjScreens As SqlConnection = Nothing, lobjUserScreenFields As SqlConnection = Nothing
        Dim lobjScreen As New LocalDb.ScreenSQL(5, CInt(Constants.ScreenConstants.SCREEN_LIST_QUOTESTRATEGIES), lobjScreens, lobjUserScreenFields)
        AddHandler lobjScreen.GetDatabaseConnection, Sub(ByRef pobjConnection As SqlConnection, pintScreenId As Integer) pobjConnection = lobjConnection
        lobjScreen.ProcessHeaderData("Symbol = 'BETA'")
        Dim lobjList As New RecordSplitter.RecordHelper(lobjScreen.FullData)
        Assert.Equal("1", lobjList.getField(0, 4))
        Assert.Equal("Strategy Id|Strategy Name|Status|Back Office Id|UserId", String.Join("|", Enumerable.Range(0, 5).Select(Function(i) lobjList.getField(1, i))))
        Assert.Equal({CStr(llngStrategyId), "QUOTE BETA", "I", "CLIENT5", "5"}, Enumerable.Range(0, 5).Select(Function(i) lobjList.getField(5, i)).ToArray())
        Assert.Equal({"1", "1", "500326", "BETA"}, {lobjList.getField(5, 7), lobjList.getField(5, 9), lobjList.getField(5, 10), lobjList.getField(5, 11)})
        Assert.Equal("100.0000", lobjList.getField(5, 18))
    End Sub

End Class
