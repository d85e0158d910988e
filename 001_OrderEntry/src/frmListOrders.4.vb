' Applies live order-book changes to the list held in ctlInheritedList. One method takes either a
' raw order message or an already parsed trade, stop or price record, and inserts, updates or
' removes the matching row. Rows are matched first on the exchange order number and then on
' exchange, segment and instrument. The running totals mlngTotalQty, mlngTotalPendingQty and
' mdmlTotalOrderValue are kept in step through CalculateTotals or direct arithmetic. Trades that
' arrive before their order row are held in mobjEarlyTrades and replayed by a recursive call once
' the order message has been applied. All work runs under a lock on the list, and failures are
' logged or swallowed rather than raised.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Text
Imports System.Linq
Imports System.Windows.Forms
Imports GUI

Imports Constants
Imports RecordSplitter

Imports Utilities
Imports Infrastructure

Imports My.Resources

Imports FasTradeListview
#End Region

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Takes either pstrMessage, a raw order message whose order data is record 5, or
    ''' pobjTradeRecordHelper, a parsed trade, stop or price record. A non-Nothing helper selects
    ''' the trade path, and pstrMessage is then only passed on to UpdateInMemoryHashOnAutoRefresh.
    ''' pstrOrdNum is matched against the exchange order number column, and pstrOrdTrnsCd picks the
    ''' confirmation type. Returning early from inside the lock skips the closing log line and the
    ''' early-trade replay.
    ''' </summary>
    Private Sub UpdateReqOrdEntry(ByVal pstrMessage As String, ByVal pstrOrdNum As String, Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjTradeRecordHelper As RecordHelper = Nothing)
        ' Any exception that escapes the inner handlers ends here silently, and the closing log
        ' line is then not written.
        Try
            'Freeze the Order Book while updating
            SyncLock ctlInheritedList

                ' Row index of the matched order; Integer indexes from the list are narrowed into
                ' this Short.
                Dim shrItemPos As Short
                ' Set when a row with the same order number, exchange, segment and instrument was
                ' found and left in place to be updated.
                Dim lblnRecFound As Boolean
                Dim lstrOrderId As String
                Dim lobjListViewItem As ListViewItem = Nothing
                Dim lobjRecordHelper As RecordHelper
                Dim lstrPendingValue As String
                Dim lstrExch As String
                Dim lstrInstr As String
                Dim lstrSeg As String
                Dim llintFoundLoop As Integer
                ' Row indexes returned by FindTextMatchsInRange. When several rows match, the last
                ' one checked decides shrItemPos and the flags.
                Dim larrFoundIndexes As Integer()
                ' True when this call removed the matched row so that it can be inserted again at
                ' its sorted position. It lets that insert through even when gbLtdMsgSend blocks
                ' other inserts.
                Dim lblnSkip1 As Boolean
                Dim lstrLbl1Exch As String
                Dim lstrLbl1Seg As String
                Dim lstrLbl1Instr As String

                Dim lstrExchange As String
                Dim lstrSegment As String
                Dim lstrInstrumentType As String
                Dim lstrTempExchange As String
                Dim lstrTempSegment As String
                Dim lstrTempInstrumentType As String

                Dim lstrCurrentPendingQty As String
                Dim lstrCurrentOrderQty As String
                Dim lstrCurrentPendingWtgQty As String
                ' Set when gbLtdMsgSend suppresses the insert, so that the totals for the missing
                ' row are not added afterwards.
                Dim lblnRowNotInserted As Boolean = False

                Logger.WriteLog("In UpdateReqOrdEntry : " + pstrOrdNum.ToString())
                lblnRecFound = False

                ' No parsed record means pstrMessage is a raw order message; otherwise the trade
                ' path further below handles pobjTradeRecordHelper.
                If pobjTradeRecordHelper Is Nothing Then
                    ' The order's own data sits at record 5 of this helper, and every lookup,
                    ' insert and update below uses that index.
                    lobjRecordHelper = New RecordHelper(pstrMessage)
                    'Incase Of ClubOrder Message With Out TotalLine in Pending Type
                    If Not lobjRecordHelper.getField(0, 0) = 1 Then ' Eg For '1|8|999|11' Or '1|1|1'
                        ' A message with fewer than five records changes nothing in the list; only
                        ' the early-trade check after this block is reached.
                        If lobjRecordHelper.numberOfRecords >= 5 Then
                            ' An empty book that receives anything other than a cancellation or
                            ' modification confirmation takes the whole message as its content.
                            ' Cancellations and modifications go to the row-matching branch, where
                            ' an empty book simply finds no row.
                            If ctlInheritedList.GetItemCount() = 0 AndAlso pstrOrdTrnsCd <> StockConstants.ORDER_CANCELLATION_CONFIRMATION AndAlso pstrOrdTrnsCd <> StockConstants.ORDER_MODIFICATION_CONFIRMATION Then
                                ' With the ZALRORO flags set, the order row is listed with no totals
                                ' row (its header names row 0 as one), as a Refresh lists it, and the
                                ' totals are summed from it. Otherwise the message's own last record
                                ' is used as the total line.
                                If gblnZALROROSelf OrElse gblnZALROROAll Then
                                    ' Header field 4 is changed before the message is handed to
                                    ' the list, so the list reads the altered header.
                                    lobjRecordHelper.setField(0, 4, -1)
                                    ctlInheritedList.SetMessageForOrderBook(lobjRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                    ' The column positions are refreshed from the newly loaded
                                    ' layout before ReCalculateTotals runs over the rows.
                                    InitializeColumnIndexes()
                                    ReCalculateTotals()
                                Else
                                    ' The total line is parsed only when the message has more than
                                    ' five records. With exactly five, the stored totals keep
                                    ' their previous values.
                                    If lobjRecordHelper.records.Length > 5 Then    ' CODE TO UPDATE TOTAL LINE
                                        Try
                                            Dim Totaltempstring As String
                                            Dim oTempREcordHelper As RecordHelper

                                            ' Builds a small message from the text after the last
                                            ' '~' separator, which is the message's final record,
                                            ' padded with separators. The code then reads that
                                            ' record from index 2 of the helper built from it.
                                            ' Example: for 'A~B~T' the substring is '~T' and the
                                            ' built text is '~~T~~~'.
                                            Totaltempstring = "~" & pstrMessage.Substring(pstrMessage.LastIndexOf("~"), pstrMessage.Length - pstrMessage.LastIndexOf("~")) & "~~~"
                                            oTempREcordHelper = New RecordHelper(Totaltempstring)
                                            ' Record 1 is taken from the full message, so the name
                                            ' lookups below see the same record 1 as the full
                                            ' message. The final record is copied to index 5,
                                            ' which is the index those lookups read.
                                            oTempREcordHelper.records(1) = lobjRecordHelper.getRecord(1)
                                            oTempREcordHelper.records(5) = oTempREcordHelper.records(2)
                                            ' Each total falls back to 0 when its named field is
                                            ' empty. If parsing fails, the empty Catch below
                                            ' leaves all three totals unchanged, and the book is
                                            ' loaded anyway.
                                            mlngTotalQty = IIf(oTempREcordHelper.getFieldByName(5, "Qty", 1) <> "", oTempREcordHelper.getFieldByName(5, "Qty", 1), 0)
                                            mlngTotalPendingQty = IIf(oTempREcordHelper.getFieldByName(5, "Pending Qty", 1) <> "", oTempREcordHelper.getFieldByName(5, "Pending Qty", 1), 0)
                                            mdmlTotalOrderValue = IIf(oTempREcordHelper.getFieldByName(5, "Value", 1) <> "", oTempREcordHelper.getFieldByName(5, "Value", 1), 0)
                                        Catch lobjexception As Exception

                                        End Try
                                    End If
                                    ' The list is filled from the full parsed message only after
                                    ' the totals have been taken from its last record.
                                    ctlInheritedList.SetMessageForOrderBook(lobjRecordHelper, glstRemarksColl, mstrInternalRemarks)

                                    'Fixed R2-923
                                    'ClubEntry for a Trader is Not Removed. '8'order at the End

                                    If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR Then
                                        ' AndAlso binds tighter than OrElse. Together with the
                                        ' outer check, this runs only for non-administrators whose
                                        ' admin menu is off or who have gbAllInMemory set. Every
                                        ' later call to UpdateInMemoryHashOnAutoRefresh is guarded
                                        ' by the same combined condition.
                                        If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True Then
                                            UpdateInMemoryHashOnAutoRefresh(pstrMessage, False, Nothing, "")
                                        End If
                                    End If

                                    'To Adjust AvgPrc Rates Based on Sequrity
                                    AdjustAvgPrcDecimal()
                                End If
                                ' Runs after either way of loading an empty book, the ZALRORO one
                                ' and the total-line one.
                                GetLablelNSetFocus(Nothing)
                            Else
                                'ClubEntry total line is Not Removed from the order book as by the time update entry request comes to client server from server ,the total line entry is deleted from the server side
                                '------------------------
                                If ctlInheritedList.GetItemCount = 1 AndAlso (ctlInheritedList.GetItemAt(0, 0) Is Nothing OrElse ctlInheritedList.GetItemAt(0, 0).Length = 0) Then
                                    lobjRecordHelper = New RecordHelper(pstrMessage)
                                    '1084076 - If the order is successfully cancelled and we get only the total line from server to remove the order from OB.
                                    If pstrOrdTrnsCd = StockConstants.ORDER_CANCELLATION_CONFIRMATION AndAlso lobjRecordHelper.getField(5, 0).Trim.Length = 0 Then
                                        Logger.WriteLog("Error while trying to remove an order entry on cancellation confirmation as the total line was not present.")
                                        Exit Sub
                                    End If
                                    ' The book is loaded twice: first from the message as
                                    ' received, then from a copy that carries an extra blank
                                    ' record at index 6.
                                    ctlInheritedList.SetMessageForOrderBook(lobjRecordHelper, glstRemarksColl, mstrInternalRemarks)

                                    ' ConstructBlankRecord builds the extra record from the helper
                                    ' just loaded. Header fields 2 and 4 are then set to 2 and 1,
                                    ' unlike the -1 used for the ZALRORO load.
                                    lobjRecordHelper = New RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRecordHelper))
                                    lobjRecordHelper.setField(0, 2, 2)
                                    lobjRecordHelper.setField(0, 4, 1)
                                    ' Record 6 takes the order's Qty, Pending Qty and Value from
                                    ' record 5. The column indexes used here come from the last
                                    ' InitializeColumnIndexes call, which runs again after the
                                    ' second load.
                                    lobjRecordHelper.setField(6, mintQtyColumnIndex, lobjRecordHelper.getField(5, mintQtyColumnIndex))
                                    lobjRecordHelper.setField(6, mintPendingQtyColumnIndex, lobjRecordHelper.getField(5, mintPendingQtyColumnIndex))
                                    lobjRecordHelper.setField(6, mintValueColumnIndex, lobjRecordHelper.getField(5, mintValueColumnIndex))
                                    ctlInheritedList.SetMessageForOrderBook(lobjRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                    InitializeColumnIndexes()
                                    GetLablelNSetFocus(Nothing)
                                    Logger.WriteLog("In ElseIF Record Count : " + ctlInheritedList.GetItemCount.ToString())
                                Else
                                    ' An empty order id in record 5 marks the message as removing
                                    ' the order; a non-empty one means insert or update.
                                    lstrOrderId = lobjRecordHelper.getField(5, mintOrderIDIndex)
                                    Try
                                        'Check if the record already exists or not
                                        shrItemPos = 0
                                        lblnSkip1 = False
                                        ' Returns the indexes of rows whose exchange order number
                                        ' column equals pstrOrdNum. One order number can sit on
                                        ' several rows, so each is then checked on exchange,
                                        ' segment and instrument.
                                        larrFoundIndexes = ctlInheritedList.FindTextMatchsInRange(pstrOrdNum, 0, mintExOrderNoIndex, False)
                                        lstrLbl1Exch = ""
                                        lstrLbl1Seg = ""
                                        lstrLbl1Instr = ""
                                        For llintFoundLoop = 0 To larrFoundIndexes.Length - 1
                                            ' A column missing from the layout (index below 0)
                                            ' leaves both sides of its comparison as empty
                                            ' strings, so it never blocks a match.
                                            If mintExchangeIndex >= 0 Then 'This is to remove PDB Data Coming in already despite Exchange Selected 
                                                lstrLbl1Exch = ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintExchangeIndex)
                                            End If
                                            If mintSegmentIndex >= 0 Then 'This is to remove PDB Data Coming in already despite Exchange Selected 
                                                lstrLbl1Seg = ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintSegmentIndex)
                                            End If
                                            ' For REPO market rows the repo type column stands in
                                            ' for the instrument. When that column's index is 0 or
                                            ' below, the value compared is empty.
                                            If ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintMarketIndex) = General.MKT_REPO Then
                                                If mintRepoTypeColumnIndex <= 0 Then lstrLbl1Instr = "" Else lstrLbl1Instr = ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintRepoTypeColumnIndex) 'To identify UNDERWRITING Orders of FasTrade
                                            Else
                                                If mintInstrumentIndex >= 0 Then 'Conditional Check on Instr is Imp as in Commodity there will be no instruments
                                                    lstrLbl1Instr = ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintInstrumentIndex)
                                                End If
                                            End If
                                            lstrExch = ""
                                            lstrSeg = ""
                                            lstrInstr = ""
                                            ' The message side is read from record 5 with the same
                                            ' column indexes and trimmed and upper-cased, as the
                                            ' row side is, so the comparison ignores case and
                                            ' padding.
                                            If mintExchangeIndex >= 0 Then lstrExch = lobjRecordHelper.records(5)(mintExchangeIndex).ToString().Trim.ToUpper()
                                            If mintSegmentIndex >= 0 Then lstrSeg = lobjRecordHelper.records(5)(mintSegmentIndex).ToString().Trim.ToUpper()
                                            If mintInstrumentIndex >= 0 Then lstrInstr = lobjRecordHelper.records(5)(mintInstrumentIndex).ToString().Trim.ToUpper()
                                            'Checking if the exchange,segment and instrument type is same or not. stopping flicker to avid blinking effect
                                            If lstrLbl1Exch.Trim.ToUpper() = lstrExch AndAlso lstrLbl1Seg.Trim.ToUpper() = lstrSeg AndAlso lstrLbl1Instr.Trim.ToUpper() = lstrInstr Then
                                                ' A match records its position, and the loop
                                                ' continues, so the last matching row is the one
                                                ' used afterwards.
                                                shrItemPos = CType(larrFoundIndexes(llintFoundLoop), Short)

                                                ' A match at row 0, or any match when the order id
                                                ' is empty, is kept in place and marked found; row 0
                                                ' is never removed here.
                                                If lstrOrderId.Length > 0 AndAlso shrItemPos > 0 Then
                                                    ' With gblnRowSelectionChangeOnAutoRefresh set, the
                                                    ' old row's totals are taken out and the row is
                                                    ' removed, so that it is inserted again below at the
                                                    ' position the list's sort gives it.
                                                    If gblnRowSelectionChangeOnAutoRefresh Then
                                                        CalculateTotals(shrItemPos, True)
                                                        ctlInheritedList.RemoveObjectAt(shrItemPos)
                                                        lblnRecFound = False
                                                        lblnSkip1 = True
                                                    Else
                                                        lblnRecFound = True
                                                        lblnSkip1 = False
                                                    End If
                                                Else
                                                    lblnRecFound = True
                                                    lblnSkip1 = False
                                                End If
                                                Logger.WriteLog("Record Found at : " & shrItemPos & " : OrderId : " & lstrOrderId)
                                            Else
                                                Logger.WriteLog("Record Not Found : Exch:" + lstrLbl1Exch.ToString() + "," + lstrExch + " ;Seg:" + lstrLbl1Seg.ToString() + "," + lstrSeg + " ;Instr." + lstrLbl1Instr.ToString() + "," + lstrInstr + " ;OrdId " + lstrOrderId)
                                            End If
                                        Next llintFoundLoop

                                        If lstrOrderId.Length > 0 Then
                                            If lblnRecFound Then
                                                ' CalculateTotals is called with True while the row
                                                ' still holds its old values, as it is just before a
                                                ' row is removed. It is called with False after the
                                                ' update further below, so the totals move from the
                                                ' old figures to the new. Example: a quantity
                                                ' changed from 100 to 150 is seen as 100 by the
                                                ' first call and 150 by the second.
                                                CalculateTotals(shrItemPos, True)
                                                ' If the book is empty at this point, the whole
                                                ' message becomes its content and the method returns
                                                ' at once. This skips the False totals call, the
                                                ' in-memory update and the early-trade replay.
                                                If ctlInheritedList.GetItemCount = 0 Then
                                                    ctlInheritedList.SetMessageForOrderBook(lobjRecordHelper, glstRemarksColl, mstrInternalRemarks)
                                                    Logger.WriteLog("Update: SetMessageForOrderBook lblnRecFound :" & lblnRecFound)
                                                    'R2-574
                                                    GetLablelNSetFocus(Nothing)
                                                    Exit Sub
                                                Else
                                                    'To avoid Flickerin of screen
                                                    ctlInheritedList.stopFlicker = True
                                                    ' Layout and painting stay suspended while the row's
                                                    ' cells are overwritten in place. The Try swallows
                                                    ' errors, so EndUpdate and ResumeLayout after it are
                                                    ' still reached.
                                                    ctlInheritedList.SuspendLayout()
                                                    ctlInheritedList.BeginUpdate()
                                                    Try
                                                        Logger.WriteLog("Update: B4SetModifiedValueToRecord pos: " & shrItemPos & "Record " & lobjRecordHelper.ToString())
                                                        ' Writes the message's record 5 values into the
                                                        ' existing row at shrItemPos; RefreshRow then
                                                        ' repaints just that row.
                                                        ctlInheritedList.SetModifiedValueToRecord(lobjRecordHelper, shrItemPos)
                                                        Logger.WriteLog("Update: AfterSetModifiedValueToRecord ")
                                                        ctlInheritedList.RefreshRow(shrItemPos)
                                                        If gblnRowSelectionChangeOnAutoRefresh Then
                                                            If ctlInheritedList.GetItemCount() > 0 Then 'Only resets if the last item is removed by another user
                                                                ctlInheritedList.CheckSetNRemoveFocusNSelection(shrItemPos, ctlInheritedList.SelectedIndices)
                                                            End If
                                                        End If
                                                    Catch lobjEx As Exception
                                                    End Try
                                                End If
                                                ' Closes the BeginUpdate and SuspendLayout opened
                                                ' for the in-place update.
                                                ctlInheritedList.EndUpdate()
                                                ctlInheritedList.ResumeLayout(True)
                                            Else
                                                Logger.WriteLog("1.(lblnRecFound = False)Record Position : " & shrItemPos & " : OrderId : " & lstrOrderId & " : GetCount : " & ctlInheritedList.GetItemCount)
                                                ctlInheritedList.SuspendLayout()
                                                ctlInheritedList.BeginUpdate()
                                                Try
                                                    If Not gbLtdMsgSend Then
                                                        ' Without gbLtdMsgSend, every order not already in
                                                        ' the book is inserted from record 5.
                                                        ctlInheritedList.insertItem(lobjRecordHelper, 5, Nothing)
                                                        Logger.WriteLog("Update: gbLtdMsgSend = False : AfterInsert")
                                                    Else
                                                        ' With gbLtdMsgSend on, only an order entry
                                                        ' confirmation, or a row this call has just removed,
                                                        ' is inserted. Any other message for an order
                                                        ' missing from the book is dropped, and
                                                        ' lblnRowNotInserted keeps its totals out.
                                                        If pstrOrdTrnsCd = StockConstants.ORDER_ENTRY_CONFIRMATION OrElse (gblnRowSelectionChangeOnAutoRefresh AndAlso shrItemPos > 0 AndAlso lblnSkip1 = True) Then
                                                            ctlInheritedList.insertItem(lobjRecordHelper, 5, Nothing)
                                                            Logger.WriteLog("Update: AfterInsert: Record " & lobjRecordHelper.GetActualData)
                                                        Else
                                                            Logger.WriteLog("Update: If pstrOrdTrnsCd = Constants.StockConstants.ORDER_ENTRY_CONFIRMATION " & lobjRecordHelper.GetActualData)
                                                            lblnRowNotInserted = True
                                                        End If
                                                    End If
                                                    ' The following CalculateTotals and selection calls
                                                    ' work on the new row, where the book's sort put it.
                                                    shrItemPos = Enumerable.Range(0, ctlInheritedList.GetItemCount).FirstOrDefault(Function(i) ctlInheritedList.GetItemAt(i, mintOrderIDIndex) = lstrOrderId)
                                                    If gblnRowSelectionChangeOnAutoRefresh Then
                                                        If ctlInheritedList.SelectedIndices.Count > 0 Then
                                                            ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(shrItemPos, ctlInheritedList.SelectedIndices)
                                                        Else
                                                            ' With nothing selected, the first row is selected.
                                                            ctlInheritedList.SetFocusNSelection(0, True)
                                                        End If
                                                    Else
                                                        ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex + 1, ctlInheritedList.SelectedIndices)
                                                    End If
                                                Catch lobjEx As Exception
                                                    ' An insert failure is only logged. EndUpdate and
                                                    ' ResumeLayout still run, and so does the totals
                                                    ' call unless the insert was suppressed.
                                                    Logger.WriteLog("Error in UpdateReqOrdEntry while inserting a new order." & lobjEx.Message)
                                                    Logger.WriteLog("Error in UpdateReqOrdEntry while inserting a new order." & lobjEx.StackTrace)
                                                End Try
                                                ctlInheritedList.EndUpdate()
                                                ctlInheritedList.ResumeLayout(True)
                                            End If
                                            ' Adds the new or updated row's figures to the totals.
                                            ' For an updated row this completes the pair started
                                            ' by the earlier True call.
                                            If Not lblnRowNotInserted Then CalculateTotals(shrItemPos, False)
                                            'Fixed R2-923
                                            'ClubEntry for a Trader is Not Removed. '8'order at the End
                                            If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True) Then
                                                UpdateInMemoryHashOnAutoRefresh(pstrMessage, False, Nothing, "")
                                            Else
                                                Logger.WriteLog("ELSE part of  UpdateInMemoryHashOnAutoRefresh(pstrMessage)")
                                            End If

                                            'To Adjust AvgPrc Rates Based on Sequrity
                                            AdjustAvgPrcDecimal()
                                        Else
                                            ' A removal message for a found row: totals are taken
                                            ' out while the row still exists, then the record
                                            ' count is decremented and the row is removed.
                                            If lblnRecFound Then
                                                If ctlInheritedList.GetItemCount() > 0 Then
                                                    Try
                                                        If ctlInheritedList.GetItemCount() > 0 Then
                                                            CalculateTotals(shrItemPos, True)
                                                        End If
                                                        ctlInheritedList.DecrementRecordCount()
                                                        ctlInheritedList.RemoveObjectAt(shrItemPos)
                                                        If ctlInheritedList.GetItemCount() = 0 Then
                                                            ' An emptied book also clears the status strip.
                                                            ClearOrderStatusStrip()
                                                        Else
                                                            If gblnRowSelectionChangeOnAutoRefresh Then
                                                                ctlInheritedList.SetFocusNSelection(0, True)
                                                            ElseIf shrItemPos > ctlInheritedList.SelectedIndex Then 'Row below Selected Row     
                                                                ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex, ctlInheritedList.SelectedIndices)
                                                            Else 'RowAbove Selected Row
                                                                ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex - 1, ctlInheritedList.SelectedIndices)
                                                            End If
                                                        End If

                                                        If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True) Then
                                                            ' For a removal, True and pstrOrdTrnsCd are passed
                                                            ' on; the insert and update calls pass False and an
                                                            ' empty code.
                                                            UpdateInMemoryHashOnAutoRefresh(pstrMessage, True, Nothing, pstrOrdTrnsCd)
                                                        Else
                                                            Logger.WriteLog("ELSE part of UpdateInMemoryHashOnAutoRefresh(pstrMessage) ")
                                                        End If
                                                    Catch lobjex As Exception
                                                        Logger.WriteLog("Error while removing order." & lobjex.Message)
                                                        Logger.WriteLog("Error while removing order." & lobjex.StackTrace)
                                                    End Try
                                                    ctlInheritedList.EndUpdate()
                                                    ctlInheritedList.ResumeLayout(True)
                                                Else
                                                    ' With an empty book there is no row to remove, so
                                                    ' the list is only repainted.
                                                    ctlInheritedList.Refresh()
                                                End If

                                            Else
                                                ' The in-memory update still runs for an order that
                                                ' is not shown in the book.
                                                Logger.WriteLog("Tried to cancel order but could not find Order Number " & pstrOrdNum)
                                                'Fixed R2-923
                                                'ClubEntry for a Trader is Not Removed. '8'order at the End
                                                If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR Then
                                                    If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True Then
                                                        UpdateInMemoryHashOnAutoRefresh(pstrMessage, True, Nothing, pstrOrdTrnsCd)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Catch lobjexception As Exception
                                        Logger.WriteLog("Error in UpdateReqOrdEntry.ELSE PART OF ctlInheritedList.GetItemCount = 0 " + lobjexception.Message)
                                    End Try

                                End If
                            End If
                        End If
                    End If
                    ''PATCH FOR THE EARLY TRADE COMING BEFORE THE REQUEST ENTRY ACKNOWLEDGEMENT.
                    If (Not mobjEarlyTrades Is Nothing AndAlso mobjEarlyTrades.Count > 0) Then
                        'OLD STYLE CACHE MATCHES OTHERWISE..
                        Dim lobjEarlyTCacheKey As StringBuilder = New StringBuilder()
                        ' Runs after the message has been applied, whichever branch was taken
                        ' above, unless that branch returned early. The key joins order number,
                        ' exchange id, market id and token with '^', built here from record 5.
                        ' Example: order 123, exchange id 1, market id 2 and token 500 give
                        ' '123^1^2^500'.
                        lobjEarlyTCacheKey.Append(pstrOrdNum.Trim())
                        lobjEarlyTCacheKey.Append("^")
                        lobjEarlyTCacheKey.Append(gobjUtilityEMS.GetExchangeId(lobjRecordHelper.getField(5, mintExchangeIndex)))
                        lobjEarlyTCacheKey.Append("^")
                        lobjEarlyTCacheKey.Append(gobjUtilityEMS.GetMarketID(lobjRecordHelper.getField(5, mintMarketIndex)))
                        lobjEarlyTCacheKey.Append("^")
                        lobjEarlyTCacheKey.Append(lobjRecordHelper.getField(5, mintTokenIndex))

                        If (mobjEarlyTrades.ContainsKey(lobjEarlyTCacheKey.ToString())) Then
                            Logger.WriteLog("Resolving Order with PreExisting Early Trade. " & lobjEarlyTCacheKey.ToString())
                            ' Replays the cached trade through the trade path of this same method.
                            ' SyncLock lets the same thread enter the lock again. The cache entry
                            ' is removed after the replay whether or not the replay found the row.
                            UpdateReqOrdEntry("", pstrOrdNum, "", mobjEarlyTrades(lobjEarlyTCacheKey.ToString()))
                            mobjEarlyTrades.Remove(lobjEarlyTCacheKey.ToString())
                        End If
                    End If
                Else
                    Dim blnUpdateLinkNTime As Boolean = True
                    Try
                        ' In a parsed trade, stop or price record, only the first record is read:
                        ' field 30 holds the order id and field 1 the message type.
                        lstrOrderId = pobjTradeRecordHelper.getField(0, 30)
                        lstrExchange = ""
                        lstrSegment = ""
                        lstrInstrumentType = ""

                        ' Where exchange, segment and instrument type sit depends on the type.
                        ' Trade confirmations use mobjTradeNameLocationMap; stop notifications use
                        ' fields 3 and 4 with the trade map for instrument type; price
                        ' confirmations use mobjOrderNameLocationMap. Any other type leaves all
                        ' three empty, so only rows with those three cells blank can match.
                        If pobjTradeRecordHelper.getField(0, 1) = StockConstants.TRADE_CONFIRMATION Then
                            lstrExchange = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("EXCH")).ToString.Trim.ToUpper
                            lstrSegment = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("SEGMENT")).ToString.Trim.ToUpper
                            lstrInstrumentType = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("INST TYPE")).ToString.Trim.ToUpper
                        ElseIf pobjTradeRecordHelper.getField(0, 1) = StockConstants.ON_STOP_NOTIFICATION Then
                            lstrExchange = pobjTradeRecordHelper.getField(0, 3).ToString.Trim.ToUpper
                            lstrSegment = pobjTradeRecordHelper.getField(0, 4).ToString.Trim.ToUpper
                            lstrInstrumentType = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("INST TYPE")).ToString.Trim.ToUpper
                        ElseIf pobjTradeRecordHelper.getField(0, 1) = StockConstants.ORDER_PRICE_CONFIRMATION Then
                            lstrExchange = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("EXCH")).ToString.Trim.ToUpper
                            lstrSegment = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("SEGMENT")).ToString.Trim.ToUpper
                            lstrInstrumentType = pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("INST TYPE")).ToString.Trim.ToUpper
                        End If
                        ' Matches rows as the message path does, but the instrument column is
                        ' compared for every market, REPO included, and the last matching row
                        ' wins.
                        larrFoundIndexes = ctlInheritedList.FindTextMatchsInRange(pstrOrdNum, 0, mintExOrderNoIndex, False)
                        For llintFoundLoop = 0 To larrFoundIndexes.Length - 1
                            lstrTempExchange = ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintExchangeIndex).Trim.ToUpper()
                            lstrTempSegment = ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintSegmentIndex).Trim.ToUpper()
                            lstrTempInstrumentType = ctlInheritedList.GetItemAt(larrFoundIndexes(llintFoundLoop), mintInstrumentIndex).Trim.ToUpper()
                            If lstrExchange = lstrTempExchange AndAlso lstrSegment = lstrTempSegment AndAlso lstrInstrumentType = lstrTempInstrumentType Then
                                lblnRecFound = True
                                shrItemPos = larrFoundIndexes(llintFoundLoop)
                                Logger.WriteLog("In Trade Message Orderrow RecordFound ItemPosition : " & shrItemPos & "RecordFound : " & lblnRecFound)
                            End If
                        Next

                        ' A record with an empty order id changes nothing; the whole block below
                        ' is skipped.
                        If lstrOrderId.Length > 0 Then ' not Needed  
                            Logger.WriteLog("In Trade Message RecordFound : " & lblnRecFound)
                            If lblnRecFound Then
                                If ctlInheritedList.GetItemCount() > 0 Then
                                    Logger.WriteLog("In Trade Message OrderId > 0 And RecordFound  And ItemCount :" & ctlInheritedList.GetItemCount())
                                    If pobjTradeRecordHelper.getField(0, 1) = StockConstants.TRADE_CONFIRMATION Then
                                        Dim lstrPentingQty, lstrqty, lstrPendingWtg As String
                                        Dim lstrTradeQty, lstrTotalPendingQty, lstrTotalQty As String
                                        Dim lstrCurrentOrderValue As String

                                        lstrCurrentPendingQty = ""
                                        lstrqty = ""
                                        lstrTradeQty = ""
                                        lstrPendingWtg = ""
                                        lstrCurrentPendingWtgQty = ""
                                        lstrPendingValue = ""
                                        lstrCurrentOrderQty = ""
                                        lstrCurrentOrderValue = ""

                                        ' lstrCurrentOrderValue starts from the book's total
                                        ' value, not the row's, and the trade's VALUE field is
                                        ' what gets subtracted from it.
                                        lstrCurrentOrderValue = mdmlTotalOrderValue
                                        lstrPendingValue = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("VALUE"))

                                        ''''----------------START :- UPDATE REPO PENDING AMOUNT ----------------''''
                                        If mintRepoPendingAmtColumnIndex > -1 Then
                                            ' Updated before the pending quantity step, and
                                            ' independently of whether the book has a pending
                                            ' quantity column.
                                            UpdateRepoAmountColumn(shrItemPos, pobjTradeRecordHelper)
                                        End If

                                        ''''----------------START :- UPDATE PENDING QTY AND PENDING WAIT. QTY ----------------''''
                                        If mintPendingQtyColumnIndex > -1 Then
                                            lstrCurrentPendingQty = ctlInheritedList.GetItemAt(shrItemPos, mintPendingQtyColumnIndex) 'Pending Qty

                                            If mintQtyColumnIndex > -1 Then
                                                ' The order quantity is read now because a full fill
                                                ' removes the row before the total quantity is
                                                ' reduced by it.
                                                lstrCurrentOrderQty = ctlInheritedList.GetItemAt(shrItemPos, mintQtyColumnIndex) 'Order Qty
                                            End If
                                            ' The trade carries its traded quantity, the pending
                                            ' weight and the order's remaining pending quantity.
                                            ' The remaining quantity is written to the row as it
                                            ' is, not worked out from the row's old value.
                                            lstrTradeQty = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("QTY")) 'Trade Qty              
                                            lstrPendingWtg = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("PENDING WT."))
                                            lstrCurrentPendingWtgQty = pobjTradeRecordHelper.getField(0, mobjTradeNameLocationMap("PENDING QTY"))
                                            ' The remaining pending quantity, compared as a
                                            ' number, decides the outcome. Above 0 the order is
                                            ' partly filled and its row stays with new values;
                                            ' otherwise it is filled and its row is removed.
                                            If lstrCurrentPendingWtgQty > 0 Then
                                                ctlInheritedList.SuspendLayout()
                                                ctlInheritedList.BeginUpdate()

                                                If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True) Then
                                                    ' Called before the row changes, with False because
                                                    ' the order stays open.
                                                    UpdateInMemoryHashOnAutoRefresh(Nothing, False, pobjTradeRecordHelper, "")
                                                Else
                                                    Logger.WriteLog("ELSE PART OF  UpdateInMemoryHashOnAutoRefresh(Nothing, False, pobjTradeRecordHelper)")
                                                End If


                                                Try
                                                    ' Pending quantity, order id and pending weight are
                                                    ' overwritten on the matched row; its other cells
                                                    ' keep their values.
                                                    ctlInheritedList.SetModifiedValueToRecord(lstrCurrentPendingWtgQty, shrItemPos, mintPendingQtyColumnIndex, False, True)
                                                    ctlInheritedList.SetModifiedValueToRecord(lstrOrderId, shrItemPos, mintOrderIDIndex, False, True)
                                                    ctlInheritedList.SetModifiedValueToRecord(lstrPendingWtg, shrItemPos, mintPendingwtColumnIndex, False, True)
                                                    ' The logged quantity is the row's old pending
                                                    ' quantity minus the traded quantity, worked out
                                                    ' only for the log.
                                                    Logger.WriteLog("ListOrder SetModifiedValueToRecord : PQty : " & CInt(lstrCurrentPendingQty) - CInt(lstrTradeQty) & " OrderId : " & lstrOrderId)

                                                    'Updating total pending qty
                                                    lstrPentingQty = mlngTotalPendingQty
                                                    If lstrPentingQty.Trim().Length > 0 AndAlso IsNumeric(lstrPentingQty) Then
                                                        ' Example: a total pending quantity of 500 and a
                                                        ' trade of 200 leave 300. A trade of 600 would give
                                                        ' -100, which is stored as 0.
                                                        lstrPentingQty = CInt(lstrPentingQty) - CInt(lstrTradeQty)
                                                        If lstrPentingQty > 0 Then
                                                            mlngTotalPendingQty = lstrPentingQty
                                                        Else
                                                            mlngTotalPendingQty = 0
                                                        End If
                                                    End If

                                                    'Updating total order value
                                                    If lstrCurrentOrderValue.Trim().Length > 0 AndAlso IsNumeric(lstrCurrentOrderValue) AndAlso lstrPendingValue.Trim().Length > 0 AndAlso IsNumeric(lstrPendingValue) Then
                                                        ' Subtracts the trade value from the total value. If
                                                        ' the result is negative, the total floors at 0:
                                                        ' total 1000 and trade value 1500 give
                                                        ' 0. A result of 0 stays 0.
                                                        lstrCurrentOrderValue = CDbl(lstrCurrentOrderValue) - CDbl(lstrPendingValue)
                                                        If lstrCurrentOrderValue > 0 Then
                                                            mdmlTotalOrderValue = lstrCurrentOrderValue
                                                        ElseIf lstrCurrentOrderValue < 0 Then
                                                            mdmlTotalOrderValue = 0
                                                        Else
                                                            mdmlTotalOrderValue = 0
                                                        End If
                                                    End If

                                                    ' Only the changed row is repainted; totals are
                                                    ' shown on the status bar once both branches are
                                                    ' done.
                                                    ctlInheritedList.RefreshRow(shrItemPos)
                                                    Logger.WriteLog("In Trade Message TRY After Updating Pending QTY lintItemPos: ", CBool(shrItemPos))
                                                    'Call Adjust Avg Prc if Needed
                                                    AdjustAvgPrcDecimal()
                                                Catch lobjex As Exception
                                                    Logger.WriteLog("Error in order book while changing Pending Quantity." & lobjex.Message)
                                                    Logger.WriteLog("Error in order book while changing Pending Quantity." & lobjex.StackTrace)
                                                End Try

                                                ctlInheritedList.ResumeLayout()
                                                ctlInheritedList.EndUpdate()
                                            Else
                                                Logger.WriteLog("RemoveOrder On Trade")
                                                ctlInheritedList.SuspendLayout()
                                                ctlInheritedList.BeginUpdate()

                                                If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True) Then
                                                    ' Called with True because the fully traded order
                                                    ' leaves the book.
                                                    UpdateInMemoryHashOnAutoRefresh(Nothing, True, pobjTradeRecordHelper, "")
                                                Else
                                                    Logger.WriteLog("ELSE PART OF  UpdateInMemoryHashOnAutoRefresh(Nothing, True, pobjTradeRecordHelper)")
                                                End If

                                                Try
                                                    ' As in the message path, the record count is
                                                    ' decremented before the row is removed.
                                                    ctlInheritedList.DecrementRecordCount()
                                                    ctlInheritedList.RemoveObjectAt(shrItemPos)

                                                    'Updating PendingQty count
                                                    lstrTotalPendingQty = mlngTotalPendingQty
                                                    If lstrTotalPendingQty.Trim().Length > 0 AndAlso IsNumeric(lstrTotalPendingQty) Then
                                                        lstrTotalPendingQty = CInt(lstrTotalPendingQty) - CInt(lstrTradeQty)

                                                        If lstrTotalPendingQty > 0 Then
                                                            mlngTotalPendingQty = lstrTotalPendingQty
                                                        Else
                                                            mlngTotalPendingQty = 0
                                                        End If
                                                    End If

                                                    'Total Qty

                                                    lstrTotalQty = mlngTotalQty
                                                    If lstrTotalQty.Trim().Length > 0 AndAlso IsNumeric(lstrTotalQty) Then

                                                        ' Total quantity loses the removed row's full order
                                                        ' quantity, not just the traded amount. Example: a
                                                        ' total of 1000 and a 300 order give 700; a negative
                                                        ' result is stored as 0.
                                                        lstrTotalQty = lstrTotalQty - lstrCurrentOrderQty
                                                        If lstrTotalQty > 0 Then
                                                            mlngTotalQty = lstrTotalQty
                                                        Else
                                                            mlngTotalQty = 0
                                                        End If
                                                    End If

                                                    'Updating currect order value
                                                    If lstrCurrentOrderValue.Trim().Length > 0 AndAlso IsNumeric(lstrCurrentOrderValue) AndAlso lstrPendingValue.Trim().Length > 0 AndAlso IsNumeric(lstrPendingValue) Then
                                                        ' As in the partial-fill branch, a negative result
                                                        ' here floors at 0.
                                                        lstrCurrentOrderValue = CDbl(lstrCurrentOrderValue) - CDbl(lstrPendingValue)
                                                        ' Example: a total value of 5000 and a trade value
                                                        ' of 1200 give 3800.
                                                        If lstrCurrentOrderValue > 0 Then
                                                            mdmlTotalOrderValue = lstrCurrentOrderValue
                                                        Else
                                                            mdmlTotalOrderValue = 0
                                                        End If
                                                    End If


                                                Catch lobjex As Exception
                                                    Logger.WriteLog("Error in UpdatereqOrdEntry while updating record." & lobjex.Message)
                                                    Logger.WriteLog("Error in UpdatereqOrdEntry while updating record." & lobjex.StackTrace)
                                                End Try

                                                ctlInheritedList.ResumeLayout()
                                                ctlInheritedList.EndUpdate()

                                                ' With the flag set, selection returns to the first
                                                ' row. Otherwise it shifts the same way as after a
                                                ' removal in the message path, so the same order
                                                ' stays selected.
                                                If gblnRowSelectionChangeOnAutoRefresh Then
                                                    If ctlInheritedList.GetItemCount() > 0 Then
                                                        ctlInheritedList.SetFocusNSelection(0, True)
                                                    End If
                                                ElseIf shrItemPos > ctlInheritedList.SelectedIndex Then
                                                    ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex, ctlInheritedList.SelectedIndices)
                                                Else
                                                    ctlInheritedList.CheckSetNRemoveFocusNSelectionAnyWhere(ctlInheritedList.SelectedIndex - 1, ctlInheritedList.SelectedIndices)
                                                End If
                                            End If

                                            ' The status bar is written straight from the updated
                                            ' fields rather than through CalculateTotals, after a
                                            ' partial fill and after a removal alike.
                                            sbarTotal.Text = "Tot.Ords.= " & ctlInheritedList.GetItemCount
                                            sbpQty.Text = "Tot.Qty = " & mlngTotalQty
                                            sbpPendingQty.Text = "Tot.Pen.Qty = " & mlngTotalPendingQty 'Set total Pending qty
                                            sbpValue.Text = "Tot.Ord.Val = " & mdmlTotalOrderValue 'Set total order value

                                        End If
                                    ElseIf pobjTradeRecordHelper.getField(0, 1) = StockConstants.ON_STOP_NOTIFICATION Then
                                        ' For an OCO order, the price cell takes field 10 of the
                                        ' stop record.
                                        If pobjTradeRecordHelper.getField(0, 26) = General.ORDER_TYPE_OCO_VALUE Then
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, 10), shrItemPos, mintPriceIndex, False, True)
                                        End If

                                        'Added for R2-930
                                        If mintBookTypeIndex > -1 Then
                                            ' The triggered order's book type becomes 'Normal',
                                            ' its trigger price '0.00', and its order id is
                                            ' refreshed from field 30.
                                            ctlInheritedList.SetModifiedValueToRecord("Normal", shrItemPos, mintBookTypeIndex, False, True)
                                        End If

                                        If mintTriggerPrgIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord("0.00", shrItemPos, mintTriggerPrgIndex, False, True)
                                        End If

                                        If mintOrderIDIndex > -1 Then
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, 30), shrItemPos, mintOrderIDIndex, False, True)
                                        End If
                                        ctlInheritedList.RefreshRow(shrItemPos)
                                    ElseIf pobjTradeRecordHelper.getField(0, 1) = StockConstants.ORDER_PRICE_CONFIRMATION Then

                                        If mintOrderIDIndex > -1 Then 'Updating Order Id
                                            ' A price confirmation replaces order id, price and
                                            ' value with the fields that mobjOrderNameLocationMap
                                            ' locates.
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("OEID".ToUpper)), shrItemPos, mintOrderIDIndex, False, True)
                                        End If

                                        If mintPriceIndex > -1 Then 'Updating Price
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("Price".ToUpper)), shrItemPos, mintPriceIndex, False, True)
                                        End If

                                        If mintValueColumnIndex > -1 Then 'To update modified order value back to UI
                                            ' The row's old value is subtracted from the total
                                            ' before the cell is overwritten, and the new value is
                                            ' added after, so the total follows the change.
                                            ' Example: total 10000, old 2000 and new 2500 give
                                            ' 8000, then 10500. A non-numeric old value is not
                                            ' subtracted.
                                            If IsNumeric(ctlInheritedList.GetItemAt(shrItemPos, mintValueColumnIndex)) Then mdmlTotalOrderValue = CDbl(mdmlTotalOrderValue) - CDbl(ctlInheritedList.GetItemAt(shrItemPos, mintValueColumnIndex))
                                            ctlInheritedList.SetModifiedValueToRecord(pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("Value".ToUpper)), shrItemPos, mintValueColumnIndex, False, True)
                                        End If

                                        ctlInheritedList.RefreshRow(shrItemPos)

                                        'Set total order value
                                        mdmlTotalOrderValue = CDbl(mdmlTotalOrderValue) + pobjTradeRecordHelper.getField(0, mobjOrderNameLocationMap("Value".ToUpper))
                                        sbpValue.Text = "Tot.Ord.Val = " & mdmlTotalOrderValue.ToString
                                    End If

                                    If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR Then
                                        If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True Then
                                            ' Only price confirmations and stop notifications
                                            ' update the in-memory data here; trade confirmations
                                            ' did so in their own branches.
                                            If pobjTradeRecordHelper.getField(0, 1) = StockConstants.ORDER_PRICE_CONFIRMATION OrElse pobjTradeRecordHelper.getField(0, 1) = StockConstants.ON_STOP_NOTIFICATION Then
                                                UpdateInMemoryHashOnAutoRefresh(pstrMessage, True, pobjTradeRecordHelper, "")
                                            Else
                                                Logger.WriteLog("ELSE part of UpdateInMemoryHashOnAutoRefresh(pstrMessage, True, pobjTradeRecordHelper)")
                                            End If
                                        End If
                                    End If
                                    'To Adjust AvgPrc Rates Based on Sequrity
                                    AdjustAvgPrcDecimal()
                                End If
                            Else 'Ifnot Record Found
                                'Early Trades..FasTradeList
                                If pobjTradeRecordHelper.getField(0, 1) = StockConstants.TRADE_CONFIRMATION AndAlso checkForFilterTradeBook(pobjTradeRecordHelper) Then
                                    Dim lobjTradeCacheKey As StringBuilder
                                    lobjTradeCacheKey = New StringBuilder()
                                    lobjTradeCacheKey.Append(pstrOrdNum.Trim())
                                    lobjTradeCacheKey.Append("^")
                                    lobjTradeCacheKey.Append(gobjUtilityEMS.GetExchangeId(lstrExchange))
                                    lobjTradeCacheKey.Append("^")
                                    ' The market id comes from the segment id and instrument type,
                                    ' and the token from field 5. The message path uses the market
                                    ' column and the token column instead, and both must give the
                                    ' same key for the trade to be replayed.
                                    lobjTradeCacheKey.Append(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(gobjUtilityEMS.GetSegmentId(lstrSegment), lstrInstrumentType))
                                    lobjTradeCacheKey.Append("^")
                                    lobjTradeCacheKey.Append(pobjTradeRecordHelper.getField(0, 5)) 'Token No 
                                    Logger.WriteLog("We have a Early Trade with us." + lobjTradeCacheKey.ToString())
                                    ' Only the first trade for a key is cached; a later one with
                                    ' the same key is not stored, though the in-memory update
                                    ' below runs for each.
                                    If Not mobjEarlyTrades.ContainsKey(lobjTradeCacheKey.ToString()) Then
                                        Logger.WriteLog("Adding Early Trade to the Cache.")
                                        mobjEarlyTrades.Add(lobjTradeCacheKey.ToString(), pobjTradeRecordHelper)
                                    End If
                                    If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True) Then
                                        UpdateInMemoryHashOnAutoRefresh(Nothing, True, pobjTradeRecordHelper, "")
                                    Else
                                        Logger.WriteLog("ELSE part of UpdateInMemoryHashOnAutoRefresh(Nothing, True, pobjTradeRecordHelper)")
                                    End If
                                Else 'To Check UserId in Trade Msg to add an order with respect to other branches. br-2708 
                                    ' Trades rejected by checkForFilterTradeBook go only to the
                                    ' in-memory data, never to the cache.
                                    If pobjTradeRecordHelper.getField(0, 1) = StockConstants.TRADE_CONFIRMATION AndAlso Not checkForFilterTradeBook(pobjTradeRecordHelper) Then
                                        If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True) Then
                                            UpdateInMemoryHashOnAutoRefresh(Nothing, True, pobjTradeRecordHelper, "")
                                        Else
                                            Logger.WriteLog("ELSE part of UpdateInMemoryHashOnAutoRefresh(Nothing, True, pobjTradeRecordHelper)")
                                        End If
                                    Else
                                        ' Price and stop records for orders not in the book reach
                                        ' the in-memory data only when checkForFilterTradeBook
                                        ' rejects them; accepted ones change nothing here.
                                        If (pobjTradeRecordHelper.getField(0, 1) = StockConstants.ORDER_PRICE_CONFIRMATION OrElse pobjTradeRecordHelper.getField(0, 1) = StockConstants.ON_STOP_NOTIFICATION) AndAlso Not checkForFilterTradeBook(pobjTradeRecordHelper) Then
                                            If gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType <> UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu = False OrElse gbAllInMemory = True) Then
                                                UpdateInMemoryHashOnAutoRefresh(pstrMessage, True, pobjTradeRecordHelper, "")
                                            Else
                                                Logger.WriteLog("ELSE part of UpdateInMemoryHashOnAutoRefresh(pstrMessage, True, pobjTradeRecordHelper)")
                                            End If
                                        End If
                                    End If
                                End If
                                'To Adjust AvgPrc Rates Based on Sequrity
                                AdjustAvgPrcDecimal()
                            End If
                        End If 'lstrOrderId > 0 Then_Not Needed <=0
                    Catch lobjException As Exception
                        ' A failure anywhere in the trade path is logged here, and the rest of
                        ' that path is skipped.
                        Logger.WriteLog("Error in order book UpdateReqOrdEntry(else of If pobjTradeRecordHelper Is Nothing Then)" + lobjException.Message)
                        Logger.WriteLog("Error in order book UpdateReqOrdEntry(else of If pobjTradeRecordHelper Is Nothing Then)" + lobjException.StackTrace)
                    End Try
                End If ' pobjTradeRecordHelper Is Nothing
            End SyncLock
            ' Reached only when nothing above threw past its own handler and no early return was
            ' taken.
            Logger.WriteLog("Out UpdateReqOrdEntry : " + pstrOrdNum.ToString())
        Catch lobjex As Exception
        End Try
    End Sub

End Class
