Imports System.Data.SqlClient
Imports Xunit
Imports ZALRORO

''' <summary>
''' The ZALRORO stores on the local SQL Server Express (tests/run.sh starts its stand-in), through
''' the connection LocalDbUtilitySQL opens with the terminal's settings.
''' </summary>
Public Class SqlExpressTests

    ''' <summary>
    ''' A strategy saved for the user is kept in QuoteMaster and QuoteTransaction and listed among
    ''' the day's strategies; the same instrument again is refused.
    ''' </summary>
    <Fact>
    Public Sub AutoQuoteStrategyIsSavedListedAndKeptOncePerInstrument()
        Dim lobjConnection As SqlConnection = Nothing
        Assert.True(AutoQuoteOrder.OpenTable(lobjConnection, 4, "", True))
        Assert.True(AutoQuoteOrder.CheckView(lobjConnection, 4, True))
        Dim lobjDetails As New StrategyDetails With {.Strategy_Name = "Quote ALPHA", .User_For_Strategy = "CLIENT4", .UserId = 4, .Pro_Cli = 2,
            .ExchangeString = "ZALVITRO", .ExchangeId = 1, .MarketString = "Equity", .MarketId = "1", .Token = 500325, .Symbol = "ALPHA",
            .Series = "EQ", .Qty = 1, .Buy_Price_lmt = 2400, .Price_diff = 10, .Sell_Price_lmt = 2500, .Frequency = 1, .No_of_Rounds = 2, .Status = "I"}
        Dim lstrError As String = "", llngStrategyId As Long
        AutoQuoteOrder.SaveStrategyToDatabase(lobjConnection, 4, lobjDetails, lstrError, llngStrategyId)
        Assert.Equal("", lstrError)
        Assert.True(llngStrategyId > 0)
        Dim lstrDay As String = AutoQuoteOrder.GetDaysStrategy(lobjConnection, 4)
        Assert.Contains(llngStrategyId & "|QUOTE ALPHA|Inactive|", lstrDay)
        Assert.Contains("|ALPHA|EQ|", lstrDay)

        AutoQuoteOrder.SaveStrategyToDatabase(lobjConnection, 4, New StrategyDetails With {.Strategy_Name = "Again", .User_For_Strategy = "CLIENT4",
            .UserId = 4, .ExchangeString = "ZALVITRO", .ExchangeId = 1, .MarketString = "Equity", .MarketId = "1", .Token = 500325, .Symbol = "ALPHA"}, lstrError, 0)
        Assert.Equal("Strategy for the user already exists.", lstrError)
    End Sub

End Class
