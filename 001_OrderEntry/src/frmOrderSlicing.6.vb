' Builds the pipe-and-tilde text that feeds the slicing list view and runs the slicing session,
' which either previews a slice plan or places sliced orders. StartProcess unpacks a slice type
' and a place flag and hands them to CreateSlices. CreateSlices reads form fields such as the
' times, interval, rounds, quantity and price settings, updates each entry of mobjOrderEntry in
' place and saves it through SaveOrder. It reports progress through events carrying list-view
' text, round numbers or messages, and the first row event of a session carries the GetHeader text
' ahead of a GetSingleListViewEntry row. The remaining methods post list-view and message updates
' to the UI thread with BeginInvoke, and key handlers step or block input on the price and
' interval fields.
Imports System.Threading
Imports OrderEntry
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure
Imports System.Text


Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

    'Private function will return the header for the listview 
    Private Function GetHeader(ByVal pintRecordCount As Integer) As String
        ' The header is five tilde-terminated segments: a lead segment carrying the record count,
        ' the twenty column titles, a per-column code row, a numeric row and the column indexes 0
        ' to 19. Each later segment keeps twenty pipe-separated entries so that it lines up with
        ' the titles.
        Dim lstrHeader As New StringBuilder
        ' Callers pass 1 when a single live row follows, or the number of rounds when a full
        ' preview follows.
        lstrHeader.Append("0||" & pintRecordCount & "|20|~")
        lstrHeader.Append("ID|Exch|Market|Token|Client Id|Symbol|Series|Inst Type|ExpiryDate|StrikePrice|OptionType|Buy/Sell|Slice Type|Sliced Qty|Price Type|OrderType|TriggerPrice|Price|Price Factor|Punch Time~")
        ' The two code rows differ only for the Series through OptionType columns; every other
        ' code is the same in both branches.
        If mintMarketId <> Constants.General.MKT_EQUITY_VALUE Then
            lstrHeader.Append("SLN|SLAO|HLAO|HLNO|SLAO|SLAO|HLAO|SLO|SRNO|SRNO|SRNO|SLO|SRNO|SLO|SLAO|SLNO|SLAO|SRNO|SRNO|SLDO~ ")
        Else
            lstrHeader.Append("SLN|SLAO|HLAO|HLNO|SLAO|SLAO|SLAO|HLO|HRNO|HRNO|HRNO|SLO|SRNO|SLO|SLAO|SLNO|SLAO|SRNO|SRNO|SLDO~ ")
        End If
        lstrHeader.Append("60|50|80|0|100|60|50|80|80|80|50|50|100|80|80|100|80|80|80|180~")
        lstrHeader.Append("0|1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|16|17|18|19~")
        Return lstrHeader.ToString
    End Function

    ''' <summary>
    ''' Builds one pipe-separated row in the same twenty-column order as the header. Most columns
    ''' come from form fields; only the id, sliced quantity, punch time and optional price come from
    ''' the caller. Callers pass numbers and dates to these String parameters, so the values arrive
    ''' as their default text forms.
    ''' </summary>
    Private Function GetSingleListViewEntry(ByVal plngID As Long,
                                            ByVal pstrSlicedQty As String,
                                            ByVal pstrPunchTime As String,
                                            Optional ByVal pstrPrice As String = "") As String
        Dim lstrListViewEntry As New StringBuilder
        lstrListViewEntry.Append(plngID)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrExchangeString)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrMarketString)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mlngToken)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrLoginID)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrSymbol)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrSeries)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrInstrumentName)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrStringExpiryDate)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrStrikePrice)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrOptionType)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrBuySellString)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrSliceType)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(pstrSlicedQty)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrPriceType)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mstrOrderType)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mdecTriggerPrice)
        lstrListViewEntry.Append("|")
        ' A price supplied by the caller wins. Otherwise MANUAL pricing moves away from the base
        ' price by one price factor for each row after the first, downward for buys and upward for
        ' sells. For example, price 100, factor 0.5 and row 3 give 99 for a buy and 101 for a
        ' sell.
        If pstrPrice <> "" Then
            lstrListViewEntry.Append(pstrPrice)
        ElseIf mstrPriceType = "MANUAL" Then
            If mstrBuySellString = Constants.General.BUY Then
                lstrListViewEntry.Append(mdecPrice - ((plngID - 1) * mdecPriceFactor))
            Else
                lstrListViewEntry.Append(mdecPrice + ((plngID - 1) * mdecPriceFactor))
            End If
        Else
            ' For any other price type, the Price column repeats the price type text instead of a
            ' number.
            lstrListViewEntry.Append(mstrPriceType)
        End If
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(mdecPriceFactor)
        lstrListViewEntry.Append("|")
        lstrListViewEntry.Append(pstrPunchTime)
        Return lstrListViewEntry.ToString
    End Function

    Private Function GetListViewData() As String
        Dim lstrListViewEntry As New StringBuilder

        If cboSliceType.Text = "Limited Time" Then

        ElseIf cboSliceType.Text = "Limited Rounds" Then

        ElseIf cboSliceType.Text = "Unlimited" Then

        End If
        Return lstrListViewEntry.ToString
    End Function


    ''' <summary>
    ''' Expects a String array in which element 0 is the slice type text and element 1 is text that
    ''' converts to Boolean, such as "True", to choose placement over preview. Text that is not a
    ''' Boolean literal makes the conversion throw.
    ''' </summary>
    Private Sub StartProcess(pobjObj As Object)
        Dim lstrData() As String = CType(pobjObj, String())
        CreateSlices(lstrData(0), CType(lstrData(1), Boolean))
    End Sub


    ''' <summary>
    ''' With pblnPlaceOrder False, the session only previews, either as a message or as a list of
    ''' planned rows. With True, it loops, updating entries in place and saving them. llngSliced
    ''' counts slices or rounds in every branch, and it decides both the price step and whether the
    ''' list-view header is sent.
    ''' </summary>
    Private Sub CreateSlices(pstrSliceType As String, pblnPlaceOrder As Boolean)

        Dim llngSliced As Long
        Dim ldtSliceTime As Date
        Dim lTempPrice As Decimal
        Dim lintQuantity As Integer
        Dim llngTime As Long
        Dim lstrValueString As New StringBuilder
        Dim lstopwatch As Stopwatch = Nothing

        ''Slicing out orders on the basis of Time
        Try
            If pstrSliceType = "Limited Time" Then
                ' Length of the slicing window in whole seconds, used only by the preview.
                llngTime = DateDiff(DateInterval.Second, mobjStartTime, mobjEndTime)
                If Not pblnPlaceOrder Then
                    If mlngSliceIntervalInSeconds = 0 Then
                        lstopwatch = New Stopwatch
                        lstopwatch.Start()
                        While True

                            llngSliced += 1
                            If lstopwatch.ElapsedMilliseconds >= 1000 Then
                                lstopwatch.Restart()
                                Exit While
                            End If
                        End While
                        lstopwatch.Stop()
                        lstopwatch = Nothing
                        llngSliced = llngSliced * llngTime
                        RaiseEvent SlicedOrders_Undetermenistic("Since No Interval is Defined so the Order MAY BE Sliced indefinite number of times till the Quantity Exhausts or Time Ellapses.")
                    Else
                        ' The round count is the window divided by the interval, so 600 seconds at
                        ' 60 gives 10. The message uses floating division, so an uneven window
                        ' such as 630 seconds shows 10.5.
                        For llngSliced = 1 To (llngTime / mlngSliceIntervalInSeconds)
                            If llngSliced = 1 Then
                                ldtSliceTime = mobjStartTime
                            End If
                            ldtSliceTime = ldtSliceTime.AddSeconds(mlngSliceIntervalInSeconds)
                        Next
                        RaiseEvent SlicedOrders_Undetermenistic("The order slicing would try to exhaust the given quantity in " & (llngTime / mlngSliceIntervalInSeconds) & " rounds.Placing each order after " & mlngSliceIntervalInSeconds & " seconds.")
                    End If
                Else

                    ' Placing in Limited Time mode runs only if the end time is still ahead when
                    ' this method is entered. If it has already passed, nothing is sent and only
                    ' the stopped message is raised.
                    If Now <= mobjEndTime Then


                        If mlngSliceIntervalInSeconds = 0 Then
                            ' Until the start time arrives, this loop keeps re-checking the clock
                            ' without placing anything. After that, every pass walks all order
                            ' entries.
                            While Now <= mobjEndTime

                                If mobjStartTime <= Now Then
                                    For lintCount As Integer = 0 To mobjOrderEntry.Count - 1

                                        ' CInt rounds the market quantity to the nearest integer,
                                        ' with halves going to even. A result of zero or less ends
                                        ' the whole session through Exit While, not just this
                                        ' entry.
                                        lintQuantity = CInt(GetSlicedQuantityFromMarket())

                                        If lintQuantity > 0 Then
                                            llngSliced += 1

                                            If CType(mobjOrderEntry(lintCount), OrderInfo).Market = Constants.General.MKT_EQUITY Then
                                                ' The entry is updated in place, so the price passed
                                                ' in is the one stored by this entry's previous
                                                ' slice.
                                                lTempPrice = GetPriceWithPriceFactor(llngSliced, CType(mobjOrderEntry(lintCount), CashOrderEntry).Price)
                                                CType(mobjOrderEntry(lintCount), CashOrderEntry).Price = lTempPrice
                                                CType(mobjOrderEntry(lintCount), CashOrderEntry).Volume = lintQuantity
                                                ' The reason text carries the entry's position in
                                                ' the list, not the slice number.
                                                CType(mobjOrderEntry(lintCount), CashOrderEntry).Reason = "Slice " & lintCount
                                            Else
                                                lTempPrice = GetPriceWithPriceFactor(llngSliced, CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price)
                                                CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price = lTempPrice
                                                CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Volume = lintQuantity
                                                CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).UserRemarks = "Slice " & lintCount
                                            End If
                                            SaveOrder()

                                            ' Only the first row of a session carries the header,
                                            ' with a record count of 1. Later events send bare
                                            ' rows for the receiver to add.
                                            If llngSliced = 1 Then
                                                RaiseEvent SlicedOrders_ForListView(GetHeader(llngSliced) & GetSingleListViewEntry(llngSliced, lintQuantity, Now, lTempPrice))
                                            Else
                                                RaiseEvent SlicedOrders_ForListView(GetSingleListViewEntry(llngSliced, lintQuantity, Now, lTempPrice))
                                            End If
                                        Else
                                            Exit While
                                        End If
                                    Next
                                End If
                            End While
                        Else
                            lstopwatch = New Stopwatch
                            lstopwatch.Start()
                            While Now <= mobjEndTime

                                If mobjStartTime <= Now Then

                                    For lintCount As Integer = 0 To mobjOrderEntry.Count - 1

                                        ' The first slice goes out at once. After that, a slice is
                                        ' placed only when the stopwatch shows at least the
                                        ' interval since the last saved slice, so an interval of 5
                                        ' gives roughly one slice every 5 seconds.
                                        If (llngSliced = 0 OrElse (lstopwatch.ElapsedMilliseconds / 1000) >= mlngSliceIntervalInSeconds) Then

                                            lintQuantity = CInt(GetSlicedQuantityFromMarket())
                                            If lintQuantity > 0 Then
                                                llngSliced += 1

                                                If CType(mobjOrderEntry(lintCount), OrderInfo).Market = Constants.General.MKT_EQUITY Then
                                                    lTempPrice = GetPriceWithPriceFactor(llngSliced, CType(mobjOrderEntry(lintCount), CashOrderEntry).Price)
                                                    CType(mobjOrderEntry(lintCount), CashOrderEntry).Price = lTempPrice
                                                    CType(mobjOrderEntry(lintCount), CashOrderEntry).Volume = lintQuantity
                                                    CType(mobjOrderEntry(lintCount), CashOrderEntry).Reason = "Slice " & lintCount
                                                Else
                                                    lTempPrice = GetPriceWithPriceFactor(llngSliced, CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price)
                                                    CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price = lTempPrice
                                                    CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Volume = lintQuantity
                                                    CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).UserRemarks = "Slice " & lintCount
                                                End If

                                                SaveOrder()
                                                ' Restarting after SaveOrder measures the interval
                                                ' from the end of the previous placement.
                                                lstopwatch.Restart()
                                                If llngSliced = 1 Then
                                                    RaiseEvent SlicedOrders_ForListView(GetHeader(llngSliced) & GetSingleListViewEntry(llngSliced, lintQuantity, Now, lTempPrice))
                                                Else
                                                    RaiseEvent SlicedOrders_ForListView(GetSingleListViewEntry(llngSliced, lintQuantity, Now, lTempPrice))
                                                End If
                                            Else
                                                Exit While
                                            End If
                                        End If
                                    Next
                                End If


                            End While
                            lstopwatch.Stop()
                            lstopwatch = Nothing
                        End If
                    End If
                End If

            ElseIf pstrSliceType = "Limited Rounds" Then

                If Not pblnPlaceOrder Then
                    For llngSliced = 1 To mlngRounds
                        If llngSliced = 1 Then
                            ' Preview punch times form a schedule counted from midnight today.
                            ' Round 1 is at 00:00:00 and each later round is one interval on, so
                            ' 30 seconds gives 00:00:30, then 00:01:00.
                            ldtSliceTime = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0, 0)
                        Else
                            ldtSliceTime = ldtSliceTime.AddSeconds(mlngSliceIntervalInSeconds)
                        End If

                        ' Each round shows an equal share of the quantity using floating division.
                        ' So 1000 over 4 rounds shows 250, while 1000 over 3 shows a fractional
                        ' value.
                        lstrValueString.Append(GetSingleListViewEntry(llngSliced, (mlngQuantityToSlice / mlngRounds), ldtSliceTime))
                        lstrValueString.Append("~")
                    Next
                    ' Drops the trailing separator. With zero rounds the builder is empty, so this
                    ' call throws and the catch below logs the error.
                    lstrValueString.Remove(lstrValueString.Length - 1, 1)
                    ' After the For loop the counter sits one past the last round, so subtracting
                    ' one gives the row count. For example, 4 rounds end at 5 and the header is
                    ' sent with 4.
                    RaiseEvent SlicedOrders_ForListView(GetHeader(llngSliced - 1) & lstrValueString.ToString)

                Else
                    lstopwatch = New Stopwatch
                    lstopwatch.Start()
                    ' During placement the counter starts at 1 and names the next round to send;
                    ' the loop ends once the counter passes mlngRounds.
                    llngSliced = 1
                    While True

                        If llngSliced = mlngRounds + 1 Then
                            Exit While
                        End If

                        For lintCount As Integer = 0 To mobjOrderEntry.Count - 1


                            ' Round 1 is placed at once, and later rounds wait for the interval
                            ' measured from the previous placement. Each placed entry counts as
                            ' one round, so with several entries the rounds are shared among them.
                            If llngSliced = 1 OrElse (lstopwatch.ElapsedMilliseconds / 1000) >= mlngSliceIntervalInSeconds Then

                                Logger.WriteLog("----------------------------------Order slicing log--------------------------------------------------------")
                                Logger.WriteLog("##################################Limited Rounds --  " & mstrSymbol & "####################################")
                                Logger.WriteLog("Count " & llngSliced)
                                Logger.WriteLog("Elapsed Milliseconds " & lstopwatch.ElapsedMilliseconds)
                                Logger.WriteLog("lobjStopWatch.ElapsedMilliseconds / 1000 " & (lstopwatch.ElapsedMilliseconds / 1000))
                                Logger.WriteLog((mlngSliceIntervalInSeconds))
                                Logger.WriteLog("------------------------------------------------------------------------------------------")
                                Logger.WriteLog("##########################################################################################")
                                If CType(mobjOrderEntry(lintCount), OrderInfo).Market = Constants.General.MKT_EQUITY Then
                                    CType(mobjOrderEntry(lintCount), CashOrderEntry).Price = GetPriceWithPriceFactor(llngSliced, CType(mobjOrderEntry(lintCount), CashOrderEntry).Price)
                                    ' Rounds use the fixed share of mlngQuantityToSlice, not a
                                    ' market quantity, so this mode ends only on the round count.
                                    CType(mobjOrderEntry(lintCount), CashOrderEntry).Volume = (mlngQuantityToSlice / mlngRounds)
                                    CType(mobjOrderEntry(lintCount), CashOrderEntry).Reason = "Slice " & lintCount

                                Else
                                    CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price = GetPriceWithPriceFactor(llngSliced, CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price)
                                    CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Volume = (mlngQuantityToSlice / mlngRounds)
                                    CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).UserRemarks = "Slice " & lintCount
                                End If
                                SaveOrder()
                                lstopwatch.Restart()
                                ' Reports the number of the round just placed before the counter
                                ' moves to the next one.
                                RaiseEvent SlicedOrder_Sent(llngSliced)
                                llngSliced += 1

                            End If
                        Next
                    End While
                    lstopwatch.Stop()
                    lstopwatch = Nothing

                End If

            ElseIf pstrSliceType = "Unlimited" Then   ''Slicing out orders without having any restriction on number of rounds or time.(this process will continue until the Market sliced quantity does not become zero).
                If Not pblnPlaceOrder Then
                    ' The Unlimited preview only describes the plan, because the number of slices
                    ' is not known in advance.
                    If mlngSliceIntervalInSeconds > 0 Then
                        RaiseEvent SlicedOrders_Undetermenistic("The order slicing would try to exhaust the given Quantity.Placing each order after " & mlngSliceIntervalInSeconds & " seconds.")
                    Else
                        RaiseEvent SlicedOrders_Undetermenistic("The order slicing would try to exhaust the given Quantity in the best possible way.")
                    End If
                Else
                    ' The stopwatch starts before the first check, so unlike the other modes the
                    ' first slice also waits one interval; with an interval of 0 it fires at once.
                    lstopwatch = New Stopwatch
                    lstopwatch.Start()

                    ' No end time or round limit applies here. The loop ends only when the market
                    ' quantity drops to zero, or when the session is cut short by an exception.
                    While True
                        For lintCount As Integer = 0 To mobjOrderEntry.Count - 1

                            If (lstopwatch.ElapsedMilliseconds / 1000) >= mlngSliceIntervalInSeconds Then

                                lintQuantity = CInt(GetSlicedQuantityFromMarket())

                                If lintQuantity > 0 Then
                                    llngSliced += 1

                                    If CType(mobjOrderEntry(lintCount), OrderInfo).Market = Constants.General.MKT_EQUITY Then
                                        ' The step argument is the entry's position plus one, not
                                        ' the slice count, so it does not grow as more slices are
                                        ' placed.
                                        lTempPrice = GetPriceWithPriceFactor(lintCount + 1, CType(mobjOrderEntry(lintCount), CashOrderEntry).Price)
                                        CType(mobjOrderEntry(lintCount), CashOrderEntry).Price = lTempPrice
                                        CType(mobjOrderEntry(lintCount), CashOrderEntry).Volume = lintQuantity
                                        CType(mobjOrderEntry(lintCount), CashOrderEntry).Reason = "Slice " & lintCount
                                    Else
                                        lTempPrice = GetPriceWithPriceFactor(lintCount + 1, CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price)
                                        CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Price = lTempPrice
                                        CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).Volume = lintQuantity
                                        CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).UserRemarks = "Slice " & lintCount
                                    End If

                                    SaveOrder()
                                    lstopwatch.Restart()
                                    If llngSliced = 1 Then
                                        RaiseEvent SlicedOrders_ForListView(GetHeader(llngSliced) & GetSingleListViewEntry(llngSliced, lintQuantity, Now, lTempPrice))
                                    Else
                                        RaiseEvent SlicedOrders_ForListView(GetSingleListViewEntry(llngSliced, lintQuantity, Now, lTempPrice))
                                    End If
                                Else
                                    Exit While
                                End If

                            End If

                        Next
                    End While
                    lstopwatch.Stop()
                    lstopwatch = Nothing
                End If
            End If
        Catch ex As Threading.ThreadAbortException

        Catch ex As Exception
            ' A failure anywhere in the session is logged here, and the method then goes on to the
            ' final notification. A ThreadAbortException is re-raised by the runtime at the end of
            ' its empty catch, so after an abort only the Finally block runs.
            Logger.WriteLog("Error in CreateSlices method" & ex.Message)
        Finally
            ' Releases the stopwatch on every exit path, including exceptions raised inside the
            ' loops.
            If lstopwatch IsNot Nothing Then
                lstopwatch.Stop()
                lstopwatch = Nothing
            End If
        End Try

        ' Placement ends with the stop message. A preview instead re-enables Place and hides the
        ' slicing indicator.
        If pblnPlaceOrder Then
            RaiseEvent SlicedOrders_Undetermenistic(SlicingStopped)
        Else
            ' The control updates below are posted to the UI thread.
            CheckForIllegalCrossThreadCalls = False
            Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub()
                                                                      Me.btnPlace.Enabled = True
                                                                      pnlSlicingIndicator.Visible = False
                                                                  End Sub))
        End If
    End Sub

    Private Sub lobjTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown, txtPriceTick.KeyDown
        ' Handles both price text boxes; an empty box, or one holding only "/", counts as 0.
        Dim lobjTextBox As TextBox = CType(sender, TextBox)
        Dim ldblPrice As Double

        If lobjTextBox.Text.Trim.Length = 0 OrElse lobjTextBox.Text.Trim = "/" Then
            ldblPrice = 0
        Else
            ldblPrice = CType(lobjTextBox.Text, Double)
        End If

        If mdecPriceTick > 0 AndAlso e.KeyCode = Keys.Down Then

            ' When the value equals the tick, it is left unchanged, so Down never steps a
            ' tick-sized value to 0. For example, with a tick of 0.05, 0.15 becomes 0.1, 0.05
            ' stays and 0.03 becomes 0.
            If ldblPrice <> CType(mdecPriceTick, Double) Then
                lobjTextBox.Text = ldblPrice - CType(mdecPriceTick, Double)
            End If

            ' This tests the value after the step, so going below the tick sets 0.
            If ldblPrice - CType(mdecPriceTick, Double) < 0 Then
                lobjTextBox.Text = 0
            End If

        ElseIf mdecPriceTick > 0 AndAlso e.KeyCode = Keys.Up Then
            ' Up has no upper limit. Both arrow keys do nothing when the tick is zero or less.
            lobjTextBox.Text = ldblPrice + CType(mdecPriceTick, Double)

        ElseIf e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    Private Sub DisplaySlicedOrder(ByVal pstrListViewItem As String)
        ' Hands the row text to AddListViewEntry on the UI thread without waiting for it to be
        ' shown.
        Me.BeginInvoke(New del_DisplaySlicedOrder(AddressOf AddListViewEntry), pstrListViewItem)
    End Sub


    Private Sub AddListViewEntry(ByVal pstrListViewEntry As String)
        Dim lobjRecordHelper As New RecordHelper(pstrListViewEntry)
        ' Layout and redraw are suspended around the change so that the list repaints once.
        Me.ctlInheritedList.SuspendLayout()
        Me.ctlInheritedList.BeginUpdate()
        ' A text that parses to a single record is inserted at the top, so newer slices appear
        ' first. Any other record count is handed to SetMessage as a whole.
        If lobjRecordHelper.getRecords.Length = 1 Then
            ctlInheritedList.insertItem(lobjRecordHelper, 0, Nothing)
        Else
            ctlInheritedList.SetMessage(lobjRecordHelper)
        End If

        ctlInheritedList.EndUpdate()
        ctlInheritedList.ResumeLayout(True)
    End Sub

    ''' <summary>Each round of slices that is placed is logged with its number.</summary>
    Private Sub SlicedOrderSentToServer(ByVal plngID As Long)
        Logger.WriteLog("Order slicing: round " & plngID & " placed")
    End Sub

    Private Sub UndetermenisticMessage(ByVal pstrMessage As String)
        ' The slicing thread's messages are shown on the UI thread, as its rows are.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_DisplaySlicedOrder(AddressOf UndetermenisticMessage), pstrMessage)
            Exit Sub
        End If
        CheckForIllegalCrossThreadCalls = False
        ' Every message is shown in a dialog; only the stop message also resets the controls
        ' below.
        Call MyMessage.Show("", "Order Slicing", pstrMessage, CustomDialogButtons.OK, CustomDialogIcons.Information)
        If pstrMessage = SlicingStopped Then   ''Generally stop event will be thrown by UI itself but in case of UNLIMITED Slice type, 
            pnlSlicingIndicator.Visible = False
            Me.btnPlace.Enabled = False
            Me.btnRefresh.Enabled = True
            Me.btnSlice.Enabled = True
            Me.btnStop.Enabled = False
        End If
    End Sub

    Private Sub numIntervalHour_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles numIntervalSeconds.KeyDown, _
                                                                           numIntervalMinutes.KeyDown, _
                                                                           numIntervalHour.KeyDown
        ' Marks every key press on the three interval spinners as handled, whatever the key.
        e.Handled = True
    End Sub

    Public Shared Function TokenColl() As ICollection(Of String)
        ' Shared accessor that exposes the keys of DynamicMBPDataCollection as a collection of
        ' strings.
        Return DynamicMBPDataCollection.Keys
    End Function

    Private Sub RemoveOrderFromListView(ByVal pstrID As String)
        Dim lintIndex As Integer
        ' When called from another thread, the method re-posts itself to the UI thread and does
        ' the lookup there.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New del_DisplaySlicedOrder(AddressOf RemoveOrderFromListView), pstrID)
        Else
            lintIndex = ctlInheritedList.FindTextMatchInRange(pstrID, 0, 0, False)
            ' An id that is not found gives a negative index, and nothing is removed.
            If lintIndex >= 0 Then
                ctlInheritedList.RemoveObjectAt(lintIndex)
            End If
        End If
    End Sub
End Class
