' Keeps a trade list view and its status-bar totals in step with trade messages, and builds the
' search filter and server request that fill it. addTrdEntry is the entry point for incoming
' messages: a plain message either sets up the list's columns (first load) or inserts one new
' trade row, and a message passed with a RecordHelper updates an existing row in place. Each
' inserted trade feeds CalculateTotals, which updates the last (totals) row and the status-bar
' totals. GetWhereClauseForZALRORO turns mstrValueParameters and the time pickers into a SQL
' condition, with AppendNumericValue quoting each value. GetDataByCallingServlet sends the same
' parameters to the trade-list URL with RefreshForm as the response callback.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports GUI
Imports System.Drawing
Imports System.Data.SqlClient
Imports Constants
Imports Infrastructure.Utilities
Imports System.Text
Imports Infrastructure
Imports HTTPRequestHelper
Imports Rules
Imports System.Runtime.InteropServices
Imports FasTradeListview

Partial Public Class frmListSLBTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Control Arrays "

    'Declarations for search query creation
#Region " Form Variables "

#End Region

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Adds a trade entry, or applies a trade modification received from the service
    ''' </summary>
    ''' <param name="pstrMessage"></param>
    ''' <param name="pobjRecordHelper"></param>
    ''' <remarks></remarks>
    Private Sub addTrdEntry(ByVal pstrMessage As String, _
                    Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' Every failure in the method is caught and logged, so a bad message is dropped without
        ' reaching the caller.
        Try
            Dim blnNoSelection As Boolean
            Dim lintItemIndex As Int16
            Dim lobjRH As RecordSplitter.RecordHelper
            Dim lstrOrderNo As String
            Dim lobjListViewItem As ListViewItem = Nothing

            Dim lstrToken As String
            Dim lstrBuySellFlag As String

            Dim lstrBuySellValue As String

            Dim lstrTradeNumberValue As String



            ' Holds the list's lock for the whole update, so callers that lock the same control
            ' cannot interleave column setup, inserts and totals changes.
            SyncLock ctlInheritedList

                lobjRH = New RecordSplitter.RecordHelper(pstrMessage)
                lobjListViewItem = Nothing
                ' Without a record helper the message is a list message (setup or new trade); with
                ' one it is a change to a row already shown.
                If (pobjRecordHelper Is Nothing) Then
                    ' A message whose record 0, field 0 is 1 is ignored entirely.
                    If Not lobjRH.getField(0, 0) = 1 Then
                        InitializeColumnIndexes()

                        ' Messages with fewer than five records are ignored; the trade data sits
                        ' in record 5, so shorter messages carry no trade.
                        If lobjRH.numberOfRecords >= 5 Then
                            ' An empty list means this is the first message, so it sets up the
                            ' list instead of inserting a row.
                            If ctlInheritedList.GetItemCount = 0 Then
                                ' Exactly six records means one trade row (index 5); a totals row
                                ' is then built as record 6.
                                If lobjRH.numberOfRecords = 6 Then
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        lobjRH = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjRH)
                                    End If

                                    If gblnZALROROSelf OrElse gblnZALROROAll Then
                                        ' Appends a blank record of the same width after "~",
                                        ' making it record 6. Its quantity and value cells are
                                        ' seeded from record 5, so the totals start at the first
                                        ' trade's figures. Record 0 fields 2 and 4 are overwritten
                                        ' with 2 and 1 before display.
                                        lobjRH = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRH))
                                        lobjRH.setField(0, 2, 2)
                                        lobjRH.setField(0, 4, 1)
                                        lobjRH.setField(6, mintQtyIndex, lobjRH.getField(5, mintQtyIndex))
                                        lobjRH.setField(6, mintValueIndex, lobjRH.getField(5, mintValueIndex))
                                        ctlInheritedList.SetMessage(lobjRH)
                                        ' Column indexes are read again after SetMessage, so
                                        ' mintQtyIndex and the others match the columns now shown.
                                        InitializeColumnIndexes()
                                    End If
                                Else
                                    ctlInheritedList.SetMessage(lobjRH)
                                    InitializeColumnIndexes()
                                End If
                                GetLablelNSetFocus(Nothing)
                            ElseIf ctlInheritedList.GetItemCount = 1 AndAlso ctlInheritedList.GetItemAt(0, 0).Length = 0 Then
                                If lobjRH.numberOfRecords = 6 Then
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        lobjRH = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjRH)
                                    End If

                                    lobjRH = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRH))
                                    lobjRH.setField(0, 2, 2)
                                    lobjRH.setField(0, 4, 1)
                                    lobjRH.setField(6, mintQtyIndex, lobjRH.getField(5, mintQtyIndex))
                                    lobjRH.setField(6, mintValueIndex, lobjRH.getField(5, mintValueIndex))
                                    ctlInheritedList.SetMessage(lobjRH)
                                    InitializeColumnIndexes()
                                Else
                                    ctlInheritedList.SetMessage(lobjRH)
                                    InitializeColumnIndexes()
                                End If
                                GetLablelNSetFocus(Nothing)
                            Else
                                ' The trade number is field 0 of record 5; an empty value means
                                ' nothing is inserted.
                                lstrTradeNumberValue = lobjRH.getField(5, 0)

                                If lstrTradeNumberValue.Length > 0 Then
                                    Try
                                        lintItemIndex = -1
                                        ' Looks the trade number up in column 0. If it is already
                                        ' listed, blnNoSelection is set and the insert is skipped,
                                        ' so a repeated trade is not added twice. Otherwise the
                                        ' index becomes 0 and totals are computed from row 0.
                                        lintItemIndex = ctlInheritedList.FindTextMatchInRange(lstrTradeNumberValue, 0, 0, False)
                                        If lintItemIndex > -1 Then
                                            blnNoSelection = True
                                        Else
                                            lintItemIndex = 0
                                        End If
                                        If Not (blnNoSelection) Then
                                            Try
                                                ' Insert or totals errors are logged here so that
                                                ' the selection handling below still runs.
                                                ctlInheritedList.insertItem(lobjRH, 5, Nothing)
                                                CalculateTotals(lintItemIndex)
                                            Catch err As Exception
                                                Logger.WriteLog("Error in AddTrdEntry" & err.Message)
                                            End Try
                                            ' Selection and focus are reset only when rows are
                                            ' selected; the totals row index is then pinned to the
                                            ' last row.
                                            If ctlInheritedList.SelectedIndices.Count > 0 Then
                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(lintItemIndex, ctlInheritedList.SelectedIndices)
                                                ctlInheritedList.RowIndexOfTotals = ctlInheritedList.GetItemCount() - 1
                                            End If
                                        End If
                                    Catch ex As Exception

                                    Finally
                                        lobjListViewItem = Nothing
                                    End Try
                                End If
                            End If
                        End If

                    End If
                Else
                    ' Trade number and client id are found by column name through
                    ' mobjTradeNameLocationMap (upper-case keys). Buy/sell comes from field 2, the
                    ' token from field 11 and the delivery market type from field 42.
                    lstrTradeNumberValue = pobjRecordHelper.getField(0, mobjTradeNameLocationMap(("Trd No.").ToUpper))
                    lstrOrderNo = pobjRecordHelper.getField(0, mobjTradeNameLocationMap(("ClientId").ToUpper))
                    lstrBuySellValue = pobjRecordHelper.getField(0, 2)
                    lstrToken = pobjRecordHelper.getField(0, 11).Trim()
                    lstrBuySellFlag = pobjRecordHelper.getField(0, 27).Trim()
                    ' The first character of field 27 is dropped. An empty field is left empty.
                    If lstrBuySellFlag.Length > 0 Then
                        lstrBuySellFlag = lstrBuySellFlag.Remove(0, 1).Trim()
                    End If
                    Dim lstrDelvMktType As String = pobjRecordHelper.getField(0, 42)
                    ' All rows with this trade number are found. The first one whose order-number
                    ' column equals the token is updated; Exit For stops after that row.
                    Dim lintMatchingRecordNumbers() As Integer = ctlInheritedList.FindTextMatchsInRange(lstrTradeNumberValue, 0, mintTraderNumberIndex, False)
                    For i As Integer = 0 To lintMatchingRecordNumbers.Length - 1
                        If lstrToken = ctlInheritedList.GetItemAt(lintMatchingRecordNumbers(i), mintOrdNoColIndex) Then
                            ' Updates happen only when a client id column was found (index not 0).
                            If mintClientIdIndex <> 0 Then
                                Try
                                    ' Field 1 picks the change: a modification confirmation
                                    ' rewrites the client id cell. Intraday-to-delivery writes the
                                    ' trimmed flag to remarks and field 42 to the delivery column.
                                    ' Every matched row also gets column 0 set from field 2.
                                    If pobjRecordHelper.getField(0, 1) = StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                                        ctlInheritedList.SetModifiedValueToRecord(lstrOrderNo, lintMatchingRecordNumbers(i), mintClientIdIndex, False, True)
                                    ElseIf pobjRecordHelper.getField(0, 1) = StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                                        ctlInheritedList.SetModifiedValueToRecord(lstrBuySellFlag, lintMatchingRecordNumbers(i), mintRemarksColumnIndex, False, True)
                                        ctlInheritedList.SetModifiedValueToRecord(lstrDelvMktType, lintMatchingRecordNumbers(i), mintIntradayDeliveryColumnIndex, False, True)
                                    End If
                                    ctlInheritedList.SetModifiedValueToRecord(lstrBuySellValue, lintMatchingRecordNumbers(i), 0, False, True)

                                Catch ex As Exception

                                End Try
                                ' The row is repainted even if a write above failed, since that
                                ' exception is swallowed.
                                ctlInheritedList.RefreshRow(lintMatchingRecordNumbers(i))
                                Exit For
                            End If
                        End If
                    Next
                End If
            End SyncLock
        Catch ex As Exception
            Logger.WriteLog("Error in AddTrdEntry " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty record string with one empty cell per field of the message, for use as a
    ''' totals row.
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lintFieldCount As Integer
        Dim lintCnt As Integer
        Dim lstrbRecord As New StringBuilder

        ' The field count comes from record 0, field 3. With a count of 3 the result is
        ' separator|separator|separator|. A count of 0 or less gives an empty string.
        lintFieldCount = pobjRecordHelper.getField(0, 3)
        For lintCnt = 0 To lintFieldCount - 1
            lstrbRecord.Append(common.value_seperator)
            lstrbRecord.Append("|")
        Next

        Return lstrbRecord.ToString

    End Function

    'New method added to calculate totals dynamically
    Private Sub CalculateTotals(ByVal pintRowNum As Int16)
        ' Parse failures (for example a non-numeric quantity in the row) jump to the log below and
        ' also skip SetTotalsToStatusStrip.
        Try
            Dim lblnBuySellFlag As Boolean
            Dim lintTotBuyOrderQty As Integer
            Dim ldblTotBuyOrderValue As Double
            Dim ldblTotalBuyOrdValue As Double

            With ctlInheritedList
                Dim lintTotOrdRowIndex As Integer
                ' The totals row is always taken to be the last row of the list.
                lintTotOrdRowIndex = .GetItemCount - 1
                Dim lintOrdQty As Integer = Integer.Parse(.GetItemAt(pintRowNum, mintQtyIndex))
                Dim ldblOrdValue As Double = CDbl(.GetItemAt(pintRowNum, mintValueIndex))
                Dim lstrMktLot As String = .GetItemAt(pintRowNum, mintMarketLotIndex)
                Dim lstrTotOrdQty As String
                Dim lstrTotOrdValue As String
                'changes for auto exe completed
                lstrTotOrdQty = .GetItemAt(lintTotOrdRowIndex, mintQtyIndex)
                lstrTotOrdValue = .GetItemAt(lintTotOrdRowIndex, mintValueIndex)

                ' The row's quantity and value are added to the totals row only when its current
                ' cell is numeric. Totals 100 plus a row of 50 becomes 150.
                If lstrTotOrdQty.Trim.Length > 0 AndAlso VB.IsNumeric(lstrTotOrdQty) Then
                    .SetModifiedValueToRecord(CInt(lstrTotOrdQty) + lintOrdQty, lintTotOrdRowIndex, mintQtyIndex, True, True)
                End If
                If lstrTotOrdValue.Trim.Length > 0 AndAlso VB.IsNumeric(lstrTotOrdValue) Then
                    .SetModifiedValueToRecord((CDbl(lstrTotOrdValue) + ldblOrdValue), lintTotOrdRowIndex, mintValueIndex, True, True)
                End If

                ' BUY and BORROW count as the buy side, and SELL and LEND as the sell side. Any
                ' other text leaves the flag False, so it is added to the sell totals.
                If (.GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper = "BUY" OrElse .GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper = "BORROW") Then
                    lblnBuySellFlag = True
                ElseIf .GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper = "SELL" OrElse .GetItemAt(pintRowNum, mintBuySellColumnIndex).Trim.ToUpper = "LEND" Then
                    lblnBuySellFlag = False
                End If

                ' TT shows the totals row's index, which equals the number of rows above it.
                sbarTotal.Text = "TT =" & CStr(lintTotOrdRowIndex)


                If lblnBuySellFlag = True Then
                    Dim lstrTotBuyOrdQty, lstrTotBuyOrdValue, lstrBuyAvgPrice As String
                    lstrTotBuyOrdQty = String.Empty
                    lstrTotBuyOrdValue = String.Empty
                    lstrBuyAvgPrice = String.Empty
                    If sbarTotalBuy.Text.Trim.Length > 0 Then
                        ' Each status label holds "prefix=number"; the text after the first "=" is
                        ' the running figure. With "TBQ=100" this gives "100".
                        lstrTotBuyOrdQty = sbarTotalBuy.Text.Substring(sbarTotalBuy.Text.IndexOf("=") + 1, sbarTotalBuy.Text.Length - 1 - sbarTotalBuy.Text.IndexOf("="))
                    End If
                    If sbarTotalBuyValue.Text.Trim.Length > 0 Then
                        lstrTotBuyOrdValue = sbarTotalBuyValue.Text.Substring(sbarTotalBuyValue.Text.IndexOf("=") + 1, sbarTotalBuyValue.Text.Length - 1 - sbarTotalBuyValue.Text.IndexOf("="))
                    End If
                    If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                        lstrBuyAvgPrice = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                    End If

                    ' A figure is updated only if its label already has text. With "TBQ=100" and a
                    ' row quantity of 50 the label becomes "TBQ=150".
                    If Not (lstrTotBuyOrdQty Is Nothing) AndAlso lstrTotBuyOrdQty.Trim.Length > 0 Then
                        sbarTotalBuy.Text = "TBQ="
                        lintTotBuyOrderQty = CInt(lstrTotBuyOrdQty) + lintOrdQty
                        sbarTotalBuy.Text += CStr(lintTotBuyOrderQty)
                    End If
                    If Not (lstrTotBuyOrdValue Is Nothing) AndAlso lstrTotBuyOrdValue.Trim.Length > 0 Then
                        ' The prefix differs from the other labels, but parsing still works
                        ' because only the text after "=" is read.
                        sbarTotalBuyValue.Text = "TBV.="
                        ldblTotalBuyOrdValue = CDbl(lstrTotBuyOrdValue) + ldblOrdValue
                        sbarTotalBuyValue.Text += CStr(CDbl(lstrTotBuyOrdValue) + ldblOrdValue)
                    End If

                    If Not (lstrBuyAvgPrice Is Nothing) AndAlso lstrBuyAvgPrice.Trim.Length > 0 Then
                        If Not (lstrMktLot Is Nothing) AndAlso lstrMktLot.Trim.Length > 0 AndAlso VB.IsNumeric(lstrMktLot) Then
                            ' The average is total value / total quantity × market lot /
                            ' 1,000,000, rounded to 4 places. Example: value 5,000,000, quantity
                            ' 100, lot 10 gives 0.5. Without a numeric lot the lot factor is
                            ' dropped and 2 places are kept.
                            ldblTotBuyOrderValue = FormatNumber((ldblTotalBuyOrdValue / lintTotBuyOrderQty * CInt(lstrMktLot) / 1000000), 4)
                        Else
                            ldblTotBuyOrderValue = FormatNumber((ldblTotalBuyOrdValue / lintTotBuyOrderQty / 1000000), 2)
                        End If

                        sbpBuyAvgPrc.Text = "BAP="
                        sbpBuyAvgPrc.Text += CStr(ldblTotBuyOrderValue)
                    End If
                Else
                    ' The sell side follows the same steps with its own labels, reusing the
                    ' buy-named locals for quantity, value and average.
                    Dim lstrTotSellOrdQty, lstrTotSellOrdValue, lstrSellAvgPrice As String
                    lstrTotSellOrdQty = String.Empty
                    lstrTotSellOrdValue = String.Empty
                    lstrSellAvgPrice = String.Empty
                    If sbarTotalSell.Text.Trim.Length > 0 Then
                        lstrTotSellOrdQty = sbarTotalSell.Text.Substring(sbarTotalSell.Text.IndexOf("=") + 1, sbarTotalSell.Text.Length - 1 - sbarTotalSell.Text.IndexOf("="))
                    End If
                    If sbarTotalSellValue.Text.Trim.Length > 0 Then
                        lstrTotSellOrdValue = sbarTotalSellValue.Text.Substring(sbarTotalSellValue.Text.IndexOf("=") + 1, sbarTotalSellValue.Text.Length - 1 - sbarTotalSellValue.Text.IndexOf("="))
                    End If
                    If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                        lstrSellAvgPrice = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))
                    End If

                    If Not (lstrTotSellOrdQty Is Nothing) AndAlso lstrTotSellOrdQty.Trim.Length > 0 Then
                        sbarTotalSell.Text = "TSQ="
                        lintTotBuyOrderQty = CInt(lstrTotSellOrdQty) + lintOrdQty
                        sbarTotalSell.Text += CStr(lintTotBuyOrderQty)
                    End If
                    If Not (lstrTotSellOrdValue Is Nothing) AndAlso lstrTotSellOrdValue.Trim.Length > 0 Then
                        sbarTotalSellValue.Text = "TSV="
                        ldblTotalBuyOrdValue = CDbl(lstrTotSellOrdValue) + ldblOrdValue
                        sbarTotalSellValue.Text += CStr(ldblTotalBuyOrdValue)
                    End If

                    If Not (lstrSellAvgPrice Is Nothing) AndAlso lstrSellAvgPrice.Trim.Length > 0 Then
                        If Not (lstrMktLot Is Nothing) AndAlso lstrMktLot.Trim.Length > 0 AndAlso VB.IsNumeric(lstrMktLot) Then
                            ' Uses the quantity and value just computed for the sell side. These
                            ' are only set if the TSQ and TSV labels had text.
                            ldblTotBuyOrderValue = FormatNumber((ldblTotalBuyOrdValue / lintTotBuyOrderQty * CInt(lstrMktLot) / 1000000), 4)
                        Else
                            ldblTotBuyOrderValue = FormatNumber((ldblTotalBuyOrdValue / lintTotBuyOrderQty / 1000000), 2)
                        End If
                        sbpSellAvgPrc.Text = "SAP="
                        sbpSellAvgPrc.Text += CStr(ldblTotBuyOrderValue)
                    End If
                End If

            End With
            'reset add sell total qty value in status bar
            SetTotalsToStatusStrip()
        Catch ex As Exception
            logger.WriteLog("Error in CalculateTotals " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a SQL condition without the WHERE keyword, built from mstrValueParameters, the
    ''' trade-time pickers and the optional single-trade keys. Each clause is joined with AND only
    ''' when text already exists, so an empty filter returns "".
    ''' </summary>
    Private Function GetWhereClauseForZALRORO(Optional ByVal pstrTrdNum As String = "" _
                                    , Optional ByVal pstrUsId As String = "" _
                                    , Optional ByVal pstrExch As String = "" _
                                    , Optional ByVal pstrToken As String = "" _
                                    , Optional ByVal pstrTrdOrdNumber As String = "") As String

        Dim lstrbWhereClause As New System.Text.StringBuilder
        Dim lblnIsSeparatorAddReqd As Boolean
        Dim lstrFieldValue As String
        Try
            ' Parameter 0 (source) is skipped when empty, "0" or "-1", so those values mean "any".
            If Not (mstrValueParameters(0) Is Nothing) AndAlso mstrValueParameters(0) <> "" AndAlso mstrValueParameters(0) <> "0" AndAlso mstrValueParameters(0) <> "-1" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_Source)
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(0))
            End If
            If Not (mstrValueParameters(1) Is Nothing) AndAlso mstrValueParameters(1) <> "" And mstrValueParameters(1) <> "0" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_Segment)
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(1))
            End If
            ' Parameter 2 matches as a prefix on either symbol or identifier. "ABC" gives (symbol
            ' LIKE 'ABC%' OR identifier LIKE 'ABC%'), with quotes doubled.
            If Not (mstrValueParameters(2) Is Nothing) AndAlso mstrValueParameters(2) <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND  ")
                End If
                lstrbWhereClause.Append("( " & TradeBean.f_Symbol)
                lstrbWhereClause.Append(" LIKE ")
                lstrbWhereClause.Append("'")
                lstrbWhereClause.Append(mstrValueParameters(2).Replace("'", "''"))
                lstrbWhereClause.Append("%")
                lstrbWhereClause.Append("'")
                lstrbWhereClause.Append(" OR ")

                lstrbWhereClause.Append(TradeBean.f_Identifier)
                lstrbWhereClause.Append(" LIKE ")
                lstrbWhereClause.Append("'")
                lstrbWhereClause.Append(mstrValueParameters(2).Replace("'", "''"))
                lstrbWhereClause.Append("%")
                lstrbWhereClause.Append("')")
            End If
            ' Parameter 3 (market) uses the same "any" values as the source.
            If Not (mstrValueParameters(3) Is Nothing) AndAlso mstrValueParameters(3) <> "" AndAlso mstrValueParameters(3) <> "0" AndAlso mstrValueParameters(3) <> "-1" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_Market)
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(3))
            End If
            If Not (mstrValueParameters(4) Is Nothing) AndAlso mstrValueParameters(4) <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_Series)
                lstrbWhereClause.Append(" = ")
                lstrbWhereClause.Append("'")
                lstrbWhereClause.Append(mstrValueParameters(4).ToUpper().Replace("'", "''"))
                lstrbWhereClause.Append("'")
            End If
            If Not (mstrValueParameters(5) Is Nothing) AndAlso mstrValueParameters(5) <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_InstrumentType)
                lstrbWhereClause.Append(" = ")
                lstrbWhereClause.Append("'")
                lstrbWhereClause.Append(mstrValueParameters(5).ToUpper().Replace("'", "''"))
                lstrbWhereClause.Append("'")
            End If
            If Not (mstrValueParameters(20) Is Nothing) AndAlso mstrValueParameters(20) <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_StrikePrice)
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(20).ToUpper())
            End If
            If Not (mstrValueParameters(6) Is Nothing) AndAlso mstrValueParameters(6) <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                ' Option type "XX" also matches rows whose option type is empty or NULL; any other
                ' value must match exactly, upper-cased.
                If mstrValueParameters(6).ToUpper() = "XX" Then
                    lstrbWhereClause.Append("( ")
                    lstrbWhereClause.Append(TradeBean.f_OptionType)
                    lstrbWhereClause.Append(" = ")
                    lstrbWhereClause.Append("'")
                    lstrbWhereClause.Append(mstrValueParameters(6).ToUpper().Replace("'", "''"))
                    lstrbWhereClause.Append("'")
                    lstrbWhereClause.Append(" OR ")

                    lstrbWhereClause.Append(TradeBean.f_OptionType)
                    lstrbWhereClause.Append(" = ")
                    lstrbWhereClause.Append("'")
                    lstrbWhereClause.Append("'")
                    lstrbWhereClause.Append(" OR ")

                    lstrbWhereClause.Append(TradeBean.f_OptionType)
                    lstrbWhereClause.Append(" IS ")
                    lstrbWhereClause.Append(" NULL ")
                    lstrbWhereClause.Append(" )")
                Else
                    lstrbWhereClause.Append(TradeBean.f_OptionType)
                    lstrbWhereClause.Append(" = ")
                    lstrbWhereClause.Append("'")
                    lstrbWhereClause.Append(mstrValueParameters(6).ToUpper().Replace("'", "''"))
                    lstrbWhereClause.Append("'")
                End If
            End If
            If Not (mstrValueParameters(8) Is Nothing) AndAlso mstrValueParameters(8) <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                ' This column is named directly rather than through TradeBean.
                lstrbWhereClause.Append(" TRUSID")
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(8).ToUpper())
            End If
            If Not (mstrValueParameters(15) Is Nothing) AndAlso mstrValueParameters(15).Trim() <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_ExpiryDate)
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(15).Trim())

            End If
            If (Not mstrValueParameters(16) Is Nothing) AndAlso mstrValueParameters(16).Trim <> "" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_OrderNumber)
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(16).Trim())
            End If
            If Not (mstrValueParameters(10) Is Nothing) AndAlso mstrValueParameters(10) <> "" And mstrValueParameters(10) <> "0" Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_BuySellindicator)
                lstrbWhereClause.Append(" = ")
                AppendNumericValue(lstrbWhereClause, mstrValueParameters(10))
            End If
            lblnIsSeparatorAddReqd = True
            If lblnIsSeparatorAddReqd Then
                ' The formatted trade date is fetched once and cached in mstrFormattedtFortime for
                ' later calls.
                If mstrFormattedtFortime.Length = 0 Then
                    mstrFormattedtFortime = getformattedDate()
                End If
                If mstrFormattedtFortime.Length > 0 Then
                    If Me.dtpTradeTime.Checked Then
                        lstrFieldValue = mstrFormattedtFortime & " " & dtpTradeTime.Value.ToLongTimeString
                        If lstrbWhereClause.Length > 0 Then
                            lstrbWhereClause.Append(" AND ")
                        End If
                        ' Converts the stored trade time to a date. For sources 7 and 1 it counts
                        ' seconds from 'Jan 1 1970' plus 19800; other sources count from 'Jan 1
                        ' 1980'. The result is compared with the cached date plus the picker's
                        ' time. A from-picker gives a >= bound and a to-picker a <= bound.
                        lstrbWhereClause.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(lstrFieldValue).Append("'")
                    End If

                    If Me.dtpToTradeTime.Checked Then
                        lstrFieldValue = mstrFormattedtFortime & " " & dtpToTradeTime.Value.ToLongTimeString
                        If lstrbWhereClause.Length > 0 Then
                            lstrbWhereClause.Append(" AND ")
                        End If
                        lstrbWhereClause.Append(" DATEADD(s,").Append(TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(lstrFieldValue).Append("'")
                    End If

                End If

            End If
            ' A trade number narrows the filter to one trade, matching number, order number, user
            ' id, source and token together.
            If pstrTrdNum.Length > 0 Then
                If lstrbWhereClause.Length > 0 Then
                    lstrbWhereClause.Append(" AND ")
                End If
                lstrbWhereClause.Append(TradeBean.f_Number).Append(" = ")
                AppendNumericValue(lstrbWhereClause, pstrTrdNum)
                lstrbWhereClause.Append(" AND " & TradeBean.f_OrderNumber).Append(" = ")
                AppendNumericValue(lstrbWhereClause, pstrTrdOrdNumber)
                lstrbWhereClause.Append(" AND " & TradeBean.f_UsId).Append(" = ")
                AppendNumericValue(lstrbWhereClause, pstrUsId.Trim())
                lstrbWhereClause.Append(" AND " & TradeBean.f_Source).Append(" = ")
                AppendNumericValue(lstrbWhereClause, pstrExch.Trim())
                lstrbWhereClause.Append(" AND " & TradeBean.f_Token).Append(" = ")
                AppendNumericValue(lstrbWhereClause, pstrToken.Trim())
            End If


            Return lstrbWhereClause.ToString()
        Catch ex As Exception
            ' Any error yields an empty condition rather than an exception.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes a value into SQL text. Numbers parsed with the invariant culture are written bare, so
    ''' "12.5" stays 12.5. Anything else is quoted with embedded quotes doubled, so O'N becomes
    ''' 'O''N'. Nothing is treated as empty and becomes ''.
    ''' </summary>
    Private Sub AppendNumericValue(ByVal pstrbClause As StringBuilder, ByVal pstrValue As String)
        Dim ldecValue As Decimal
        Dim lstrValue As String = If(pstrValue, String.Empty)
        If Decimal.TryParse(lstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            pstrbClause.Append(lstrValue)
        Else
            pstrbClause.Append("'").Append(lstrValue.Replace("'", "''")).Append("'")
        End If
    End Sub

    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As SqlConnection _
                                    , ByVal pintScreenId As Integer)
        ' The shared connection is reused while it is open. Otherwise the reference is dropped and
        ' ZALRORO.Trade.OpenTable opens it again for the logged-in user.
        If (gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open) Then
            If Not (gobjTransactionConn Is Nothing) Then
                ' A shared connection that exists but is not open is disposed before a new one is
                ' opened into the same global.
                gobjTransactionConn.Dispose()
                gobjTransactionConn = Nothing
            End If
            ZALRORO.Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If
        ' The caller gets the shared instance itself, so closing it also closes it for every other
        ' user of gobjTransactionConn.
        pobjDatabaseConn = gobjTransactionConn
    End Sub

    ''' <summary>
    ''' Sends the current search names and values to the trade-list URL, with RefreshForm as the
    ''' response callback. It returns True once the request is issued.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            ' Buttons are disabled while the request is pending; they are re-enabled here only if
            ' sending fails.
            EnabledDisableButton(False)
            Dim objResponseHandlerCallback As New HTTPHelper.ResponseReturned(AddressOf Me.RefreshForm)
            GetDataFromServer(OrderConstants.URL_LIST_TRADE, mstrNameParameters, mstrValueParameters, False, objResponseHandlerCallback, False, "")

            Return True
        Catch ex As Exception
            logger.WriteLog("frmListSLBTrades GetDataByCallingServlet Exception" & ex.Message)
            EnabledDisableButton(True)
            Return False
        End Try

    End Function

#End Region

End Class
