' Shows the current day's trade list for the current user in a form that rewrites Buy and Sell as
' Borrow and Lend, and fills status-strip panels with counts, totals and average prices.
' RefreshForm takes a result string and moves itself onto the UI thread. In auto-refresh mode it
' appends the entry; otherwise it parses the string, shows an error or loads the rows, resets the
' column index fields and then calls GetLablelNSetFocus. That method runs SetTotalsToStatusStrip,
' which uses VWAPTotal, and then SetTotalBuySellQty. All of these read the shared mint…Index
' column fields, and -1 or -999 marks a column that is absent. Find and Modify clear
' mblnisAutoRefresh so the next result rebuilds the list.
#Region "Imports"
Imports CommonDialog
Imports System.ComponentModel
Imports System.Threading
Imports Infrastructure.Delegates
Imports Constants
Imports GUI.CtrlComboBox
Imports Infrastructure
Imports FasTradeListview
Imports KeyMaps
Imports System.Math
#End Region
''' <summary>
''' Class which implements form views lists of all the trades for the current day for the current user
''' Modules implemented:
''' a.	All Trades
''' b.	All Self Trades
''' </summary>
''' <remarks></remarks>
Partial Public Class frmListSLBTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Member Variables"

    ''' <summary>
    ''' Data member to hold the trade screen object
    ''' </summary>
    ''' <remarks></remarks>


#End Region

#Region "Column Indexes"


#End Region

#Region "Delegates"
    ''' <summary>
    ''' Delegate to enable or disable the buttons
    ''' </summary>
    ''' <param name="pblnEnabled"></param>
    ''' <remarks></remarks>

    Private Delegate Sub del_EnabledDisableButton(ByVal pblnEnabled As Boolean)
#End Region

    ''' <summary>
    ''' Method to Refresh the Form
    ''' </summary>
    ''' <param name="pstrResult"></param>
    ''' <remarks></remarks>
    Private Sub RefreshForm(ByVal pstrResult As String)
        ' Results that arrive before the form has finished loading are dropped without touching
        ' the list.
        If mblnLoadComplete Then
            ' A call from a worker thread queues this same method on the UI thread, polls every 5
            ' ms until it finishes, then calls EndInvoke so any exception it raised surfaces here;
            ' the worker thread stays blocked for the whole refresh.
            If Me.InvokeRequired Then
                Dim objDelegate As New del_RefreshForm(AddressOf RefreshForm)
                Dim objResult As IAsyncResult = BeginInvoke(objDelegate, New Object() {pstrResult})
                While Not objResult.IsCompleted
                    Thread.Sleep(5)
                End While
                EndInvoke(objResult)
                Exit Sub
            End If
            ' Auto-refresh results are appended through addTrdEntry and return early, so the
            ' status-strip totals are not recalculated on this path.
            If mblnisAutoRefresh Then
                addTrdEntry(pstrResult, Nothing)
                EnabledDisableButton(True)
                Exit Sub
            End If
            ' Locking on the form serialises manual rebuilds; mblnManualRefreshing stays True from
            ' the start of the rebuild until the column indexes have been reset.
            SyncLock (Me)
                mblnManualRefreshing = True
                Dim objListHelper As RecordSplitter.RecordHelper
                Try
                    ' Replace is case-sensitive and covers the whole payload, so any text
                    ' containing "Buy" or "Sell" in any field is rewritten, while "buy" in lower
                    ' case is left as it is.
                    pstrResult = pstrResult.Replace("Buy", "Borrow")
                    pstrResult = pstrResult.Replace("Sell", "Lend")
                    objListHelper = New RecordSplitter.RecordHelper(pstrResult)

                    ClearStatusStrip()
                    ' Field (0,0) is a status code: a positive value shows the message in field
                    ' (0,1) and empties the list, while zero or a negative value loads the
                    ' records. A non-numeric code makes CInt throw, and the Catch logs it and
                    ' leaves the list unchanged.
                    If CInt(objListHelper.getField(0, 0)) > 0 Then
                        MessageBox.Show(objListHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ClearList(objListHelper)
                    Else
                        ctlInheritedList.SetMessage(objListHelper)
                    End If
                    Dim obj As [Delegate] = Nothing
                Catch ex As Exception
                    Logger.WriteLog("frmListSLBTrades RefreshForm Exception : " & ex.Message)
                End Try
                ' This runs after the Try block even when parsing failed, so the column indexes
                ' are refreshed before the totals read them.
                InitializeColumnIndexes()
                mblnManualRefreshing = False


                objListHelper = Nothing
                EnabledDisableButton(True)
                GetLablelNSetFocus(objListHelper)
            End SyncLock
        End If
    End Sub
    ''' <summary>
    ''' Only these three panels are reset; the buy/sell panels keep their old text until
    ''' SetTotalBuySellQty writes them again.
    ''' </summary>
    Private Sub ClearStatusStrip()
        sbarTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""
    End Sub


    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)

        If ctlInheritedList.GetItemCount() > 0 Then
            ' The last row is a total row, so it is left out of the count; for example, 11 list
            ' rows display "TT =10".
            sbarTotal.Text = "TT =" & ctlInheritedList.GetItemCount() - 1
            SetTotalsToStatusStrip()
            SetTotalBuySellQty()
            ' Selecting the first row gives the user a starting selection after every manual
            ' rebuild.
            ctlInheritedList.Items(0).Selected = True
        End If

    End Sub
    ''' <summary>
    ''' set the totals to the Status Strip
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTotalsToStatusStrip()

        Try

            Dim strTotalValue As String = GetValue(KeyMapConstants.TOTALVALUE)
            Dim strTotalQty As String = GetValue(KeyMapConstants.TOTALQTY)
            sbpValue.Text = "TTV = " & strTotalValue
            ' VWAP is written only when the total quantity and total value are both non-empty and
            ' non-zero; a non-numeric value makes CDbl throw, which is caught and logged below.
            If ((strTotalQty <> "") AndAlso (strTotalValue <> "") AndAlso (CDbl(strTotalQty) <> 0) AndAlso (CDbl(strTotalValue) <> 0)) Then
                sbpVWAP.Text = ""
                Dim lngTotaVWAP As Long = VWAPTotal()
                If lngTotaVWAP > 0 Then
                    ' VWAP is total value divided by the lot-weighted quantity; for example, a
                    ' value of 50000 over a VWAPTotal of 1000 shows "VWAP = 50.0000".
                    ' TriState.True adds a leading zero to results below one.
                    sbpVWAP.Text = "VWAP = " & FormatNumber((CDbl((CDbl(strTotalValue) / lngTotaVWAP))), 4, TriState.True)
                End If
            End If

            Me.Invalidate()

        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same UI-thread marshalling as RefreshForm, so a worker thread blocks until the
    ''' panels are written.
    ''' </summary>
    Private Sub SetTotalBuySellQty()

        If Me.InvokeRequired Then
            Dim objDelegate As New del_SetTotalBuySellQty(AddressOf SetTotalBuySellQty)
            Dim objResult As IAsyncResult = BeginInvoke(objDelegate)
            While Not objResult.IsCompleted
                Thread.Sleep(5)
            End While
            EndInvoke(objResult)
            Exit Sub
        End If
        Dim lngTotalBuyQty As Long
        Dim lngTotalSellQty As Long

        Dim lngTotalBuyValue As Long
        Dim lngTotalSellValue As Long

        Dim strMarketLot As String
        Dim strInstrumentCode As String
        Dim strBuyQty As String


        Dim strValue As String = Nothing
        Try
            ' The market lot and instrument code are read from the first row only and applied to
            ' the averages of all rows.
            strMarketLot = ctlInheritedList.GetItemAt(0, mintMarketLotIndex)
            strInstrumentCode = ctlInheritedList.GetItemAt(0, mintInstrumentIndex)

            ' If the side or quantity column is missing, none of the buy/sell panels is touched.
            If mintBuySellColumnIndex > -1 AndAlso mintQtyIndex > -1 Then
                For intCount As Integer = 0 To ctlInheritedList.GetItemCount() - 1
                    strBuyQty = ctlInheritedList.GetItemAt(intCount, mintQtyIndex)
                    ' When there is no value column, strValue stays Nothing, so both value totals
                    ' stay 0.
                    If mintValueIndex > -1 Then
                        strValue = ctlInheritedList.GetItemAt(intCount, mintValueIndex)
                    End If
                    ' Rows whose side text is not BUY, BORROW, SELL or LEND after trimming and
                    ' upper-casing count toward neither side.
                    If ctlInheritedList.GetItemAt(intCount, mintBuySellColumnIndex).Trim.ToUpper = "BUY" OrElse ctlInheritedList.GetItemAt(intCount, mintBuySellColumnIndex).Trim.ToUpper = "BORROW" Then
                        ' Non-numeric or blank quantities are skipped; CLng rounds fractions to
                        ' even, so "2.5" adds 2 and "3.5" adds 4.
                        If strBuyQty IsNot Nothing AndAlso strBuyQty.Trim.Length > 0 AndAlso IsNumeric(strBuyQty) Then
                            lngTotalBuyQty = lngTotalBuyQty + CLng(strBuyQty)
                        End If
                        If strValue IsNot Nothing AndAlso strValue.Trim.Length > 0 AndAlso IsNumeric(strValue) Then
                            lngTotalBuyValue = lngTotalBuyValue + CLng(strValue)
                        End If
                    ElseIf ctlInheritedList.GetItemAt(intCount, mintBuySellColumnIndex).Trim.ToUpper = "SELL" OrElse ctlInheritedList.GetItemAt(intCount, mintBuySellColumnIndex).Trim.ToUpper = "LEND" Then
                        If strBuyQty IsNot Nothing AndAlso strBuyQty.Trim.Length > 0 AndAlso IsNumeric(strBuyQty) Then
                            lngTotalSellQty = lngTotalSellQty + CLng(strBuyQty)
                        End If
                        If strValue IsNot Nothing AndAlso strValue.Trim.Length > 0 AndAlso IsNumeric(strValue) Then
                            lngTotalSellValue = lngTotalSellValue + CLng(strValue)
                        End If
                    End If
                Next
                sbarTotalBuy.Text = "TBQ = "
                sbarTotalSell.Text = "TSQ = "
                sbarTotalBuy.Text += CStr(lngTotalBuyQty)
                sbarTotalSell.Text += CStr(lngTotalSellQty)


                sbarTotalBuyValue.Text = "TBV = "
                sbarTotalSellValue.Text = "TSV = "
                sbarTotalBuyValue.Text += CStr(lngTotalBuyValue)
                sbarTotalSellValue.Text += CStr(lngTotalSellValue)

                sbpBuyAvgPrc.Text = "BAP = "
                sbpSellAvgPrc.Text = "SAP = "
                ' With a market lot, the average is value / qty × lot, scaled down; for example,
                ' value 1500000, qty 300 and lot 1 give 5000 / 10000 = 0.50.
                If strMarketLot IsNot Nothing AndAlso strMarketLot.Trim.Length > 0 Then

                    If lngTotalBuyQty > 0 Then
                        ' The match needs "CUR" after the first character, because IndexOf must be
                        ' greater than 0. Matching instruments use the 1000000 divisor and four
                        ' decimals instead of 10000 and two.
                        If strInstrumentCode.Trim.Length > 0 AndAlso strInstrumentCode.ToUpper.IndexOf("CUR") > 0 Then
                            sbpBuyAvgPrc.Text += FormatNumber(((lngTotalBuyValue / lngTotalBuyQty) * CInt(strMarketLot)) / 1000000, 4)
                        Else
                            sbpBuyAvgPrc.Text += FormatNumber(((lngTotalBuyValue / lngTotalBuyQty) * CInt(strMarketLot)) / 10000, 2)
                        End If
                    Else
                        ' With no quantity on a side, its average shows the digit 0 appended to
                        ' the label.
                        sbpBuyAvgPrc.Text &= 0
                    End If

                    If lngTotalSellQty > 0 Then
                        If strInstrumentCode.Trim.Length > 0 AndAlso strInstrumentCode.ToUpper.IndexOf("CUR") > 0 Then
                            sbpSellAvgPrc.Text += FormatNumber(((lngTotalSellValue / lngTotalSellQty) * CInt(strMarketLot)) / 1000000, 4)
                        Else
                            sbpSellAvgPrc.Text += FormatNumber(((lngTotalSellValue / lngTotalSellQty) * CInt(strMarketLot)) / 10000, 2)
                        End If
                    Else
                        sbpSellAvgPrc.Text &= 0
                    End If

                Else

                    ' Without a market lot, the average is simply total value divided by total
                    ' quantity, with two decimals.
                    If lngTotalBuyQty > 0 Then
                        sbpBuyAvgPrc.Text += FormatNumber(lngTotalBuyValue / lngTotalBuyQty, 2)
                    Else
                        sbpBuyAvgPrc.Text &= 0
                    End If

                    If lngTotalSellQty > 0 Then
                        sbpSellAvgPrc.Text += FormatNumber(lngTotalSellValue / lngTotalSellQty, 2)
                    Else
                        sbpSellAvgPrc.Text &= 0
                    End If

                End If
            End If

        Catch ex As Exception
            Logger.WriteLog(" Error in GetTotalBuySellQty ." & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Sums quantity × market lot over every row except the last (total) row; a row with a blank
    ''' lot adds its quantity as-is. For example, rows (qty 10, lot 100) and (qty 5, blank lot) give
    ''' 1005. It returns 0 when the lot column is missing (-999), when there are fewer than two
    ''' rows, or when any conversion fails, and a 0 result suppresses the VWAP panel.
    ''' </summary>
    Private Function VWAPTotal() As Long

        Try

            Dim lngLotSize As Long
            Dim dblVWAPPriceTotal As Double
            Dim lngCurrentVWAPQty As Long

            With ctlInheritedList
                lngLotSize = 0
                lngCurrentVWAPQty = 0
                dblVWAPPriceTotal = 0
                If mintMarketLotIndex <> -999 AndAlso .GetItemCount() > 1 Then
                    ' ignore total row of the VirtualList.
                    For times As Short = 0 To CShort(.GetItemCount() - 2)
                        lngCurrentVWAPQty = CLng(.GetItemAt(times, mintTotaQtyIndex))
                        If .GetItemAt(times, mintMarketLotIndex) Is Nothing OrElse .GetItemAt(times, mintMarketLotIndex).Trim.Length = 0 Then
                            dblVWAPPriceTotal = dblVWAPPriceTotal + lngCurrentVWAPQty
                        Else
                            lngLotSize = CLng(.GetItemAt(times, mintMarketLotIndex))
                            dblVWAPPriceTotal = dblVWAPPriceTotal + (lngCurrentVWAPQty * lngLotSize)
                        End If

                    Next
                End If
            End With
            Return CLng(dblVWAPPriceTotal)

        Catch ex As Exception
            Return 0
        End Try

    End Function
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub
    ''' <summary>
    ''' Method to handle fnd button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' Clearing the auto-refresh flag makes the next RefreshForm call take the full rebuild
        ' path instead of appending.
        mblnisAutoRefresh = False
        FindTrade(True, False, "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Method to handle the Retains the sorted position,Number of columns to be Fitted
    ''' Menu setting size,Position and width of the Form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete

        ' The trade screen is told about column changes only when one of these global flags is
        ' set; the search then reruns with True as its second argument.
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            mobjTradeScreen.ColumnSettingChanged()
        End If
        FindTrade(True, True, "", "", "", "", "", Nothing)
    End Sub
    ''' <summary>
    ''' Method to handle Cancel button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Early Recall and Early Return share this handler and make the same EditOrder call.
    ''' </summary>
    Private Sub btnEarlyRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEarlyRecall.Click, btnEarlyReturn.Click
        EditOrder(False, False)
    End Sub

    ''' <summary>
    ''' This Event is used to Remove the current Form out of the
    ''' collection and it used to cancel the closing event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmListSLBTrades_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        'Remove this form from the FormCollection


        gfrmSwitchPopupWinColl.Remove(Me)
        ' Closing is cancelled and the form is hidden instead, so the same instance is reused; it
        ' is also removed from the popup-window collection.
        mblnDockpnlstate = False
        e.Cancel = True
        Me.Hide()

        ' BeginInvoke queues ClosepanelSearch to run after this Closing handler has returned.
        Me.BeginInvoke(New MethodInvoker(AddressOf ClosepanelSearch))
        ShiftBetweenPopupWindowsOnEscape(True)

    End Sub
    ''' <summary>
    ''' Method to handle Save button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saving is delegated entirely to the list control, with False as its argument.
        ctlInheritedList.SaveToTextFile(False)
    End Sub

    ''' <summary>
    ''' Method to handle Modify button Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click

        Dim frmModifyTrade As frmModifyTrade
        mblnisAutoRefresh = False
        Dim strOrderID As String
        ' The authority check queries the server on every click, before any selection is examined.
        If CheckAuthorityOfUser() = True Then
            If ctlInheritedList.CheckedItems.Count = 0 Then
                MyMessage.Show("Please Select trades to modify", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                Exit Sub
            End If

            ' Without a trade-ID column there is nothing to check, so the click is ignored without
            ' a message.
            If mintTrIdIndx = -999 Then
                Exit Sub
            End If
            ' Only the first checked row's trade-ID cell decides whether there is anything to
            ' modify; the order IDs themselves come from column 0.
            With ctlInheritedList.CheckedItems.Item(0).SubItems(mintTrIdIndx)
                If .Text.Trim <> "" Then
                    If Not frmModifyTrade Is Nothing Then
                        If Not frmModifyTrade.IsDisposed Then
                            frmModifyTrade.Close()
                        End If
                    End If
                    frmModifyTrade = Nothing
                    frmModifyTrade = New frmModifyTrade(False)
                    frmModifyTrade.MdiParent = Me.MdiParent
                    strOrderID = ctlInheritedList.CheckedItems.Item(0).SubItems(0).Text.Trim
                    ' With several rows, any row whose trader number is "0" blocks the whole
                    ' modification; otherwise the column-0 IDs are joined with commas, e.g.
                    ' "101,102,103" with a count of 3.
                    If ctlInheritedList.CheckedItems.Count > 1 Then
                        If ctlInheritedList.CheckedItems.Item(0).SubItems(mintTraderNumberIndex).Text.Trim = "0" Then
                            MyMessage.Show("Cannot Modify previous day Trade(s)", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                            Exit Sub
                        End If
                        For intCounter As Integer = 1 To ctlInheritedList.CheckedItems.Count - 1
                            If ctlInheritedList.CheckedItems.Item(intCounter).SubItems(mintTraderNumberIndex).Text.Trim = "0" Then
                                MyMessage.Show("Cannot Modify previous day Trade(s)", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                                Exit Sub
                            End If
                            strOrderID = strOrderID & "," & ctlInheritedList.CheckedItems.Item(intCounter).SubItems(0).Text.Trim
                        Next
                        frmModifyTrade.EditMultipleTrades(strOrderID, ctlInheritedList.CheckedItems.Count)

                    Else
                        ' A single row gets the same previous-day check; its column-0 text must
                        ' convert with CLng, and nothing here catches a failure.
                        If ctlInheritedList.CheckedItems.Item(0).SubItems(mintTraderNumberIndex).Text.Trim = "0" Then
                            MyMessage.Show("Cannot Modify previous day Trade(s)", gstrMyTitle, Me.Text, CustomDialogIcons.Exclamation)
                            Exit Sub
                        End If
                        frmModifyTrade.EditTrade(CLng(strOrderID))
                    End If
                    ' The modify form is shown only on the success paths; an early exit leaves the
                    ' new instance unshown.
                    frmModifyTrade.Show()
                Else
                    MyMessage.Show("There is no order to modify", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
                    Exit Sub
                End If
            End With
        Else
            MyMessage.Show("You are not authorized to Modify Trades", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' CheckAuthorityOfUser method Checks the Modify flag of User
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckAuthorityOfUser() As Boolean
        ' Both arrays have four slots, but only index 0 (the user-id key and its value) is filled
        ' before the request.
        Dim strUserFeature() As String = New String(3) {}
        Dim strUserFeatureValue() As String = New String(3) {}
        strUserFeature(0) = UserBean.f_Id
        strUserFeatureValue(0) = gobjUtilityLoginDetails.UserId
        Dim strUserDetails As String = GetDataFromServer(Constants.UserConstants.SERVLET_GET_USER_DETAILS, strUserFeature, strUserFeatureValue, False, Nothing, False, "")
        Dim objRecord As New RecordSplitter.RecordHelper(strUserDetails)
        ' On success, the USFlags field is read from record row 3 by name.
        If objRecord.getField(0, 0) = General.SUCCESS_FLAG Then
            Dim strUSFlags As String
            strUSFlags = objRecord.getFieldByName(3, "USFlags")
            If strUSFlags IsNot Nothing AndAlso strUSFlags.Trim.Length > 0 AndAlso CDbl(strUSFlags) > 0 Then
                ' Authority requires the bit with value 536870912 to be set in USFlags. Every
                ' other path reaches the end of the function and returns the default False.
                If (CLng(strUSFlags) And 536870912L) <> 0 Then
                    Return True
                End If
            End If
        Else
            Logger.WriteLog("There was some error while fetching user's detail at the time of Trade Modification")
        End If

    End Function

    ''' <summary>
    ''' Method to Copy the selected orders number on the clip board.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CopyOrderNumerInClipBoard()
        ' The first selected row's order number is copied only when the order-number column is
        ' displayed, meaning its index is above -1.
        If ctlInheritedList.SelectedItems.Count > 0 Then
            Dim strOrderNumber As String
            If mintOrdNoColIndex > -1 Then
                strOrderNumber = ctlInheritedList.SelectedItems.Item(0).SubItems(mintOrdNoColIndex).Text
                If strOrderNumber IsNot Nothing AndAlso strOrderNumber.Trim.Length > 0 Then
                    Clipboard.SetDataObject(strOrderNumber)
                End If
            Else
                MyMessage.Show(" Please select OrderNumber Column from Select Column Option.", gstrMyTitle, " Order Number Column ", CustomDialogIcons.Exclamation)
            End If
        Else
            MyMessage.Show(" Please select a Trade Record. ", gstrMyTitle, " No record Selected.", CustomDialogIcons.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' to copy the trade number in the Clipboard for that
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CopyTradeNumerInClipBoard()
        Dim intTradeNumColNum As Integer = -1

        If ctlInheritedList.SelectedItems.Count > 0 Then
            ' The trade number is always taken from column 0, whatever columns are shown.
            intTradeNumColNum = 0

            Dim strTradeNumber As String = ctlInheritedList.SelectedItems.Item(0).SubItems(intTradeNumColNum).Text
            If strTradeNumber IsNot Nothing AndAlso strTradeNumber.Trim.Length > 0 Then
                Clipboard.SetDataObject(strTradeNumber)
            End If
        Else
            MyMessage.Show(" Please select a Trade Record. ", gstrMyTitle, " No record Selected.", CustomDialogIcons.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' To enabled and Disabled the Button.
    ''' </summary>
    ''' <param name="pblnEnabled"></param>
    ''' <remarks></remarks>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        ' This uses the same blocking UI-thread marshalling; only Early Recall and Find are
        ' toggled, and Early Return keeps its state.
        If Me.InvokeRequired Then
            Dim objDelegate As New del_EnabledDisableButton(AddressOf EnabledDisableButton)
            Dim objResult As System.IAsyncResult = BeginInvoke(objDelegate, New Object() {pblnEnabled})
            While Not objResult.IsCompleted
                Thread.Sleep(5)
            End While
            EndInvoke(objResult)
            Exit Sub
        End If
        btnEarlyRecall.Enabled = pblnEnabled
        cmdFind.Enabled = pblnEnabled
    End Sub
    ''' <summary>
    ''' This method will rearrange the button when the size of form gets changed
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshControls()

        ' Layout changes are passed straight to the search control.
        ctlSearchControl.RefreshControls()

    End Sub
    ''' <summary>
    ''' This method will check first whether the buttons are enabled or not
    ''' </summary>
    ''' <remarks></remarks>
    Private Function AreButtonsDiabled() As Boolean
        ' Returns True if either button is disabled; Or evaluates both sides, which is harmless
        ' here.
        If btnEarlyRecall.Enabled = False Or cmdFind.Enabled = False Then
            Return True
        End If
        Return False
    End Function
End Class
