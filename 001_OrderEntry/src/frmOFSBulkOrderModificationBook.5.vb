' Takes server replies for an order book and a trade book, moves the work onto the UI thread,
' fills the two list views and shows counts and totals in status strip panels; it also cancels a
' chosen order over TCP, an HTTP servlet or the unsent-orders servlet. Each reply is parsed with
' RecordHelper: field (0,0) is a status code where a positive value means an error whose text is
' in field (0,1), and the part after the last "~" holds a totals line. The totals live in Shared
' fields, so every open instance of the form shares them; they are loaded from that totals line
' and adjusted one row at a time by CalculateTotals. The refresh handlers take SyncLock Me, and
' AsynchronousCancellALL holds that lock on its calling thread while it posts UI work, releasing
' it through WaitUnlocked while it waits.
Imports GUI
Imports RecordSplitter
Imports KeyMaps
Imports Constants
Imports Downloads
Imports Infrastructure
Imports Infrastructure.Interface
Imports System.Threading
Imports Utilities
Imports HTTPRequestHelper

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Keyed by string and emptied on every successful order-book refresh; nothing else touches it
    ''' here.
    ''' </summary>
    Private mobjEarlyTrades As Dictionary(Of String, RecordHelper)

    ''Header Index For the igrid for Verbose Display
    'Flag to set the focus on Order List

    'Totals
    Private Shared mlngTotalQty As Long
    ''' <summary>
    ''' Being Shared, these totals and mdmlTotalOrderValue are common to every open instance of this
    ''' form, so a refresh in one instance overwrites the totals shown by another.
    ''' </summary>
    Private Shared mlngTotalPendingQty As Long
    Private Shared mdmlTotalOrderValue As Decimal
    ''' <summary>
    ''' Response from the Server for Quote after the data Processing is complete for 
    ''' that tab
    ''' </summary>
    ''' <param name="pstrResult">Data from the server</param>
    ''' <param name="pstrOrdNumber">Selected Order Number</param>
    ''' <remarks></remarks>
    Public Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)
        ' Replies that arrive before the form finishes loading are dropped, not queued.
        If mblnLoadComplete Then
            ' Off the UI thread the call re-posts itself with both arguments and returns at once
            ' without waiting, so the work below always runs later on the UI thread.
            If Me.InvokeRequired Then
                Dim delOrdResponse As New del_RefreshForm(AddressOf RefreshForm)
                Dim polArgsD(1) As Object
                polArgsD(0) = pstrResult
                polArgsD(1) = pstrOrdNumber
                Me.BeginInvoke(delOrdResponse, polArgsD)
            Else
                ' Serialises this refresh with the other handlers that lock the form, including
                ' AsynchronousCancellALL.
                SyncLock Me
                    Dim objCurrentOrdList As RecordHelper
                    Dim objDetailsRecord As RecordHelper
                    Try
                        ' The reply is cut at its last "~": for "A~B~C" the list gets "A~B" and
                        ' the tail "~C" is left for the totals. A "~" at index 0 or no "~" at all
                        ' sends the whole string to the list.
                        If pstrResult.LastIndexOf("~") > 0 Then
                            objCurrentOrdList = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                        Else
                            objCurrentOrdList = New RecordHelper(pstrResult)
                        End If
                        ' An HTML error page ends the refresh with no message. Exit Sub releases
                        ' the lock but skips the block below, so the controls are enabled first.
                        If objCurrentOrdList.getField(0, 0).ToString().Contains("<head><title>Error Page </title></head>") Then
                            EnabledDisable(True)
                            Exit Sub
                        End If
                        ' CInt throws on a non-numeric code; the catch below logs it, and the
                        ' second Try still re-enables the controls.
                        If CInt(objCurrentOrdList.getField(0, 0)) > 0 Then
                            MessageBox_Show(Me, objCurrentOrdList.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Warning)
                            ClearList(objCurrentOrdList)
                        Else
                            objCurrentOrdList.setField(0, 4, -1)
                            ' Totals are parsed only when the reply has more than five records. A
                            ' parse failure is logged and the totals are zeroed.
                            If objCurrentOrdList.records.Length > 5 Then
                                Try
                                    ' The tail from the last "~" is padded with extra separators
                                    ' so that RecordHelper yields enough records. Record 1 is then
                                    ' taken from the order list and record 2 is copied into slot
                                    ' 5, so the name lookups below read the totals line at record
                                    ' 5 with record 1 passed as the third argument.
                                    Dim strTotals As String = "~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), pstrResult.Length - pstrResult.LastIndexOf("~")) & "~~~"
                                    objDetailsRecord = New RecordHelper(strTotals)
                                    objDetailsRecord.records(1) = objCurrentOrdList.getRecord(1)
                                    objDetailsRecord.records(5) = objDetailsRecord.records(2)
                                    ' An empty field counts as 0. A value that cannot be converted
                                    ' throws, and the catch zeroes all three totals together, so
                                    ' they are never left half updated.
                                    mlngTotalQty = CLng(IIf(objDetailsRecord.getFieldByName(5, "Qty", 1) <> "", objDetailsRecord.getFieldByName(5, "Qty", 1), 0))
                                    mlngTotalPendingQty = CLng(IIf(objDetailsRecord.getFieldByName(5, "Pending Qty", 1) <> "", objDetailsRecord.getFieldByName(5, "Pending Qty", 1), 0))
                                    mdmlTotalOrderValue = CDec(IIf(objDetailsRecord.getFieldByName(5, "Value", 1) <> "", objDetailsRecord.getFieldByName(5, "Value", 1), 0))
                                Catch ex As Exception
                                    mlngTotalQty = 0
                                    mlngTotalPendingQty = 0
                                    mdmlTotalOrderValue = 0
                                    Logger.WriteLog("frmOFSBulkOrderModificationBook RefreshForm totals Exception " & ex.Message)
                                End Try
                            End If
                            mobjEarlyTrades.Clear()

                            ctlInheritedList.SetMessageForOrderBook(objCurrentOrdList, glstRemarksColl, mstrInternalRemarks)
                            mblnFocusOnOrdList = True
                        End If
                        ' Clears every status panel; ClearOrderStatusStrip also zeroes the Shared
                        ' totals when the list is empty.
                        If ctlInheritedList.GetItemCount >= 0 Then
                            ClearOrderStatusStrip()
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("frmListOrders RefreshForm Exception" & ex.Message)
                    End Try

                    Try
                        ' This block runs whether or not the parse above failed, so the controls
                        ' are re-enabled on every path. GetLablelNSetFocus ignores its argument,
                        ' so passing Nothing is harmless.
                        InitializeColumnIndexes()
                        objCurrentOrdList = Nothing
                        EnabledDisable(True)
                        GetLablelNSetFocus(objCurrentOrdList)
                    Catch ex As Exception
                        Logger.WriteLog("frmListOrders RefreshForm Exception1" & ex.Message)
                    End Try
                End SyncLock

            End If

        End If
    End Sub

    ''' <summary>
    ''' REfreshes the trade Book
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Private Sub RefreshTradeBook(ByVal pstrResult As String)
        If mblnLoadComplete Then
            ' Unlike RefreshForm, this path blocks the caller, polling every 5 ms until the UI
            ' thread has run the call. EndInvoke then rethrows any exception raised there. The
            ' caller holds no form lock here, so the UI thread can take SyncLock Me.
            If Me.InvokeRequired Then
                Dim delTradeBook As New del_RefreshTradeBook(AddressOf RefreshTradeBook)
                Dim polArgsD(0) As Object
                polArgsD(0) = pstrResult
                Dim tempResult As IAsyncResult = Me.BeginInvoke(delTradeBook, polArgsD)
                While Not tempResult.IsCompleted
                    Threading.Thread.Sleep(5)
                End While
                Me.EndInvoke(tempResult)
            Else
                SyncLock Me
                    Dim objCurrentTradeBook As RecordHelper
                    Try
                        ' With no "~" in the reply, LastIndexOf gives -1 and Substring throws; the
                        ' catch logs it and the cleanup block still runs.
                        objCurrentTradeBook = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                        If CInt(objCurrentTradeBook.getField(0, 0)) > 0 Then
                            MessageBox_Show(Me, objCurrentTradeBook.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                            ClearTradeBook(objCurrentTradeBook)
                        Else
                            objCurrentTradeBook.setField(0, 4, -1)
                            If objCurrentTradeBook.records.Length > 5 Then
                                ' Built the same way as the order-book totals, but only Value is
                                ' read. There is no inner Try, so a conversion failure jumps to
                                ' the outer catch and the list is not filled.
                                Dim strTotals As String = "~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), pstrResult.Length - pstrResult.LastIndexOf("~")) & "~~~"
                                Dim objDetailsRecord As RecordHelper = New RecordHelper(strTotals)
                                objDetailsRecord.records(1) = objCurrentTradeBook.getRecord(1)
                                objDetailsRecord.records(5) = objDetailsRecord.records(2)
                                mdmlTotalTradeValue = CDec(IIf(objDetailsRecord.getFieldByName(5, "Value", 1) <> "", objDetailsRecord.getFieldByName(5, "Value", 1), 0))
                            End If
                            ctlTradeInheritedListview.SetMessage(objCurrentTradeBook)
                            ' Here the status strip is cleared only on the success path; an error
                            ' reply leaves the previous trade panels in place.
                            If ctlTradeInheritedListview.GetItemCount >= 0 Then
                                ClearTradeStatusStrip()
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("frmListOrders RefreshTradeBook Exception" & ex.Message)
                    End Try

                    Try
                        objCurrentTradeBook = Nothing
                        EnabledDisable(True)
                        ' The argument is ignored; it exists only to match the delegate signature.
                        GetTradeLablelNSetFocus(objCurrentTradeBook)
                    Catch ex As Exception
                    End Try
                End SyncLock
            End If
        End If
    End Sub

    ''' <summary>
    ''' Waits for a call posted to the UI thread with the form lock released, so a posted refresh
    ''' on the UI thread can take it; the lock is taken again before returning.
    ''' </summary>
    Private Sub WaitUnlocked(ByVal pobjResult As IAsyncResult)
        ' Monitor.Exit drops one level of ownership. This helps only if the caller holds the form
        ' lock exactly once, because with a nested SyncLock the UI thread would still be blocked.
        ' The Finally takes the lock back so that the caller's End SyncLock stays balanced, even
        ' if waiting fails.
        Threading.Monitor.Exit(Me)
        Try
            While Not pobjResult.IsCompleted
                Threading.Thread.Sleep(5)
            End While
        Finally
            Threading.Monitor.Enter(Me)
        End Try
    End Sub

    ''' <summary>
    ''' gets the response  for the Cancel ALL Asynchronously
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Private Sub AsynchronousCancellALL(ByVal pstrResult As String)
        ' There is no InvokeRequired check: the method runs on its calling thread under the form
        ' lock, and only the list clearing and the focus setting are posted to the UI thread.
        If mblnLoadComplete Then
            SyncLock Me
                Dim objCurrentOrdList As RecordHelper
                Dim delegateTemp As System.Delegate
                Try
                    objCurrentOrdList = New RecordHelper(pstrResult)
                    If CInt(objCurrentOrdList.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, objCurrentOrdList.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        ' Binds to the form's ClearList by name, so renaming that method breaks
                        ' this at run time, not at compile time. The RecordHelper argument only
                        ' satisfies the delegate signature.
                        delegateTemp = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                        If delegateTemp IsNot Nothing Then
                            Dim delSetMessage As SetDelegatedMessage = CType(delegateTemp, SetDelegatedMessage)
                            Dim polArgs(0) As Object
                            polArgs(0) = objCurrentOrdList
                            ' The lock is released while waiting, so a posted call or a refresh
                            ' running on the UI thread can enter SyncLock Me. EndInvoke then
                            ' surfaces any exception thrown there.
                            Dim tempResult As IAsyncResult = Me.BeginInvoke(delSetMessage, polArgs)
                            WaitUnlocked(tempResult)
                            Me.EndInvoke(tempResult)
                        End If
                    Else
                        ' A zero code means the cancel-all went through, so the order list is
                        ' requested again.
                        ListOrder(True, True, "", "", "", "", "", "", Nothing)
                    End If
                    delegateTemp = Nothing
                Catch ex As Exception
                    Logger.WriteLog("frmListOrders AsynchronousCancellAll Exception" & ex.Message)
                End Try

                Try
                    objCurrentOrdList = Nothing

                    ' Called directly on this thread, not through BeginInvoke as the focus call
                    ' below is.
                    EnabledDisable(True)
                    delegateTemp = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                    If delegateTemp IsNot Nothing Then
                        Dim delSetMessage As SetDelegatedMessage = CType(delegateTemp, SetDelegatedMessage)
                        Dim polArgs(0) As Object
                        polArgs(0) = objCurrentOrdList
                        Dim tempResult As IAsyncResult = Me.BeginInvoke(delSetMessage, polArgs)
                        WaitUnlocked(tempResult)
                        Me.EndInvoke(tempResult)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmListOrders GetLablelNSetFocus Exception" & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Clears the Accumulated order Status in the status bar
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearOrderStatusStrip()
        sbpPendingQty.Text = ""
        sbpQty.Text = ""
        sbarTotal.Text = ""
        sbpValue.Text = ""
        ' In a single-line If, all three colon-separated assignments belong to the Then, so the
        ' totals are zeroed only when the list is empty; the panels above are always blanked.
        If ctlInheritedList.GetItemCount <= 0 Then mlngTotalQty = 0 : mlngTotalPendingQty = 0 : mdmlTotalOrderValue = 0
    End Sub

    ''' <summary>
    ''' Clears the Accumulated Trade Status in the Status Strip
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearTradeStatusStrip()
        sbpTradedValue.Text = ""
        sbpTradesTotal.Text = ""
        If ctlTradeInheritedListview.GetItemCount <= 0 Then mdmlTotalTradeValue = 0
    End Sub

    ''' <summary>
    ''' The argument is unused and exists so the method fits SetDelegatedMessage for BeginInvoke. An
    ''' empty list exits early and leaves the panels as cleared.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)
        If ctlInheritedList.GetItemCount <= 0 Then Exit Sub
        sbarTotal.Text = "Tot.Ords = " & CStr(ctlInheritedList.GetItemCount)
        sbarTotal.ForeColor = Color.Black
        SetTotalsToStatusStrip()
        ctlInheritedList.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' Fills the Indicator for Trade Tab i.e Count Of Orders
    ''' </summary>
    ''' <param name="pobjDumpVariable"></param>
    ''' <remarks></remarks>
    Private Sub GetTradeLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)
        ' Same pattern as GetLablelNSetFocus: the argument is unused, and an empty list leaves the
        ' trade panels blank.
        If ctlTradeInheritedListview.GetItemCount <= 0 Then Exit Sub
        sbpTradesTotal.Text = "Tot. No. of Trades = " & CStr(ctlTradeInheritedListview.GetItemCount)
        SetTradeBookStatusStrip()
        ctlTradeInheritedListview.Items(0).Selected = True
    End Sub

    ''' <summary>
    ''' The totals shown here come from GetValue with key map constants, not from the Shared total
    ''' fields that CalculateTotals keeps.
    ''' </summary>
    Private Sub SetTotalsToStatusStrip()
        Try
            If ctlInheritedList.GetItemCount > 0 Then
                sbpQty.Text = "Tot.Qty = " & GetValue(KeyMapConstants.TOTALQTY)
                sbpPendingQty.Text = "Tot.Pen.Qty = " & GetValue(KeyMapConstants.TOTALPENDINGQTY)
                sbpValue.Text = "Tot.Ord.Val = " & GetValue(KeyMapConstants.TOTALVALUE)


            End If
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Calculates the totals and sets the totals in status strip
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Integer, ByVal pblnRemove As Boolean)
        ' Adds one row's quantity, pending quantity and value to the running totals, or removes
        ' them. For example, a total Qty of 100 and a row Qty of 20 give 120 when adding and 80
        ' when removing.
        Dim decQty As Decimal = 0
        Dim decPendingQty As Decimal = 0
        Dim dmlValue As Double = 0
        Dim dmlValueTotal As Double = 0
        Dim intTotalQty As Integer = 0
        Dim intPendingQty As Integer = 0
        Dim dmlValueTotalGrid As Double = 0
        Dim dmlOrderValueTotal As Double = 0
        ' These are paired with EndUpdate and ResumeLayout after the Try, which run whether or not
        ' a parse fails.
        ctlInheritedList.SuspendLayout()
        ctlInheritedList.BeginUpdate()
        Try
            ' An empty or non-numeric cell makes Parse throw; the catch logs it and leaves the
            ' totals and labels unchanged.
            decQty = Decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, mintQtyColumnIndex))
            decPendingQty = Decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, mintPendingQtyColumnIndex))
            dmlValue = CDbl(ctlInheritedList.GetItemAt(pintRowNum, mintValueColumnIndex))

            ' The Long totals are narrowed to Integer, so totals beyond the Integer range throw
            ' here and the update is skipped.
            intTotalQty = CInt(mlngTotalQty)
            intPendingQty = CInt(mlngTotalPendingQty)
            Try
                dmlValueTotal = CDbl(mdmlTotalOrderValue)
            Catch ex As Exception

            End Try
            If Not pblnRemove Then

                ' The Integer plus Decimal sum is narrowed to Long, which rounds a fractional row
                ' quantity to the nearest even whole number, so 2.5 becomes 2.
                mlngTotalQty = intTotalQty + decQty
                mlngTotalPendingQty = intPendingQty + decPendingQty
                mdmlTotalOrderValue = dmlValueTotal + dmlValue
            Else
                If ctlInheritedList.GetItemCount >= 0 Then
                    mlngTotalQty = intTotalQty - decQty
                    mlngTotalPendingQty = intPendingQty - decPendingQty
                    mdmlTotalOrderValue = dmlValueTotal - dmlValue
                Else
                    ctlInheritedList.Items.Clear()
                    Call ClearOrderStatusStrip()
                    Exit Sub
                End If
            End If
            ' On removal the shown count is GetItemCount - 1, which is correct only if the row is
            ' still in the list when this runs.
            If pblnRemove Then
                sbarTotal.Text = "Tot.Ords. = " & ctlInheritedList.GetItemCount - 1
            Else
                sbarTotal.Text = "Tot.Ords. = " & ctlInheritedList.GetItemCount
            End If

            sbpQty.Text = "Tot.Qty. = " & mlngTotalQty
            sbpPendingQty.Text = "Tot.Pen.Qty. = " & mlngTotalPendingQty
            sbpValue.Text = "Tot.Ord.Val. = " & mdmlTotalOrderValue
        Catch ex As Exception
            Logger.WriteLog("Error in Calculate Totals in Order Book." & ex.Message)
        End Try
        ctlInheritedList.EndUpdate()
        ctlInheritedList.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Sets the Data in the status strip regarding Total no. of Trades and total 
    ''' traded value
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTradeBookStatusStrip()
        ' Shows the value last parsed by RefreshTradeBook, and only while the trade list has rows.
        If ctlTradeInheritedListview.GetItemCount > 0 Then
            If ctlTradeInheritedListview.GetItemCount > 0 Then
                sbpTradedValue.Text = "Tot.Trd.Val.=" & mdmlTotalTradeValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' The argument only satisfies the delegate signature used when this is posted through
    ''' BeginInvoke.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ctlInheritedList.ClearObjects()
    End Sub

    ''' <summary>
    ''' Clears the Trade Book
    ''' </summary>
    ''' <param name="pobjDumpVariable">The Dump VAriable which is just passed so that we 
    ''' can pass it to the BeginInovke in case of cross threading as it has to accept 
    ''' a Parameter when being called on basis of a Delegate</param>
    ''' <remarks></remarks>
    Private Sub ClearTradeBook(ByVal pobjDumpVariable As RecordHelper)
        ' Clears Items directly, whereas the order list is cleared through ClearObjects.
        ctlTradeInheritedListview.Items.Clear()
    End Sub

    ''' <summary>
    ''' Cancels the selected order
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CancelSelectedOrder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The button routes to CancelOrderNew, not to CancelOrder below.
        CancelOrderNew(False)
    End Sub
    ''' <summary>
    ''' Cancels the Amended Order on the server
    ''' </summary>
    ''' <param name="pblnIsCalledFromOutSide">Is Called by By Order Matching Screen Code(btnDeleteSelectedOrder_click())</param>
    Public Sub CancelOrder(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim lintCount As Integer
        Dim litem As ListViewItem
        ' Six slots are declared, but only the first three are filled for the cancel servlet.
        Dim strOrderQueryStringNames(5) As String
        Dim strOrderQueryStringValues(5) As String
        Dim strReturnString As String
        Dim blnIsCancelAttempt As Boolean
        Dim blnConfirmed As Boolean = False

        strReturnString = Nothing
        litem = Nothing
        blnIsCancelAttempt = False
        ' With checkboxes shown, the checked rows count as the choice; otherwise the selected rows
        ' do. Either way the first of them becomes litem.
        If ctlInheritedList.CheckBoxes Then
            lintCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                litem = CType(ctlInheritedList.CheckedItems(0), System.Windows.Forms.ListViewItem)
            End If
        Else
            lintCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                litem = CType(ctlInheritedList.SelectedItems(0), System.Windows.Forms.ListViewItem)
            End If
        End If
        ' When called from outside with nothing chosen, the first row is picked and confirmed
        ' here, unless gblnDisableConfirmationPopUp is set. The prompt below then does not ask again.
        If pblnIsCalledFromOutSide Then
            ' From outside, with nothing chosen and rows present, the first row is selected and
            ' counted as the choice. Declining the prompt ends the call before any control is
            ' disabled.
            If lintCount = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
                litem = ctlInheritedList.Items(0)
                lintCount = 1
                If Not gblnDisableConfirmationPopUp AndAlso MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                blnConfirmed = True
            End If
        End If
        ' Reached only when nothing is chosen and, for an outside call, the list is also empty.
        If lintCount = 0 Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A blank first cell is treated as a placeholder row with no real order behind it.
        If litem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If Not gblnDisableConfirmationPopUp AndAlso Not blnConfirmed Then
            If MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If

        btnDelete.Tag = "CANCEL".ToUpper
        ' Every earlier Exit Sub happens before this point, so the controls can be left disabled
        ' only by an exception raised below.
        EnabledDisable(False)
        Me.Cursor = Cursors.WaitCursor
        ' The combo text is compared case-insensitively. Under "Unsent Orders" the cancel goes to
        ' ManageUnSentOrders with the "cancelunsent" action instead of the cancel servlet.
        If cboStatus.Text.Trim.ToUpper <> "Unsent Orders".Trim.ToUpper Then
            ' TCP is tried only when all four conditions hold. If sentCancelOrdOverTcp returns
            ' True, the HTTP request and all the reply handling below are skipped.
            If gblnIS_BOLTPlus AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                blnIsCancelAttempt = sentCancelOrdOverTcp()
            End If
            If Not blnIsCancelAttempt Then
                strOrderQueryStringNames(0) = Orders.OE_ID
                strOrderQueryStringValues(0) = SelectedNodes(False)
                strOrderQueryStringNames(1) = Orders.OE_TRANSCODE
                strOrderQueryStringValues(1) = CStr(Orders.ORDER_CANCELLATION_TRANSCODE)
                strOrderQueryStringNames(2) = "OEDestination"
                strOrderQueryStringValues(2) = "1"

                ' The same servlet and parameters go either to the interactive server or to the
                ' default server.
                If gblnSendOrderOverInteractiveIP Then
                    strReturnString = GetDataFromInteractiveServer(Orders.SERVLET_NAME_DELETE_ORDER, strOrderQueryStringNames, strOrderQueryStringValues, False, Nothing, False, "")
                Else
                    strReturnString = GetDataFromServer(Orders.SERVLET_NAME_DELETE_ORDER, strOrderQueryStringNames, strOrderQueryStringValues, False, Nothing, False, "")
                End If
            End If
        Else
            mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
            strReturnString = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
        End If

        If Not blnIsCancelAttempt Then
            Dim objTmpRecUpdtAftCancelOrd As RecordHelper
            objTmpRecUpdtAftCancelOrd = New RecordHelper(strReturnString)
            ' A first field of "0" means the request was accepted; any other value shows the
            ' server's message from field (0,1).
            If objTmpRecUpdtAftCancelOrd.getField(0, 0) = "0" Then
                If gblnShowOrderSent Then
                    Dim broadcastMode As Object
                    ' The side code passed to the broadcast is "1" for a BUY row, "2" for any
                    ' other value and empty when there is no value.
                    broadcastMode = GetValue("Buy/Sell")
                    If Not broadcastMode Is Nothing Then
                        If CStr(broadcastMode).Trim.ToUpper = "BUY" Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                        End If
                    Else
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")
                    End If
                End If
                Try
                    Dim lintCurrentStatusIndex As Integer
                    lintCurrentStatusIndex = cboStatus.SelectedIndex
                    ' With no status chosen, index 1 is used for the check against mStrStatus
                    ' below.
                    If lintCurrentStatusIndex = -1 Then
                        lintCurrentStatusIndex = 1
                    End If
                    ' A bare "0~" reply is rewritten as "0|", so the pipe split gives {"0", ""}
                    ' and the first element is the status.
                    If strReturnString IsNot Nothing AndAlso strReturnString.Trim.Length > 0 AndAlso strReturnString.Trim = "0~" Then
                        strReturnString = "0|"
                    End If
                    Dim strServerResponse() As String = strReturnString.Split(CChar("|"))
                    ' A reply without "|" has no element 1, so the message lookup throws; the
                    ' catch logs it and the cancel produces no message.
                    If strServerResponse(0) <> General.SUCCESS_FLAG Then
                        MessageBox_Show(Me, strServerResponse(1).ToString(), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    Else
                        ' Only the status row whose first column is 5 shows the success broadcast
                        ' and reloads the list; other status filters are left as they are.
                        If mStrStatus(lintCurrentStatusIndex, 0) = 5 Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " & DateTime.Now.ToString, "")
                            ListOrder(True, True, "", "", "", "", "", "", Nothing)
                        End If
                    End If

                Catch ex As Exception
                    Logger.WriteLog(" Exception" & ex.Message)
                End Try
                Me.Cursor = Cursors.Default
            Else
                MessageBox_Show(Me, objTmpRecUpdtAftCancelOrd.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
        ' Re-enables the controls disabled earlier, on both the TCP path and the HTTP path.
        EnabledDisable(True)
        Me.Cursor = Cursors.Default
    End Sub

End Class
