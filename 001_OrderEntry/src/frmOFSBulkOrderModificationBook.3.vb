' Keeps a bookwise order grid (ctlInheritedList) and its running totals of quantity, pending
' quantity and value in step with incoming order messages and trade-side events. A single routine
' does one of two things. It either parses a '~'-separated order message and adds, replaces or
' removes the matching row, or it applies a trade confirmation, stop notification or price
' confirmation to a row already shown. Rows are matched by exchange order number, then by
' exchange, segment and instrument. A trade that arrives before its order is parked in
' mobjEarlyTrades under a '^'-joined key and replayed once the order message is applied. All work
' runs while holding a lock on the grid, and the running-total fields written here feed the
' status-bar labels.
#Region " Imports "

Imports System.Text
Imports RecordSplitter
Imports InheritedList
Imports FasTradeListview
Imports Constants
Imports Constants.StockConstants
Imports Infrastructure
Imports System.Runtime.CompilerServices
Imports FasTradeTypeExtensions

#End Region

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Update Bookwise Order Entry "
    ''' <summary>
    ''' Two paths, chosen by pobjTradeRecordHelper. When it is Nothing, pstrMessage is parsed as an
    ''' order-book message and the row for pstrOrdNum is built, replaced or removed. Otherwise
    ''' pstrMessage is not read, and record 0 of the helper is applied as a trade-side event to the
    ''' row whose exchange order number is pstrOrdNum. pstrOrdTrnsCd matters only on the message
    ''' path. Every exception raised in the body is caught here, so callers never receive one; the
    ''' method calls itself to replay a cached early trade.
    ''' </summary>
    Private Sub UpdateReqOrdEntry(ByVal pstrMessage As String, ByVal pstrOrdNum As String, Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjTradeRecordHelper As RecordHelper = Nothing)
        ' Holds the grid row being acted on. Being a Short, CShort throws OverflowException for a
        ' row index above 32767; on the message path that lands in an empty Catch, on the trade
        ' path it is logged.
        Dim intSelItmIndx As Short
        Dim lstrOrdNum As String = Nothing
        Try
            ' The grid stays locked for the whole update, so finding, removing, inserting and
            ' total arithmetic do not interleave with other code that also locks ctlInheritedList.
            ' SyncLock is re-entrant on the same thread, so the recursive early-trade replay below
            ' does not block on this lock.
            SyncLock ctlInheritedList
                Dim blnOrderNumberFound As Boolean = False 'To check if that order no maps for this record

                ' Message path: no trade helper was supplied.
                If pobjTradeRecordHelper Is Nothing Then
                    Dim objOrdRecordHelper As New RecordHelper(pstrMessage)
                    ' A first field equal to 1 skips all grid work for this message, though the
                    ' early-trade check further down still runs. A non-numeric first field makes
                    ' CDbl throw, and the outer Catch logs it.
                    If CDbl(objOrdRecordHelper.getField(0, 0)) <> 1 Then
                        ' Messages with fewer than five records leave the grid untouched. Record 5
                        ' is read throughout as the order's data line, and the record appended by
                        ' ConstructBlankRecord is addressed as record 6.
                        If objOrdRecordHelper.numberOfRecords >= 5 Then
                            ' An empty grid is seeded from this message, unless the message is a
                            ' cancellation confirmation, which has nothing to cancel in an empty
                            ' book.
                            Dim blnTotalRecoveryOrderBook As Boolean = If(ctlInheritedList.GetItemCount() = 0 AndAlso pstrOrdTrnsCd <> ORDER_CANCELLATION_CONFIRMATION, True, False)
                            If blnTotalRecoveryOrderBook Then
                                'Add Dummy total ror line
                                'Below condition is to check for MW change bulk order modification in Ofs BO id window . 
                                If gblnZALROROSelf OrElse gblnZALROROAll Then
                                    ' Appends a blank record to the message and reparses it, so
                                    ' the book receives record 5 plus a record 6 that starts
                                    ' empty. Header fields 2 and 4 of record 0 are then
                                    ' overwritten before the list sees the helper.
                                    objOrdRecordHelper = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(objOrdRecordHelper))
                                    objOrdRecordHelper.setField(0, 2, CStr(2))
                                    objOrdRecordHelper.setField(0, 4, CStr(1))
                                    ' Record 6 takes record 5's quantity, pending quantity and
                                    ' value, so with a single order the extra line shows the same
                                    ' numbers, e.g. Qty 100 on the order gives 100 on that line.
                                    ' These copies use the column indexes as they stood before
                                    ' InitializeColumnIndexes runs below.
                                    objOrdRecordHelper.setField(6, mintQtyColumnIndex, objOrdRecordHelper.getField(5, mintQtyColumnIndex))
                                    objOrdRecordHelper.setField(6, mintPendingQtyColumnIndex, objOrdRecordHelper.getField(5, mintPendingQtyColumnIndex))
                                    objOrdRecordHelper.setField(6, mintValueColumnIndex, objOrdRecordHelper.getField(5, mintValueColumnIndex))
                                    ctlInheritedList.SetMessageForOrderBook(objOrdRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                    'Below code manipulate the column indexes for bookwise grid when the first record will arrive i.e at 3238
                                    InitializeColumnIndexes()

                                Else
                                    ' Without the flags, the running totals are primed only when
                                    ' the message carries more than five records; the grid itself
                                    ' is filled from the unchanged message just after.
                                    If (objOrdRecordHelper.records.Length > 5) Then
                                        Try 'Backup
                                            ' Builds a small message from the last '~' segment of
                                            ' pstrMessage. Substring starts at the last '~', so
                                            ' the segment keeps its leading separator. The extra
                                            ' '~' on both sides pad the helper with empty
                                            ' segments, and the segment is then copied from slot 2
                                            ' to slot 5. Any failure in this block is swallowed.
                                            Dim strMsg = "~" & pstrMessage.Substring(pstrMessage.LastIndexOf("~"), pstrMessage.Length - pstrMessage.LastIndexOf("~")) & "~" & "~" & "~"
                                            Dim objOrderRecordHelper As New RecordHelper(strMsg)
                                            ' Record 1 of the incoming message is copied in before
                                            ' the named lookups below read record 5 of this
                                            ' helper.
                                            objOrderRecordHelper.records(1) = objOrdRecordHelper.getRecord(1)
                                            objOrderRecordHelper.records(5) = objOrderRecordHelper.records(2)
                                            ' Each total falls back to 0 when its named field is
                                            ' empty. A non-empty, non-numeric value makes the
                                            ' assignment conversion throw, and the empty Catch
                                            ' leaves the totals not yet assigned as they were.
                                            mlngTotalQty = IIf(objOrderRecordHelper.getFieldByName(5, "Qty", 1) <> "", objOrderRecordHelper.getFieldByName(5, "Qty", 1), 0)
                                            mlngTotalPendingQty = IIf(objOrderRecordHelper.getFieldByName(5, "Pending Qty", 1) <> "", objOrderRecordHelper.getFieldByName(5, "Pending Qty", 1), 0)
                                            mdmlTotalOrderValue = IIf(objOrderRecordHelper.getFieldByName(5, "Value", 1) <> "", objOrderRecordHelper.getFieldByName(5, "Value", 1), 0)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    ctlInheritedList.SetMessageForOrderBook(objOrdRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                End If
                                GetLablelNSetFocus(Nothing)
                            ElseIf ctlInheritedList.GetItemCount() = 1 AndAlso (ctlInheritedList.GetItemAt(0, 0) Is Nothing OrElse ctlInheritedList.GetItemAt(0, 0).Length = 0) Then
                                'Below condition is written around changes of bulk order modification in bill and shoot
                                'If there is one dummy line for total line and remove option is invoked , then there is issue in removing total line, therefore added this block
                                objOrdRecordHelper = New RecordHelper(pstrMessage)
                                ' A grid whose only row has an empty first cell is treated as
                                ' holding just the total line. A cancellation confirmation whose
                                ' record 5 first field is blank cannot be applied to it, so the
                                ' method logs and returns, skipping the early-trade check too.
                                If (pstrOrdTrnsCd = ORDER_CANCELLATION_CONFIRMATION AndAlso objOrdRecordHelper.getField(5, 0).Trim.Length() = 0) Then
                                    Logger.WriteLog("Error while trying to remove an order entry on cancellation confirmation as the total line was not present.")
                                    Return
                                End If
                                ' The book is first loaded from the plain message. It is then
                                ' loaded again from a copy with a blank record appended and filled
                                ' from record 5, the same build as the flagged path above, before
                                ' the column indexes are reset.
                                ctlInheritedList.SetMessageForOrderBook(objOrdRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                objOrdRecordHelper = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(objOrdRecordHelper))
                                objOrdRecordHelper.setField(0, 2, CStr(2))
                                objOrdRecordHelper.setField(0, 4, CStr(1))
                                objOrdRecordHelper.setField(6, mintQtyColumnIndex, objOrdRecordHelper.getField(5, mintQtyColumnIndex))
                                objOrdRecordHelper.setField(6, mintPendingQtyColumnIndex, objOrdRecordHelper.getField(5, mintPendingQtyColumnIndex))
                                objOrdRecordHelper.setField(6, mintValueColumnIndex, objOrdRecordHelper.getField(5, mintValueColumnIndex))
                                'Below code manipulate the column indexes for bookwise grid when the first record will arrive i.e at 3238
                                ctlInheritedList.SetMessageForOrderBook(objOrdRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                InitializeColumnIndexes()
                                GetLablelNSetFocus(Nothing)
                                Logger.WriteLog("In ElseIF Record Count : " & ctlInheritedList.GetItemCount)
                            Else
                                ' Existing book: the order ID column of record 5 decides the
                                ' action. A non-empty ID means the row is replaced or added; an
                                ' empty ID means the matching row is removed.
                                lstrOrdNum = objOrdRecordHelper.getField(5, mintOrderIDIndex)
                                Try
                                    intSelItmIndx = 0
                                    ' Rows whose exchange order number column matches pstrOrdNum
                                    ' are only candidates. A row counts as the same order only
                                    ' when exchange, segment and instrument also match, compared
                                    ' trimmed and case-insensitively.
                                    Dim astrMatchingOrdNumIndexes() As Integer = ctlInheritedList.FindTextMatchsInRange(pstrOrdNum, 0, mintExOrderNoIndex, False)
                                    Dim strExchangeID As String
                                    Dim strSegment As String
                                    Dim strSymbol As String
                                    For index As Integer = 0 To astrMatchingOrdNumIndexes.Length - 1
                                        strExchangeID = ctlInheritedList.GetItemAt(astrMatchingOrdNumIndexes(index), mintExchangeIndex)
                                        strSegment = ctlInheritedList.GetItemAt(astrMatchingOrdNumIndexes(index), mintSegmentIndex)
                                        strSymbol = ctlInheritedList.GetItemAt(astrMatchingOrdNumIndexes(index), mintInstrumentIndex)
                                        If strExchangeID.Trim.ToUpper = objOrdRecordHelper.records(5)(mintExchangeIndex).ToString.Trim.ToUpper AndAlso strSegment.Trim.ToUpper = objOrdRecordHelper.records(5)(mintSegmentIndex).ToString.Trim.ToUpper AndAlso strSymbol.Trim.ToUpper = objOrdRecordHelper.records(5)(mintInstrumentIndex).ToString.Trim.ToUpper Then
                                            intSelItmIndx = CShort(astrMatchingOrdNumIndexes(index))
                                            ' With an order ID, a matching row after row 0 is
                                            ' passed to CalculateTotals with True and then
                                            ' deleted, so the order is later inserted fresh. Row
                                            ' 0, or a blank order ID, leaves the row in place and
                                            ' marks it found, so the code after the loop updates
                                            ' or removes it by index.
                                            If lstrOrdNum.Length > 0 AndAlso intSelItmIndx > 0 Then
                                                CalculateTotals(intSelItmIndx, True)
                                                ctlInheritedList.RemoveObjectAt(intSelItmIndx)
                                                ' Removing a row shifts every later row up by one,
                                                ' so candidate indexes still to be checked are
                                                ' lowered by one when above the removed row. E.g.
                                                ' matches 3 and 7 with row 3 removed leave 6 to be
                                                ' checked next.
                                                For intLater As Integer = index + 1 To astrMatchingOrdNumIndexes.Length - 1
                                                    If astrMatchingOrdNumIndexes(intLater) > intSelItmIndx Then astrMatchingOrdNumIndexes(intLater) -= 1
                                                Next
                                                ' Found is reset after each deletion, so once a
                                                ' duplicate is deleted the order falls through to
                                                ' insertion unless a later candidate sets it again.
                                                blnOrderNumberFound = False
                                            Else
                                                blnOrderNumberFound = True
                                            End If
                                        Else
                                            ' intSelItmIndx here is the last row selected, not the
                                            ' candidate that failed the key check.
                                            Logger.WriteLog("Record Not Found at : " & intSelItmIndx & " : OrderId : " & lstrOrdNum)
                                        End If
                                    Next

                                    ' Non-empty order ID: update the kept row in place, or insert
                                    ' the order when no row was kept.
                                    If lstrOrdNum.Length > 0 Then
                                        If blnOrderNumberFound Then
                                            CalculateTotals(intSelItmIndx, True)
                                            ' If the grid has become empty, the whole message is
                                            ' loaded as a new book and the method returns,
                                            ' skipping the later CalculateTotals call and the
                                            ' early-trade check.
                                            If ctlInheritedList.GetItemCount = 0 Then
                                                ctlInheritedList.SetMessageForOrderBook(objOrdRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                                GetLablelNSetFocus(Nothing)
                                                Return
                                            End If

                                            ' Layout and redraw are suspended around the in-place
                                            ' edit so the row repaints once. EndUpdate and
                                            ' ResumeLayout run after the Try even when the edit
                                            ' fails, and that error is swallowed.
                                            ctlInheritedList.stopFlicker = True
                                            ctlInheritedList.SuspendLayout()
                                            ctlInheritedList.BeginUpdate()
                                            Try
                                                ctlInheritedList.SetModifiedValueToRecord(objOrdRecordHelper, intSelItmIndx)
                                                ctlInheritedList.RefreshRow(intSelItmIndx)
                                                If ctlInheritedList.GetItemCount > 0 Then
                                                    ctlInheritedList.CheckSetNRemoveFocusNSelection(intSelItmIndx, ctlInheritedList.SelectedIndices)
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ctlInheritedList.EndUpdate()
                                            ctlInheritedList.ResumeLayout(True)
                                        Else
                                            ' No row kept: the order is inserted from record 5.
                                            ' The index is reset to 0 after insertItem, so both
                                            ' the selection and the CalculateTotals call below use
                                            ' row 0.
                                            Logger.WriteLog("1.(lblnRecFound = False)Record Position : " & intSelItmIndx & " : OrderId : " & lstrOrdNum & " : GetCount : " & ctlInheritedList.GetItemCount)
                                            ctlInheritedList.SuspendLayout()
                                            ctlInheritedList.BeginUpdate()
                                            Try
                                                ctlInheritedList.insertItem(objOrdRecordHelper, 5, Nothing)
                                                intSelItmIndx = 0

                                                If ctlInheritedList.SelectedIndices.Count > 0 Then
                                                    ctlInheritedList.CheckSetNRemoveFocusNSelection(intSelItmIndx, ctlInheritedList.SelectedIndices)

                                                Else
                                                    ctlInheritedList.SetFocusNSelection(0, True)
                                                End If

                                            Catch ex As Exception
                                                Logger.WriteLog("Error in UpdateReqOrdEntry while inserting a new order." & ex.Message)
                                                Logger.WriteLog("Error in UpdateReqOrdEntry while inserting a new order." & ex.StackTrace)
                                            End Try
                                            ctlInheritedList.EndUpdate()
                                            ctlInheritedList.ResumeLayout(True)
                                        End If
                                        ' Called with False for the row at intSelItmIndx, after
                                        ' the True calls made when old rows were dropped or before
                                        ' the in-place edit.
                                        CalculateTotals(intSelItmIndx, False)
                                    ElseIf blnOrderNumberFound Then
                                        ' Blank order ID with a matching row: the row is dropped,
                                        ' with DecrementRecordCount called before RemoveObjectAt,
                                        ' and the status strip is cleared when nothing remains.
                                        ' With no rows left to act on, the list is only refreshed.
                                        If ctlInheritedList.GetItemCount > 0 Then
                                            Try
                                                If ctlInheritedList.GetItemCount > 0 Then
                                                    CalculateTotals(intSelItmIndx, True)
                                                End If
                                                ctlInheritedList.DecrementRecordCount()
                                                ctlInheritedList.RemoveObjectAt(intSelItmIndx)
                                                If ctlInheritedList.GetItemCount = 0 Then
                                                    ClearOrderStatusStrip()
                                                Else
                                                    ctlInheritedList.SetFocusNSelection(0, True)
                                                End If
                                            Catch ex As Exception
                                                Logger.WriteLog("Error while removing order." & ex.Message)
                                                Logger.WriteLog("Error while removing order." & ex.StackTrace)
                                            End Try
                                            ctlInheritedList.EndUpdate()
                                            ctlInheritedList.ResumeLayout(True)
                                        Else
                                            ctlInheritedList.Refresh()
                                        End If
                                    Else  'In case of OF
                                        ' Blank order ID and no matching row: only logged.
                                        Logger.WriteLog("Tried to cancel order but could not find Order Number " & pstrOrdNum)
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                        End If
                    End If
                    ' After a message is applied, a trade cached earlier for the same order is
                    ' looked up. The key is order number, exchange ID, market ID and token joined
                    ' by '^'. It must come out identical to the key built when the trade was
                    ' cached, where the market ID is derived from segment and instrument instead.
                    If Not mobjEarlyTrades Is Nothing AndAlso mobjEarlyTrades.Count > 0 Then
                        Dim objStrBuilder As New System.Text.StringBuilder
                        objStrBuilder.Append(pstrOrdNum.Trim)
                        objStrBuilder.Append("^")
                        objStrBuilder.Append(gobjUtilityEMS.GetExchangeId(objOrdRecordHelper.getField(5, mintExchangeIndex)))
                        objStrBuilder.Append("^")
                        objStrBuilder.Append(gobjUtilityEMS.GetMarketId(objOrdRecordHelper.getField(5, mintMarketIndex)))
                        objStrBuilder.Append("^")
                        objStrBuilder.Append(objOrdRecordHelper.getField(5, mintTokenIndex))
                        If mobjEarlyTrades.ContainsKey(objStrBuilder.ToString) Then
                            Logger.WriteLog("Resolving Order with PreExisting Early Trade. " & objStrBuilder.ToString)
                            ' Replays the cached trade through the trade path on the same thread.
                            ' That path catches its own errors, so the cache entry below is
                            ' removed even if the replay fails.
                            UpdateReqOrdEntry("", pstrOrdNum, "", mobjEarlyTrades(objStrBuilder.ToString))
                            mobjEarlyTrades.Remove(objStrBuilder.ToString)
                        End If
                    End If
                Else
                    Try
                        ' Trade path: field 30 of record 0 is the order ID, and field 1 is the
                        ' event type that selects where exchange, segment and instrument are read.
                        ' Any other type leaves all three empty, so only rows with empty key cells
                        ' can match.
                        lstrOrdNum = pobjTradeRecordHelper.getField(0, 30)
                        Dim strExchId As String = ""
                        Dim strSement As String = ""
                        Dim strInstCd As String = ""

                        If CDbl(pobjTradeRecordHelper.getField(0, 1)) = TRADE_CONFIRMATION Then
                            strExchId = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap.Item("EXCH")).ToString.Trim.ToUpper
                            strSement = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap.Item("SEGMENT")).ToString.Trim.ToUpper
                            strInstCd = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap.Item("INST TYPE")).ToString.Trim.ToUpper
                        ElseIf CDbl(pobjTradeRecordHelper.getField(0, 1)) = ON_STOP_NOTIFICATION Then
                            strExchId = pobjTradeRecordHelper.getField(0, 3).ToString.Trim.ToUpper
                            strSement = pobjTradeRecordHelper.getField(0, 4).ToString.Trim.ToUpper
                            strInstCd = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap.Item("INST TYPE")).ToString.Trim.ToUpper
                        ElseIf CDbl(pobjTradeRecordHelper.getField(0, 1)) = ORDER_PRICE_CONFIRMATION Then
                            strExchId = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap.Item("EXCH")).ToString.Trim.ToUpper
                            strSement = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap.Item("SEGMENT")).ToString.Trim.ToUpper
                            strInstCd = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap.Item("INST TYPE")).ToString.Trim.ToUpper
                        End If
                        ' Unlike the message path, the loop does not stop or delete; the last
                        ' candidate matching the key wins.
                        Dim astrMatchingOrdNumIndexes() As Integer = ctlInheritedList.FindTextMatchsInRange(pstrOrdNum, 0, mintExOrderNoIndex, False)
                        Dim strExchangeID As String
                        Dim strSegment As String
                        Dim strSymbol As String
                        For index As Integer = 0 To astrMatchingOrdNumIndexes.Length - 1

                            strExchangeID = ctlInheritedList.GetItemAt(astrMatchingOrdNumIndexes(index), mintExchangeIndex).Trim.ToUpper
                            strSegment = ctlInheritedList.GetItemAt(astrMatchingOrdNumIndexes(index), mintSegmentIndex).Trim.ToUpper
                            strSymbol = ctlInheritedList.GetItemAt(astrMatchingOrdNumIndexes(index), mintInstrumentIndex).Trim.ToUpper
                            If strExchId = strExchangeID AndAlso strSement = strSegment AndAlso strInstCd = strSymbol Then
                                blnOrderNumberFound = True
                                intSelItmIndx = CShort(astrMatchingOrdNumIndexes(index))
                            End If
                        Next

                        ' An empty order ID in field 30 makes the whole event do nothing,
                        ' including early-trade caching.
                        If lstrOrdNum.Length > 0 Then
                            If blnOrderNumberFound Then
                                If ctlInheritedList.GetItemCount > 0 Then
                                    If CDbl(pobjTradeRecordHelper.getField(0, 1)) = TRADE_CONFIRMATION Then
                                        Dim strTotalOrderValue As String = ""
                                        strTotalOrderValue = CStr(mdmlTotalOrderValue)
                                        Dim strTradeValue As String = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap.Item("VALUE"))
                                        ' Quantity handling needs a pending-quantity column;
                                        ' without one a trade changes nothing, not even the
                                        ' status-bar labels.
                                        If mintPendingQtyColumnIndex > -1 Then
                                            Dim strPendingQty As String = ctlInheritedList.GetItemAt(intSelItmIndx, mintPendingQtyColumnIndex)
                                            Dim strQty As String = ctlInheritedList.GetItemAt(intSelItmIndx, mintQtyColumnIndex)
                                            Dim strTradeQty As String = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap.Item("QTY"))
                                            ' A partial fill keeps the row with reduced pending
                                            ' quantity; a fill that uses up the rest removes it.
                                            ' E.g. pending 500 with a trade of 200 leaves 300,
                                            ' while a trade of 500 or more removes the row. CInt
                                            ' throws on a non-numeric cell, and the trade path's
                                            ' Catch logs it.
                                            If CInt(strPendingQty) - CInt(strTradeQty) > 0 Then
                                                ctlInheritedList.SuspendLayout()
                                                ctlInheritedList.BeginUpdate()
                                                Try
                                                    ctlInheritedList.SetModifiedValueToRecord(CStr(CInt(strPendingQty) - CInt(strTradeQty)), intSelItmIndx, mintPendingQtyColumnIndex, False, True)
                                                    ' Column 0 is rewritten with the order ID from field
                                                    ' 30.
                                                    ctlInheritedList.SetModifiedValueToRecord(lstrOrdNum, intSelItmIndx, 0, False, True)
                                                    Dim strTotalPendingQty As String = CStr(mlngTotalPendingQty)
                                                    ' Total pending quantity is cut by the traded
                                                    ' quantity and floored at 0, e.g. 800 - 200 gives
                                                    ' 600, while 150 - 200 gives 0.
                                                    If strTotalPendingQty.Trim.Length > 0 AndAlso IsNumeric(strTotalPendingQty) Then
                                                        strTotalPendingQty = CStr(CInt(strTotalPendingQty) - CInt(strTradeQty))
                                                        If CDbl(strTotalPendingQty) > 0 Then
                                                            mlngTotalPendingQty = CLng(strTotalPendingQty)
                                                        Else
                                                            mlngTotalPendingQty = 0
                                                        End If
                                                    End If
                                                    If strTotalOrderValue.Trim.Length > 0 AndAlso IsNumeric(strTotalOrderValue) AndAlso strTradeValue.Trim.Length > 0 AndAlso IsNumeric(strTradeValue) Then
                                                        ' Both values are subtracted as Decimal, so
                                                        ' fractions are kept. For example 1000.4 - 250.6
                                                        ' becomes 749.8.
                                                        strTotalOrderValue = CStr(CDec(strTotalOrderValue) - CDec(strTradeValue))
                                                        If CDbl(strTotalOrderValue) > 0 Then
                                                            mdmlTotalOrderValue = CDec(strTotalOrderValue)
                                                        ElseIf CDbl(strTotalOrderValue) < 0 Then
                                                            ' A negative difference sets the total to zero.
                                                            mdmlTotalOrderValue = 0
                                                        Else
                                                            mdmlTotalOrderValue = 0
                                                        End If
                                                    End If
                                                    ctlInheritedList.RefreshRow(intSelItmIndx)
                                                Catch ex As Exception
                                                    Logger.WriteLog("Error in order book while changing Pending Quantity." & ex.Message)
                                                    Logger.WriteLog("Error in order book while changing Pending Quantity." & ex.StackTrace)
                                                End Try
                                                ctlInheritedList.ResumeLayout()
                                                ctlInheritedList.EndUpdate()
                                            Else
                                                ctlInheritedList.SuspendLayout()
                                                ctlInheritedList.BeginUpdate()
                                                Try
                                                    ' DecrementRecordCount is called before
                                                    ' RemoveObjectAt, as in the removal on the message
                                                    ' path.
                                                    ctlInheritedList.DecrementRecordCount()
                                                    ctlInheritedList.RemoveObjectAt(intSelItmIndx)
                                                    Dim strTotalPendingQty As String = CStr(mlngTotalPendingQty)
                                                    If strTotalPendingQty.Trim.Length > 0 AndAlso IsNumeric(strTotalPendingQty) Then
                                                        strTotalPendingQty = CStr(CInt(strTotalPendingQty) - CInt(strTradeQty))
                                                        If CDbl(strTotalPendingQty) > 0 Then
                                                            mlngTotalPendingQty = CLng(strTotalPendingQty)
                                                        Else
                                                            mlngTotalPendingQty = 0
                                                        End If
                                                    End If
                                                    ' Full fill: the row's whole quantity, read before
                                                    ' removal, also comes off the total quantity, e.g.
                                                    ' total 1000 and row 400 give 600.
                                                    Dim strTotalQty As String = CStr(mlngTotalQty)
                                                    If strTotalQty.Trim.Length > 0 AndAlso IsNumeric(strTotalQty) Then
                                                        ' Subtracted as Double and stored with CLng, which
                                                        ' rounds to the nearest whole number; results of 0
                                                        ' or less give 0.
                                                        strTotalQty = CStr(CDbl(strTotalQty) - CDbl(strQty))
                                                        If CDbl(strTotalQty) > 0 Then
                                                            mlngTotalQty = CLng(strTotalQty)
                                                        Else
                                                            mlngTotalQty = 0
                                                        End If
                                                    End If
                                                    ' Value comes off by the trade's value, not the
                                                    ' row's value, and is floored at 0.
                                                    If strTotalOrderValue.Trim.Length > 0 AndAlso IsNumeric(strTotalOrderValue) AndAlso strTradeValue.Trim.Length > 0 AndAlso IsNumeric(strTradeValue) Then
                                                        strTotalOrderValue = CStr(CDec(strTotalOrderValue) - CDec(strTradeValue))
                                                        If CDbl(strTotalOrderValue) > 0 Then
                                                            mdmlTotalOrderValue = CDec(strTotalOrderValue)
                                                        Else
                                                            mdmlTotalOrderValue = 0
                                                        End If
                                                    End If
                                                Catch ex As Exception
                                                    Logger.WriteLog("Error in UpdatereqOrdEntry while updating record." & ex.Message)
                                                    Logger.WriteLog("Error in UpdatereqOrdEntry while updating record." & ex.StackTrace)
                                                End Try
                                                ctlInheritedList.ResumeLayout()
                                                ctlInheritedList.EndUpdate()
                                                ' Row 0 is reselected when rows remain.
                                                If ctlInheritedList.GetItemCount > 0 Then
                                                    ctlInheritedList.SetFocusNSelection(0, True)
                                                End If
                                            End If
                                            ' Labels are refreshed from the running totals after
                                            ' either branch.
                                            sbarTotal.Text = "Tot.Ords.= " & ctlInheritedList.GetItemCount
                                            sbpQty.Text = "Tot.Qty = " & mlngTotalQty
                                            sbpPendingQty.Text = "Tot.Pen.Qty = " & mlngTotalPendingQty
                                            sbpValue.Text = "Tot.Ord.Val = " & mdmlTotalOrderValue
                                        End If
                                    ElseIf CDbl(pobjTradeRecordHelper.getField(0, 1)) = ON_STOP_NOTIFICATION Then
                                        ' A stop notification turns the row into a normal order:
                                        ' book type 'Normal', trigger price '0.00' and the order
                                        ' ID from field 30, each written only when its column
                                        ' exists. Totals are not touched.
                                        If mintBookTypeIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord("Normal", intSelItmIndx, mintBookTypeIndex, False, True)
                                        End If
                                        If mintTriggerPrgIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord("0.00", intSelItmIndx, mintTriggerPrgIndex, False, True)
                                        End If
                                        If mintOrderIDIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, 30), intSelItmIndx, mintOrderIDIndex, False, True)
                                        End If
                                        ctlInheritedList.RefreshRow(intSelItmIndx)
                                    ElseIf CDbl(pobjTradeRecordHelper.getField(0, 1)) = ORDER_PRICE_CONFIRMATION Then
                                        ' The old value is read before it is overwritten because
                                        ' the running total needs it; a missing or non-numeric old
                                        ' value counts as 0.
                                        Dim strOldValue As String = If(mintValueColumnIndex > -1, ctlInheritedList.GetItemAt(intSelItmIndx, mintValueColumnIndex), "")
                                        If mintOrderIDIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap.Item("OEID".ToUpper)), intSelItmIndx, mintOrderIDIndex, False, True)
                                        End If
                                        If mintPriceIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap.Item("Price".ToUpper)), intSelItmIndx, mintPriceIndex, False, True)
                                        End If
                                        If mintValueColumnIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap.Item("Value".ToUpper)), intSelItmIndx, mintValueColumnIndex, False, True)
                                        End If
                                        ctlInheritedList.RefreshRow(intSelItmIndx)
                                        ' The confirmation's Value replaces the row's old value in the running total.
                                        mdmlTotalOrderValue = CDec(CDbl(mdmlTotalOrderValue) - If(IsNumeric(strOldValue), CDbl(strOldValue), 0) + CDbl(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap.Item("Value".ToUpper))))
                                        ' Worked example for the total above: 10000 - 2500 + 3000
                                        ' gives 10500. A non-numeric new Value makes CDbl throw
                                        ' after the row cells have already changed, and the trade
                                        ' path's Catch logs it.
                                        sbpValue.Text = "Tot.Ord.Val = " & mdmlTotalOrderValue.ToString
                                    End If
                                End If
                            Else
                                ' No matching row yet: a trade confirmation that passes
                                ' checkForFilterTradeBook is parked as an early trade, to be
                                ' replayed when the message for its order arrives.
                                If CDbl(pobjTradeRecordHelper.getField(0, 1)) = TRADE_CONFIRMATION AndAlso checkForFilterTradeBook(pobjTradeRecordHelper) Then
                                    Dim objStrBuilder As New System.Text.StringBuilder
                                    objStrBuilder.Append(pstrOrdNum.Trim)
                                    objStrBuilder.Append("^")
                                    objStrBuilder.Append(gobjUtilityEMS.GetExchangeId(strExchId))
                                    objStrBuilder.Append("^")
                                    ' Market ID is derived from the segment ID and instrument, and
                                    ' the token comes from field 5 of the trade.
                                    objStrBuilder.Append(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(strSement), strInstCd))
                                    objStrBuilder.Append("^")
                                    objStrBuilder.Append(pobjTradeRecordHelper.getField(0, 5))
                                    Logger.WriteLog("We have a Early Trade with us." & objStrBuilder.ToString)
                                    ' Only the first trade per key is kept; another trade with the
                                    ' same key before the order arrives is not cached.
                                    If Not mobjEarlyTrades.ContainsKey(objStrBuilder.ToString) Then
                                        Logger.WriteLog("Adding Early Trade to the Cache.")
                                        mobjEarlyTrades.Add(objStrBuilder.ToString, pobjTradeRecordHelper)
                                    End If
                                End If
                            End If

                        End If
                    Catch ex As Exception
                        ' Errors anywhere in the trade path, including conversions of non-numeric
                        ' fields, are logged here, and the grid keeps whatever changes were
                        ' already made.
                        Logger.WriteLog("Error in UpdateReqOrdEntry while applying a trade." & ex.Message)
                        Logger.WriteLog("Error in UpdateReqOrdEntry while applying a trade." & ex.StackTrace)
                    End Try
                End If
            End SyncLock
        Catch ex As Exception
            ' Last resort for failures outside the inner handlers, such as parsing the message or
            ' the early-trade lookup.
            Logger.WriteLog("Error in UpdateReqOrdEntry." & ex.Message)
            Logger.WriteLog("Error in UpdateReqOrdEntry." & ex.StackTrace)
        End Try
    End Sub
#End Region

End Class
