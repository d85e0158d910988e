' Keeps an order book list in step with exchange messages through one method, UpdateReqOrdEntry,
' which holds a lock on the list control for the whole update. Order messages add, refresh or
' remove a row, matched by exchange order number plus exchange, segment and instrument. When the
' book is empty, an order message can also build a totals record and seed the form's running
' totals of quantity, pending quantity and value. Trade, stop and price messages adjust the
' matched row and those totals, and trades and price changes rewrite the status bar text. A trade
' confirmation that arrives before its order row is parked in an early-trade cache under a
' composite key, and the next order message with the same key replays it by calling the method
' again with the cached trade.
Option Strict Off
Option Explicit On
Imports GUI
Imports InheritedList
Imports System.Runtime.InteropServices
Imports System.Data
Imports Utilities
Imports RecordSplitter
Imports Constants
Imports SysConstants = Constants.StockConstants
Imports Infrastructure
Imports System.Collections.Generic
Imports System.Resources
Imports System.Reflection
Imports System.Linq

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Private Methods "
    ''' <summary>
    ''' Applies one exchange message to the order book list. With no trade helper, pstrMessage is
    ''' parsed as an order message whose record 5 is the order line. With a helper, its record 0 is
    ''' a trade confirmation, stop notification or price confirmation for order pstrOrdNum.
    ''' Exceptions are caught, so a message that fails part way keeps whatever changes
    ''' were already made.
    ''' </summary>
    Private Sub UpdateReqOrdEntry(ByVal pstrMessage As String, ByVal pstrOrdNum As String, Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjTradeRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' Nothing caught by this outer Try is logged. A null pstrOrdNum fails on the first log
        ' call, and the message is then dropped silently.
        Try
            ' Locking the list control serialises updates to the rows and to the running total
            ' fields. The replay of an early trade re-enters this lock on the same thread, which
            ' SyncLock allows because Monitor locks are reentrant.
            SyncLock Me.ctlInheritedList
                Dim lstritem As ListViewItem = Nothing

                Logger.WriteLog("In UpdateReqOrdEntry : " & pstrOrdNum.ToString())
                ' Holds the position of the matched row and stays 0 when no row matches. It is
                ' declared Int16, so a row index above 32767 overflows on assignment and ends the
                ' message in the enclosing catch.
                Dim intCurrentIndex As Int16
                ' Set when a row with the same exchange order number also matches exchange,
                ' segment and instrument. In the order path it chooses between update and insert;
                ' in the trade path it chooses between update and caching.
                Dim lblnRecFound As Boolean
                lblnRecFound = False
                If pobjTradeRecordHelper Is Nothing Then
                    Dim lobjOrderEntry As New RecordHelper(pstrMessage)
                    ' A message whose first field of record 0 equals 1 changes no rows. Only the
                    ' early-trade check after this block still runs for it.
                    If Not lobjOrderEntry.getField(0, 0) = 1 Then
                        ' Messages with fewer than five records change no rows. The branches below
                        ' read the order line from record 5.
                        If lobjOrderEntry.numberOfRecords >= 5 Then
                            ' First order into an empty book. A cancellation confirmation is kept
                            ' out of this branch and falls through to the generic row search
                            ' below.
                            If ctlInheritedList.GetItemCount() = 0 AndAlso pstrOrdTrnsCd <> SysConstants.ORDER_CANCELLATION_CONFIRMATION Then
                                ' With either ZALRORO flag set, a record is appended and filled as
                                ' a totals line. Without the flags, the totals are only read into
                                ' the running fields.
                                If gblnZALROROSelf OrElse gblnZALROROAll Then
                                    ' ConstructBlankRecord supplies an empty record that is
                                    ' appended after a '~'. The lines below address it as record
                                    ' 6, after the order line in record 5.
                                    lobjOrderEntry = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjOrderEntry))
                                    ' Header fields 2 and 4 of record 0 are rewritten to 2 and 1.
                                    ' This happens before the list is given the message that
                                    ' carries the added record.
                                    lobjOrderEntry.setField(0, 2, 2)
                                    lobjOrderEntry.setField(0, 4, 1)
                                    ' The totals record copies quantity, pending quantity and
                                    ' value from the order line, so with a single order both lines
                                    ' show the same figures. For example, Qty 100, Pending 100 and
                                    ' Value 5000 appear on each.
                                    lobjOrderEntry.setField(6, mintQtyColumnIndex, lobjOrderEntry.getField(5, mintQtyColumnIndex))
                                    lobjOrderEntry.setField(6, mintPendingQtyColumnIndex, lobjOrderEntry.getField(5, mintPendingQtyColumnIndex))
                                    lobjOrderEntry.setField(6, mintValueColumnIndex, lobjOrderEntry.getField(5, mintValueColumnIndex))
                                    ctlInheritedList.SetMessageForOrderBook(lobjOrderEntry, glstRemarksColl, mstrInternalRemarks)
                                    ' The column index fields are reinitialised once the list
                                    ' holds the message, before any later lookup in this method
                                    ' uses them.
                                    InitializeColumnIndexes()
                                Else
                                    ' A totals line is read only when the message has more than
                                    ' five records, and the last record is taken as that line.
                                    If lobjOrderEntry.records.Length > 5 Then
                                        Try
                                            ' Takes the text from the last '~' to the end, keeping
                                            ' that '~', and wraps it as '~' + '~last' + '~~~'.
                                            ' Split on '~', this gives six records, with the
                                            ' message's last record at index 2 and blanks
                                            ' everywhere else.
                                            Dim strTotalQtyM6 As String = "~" & pstrMessage.Substring(pstrMessage.LastIndexOf("~"), pstrMessage.Length - pstrMessage.LastIndexOf("~")) & "~~~"
                                            Dim objM6TotalQty As New RecordHelper(strTotalQtyM6)
                                            ' Record 1 is copied from the order message, and the
                                            ' last record is moved to index 5. This lets
                                            ' getFieldByName read it at the same position an order
                                            ' line would have.
                                            objM6TotalQty.records(1) = lobjOrderEntry.getRecord(1)
                                            objM6TotalQty.records(5) = objM6TotalQty.records(2)
                                            ' A blank field gives 0. Option Strict Off converts
                                            ' the strings into the Long and Decimal fields, so a
                                            ' non-numeric value throws. The empty Catch then
                                            ' leaves that total, and every total after it, at its
                                            ' earlier value.
                                            mlngTotalQty = IIf(objM6TotalQty.getFieldByName(5, "Qty", 1) <> "", objM6TotalQty.getFieldByName(5, "Qty", 1), 0)
                                            mlngTotalPendingQty = IIf(objM6TotalQty.getFieldByName(5, "Pending Qty", 1) <> "", objM6TotalQty.getFieldByName(5, "Pending Qty", 1), 0)
                                            mdmlTotalOrderValue = IIf(objM6TotalQty.getFieldByName(5, "Value", 1) <> "", objM6TotalQty.getFieldByName(5, "Value", 1), 0)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' In this branch the list is loaded from the message as
                                    ' received, without any added totals record.
                                    ctlInheritedList.SetMessageForOrderBook(lobjOrderEntry, glstRemarksColl, mstrInternalRemarks)

                                End If
                                GetLablelNSetFocus(Nothing)
                            ElseIf ctlInheritedList.GetItemCount() = 1 AndAlso (ctlInheritedList.GetItemAt(0, 0) Is Nothing OrElse _
                            ctlInheritedList.GetItemAt(0, 0).Length = 0) Then
                                ' A single row whose first cell is blank is treated as a
                                ' placeholder. The order is loaded from the message, and then
                                ' loaded again with an appended totals record, the same way as in
                                ' the first ZALRORO branch.
                                lobjOrderEntry = New RecordHelper(pstrMessage)
                                'When order book is empty and we get the 3rd confirmation for the order(Line with status as 200), we are adding the record in the next line. 
                                'This condition update the dummy value in the first line with the 3rd confirmation and then add a new line. 
                                'Checking the certain condition, so that when initially order is cancelled, it should remove that entry.
                                If pstrOrdTrnsCd = SysConstants.ORDER_CANCELLATION_CONFIRMATION AndAlso lobjOrderEntry.getField(5, 0).Trim().Length = 0 Then
                                    ' Exit Sub leaves the SyncLock block, which releases the lock.
                                    ' It also skips the early-trade replay and the closing log
                                    ' line.
                                    Logger.WriteLog("Error while trying to remove an order entry on cancellation confirmation as the total line was not present.")
                                    Exit Sub
                                End If
                                ctlInheritedList.SetMessageForOrderBook(lobjOrderEntry, glstRemarksColl, mstrInternalRemarks)
                                lobjOrderEntry = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjOrderEntry))
                                lobjOrderEntry.setField(0, 2, 2)
                                lobjOrderEntry.setField(0, 4, 1)
                                lobjOrderEntry.setField(6, mintQtyColumnIndex, lobjOrderEntry.getField(5, mintQtyColumnIndex))
                                lobjOrderEntry.setField(6, mintPendingQtyColumnIndex, lobjOrderEntry.getField(5, mintPendingQtyColumnIndex))
                                lobjOrderEntry.setField(6, mintValueColumnIndex, lobjOrderEntry.getField(5, mintValueColumnIndex))
                                ctlInheritedList.SetMessageForOrderBook(lobjOrderEntry, glstRemarksColl, mstrInternalRemarks)
                                InitializeColumnIndexes()
                                GetLablelNSetFocus(Nothing)
                                Logger.WriteLog("In ElseIF Record Count : " & ctlInheritedList.GetItemCount())
                            Else


                                ' The order ID read here decides the outcome further down. A blank
                                ' ID treats the message as removal of the matched row; a non-blank
                                ' ID updates or inserts.
                                Dim strOrderID As String = lobjOrderEntry.getField(5, mintOrderIDIndex)
                                Try
                                    'Added Share Tag for finding unique record.
                                    intCurrentIndex = 0
                                    ' Returns the indexes of every row whose exchange order number
                                    ' column matches pstrOrdNum. An order number can repeat, so
                                    ' each candidate row is also checked against exchange, segment
                                    ' and instrument.
                                    Dim arlstSearchIndexes As Integer() = ctlInheritedList.FindTextMatchsInRange(pstrOrdNum, 0, mintExOrderNoIndex, False)
                                    Dim strExchange As String
                                    Dim strSegment As String
                                    Dim strInstrument As String
                                    ' When several rows match, the last one wins, because
                                    ' intCurrentIndex and lblnRecFound are overwritten on each
                                    ' match.
                                    For i1 As Integer = 0 To arlstSearchIndexes.Length - 1 Step 1
                                        strExchange = ctlInheritedList.GetItemAt(arlstSearchIndexes(i1), mintExchangeIndex)
                                        strSegment = ctlInheritedList.GetItemAt(arlstSearchIndexes(i1), mintSegmentIndex)
                                        strInstrument = ctlInheritedList.GetItemAt(arlstSearchIndexes(i1), mintInstrumentIndex)
                                        If strExchange.Trim.ToUpper = lobjOrderEntry.records(5)(mintExchangeIndex).ToString.Trim.ToUpper AndAlso _
                                       strSegment.Trim.ToUpper = lobjOrderEntry.records(5)(mintSegmentIndex).ToString.Trim.ToUpper AndAlso _
                                       strInstrument.Trim.ToUpper = lobjOrderEntry.records(5)(mintInstrumentIndex).ToString.Trim.ToUpper Then
                                            intCurrentIndex = arlstSearchIndexes(i1)
                                            ' With auto-refresh selection on, a matched row below
                                            ' the top is removed, so the insert branch below puts
                                            ' the updated order back at the top. A match at index
                                            ' 0 is always updated in place.
                                            If strOrderID.Length > 0 AndAlso intCurrentIndex > 0 Then
                                                If gblnRowSelectionChangeOnAutoRefresh Then
                                                    ctlInheritedList.RemoveObjectAt(intCurrentIndex)
                                                    lblnRecFound = False
                                                Else
                                                    lblnRecFound = True
                                                End If
                                            Else
                                                lblnRecFound = True
                                            End If
                                        Else
                                            Logger.WriteLog("Record Not Found at : " & intCurrentIndex & " : OrderId : " & strOrderID)
                                        End If
                                    Next

                                    If strOrderID.Length > 0 Then
                                        If lblnRecFound = True Then
                                            ' If the book holds no rows, the message is loaded
                                            ' whole and the method returns, skipping the
                                            ' early-trade replay below.
                                            If ctlInheritedList.GetItemCount() = 0 Then
                                                ctlInheritedList.SetMessageForOrderBook(lobjOrderEntry, glstRemarksColl, mstrInternalRemarks)
                                                GetLablelNSetFocus(Nothing)
                                                Exit Sub
                                            End If
                                            ' stopFlicker, SuspendLayout and BeginUpdate batch the
                                            ' row change into one repaint. EndUpdate and
                                            ' ResumeLayout come after the inner Try, so a failed
                                            ' update still ends the batch.
                                            ctlInheritedList.stopFlicker = True
                                            Me.ctlInheritedList.SuspendLayout()
                                            Me.ctlInheritedList.BeginUpdate()
                                            Try
                                                ' The whole order line replaces the cells of the
                                                ' matched row, and then only that row is redrawn.
                                                ctlInheritedList.SetModifiedValueToRecord(lobjOrderEntry, intCurrentIndex)
                                                ctlInheritedList.RefreshRow(intCurrentIndex)
                                                If gblnRowSelectionChangeOnAutoRefresh Then
                                                    If (ctlInheritedList.GetItemCount() > 0) Then ctlInheritedList.CheckSetNRemoveFocusNSelection(intCurrentIndex, ctlInheritedList.SelectedIndices)
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            Me.ctlInheritedList.EndUpdate()
                                            Me.ctlInheritedList.ResumeLayout()
                                        Else
                                            Logger.WriteLog("1.(lblnRecFound = False)Record Position : " & intCurrentIndex & " : OrderId : " & strOrderID & " : GetCount : " & Me.ctlInheritedList.GetItemCount())
                                            Me.ctlInheritedList.SuspendLayout()
                                            Me.ctlInheritedList.BeginUpdate()
                                            Try
                                                ' insertItem takes the order line from record 5 of
                                                ' the message. The selection code below treats the
                                                ' new row as index 0.
                                                ctlInheritedList.insertItem(lobjOrderEntry, 5, Nothing)
                                                intCurrentIndex = 0
                                                'Problem is display record at the top of the grid if i have not selected anyother row than the top one, if i want to see the detail of inserted row I have to manually click on it.
                                                'Instead of this, I want to select the inserter record automatically.
                                                If gblnRowSelectionChangeOnAutoRefresh Then
                                                    ' With auto-refresh selection on, an existing
                                                    ' selection is moved to follow the new top row. When
                                                    ' nothing was selected, row 0 is selected.
                                                    If Me.ctlInheritedList.SelectedIndices.Count > 0 Then
                                                        ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(intCurrentIndex, ctlInheritedList.SelectedIndices)
                                                    Else
                                                        ctlInheritedList.SetFocusNSelection(0, True)
                                                    End If
                                                Else
                                                    ' Inserting at the top pushes the selected row down
                                                    ' one place, so SelectedIndex + 1 keeps the same
                                                    ' order selected. For example, row 4 becomes row 5.
                                                    ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(Me.ctlInheritedList.SelectedIndex + 1, ctlInheritedList.SelectedIndices)
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog("Error in UpdateReqOrdEntry while inserting a new order." & ex.Message)
                                                Logger.WriteLog("Error in UpdateReqOrdEntry while inserting a new order." & ex.StackTrace)
                                            End Try
                                            Me.ctlInheritedList.EndUpdate()
                                            Me.ctlInheritedList.ResumeLayout()
                                        End If
                                    Else
                                        ' A blank order ID with a matched row removes that row.
                                        ' DecrementRecordCount is called before the removal, the
                                        ' same order used in the full-fill trade path.
                                        If lblnRecFound Then
                                            If (Me.ctlInheritedList.GetItemCount() > 0) Then
                                                Try
                                                    ctlInheritedList.DecrementRecordCount()
                                                    ctlInheritedList.RemoveObjectAt(intCurrentIndex)

                                                    ' When the last row goes, the order status strip is
                                                    ' cleared instead of moving a selection.
                                                    If ctlInheritedList.GetItemCount() = 0 Then
                                                        ClearOrderStatusStrip()
                                                    Else
                                                        If gblnRowSelectionChangeOnAutoRefresh Then
                                                            ctlInheritedList.SetFocusNSelection(0, True)
                                                        Else

                                                            ' After a removal, a selection below the removed row
                                                            ' slides up one place. For example, removing row 2
                                                            ' while row 5 is selected reselects index 4;
                                                            ' removing a row after the selection leaves the
                                                            ' index unchanged.
                                                            If intCurrentIndex > Me.ctlInheritedList.SelectedIndex Then
                                                                ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex, Me.ctlInheritedList.SelectedIndices)
                                                            Else
                                                                ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex - 1, Me.ctlInheritedList.SelectedIndices)
                                                            End If
                                                        End If
                                                    End If

                                                Catch ex As Exception
                                                    Logger.WriteLog("Error while removing order." & ex.Message)
                                                    Logger.WriteLog("Error while removing order." & ex.StackTrace)
                                                End Try
                                                Me.ctlInheritedList.EndUpdate()
                                                Me.ctlInheritedList.ResumeLayout()
                                            Else
                                                ' An empty list is only repainted.
                                                Me.ctlInheritedList.Refresh()
                                            End If
                                        Else
                                            Logger.WriteLog("Tried to cancel order but could not find Order Number " & pstrOrdNum)
                                        End If
                                    End If
                                Catch ex As Exception
                                    Logger.WriteLog("Error in UpdateReqOrdEntry while applying an order message." & ex.Message)
                                    Logger.WriteLog("Error in UpdateReqOrdEntry while applying an order message." & ex.StackTrace)
                                End Try
                            End If
                        End If
                    End If

                    ' Runs after every order message that did not return early, including messages
                    ' that changed no rows, as long as the early-trade cache has entries.
                    If Not mobjEarlyTrades Is Nothing AndAlso mobjEarlyTrades.Count > 0 Then
                        ' The key joins order number, exchange ID, market ID and token with '^',
                        ' in the form order^exchange^market^token. It must equal the key built
                        ' from the trade's own fields when the trade was cached, or the trade is
                        ' never replayed.
                        Dim strEarlyTradeKey As New Text.StringBuilder()
                        strEarlyTradeKey.Append(pstrOrdNum.Trim())
                        strEarlyTradeKey.Append("^")
                        strEarlyTradeKey.Append(gobjUtilityEMS.GetExchangeId(lobjOrderEntry.getField(5, mintExchangeIndex)))
                        strEarlyTradeKey.Append("^")
                        strEarlyTradeKey.Append(gobjUtilityEMS.GetMarketId(lobjOrderEntry.getField(5, mintMarketIndex)))
                        strEarlyTradeKey.Append("^")
                        strEarlyTradeKey.Append(lobjOrderEntry.getField(5, mintTokenIndex))

                        If Me.mobjEarlyTrades.ContainsKey(strEarlyTradeKey.ToString()) Then
                            Logger.WriteLog("Resolving Order with PreExisting Early Trade. " & strEarlyTradeKey.ToString())
                            ' Replays the cached trade now that the order row exists. The key is
                            ' removed first, so if the row is still not matched the trade is
                            ' cached again.
                            Dim objEarlyTrade As RecordSplitter.RecordHelper = mobjEarlyTrades(strEarlyTradeKey.ToString())
                            Me.mobjEarlyTrades.Remove(strEarlyTradeKey.ToString())
                            UpdateReqOrdEntry("", pstrOrdNum, "", objEarlyTrade)
                        End If
                    End If
                Else
                    Try
                        ' Field 30 is read as the trade's order ID. When it is blank, the whole
                        ' trade message changes nothing.
                        Dim lstrOrderID As String = pobjTradeRecordHelper.getField(0, 30)
                        Dim strExchange As String = ""
                        Dim strSegment As String = ""
                        Dim strInstrument As String = ""
                        ' Each message type keeps exchange, segment and instrument in different
                        ' places. Trade confirmations use the trade name map; stop notifications
                        ' use fixed fields 3 and 4 plus the trade map's instrument; price
                        ' confirmations use the order name map. Any other type leaves all three
                        ' blank, so only a row with blank cells could match it.
                        If pobjTradeRecordHelper.getField(0, 1) = SysConstants.TRADE_CONFIRMATION Then
                            strExchange = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("EXCH")).ToString.Trim.ToUpper
                            strSegment = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("SEGMENT")).ToString.Trim.ToUpper
                            strInstrument = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("INST TYPE")).ToString.Trim.ToUpper
                        ElseIf pobjTradeRecordHelper.getField(0, 1) = SysConstants.ON_STOP_NOTIFICATION Then
                            strExchange = pobjTradeRecordHelper.getField(0, 3).ToString.Trim.ToUpper
                            strSegment = pobjTradeRecordHelper.getField(0, 4).ToString.Trim.ToUpper
                            strInstrument = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("INST TYPE")).ToString.Trim.ToUpper
                        ElseIf pobjTradeRecordHelper.getField(0, 1) = SysConstants.ORDER_PRICE_CONFIRMATION Then
                            strExchange = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("EXCH")).ToString.Trim.ToUpper
                            strSegment = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("SEGMENT")).ToString.Trim.ToUpper
                            strInstrument = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("INST TYPE")).ToString.Trim.ToUpper
                        End If

                        Dim objExchangeColumnValue As String
                        Dim objSegmentColumnValue As String
                        Dim objInstrumentColumnValue As String

                        ' Uses the same row search as the order path, and again the last row
                        ' matching all three values wins.
                        Dim arlstSearchIndexes As Integer() = ctlInheritedList.FindTextMatchsInRange(pstrOrdNum, 0, mintExOrderNoIndex, False)
                        For objIndex As Integer = 0 To arlstSearchIndexes.Length - 1 Step 1
                            objExchangeColumnValue = ctlInheritedList.GetItemAt(arlstSearchIndexes(objIndex), mintExchangeIndex).Trim.ToUpper
                            objSegmentColumnValue = ctlInheritedList.GetItemAt(arlstSearchIndexes(objIndex), mintSegmentIndex).Trim.ToUpper
                            objInstrumentColumnValue = ctlInheritedList.GetItemAt(arlstSearchIndexes(objIndex), mintInstrumentIndex).Trim.ToUpper
                            If strExchange = objExchangeColumnValue AndAlso strSegment = objSegmentColumnValue AndAlso strInstrument = objInstrumentColumnValue Then
                                lblnRecFound = True
                                intCurrentIndex = arlstSearchIndexes(objIndex)
                            End If
                        Next
                        If lstrOrderID.Length > 0 Then
                            If lblnRecFound Then
                                If ctlInheritedList.GetItemCount() > 0 Then
                                    If pobjTradeRecordHelper.getField(0, 1) = SysConstants.TRADE_CONFIRMATION Then
                                        Dim strOrderValue As String = ""
                                        ' The running order value is taken as a string so that
                                        ' IsNumeric can check it before the subtraction.
                                        strOrderValue = CType(mdmlTotalOrderValue, String)
                                        Dim strTradeValue As String = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("VALUE"))
                                        ' Without a pending quantity column, a trade changes no
                                        ' row, but the status bar lines below are still rewritten.
                                        If mintPendingQtyColumnIndex > -1 Then
                                            Dim strPQty As String = ctlInheritedList.GetItemAt(intCurrentIndex, mintPendingQtyColumnIndex)
                                            Dim strQty As String = ctlInheritedList.GetItemAt(intCurrentIndex, mintQtyColumnIndex)
                                            Dim strTradeQty As String = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("QTY"))
                                            ' Pending quantity minus traded quantity decides
                                            ' between a partial and a full fill. For example,
                                            ' pending 100 with a trade of 40 leaves 60 and updates
                                            ' the row, while pending 40 with a trade of 40 leaves
                                            ' 0 and removes the row. Non-numeric cells throw here,
                                            ' and the trade is logged as failed.
                                            If CType(strPQty, Integer) - CType(strTradeQty, Integer) > 0 Then
                                                Me.ctlInheritedList.SuspendLayout()
                                                Me.ctlInheritedList.BeginUpdate()
                                                Try
                                                    ctlInheritedList.SetModifiedValueToRecord(CStr(CType(strPQty, Integer) - CType(strTradeQty, Integer)), intCurrentIndex, mintPendingQtyColumnIndex, False, True)
                                                    ' Column 0 of the matched row is overwritten with
                                                    ' the trade's order ID.
                                                    ctlInheritedList.SetModifiedValueToRecord(lstrOrderID, intCurrentIndex, 0, False, True)
                                                    ' The running pending total drops by the traded
                                                    ' quantity and is floored at 0. For example, 250
                                                    ' less 40 gives 210, and 30 less 40 gives 0.
                                                    Dim strMQty As String = mlngTotalPendingQty
                                                    If strMQty.Trim.Length > 0 AndAlso IsNumeric(strMQty) Then
                                                        strMQty = CType(strMQty, Integer) - CType(strTradeQty, Integer)
                                                        If strMQty > 0 Then mlngTotalPendingQty = CType(strMQty, Long) Else mlngTotalPendingQty = 0
                                                    End If
                                                    If ((strOrderValue.Trim.Length > 0 AndAlso IsNumeric(strOrderValue)) AndAlso (strTradeValue.Trim.Length > 0 AndAlso IsNumeric(strTradeValue))) Then
                                                        ' Values pass through Decimal, so fractions are
                                                        ' kept: 1000.6 less 300.2 becomes 700.4.
                                                        strOrderValue = CType(strOrderValue, Decimal) - CType(strTradeValue, Decimal)
                                                        ' A remainder of zero or less sets the total to 0.
                                                        If strOrderValue > 0 Then mdmlTotalOrderValue = CType(strOrderValue, Decimal) Else mdmlTotalOrderValue = 0
                                                    End If
                                                    ctlInheritedList.RefreshRow(intCurrentIndex)
                                                Catch ex As Exception
                                                    Logger.WriteLog("Error in order book while changing Pending Quantity." & ex.Message)
                                                    Logger.WriteLog("Error in order book while changing Pending Quantity." & ex.StackTrace)
                                                End Try
                                                Me.ctlInheritedList.ResumeLayout()
                                                Me.ctlInheritedList.EndUpdate()
                                            Else
                                                Me.ctlInheritedList.SuspendLayout()
                                                Me.ctlInheritedList.BeginUpdate()
                                                Try
                                                    ' On a full fill the row is removed. The pending
                                                    ' total drops by the traded quantity, the total
                                                    ' quantity by the row's whole Qty, and the order
                                                    ' value by the trade value, each floored at 0.
                                                    ctlInheritedList.DecrementRecordCount()
                                                    ctlInheritedList.RemoveObjectAt(intCurrentIndex)

                                                    Dim strMQty As String = mlngTotalPendingQty
                                                    If strMQty.Trim.Length > 0 AndAlso IsNumeric(strMQty) Then
                                                        strMQty = CType(strMQty, Integer) - CType(strTradeQty, Integer)
                                                        If strMQty > 0 Then mlngTotalPendingQty = CType(strMQty, Long) Else mlngTotalPendingQty = 0
                                                    End If
                                                    Dim strTQty As String = mlngTotalQty
                                                    If strTQty.Trim.Length > 0 AndAlso IsNumeric(strTQty) Then
                                                        ' The total quantity is worked out in Double and
                                                        ' stored back as Long. For example, a total of 500
                                                        ' less a row Qty of 100 gives 400.
                                                        strTQty = CType(strTQty, Double) - CType(strQty, Double)
                                                        If strTQty > 0 Then mlngTotalQty = CType(strTQty, Long) Else mlngTotalQty = 0
                                                    End If
                                                    If ((strOrderValue.Trim.Length > 0 AndAlso IsNumeric(strOrderValue)) AndAlso (strTradeValue.Trim.Length > 0 AndAlso IsNumeric(strTradeValue))) Then
                                                        strOrderValue = CType(strOrderValue, Decimal) - CType(strTradeValue, Decimal)
                                                        If strOrderValue > 0 Then mdmlTotalOrderValue = CType(strOrderValue, Decimal) Else mdmlTotalOrderValue = 0
                                                    End If

                                                Catch ex As Exception
                                                    Logger.WriteLog("Error in UpdatereqOrdEntry while updating record." & ex.Message)
                                                    Logger.WriteLog("Error in UpdatereqOrdEntry while updating record." & ex.StackTrace)
                                                End Try
                                                Me.ctlInheritedList.ResumeLayout()
                                                Me.ctlInheritedList.EndUpdate()
                                                ' Selection after the removal follows the same rules
                                                ' as removal in the order path.
                                                If gblnRowSelectionChangeOnAutoRefresh Then
                                                    If (Me.ctlInheritedList.GetItemCount() > 0) Then ctlInheritedList.SetFocusNSelection(0, True)
                                                Else
                                                    If intCurrentIndex > Me.ctlInheritedList.SelectedIndex Then
                                                        ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(Me.ctlInheritedList.SelectedIndex, Me.ctlInheritedList.SelectedIndices)
                                                    Else
                                                        ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(Me.ctlInheritedList.SelectedIndex - 1, Me.ctlInheritedList.SelectedIndices)
                                                    End If
                                                End If
                                            End If
                                            ' The four status bar panes are rewritten from the
                                            ' running fields after both partial and full fills.
                                            Me.sbarTotal.Text = "Tot.Ords.= " & ctlInheritedList.GetItemCount()
                                            Me.sbpQty.Text = "Tot.Qty = " & mlngTotalQty
                                            Me.sbpPendingQty.Text = "Tot.Pen.Qty = " & mlngTotalPendingQty
                                            Me.sbpValue.Text = "Tot.Ord.Val = " & mdmlTotalOrderValue
                                        End If
                                    ElseIf pobjTradeRecordHelper.getField(0, 1) = SysConstants.ON_STOP_NOTIFICATION Then
                                        ' A stop notification resets the row's book type to Normal
                                        ' and its trigger price to 0.00, each only when its column
                                        ' index is not -1. For an order whose field 26 holds the
                                        ' OCO value, field 10 is copied into the price column.
                                        If Me.mintBookTypeIndex > -1 Then ctlInheritedList.SetModifiedValueToRecord("Normal", intCurrentIndex, mintBookTypeIndex, False, True)
                                        If Me.mintTriggerPrgIndex > -1 Then ctlInheritedList.SetModifiedValueToRecord("0.00", intCurrentIndex, mintTriggerPrgIndex, False, True)
                                        If pobjTradeRecordHelper.getField(0, 26) = General.ORDER_TYPE_OCO_VALUE Then
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, 10), intCurrentIndex, mintPriceIndex, False, True)
                                        End If
                                        ' The order ID column takes field 30 of the notification,
                                        ' and then the row is redrawn.
                                        If (Me.mintOrderIDIndex > -1) Then ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, 30), intCurrentIndex, mintOrderIDIndex, False, True)
                                        ctlInheritedList.RefreshRow(intCurrentIndex)
                                    ElseIf pobjTradeRecordHelper.getField(0, 1) = SysConstants.ORDER_PRICE_CONFIRMATION Then
                                        ' A price confirmation rewrites order ID, price and value
                                        ' from the OEID, PRICE and VALUE positions of the order
                                        ' name map, whose keys are upper case. Each column is
                                        ' skipped when its index is -1.
                                        If mintOrderIDIndex > -1 Then ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("OEID".ToUpper)), intCurrentIndex, mintOrderIDIndex, False, True)
                                        If mintPriceIndex > -1 Then ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("Price".ToUpper)), intCurrentIndex, mintPriceIndex, False, True)
                                        ' The row's old value is taken off the total only when it
                                        ' is numeric. For example, a total of 12000 with an old
                                        ' value of 3000 and a new value of 3500 ends at 12500.
                                        If mintValueColumnIndex > -1 AndAlso IsNumeric(ctlInheritedList.GetItemAt(intCurrentIndex, mintValueColumnIndex)) Then mdmlTotalOrderValue -= CDec(ctlInheritedList.GetItemAt(intCurrentIndex, mintValueColumnIndex))
                                        If mintValueColumnIndex > -1 Then ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("Value".ToUpper)), intCurrentIndex, mintValueColumnIndex, False, True)
                                        ctlInheritedList.RefreshRow(intCurrentIndex)
                                        ' The row's old Value, taken off the running total above,
                                        ' is replaced there by the notification's Value.
                                        ' A blank Value fails the Decimal conversion after the row
                                        ' is already updated, and the status bar is then left
                                        ' unchanged.
                                        mdmlTotalOrderValue += pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("Value".ToUpper))
                                        Me.sbpValue.Text = "Tot.Ord.Val = " & mdmlTotalOrderValue.ToString
                                    End If
                                End If
                            Else
                                ' An unmatched trade confirmation is cached for replay, while
                                ' unmatched stop and price messages are dropped.
                                If pobjTradeRecordHelper.getField(0, 1) = SysConstants.TRADE_CONFIRMATION Then
                                    Dim strEarlyTradeKey As New Text.StringBuilder()
                                    strEarlyTradeKey.Append(pstrOrdNum.Trim())
                                    strEarlyTradeKey.Append("^")
                                    ' The exchange ID comes from the trade's exchange name, and
                                    ' the market ID from segment ID plus instrument. The last part
                                    ' is trade field 5, which must match the token column used by
                                    ' the order path.
                                    strEarlyTradeKey.Append(gobjUtilityEMS.GetExchangeId(strExchange))
                                    strEarlyTradeKey.Append("^")
                                    strEarlyTradeKey.Append(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(strSegment), strInstrument))
                                    strEarlyTradeKey.Append("^")
                                    strEarlyTradeKey.Append(pobjTradeRecordHelper.getField(0, 5))
                                    Logger.WriteLog("We have a Early Trade with us." & strEarlyTradeKey.ToString())
                                    ' Only the first trade under a given key is cached; a later
                                    ' early trade with the same key is not stored.
                                    If Not mobjEarlyTrades.ContainsKey(strEarlyTradeKey.ToString()) Then
                                        Logger.WriteLog("Adding Early Trade to the Cache.")
                                        Me.mobjEarlyTrades.Add(strEarlyTradeKey.ToString(), pobjTradeRecordHelper)
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error in UpdateReqOrdEntry while applying a trade message." & ex.Message)
                        Logger.WriteLog("Error in UpdateReqOrdEntry while applying a trade message." & ex.StackTrace)
                    End Try
                End If
            End SyncLock
            ' Reached only when no exception escaped the lock block and no Exit Sub ran.
            Logger.WriteLog("Out UpdateReqOrdEntry : " & pstrOrdNum.ToString())
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
