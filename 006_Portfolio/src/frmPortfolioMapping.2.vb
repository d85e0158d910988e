' Loads the shared portfolios into two combo boxes, fills two list views with the transactions of
' the two chosen portfolios, fetches cash and future prices by token, and computes portfolio
' totals from either a quantity or an amount. Fetching details clears mTEMKeyHash. The next price
' fetch rebuilds it from both lists and writes the prices back. Which calculation mode runs
' depends on which text box fetching details left editable. Weightage and actual-lot edits change
' one row, strip the total with RemoveTotal and recalculate through CalculatePortfolio.
Option Explicit On
Imports CommonDialog
Imports Constants.RecordSplitterConst

Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

#Region "Event Procedure"


    ''' <summary>
    ''' Starts collapsed at height 120 with all three panels hidden; fetching details later reveals
    ''' them.
    ''' </summary>
    Private Sub frmPortfolioMapping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlPortfolio1.Visible = False
            pnlPortfolio2.Visible = False
            pnlCalculatedPrice.Visible = False
            Me.Height = 120

            Dim lobjNames As New ArrayList, lobjValues As New ArrayList
            ' checkWeightage = 1 is the only name/value pair handed to
            ' ArbitragePortfolio.ListShared.
            lobjNames.Add("checkWeightage") : lobjValues.Add(1)
            ArbitragePortfolio.ListShared(cboPortfolios1, lobjNames, lobjValues)

            ' Both combo boxes end up holding the same ArbitragePortfolio objects. When the first
            ' combo is empty, the bound Count - 1 gives a zero-length array and the second combo
            ' stays empty.
            Dim ary(cboPortfolios1.Items.Count - 1) As ArbitragePortfolio
            cboPortfolios1.Items.CopyTo(ary, 0)
            cboPortfolios2.Items.Clear()
            ' The second combo shows each item's Name property.
            cboPortfolios2.DisplayMember = "Name"
            cboPortfolios2.Items.AddRange(ary)

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        ' Sits after the Try block, so the cursor is restored and focus moved even when loading
        ' failed.
        Me.Cursor = Cursors.Default
        cboPortfolios1.Focus()

    End Sub

    Private Sub btnFatchPrices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatchPrices.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If lstPortfolio1.Items.Count <= 0 AndAlso lstPortfolio2.Items.Count <= 0 Then
                Throw New Exception("Please fetch portfolio detail first.")
            End If

            ' Tokens are gathered only while the hash is empty. Fetching details clears it, so the
            ' first price fetch after a details fetch collects tokens from both lists, and later
            ' fetches reuse those keys.
            If mTEMKeyHash.Count <= 0 Then
                GetTokens(lstPortfolio1)
                GetTokens(lstPortfolio2)
            End If

            Dim ary(mTEMKeyHash.Count - 1) As String
            mTEMKeyHash.Keys.CopyTo(ary, 0)

            ' Keys "A" and "B", for example, are sent as "A,B".
            Dim strToken As String = String.Join(",", ary)
            Dim rdFutCash As RecordSplitter.RecordHelper = ArbitrageTransaction.GetListOfCashAndFuturePrice(strToken)

            ' Reading starts at record 1, so record 0 of the answer is never read. Field 0 is the
            ' key and field 1 the price stored under it.
            For i As Int16 = 1 To (rdFutCash.numberOfRecords - 1)
                mTEMKeyHash(rdFutCash.getField(i, 0)) = rdFutCash.getField(i, 1)
            Next

            SetListOfCashAndFuturePrice(mTEMKeyHash, lstPortfolio1)
            SetListOfCashAndFuturePrice(mTEMKeyHash, lstPortfolio2)

            ' A quantity already typed triggers a recalculation with fresh prices. The handler is
            ' called with Nothing for both arguments, which it does not read.
            If txtQuantity.Text.Trim <> "" Then
                Call btnCalculate_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnFetchPortfolioDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetchPortfolioDetails.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim IsNiftyContains As Boolean = True
            Me.txtQuantity.Clear() : Me.txtAmount.Clear()
            Dim portfolio As ArbitragePortfolio = CType(cboPortfolios1.SelectedItem, ArbitragePortfolio)
            ' Each combo must have a selection; focus moves to the empty one before the message is
            ' raised.
            If portfolio Is Nothing Then cboPortfolios1.Focus() : Throw New Exception("Please select 1st Portfolio1")
            Dim PortFolioID1 As String = portfolio.ID.ToString

            portfolio = CType(cboPortfolios2.SelectedItem, ArbitragePortfolio)
            If portfolio Is Nothing Then cboPortfolios2.Focus() : Throw New Exception("Please select 2ed Portfolio")
            Dim PortFolioID2 As String = portfolio.ID.ToString

            ' Portfolio IDs are compared as strings.
            If PortFolioID1 = PortFolioID2 Then Throw New Exception("Please select Diffrent Portfolio.")

            Dim rdo As RecordSplitter.RecordHelper = ArbitrageTransaction.List(PortFolioID1)
            lstPortfolio1.SetMessage(rdo)
            If rdo.getField(5, 11) = 2 Then IsNiftyContains = True

            rdo = ArbitrageTransaction.List(PortFolioID2)
            lstPortfolio2.SetMessage(rdo)
            ' When record 5, field 11 of the second portfolio's answer equals 2, the quantity box
            ' takes field 2 of that record and the token hash is emptied. The exception then ends
            ' the handler before the panels are shown, although list 2 is already filled.
            If rdo.getField(5, 11) = 2 Then IsNiftyContains = True : txtQuantity.Text = rdo.getField(5, 2) : mTEMKeyHash.Clear() : Throw New Exception("You can not select 2Ed Portfolio as Nifty.")

            ' If either list has exactly one row, quantity becomes editable and amount read-only;
            ' otherwise the reverse. btnCalculate_Click picks its mode from txtQuantity.ReadOnly.
            If lstPortfolio1.Items.Count = 1 Or lstPortfolio2.Items.Count = 1 Then
                If IsNiftyContains Then
                    txtQuantity.ReadOnly = False : txtAmount.ReadOnly = True
                    txtQuantity.Focus()
                End If
            Else : txtQuantity.ReadOnly = True : txtAmount.ReadOnly = False
            End If

            If lstPortfolio1.Items.Count > 0 Then lstPortfolio1.Items(0).Focused = True
            If lstPortfolio2.Items.Count > 0 Then lstPortfolio2.Items(0).Focused = True

            pnlPortfolio1.Visible = True
            pnlPortfolio2.Visible = True
            pnlCalculatedPrice.Visible = True
            ' A height of 456 makes room for the three panels now shown.
            Me.Height = 456

            ' Clearing here forces the next price fetch to collect tokens from the newly loaded
            ' lists.
            mTEMKeyHash.Clear()
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every row of list 2 has its actual lots zeroed before list 1 is touched. Only then is the
    ''' weightage written, provided CheckSelectedRowIsTotalRow returns true.
    ''' </summary>
    Private Sub ChangWeightAge1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangWeightAge1.Click
        Try
            If txtWeightage1.Text.Trim = "" Then CommonDialog.MyMessage.Show("Please Enter Weightage", "", Me.Text, CustomDialogIcons.Information) : Exit Sub

            For i As Int16 = 0 To lstPortfolio2.Items.Count - 1
                Dim lobjListViewItem As ListViewItem = lstPortfolio2.Items(i)
                lobjListViewItem.SubItems(PortfolioItems.ActualLots).Text = 0
            Next

            If Me.CheckSelectedRowIsTotalRow(lstPortfolio1) Then
                ' Format ".00" turns 12.5 into "12.50".
                lstPortfolio1.SelectedItems(0).SubItems(PortfolioItems.Weightage).Text = Format(CDbl(txtWeightage1.Text), ".00")
                RemoveTotal(lstPortfolio1)
                ' List 1 is recalculated only when an amount is present, always passing -1 as the
                ' price.
                If txtAmount.Text.Trim <> "" Then txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString
            End If

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlike the list 1 handler, list 2's actual lots are zeroed only when an amount is present,
    ''' and only after the total row is removed.
    ''' </summary>
    Private Sub ChangWeightAge2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangWeightAge2.Click
        Try
            If txtWeightage2.Text.Trim = "" Then CommonDialog.MyMessage.Show("Please Enter weightage", "", Me.Text, CustomDialogIcons.Information) : Exit Sub

            If CheckSelectedRowIsTotalRow(lstPortfolio2) Then
                lstPortfolio2.SelectedItems(0).SubItems(PortfolioItems.Weightage).Text = Format(CDbl(txtWeightage2.Text), ".00")
                RemoveTotal(lstPortfolio2)
                If txtAmount.Text.Trim <> "" Then
                    For i As Int16 = 0 To lstPortfolio2.Items.Count - 1
                        Dim lobjListViewItem As ListViewItem = lstPortfolio2.Items(i)
                        lobjListViewItem.SubItems(PortfolioItems.ActualLots).Text = 0
                    Next
                    ' A positive cash price in the label is passed on; otherwise -1 is passed. The
                    ' label is filled only by a quantity-mode calculation. While it is empty, -1
                    ' is passed.
                    If Val(lblCashPriceVal.Text) > 0 Then
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, CDbl(lblCashPriceVal.Text)).ToString
                    Else
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Removing both totals first keeps the old total rows out of the new calculation.
    ''' </summary>
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Try
            Dim cashPrice As Double, futPrice As Double, lotsize As Double
            RemoveTotal(lstPortfolio1)
            RemoveTotal(lstPortfolio2)

            If txtQuantity.ReadOnly = False Then
                If txtQuantity.Text.Trim = "" OrElse (IsNumeric(txtQuantity.Text) = False) Then
                    txtQuantity.Focus()
                    Throw New Exception("Please give proper Quantity for calculating portfolios")
                End If

                ' Quantity mode reads only the first row of list 1 and matches columns by header
                ' text, trimmed and upper-cased, not by position. Values carry forward across
                ' columns, so Lot Size must come before Actual Lots and Calculated Lots, and
                ' Future Price before the amount columns. Example: quantity 5, future price 200
                ' and lot size 50 give amount 5 × 200 × 100 = 100000, lots 5 × 100 / 50 = 10 and
                ' calculated quantity 500.
                For i As Integer = 0 To (lstPortfolio1.Items(0).SubItems.Count - 1)
                    Dim strPortfolioItem As String = lstPortfolio1.Columns(i).Text
                    Dim itm As ListViewItem.ListViewSubItem = lstPortfolio1.Items(0).SubItems(i)

                    Select Case strPortfolioItem.Trim.ToUpper
                        Case "WEIGHTAGE"
                            Dim ActualWeightage As Integer = CInt(itm.Text)
                            ' Uses whatever future price has been read so far; the Future Price
                            ' case sets the amount again with its own price.
                            txtAmount.Text = CInt(txtQuantity.Text.Trim) * futPrice * 100
                        Case "CASH PRICE"
                            cashPrice = CDbl(itm.Text)
                            lblCashPriceVal.Text = itm.Text
                            lblBestBuyCashPriceVal.Text = itm.Text
                            lblBestSellCashPriceVal.Text = itm.Text
                        Case "FUTURE PRICE"
                            futPrice = CDbl(itm.Text)
                            lblFutPriceVal.Text = itm.Text
                            txtAmount.Text = CInt(txtQuantity.Text.Trim) * futPrice * 100
                        Case "LOT SIZE"
                            lotsize = CDbl(itm.Text)
                        Case "ACTUAL LOTS"
                            itm.Text = (CInt(txtQuantity.Text) * 100) / lotsize
                        Case "BUY PRICE"
                            lblBestBuyPriceVal.Text = itm.Text
                        Case "SELL PRICE"
                            lblBestSellPriceVal.Text = itm.Text
                        Case "CALCULATED AMOUNT"
                            itm.Text = txtAmount.Text
                        Case "ACTUAL AMOUNT"
                            itm.Text = txtAmount.Text
                        Case "CALCULATED QUANTITY"
                            itm.Text = CInt(txtQuantity.Text) * 100
                        Case "CALCULATED LOTS"
                            itm.Text = (CInt(txtQuantity.Text) * 100) / lotsize
                        Case Else
                    End Select
                Next
                If (lstPortfolio1.Items.Count = 0 AndAlso lstPortfolio2.Items.Count = 0) Then Throw New Exception("Please fetch portfolio detail first.")

                Try
                    txtTotal1.Text = txtAmount.Text
                Catch ex As Exception

                End Try

                ' List 2's actual lots are reset so CalculatePortfolio sizes them afresh against
                ' the list 1 cash price.
                For i As Int16 = 0 To lstPortfolio2.Items.Count - 1
                    Dim lobjListViewItem As ListViewItem = lstPortfolio2.Items(i)
                    lobjListViewItem.SubItems(PortfolioItems.ActualLots).Text = 0
                Next

                ' cashPrice keeps the value 0 when list 1 has no Cash Price column.
                txtTotal2.Text = CalculatePortfolio(lstPortfolio2, cashPrice)
            Else
                ' Amount mode computes both lists with -1 and requires each total to be greater
                ' than zero, otherwise it stops with a message.
                If txtAmount.Text.Trim = "" OrElse (IsNumeric(txtAmount.Text) = False) Then
                    txtAmount.Focus()
                    Throw New Exception("Please give proper Amount for calculate portfolios")
                End If
                If (lstPortfolio1.Items.Count = 0 AndAlso lstPortfolio2.Items.Count = 0) Then Throw New Exception("Please fetch portfolio detail first.")

                txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString

                If CDbl(txtTotal1.Text) <= 0 Then Throw New Exception("Becouse of some problem,Protfolio is not calculated")
                '----------------calculation for portfolio 2-------------------------------------------------
                txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString

                If CDbl(txtTotal2.Text) <= 0 Then Throw New Exception("Becouse of some problem,Protfolio is not calculated")

            End If

            ' The last row of each list is tinted light yellow (255, 255, 175) after every
            ' successful calculation.
            lstPortfolio1.setRowColor(lstPortfolio1.Items.Count - 1, Color.FromArgb(255, 255, 175))
            lstPortfolio2.setRowColor(lstPortfolio2.Items.Count - 1, Color.FromArgb(255, 255, 175))

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The typed text goes into the selected row unchanged, and list 1 is recalculated only when an
    ''' amount exists.
    ''' </summary>
    Private Sub btnChangActualLot1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangActualLot1.Click
        Try
            If TxtActulLot1.Text.Trim = "" Then CommonDialog.MyMessage.Show("Please Enter Actual Lot", "", Me.Text, CustomDialogIcons.Information) : Exit Sub
            If CheckSelectedRowIsTotalRow(lstPortfolio1) Then
                lstPortfolio1.SelectedItems(0).SubItems(PortfolioItems.ActualLots).Text = TxtActulLot1.Text
                RemoveTotal(lstPortfolio1)
                If txtAmount.Text.Trim <> "" Then txtTotal1.Text = CalculatePortfolio(lstPortfolio1, -1).ToString
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same as the list 1 handler, but list 2 is recalculated with the label's cash price when that
    ''' price is positive, and with -1 otherwise.
    ''' </summary>
    Private Sub btnChangActualLot2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangActualLot2.Click
        Try
            If TxtActulLot2.Text.Trim = "" Then CommonDialog.MyMessage.Show("Please Enter Actual Lot", "", Me.Text, CustomDialogIcons.Information) : Exit Sub
            If CheckSelectedRowIsTotalRow(lstPortfolio2) Then
                Dim lobjListViewItem As ListViewItem = lstPortfolio2.SelectedItems(0)
                lobjListViewItem.SubItems(PortfolioItems.ActualLots).Text = TxtActulLot2.Text
                RemoveTotal(lstPortfolio2)
                If txtAmount.Text.Trim <> "" Then
                    If Val(lblCashPriceVal.Text) > 0 Then
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, CDbl(lblCashPriceVal.Text)).ToString
                    Else
                        txtTotal2.Text = CalculatePortfolio(lstPortfolio2, -1).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected row's weightage and actual lots into the edit boxes as absolute values,
    ''' so "-3" shows as 3. Text that is not a number makes CDbl fail and brings up the message
    ''' instead.
    ''' </summary>
    Private Sub lstPortfolio1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPortfolio1.Click
        Try
            If lstPortfolio1.SelectedItems.Count > 0 Then
                txtWeightage1.Text = Math.Abs(CDbl(lstPortfolio1.SelectedItems(0).SubItems(PortfolioItems.Weightage).Text))
                TxtActulLot1.Text = Math.Abs(CDbl(lstPortfolio1.SelectedItems(0).SubItems(PortfolioItems.ActualLots).Text))
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
