' Keeps an order book list and a trade book list on the form, along with the running totals in
' their status strips, the column-fit preference and order cancellation. Server replies arrive as
' delimited strings, and RecordHelper splits them into records and fields. RefreshTradeBook and
' AsynchronousCancellALL can be entered from other threads. Both hold SyncLock Me and hand their
' UI work to the form's thread with BeginInvoke, then poll until it finishes. Totals shown in the
' strips come from the mlngTotalQty, mlngTotalPendingQty, mdmlTotalOrderValue and
' mdmlTotalTradeValue fields, which CalculateTotals adjusts row by row and the Clear methods reset
' once a list is empty.
Option Explicit On

Imports System.Threading
Imports System.Speech.Synthesis
Imports System.Linq

Imports Infrastructure.Delegates
Imports Infrastructure.Interface
Imports Utilities
Imports Utilities.Constants
Imports Utilities.KeyMaps
Imports Infrastructure
Imports GUI
Imports RecordSplitter
Imports Utilities.TimeOutHandler
Imports PLATFORM_Interface
Imports ApplicationInterface
Imports RenmeRioListview
Imports MyMenuControl

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

#Region "Variables"
    ''' <summary>
    ''' Source of the fit-column and fit-header preferences read by SizeToFitAll, which uses it
    ''' without a null check, so it must be set before that method runs.
    ''' </summary>
    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS

#End Region

#Region " Functions "
    ''' <summary>
    ''' Function to maintain the true/false value of size to fit all in utility module
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SizeToFitAll()
        ' While clkgblnSizeToFitAll is False, the global fit flags may be refreshed from
        ' mobjUtilityEMS; while it is True, the globals are used as they stand for this one call.
        If Not clkgblnSizeToFitAll Then
            ' Each of the four blocks copies both preferences, but only in certain states. With
            ' globals False/False the fourth block copies them. With globals True/False and a
            ' utility header value of True, the second block copies them. With globals True/False
            ' and a utility header value of False, no block fires and the globals stay unchanged.
            If (gblnFitToColumnAll AndAlso gblnFitToHeaderDataAll) Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If (gblnFitToColumnAll = True AndAlso mobjUtilityEMS.UtilityblnfitHeaderAll = True) Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If (gblnFitToHeaderDataAll = True AndAlso mobjUtilityEMS.UtilityblnfitColumnAll = True) Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
            If gblnFitToColumnAll = False AndAlso gblnFitToHeaderDataAll = False Then
                gblnFitToColumnAll = mobjUtilityEMS.UtilityblnfitColumnAll
                gblnFitToHeaderDataAll = mobjUtilityEMS.UtilityblnfitHeaderAll
            End If
        End If
        ' Reset here so that a True value bypasses the refresh only once.
        clkgblnSizeToFitAll = False

        ' Column fitting wins when both flags are True, and nothing is fitted when both are False;
        ' the margins are saved in every case.
        If gblnFitToColumnAll Then
            ctlInheritedList.FitToColumnAll()
        ElseIf gblnFitToHeaderDataAll Then
            ctlInheritedList.FitToHeaderDataAll()
        End If

        SaveMarginsSizeToFitAll()
    End Sub

    Private Sub RefreshTradeBook(ByVal pstrResult As String)
        If mblnLoadComplete = False Then Exit Sub
        Dim objResult As IAsyncResult
        ' From another thread the call re-enters itself on the UI thread, polling IsCompleted
        ' every 5 ms. EndInvoke then rethrows any exception the UI-thread run raised.
        If Me.InvokeRequired Then
            objResult = Me.BeginInvoke(New del_RefreshTradeBook(AddressOf RefreshTradeBook), New Object() {pstrResult})
            Do While objResult.IsCompleted = False
                Thread.Sleep(5)
            Loop
            Me.EndInvoke(objResult)
        Else
            SyncLock Me
                Dim objRecordSplitter As RecordHelper
                Dim strParameters As String
                Dim objDumpObject As RecordHelper

                'Following try has been added to catch exception when result variable is null
                Try
                    ' The records are everything before the last tilde, so "a~b~c" gives "a~b". A
                    ' null string, or one with no tilde, makes this line throw, and the catch
                    ' below logs it.
                    objRecordSplitter = New RecordHelper(pstrResult.Substring(0, pstrResult.LastIndexOf("~")))
                    ' A positive first field marks a rejected request: field 1 holds the message
                    ' shown to the user, and the trade list is emptied.
                    If CInt(objRecordSplitter.getField(0, 0)) > 0 Then
                        MessageBox_Show(Me, objRecordSplitter.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                        ClearTradeBook(objRecordSplitter)
                    Else
                        ' Field 4 of the first record is set to -1 before the records are handed
                        ' to the list view.
                        objRecordSplitter.setField(0, 4, -1)

                        If (objRecordSplitter.records.Length > 5) Then
                            ' Takes the tail starting at the last tilde and wraps it. For "a~b~c",
                            ' LastIndexOf is 3, the tail is "~c", and strParameters becomes
                            ' "~~c~~~".
                            strParameters = "~" & pstrResult.Substring(pstrResult.LastIndexOf("~"), pstrResult.Length - pstrResult.LastIndexOf("~")) & "~~~"

                            objDumpObject = New RecordHelper(strParameters)
                            ' Record 1 comes from the main reply, and record 2 of the tail is
                            ' copied into slot 5. The total trade value is then read from the
                            ' "Value" field of slot 5.
                            objDumpObject.records(1) = objRecordSplitter.getRecord(1)
                            objDumpObject.records(5) = objDumpObject.records(2)
                            mdmlTotalTradeValue = objDumpObject.getFieldByName(5, "Value", 1)
                        End If
                        ctlTradeInheritedListview.SetMessage(objRecordSplitter)

                        If ctlTradeInheritedListview.GetItemCount >= 0 Then
                            ' ClearTradeStatusStrip blanks the strip text but keeps
                            ' mdmlTotalTradeValue while the list still has rows.
                            ClearTradeStatusStrip()
                        End If

                    End If
                Catch ex As Exception
                    Logger.WriteLog("frmListOrders RefreshTradeBook Exception" & ex.Message)
                End Try

                ' Runs even when parsing failed, so the controls are re-enabled and the trade
                ' strip and selection are refreshed. GetTradeLablelNSetFocus does not read the
                ' record it is passed.
                Try
                    objRecordSplitter = Nothing
                    EnabledDisable(True)
                    FilterTradeBook()
                    GetTradeLablelNSetFocus(objRecordSplitter)
                Catch ex As Exception
                    Logger.WriteLog("frmListOrders RefreshTradeBook GetTradeLablelNSetFocus Exception" & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    Private Sub AsynchronousCancellALL(ByVal pstrResult As String)
        If mblnLoadComplete = False Then Exit Sub
        Dim objResult As IAsyncResult
        Dim objRecordSplitter As RecordHelper
        Dim objRecordSplitterCancelall As SetDelegatedMessage
        Dim objDelegate As [Delegate]
        ' The lock is released while this thread waits for the UI thread below and taken again
        ' after each wait, so code running on the UI thread may take SyncLock Me.
        SyncLock Me
            Try
                objRecordSplitter = New RecordHelper(pstrResult)
                If CInt(objRecordSplitter.getField(0, 0)) > 0 Then
                    'cancel all should not work if marketstatus is close with proper message.
                    MessageBox_Show(Me, objRecordSplitter.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)

                    ' ClearList is bound by name, so the compiler cannot check it. If its
                    ' signature stops matching SetDelegatedMessage, CreateDelegate throws at run
                    ' time and the catch below logs it.
                    objDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                    If objDelegate IsNot Nothing Then
                        objRecordSplitterCancelall = CType(objDelegate, SetDelegatedMessage)
                        objResult = Me.BeginInvoke(objRecordSplitterCancelall, New Object() {objRecordSplitter})
                        Do While objResult.IsCompleted = False
                            Monitor.Wait(Me, 5)
                        Loop
                        Me.EndInvoke(objResult)
                    End If
                Else
                    ' On success the order list is reloaded from the server rather than cleared.
                    ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
                End If
                objDelegate = Nothing
            Catch ex As Exception
                Logger.WriteLog("frmListOrders AsynchronousCancellAll Exception" & ex.Message)
            End Try

            ' Runs after either outcome so the controls come back enabled and the order totals and
            ' first-row selection are refreshed on the UI thread.
            Try
                objRecordSplitter = Nothing
                EnabledDisable(True)
                objDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                If objDelegate IsNot Nothing Then
                    objRecordSplitterCancelall = CType(objDelegate, SetDelegatedMessage)
                    objResult = Me.BeginInvoke(objRecordSplitterCancelall, New Object() {objRecordSplitter})
                    Do While objResult.IsCompleted = False
                        Monitor.Wait(Me, 5)
                    Loop
                    Me.EndInvoke(objResult)
                End If

            Catch ex As Exception
                Logger.WriteLog("frmListOrders GetLablelNSetFocus Exception" & ex.Message)
            End Try
        End SyncLock
    End Sub

    Private Sub ClearOrderStatusStrip()
        sbpPendingQty.Text = ""
        sbpQty.Text = ""
        sbarTotal.Text = ""
        sbpValue.Text = ""


        ' Totals are kept while rows remain so that CalculateTotals can keep adjusting them; they
        ' are zeroed only for an empty list.
        If ctlInheritedList.GetItemCount() <= 0 Then
            mlngTotalQty = 0
            mlngTotalPendingQty = 0
            mdmlTotalOrderValue = Nothing
        End If
    End Sub

    Private Sub ClearTradeStatusStrip()
        sbpTradedValue.Text = ""
        sbpTradesTotal.Text = ""

        If ctlTradeInheritedListview.GetItemCount <= 0 Then

            mdmlTotalTradeValue = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Takes a RecordHelper only so it fits the SetDelegatedMessage delegate it is bound to; the
    ''' argument is not read.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper)
        If ctlInheritedList.getItemCount > 0 Then
            sbarTotal.Text = "Tot.Ords = " & ctlInheritedList.getItemCount
            sbarTotal.ForeColor = Color.Black
            SetTotalsToStatusStrip()
            ' Selecting the first row gives the list a current item after a refresh.
            ctlInheritedList.Items(0).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' With pobjIsTradesVw True, both the trade count and the traded value are blanked whatever the
    ''' list holds.
    ''' </summary>
    Private Sub GetTradeLablelNSetFocus(ByVal pobjDumpVariable As RecordHelper, Optional ByVal pobjIsTradesVw As Boolean = False)

        ''Method to enable /disable menu items related to TradeList
        If ctlTradeInheritedListview.GetItemCount > 0 AndAlso pobjIsTradesVw = False Then
            sbpTradesTotal.Text = "Tot. No. of Trades = " & ctlTradeInheritedListview.GetItemCount
            SetTradeBookStatusStrip(False)
            ctlTradeInheritedListview.Items(0).Selected = True
        Else
            sbpTradesTotal.Text = ""
            SetTradeBookStatusStrip(pobjIsTradesVw)
        End If
    End Sub

    Private Sub SetTotalsToStatusStrip()
        Try
            If ctlInheritedList.getItemCount > 0 Then
                ' GetValue returns the totals kept under the key map constants, not the running
                ' fields CalculateTotals maintains.
                sbpQty.Text = "Tot.Qty = " & GetValue(KeyMaps.KeyMapConstants.TOTALQTY)
                sbpPendingQty.Text = "Tot.Pen.Qty = " & GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY)
                sbpValue.Text = "Tot.Ord.Val = " & GetValue(KeyMaps.KeyMapConstants.TOTALVALUE)
            End If
        Catch ex As Exception
            Logger.WriteLog("There was as problem while setting the text of status bars." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds or subtracts one row's quantity, pending quantity and value to or from the running
    ''' totals. With a total quantity of 100 and a row quantity of 25, an add gives 125 and a remove
    ''' gives 75. The order count is then rewritten, and all strip texts are refreshed.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Integer, ByVal pblnRemove As Boolean)
        Dim dmlQty As Decimal = Nothing
        Dim dmlPendingQty As Decimal = Nothing
        Dim dblValue As Double = Nothing
        Dim intQty As Integer = Nothing
        Dim intPendingQty As Integer = Nothing
        Dim dlbTotalOrderValue As Double = Nothing
        Dim dlbTotalTradeValue As Double = Nothing

        'To speed up column management operations
        ctlInheritedList.SuspendLayout()
        ' Drawing stays suspended until EndUpdate below, so the strip updates don't repaint the
        ' list one by one.
        ctlInheritedList.BeginUpdate()

        Try
            dmlQty = Decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, mintQtyColumnIndex))

            dmlPendingQty = Decimal.Parse(ctlInheritedList.GetItemAt(pintRowNum, mintPendingQtyColumnIndex))
            ' The cell text is converted implicitly to Double; non-numeric text throws and the
            ' catch below logs it, leaving every total untouched.
            dblValue = ctlInheritedList.GetItemAt(pintRowNum, mintValueColumnIndex)

            ' Copying the Long total into an Integer throws OverflowException above
            ' Integer.MaxValue, and the catch then skips the update.
            intQty = mlngTotalQty
            intPendingQty = mlngTotalPendingQty
            Try
                ' If the stored order value cannot be converted it counts as 0, so the new total
                ' is just this row's value.
                dlbTotalOrderValue = Convert.ToDouble(mdmlTotalOrderValue)
            Catch ex As Exception
            End Try


            If Not pblnRemove Then
                mlngTotalQty = Convert.ToInt64(Decimal.Add(intQty, dmlQty))
                mlngTotalPendingQty = Convert.ToInt64(Decimal.Add(intPendingQty, dmlPendingQty))
                mdmlTotalOrderValue = dlbTotalOrderValue + dblValue
            Else
                If ctlInheritedList.getItemCount >= 0 Then
                    mlngTotalQty = Convert.ToInt64(Decimal.Subtract(intQty, dmlQty))
                    mlngTotalPendingQty = Convert.ToInt64(Decimal.Subtract(intPendingQty, dmlPendingQty))
                    mdmlTotalOrderValue = dlbTotalOrderValue - dblValue
                Else
                    ClearList(Nothing)
                    ClearOrderStatusStrip()
                    Exit Sub
                End If
            End If

            If (pblnRemove) Then

                ' Subtraction runs before the string join, so a count of 4 displays "Tot.Ords. =
                ' 3". The row is thus expected to be still in the list when a removal is totalled.
                sbarTotal.Text = "Tot.Ords. = " & CInt(ctlInheritedList.getItemCount) - 1

            Else
                sbarTotal.Text = "Tot.Ords. = " & CInt(ctlInheritedList.getItemCount)
            End If

            sbpQty.Text = "Tot.Qty. = " & mlngTotalQty
            sbpPendingQty.Text = "Tot.Pen.Qty. = " & mlngTotalPendingQty
            sbpValue.Text = "Tot.Ord.Val. = " & mdmlTotalOrderValue

        Catch ex As Exception
            Logger.WriteLog("Error in Calculate Totals in Order Book." & ex.Message)
        End Try


        ' Placed after the Try block, so a caught parse error still resumes drawing and layout.
        ctlInheritedList.EndUpdate()
        ctlInheritedList.ResumeLayout(True) 'True directs layout to perform immediate layout
    End Sub

    Private Sub SetTradeBookStatusStrip(Optional ByVal pobjIsTradesVw As Boolean = False)

        ' An empty list or a trades-view call blanks the traded value; otherwise
        ' mdmlTotalTradeValue is shown as it stands.
        If ctlTradeInheritedListview.GetItemCount <= 0 OrElse pobjIsTradesVw = True Then
            sbpTradedValue.Text = ""
            Exit Sub
        Else

            If ctlTradeInheritedListview.GetItemCount > 0 Then
                sbpTradedValue.Text = "Tot.Trd.Val.=" & mdmlTotalTradeValue
            End If
        End If
    End Sub

    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        ' Both clear methods accept a RecordHelper they don't read, which keeps them in the
        ' delegate shape used for cross-thread calls.
        ctlInheritedList.ClearObjects()


    End Sub

    Private Sub ClearTradeBook(ByVal pobjDumpVariable As RecordHelper)
        ctlTradeInheritedListview.Items.Clear()
    End Sub

#End Region

#Region " Subs "

    Private Sub CancelSelectedOrder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The delete button goes to CancelOrderNew, not to CancelOrder below.
        CancelOrderNew(False)
    End Sub

    Public Sub CancelOrder(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim astrTempStrings() As String
        Dim intSelectedOrders As Integer
        Dim strParameterValues(5) As String
        Dim strParameterNames(5) As String
        Dim strResult As String = Nothing
        Dim objSelectedItem As ListViewItem = Nothing
        Dim blnCancelOrderOverTcp As Boolean = False

        ' With checkboxes shown, checked rows count as the selection; otherwise highlighted rows
        ' do. Only the first of them is checked for an empty order column.
        If ctlInheritedList.CheckBoxes Then
            intSelectedOrders = ctlInheritedList.CheckedItems.Count
            If ctlInheritedList.CheckedItems.Count > 0 Then
                objSelectedItem = CType(ctlInheritedList.CheckedItems(0), ListViewItem)
            End If
        Else
            intSelectedOrders = ctlInheritedList.SelectedItems.Count
            If ctlInheritedList.SelectedItems.Count > 0 Then
                objSelectedItem = CType(ctlInheritedList.SelectedItems(0), ListViewItem)

            End If
        End If

        If pblnIsCalledFromOutSide Then
            ' From outside with nothing selected, the first row is selected and a confirmation is
            ' asked. The second confirmation below is still shown unless it is turned off.
            If intSelectedOrders = 0 AndAlso ctlInheritedList.GetItemCount > 0 Then
                ctlInheritedList.SetFocusNSelection(0, True)
                objSelectedItem = CType(ctlInheritedList.Items(0), ListViewItem)
                intSelectedOrders = 1
                If MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If
        End If


        ' Comparing with Nothing here is a comparison with 0, meaning no order is chosen.
        If intSelectedOrders = Nothing Then
            MessageBox.Show(gfrmMDIMain, "Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub

        End If
        ' A row whose first column is blank is treated as having no order.
        If objSelectedItem.SubItems(0).Text.Trim = "" Then
            MessageBox.Show(gfrmMDIMain, "There are no Orders to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If Not gblnDisableConfirmationPopUp Then
            If MessageBox_Show(Me, "Are you Sure you want to Cancel selected Order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If
        btnDelete.Tag = "CANCEL".ToUpper

        EnabledDisable(False)
        Me.Cursor = Cursors.WaitCursor

        ' Orders in the unsent view are cancelled through ManageUnSentOrders, reusing the form's
        ' shared parameter arrays with their first two slots overwritten.
        If Not cboStatus.Text.Trim.ToUpper = "Unsent Orders".Trim.ToUpper Then
            ' TCP is tried only when all four conditions hold; if that send returns False, the
            ' cancel falls back to a servlet request below.
            If gblnIS_BOLTPlus AndAlso gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                blnCancelOrderOverTcp = sentCancelOrdOverTcp()
            End If
            If Not blnCancelOrderOverTcp Then
                strParameterNames(0) = Constants.Orders.OE_ID
                ' SelectedNodes(False) supplies the order identifier sent with the cancel
                ' transaction code.
                strParameterValues(0) = SelectedNodes(False)

                strParameterNames(1) = Constants.Orders.OE_TRANSCODE
                strParameterValues(1) = Constants.Orders.ORDER_CANCELLATION_TRANSCODE

                strParameterNames(2) = "OEDestination"
                strParameterValues(2) = "1"

                If gblnSendOrderOverInteractiveIP Then
                    strResult = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strParameterNames, strParameterValues, False, Nothing, False, "")
                Else
                    strResult = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, strParameterNames, strParameterValues, False, Nothing, False, "")
                End If

            End If
        Else
            mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
            mstrUnsentOrdersValueParameters(1) = "cancelunsent"
            strResult = GetDataFromServer("ManageUnSentOrders", _
                            mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
        End If
        ' When the cancel went over TCP, no reply string is parsed here and only the controls are
        ' restored.
        If blnCancelOrderOverTcp = False Then

            Dim objRecordSplitter As RecordHelper = New RecordHelper(strResult)

            If objRecordSplitter.getField(0, 0) = Constants.General.SUCCESS_FLAG Then

                ' No need to show order sent msg in case error received while canceling order
                If gblnShowOrderSent Then
                    ' The side of the selected order picks the second argument of the broadcast
                    ' message: "1" for a buy, "2" for anything else and "" when no value is found.
                    Dim objMsgRecord As Object = GetValue("Buy/Sell")

                    If objMsgRecord IsNot Nothing Then
                        If CType(objMsgRecord, String).Trim.ToUpper = "BUY" Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "1")
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "2")
                        End If
                    Else
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation.", "")
                    End If
                End If

                Try
                    Dim ind As Integer = cboStatus.SelectedIndex
                    ' An unselected status combo (index -1) is looked up as row 1 of mStrStatus.
                    If ind = -1 Then
                        ind = 1
                    End If

                    ' A bare "0~" reply is rewritten as "0|" so the pipe split still yields the
                    ' success flag. "0~" becomes "0|", which splits into "0" and "".
                    If strResult IsNot Nothing AndAlso strResult.Trim.Length > 0 AndAlso strResult.Trim = "0~" Then
                        strResult = "0|"
                    End If

                    astrTempStrings = strResult.Split(CType("|", Char))

                    If astrTempStrings(0) <> Constants.General.SUCCESS_FLAG Then
                        MessageBox_Show(Me, astrTempStrings(1).ToString(), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                    ElseIf mStrStatus(ind, 0) = 5 Then
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " + DateTime.Now.ToString, "")
                        ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(" Exception" & ex.Message)
                End Try


                Me.Cursor = Cursors.Default

            Else
                MessageBox_Show(Me, objRecordSplitter.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
        ' Reached on every path that sent a request, so the controls disabled above are re-enabled
        ' even after an error reply.
        EnabledDisable(True)
        Me.Cursor = Cursors.Default
    End Sub


#End Region
End Class
