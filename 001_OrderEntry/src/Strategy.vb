' Runs an automated quoting strategy on its own worker thread: Run loops, each pass calling
' CheckNPunchOrder to send buy and sell orders through the held order entries whenever that side
' has no pending quantity, then CheckThread to sleep, suspend or end. Two CurrentSummary objects
' keep the per-side counts, and their change events are mirrored into StrategyDetails and
' re-raised to listeners. Each send persists StrategyDetails through UpdateRoundsInDB under the
' shared connection lock. StrategyDetails and StrategyThread have to be set before StartThread,
' after which SuspendThread, ResumeThread and StopThread only set flags that the worker reads
' between passes.
Imports RecordSplitter
Imports Infrastructure
Imports Constants.General

Public Class Strategy

    ''' <summary>
    ''' Lets CheckNPunchOrder persist the counts through one delegate field; Invoke runs
    ''' UpdateRoundsInDB synchronously on the worker thread.
    ''' </summary>
    Private Delegate Sub Del_UpdateRoundsInDB()
    Private mobjQuoteOrderEntryForm As frmQuoteOrderEntry

    Private mobjBuyCurrentSummary As CurrentSummary
    Private mobjSellCurrentSummary As CurrentSummary
    Private mobjStrategyDetails As ZALRORO.StrategyDetails
    ''' <summary>
    ''' Worker thread that runs Run; StopThread sets it to Nothing, which CheckThread reads as a
    ''' signal to end the loop.
    ''' </summary>
    Private mobjThread As Threading.Thread
    ''' <summary>
    ''' Order entries whose SaveOrder sends the quotes; element 0 also supplies the quantity for
    ''' both sides in GetQty.
    ''' </summary>
    Private mobjOrderEntry As ArrayList
    Private mstrStrategyName As String
    ''' <summary>
    ''' Round limit; 0 means no limit, and Run picks its loop from this value together with
    ''' mlngDuration.
    ''' </summary>
    Private mlngRounds As Long
    Private mlngDuration As Double ' in Minutes
    Private mblnStop As Boolean
    Private mblnPaused As Boolean
    ''' <summary>
    ''' Milliseconds the worker sleeps between passes in CheckThread.
    ''' </summary>
    Private mintPoolFrequency As Integer = 50
    Private mblnStartegyStarted As Boolean = False
    Private mstrToken_Key As String
    Private mstrExchageId As String
    Private mstrMarketId As String
    Private mstrToken As String
    ''' <summary>
    ''' Price shared between the worker and the LTP property; every read or write goes through
    ''' mobjLockObject.
    ''' </summary>
    Private mdblLTP As Double = 0.0
    ''' <summary>
    ''' Amount subtracted from LTP to price the buy side in UpdateLTP.
    ''' </summary>
    Private mdblPriceDifference As Double = 0.0
    Private mobjLockObject As Object = New Object
    Private mobjDelegate As Del_UpdateRoundsInDB = AddressOf UpdateRoundsInDB

    ''' <summary>
    ''' Raised with the side indicator and the new value after the matching CurrentSummary reports a
    ''' change.
    ''' </summary>
    Public Event Event_ExecutedRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedRounds As Long)
    Public Event Event_PendingRoundsChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingRounds As Long)
    Public Event Event_ExecutedQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngExecutedQty As Long)
    Public Event Event_PendingQtyChanged(ByVal pintBuySellIndicator As Short, ByVal plngPendingQty As Long)
    Public Event ValidationFailed(ByVal pstrValidationMessage As String)

    ''' <summary>
    ''' Handles both summaries' ExecutedRoundsChanged; any indicator other than BUY_VALUE is written
    ''' to the sell field. CInt narrows the Long, so a value beyond the Integer range throws
    ''' OverflowException before the event is raised.
    ''' </summary>
    Private Sub HandleExecutedRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        ' Before StrategyDetails is assigned, the change is only re-raised and not recorded.
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(BUY_VALUE) Then
                mobjStrategyDetails.Lv_Executed_Buy_Rounds = CInt(plngValue)
            Else
                mobjStrategyDetails.Lv_Executed_Sell_Rounds = CInt(plngValue)
            End If
        End If
        RaiseEvent Event_ExecutedRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(BUY_VALUE) Then
                mobjStrategyDetails.Lv_Pending_Buy_Rounds = CInt(plngValue)
            Else
                mobjStrategyDetails.Lv_Pending_Sell_Rounds = CInt(plngValue)
            End If
        End If
        RaiseEvent Event_PendingRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandleExecutedQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(BUY_VALUE) Then
                mobjStrategyDetails.Lv_Executed_Buy_Qty = CInt(plngValue)
            Else
                mobjStrategyDetails.Lv_Executed_Sell_Qty = CInt(plngValue)
            End If
        End If
        RaiseEvent Event_ExecutedQtyChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If mobjStrategyDetails IsNot Nothing Then
            If pintBuySellIndicator = CInt(BUY_VALUE) Then
                mobjStrategyDetails.Lv_Pending_Buy_Qty = CInt(plngValue)
            Else
                mobjStrategyDetails.Lv_Pending_Sell_Qty = CInt(plngValue)
            End If
        End If
        RaiseEvent Event_PendingQtyChanged(pintBuySellIndicator, plngValue)
    End Sub

    ''' <summary>
    ''' The same four handlers serve both summaries, and each summary passes its own side indicator,
    ''' so a single handler can tell buy from sell.
    ''' </summary>
    Public Sub New(ByVal pobjOrderEntry As ArrayList, ByVal pstrStrategyName As String, ByVal plngNoOfRounds As Long, ByVal plngDuration As Double, ByVal plngQty As Long, ByVal pstrToken_Key As String, ByVal pdblPriceDifference As Double)

        mobjBuyCurrentSummary = New CurrentSummary(BUY_VALUE)
        AddHandler mobjBuyCurrentSummary.ExecutedQtyChanged, AddressOf HandleExecutedQty
        AddHandler mobjBuyCurrentSummary.ExecutedRoundsChanged, AddressOf HandleExecutedRounds
        AddHandler mobjBuyCurrentSummary.PendingQtyChanged, AddressOf HandlePendingQty
        AddHandler mobjBuyCurrentSummary.PendingRoundsChanged, AddressOf HandlePendingRounds

        mobjSellCurrentSummary = New CurrentSummary(SELL_VALUE)
        AddHandler mobjSellCurrentSummary.ExecutedQtyChanged, AddressOf HandleExecutedQty
        AddHandler mobjSellCurrentSummary.ExecutedRoundsChanged, AddressOf HandleExecutedRounds
        AddHandler mobjSellCurrentSummary.PendingQtyChanged, AddressOf HandlePendingQty
        AddHandler mobjSellCurrentSummary.PendingRoundsChanged, AddressOf HandlePendingRounds

        mlngRounds = plngNoOfRounds
        mlngDuration = plngDuration
        mobjOrderEntry = pobjOrderEntry
        mstrToken_Key = pstrToken_Key
        ' Token_Key holds three parts split on '^', for example "A^B^C" gives exchange id "A",
        ' market id "B" and token "C"; with fewer than three parts the indexing below throws
        ' IndexOutOfRangeException.
        Dim strToken_Key As String() = mstrToken_Key.Split("^"c)
        mstrExchageId = strToken_Key(0)
        mstrMarketId = strToken_Key(1)
        mstrToken = strToken_Key(2)
        mdblPriceDifference = pdblPriceDifference
        ' Both sides start with the full round limit pending, and CheckNPunchOrder decrements it
        ' per send when a limit applies.
        Me.PendingRounds(BUY_VALUE) = mlngRounds
        Me.PendingRounds(SELL_VALUE) = mlngRounds
    End Sub

#Region " Properties "

    Public Property StrategyStarted() As Boolean
        Get
            Return mblnStartegyStarted
        End Get
        Set(ByVal Value As Boolean)
            mblnStartegyStarted = Value
        End Set
    End Property

    Public Property OrderEntryForm() As frmQuoteOrderEntry
        Get
            Return mobjQuoteOrderEntryForm
        End Get
        Set(ByVal Value As frmQuoteOrderEntry)
            mobjQuoteOrderEntryForm = Value
        End Set
    End Property

    Public Property StrategyDetails() As ZALRORO.StrategyDetails
        Get
            Return mobjStrategyDetails
        End Get
        Set(ByVal Value As ZALRORO.StrategyDetails)
            mobjStrategyDetails = Value
        End Set
    End Property

    Public WriteOnly Property StrategyThread() As Threading.Thread
        Set(ByVal Value As Threading.Thread)
            mobjThread = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the sleep interval used by CheckThread between passes.
    ''' </summary>
    Public WriteOnly Property PoolFrequency() As Integer
        Set(ByVal Value As Integer)
            If mintPoolFrequency > 0 Then
                mintPoolFrequency = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Start and end times live only on the buy summary; the sell summary's dates are not used by
    ''' this class.
    ''' </summary>
    Public Property StartTime() As Date
        Get
            Return mobjBuyCurrentSummary.StartDate
        End Get
        Set(ByVal Value As Date)
            mobjBuyCurrentSummary.StartDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Run's time-limited mode loops until this value, which StartThread derives from Duration.
    ''' </summary>
    Public Property EndTime() As Date
        Get
            Return mobjBuyCurrentSummary.EndDate
        End Get
        Set(ByVal Value As Date)
            mobjBuyCurrentSummary.EndDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Default indexer on the side indicator; an indicator other than BUY_VALUE or SELL_VALUE reads
    ''' as 0 and writes are ignored.
    ''' </summary>
    Default Public Property PendingRounds(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = BUY_VALUE Then
                Return mobjBuyCurrentSummary.PendingRounds
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                Return mobjSellCurrentSummary.PendingRounds
            End If
            Return 0
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = BUY_VALUE Then
                mobjBuyCurrentSummary.PendingRounds = Value
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                mobjSellCurrentSummary.PendingRounds = Value
            End If
        End Set
    End Property

    Public Property PendingQty(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = BUY_VALUE Then
                Return mobjBuyCurrentSummary.PendingQty
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                Return mobjSellCurrentSummary.PendingQty
            End If
            Return 0
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = BUY_VALUE Then
                mobjBuyCurrentSummary.PendingQty = Value
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                mobjSellCurrentSummary.PendingQty = Value
            End If
        End Set
    End Property

    Public Property ExecutedQty(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = BUY_VALUE Then
                Return mobjBuyCurrentSummary.ExecutedQty
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                Return mobjSellCurrentSummary.ExecutedQty
            End If
            Return 0
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = BUY_VALUE Then
                mobjBuyCurrentSummary.ExecutedQty = Value
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                mobjSellCurrentSummary.ExecutedQty = Value
            End If
        End Set
    End Property

    Public Property ExecutedRounds(ByVal pintBuySellIndicator As Short) As Long
        Get
            If pintBuySellIndicator = BUY_VALUE Then
                Return mobjBuyCurrentSummary.ExecutedRounds
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                Return mobjSellCurrentSummary.ExecutedRounds
            End If
            Return 0
        End Get
        Set(ByVal Value As Long)
            If pintBuySellIndicator = BUY_VALUE Then
                mobjBuyCurrentSummary.ExecutedRounds = Value
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                mobjSellCurrentSummary.ExecutedRounds = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing for an unknown side indicator.
    ''' </summary>
    Public ReadOnly Property CurrentSummary(ByVal pintBuySellIndicator As Short) As CurrentSummary
        Get
            If pintBuySellIndicator = BUY_VALUE Then
                Return mobjBuyCurrentSummary
            ElseIf pintBuySellIndicator = SELL_VALUE Then
                Return mobjSellCurrentSummary
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Token_Key() As String
        Get
            Return mstrToken_Key
        End Get
    End Property

    ''' <summary>
    ''' Locked so that the worker's check-and-fill in UpdateLTP and writes from other threads do not
    ''' interleave.
    ''' </summary>
    Public Property LTP() As Double
        Get
            SyncLock mobjLockObject
                Return mdblLTP
            End SyncLock
        End Get
        Set(ByVal Value As Double)
            SyncLock mobjLockObject
                Try
                    mdblLTP = Value
                Catch ex As Exception

                End Try
            End SyncLock
        End Set
    End Property

    Public WriteOnly Property OrderEntry() As ArrayList
        Set(ByVal Value As ArrayList)
            mobjOrderEntry = Value
        End Set
    End Property

    Public WriteOnly Property NoOfRounds() As Long
        Set(ByVal Value As Long)
            mlngRounds = Value
        End Set
    End Property

    Public WriteOnly Property Duration() As Double
        Set(ByVal Value As Double)
            mlngDuration = Value
        End Set
    End Property

    ''' <summary>
    ''' Reports Stopped when no thread is held, including after StopThread has cleared it.
    ''' </summary>
    Public ReadOnly Property ThreadState() As Threading.ThreadState
        Get
            If mobjThread IsNot Nothing Then
                Return mobjThread.ThreadState
            Else
                Return Threading.ThreadState.Stopped
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Only sets the flag; the worker suspends itself at its next CheckThread, after finishing the
    ''' pass it is in.
    ''' </summary>
    Public Sub SuspendThread()
        Try
            mblnPaused = True
        Catch ex As Exception
            Logger.WriteLog("Error while suspending a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the flag before resuming so that the resumed worker does not suspend again at once;
    ''' Resume on a thread that is not suspended throws and is logged.
    ''' </summary>
    Public Sub ResumeThread()
        Try
            mblnPaused = False
            mobjThread.Resume()
        Catch ex As Exception
            Logger.WriteLog("Error while resuming a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Failures come back through pstrMessage rather than as exceptions, for example when Start is
    ''' called on a thread that has already run.
    ''' </summary>
    Public Sub StartThread(ByRef pstrMessage As String)
        Try
            If mobjThread IsNot Nothing Then
                ' EndTime is set only when a duration applies and the thread is not suspended, so
                ' resuming a suspended strategy does not extend its end; a duration of 1.5 minutes
                ' ends the run 90 seconds from now.
                If mlngDuration > 0 AndAlso (mobjThread.ThreadState <> Threading.ThreadState.Suspended) AndAlso (mobjThread.ThreadState <> Threading.ThreadState.SuspendRequested) Then
                    EndTime = Now.AddMinutes(CDbl(mlngDuration))
                End If
                mblnPaused = False
                mobjThread.Start()
            Else
                pstrMessage = "Failed to Start. Thread is disposed."
            End If
        Catch ex As Exception
            pstrMessage = ex.Message
            Logger.WriteLog("Error while starting a thread in AutoQuoteEntry ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the stop flag and wakes a paused worker so that it can see the flag; the worker then
    ''' leaves its loop in CheckThread and finishes Run.
    ''' </summary>
    Public Sub StopThread()
        Try
            mblnStop = True
            If mblnPaused AndAlso mobjThread IsNot Nothing Then
                mblnPaused = False
                mobjThread.Resume()
            End If
        Catch ex As Exception
        End Try
        ' Cleared outside the Try so that it happens even when Resume fails; StartThread
        ' afterwards reports the thread as disposed.
        mobjThread = Nothing
    End Sub

    ''' <summary>
    ''' Entry point of the worker thread; chooses one of three loops from the round limit and the
    ''' duration, and each loop also ends on a validation message or when CheckThread returns False.
    ''' </summary>
    Public Sub Run()
        Dim strValidation_Message As String = ""
        Dim blnFirstTime As Boolean = True

        ' No round limit and no duration: runs until stopped or until a send returns a validation
        ' message.
        If (mlngRounds = 0) AndAlso (mlngDuration = 0.0) Then
            While True
                CheckNPunchOrder(strValidation_Message, False, blnFirstTime)
                If Not strValidation_Message Is Nothing AndAlso strValidation_Message.Trim.Length > 0 Then
                    Exit While
                End If
                If Not CheckThread() Then
                    Exit While
                End If
            End While
        ElseIf (mlngRounds > 0) AndAlso (mlngDuration = 0) Then
            While (ExecutedRounds(BUY_VALUE) < mlngRounds) OrElse (ExecutedRounds(SELL_VALUE) < mlngRounds)
                CheckNPunchOrder(strValidation_Message, True, blnFirstTime)
                If Not strValidation_Message Is Nothing AndAlso strValidation_Message.Trim.Length > 0 Then
                    Exit While
                End If
                If Not CheckThread() Then
                    Exit While
                End If
            End While
        ElseIf (mlngRounds = 0) AndAlso (mlngDuration > 0) Then
            While Now < EndTime
                CheckNPunchOrder(strValidation_Message, False, blnFirstTime)
                If Not strValidation_Message Is Nothing AndAlso strValidation_Message.Trim.Length > 0 Then
                    Exit While
                End If
                If Not CheckThread() Then
                    Exit While
                End If
            End While
        End If

        ' When both the limit and the duration are positive, no loop runs and the strategy goes
        ' straight to InActive. This line needs StrategyDetails to have been set.
        mobjStrategyDetails.Status = "InActive"
        ' Raised on every exit, with an empty message when the loop ended normally.
        RaiseEvent ValidationFailed(strValidation_Message)
    End Sub

    ''' <summary>
    ''' Called by the worker on itself between passes; returns False to end Run's loop.
    ''' </summary>
    Private Function CheckThread() As Boolean
        CheckThread = True
        ' Local copy, because StopThread on another thread can set mobjThread to Nothing during
        ' this check.
        Dim objThread As Threading.Thread = mobjThread
        If mblnPaused Then
            If objThread IsNot Nothing Then
                ' Blocks the worker here until ResumeThread or StopThread resumes it; a stop
                ' requested during the pause then ends the loop.
                objThread.Suspend()
                If mblnStop Then CheckThread = False
            Else
                CheckThread = False
            End If
        ElseIf mblnStop Then
            If mobjThread IsNot Nothing Then
                CheckThread = False
            Else
                CheckThread = False
            End If
        Else
            If objThread IsNot Nothing Then
                If objThread.ThreadState = System.Threading.ThreadState.Suspended Then
                    objThread.Resume()
                Else
                    ' Normal pass: waits mintPoolFrequency milliseconds so that the loop does not
                    ' spin.
                    Threading.Thread.Sleep(mintPoolFrequency)
                End If
            Else
                CheckThread = False
            End If
        End If
    End Function

    ''' <summary>
    ''' On the first call both sides are sent unconditionally; after that, a side is sent only once
    ''' its PendingQty is back to zero and, when rounds are checked, while it is still below the
    ''' round limit.
    ''' </summary>
    Private Sub CheckNPunchOrder(ByRef pstrValidation_Message As String, ByVal pblnCheckRounds As Boolean, ByRef pblnFirstTime As Boolean)
        If pblnCheckRounds Then
            If (ExecutedRounds(BUY_VALUE) < mlngRounds AndAlso PendingQty(BUY_VALUE) = 0) OrElse pblnFirstTime Then
                ' With auto update, the buy price is refreshed from LTP before sending.
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(BUY)
                SendOrder(pstrValidation_Message, BUY)
                ' Each send counts as one round; with 3 rounds, the first send leaves 1 executed
                ' and 2 pending.
                ExecutedRounds(BUY_VALUE) += 1
                PendingRounds(BUY_VALUE) -= 1
                ' Pending quantity is set to the volume of the first order entry, which holds back
                ' the next buy until something sets it back to zero.
                PendingQty(BUY_VALUE) = GetQty()
                ' Persists StrategyDetails after each send so that the stored counts follow the
                ' run.
                mobjDelegate.Invoke()
            End If
        Else
            ' Without a round limit, a new order for a side is sent once PendingQty for that side
            ' is back to zero, and each send counts as an executed round.
            If (PendingQty(BUY_VALUE) = 0) OrElse pblnFirstTime Then
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(BUY)
                SendOrder(pstrValidation_Message, BUY)
                ExecutedRounds(BUY_VALUE) += 1
                PendingQty(BUY_VALUE) = GetQty()
                mobjDelegate.Invoke()
            End If
        End If
        ' A buy that returned a validation message skips the sell side and leaves pblnFirstTime
        ' True; Run then exits on that message.
        If Not pstrValidation_Message Is Nothing AndAlso pstrValidation_Message.Trim.Length > 0 Then
            Exit Sub
        End If

        If pblnCheckRounds Then
            If (ExecutedRounds(SELL_VALUE) < mlngRounds AndAlso PendingQty(SELL_VALUE) = 0) OrElse pblnFirstTime Then
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(SELL)
                SendOrder(pstrValidation_Message, SELL)
                ExecutedRounds(SELL_VALUE) += 1
                PendingRounds(SELL_VALUE) -= 1
                PendingQty(SELL_VALUE) = GetQty()
                mobjDelegate.Invoke()
            End If
        Else
            If (PendingQty(SELL_VALUE) = 0) OrElse pblnFirstTime Then
                If mobjStrategyDetails.IsAutoUpdateQuote Then UpdateLTP(SELL)
                SendOrder(pstrValidation_Message, SELL)
                ExecutedRounds(SELL_VALUE) += 1
                PendingQty(SELL_VALUE) = GetQty()
                mobjDelegate.Invoke()
            End If
        End If
        ' Reached only when the buy side produced no message.
        pblnFirstTime = False
    End Sub

    ''' <summary>
    ''' With an empty indicator every order entry is saved; otherwise only entries whose
    ''' BuySellIndicator matches. The same message variable is handed to each SaveOrder call.
    ''' </summary>
    Private Sub SendOrder(ByRef pstrValidationMessage As String, Optional ByVal pstrBuySellIndicator As String = "")
        For lngCount As Integer = 0 To mobjOrderEntry.Count - 1
            ' Matches the exact type CashOrderEntry; any other element is cast to
            ' DerivativesOrderEntry, and that cast throws InvalidCastException if it does not fit.
            If mobjOrderEntry(lngCount).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    CType(mobjOrderEntry(lngCount), OrderEntry.CashOrderEntry).SaveOrder(Nothing, pstrValidationMessage, Nothing, False, False, False)
                ElseIf (pstrBuySellIndicator = CType(mobjOrderEntry(lngCount), OrderEntry.CashOrderEntry).BuySellIndicator) Then
                    CType(mobjOrderEntry(lngCount), OrderEntry.CashOrderEntry).SaveOrder(Nothing, pstrValidationMessage, Nothing, False, True, False)
                End If
            Else
                If pstrBuySellIndicator.Trim.Length = 0 Then
                    CType(mobjOrderEntry(lngCount), OrderEntry.DerivativesOrderEntry).SaveOrder(Nothing, pstrValidationMessage, Nothing, False, False, True, False)
                ElseIf (pstrBuySellIndicator = CType(mobjOrderEntry(lngCount), OrderEntry.DerivativesOrderEntry).BuySellIndicator) Then
                    CType(mobjOrderEntry(lngCount), OrderEntry.DerivativesOrderEntry).SaveOrder(Nothing, pstrValidationMessage, Nothing, False, False, False, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prices only the first order entry of the given side: buy at LTP minus mdblPriceDifference
    ''' and sell at LTP, so LTP 100.5 with difference 0.25 gives buy "100.25" and sell "100.5".
    ''' </summary>
    Private Sub UpdateLTP(ByVal pstrBuySellIndicator As String)
        Dim dblLTP As Double = LTP
        If dblLTP = 0.0 Then
            ' The server call runs outside the lock so that setters on other threads are not
            ' blocked while it waits.
            dblLTP = GetLTP()
            SyncLock mobjLockObject
                ' Keeps a value that another thread stored meanwhile instead of overwriting it
                ' with the fetched one.
                If mdblLTP = 0.0 Then mdblLTP = dblLTP Else dblLTP = mdblLTP
            End SyncLock
        End If
        Dim objOrderInfo As OrderEntry.OrderInfo
        ' A zero from GetLTP leaves the existing prices unchanged.
        If dblLTP > 0 Then
            ' Each element is treated as OrderInfo, so every entry has to convert to that type.
            For Each objOrderInfo In mobjOrderEntry
                If (objOrderInfo.BuySellIndicator = pstrBuySellIndicator) AndAlso (pstrBuySellIndicator = BUY) Then
                    objOrderInfo.Price = CStr(dblLTP - mdblPriceDifference)
                    Exit For
                ElseIf (objOrderInfo.BuySellIndicator = pstrBuySellIndicator) AndAlso (pstrBuySellIndicator = SELL) Then
                    objOrderInfo.Price = CStr(dblLTP)
                    Exit For
                End If
            Next objOrderInfo
        End If
    End Sub

    ''' <summary>
    ''' Uses the volume of the first entry for both sides; an empty list throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Function GetQty() As Integer
        Return CType(CType(mobjOrderEntry(0), OrderEntry.OrderInfo).Volume, Integer)
    End Function

    ''' <summary>
    ''' Serializes use of the shared connection with other strategy threads and KillAllStratagies;
    ''' errors are logged and not rethrown, so a failed write does not stop the trading loop.
    ''' </summary>
    Private Sub UpdateRoundsInDB()
        SyncLock gobjQuoteEntryConn
            Try
                Dim pstrErrorString As String = String.Empty
                ZALRORO.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, mobjStrategyDetails, pstrErrorString)
                If pstrErrorString IsNot Nothing AndAlso pstrErrorString.Trim.Length > 0 Then
                    Logger.WriteLog("Error while Updating Strategy " & pstrErrorString)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while Updating Strategy " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Requests the market-by-price record for this strategy's segment, source and token and
    ''' returns the field read at (5, 14) when it is numeric; it returns 0.0 on a non-success reply
    ''' or a missing value, and UpdateLTP reads 0.0 as no price.
    ''' </summary>
    Private Function GetLTP() As Double
        ' Seven slots are declared and only the first three are filled.
        Dim arrParameters(6) As String
        Dim arrValues(6) As String
        Dim pstrRecord As String

        arrParameters(0) = "marketbypricesegment"
        arrValues(0) = mstrMarketId
        arrParameters(1) = "marketbypricesource"
        arrValues(1) = mstrExchageId
        arrParameters(2) = "marketbypricetoken"
        arrValues(2) = mstrToken

        pstrRecord = GetDataFromServer("GetMarketByPrice", arrParameters, arrValues, False, Nothing, False, "")
        Dim objRecordHelper As New RecordHelper(pstrRecord)

        If objRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
            Dim strLTP As String = objRecordHelper.getField(5, 14)
            If Not strLTP Is Nothing AndAlso strLTP.Trim.Length > 0 AndAlso IsNumeric(strLTP) Then
                Return CDbl(strLTP)
            End If
        End If

        Return 0.0
    End Function

    ''' <summary>
    ''' With no key, signals every cached strategy to stop and marks all of the user's strategies
    ''' inactive in the database; with a key, only writes InActive for that strategy and does not
    ''' stop its thread.
    ''' </summary>
    Public Shared Sub KillAllStratagies(Optional ByVal pstrKey As String = "")
        Dim pstrResult As String = String.Empty
        Dim objStrategyDetails As New ZALRORO.StrategyDetails
        Try
            If pstrKey = "" Then
                For Each objStrategy As Strategy In gobjActiveStrategyCache.Values
                    If Not objStrategy Is Nothing Then
                        If (objStrategy.ThreadState <> Threading.ThreadState.Aborted OrElse objStrategy.ThreadState <> Threading.ThreadState.AbortRequested) _
                            OrElse _
                            ((objStrategy.ThreadState <> Threading.ThreadState.Stopped) OrElse _
                             (objStrategy.ThreadState <> Threading.ThreadState.SuspendRequested)) Then
                            objStrategy.StopThread()
                        End If
                        objStrategyDetails.Strategy_Id = objStrategy.StrategyDetails.Strategy_Id
                        objStrategyDetails.Status = "InActive"
                    End If
                Next
                ' After the threads are told to stop, every strategy of the current user is marked
                ' inactive in the database, under the lock that a thread still ending its round
                ' writes under.
                SyncLock gobjQuoteEntryConn
                    ZALRORO.AutoQuoteOrder.KillAllStrategies(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId)
                End SyncLock
            Else
                ' The key has to exist in the cache and its strategy must have StrategyDetails
                ' set; otherwise the exception is caught below.
                Dim objStrategy As Strategy = CType(gobjActiveStrategyCache.Item(pstrKey), Strategy)
                objStrategyDetails.Strategy_Id = objStrategy.StrategyDetails.Strategy_Id
                objStrategyDetails.Status = "InActive"
                SyncLock gobjQuoteEntryConn
                    ZALRORO.AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, objStrategyDetails, pstrResult)
                End SyncLock
            End If
        Catch ex As Exception
            ' Failures are logged twice, first the message and then the stack trace, and are not
            ' rethrown to the caller.
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and Exception = " & ex.Message)
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and StackTrace = " & ex.StackTrace)
        End Try
    End Sub
End Class
