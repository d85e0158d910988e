' Builds a checked ListView the way the quote strategies screen does, and checks that
' StrategyDetails.PopulateObject reads the checked row back into typed fields.
Imports System.Windows.Forms
Imports Xunit
Imports ZALRORO

Public Class StrategyDetailsTests

    ''' <summary>
    ''' The quote strategies screen shows each strategy as a row in QuoteStrategyColumns order, with
    ''' frequency, pro/client and status as display text, and reads the checked row back.
    ''' </summary>
    <Fact>
    Public Sub CheckedStrategyRowIsReadBackWithDisplayTextConverted()
        ' Cells follow QuoteStrategyColumns order: the id 41 is first, token 2885 is at index 10
        ' and buy price 1200.5 at index 18. Padded text such as " limited rounds " and " y " is
        ' included too.
        Dim lstrCells() As String = {"41", "Pair trade", "Running", "AC100", "7", "True", "NSE", "1", "Equity", "1", _
                                     "2885", "RELIANCE", "EQ", "", "", "", "", "50", "1200.5", "0.5", "1201", _
                                     " limited rounds ", "10", "", "3", "2", "7", "8", "150", "100", "350", "400", "9", " y "}
        Dim lobjList As New ListView With {.CheckBoxes = True}
        ' The unchecked row 40 comes first, so reading the first row instead of the checked one
        ' would give the wrong strategy.
        lobjList.Items.Add(New ListViewItem({"40", "Other", "Paused", "AC200", "8", "False", "NSE", "1", "Equity", "1", _
                                             "1", "TCS", "EQ", "", "", "", "", "1", "1", "0", "1", "Unlimited", "", "", _
                                             "", "", "", "", "", "", "", "", "1", "N"}))
        lobjList.Items.Add(New ListViewItem(lstrCells)).Checked = True

        Dim lobjDetails As New StrategyDetails
        ' Duration_In_Min is set before population and still reads 15 afterwards, so this row
        ' leaves it unchanged.
        lobjDetails.Duration_In_Min = 15
        lobjDetails.PopulateObject(lobjList)

        Assert.Equal(41L, lobjDetails.Strategy_Id)
        Assert.Equal("Pair trade", lobjDetails.Strategy_Name)
        Assert.Equal("AC100", lobjDetails.User_For_Strategy)
        Assert.Equal(CShort(2), lobjDetails.Pro_Cli)
        Assert.Equal(2885L, lobjDetails.Token)
        Assert.Equal(1200.5, lobjDetails.Buy_Price_lmt)
        Assert.Equal(CShort(3), lobjDetails.Frequency)
        Assert.Equal(15.0, lobjDetails.Duration_In_Min)
        Assert.Equal(400, lobjDetails.Lv_Pending_Sell_Qty)
        ' Id comes from the second-last cell, 9, not from the strategy id in the first.
        Assert.Equal(9L, lobjDetails.Id)
        Assert.True(lobjDetails.IsAutoUpdateQuote)
    End Sub

End Class
