' Part of the bank transaction list form that keeps the order and trade status strips in step with
' their lists, cancels orders over the interactive socket, sends negotiating-order decisions to
' the server and handles the form's keys and closing. Every routine that works on "the selection"
' reads checked items when the list shows check boxes and selected items otherwise. Columns are
' found by header text through GetColumnIndex, and -999 is treated as "column not present". Cancel
' messages are built by joining the stored header and value segments around per-order values, then
' sent only while order-over-TCP is on and the socket is connected.
Imports ContractSelector
Imports System.Drawing.Drawing2D
Imports Utilities.ExtensionMethods
Imports SearchControl.SearchControl
Imports RecordSplitter
Imports Constants.General
Imports Infrastructure

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Passed to ShowHideSearchPnl on F5 and read right after that call: True moves focus to the
    ''' search control's exchange field, False re-activates the form. Closing resets it to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' The mstrHeader and mstrValue fields are fixed segments of the cancel-order message. Both
    ''' cancel routines append them in the same order (04, 58, 921, 08, 925, then 2629, 3045, 4760
    ''' and 65 after the per-order values), so changing that order changes the message layout.
    ''' </summary>
    Private mstrHeader04 As String
    Private mstrHeader58 As String
    Private mstrHeader921 As String
    Private mstrValue08 As String
    Private mstrValue925 As String
    Private mstrValue2629 As String
    Private mstrValue3045 As String
    Private mstrValue4760 As String
    Private mstrValue65 As String


#Region "PPP Routine"
    ''' <summary>
    ''' To clear status bar of Events Order
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearOrderStatusStrip()
        ' The four order panels are always blanked, but the running totals below are kept while
        ' the list still has rows, so a later SetTotalsToStatusStrip can show them again.
        sbpPendingQty.Text = ""
        sbpQty.Text = ""
        sbarTotal.Text = ""
        sbpValue.Text = ""
        ' Totals go back to zero only once the order list is empty, so the next batch of rows
        ' starts counting from nothing.
        If ctlInheritedList.GetItemCount() <= 0 Then
            mlngTotalQty = 0
            mlngTotalPendingQty = 0
            mdmlTotalOrderValue = 0
        End If
    End Sub
    ''' <summary>
    '''To clear status bar of Events Trade Book
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearTradeStatusStrip()
        sbpTradedValue.Text = ""
        sbpTradesTotal.Text = ""
        ' As with the order strip, the accumulated trade value is reset only when the trade list
        ' has no rows left.
        If ctlTradeInheritedListview.GetItemCount() <= 0 Then
            mdmlTotalTradeValue = 0
        End If
    End Sub
    ''' <summary>
    ''' Set The focus on First Row ( after Sorting )
    ''' </summary>
    ''' <param name="pobjDumpVariable"></param>
    ''' <remarks></remarks>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)
        ' Does nothing on an empty list, so no row is selected and the cleared strip stays blank.
        If ctlInheritedList.GetItemCount() > 0 Then
            ' Count, colour and totals are set before row 0 is selected, so the strip is filled in
            ' even if selection raises further events.
            sbarTotal.Text = "Tot.Ords = " & ctlInheritedList.GetItemCount()
            sbarTotal.ForeColor = Color.Black
            Call SetTotalsToStatusStrip()
            ctlInheritedList.Items(0).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Set The focus on First Row ( after Sorting )
    ''' </summary>
    ''' <param name="pobjDumpVariable"></param>
    ''' <remarks></remarks>
    Private Sub GetTradeLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)
        ' Counterpart of GetLablelNSetFocus for the trade list: writes the trade count, refreshes
        ' the traded value and selects the first row, only when rows exist.
        If ctlTradeInheritedListview.GetItemCount() > 0 Then
            sbpTradesTotal.Text = "Tot. No. of Trades = " & ctlTradeInheritedListview.GetItemCount()
            Call SetTradeBookStatusStrip()
            ctlTradeInheritedListview.Items(0).Selected = True
        End If
    End Sub
    ''' <summary>
    ''' Set the Header Of sbarTotal of Events Order
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotalsToStatusStrip()
        Try
            If ctlInheritedList.GetItemCount() > 0 Then
                ' The three totals come from GetValue keyed by KeyMap constants rather than from
                ' the mlng/mdml fields cleared in ClearOrderStatusStrip.
                sbpQty.Text = "Tot.Qty = " & GetValue(KeyMaps.KeyMapConstants.TOTALQTY)
                sbpPendingQty.Text = "Tot.Pen.Qty = " & GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY)
                sbpValue.Text = "Tot.Ord.Val = " & GetValue(KeyMaps.KeyMapConstants.TOTALVALUE)
            End If
        Catch ex As Exception
            ' A failure here is logged and swallowed, so a status-bar problem never interrupts the
            ' caller that refreshed the list.
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Set The heading of sbarTradeBookTotal on Event Trade Book
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTradeBookStatusStrip()
        If ctlTradeInheritedListview.GetItemCount() > 0 Then
            If ctlTradeInheritedListview.GetItemCount() > 0 Then
                ' Shows the running mdmlTotalTradeValue as it stands, without recomputing it from
                ' the rows.
                sbpTradedValue.Text = "Tot.Trd.Val.=" & mdmlTotalTradeValue
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clear the OrderList
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ' Empties the order list through the control's own ClearObjects. ClearOrderStatusStrip
        ' then finds zero rows and resets the totals if it runs afterwards.
        ctlInheritedList.ClearObjects()
    End Sub
    ''' <summary>
    ''' Clear The Trade book
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearTradeBook(ByVal pobjDumpVariable As RecordHelper)
        ' Clears only the trade list's items; the trade total is reset separately by
        ' ClearTradeStatusStrip once the count reads zero.
        ctlTradeInheritedListview.Items.Clear()
    End Sub


    ''' <summary>
    ''' this function checks exchange and Market
    ''' </summary>
    ''' <param name="pstrExchange">Exchnage</param>
    ''' <param name="pstrMarket">market</param>
    ''' <returns>true if passed</returns>
    ''' <remarks></remarks>
    Private Function CheckExchangeMarketOnTCP(ByVal pstrExchange As String, ByVal pstrMarket As String) As Boolean

        ' Only the ZALVITRO exchange with one of the listed markets passes; a null or empty exchange or
        ' market returns False.
        If Not String.IsNullOrEmpty(pstrExchange) AndAlso Not String.IsNullOrEmpty(pstrMarket) Then
            ' Comparison is exact and case-sensitive, so "derv" or a padded exchange code fails
            ' the check.
            If pstrExchange = EX_ZALVITRO Then
                If pstrMarket = MKT_EQUITY OrElse pstrMarket = "Derv" OrElse pstrMarket = "Commodities" OrElse pstrMarket = MKT_DERIVATIVE OrElse pstrMarket = MKT_CURRENCY Then
                    Return True
                End If
            End If
        End If

        Return False
    End Function
    ''' <summary>
    ''' Sents the pending cancel order through socket
    ''' </summary>
    ''' <returns>true if passed</returns>
    ''' <remarks></remarks>
    Private Function sentCancelOrdOverTcp() As Boolean
        Try
            ' One message per call, covering the current selection: segments, reference number,
            ' user id, comma-joined OEIDs and the login key, separated where shown by "|".
            Dim strCancelOrder As New Text.StringBuilder

            strCancelOrder.Append(mstrHeader04)
            strCancelOrder.Append(mstrHeader58)
            strCancelOrder.Append(mstrHeader921)

            strCancelOrder.Append(mstrValue08)
            strCancelOrder.Append(mstrValue925)

            ' SelectedRemarksNodes(False) yields a reference only when exactly one row is
            ' selected, so with zero or several rows the "0" placeholder takes its place in the
            ' message.
            Dim strRemarks As String = SelectedRemarksNodes(False)
            ' Worked example: one selected row whose Internal Ref. No. is "1234" appends "1234"
            ' followed by mstrValue2629; with two selected rows this slot becomes "0".
            strCancelOrder.Append(IIf(String.IsNullOrEmpty(strRemarks), "0", strRemarks) & mstrValue2629)
            strCancelOrder.Append(mstrValue3045)
            strCancelOrder.Append(gobjUtilityLoginDetails.UserId & "|")
            strCancelOrder.Append(mstrValue4760)
            ' SelectedNodes joins the OEIDs of all selected rows, so a single message can name
            ' several orders, e.g. OEIDs 11 and 12 give "11,12|".
            strCancelOrder.Append(SelectedNodes(False) & "|")
            strCancelOrder.Append(mstrValue65)
            strCancelOrder.Append("|||")
            strCancelOrder.Append(gobjUtilityLoginDetails.LoginKeyValue)
            ' Nothing is sent, and False is returned, when order-over-TCP is off, the socket
            ' object is missing or it is not connected; the built text is then simply dropped.
            If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                gobjInteractiveSocket.send(strCancelOrder.ToString(), True)
                Logger.WriteLog("Del Order Sent Frm EXE : " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                ' Clearing the builder after sending does not affect the text already handed to
                ' send, since ToString produced a separate string.
                strCancelOrder.Length = 0
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any exception while building or sending is reported only as False, with no log
            ' entry, unlike the success path.
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Sends one cancel message per row of the whole order list, regardless of which rows are
    ''' checked or selected, using each row's own reference number and OEID.
    ''' </summary>
    Private Function sentCancelAllOrdOverTcp() As Boolean
        Dim shOEID, shOrderRefNo As Short
        Try
            shOEID = -999
            shOrderRefNo = -999
            Dim intCheckedItemsCount As Integer
            Dim objCheckedItemsVar As System.Collections.IList
            If ctlInheritedList.CheckBoxes Then
                intCheckedItemsCount = ctlInheritedList.CheckedItems.Count
                objCheckedItemsVar = ctlInheritedList.CheckedItems
            Else
                intCheckedItemsCount = ctlInheritedList.SelectedItems.Count
                objCheckedItemsVar = ctlInheritedList.SelectedItems
            End If

            Dim strarCancelOrderdNods(0 To intCheckedItemsCount) As String
            Dim intCounter As Integer = 0
            Dim strPassing As String = ""
            Dim strString As String = ""
            ' Both columns must be present; if either lookup yields -999 the method returns False
            ' before any message is built.
            shOEID = ctlInheritedList.GetColumnIndex("OEID")
            shOrderRefNo = ctlInheritedList.GetColumnIndex("Internal Ref. No.")


            If shOEID <> -999 AndAlso shOrderRefNo <> -999 Then
                For j As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    Dim strCancelOrder As New Text.StringBuilder

                    strCancelOrder.Append(mstrHeader04)
                    strCancelOrder.Append(mstrHeader58)
                    strCancelOrder.Append(mstrHeader921)

                    strCancelOrder.Append(mstrValue08)
                    strCancelOrder.Append(mstrValue925)
                    ' Each row's Internal Ref. No. fills the same slot the single-order cancel
                    ' fills from SelectedRemarksNodes, with "0" used when the cell is empty.
                    Dim strRemarks As String = ctlInheritedList.GetItemAt(j, shOrderRefNo)
                    strCancelOrder.Append(IIf(String.IsNullOrEmpty(strRemarks), "0", strRemarks) & mstrValue2629)
                    strCancelOrder.Append(mstrValue3045)
                    strCancelOrder.Append(gobjUtilityLoginDetails.UserId & "|")
                    strCancelOrder.Append(mstrValue4760)
                    strCancelOrder.Append(ctlInheritedList.GetItemAt(j, shOEID) & "|")
                    strCancelOrder.Append(mstrValue65)
                    strCancelOrder.Append("|||")
                    strCancelOrder.Append(gobjUtilityLoginDetails.LoginKeyValue)

                    ' The connection is re-checked for every row, so messages for earlier rows may
                    ' already be sent when a later check fails and False is returned.
                    If gblnOrdOverTCP AndAlso Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        gobjInteractiveSocket.send(strCancelOrder.ToString(), True)
                        Logger.WriteLog("Del Order Sent Frm EXE : " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                        strCancelOrder.Length = 0
                    Else
                        Return False
                    End If
                Next
            Else
                Return False
            End If

            ' An empty list skips the loop and still returns True although no message was sent.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Selected Node
    ''' </summary>
    ''' <param name="pblnAll"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedNodes(ByVal pblnAll As Boolean) As String
        ' Builds a comma-separated list of OEID cell values, either from the current selection
        ' (pblnAll False) or from every row (pblnAll True).
        Dim shOEID As Short = -999
        Dim SarCheckedItems As String()
        Dim intCounter As Integer
        Dim objCheckedItemsVar As System.Collections.IList
        Dim intCheckedItemsCount As Integer

        If ctlInheritedList.CheckBoxes Then
            intCheckedItemsCount = ctlInheritedList.CheckedItems.Count
            objCheckedItemsVar = ctlInheritedList.CheckedItems
        Else
            intCheckedItemsCount = ctlInheritedList.SelectedItems.Count
            objCheckedItemsVar = ctlInheritedList.SelectedItems
        End If

        ' The array has one slot more than the selection count, and the join loops stop at
        ' GetLength - 2, so only the filled slots are joined. With 3 selected rows the array holds
        ' 4 slots and the loop runs 1 to 2, joining slots 0 to 2.
        Dim SarCheckedItemsTemp(0 To intCheckedItemsCount) As String
        intCounter = 0
        Dim strPassing As String = ""
        shOEID = ctlInheritedList.GetColumnIndex("OEID")
        If shOEID <> -999 Then
            If pblnAll = False Then 'If Dispay only selected Items
                ' With nothing selected the result is an empty string, which sentCancelOrdOverTcp
                ' still appends before its "|".
                If intCheckedItemsCount = 0 Then Return ""
                For Each obj As ListViewItem In objCheckedItemsVar
                    ' Values are read from the ListViewItem sub-items and trimmed, while the
                    ' pblnAll branch reads through GetItemAt without trimming.
                    SarCheckedItemsTemp(intCounter) = obj.SubItems(shOEID).Text.Trim
                    intCounter += 1
                Next
                strPassing = SarCheckedItemsTemp(0)
                For intCounter = 1 To SarCheckedItemsTemp.GetLength(0) - 2
                    strPassing = strPassing & "," & SarCheckedItemsTemp(intCounter)
                Next
                Return strPassing
            ElseIf pblnAll = True Then
                ' Sized to the item count plus one, the same pattern as the selection branch, so
                ' the join again covers exactly the rows read.
                SarCheckedItems = New String(0 To ctlInheritedList.GetItemCount()) {}
                For index As Integer = 0 To ctlInheritedList.GetItemCount() - 1
                    SarCheckedItems(intCounter) = ctlInheritedList.GetItemAt(index, shOEID)
                    intCounter += 1
                Next
                strPassing = SarCheckedItems(0)
                For intCounter = 1 To SarCheckedItems.GetLength(0) - 2
                    strPassing = strPassing & "," & SarCheckedItems(intCounter)
                Next
                Return strPassing
            End If

        End If
        Return ""
    End Function
    ''' <summary>
    ''' Selected Remarks Nodes
    ''' </summary>
    ''' <param name="pblnAll"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedRemarksNodes(ByVal pblnAll As Boolean) As String
        ' Same shape as SelectedNodes but reads the "Internal Ref. No." column; shOEID here holds
        ' that column's index despite its name.
        Dim shOEID As Short = -999
        Dim SarCheckedItems As String()
        Dim intCounter As Integer
        Dim objCheckedItemsVar As System.Collections.IList
        Dim intCheckedItemsCount As Integer

        If ctlInheritedList.CheckBoxes Then
            intCheckedItemsCount = ctlInheritedList.CheckedItems.Count
            objCheckedItemsVar = ctlInheritedList.CheckedItems
        Else
            intCheckedItemsCount = ctlInheritedList.SelectedItems.Count
            objCheckedItemsVar = ctlInheritedList.SelectedItems
        End If

        Dim SarCheckedItemsTemp(0 To intCheckedItemsCount) As String
        intCounter = 0
        Dim strPassing As String = ""
        shOEID = ctlInheritedList.GetColumnIndex("Internal Ref. No.")
        If shOEID <> -999 Then
            If pblnAll = False Then 'If Dispay only selected Items
                ' Unlike SelectedNodes, a selection of more than one row also returns an empty
                ' string, so a reference is only ever produced for a single row.
                If intCheckedItemsCount = 0 OrElse intCheckedItemsCount > 1 Then Return ""
                For Each obj As ListViewItem In objCheckedItemsVar
                    SarCheckedItemsTemp(intCounter) = obj.SubItems(shOEID).Text.Trim
                    intCounter += 1
                Next
                ' With the single-row rule above, the join loop that follows runs from 1 to 0 and
                ' never executes, leaving just the one trimmed value.
                strPassing = SarCheckedItemsTemp(0)
                For intCounter = 1 To SarCheckedItemsTemp.GetLength(0) - 2
                    strPassing = strPassing & "," & SarCheckedItemsTemp(intCounter)
                Next
                Return strPassing
            ElseIf pblnAll = True Then
                ' The pblnAll branch is not limited to one row and joins every row's reference
                ' number with commas, as SelectedNodes does for OEIDs.
                SarCheckedItems = New String(0 To ctlInheritedList.GetItemCount()) {}
                For index As Integer = 0 To ctlInheritedList.GetItemCount() - 1
                    SarCheckedItems(intCounter) = ctlInheritedList.GetItemAt(index, shOEID)
                    intCounter += 1
                Next
                strPassing = SarCheckedItems(0)
                For intCounter = 1 To SarCheckedItems.GetLength(0) - 2
                    strPassing = strPassing & "," & SarCheckedItems(intCounter)
                Next
                Return strPassing
            End If

        End If
        Return ""
    End Function
    ''' <summary>
    ''' This Event is called to save the setting of the screen when the column has
    ''' been resized by the user
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctlInheritedList_ColumnResizePositionComplete()
        ' The settings save runs on a thread-pool task, so the UI thread is not held up while
        ' column settings are written.
        Task.Factory.StartNew(Sub() Call SaveColumnSettingsOnResize())
    End Sub
    ''' <summary>
    ''' Saves the payment list's column settings after the user resized a column.
    ''' </summary>
    Private Sub SaveColumnSettingsOnResize()
        ' Errors are swallowed because the method runs on a background task, where an unhandled
        ' exception would surface away from the UI.
        Try
            If Not mobjOrderScreen Is Nothing Then
                mobjOrderScreen.ColumnSettingChanged()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This Event is called to save the setting of the screen when the column has
    ''' been resized by the user
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctlTradeInheritedListview_ColumnResizePositionComplete()
        ' Unlike the order list handler, this one saves synchronously on the calling thread, with
        ' errors likewise ignored.
        Try

            If Not mobjTradeScreen Is Nothing Then
                mobjTradeScreen.ColumnSettingChanged()
            End If
        Catch ex As Exception

        End Try

    End Sub

#Region "Enable/Disable and Approve/Reject Negotiating Order"

    ''' <summary>
    ''' Approves the selected pending negotiating order on the server.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ApproveNegotiatingOrder()
        Dim shOEIDIndex, shStatusIndex, shApprovedIndex As Integer
        Dim strForServerResponse(), sarValues() As String
        Dim strServerResponse, strOrderID, strOrderStatus, strApprovedStatus As String
        Dim intIndex() As Integer
        ' All three columns are required: the OEID to identify the order, Status to check it is
        ' negotiating, and Approved/Rejected to show the outcome.
        shOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")
        shStatusIndex = ctlInheritedList.GetColumnIndex("Status")
        shApprovedIndex = ctlInheritedList.GetColumnIndex("Approved/Rejected")


        If shOEIDIndex <> -999 AndAlso shStatusIndex <> -999 AndAlso shApprovedIndex <> -999 Then
            Dim lstViewItem As ListViewItem = Nothing

            ReDim strForServerResponse(0 To 3)
            ReDim sarValues(0 To 3)
            strOrderID = ""
            strOrderStatus = ""
            strApprovedStatus = ""

            ' Only the first checked or selected row is used; any further selected rows are
            ' ignored.
            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    lstViewItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    lstViewItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If Not lstViewItem Is Nothing Then
                ' The row is located again by searching for the item's text, and the first match's
                ' index drives all later reads and the update.
                intIndex = ctlInheritedList.FindTextMatchsInRange(lstViewItem.Text, 0, shOEIDIndex, False)
                strOrderID = ctlInheritedList.GetItemAt(intIndex(0), shOEIDIndex).Trim
                strOrderStatus = ctlInheritedList.GetItemAt(intIndex(0), shStatusIndex).Trim
                strApprovedStatus = ctlInheritedList.GetItemAt(intIndex(0), shApprovedIndex).Trim

                ' Parameter names and values are passed in matching arrays: "ORDID" with the order
                ' id, "STATUS" with the decision code; the remaining two slots of each array are
                ' left unset.
                strForServerResponse(0) = "ORDID"
                strForServerResponse(1) = "STATUS"

                sarValues(0) = strOrderID


                If strOrderStatus = "6" Then '6 - For pending negotiating order
                    sarValues(1) = "1" ' 1 - For approve negotiating order

                    strServerResponse = GetDataFromServer("ApproveNego", strForServerResponse, sarValues, False, Nothing, False, "")

                    ' A reply beginning with "0" counts as success; any other reply is shown to
                    ' the user as-is and the row stays unchanged.
                    If strServerResponse.StartsWith("0") Then
                        ' The row is updated locally to "Approved" and redrawn without reloading
                        ' the list from the server.
                        ctlInheritedList.SetModifiedValueToRecord("Approved", intIndex(0), shApprovedIndex, False, True)
                        ctlInheritedList.RefreshRow(intIndex(0))
                    Else
                        MessageBox_Show(Me, strServerResponse, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Rejects the selected pending negotiating order on the server.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RejectNegotiatingOrder()
        ' Identical flow to ApproveNegotiatingOrder; only the decision code "2" and the "Rejected"
        ' label written to the row differ.
        Dim shOEIDIndex, shStatusIndex, shApprovedIndex As Integer
        Dim strForServerResponse(), sarValues() As String
        Dim strServerResponse, strOrderID, strOrderStatus, strApprovedStatus As String
        Dim intIndex() As Integer
        shOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")
        shStatusIndex = ctlInheritedList.GetColumnIndex("Status")
        shApprovedIndex = ctlInheritedList.GetColumnIndex("Approved/Rejected")


        If shOEIDIndex <> -999 AndAlso shStatusIndex <> -999 AndAlso shApprovedIndex <> -999 Then
            Dim lstViewItem As ListViewItem = Nothing

            ReDim strForServerResponse(0 To 3)
            ReDim sarValues(0 To 3)
            strOrderID = ""
            strOrderStatus = ""
            strApprovedStatus = ""

            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    lstViewItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    lstViewItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If Not lstViewItem Is Nothing Then
                intIndex = ctlInheritedList.FindTextMatchsInRange(lstViewItem.Text, 0, shOEIDIndex, False)
                strOrderID = ctlInheritedList.GetItemAt(intIndex(0), shOEIDIndex).Trim
                strOrderStatus = ctlInheritedList.GetItemAt(intIndex(0), shStatusIndex).Trim
                strApprovedStatus = ctlInheritedList.GetItemAt(intIndex(0), shApprovedIndex).Trim

                strForServerResponse(0) = "ORDID"
                strForServerResponse(1) = "STATUS"

                sarValues(0) = strOrderID

                If strOrderStatus = "6" Then '6 - For pending negotiating order
                    sarValues(1) = "2" ' 2 - For reject negotiating order

                    ' Reject and cancel use the same "ApproveNego" request as approve,
                    ' distinguished only by the STATUS value.
                    strServerResponse = GetDataFromServer("ApproveNego", strForServerResponse, sarValues, False, Nothing, False, "")

                    If strServerResponse.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Rejected", intIndex(0), shApprovedIndex, False, True)
                        ctlInheritedList.RefreshRow(intIndex(0))
                    Else
                        MessageBox_Show(Me, strServerResponse, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Cancels the selected pending negotiating order on the server.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CancelNegotiatingOrder()
        ' Third variant of the same flow, sending decision code "3" and marking the row
        ' "Cancelled" on success.
        Dim shOEIDIndex, shStatusIndex, shApprovedIndex As Integer
        Dim strForServerResponse(), sarValues() As String
        Dim strServerResponse, strOrderID, strOrderStatus, strApprovedStatus As String
        Dim intIndex() As Integer
        shOEIDIndex = ctlInheritedList.GetColumnIndex("OEID")
        shStatusIndex = ctlInheritedList.GetColumnIndex("Status")
        shApprovedIndex = ctlInheritedList.GetColumnIndex("Approved/Rejected")


        If shOEIDIndex <> -999 AndAlso shStatusIndex <> -999 AndAlso shApprovedIndex <> -999 Then
            Dim lstViewItem As ListViewItem = Nothing

            ReDim strForServerResponse(0 To 3)
            ReDim sarValues(0 To 3)
            strOrderID = ""
            strOrderStatus = ""
            strApprovedStatus = ""

            If ctlInheritedList.CheckBoxes Then
                If ctlInheritedList.CheckedItems.Count > 0 Then
                    lstViewItem = ctlInheritedList.CheckedItems(0)
                End If
            Else
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    lstViewItem = ctlInheritedList.SelectedItems(0)
                End If
            End If

            If Not lstViewItem Is Nothing Then
                intIndex = ctlInheritedList.FindTextMatchsInRange(lstViewItem.Text, 0, shOEIDIndex, False)
                strOrderID = ctlInheritedList.GetItemAt(intIndex(0), shOEIDIndex).Trim
                strOrderStatus = ctlInheritedList.GetItemAt(intIndex(0), shStatusIndex).Trim
                strApprovedStatus = ctlInheritedList.GetItemAt(intIndex(0), shApprovedIndex).Trim

                strForServerResponse(0) = "ORDID"
                strForServerResponse(1) = "STATUS"

                sarValues(0) = strOrderID

                If strOrderStatus = "6" Then '6 - For pending negotiating order
                    sarValues(1) = "3" ' 3 - For cancel negotiating order

                    strServerResponse = GetDataFromServer("ApproveNego", strForServerResponse, sarValues, False, Nothing, False, "")

                    If strServerResponse.StartsWith("0") Then
                        ctlInheritedList.SetModifiedValueToRecord("Cancelled", intIndex(0), shApprovedIndex, False, True)
                        ctlInheritedList.RefreshRow(intIndex(0))
                    Else
                        MessageBox_Show(Me, strServerResponse, gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox_Show(Me, "This is not a Negotiating Order", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox_Show(Me, "Please select a row", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox_Show(Me, "Please make sure that you have OEID , Status and Approved/Rejected Columns Selected", gstrMyTitle, "Negotiating Orders", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

#Region "Menu Option for Menu Option ResendRequest"
    ''' <summary>
    ''' ResendRequest Functionality.
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Parameter List</param>
    ''' <remarks></remarks>
    Private Sub ResendRequest(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Menu handler that always calls ResendReq with its default of not being called from the
        ' order entry form.
        ResendReq(False)
    End Sub

    ''' <summary>
    ''' ResendRequest Functionality Code
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResendReq(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)
        Dim lstViewItem As ListViewItem = Nothing
        Dim intCheckedItemsCount As Integer
        If ctlInheritedList.CheckBoxes Then
            intCheckedItemsCount = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                lstViewItem = ctlInheritedList.CheckedItems(0)
            End If
        Else
            intCheckedItemsCount = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                lstViewItem = ctlInheritedList.SelectedItems(0)
            End If
        End If
        ' When nothing is selected but rows exist, the first row is selected and used, so a query
        ' proceeds without an explicit pick.
        If intCheckedItemsCount = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
            ctlInheritedList.SetFocusNSelection(0, True)
            lstViewItem = ctlInheritedList.Items(0)
            intCheckedItemsCount = 1
        End If
        If intCheckedItemsCount = 0 Then
            MessageBox_Show(Me, "Please Select any Bank Transaction to Query Status.", gstrMyTitle, Text, MessageBoxIcon.Information)
        ElseIf intCheckedItemsCount > 1 Then
            MessageBox_Show(Me, "Query Status of only Single Transaction at a time.", gstrMyTitle, Text, MessageBoxIcon.Information)
        Else
            ' The order id column must hold a non-blank value; CLng then converts it for the
            ' event, so a non-numeric value makes that conversion throw.
            If Not lstViewItem.SubItems(mintOrderIDIndex).Text.Trim = "" Then
                ' Listeners of ResendTransEvent do the actual status query; the payment book is
                ' refreshed right after the event returns.
                RaiseEvent ResendTransEvent(CLng(lstViewItem.SubItems(mintOrderIDIndex).Text.Trim))
                RefreshPaymentBook()
            Else
                MessageBox_Show(Me, "There is no any Transaction selected to Query Status.", gstrMyTitle, Text, MessageBoxIcon.Information)
            End If

        End If

    End Sub
#End Region

#Region "Form Events"
    ''' <summary>
    ''' This code will be executed whenever a key is pressed wile the form is open.
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Parameter List</param>
    ''' <remarks>Escape closes the form, Ctrl+Tab switches popup windows and F5 shows or hides the search panel.</remarks>
    Private Sub frmListBankTransactions_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Delete is marked handled without any action, so it never reaches the MDI key map below.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                ' When SetMultiFrmOnwer is set, Escape is still swallowed but the form stays open.
                If SetMultiFrmOnwer Is Nothing Then
                    gfrmSwitchPopupWinColl.Remove(Me)
                    ' The form is removed from the popup collection before switching, so the
                    ' switch cannot land back on this form.
                    ShiftBetweenPopupWindowsOnEscape(True)
                    Me.Close()
                End If
            End If
            e.Handled = True
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(Me.dockmanger, Me.mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf (Not e.Alt) OrElse (e.KeyCode <> Keys.Menu) Then
            gfrmMDIMain.CallKeyMappedFunction(e, Me)
        End If
    End Sub
    ''' <summary>
    ''' This code will be executed while the form is being closed.
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Parameter List</param>
    ''' <remarks></remarks>
    Private Sub frmListBankTransactions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Closing by any route, including the title bar, unregisters the form from the popup
        ' collection and moves to another popup, not just the Escape path.
        Me.mblnDockpnlstate = False
        gfrmSwitchPopupWinColl.Remove(Me)
        ShiftBetweenPopupWindowsOnEscape(True)
    End Sub
#Region "Cancel Button Click"
    ''' <summary>
    ''' Close the form. Same as pressing the Escape key.
    ''' </summary>
    ''' <param name="sender">Sender</param>
    ''' <param name="e">Event Arguments</param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Routes through the Escape branch of the key handler, so the same owner check decides
        ' whether the button actually closes the form.
        frmListBankTransactions_KeyDown(Nothing, New KeyEventArgs(Keys.Escape))
    End Sub
#End Region
#End Region

End Class
