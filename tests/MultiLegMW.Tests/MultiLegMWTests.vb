' Covers option pricing through CalculatorUtils, MWRef applying a 78-field broadcast to its cells,
' MWRow leg parsing and formula variables, and MultiLegMW row shifts and key lookups. It also
' builds MarketWatchHelper from a saved watch string and checks frmFormulaBuilder's output.
' SpreadWatch builds that string for the last two tests. The formula text the builder saves is fed
' back into it, so the builder and the watch are checked against each other.
Imports Xunit
Imports MultiLegMW
Imports MultiLegMW.Constant

Public Class OptionCalculatorTests
    ' S = K = 100, one year (365 days), volatility 20%: d1 = 0.1, d2 = -0.1,
    ' N(0.1) = 0.539828, so with no rates call = put = 100 * (0.539828 - 0.460172) = 7.9656.
    Private Function Calculator(ByVal pdblRate As Double) As OptionCalculator
        Dim lobjCalc As New OptionCalculator
        lobjCalc.SpotPrice = 100
        lobjCalc.StrikePrice = 100
        ' Rate and volatility are given in percent (10 = 10%, 20 = 20%) and time in days (365 =
        ' one year).
        lobjCalc.IntrestRate = pdblRate
        lobjCalc.DividentYield = 0
        lobjCalc.TimeToExpiry = 365
        lobjCalc.Volatility = 20
        Return lobjCalc
    End Function

    <Fact>
    Public Sub FairPricesAndDeltaAtTheMoney()
        Dim lobjCalc As OptionCalculator = Calculator(0)
        ' The third argument is the number of decimal places compared.
        Assert.Equal(7.9656, CalculatorUtils.CallPrice(lobjCalc), 3)
        Assert.Equal(7.9656, CalculatorUtils.PutPrice(lobjCalc), 3)
        Assert.Equal(0.5398, CalculatorUtils.CallDelta(lobjCalc), 3)
        Assert.Equal(-0.4602, CalculatorUtils.PutDelta(lobjCalc), 3)
    End Sub

    <Fact>
    Public Sub PutCallParityWithInterest()
        ' C - P = S - K * e^(-r t) = 100 - 100 * e^(-0.1) = 9.5163 at r = 10%.
        Dim lobjCalc As OptionCalculator = Calculator(10)
        Assert.Equal(9.5163, CalculatorUtils.CallPrice(lobjCalc) - CalculatorUtils.PutPrice(lobjCalc), 3)
    End Sub

    <Fact>
    Public Sub ImpliedVolatilityGivesBackTheVolatilityInPercent()
        Dim lobjCalc As OptionCalculator = Calculator(0)
        lobjCalc.ActualValue = 7.9656
        ' ActualValue is the observed premium. Solving back from 7.9656 gives the volatility in
        ' percent, 20, to one decimal.
        Assert.Equal(20.0, CalculatorUtils.CallVolatility(lobjCalc), 1)
        Assert.Equal(20.0, CalculatorUtils.PutVolatility(lobjCalc), 1)
    End Sub
End Class

Public Class MarketWatchRowTests
    Private Function Row() As MWRef
        ' An upper bound of 77 gives 78 fields, indices 0 to 77. Every cell starts at "1", so each
        ' change in the tests below has a known baseline.
        Dim larrFields(77) As String
        For i As Integer = 0 To 77
            larrFields(i) = "1"
        Next
        larrFields(39) = "EQ"
        Return New MWRef(larrFields)
    End Function

    Private Function Broadcast(ByVal pstrExchange As String) As String()
        Dim larrFields(77) As String
        For i As Integer = 0 To 77
            ' Blank fields leave a cell's value as it was; cell 19 keeps "1" below.
            larrFields(i) = ""
        Next
        larrFields(0) = Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
        larrFields(2) = pstrExchange
        Return larrFields
    End Function

    <Fact>
    Public Sub HigherPriceMarksTheCellUpAndBlankKeepsTheValue()
        Dim lobjRow As MWRef = Row()
        Dim larrMsg() As String = Broadcast("1")
        larrMsg(8) = "105.5"
        larrMsg(16) = "0.5"
        ' 105.5 is above the old 1, so the cell is marked Up; 0.5 is below 1, so cell 16 is marked
        ' Down. getPrice(True) returns 0.5, cell 16's value.
        Assert.True(lobjRow.setAttributes(larrMsg))
        Assert.Equal("105.5", lobjRow.MWDataArray(8).Value)
        Assert.Equal(GridConstants.CellState.Up, lobjRow.MWDataArray(8).State)
        Assert.Equal(GridConstants.CellState.Down, lobjRow.MWDataArray(16).State)
        Assert.Equal("1", lobjRow.MWDataArray(19).Value)
        Assert.Equal(0.5, lobjRow.getPrice(True))
        ' LTP above the close (cell 21) colours the symbol up.
        Assert.Equal(GridConstants.CellState.Up, lobjRow.MWDataArray(37).State)
    End Sub

    <Fact>
    Public Sub MCXNoValueMarkerShowsAsZero()
        Dim lobjRow As MWRef = Row()
        Dim larrMsg() As String = Broadcast(CStr(Constants.General.EX_MCX_VALUE))
        ' On MCX this marker in field 11 is shown as "0".
        larrMsg(11) = "-20000000"
        lobjRow.setAttributes(larrMsg)
        Assert.Equal("0", lobjRow.MWDataArray(11).Value)
    End Sub

    <Fact>
    Public Sub FormulaVariablesNameTheLegAndColumn()
        ' Two legs, six fields each: id, exchange, market, token, row state, precision.
        Dim lobjMWRow As New MWRow(New String() {"7", "1", "2", "500", "1", "4", "8", "3", "4", "600", "1", ""})
        Assert.Equal(1, lobjMWRow.GetExchangeId(0))
        Assert.Equal(4, lobjMWRow.GetMarketId(1))
        Assert.Equal(0, lobjMWRow.GetMarketId(2))
        Assert.Equal(2, lobjMWRow.mintPrecision)

        Dim lobjLeg0 As MWRef = Row()
        Dim lobjLeg1 As MWRef = Row()
        lobjLeg1.MWDataArray(8).Value = "99"
        lobjMWRow.FillRowData(0, lobjLeg0)
        lobjMWRow.FillRowData(1, lobjLeg1)
        ' Assert.Same shows FillRowData registers the leg's own cell objects, so later updates are
        ' seen without refilling. Names have the form "<leg>.<column>": cell 8 is LastTradePrice,
        ' cell 19 is SellPrice, and a missing leg gives Nothing.
        Assert.Same(lobjLeg1.MWDataArray(8), lobjMWRow.FormulaContext.GetVarValue("1.LastTradePrice"))
        Assert.Same(lobjLeg0.MWDataArray(19), lobjMWRow.FormulaContext.GetVarValue("0.SellPrice"))
        Assert.Null(lobjMWRow.FormulaContext.GetVarValue("2.LastTradePrice"))
    End Sub

    <Fact>
    Public Sub AMovedRowIsReportedWithItsOwnKeysAndKeyLookupsPassRowsWithoutKeys()
        Dim lctlGrid As New MultiLegMW
        ' The middle row has no keys, so key lookups must skip it.
        lctlGrid.MW_Rows_Array = {New MWRow With {.KeysTEM = {"A^1^1"}}, New MWRow, New MWRow With {.KeysTEM = {"C^1^1"}}}
        Dim lstrShifted() As String = Nothing
        AddHandler lctlGrid.GridRowShifted, Sub(pstrKeys, pintOld, pintNew) lstrShifted = pstrKeys
        lctlGrid.OnRowShifted(0, 2)
        Assert.Equal({"A^1^1"}, lstrShifted)
        ' Moving row 0 to 2 gives [empty, C, A]. C then sits at index 1, found even though its key
        ' is given in lower case.
        Assert.Equal(1, lctlGrid.GetRowPositionOfKey("c^1^1"))
    End Sub

    ''' A two-leg watch as the local database answers it: one column per leg (the last price)
    ''' and a spread formula column.
    Private Function SpreadWatch(Optional ByVal pstrSpread As String = "Far.LastTradePrice - Near.LastTradePrice") As String
        Dim lstrInfo(19) As String
        ' Field 12 names the legs, Near and Far, in order.
        lstrInfo(0) = "9" : lstrInfo(2) = "Spread" : lstrInfo(12) = "Near^1^2,Far^1^2" : lstrInfo(16) = "2"
        Dim lstrNear() As String = Broadcast("1") : lstrNear(3) = "2" : lstrNear(4) = "500" : lstrNear(8) = "100"
        Dim lstrFar() As String = Broadcast("1") : lstrFar(3) = "2" : lstrFar(4) = "600" : lstrFar(8) = "103"
        ' Each section starts with a "0||" header record. The column records hold each leg's LTP
        ' (cell 8) and the spread formula. Near trades at 100 and Far at 103.
        Return String.Join("~", New String() {"0||19", String.Join("|", lstrInfo), "0||3|14",
            "1|8|0|0|LTP|||2|80|2|8|0|0|1", "2|8|1|1|LTP|||2|80|2|8|0|0|1", "3|0|0|2|Spread|" & pstrSpread & "||2|80|2|0|0|0|1",
            "0||2|77", String.Join("|", lstrNear), String.Join("|", lstrFar), "0||1|12", "7|1|2|500|1||8|1|2|600|1||"})
    End Function

    <Fact>
    Public Sub ABroadcastUpdatesTheLegAndItsSpreadAndDeleteForgetsTheTokens()
        Dim lctlGrid As New MultiLegMW
        Dim lfrmHost As New System.Windows.Forms.Form
        lctlGrid.GridFont = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        lfrmHost.Controls.Add(lctlGrid)
        lfrmHost.Show()
        Dim lobjHelper As New MarketWatchHelper(SpreadWatch(), lctlGrid, False)
        Assert.Equal(2, lobjHelper.NoOfLegs)
        Assert.Equal("Far", lobjHelper.LegNames(1))
        Assert.Equal(1, lctlGrid.MaxRow)
        Assert.Equal("Near.LTP", lctlGrid.GetColumnInfo(0).Name)
        ' The spread column starts at 103 - 100 = 3.
        Assert.Equal("3", lctlGrid.GetCellData(0, 2))

        Dim lstrTick() As String = Broadcast("1") : lstrTick(3) = "2" : lstrTick(4) = "500" : lstrTick(8) = "101.5"
        ' A tick for token 500 (Near) at 101.5 updates leg 0, and re-evaluating gives 103 - 101.5
        ' = 1.5.
        Dim lobjUpdated As ArrayList = lobjHelper.FillDatahash_BC_And_Attribute(-1, String.Join("|", lstrTick))
        lobjHelper.EvaluateFormulasFromBroadcast(CType(lobjUpdated(0), MWRef), Nothing)
        Assert.Equal("101.5", lctlGrid.GetCellData(0, 0))
        Assert.Equal("1.5", lctlGrid.GetCellData(0, 2))
        lstrTick(4) = "999"
        ' Token 999 belongs to no leg, so nothing is returned.
        Assert.Null(lobjHelper.FillDatahash_BC_And_Attribute(-1, String.Join("|", lstrTick)))

        lobjHelper.DeleteRow(0, lctlGrid.GetRowInfo(0), False)
        ' Deleting the row removes both legs' tokens from MW_Datahash.
        Assert.Equal(0, lobjHelper.MW_Datahash.Count)
        lfrmHost.Close()
    End Sub

    <Fact>
    Public Sub TheBuilderWritesLegColumnTermsTheWatchEvaluatesAndRefusesAnEmptyName()
        Dim lobjSaved As New List(Of FormulaData)
        Dim lintRefused As Integer
        ' With LoadFromLocal set, Save raises SaveLocal. NoOfLegs 2 is why the leg box offers "0"
        ' and "1".
        Dim lobjBuilder As New frmFormulaBuilder With {.LoadFromLocal = True, .NoOfLegs = 2}
        AddHandler lobjBuilder.SaveLocal, Sub(pobjData) lobjSaved.Add(pobjData)
        ' The refusal's message box is answered by closing it.
        Dim lobjCloser As New System.Windows.Forms.Timer With {.Interval = 50}
        ' Closes every modal form and counts them, so each refusal message shows up as one
        ' increment.
        AddHandler lobjCloser.Tick, Sub()
                                        For Each lobjOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            If lobjOpen.Modal Then lobjOpen.Close() : lintRefused += 1
                                        Next
                                    End Sub
        ' Controls(name) looks only at the form's direct children.
        Dim Click = Sub(pstrButton As String) CType(lobjBuilder.Controls(pstrButton), Button).PerformClick()
        Dim lcboLeg As ComboBox = CType(lobjBuilder.Controls("cboLeg"), ComboBox)
        Dim lcboColumn As ComboBox = CType(lobjBuilder.Controls("cboColumn"), ComboBox)
        Try
            lobjCloser.Start()
            lobjBuilder.Show()
            Click("btnOpenBracket")
            lcboLeg.SelectedItem = "1" : lcboColumn.SelectedItem = "LastTradePrice" : Click("btnAddColumn")
            Click("btnMinus")
            lcboLeg.SelectedItem = "0" : Click("btnAddColumn")
            Click("btnCloseBracket")
            ' FormulaName is still unset, so Save is refused once and nothing is saved.
            Click("btnSave")
            Assert.Equal(1, lintRefused)
            Assert.Empty(lobjSaved)

            lobjBuilder.FormulaName = "SPREAD"
            Click("btnSave")
            ' Terms are separated by single spaces and written as leg index plus column. The
            ' formula is saved with Id -1 and the builder's leg count.
            Assert.Equal("( 1.LastTradePrice - 0.LastTradePrice )", lobjSaved.Single.Formula)
            Assert.Equal(-1, lobjSaved.Single.Id)
            Assert.Equal(2, lobjSaved.Single.NoOfLegs)
        Finally
            lobjCloser.Dispose()
            lobjBuilder.Dispose()
        End Try

        ' The market watch reads the text: far 103 less near 100.
        Dim lctlGrid As New MultiLegMW With {.GridFont = New System.Drawing.Font("Arial", 10.0!)}
        ' "1.LastTradePrice" resolves to Far (103) and "0" to Near (100), giving the same 3 as the
        ' named formula.
        Dim lobjHelper As New MarketWatchHelper(SpreadWatch(lobjSaved.Single.Formula), lctlGrid, False)
        Assert.Equal("3", lctlGrid.GetCellData(0, 2))
    End Sub
End Class
