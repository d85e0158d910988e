' Lets the user compare and trade two portfolio lists. GetTokens registers each row's cash and
' future keys in mTEMKeyHash with empty values. SetListOfCashAndFuturePrice later reads
' comma-separated close, min and max prices from that same table back into the rows, so the keys
' must be registered before prices are written. CalculatePortfolio sizes each row by weightage,
' appends a Total row and fills summary labels. The buy and sell buttons write an order file and a
' matching contra file with the order sides swapped, while a timer can repeat the price fetch.
Imports GetDataForStocks.HoneyBeeNetwork
Imports GetDataForStocks.HoneyBeeFeedLibrary
Imports GetDataForStocks.HBEnum
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure
Imports System.IO
Imports System.Threading

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm


    ''' <summary>
    ''' Fills the second list's edit boxes from the first selected row: subitem 3 goes to the
    ''' weightage box and subitem 8 to the actual lots box, both as absolute values, so -2.5 shows
    ''' as 2.5. Non-numeric text makes CDbl throw, and that error is reported while the boxes keep
    ''' their old text.
    ''' </summary>
    Private Sub lstPortfolio2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPortfolio2.Click
        Try
            If lstPortfolio2.SelectedItems.Count > 0 Then
                txtWeightage2.Text = Math.Abs(CDbl(lstPortfolio2.SelectedItems(0).SubItems(3).Text))
                TxtActulLot2.Text = Math.Abs(CDbl(lstPortfolio2.SelectedItems(0).SubItems(8).Text))
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub


    Private Sub frmPortfolioMapping_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form whenever the form receives the KeyDown event.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both totals: txtTotalAmtDiff gets total 1 minus total 2, and txtDiff gets
    ''' that difference as a percentage of total 1, so 200 and 150 give 50 and 25.
    ''' </summary>
    Private Sub txtTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotal1.TextChanged, txtTotal2.TextChanged
        ' Blank boxes become "0" so the subtraction has numbers; assigning Text raises TextChanged
        ' again, and that nested call sees the filled values.
        If txtTotal1.Text.Trim = "" Then txtTotal1.Text = 0
        If txtTotal2.Text.Trim = "" Then txtTotal2.Text = 0
        ' The text values are converted implicitly to Double, so non-numeric text throws
        ' InvalidCastException, and this method has no handler for it.
        txtTotalAmtDiff.Text = (txtTotal1.Text - txtTotal2.Text)
        ' When total 1 is zero, the Double division raises no exception but gives a non-finite
        ' result, or NaN when the difference is also zero.
        txtDiff.Text = Math.Round(txtTotalAmtDiff.Text * 100 / txtTotal1.Text, 2)
    End Sub


    ''' <summary>
    ''' Each tick reruns the fetch-prices button handler with no sender and no event arguments, so
    ''' polling does the same work as a manual click.
    ''' </summary>
    Private Sub tmrFatchPrice_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFatchPrice.Tick
        btnFatchPrices_Click(Nothing, Nothing)
    End Sub
    Private Sub chkFatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFatch.CheckedChanged
        Try
            ' Polling needs at least one list with rows; otherwise the message is shown and the
            ' timer is neither started nor stopped.
            If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                Throw New Exception("Please fetch portfolio detail first.")
            End If

            If chkFatch.Checked Then
                Cursor = Cursors.WaitCursor
                If Not IsNumeric(txtShort.Text) Then
                    txtShort.Focus()
                    Throw New Exception("Please specify Numeric value")
                End If
                ' txtShort holds seconds and Interval takes milliseconds, so 5 gives 5000. CInt
                ' rounds fractions, so 2.6 gives 3000, and a zero or negative result makes
                ' Interval throw, which the Catch below reports.
                tmrFatchPrice.Interval = CInt(txtShort.Text) * 1000
                tmrFatchPrice.Start()
                ' The caption flips to name the next action; the ampersand marks the access key.
                chkFatch.Text = "&Stop"
            Else
                tmrFatchPrice.Stop()
                chkFatch.Text = "&Start"
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Columns are found by header text, ignoring case and surrounding spaces, not by position.
    ''' Prices come from mTEMKeyHash, whose values are comma-separated close, min and max figures.
    ''' </summary>
    Private Function SetListOfCashAndFuturePrice(ByVal pobjEMTKeyPriceHash As Hashtable, ByRef pobjListView As InheritedList.InheritedList) As Boolean
        If pobjListView Is Nothing Then
            Throw New Exception("Please specify InheritedList.InheritedList,given InheritedList.InheritedList is nothing")
        End If

        ' The column count comes from the first row, so the list needs at least one item or
        ' Items(0) throws.
        Dim lintRowCount As Integer = pobjListView.Items.Count - 1
        Dim lintColumnCount As Integer = pobjListView.Items(0).SubItems.Count - 1
        Dim lshrtIndexToPutCashPrice As Short = -1
        Dim lshrtIndexToPutFuturePrice As Short = -1
        Dim lshrtIndexToPutSecurityKey As Short = -1
        Dim lshrtIndexToPutCashClosePrice As Short = -1
        Dim lshrtIndexToPutFutureClosePrice As Short = -1


        ' Headers other than the five names are ignored; a header that is absent leaves its index
        ' at -1.
        For i As Integer = 0 To lintColumnCount
            Dim lstrColumnName As String = pobjListView.Columns(i).Text
            Select Case lstrColumnName.Trim.ToUpper
                Case "BUY PRICE"
                    lshrtIndexToPutCashClosePrice = i
                Case "SELL PRICE"
                    lshrtIndexToPutFutureClosePrice = i
                Case "CASH PRICE"
                    lshrtIndexToPutCashPrice = i
                Case "FUTURE PRICE"
                    lshrtIndexToPutFuturePrice = i
                Case "SECURITYKEY"
                    lshrtIndexToPutSecurityKey = i
                Case Else
            End Select
        Next

        For i As Integer = 0 To lintRowCount
            If pobjListView.Items(i).SubItems.Count >= lshrtIndexToPutSecurityKey Then
                Dim lstrSecurityKey As String = pobjListView.Items(i).SubItems(lshrtIndexToPutSecurityKey).Text
                ' The key cell holds two comma-separated keys: the first is looked up for cash
                ' prices and the second for future prices. Rows without both parts are left
                ' unchanged.
                Dim larrSecurityKey() As String = lstrSecurityKey.Split(CChar(","))
                If larrSecurityKey.Length >= 2 Then

                    ' Only failures inside the Try below are skipped per row; these lookups and
                    ' splits sit outside it.
                    Dim larrCashPriceDetail() As String = mTEMKeyHash(larrSecurityKey(0)).Split(",")
                    Dim larrFuturePriceDetail() As String = mTEMKeyHash(larrSecurityKey(1)).Split(",")
                    Try
                        ' A value with fewer than three fields throws inside this Try, and the
                        ' empty Catch skips the rest of that row while keeping whatever the
                        ' earlier assignments already set.
                        Dim lstrCashClosePrice As String = larrCashPriceDetail(0)
                        'set Cash Prices
                        pobjListView.Items(i).SubItems(lshrtIndexToPutCashPrice).Text = lstrCashClosePrice
                        Dim lstrCashMinPrice As String = larrCashPriceDetail(1)
                        Dim lstrCashMaxPrice As String = larrCashPriceDetail(2)
                        'set future price
                        Dim lstrFutureClosePrice As String = larrFuturePriceDetail(0)
                        pobjListView.Items(i).SubItems(lshrtIndexToPutFuturePrice).Text = lstrFutureClosePrice
                        Dim lstrFutureMinPrice As String = larrFuturePriceDetail(1)
                        Dim lstrFutureMaxPrice As String = larrFuturePriceDetail(2)

                        'set min and max price
                        pobjListView.Items(i).SubItems(lshrtIndexToPutCashClosePrice).Text = lstrFutureMinPrice
                        pobjListView.Items(i).SubItems(lshrtIndexToPutFutureClosePrice).Text = lstrFutureMaxPrice
                        pobjListView.Items(i).SubItems(lshrtIndexToPutCashClosePrice).Text = lstrFutureMinPrice
                        pobjListView.Items(i).SubItems(lshrtIndexToPutFutureClosePrice).Text = lstrFutureMaxPrice
                    Catch

                    End Try
                End If
            End If
        Next

        ' The cash and future price columns are then coloured dark red (RGB 128,0,0) through the
        ' list's own colouring methods.
        pobjListView.setColColor(0, lshrtIndexToPutCashPrice, Color.FromArgb(&H80, 0, 0))
        pobjListView.setColColorHL(0, lshrtIndexToPutFuturePrice, Color.FromArgb(&H80, 0, 0))
        Return True
    End Function

    ''' <summary>
    ''' Passing an index level selects index mode, and leaving the default -1 selects amount mode.
    ''' The method writes the calculated cells for each row, appends a Total row and returns the
    ''' total actual amount rounded to two places.
    ''' </summary>
    Private Function CalculatePortfolio(ByRef pobjListView As InheritedList.InheritedList, Optional ByVal pdblNifty As Double = -1) As Double
        Dim dblActualAmount As Double
        Dim dblCalculatedAmount As Double
        Dim dblBuyCalculatedAmount As Double
        Dim dblSellCalculatedAmount As Double
        Dim dblCalculatedQnt As Double
        Dim dblCalculatedLots As Double
        Dim dblNiftyCalculatedAmount As Double
        Dim dblNiftyCalculatedQnt As Double
        Dim dblNiftyCalculatedLots As Double
        Dim dblTotalCalculatedAmount As Double = 0
        Dim dblTotalCalculatedLots As Double
        Dim dblTotalQuanity As Double
        Dim dblBuyTotalQuanity As Double
        Dim dblSellTotalQuanity As Double
        Dim dblBuyCalculatedQnt As Double
        Dim dblSellCalculatedQnt As Double
        Dim dblLastBuyPrice As Double
        Dim dblLastSellPrice As Double
        Dim dblCalculatedLotSize As Double
        Dim dblCashPrice As Double
        Dim dblFuturePricePrice As Double
        Dim dblWeight As Double
        Dim dblTotalWeight As Double
        Dim dblBuyPrice As Double
        Dim dblSellPrice As Double
        Dim lngActulLot As Integer
        Dim dblTotalActual As Double
        Dim lintTotalAmt As Integer
        Dim lintActualLot As Integer

        ' Every item is treated as data, so a Total row left from an earlier run would be read
        ' too; RemoveTotal strips such rows.
        Dim lintRowCount As Integer = pobjListView.Items.Count - 1
        Dim lintColCount As Integer = pobjListView.Items(0).SubItems.Count - 1

        Dim lobjListViewSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem
        For lintRowsIndex As Integer = 0 To lintRowCount
            For lintColIndex As Integer = 0 To lintColCount
                Dim lstrColumnName As String = pobjListView.Columns(lintColIndex).Text
                lobjListViewSubItem = pobjListView.Items(lintRowsIndex).SubItems(lintColIndex)

                Select Case lstrColumnName.Trim.ToUpper
                    Case "WEIGHTAGE"
                        dblWeight = CType(lobjListViewSubItem.Text, Double)
                        dblTotalWeight += dblWeight

                    Case "CASH PRICE"
                        dblCashPrice = CType(lobjListViewSubItem.Text, Double)
                        ' dblTotalActual sums cash prices and dblTotalQuanity sums future prices;
                        ' they fill the Total row's CASH PRICE and FUTURE PRICE cells.
                        dblTotalActual += dblCashPrice
                    Case "FUTURE PRICE"
                        dblFuturePricePrice = CType(lobjListViewSubItem.Text, Double)
                        dblTotalQuanity += dblFuturePricePrice
                    Case "BUY PRICE"
                        dblBuyPrice = CType(lobjListViewSubItem.Text, Double)
                        dblLastBuyPrice = dblBuyPrice
                    Case "SELL PRICE"
                        dblSellPrice = CType(lobjListViewSubItem.Text, Double)
                        dblLastSellPrice = dblSellPrice
                    Case "LOT SIZE"
                        dblCalculatedLotSize = CType(lobjListViewSubItem.Text, Double)
                        dblTotalCalculatedLots += dblCalculatedLotSize
                    Case "ACTUAL LOTS"
                        ' CType from text such as "4.00" to Int32 goes through VB's string
                        ' conversion, which accepts the decimals this method itself writes back.
                        lintActualLot = CType(lobjListViewSubItem.Text, Int32)
                    Case Else
                End Select
            Next

            ' Any row with a non-positive future price, cash price or weightage stops the whole
            ' calculation. Nothing here catches it, so rows already processed keep their new
            ' values and no Total row is added.
            If (dblFuturePricePrice <= 0) Or (dblCashPrice <= 0) Or (dblWeight <= 0) Then
                Throw New Exception("Calculation will not done becouse of mendetorly Field dose not have data" & vbCrLf & "Such as Future Price,Cash Price,Weightage etc..")
            End If
            'Calculate Amount & Quentity & Lots
            If pdblNifty <> -1 Then
                ' Index mode: quantity = index level × weightage × txtQuantity / cash price. For
                ' example, 5000 × 2 × 1 / 100 gives 100, and a future price of 101 then makes the
                ' amount 10100.
                dblCalculatedQnt = (pdblNifty * dblWeight * CInt(txtQuantity.Text)) / (dblCashPrice)
                dblCalculatedAmount = dblCalculatedQnt * dblFuturePricePrice
                dblBuyCalculatedAmount = dblCalculatedQnt * dblBuyPrice
                dblSellCalculatedAmount = dblCalculatedQnt * dblSellPrice
            Else
                ' Amount mode: row amount = txtAmount × weightage / 100, and quantity = amount /
                ' future price. For example, 1000000 at weightage 5 gives 50000, and a future
                ' price of 250 gives quantity 200. CInt throws OverflowException for amounts above
                ' the Integer range.
                lintTotalAmt = CInt(txtAmount.Text)
                dblCalculatedAmount = (lintTotalAmt) * (dblWeight / 100)
                dblCalculatedQnt = (dblCalculatedAmount / dblFuturePricePrice)

                dblBuyCalculatedAmount = (lintTotalAmt) * (dblWeight / 100)
                dblBuyCalculatedQnt = (dblBuyCalculatedAmount) / (dblBuyPrice)

                dblSellCalculatedAmount = (lintTotalAmt) * (dblWeight / 100)
                dblSellCalculatedQnt = dblSellCalculatedAmount / (dblSellPrice)

            End If
            ' Lots = quantity / lot size, so 200 / 50 gives 4.
            dblCalculatedLots = dblCalculatedQnt / dblCalculatedLotSize

            ' With no actual lots entered, the rounded calculated lots are used with a floor of 1.
            ' Math.Round sends halves to even, so 2.5 becomes 2, and 0.4 becomes 0 and then 1.
            If lintActualLot <= 0 Then
                lintActualLot = CInt(Math.Round(dblCalculatedLots, 0))
                If lintActualLot = 0 Then lintActualLot = 1
            Else
                lintActualLot = System.Convert.ToInt32(Math.Round(CType(lintActualLot, Decimal), 0))
            End If
            ' The actual amount uses whole lots: 4 × 50 × 250 gives 50000.
            dblActualAmount = lintActualLot * dblCalculatedLotSize * dblFuturePricePrice
            For lintColIndex As Integer = 0 To lintColCount
                Dim lstrColumnName As String = pobjListView.Columns(lintColIndex).Text
                lobjListViewSubItem = pobjListView.Items(lintRowsIndex).SubItems(lintColIndex)

                Select Case lstrColumnName.Trim.ToUpper
                    Case "CALCULATED AMOUNT"
                        ' The ".00" format drops a leading zero, so 0.5 shows as ".50"; lot
                        ' columns use "0.00" instead.
                        lobjListViewSubItem.Text = Format(dblCalculatedAmount, ".00")

                    Case "CALCULATED QUANTITY"
                        lobjListViewSubItem.Text = Format(dblCalculatedQnt, ".00")
                    Case "CALCULATED LOTS"
                        lobjListViewSubItem.Text = Format(dblCalculatedLots, "0.00")
                    Case "ACTUAL LOTS"
                        lobjListViewSubItem.Text = Format(lintActualLot, ".00")
                    Case "ACTUAL AMOUNT"
                        lobjListViewSubItem.Text = Format(dblActualAmount, ".00")
                    Case Else
                End Select
            Next

            dblTotalCalculatedAmount += dblActualAmount
            dblNiftyCalculatedAmount += dblCalculatedAmount
            dblNiftyCalculatedQnt += dblCalculatedQnt
            dblNiftyCalculatedLots += dblCalculatedLots
            lngActulLot += lintActualLot
            dblBuyTotalQuanity += dblBuyCalculatedAmount
            dblSellTotalQuanity += dblSellCalculatedAmount
        Next


        ' Each label shows a summed amount divided by txtQuantity × 100, so 500000 with quantity 1
        ' shows 5000.
        lblCalQtyVal.Text = (Math.Round(dblNiftyCalculatedAmount / (CInt(txtQuantity.Text) * 100), 2)).ToString
        lblBestBuyCalQtyVal.Text = (Math.Round(dblBuyTotalQuanity / (CInt(txtQuantity.Text) * 100), 2)).ToString
        lblBestSellCalQtyVal.Text = (Math.Round(dblSellTotalQuanity / (CInt(txtQuantity.Text) * 100), 2)).ToString

        ' The new item's text "Total" fills column 0. Each later column then appends one subitem
        ' in column order, except SYMBOL, BUY PRICE and SELL PRICE, which append none.
        pobjListView.Items.Add("Total")
        lintRowCount = pobjListView.Items.Count - 1
        For lintColIndex As Integer = 0 To lintColCount
            Dim lstrColumnName As String = pobjListView.Columns(lintColIndex).Text
            Select Case lstrColumnName.Trim.ToUpper
                Case "WEIGHTAGE"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(dblTotalWeight, ".00"))
                Case "CASH PRICE"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(dblTotalActual, ".00"))
                Case "FUTURE PRICE"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(dblTotalQuanity, ".00"))
                Case "LOT SIZE"
                    pobjListView.Items(lintRowCount).SubItems.Add(dblTotalCalculatedLots.ToString)
                Case "CALCULATED AMOUNT"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(dblNiftyCalculatedAmount, ".00"))
                Case "CALCULATED QUANTITY"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(dblNiftyCalculatedQnt, ".00"))
                Case "CALCULATED LOTS"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(dblNiftyCalculatedLots, "0.00"))
                Case "ACTUAL LOTS"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(lngActulLot, "0.00"))
                Case "ACTUAL AMOUNT"
                    pobjListView.Items(lintRowCount).SubItems.Add(Format(dblTotalCalculatedAmount, ".00"))
                Case "SYMBOL"
                Case "BUY PRICE"
                Case "SELL PRICE"
                Case Else
                    pobjListView.Items(lintRowCount).SubItems.Add("")
            End Select
        Next
        Dim i As Double
        ' The logged value and the return value are both the total actual amount rounded to two
        ' places; the formatted string converts implicitly to the Double return type.
        i = CDbl(Format(dblTotalCalculatedAmount, ".00"))
        Logger.WriteLog(i.ToString)
        Return Format(dblTotalCalculatedAmount, ".00")
    End Function

    ''' <summary>
    ''' Returns True only when a row is selected and it is not the Total row. An empty list returns
    ''' False silently, and the other False cases show a message first. The Total match here ignores
    ''' case, unlike RemoveTotal.
    ''' </summary>
    Private Function CheckSelectedRowIsTotalRow(ByRef pobjListView As InheritedList.InheritedList) As Boolean
        If pobjListView.Items.Count = 0 Then Return False
        If pobjListView.Items.Count > 0 AndAlso pobjListView.SelectedItems.Count = 0 Then
            MyMessage.Show("Please Select a Record", "", Me.Text, CustomDialogIcons.Information)
            Return False
        End If
        If pobjListView.SelectedItems(0).Text.ToUpper = "Total".ToUpper Then
            MyMessage.Show("You can not change value of Total row", "", Me.Text, CustomDialogIcons.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Removes items whose text is exactly "Total", with case counted, which are the rows
    ''' CalculatePortfolio appends.
    ''' </summary>
    Public Sub RemoveTotal(ByRef pobjListView As InheritedList.InheritedList)
        For Each lobjListViewItem As System.Windows.Forms.ListViewItem In pobjListView.Items
            If lobjListViewItem.Text = "Total" Then
                lobjListViewItem.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The key is read from the last column of the first row's width, not found by header. Keys
    ''' already present keep their values, and a key shared by several rows is added only once.
    ''' </summary>
    Private Sub GetTokens(ByRef pobjListView As InheritedList.InheritedList)
        If pobjListView Is Nothing Then
            Throw New Exception("Please specify InheritedList.InheritedList,given InheritedList.InheritedList is nothing")
        End If

        Dim lintRowCount As Integer = pobjListView.Items.Count - 1
        Dim lintColumnCount As Integer = pobjListView.Items(0).SubItems.Count - 1
        Dim larrToken(CInt(mTEMKeyHash.Count - 1)) As String

        ' A trailing row with a blank last cell, such as a Total row, is left out, and so is a
        ' trailing row with too few subitems; together the two checks can drop up to two rows.
        If pobjListView.Items(lintRowCount).SubItems.Count >= lintColumnCount AndAlso _
             pobjListView.Items(lintRowCount).SubItems(lintColumnCount).Text.ToString.Trim = "" Then
            lintRowCount = lintRowCount - 1
        End If

        If pobjListView.Items(lintRowCount).SubItems.Count < lintColumnCount Then
            lintRowCount = lintRowCount - 1
        End If

        For lintRowsIndex As Integer = 0 To lintRowCount
            ' Every included row's key must contain a comma; a key without one makes index 1 throw
            ' IndexOutOfRangeException, and this method has no handler for it.
            Dim larrSecurityKey() As String = pobjListView.Items(lintRowsIndex).SubItems(lintColumnCount).Text.Split(CChar(","))
            If Not mTEMKeyHash.ContainsKey(larrSecurityKey(0)) Then
                mTEMKeyHash.Add(larrSecurityKey(0), "")
            End If
            If Not mTEMKeyHash.ContainsKey(larrSecurityKey(1)) Then
                mTEMKeyHash.Add(larrSecurityKey(1), "")
            End If
        Next

    End Sub


    ''' <summary>
    ''' The price code follows cboChoice: LTP gives 1 and MKT gives 0, and any other choice gives 3
    ''' for a buy.
    ''' </summary>
    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        If cboChoice.Text = "LTP" Then
            setTransaction(True, 1)
        ElseIf cboChoice.Text = "MKT" Then
            setTransaction(True, 0)
        Else
            setTransaction(True, 3)
        End If
    End Sub

    ''' <summary>
    ''' Same mapping as btnBuy_Click, except that the fallback code is 2.
    ''' </summary>
    Private Sub btnSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSell.Click
        If cboChoice.Text = "LTP" Then
            setTransaction(False, 1)
        ElseIf cboChoice.Text = "MKT" Then
            setTransaction(False, 0)
        Else
            setTransaction(False, 2)
        End If
    End Sub
    Public Sub setTransaction(ByVal pblnIsBuy As Boolean, ByVal pEnumPrice As Short)
        Dim lstrExt As String
        Dim lstrTransationType As String
        Dim larrFileName() As String
        Dim lstrPath As String
        Dim lstrData As String
        Dim lstrDisplayData1 As String
        Dim lstrDisplayData2 As String
        Dim larrMainData() As String
        Dim lintLoop As Short
        Dim larrTempString() As String
        Dim lobjWriter As StreamWriter = Nothing
        Dim lstrContraTrans As String
        Try
            Me.Cursor = Cursors.WaitCursor
            ' On buy and on sell, lstPortfolio1 gets price code 0 and lstPortfolio2 gets
            ' pEnumPrice. List 1 takes side "1" on buy and "2" on sell, and list 2 takes the
            ' reverse.
            If pblnIsBuy = True Then
                lstrDisplayData1 = getListviewValues(lstPortfolio1, "1", 0, txtClientCode.Text)
                lstrDisplayData2 = getListviewValues(lstPortfolio2, "2", pEnumPrice, txtClientCode.Text)
                lstrTransationType = "BuyOrders"
                lstrContraTrans = "SellOrders"
            Else
                lstrDisplayData1 = getListviewValues(lstPortfolio1, "2", 0, txtClientCode.Text)
                lstrDisplayData2 = getListviewValues(lstPortfolio2, "1", pEnumPrice, txtClientCode.Text)
                lstrTransationType = "SellOrders"
                lstrContraTrans = "BuyOrders"
            End If

            ' Both order files are written in the application base directory.
            lstrPath = AppDomain.CurrentDomain.SetupInformation.ApplicationBase

            ' The stamp joins the third and second space-separated tokens of the long date and
            ' time text with the fourth token minus its first four characters, then strips commas
            ' and colons. The token layout follows the current culture, and too few tokens throw
            ' IndexOutOfRangeException, which the Catch reports.
            larrFileName = ((Date.Now.ToLongDateString + "," + Date.Now.ToShortTimeString).Split(CChar(" ")))
            lstrExt = ((larrFileName(2) + larrFileName(1) + larrFileName(3).Remove(0, 4)).Replace(",", "")).Replace(":", "")
            lstrData = lstrDisplayData1 + vbCrLf + lstrDisplayData2
            ' The stamp has minute resolution and no year or AM/PM, so orders of the same type in
            ' the same minute, or at the same clock time, share a file: each is added to it.
            lobjWriter = New StreamWriter(lstrPath & lstrTransationType & lstrExt & ".txt", True)
            lobjWriter.WriteLine(lstrData)
            lobjWriter.Close()


            ' Splitting on CChar(vbCrLf) uses only the carriage return, so each piece keeps a
            ' leading line feed, which Trim removes.
            larrMainData = lstrData.Split(CChar(vbCrLf))
            lstrData = ""

            For lintLoop = 0 To larrMainData.Length - 1
                larrTempString = larrMainData(lintLoop).Trim.Split(CChar(","))
                ' Lines with fewer than three fields, such as blank ones, are skipped. The rest
                ' swap field 5 between "1" and "2", so the contra file holds each order with its
                ' side reversed, and other values in that field pass through unchanged.
                If larrTempString.GetUpperBound(0) > 1 Then
                    If larrTempString(5) = "1" Then
                        larrTempString(5) = "2"
                    ElseIf larrTempString(5) = "2" Then
                        larrTempString(5) = "1"
                    End If

                    lstrData = lstrData & String.Join(",", larrTempString)
                    lstrData = lstrData + vbCrLf

                End If

            Next

            ' The contra file uses the same stamp as the main file and is also opened in append
            ' mode.
            lobjWriter = New StreamWriter(lstrPath & lstrContraTrans & lstrExt & ".txt", True)
            lobjWriter.WriteLine(lstrData)
            lobjWriter.Close()

        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Closing again covers a writer left open when an exception struck between opening and
        ' closing it; a second Close on a closed writer has no effect.
        If lobjWriter IsNot Nothing Then lobjWriter.Close()
        lobjWriter = Nothing
    End Sub

End Class
