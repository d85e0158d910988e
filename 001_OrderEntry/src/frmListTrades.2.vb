' Loads trade messages into the form's list control and keeps running buy, sell and net totals in
' the status strip. addTrdEntry is the entry point. Without a prepared RecordHelper, it either
' builds the list from the first message, replaces an empty placeholder row, or inserts the trade
' in record 5 and passes it to CalculateTotals. With a prepared RecordHelper, it rewrites cells of
' an existing row instead. AdjustAvgPrcDecimal runs after every add or update and resets each
' non-currency row's price. addTrdEntry and CalculateTotals both lock ctlInheritedList, and
' because the monitor is reentrant, CalculateTotals can take the lock again while addTrdEntry
' already holds it on the same thread.
Imports System.Text
Imports Constants
Imports Infrastructure
Imports InheritedList
Imports FasTradeListview

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Running net quantity shown as "NQ=". CalculateTotals adds each buy's quantity and subtracts
    ''' each sell's, but only when the matching TBQ or TSQ label already holds a number after its
    ''' "=". Example: a buy of 100 then a sell of 40 gives NQ=60.
    ''' </summary>
    Private ldblTotalNetQty As Double
    ''' <summary>
    ''' Buy-side labels hold text such as "TBQ=150", "TBV.=..." and "BAP=...". CalculateTotals reads
    ''' the text after the first "=" as the previous total, so a label with nothing numeric after
    ''' its "=" stops that total from growing.
    ''' </summary>
    Friend WithEvents sbarTotalBuy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuyValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpBuyAvgPrc As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' Sell-side labels ("TSQ=", "TSV=", "SAP=") and the net label ("NQ=") follow the same
    ''' read-back rule as the buy labels.
    ''' </summary>
    Friend WithEvents sbarTotalSell As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSellValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarNetQty As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpSellAvgPrc As System.Windows.Forms.ToolStripStatusLabel

    ''' <summary>
    ''' Adds the trade entry.
    ''' </summary>
    ''' <param name="pstrMessage">The PSTR message.</param>
    ''' <param name="pobjRecordHelper">The pobj record helper.</param>
    ''' <remarks></remarks>
    Private Sub addTrdEntry(ByVal pstrMessage As String, Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' Any exception raised inside the lock is logged with its stack trace and the message is
        ' dropped; the caller sees no error.
        Try
            ' CalculateTotals locks the same object, so list edits and total updates from
            ' different threads do not interleave.
            SyncLock ctlInheritedList
                ' Parsed from pstrMessage in both branches, but only the no-helper path reads it.
                ' Record 0 is a header: field 0 marks a refresh, and field 3 gives the field count
                ' used by ConstructBlankRecord. Record 5 is the trade row.
                Dim objRecordHelper As New RecordSplitter.RecordHelper(pstrMessage)
                Dim lstvwItem As System.Windows.Forms.ListViewItem = Nothing

                Logger.WriteLog("In addTrdEntry : " & pstrMessage.ToString)

                ' Check if the argument RecordHelper object has been passed. We will pass this object while inserting
                ' records on modification, so that we don't need to re-create it from the messages here. We can,
                ' save any unncessary cloning of the message string

                If pobjRecordHelper Is Nothing Then
                    'check if the message being passed is not a refresh
                    If objRecordHelper.getField(0, 0) <> 1 Then
                        'initialize column indexes
                        InitializeColumnIndexes()
                        ' Messages with fewer than five records change nothing: no row is added,
                        ' no totals change and prices are not adjusted.
                        If objRecordHelper.numberOfRecords >= 5 Then
                            'if item is not already present in ListView control then add it or else modify the item in the ListView control
                            If ctlInheritedList.FullListCount = 0 Then
                                ' First message into an empty list, and SetMessage builds the list
                                ' from it. With exactly six records and gblnZALROROSelf or gblnZALROROAll
                                ' set, a blank seventh record is appended. It is seeded with
                                ' record 5's qty and value, so the list ends with a row already
                                ' holding the first trade's amounts.
                                If objRecordHelper.numberOfRecords = 6 Then
                                    ctlInheritedList.SetMessage(objRecordHelper)
                                    InitializeColumnIndexes()
                                    FilterBook()
                                    If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
                                        objRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(objRecordHelper))
                                        ' Header fields 2 and 4 are set to 2 and 1 before the
                                        ' rebuilt message is loaded. The appended blank record
                                        ' sits at index 6 because the original six records are 0
                                        ' to 5.
                                        objRecordHelper.setField(0, 2, 2)
                                        objRecordHelper.setField(0, 4, 1)
                                        objRecordHelper.setField(6, mintQtyIndex, objRecordHelper.getField(5, mintQtyIndex))
                                        objRecordHelper.setField(6, mintValueIndex, objRecordHelper.getField(5, mintValueIndex))
                                        ctlInheritedList.SetMessage(objRecordHelper)
                                        Logger.WriteLog("In addTrdEntry :If ctlInheritedList.FullListCount() = 0 Then : after SetMessage:  ", objRecordHelper.GetActualData())
                                        InitializeColumnIndexes()
                                    End If
                                Else
                                    ctlInheritedList.SetMessage(objRecordHelper)
                                    Logger.WriteLog("In addTrdEntry :Else of ctlInheritedList.FullListCount() = 0 Then : after SetMessage:  ", objRecordHelper.GetActualData())
                                    InitializeColumnIndexes()
                                    FilterBook()

                                End If
                                GetLablelNSetFocus(Nothing)
                            ElseIf ctlInheritedList.GetItemCount() = 1 AndAlso (ctlInheritedList.GetItemAt(0, 0) Is Nothing OrElse ctlInheritedList.GetItemAt(0, 0).Length = 0) Then
                                If objRecordHelper.numberOfRecords = 6 Then
                                    ' Unlike the empty-list path, this path appends the blank
                                    ' seventh record whatever gblnZALROROSelf and gblnZALROROAll
                                    ' are. The first SetMessage runs only when the control has no
                                    ' columns yet.
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        ctlInheritedList.SetMessage(objRecordHelper)
                                    End If
                                    objRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(objRecordHelper))
                                    objRecordHelper.setField(0, 2, 2)
                                    objRecordHelper.setField(0, 4, 1)
                                    objRecordHelper.setField(6, mintQtyIndex, objRecordHelper.getField(5, mintQtyIndex))
                                    objRecordHelper.setField(6, mintValueIndex, objRecordHelper.getField(5, mintValueIndex))
                                    ctlInheritedList.SetMessage(objRecordHelper)
                                    InitializeColumnIndexes()
                                    FilterBook()
                                Else
                                    ctlInheritedList.SetMessage(objRecordHelper)
                                    InitializeColumnIndexes()
                                    FilterBook()
                                End If
                                GetLablelNSetFocus(Nothing)
                            Else
                                ' The list already holds real rows here. When the
                                ' unique-identifier column is known, record 5's value in that
                                ' column is looked up so a repeated trade is not listed twice.
                                Dim strUniqueIdentiferValue As String = String.Empty
                                Dim sintRowToAdd As Short
                                If mintuniqueidentifier > -1 Then
                                    strUniqueIdentiferValue = objRecordHelper.getField(5, mintuniqueidentifier)
                                End If
                                If strUniqueIdentiferValue.Length > 0 Then
                                    Dim blnflag As Boolean
                                    Try
                                        sintRowToAdd = -1
                                        sintRowToAdd = ctlInheritedList.FindTextMatchInRange(strUniqueIdentiferValue, 0, mintuniqueidentifier, False)
                                        ' A match means the trade is already listed, so nothing is
                                        ' inserted, totalled or refocused. Otherwise sintRowToAdd
                                        ' becomes 0 and is passed to CalculateTotals and the
                                        ' selection helper.
                                        If sintRowToAdd > -1 Then
                                            blnflag = True
                                        Else
                                            sintRowToAdd = 0
                                        End If

                                        ''row would be -1 if the object for the trade is not available,
                                        ''so New object for the trade is added to the listview.

                                        If blnflag = False Then
                                            Try
                                                ' ItemsChanged is unhooked while a filtered list is
                                                ' inserted into, and the Finally block rehooks it,
                                                ' so a failed insert cannot leave the handler
                                                ' detached. On an unfiltered list the handler is
                                                ' neither removed nor added.
                                                If ctlInheritedList.Filtered Then
                                                    RemoveHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                                                End If
                                                If ctlInheritedList.insertItem(objRecordHelper, 5, Nothing) Then
                                                    ' Totals change only when insertItem reports that
                                                    ' the row was added. When rows are selected, the
                                                    ' selection is adjusted and RowIndexOfTotals is
                                                    ' pointed at the last row, the row CalculateTotals
                                                    ' writes totals into.
                                                    CalculateTotals(sintRowToAdd, objRecordHelper)
                                                    If ctlInheritedList.SelectedIndices.Count > 0 Then
                                                        ctlInheritedList.CheckSetNRemoveFocusNSelection(sintRowToAdd, ctlInheritedList.SelectedIndices())
                                                        ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount - 1
                                                    End If
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog("Error in AddTrdEntry" & ex.Message)
                                            Finally
                                                If ctlInheritedList.Filtered Then
                                                    AddHandler ctlInheritedList.ItemsChanged, AddressOf ListItemsChangedAfterFiltering
                                                End If
                                            End Try
                                        End If
                                    Catch ex As Exception
                                    Finally
                                        lstvwItem = Nothing
                                    End Try
                                Else

                                    ''row would be -1 if the object for the trade is not available,
                                    ''so New object for the trade is added to the listview.
                                    Try
                                        ' With no identifier value, no duplicate check is made:
                                        ' every such message is inserted, and sintRowToAdd keeps
                                        ' its default of 0.
                                        If ctlInheritedList.insertItem(objRecordHelper, 5, Nothing) Then
                                            CalculateTotals(sintRowToAdd, objRecordHelper)
                                            If ctlInheritedList.SelectedIndices.Count > 0 Then
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(sintRowToAdd, ctlInheritedList.SelectedIndices())
                                                ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount - 1
                                            End If
                                        End If
                                    Catch ex As Exception
                                        Logger.WriteLog("Error in AddTrdEntry  without unique" & ex.Message)
                                    End Try
                                End If
                            End If
                            ' Walks every row of the list after each insert, so its cost grows
                            ' with the list.
                            AdjustAvgPrcDecimal()
                        End If
                    End If
                Else
                    ' Modification path: record 0 of the passed record carries the trade. The
                    ' trade-number and client-id positions come from mobjTradeNameLocationMap
                    ' under upper-cased keys ("TRD NO.", "CLIENTID"). The operation is field 2,
                    ' the order number field 11, the remarks field 27 and intraday/delivery field
                    ' 42.
                    Dim lstrDoneId As String = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("Trd No.".ToUpper)))
                    Dim lstrClientId As String = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("ClientId".ToUpper)))
                    Dim lstrOperation As String = pobjRecordHelper.getField(0, 2)
                    Dim lstrOrdNo As String = pobjRecordHelper.getField(0, 11).Trim
                    Dim lstrRemarks As String = pobjRecordHelper.getField(0, 27).Trim
                    Dim lstrInterDelival As String
                    Dim larrFoundIndexes As Int32()
                    Dim intCount As Int32


                    ' Drops the first character of the remarks field. An empty remarks field is
                    ' left empty.
                    If lstrRemarks.Length > 0 Then
                        lstrRemarks = lstrRemarks.Remove(0, 1).Trim
                    End If
                    lstrInterDelival = pobjRecordHelper.getField(0, 42)

                    ' Every row whose mintTraderNumberIndex column equals the trade number is a
                    ' candidate. The order number then picks the row, and Exit For means only the
                    ' first row matching both is changed.
                    larrFoundIndexes = ctlInheritedList.FindTextMatchsInRange(lstrDoneId, 0, mintTraderNumberIndex, False)

                    For intCount = 0 To larrFoundIndexes.Length - 1

                        If lstrOrdNo = ctlInheritedList.GetItemAt(larrFoundIndexes(intCount), mintOrdNoColIndex) Then

                            ' When mintClientIdIndex is 0, no row is updated and the loop moves
                            ' on. Otherwise field 1 chooses the change: a modification
                            ' confirmation rewrites the client id, and intraday-to-delivery
                            ' rewrites remarks and the intraday/delivery column. Field 2 goes into
                            ' column 0 for every kind. A failed CDbl or write is swallowed, and
                            ' the row is still refreshed.
                            If mintClientIdIndex <> 0 Then
                                Try
                                    If CDbl(pobjRecordHelper.getField(0, 1)) = StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                                        ctlInheritedList.SetModifiedValueToRecord(lstrClientId, larrFoundIndexes(intCount), mintClientIdIndex, False, True)
                                    ElseIf CDbl(pobjRecordHelper.getField(0, 1)) = StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                                        ctlInheritedList.SetModifiedValueToRecord(lstrRemarks, larrFoundIndexes(intCount), mintRemarksColumnIndex, False, True)
                                        ctlInheritedList.SetModifiedValueToRecord(lstrInterDelival, larrFoundIndexes(intCount), mintIntradayDeliveryColumnIndex, False, True)
                                    End If
                                    ctlInheritedList.SetModifiedValueToRecord(lstrOperation, larrFoundIndexes(intCount), 0, False, True)
                                Catch ex As Exception
                                End Try
                                Call ctlInheritedList.RefreshRow(larrFoundIndexes(intCount))
                                Exit For
                            End If
                        End If
                    Next intCount
                    AdjustAvgPrcDecimal()
                End If
                ' Repaints the control and its children after either path, even when nothing
                ' changed.
                ctlInheritedList.Invalidate(True)
                Logger.WriteLog("In addTrdEntry : end")
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("addTrdEntry." & ex.Message)
            Logger.WriteLog("addTrdEntry." & ex.StackTrace)
        End Try
    End Sub

    ''Avg.prc should be truncated to 2 decimal places not rounding to 2 decimals as it is done in
    ''FilterAndHideColumns sub. Added this code as a part of uninsured(price=0) handling.
    Public Function AdjustAvgPrcDecimal() As Boolean
        Dim lobjModel As Object
        Dim strTempPrice As String = "0.0"
        Dim lstrMarket As String = " "
        ' -999 is the sentinel both index checks below test against; while the price index holds
        ' it, no row's price is touched.
        Dim lintPriceIndex As Short = -999
        Dim lintItemIndex As Integer

        lintPriceIndex = ctlInheritedList.GetColumnIndex("Price")

        ' Covers every row, skipping currency-market rows and leaving non-numeric price text, such
        ' as an empty cell, as it is. When mintMarketIndex is -999, lstrMarket stays a single
        ' space for every row. The function always returns True.
        For lintItemIndex = 0 To ctlInheritedList.GetItemCount() - 1
            With ctlInheritedList
                lobjModel = ((.GetModelObject(lintItemIndex)))
                If mintMarketIndex <> -999 Then
                    lstrMarket = .GetValueOfObjectAt(lobjModel, mintMarketIndex).Trim
                End If
                If lstrMarket = Constants.General.MKT_CURRENCY Then
                    Continue For
                End If
                If lintPriceIndex <> -999 Then
                    strTempPrice = .GetValueOfObjectAt(lobjModel, lintPriceIndex).Trim
                    If IsNumeric(strTempPrice) Then
                        Dim lstrRoundedNumber As String = gfrmMDIMain.TruncateNumber(CDbl(strTempPrice), 2)
                        ctlInheritedList.SetModifiedValueToRecord(lstrRoundedNumber, lintItemIndex, lintPriceIndex, False, True)
                    End If
                End If
            End With
        Next
        Return True
    End Function

    ''' <summary>
    ''' Constructs the blank record.
    ''' </summary>
    ''' <param name="pobjRecordHelper">The pobj record helper.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        ' Builds an empty record as one "|" per field, using header field 3 as the count;
        ' Append("") adds nothing. Example: field 3 = 4 gives "||||". A count of 0 or less gives
        ' an empty string, and a non-numeric field 3 makes CInt throw, which addTrdEntry's outer
        ' Catch logs.
        Dim lstrData As New StringBuilder, intCount As Integer
        Dim lintQty As Integer
        lintQty = CInt(pobjRecordHelper.getField(0, 3))
        For intCount = 0 To lintQty - 1
            lstrData.Append("")
            lstrData.Append("|")
        Next
        Return lstrData.ToString
    End Function

    ''' <summary>
    ''' Calculates the totals.
    ''' </summary>
    ''' <param name="pintRowNum">The pint row num.</param>
    ''' <param name="pobjRecordHelper">The pobj record helper.</param>
    ''' <remarks></remarks>
    Private Sub CalculateTotals(ByVal pintRowNum As Integer, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        ' Adds the trade in record 5 to the list's last row and to the buy or sell status labels,
        ' keeping running lot-unit sums in mlngTotalBMarketLot and mlngTotalSMarketLot for the
        ' average prices.
        Dim lblnIsBuy As Boolean
        Dim ldblValue As Double
        Dim ldblTotalValue As Double
        Dim lintCount As Integer
        Dim lintQty, lintMarketLot As Integer
        Dim lstrMarketLot As String
        Dim lstrQty As String
        Dim lstrValue As String
        Dim lstrInstrument As String
        Dim lstrExchId As String
        Dim lstrMarket As String
        Dim ldblAvgPrc As Double
        SyncLock ctlInheritedList
            Try
                With ctlInheritedList
                    ' lintCount is the last row's index, used as the totals row. Its quantity and
                    ' value cells are only updated when IsTotalIncluded is set and the cell holds
                    ' a number.
                    lintCount = .GetItemCount() - 1
                    ' Integer.Parse throws on a blank or decimal quantity. The Catch then logs it
                    ' before anything has changed, so every total is left as it was.
                    lintQty = Integer.Parse(pobjRecordHelper.getField(5, mintQtyIndex))
                    ldblValue = CDbl(pobjRecordHelper.getField(5, mintValueIndex))

                    lstrMarketLot = pobjRecordHelper.getField(5, mintMarketLotIndex)
                    lstrQty = If(.GetItemAt(lintCount, mintQtyIndex), String.Empty)
                    lstrValue = If(.GetItemAt(lintCount, mintValueIndex), String.Empty)
                    lstrInstrument = pobjRecordHelper.getField(5, mintInstrumentIndex)
                    lstrExchId = pobjRecordHelper.getField(5, mintExchIndex)
                    lstrMarket = pobjRecordHelper.getField(5, mintMarketIndex)
                    lstrMarketLot = GetMarketLot(lstrExchId, lstrMarket, lstrMarketLot)
                    ' A market lot that is empty or "0" after GetMarketLot becomes 1, so lot units
                    ' are never zero because of the lot. Example: lot "0" with qty 50 adds 50 lot
                    ' units.
                    If String.IsNullOrEmpty(lstrMarketLot) OrElse lstrMarketLot = "0" Then
                        lstrMarketLot = 1
                    End If
                    lintMarketLot = Integer.Parse(lstrMarketLot)
                    If ctlInheritedList.IsTotalIncluded AndAlso lstrQty.Trim().Length > 0 AndAlso IsNumeric(lstrQty) Then
                        .SetModifiedValueToRecord(CInt(lstrQty) + lintQty, lintCount, mintQtyIndex, True, True)
                    End If
                    If ctlInheritedList.IsTotalIncluded AndAlso lstrValue.Trim().Length > 0 AndAlso IsNumeric(lstrValue) Then
                        .SetModifiedValueToRecord(CDbl(lstrValue) + ldblValue, lintCount, mintValueIndex, True, True)
                    End If

                    ' A side other than BUY or SELL leaves lblnIsBuy False, so that trade goes
                    ' into the sell totals.
                    If pobjRecordHelper.getField(5, mintBuySellColumnIndex).Trim.ToUpper = "BUY" Then
                        lblnIsBuy = 1
                    ElseIf pobjRecordHelper.getField(5, mintBuySellColumnIndex).Trim.ToUpper = "SELL" Then
                        lblnIsBuy = 0
                    End If
                    ' TT shows the list's row count after the insert.
                    sbarTotal.Text = "TT =" & .GetItemCount
                    If lblnIsBuy Then
                        Dim lstrBuyQty As String = String.Empty
                        Dim lstrBuyValue As String = String.Empty
                        Dim lstrBuyAvgPrice As String = String.Empty
                        If sbarTotalBuy.Text.Trim.Length > 0 Then
                            ' The previous total is the text after the first "=": "TBQ=150" gives
                            ' "150". An empty label leaves the string empty, and that total is
                            ' then not updated at all.
                            lstrBuyQty = sbarTotalBuy.Text.Substring(sbarTotalBuy.Text.IndexOf("=") + 1, sbarTotalBuy.Text.Length - 1 - sbarTotalBuy.Text.IndexOf("="))
                        End If
                        If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                            lstrBuyValue = sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("=") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("="))
                        End If
                        If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                            lstrBuyAvgPrice = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                        End If
                        If Not lstrBuyQty Is Nothing AndAlso lstrBuyQty.Trim.Length > 0 Then
                            sbarTotalBuy.Text = "TBQ="
                            sbarTotalBuy.Text = sbarTotalBuy.Text & CStr(CInt(lstrBuyQty) + lintQty)
                            ldblTotalNetQty = ldblTotalNetQty + lintQty
                            sbarNetQty.Text = "NQ=" & CStr(ldblTotalNetQty)
                        End If
                        If Not lstrBuyValue Is Nothing AndAlso lstrBuyValue.Trim.Length > 0 Then
                            sbarTotalBuyValue.Text = "TBV.="
                            ' ldblTotalValue is only set here. If the value label was empty it
                            ' stays 0, and the average price below comes out as 0.
                            ldblTotalValue = CDbl(lstrBuyValue) + ldblValue
                            sbarTotalBuyValue.Text = sbarTotalBuyValue.Text & CStr(CDbl(lstrBuyValue) + ldblValue)
                        End If
                        ' Every buy adds market lot × quantity, even when the labels above were
                        ' not updated. Example: lot 25 and qty 4 add 100.
                        mlngTotalBMarketLot = mlngTotalBMarketLot + (CInt(lstrMarketLot) * lintQty)
                        ' Average price is total buy value divided by total buy lot units: 2
                        ' decimals for instruments containing "COM", otherwise 4. Example: TBV
                        ' 1000 plus value 1100 gives 2100; lot units 10 plus 10 give 20; 2100 / 20
                        ' shows as BAP=105.
                        If Not lstrBuyAvgPrice Is Nothing AndAlso lstrBuyAvgPrice.Trim.Length > 0 Then

                            If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                                If Not String.IsNullOrEmpty(lstrInstrument) AndAlso lstrInstrument.Contains("COM") Then
                                    ldblAvgPrc = FormatNumber((ldblTotalValue / mlngTotalBMarketLot), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                                Else
                                    ldblAvgPrc = FormatNumber((ldblTotalValue / mlngTotalBMarketLot), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                                End If
                            Else
                                ldblAvgPrc = FormatNumber((ldblTotalValue / mlngTotalBMarketLot), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            End If
                            sbpBuyAvgPrc.Text = "BAP="
                            sbpBuyAvgPrc.Text = sbpBuyAvgPrc.Text & CStr(ldblAvgPrc)
                        End If
                    Else
                        Dim lstrSellQty As String = String.Empty
                        Dim lstrSellValue As String = String.Empty
                        Dim lstrSellAvgPrice As String = String.Empty
                        If sbarTotalSell.Text.Trim.Length > 0 Then
                            lstrSellQty = sbarTotalSell.Text.Substring(sbarTotalSell.Text.IndexOf("=") + 1, sbarTotalSell.Text.Length - 1 - sbarTotalSell.Text.IndexOf("="))
                        End If
                        If sbarTotalSellValue.Text.Trim.Length > 0 Then
                            lstrSellValue = sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("=") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("="))
                        End If
                        If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                            lstrSellAvgPrice = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))
                        End If
                        ' A sell adds to TSQ but subtracts from the net quantity: NQ=100 followed
                        ' by a sell of 40 gives NQ=60.
                        If Not lstrSellQty Is Nothing AndAlso lstrSellQty.Trim.Length > 0 Then
                            sbarTotalSell.Text = "TSQ="
                            sbarTotalSell.Text = sbarTotalSell.Text & CStr(CInt(lstrSellQty) + lintQty)
                            ldblTotalNetQty = ldblTotalNetQty - lintQty
                            sbarNetQty.Text = "NQ=" & CStr(ldblTotalNetQty)
                        End If
                        If Not lstrSellValue Is Nothing AndAlso lstrSellValue.Trim.Length > 0 Then
                            sbarTotalSellValue.Text = "TSV="
                            ldblTotalValue = CDbl(lstrSellValue) + ldblValue
                            sbarTotalSellValue.Text = sbarTotalSellValue.Text & CStr(ldblTotalValue)
                        End If
                        ' Sell lot units accumulate the same way as buy lot units, and SAP is the
                        ' total sell value divided by this sum.
                        mlngTotalSMarketLot = mlngTotalSMarketLot + (CInt(lstrMarketLot) * lintQty)
                        If Not lstrSellAvgPrice Is Nothing AndAlso lstrSellAvgPrice.Trim.Length > 0 Then
                            If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                                If Not String.IsNullOrEmpty(lstrInstrument) AndAlso lstrInstrument.Contains("COM") Then
                                    ldblAvgPrc = FormatNumber((ldblTotalValue / mlngTotalSMarketLot), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                                Else
                                    ldblAvgPrc = FormatNumber((ldblTotalValue / mlngTotalSMarketLot), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                                End If
                            Else
                                ldblAvgPrc = FormatNumber((ldblTotalValue / mlngTotalSMarketLot), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            End If
                            sbpSellAvgPrc.Text = "SAP="
                            sbpSellAvgPrc.Text = sbpSellAvgPrc.Text & CStr(ldblAvgPrc)
                        End If
                    End If
                End With
                ' Runs only when every step above succeeded; after an exception the Catch skips
                ' it.
                SetTotalsToStatusStrip()
            Catch ex As Exception
                Logger.WriteLog("Error in CalculateTotals " & ex.Message)
            End Try
        End SyncLock
    End Sub
End Class
