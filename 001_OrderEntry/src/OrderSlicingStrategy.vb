' Runs an order-slicing strategy on its own worker thread and reports its progress to listeners.
' The constructor takes a list of order entries and a caret-separated token key, and wires a
' CurrentSummary so that its round and quantity changes are copied into StrategyDetails and raised
' again as this class's events. Callers assign StrategyThread and StrategyDetails and then call
' StartThread; the worker runs Run, which loops over CheckNPunchOrder and uses CheckThread to
' pause, stop or poll. SuspendThread, ResumeThread and StopThread only set shared flags that the
' worker reads between passes, and KillAllStratagies stops cached strategies and marks them
' InActive in the database.
Imports ZALRORO
Imports OrderEntry
Imports System.Threading
Imports Utilities
Imports Infrastructure

Public Class OrderSlicingStrategy

#Region " Variables "
    ''' <summary>
    ''' Built for the buy side in the constructor; its change events feed the four Handle methods
    ''' below.
    ''' </summary>
    Dim mobjCurrentSummary As CurrentSummary

    Dim mobjStrategyDetails As ZALRORO.OrderSlicingDetails

    Private mobjThread As System.Threading.Thread
    Private mobjOrderEntry As ArrayList
    Private mstrStrategyName As String
    Private mlngRounds As Long
    ''' <summary>
    ''' Run length in minutes, since StartThread passes it to AddMinutes.
    ''' </summary>
    Private mlngDuration As Double
    ''' <summary>
    ''' Stop and pause flags are written by the controlling thread and read by the worker in
    ''' CheckThread; they take effect only at the end of a pass.
    ''' </summary>
    Private mblnStop As Boolean
    Private mblnPaused As Boolean
    ''' <summary>
    ''' Sleep between passes when the strategy is neither paused nor stopped; the PoolFrequency
    ''' setter ignores values of zero or less.
    ''' </summary>
    Private mintPoolFrequency As Integer = 50 'in milliseconds
    Private mstrToken_Key As String
    Private mstrExchageId As String
    Private mstrMarketId As String
    Private mstrToken As String
    ''' <summary>
    ''' A value of zero means no price is known yet, so UpdateLTP fetches one from the server.
    ''' </summary>
    Private mdblLTP As Double = 0
    ''' <summary>
    ''' Subtracted from LTP when pricing a buy order; sell orders get LTP unchanged.
    ''' </summary>
    Private mdblPriceDifference As Double = 0
    Private mobjLockObject As New Object
    Private mintBuySellIndicator As Integer = 0

    Public Event Event_ExecutedRoundsChanged(ByVal pintBuySellIndicator As Int16, ByVal plngExecutedRounds As Int64)
    Public Event Event_PendingRoundsChanged(ByVal pintBuySellIndicator As Int16, ByVal plngPendingRounds As Int64)
    Public Event Event_ExecutedQtyChanged(ByVal pintBuySellIndicator As Int16, ByVal plngExecutedQty As Int64)
    Public Event Event_PendingQtyChanged(ByVal pintBuySellIndicator As Int16, ByVal plngPendingQty As Int64)
    Public Event ValidationFailed(ByVal pstrValidationMessage As String)

    ''' <summary>
    ''' Each Handle method copies the new value into StrategyDetails when one is assigned, then
    ''' raises the matching public event, so both stay in step with the summary.
    ''' </summary>
    Private Sub HandleExecutedRounds(ByVal pintBuySellIndicator As Int16, ByVal plngValue As Int64)
        If mobjStrategyDetails IsNot Nothing Then
            mobjStrategyDetails.ExecutedRounds = plngValue
        End If
        RaiseEvent Event_ExecutedRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingRounds(ByVal pintBuySellIndicator As Int16, ByVal plngValue As Int64)
        If mobjStrategyDetails IsNot Nothing Then
            mobjStrategyDetails.PendingRounds = plngValue
        End If
        RaiseEvent Event_PendingRoundsChanged(pintBuySellIndicator, plngValue)
    End Sub
    Private Sub HandleExecutedQty(ByVal pintBuySellIndicator As Int16, ByVal plngValue As Int64)
        If mobjStrategyDetails IsNot Nothing Then
            mobjStrategyDetails.ExecutedQty = plngValue
        End If
        RaiseEvent Event_ExecutedQtyChanged(pintBuySellIndicator, plngValue)
    End Sub

    Private Sub HandlePendingQty(ByVal pintBuySellIndicator As Int16, ByVal plngValue As Int64)
        If mobjStrategyDetails IsNot Nothing Then
            mobjStrategyDetails.PendingQty = plngValue
        End If
        RaiseEvent Event_PendingQtyChanged(pintBuySellIndicator, plngValue)
    End Sub

#End Region

#Region " Properties "
    ''' <summary>
    ''' The list must be non-empty and its first item must be an OrderInfo, because the buy/sell
    ''' indicator comes from item 0. The token key must hold at least three caret-separated parts:
    ''' exchange, market and token, in that order.
    ''' </summary>
    Public Sub New(ByVal pobjOrderEntry As ArrayList, ByVal pstrStrategyName As String, ByVal plngNoOfRounds As Long, ByVal plngDuration As Double, ByVal plngQty As Long, ByVal pstrToken_Key As String, ByVal pdblPriceDifference As Double)
        mobjCurrentSummary = New CurrentSummary(Constants.General.BUY_VALUE)
        AddHandler mobjCurrentSummary.ExecutedQtyChanged, AddressOf HandleExecutedQty
        AddHandler mobjCurrentSummary.ExecutedRoundsChanged, AddressOf HandleExecutedRounds
        AddHandler mobjCurrentSummary.PendingQtyChanged, AddressOf HandlePendingQty
        AddHandler mobjCurrentSummary.PendingRoundsChanged, AddressOf HandlePendingRounds

        mlngRounds = plngNoOfRounds
        mlngDuration = plngDuration
        mobjOrderEntry = pobjOrderEntry
        mstrToken_Key = pstrToken_Key
        mintBuySellIndicator = CInt(DirectCast(pobjOrderEntry(0), OrderEntry.OrderInfo).BuySellIndicator)
        ' For example, a key of "A^B^C" gives exchange "A", market "B" and token "C"; a key with
        ' fewer than three parts throws here.
        Dim lstrKeys() As String = mstrToken_Key.Split("^"c)
        mstrExchageId = lstrKeys(0)
        mstrMarketId = lstrKeys(1)
        mstrToken = lstrKeys(2)

        mdblPriceDifference = pdblPriceDifference
        ' This sets the auto-property directly, so no PendingRoundsChanged event is raised for the
        ' starting value.
        PendingRounds = mlngRounds

    End Sub

#End Region


    Public Property StrategyStarted() As Boolean

    Property OrderEntryForm As frmQuoteOrderEntry

    Public Property StrategyDetails() As ZALRORO.OrderSlicingDetails
        Get
            Return mobjStrategyDetails
        End Get
        Set(ByVal value As ZALRORO.OrderSlicingDetails)
            mobjStrategyDetails = value
        End Set
    End Property

    Public WriteOnly Property StrategyThread() As Thread
        Set(ByVal Value As Thread)
            mobjThread = Value
        End Set
    End Property

    Public WriteOnly Property PoolFrequency() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                mintPoolFrequency = Value
            End If
        End Set
    End Property

    Public Property StartTime() As Date

    Public Property EndTime() As Date

    Public Property PendingRounds() As Long

    Public Property PendingQty() As Long

    Public Property ExecutedQty() As Long

    Public Property ExecutedRounds() As Long

    Public ReadOnly Property Token_Key() As String
        Get
            Return mstrToken_Key
        End Get
    End Property

    ''' <summary>
    ''' Locked because the price can be written by a feed thread while the worker thread reads it.
    ''' </summary>
    Public Property LTP() As Double
        Get
            SyncLock mobjLockObject
                Return mdblLTP
            End SyncLock
        End Get
        Set(ByVal value As Double)
            SyncLock mobjLockObject
                Try
                    mdblLTP = value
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
    ''' Reports Stopped once StopThread has cleared the thread reference, which KillAllStratagies
    ''' relies on to skip finished strategies.
    ''' </summary>
    Public ReadOnly Property ThreadState() As System.Threading.ThreadState
        Get
            If mobjThread IsNot Nothing Then
                Return mobjThread.ThreadState
            Else
                Return System.Threading.ThreadState.Stopped
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only sets the flag; the worker suspends itself in CheckThread after the pass it is currently
    ''' running.
    ''' </summary>
    Public Sub SuspendThread()
        Try
            mblnPaused = True
        Catch lobjException As Exception
            Logger.WriteLog("Error while suspending a thread in AutoQuoteEntry ." & lobjException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The flag is cleared before Resume, so the woken worker does not suspend again on its next
    ''' check. Errors such as resuming a thread that is not suspended are logged and not rethrown.
    ''' </summary>
    Public Sub ResumeThread()
        Try
            mblnPaused = False
            mobjThread.Resume()
        Catch lobjException As Exception
            Logger.WriteLog("Error while resuming a thread in AutoQuoteEntry ." & lobjException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Errors are returned through pstrMessage rather than thrown.
    ''' </summary>
    Public Sub StartThread(ByRef pstrMessage As String)
        Try
            If mobjThread IsNot Nothing Then
                ' The deadline is set only for a timed run that is not being restarted from
                ' suspension, so a suspended run keeps its original EndTime. For example, a
                ' duration of 1.5 gives an EndTime 90 seconds from now.
                If mlngDuration > 0 AndAlso (Not (mobjThread.ThreadState = System.Threading.ThreadState.Suspended Or mobjThread.ThreadState = System.Threading.ThreadState.SuspendRequested)) Then
                    EndTime = Now.AddMinutes(mlngDuration)
                End If
                mblnPaused = False
                mobjThread.Start()
            Else
                pstrMessage = "Failed to Start. Thread is disposed."
            End If

        Catch lobjException As Exception
            pstrMessage = lobjException.Message
            Logger.WriteLog("Error while starting a thread in AutoQuoteEntry ." & lobjException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A paused worker is resumed so that it can reach the stop check in CheckThread and leave its
    ''' loop. Clearing the reference afterwards makes ThreadState report Stopped, and a later
    ''' StartThread reports that the thread is disposed.
    ''' </summary>
    Public Sub StopThread()
        Try
            mblnStop = True
            If mblnPaused AndAlso mobjThread IsNot Nothing Then
                mblnPaused = False
                mobjThread.Resume()
            End If
        Catch lobjException As Exception

        End Try
        mobjThread = Nothing
    End Sub

    ''' <summary>
    ''' The mode is chosen by rounds and duration. When both are zero, it runs until a validation
    ''' message or a stop. Positive rounds with zero duration run until ExecutedRounds reaches the
    ''' count. Zero rounds with a positive duration run until EndTime. Any other pair, such as both
    ''' positive, skips every loop and goes straight to InActive.
    ''' </summary>
    Public Sub Run()
        Dim lstrValidation_Message As String = ""
        Dim lblnFirstTime As Boolean = True

        If mlngRounds = 0 AndAlso mlngDuration = 0 Then
            Do While True
                CheckNPunchOrder(lstrValidation_Message, False, lblnFirstTime)
                If lstrValidation_Message IsNot Nothing AndAlso lstrValidation_Message.Trim().Length > 0 Then
                    Exit Do
                End If
                If Not CheckThread() Then Exit Do
            Loop
        ElseIf mlngRounds > 0 AndAlso mlngDuration = 0 Then
            ' ExecutedRounds is read again on each pass, so the loop ends as soon as it is raised
            ' to mlngRounds.
            Do While ExecutedRounds < mlngRounds
                CheckNPunchOrder(lstrValidation_Message, True, lblnFirstTime)
                If lstrValidation_Message IsNot Nothing AndAlso lstrValidation_Message.Trim().Length > 0 Then
                    Exit Do
                End If
                If Not CheckThread() Then Exit Do
            Loop
        ElseIf mlngRounds = 0 AndAlso mlngDuration > 0 Then
            Do While Now < EndTime
                CheckNPunchOrder(lstrValidation_Message, False, lblnFirstTime)
                If lstrValidation_Message IsNot Nothing AndAlso lstrValidation_Message.Trim().Length > 0 Then
                    Exit Do
                End If
                If Not CheckThread() Then Exit Do
            Loop
        End If
        ' StrategyDetails must be assigned by now; if it is Nothing, this assignment throws on the
        ' worker thread. The ValidationFailed event is raised even when the message is empty, so
        ' listeners learn that the run ended.
        DirectCast(mobjStrategyDetails, ZALRORO.StrategyDetails).Status = "InActive"
        RaiseEvent ValidationFailed(lstrValidation_Message)

    End Sub

#Region " Thread Handling "
    ''' <summary>
    ''' Returns False to end Run's loop. A local copy of the thread reference keeps the checks
    ''' consistent if StopThread clears the field while they run.
    ''' </summary>
    Private Function CheckThread() As Boolean
        Dim lblnContinue As Boolean = True
        Dim lobjThread As System.Threading.Thread = mobjThread
        If mblnPaused Then
            If lobjThread IsNot Nothing Then
                ' The worker suspends itself here; once resumed, it continues only if no stop was
                ' requested while it was paused.
                lobjThread.Suspend()
                lblnContinue = Not mblnStop
            Else
                lblnContinue = False
            End If
        Else
            If mblnStop Then
                If mobjThread IsNot Nothing Then
                    lblnContinue = False
                Else
                    lblnContinue = False
                End If
            Else
                If lobjThread IsNot Nothing Then
                    ' Without a pause or stop request, a suspended thread is resumed; otherwise
                    ' the worker sleeps for the poll interval before the next pass.
                    If lobjThread.ThreadState = System.Threading.ThreadState.Suspended Then
                        lobjThread.Resume()
                    Else
                        System.Threading.Thread.Sleep(mintPoolFrequency)
                    End If
                Else
                    lblnContinue = False
                End If
            End If
        End If
        Return lblnContinue
    End Function

#End Region

#Region " Private functions "

    Private Sub CheckNPunchOrder(ByRef pstrValidation_Message As String, ByVal pblnCheckRounds As Boolean, ByRef pblnFirstTime As Boolean)

    End Sub


    ''' <summary>
    ''' An empty indicator sends every entry. Otherwise, only entries whose BuySellIndicator matches
    ''' are sent, with a different flag passed to SaveOrder. The type test is exact, so any other
    ''' type, including a subclass of CashOrderEntry, is cast to DerivativesOrderEntry.
    ''' </summary>
    Private Sub SendOrder(ByVal pstrValidationMessage As String, Optional ByVal pstrBuySellIndicator As String = "")
        Dim lintOrderNumber As Integer
        For lintCounter As Integer = 0 To mobjOrderEntry.Count - 1
            If mobjOrderEntry(lintCounter).GetType() Is GetType(CashOrderEntry) Then
                If pstrBuySellIndicator.Trim().Length = 0 Then
                    CType(mobjOrderEntry(lintCounter), CashOrderEntry).SaveOrder(Nothing, pstrValidationMessage, lintOrderNumber, False, False, False)
                ElseIf pstrBuySellIndicator = CType(mobjOrderEntry(lintCounter), CashOrderEntry).BuySellIndicator Then
                    CType(mobjOrderEntry(lintCounter), CashOrderEntry).SaveOrder(Nothing, pstrValidationMessage, lintOrderNumber, False, True, False)
                End If
            Else
                If pstrBuySellIndicator.Trim().Length = 0 Then
                    CType(mobjOrderEntry(lintCounter), DerivativesOrderEntry).SaveOrder(Nothing, pstrValidationMessage, lintOrderNumber, False, False, True, False)
                ElseIf pstrBuySellIndicator = CType(mobjOrderEntry(lintCounter), DerivativesOrderEntry).BuySellIndicator Then
                    CType(mobjOrderEntry(lintCounter), DerivativesOrderEntry).SaveOrder(Nothing, pstrValidationMessage, lintOrderNumber, False, False, False, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only the first entry that matches the given side is repriced. For example, with LTP 100.50
    ''' and a difference of 0.25, a buy entry gets 100.25 and a sell entry gets 100.50. If no price
    ''' can be fetched, LTP stays 0 and no prices change.
    ''' </summary>
    Private Sub UpdateLTP(ByVal pstrBuySellIndicator As String)
        Dim lobjOrderInfo As OrderInfo
        If mdblLTP = 0 Then
            mdblLTP = GetLTP()
        End If
        If mdblLTP > 0 Then
            ' Every item in the list must convert to OrderInfo, or this loop throws.
            For Each lobjOrderInfo In mobjOrderEntry
                If (lobjOrderInfo.BuySellIndicator = pstrBuySellIndicator) AndAlso (pstrBuySellIndicator = Constants.General.BUY) Then
                    lobjOrderInfo.Price = mdblLTP - mdblPriceDifference
                    Exit For
                ElseIf (lobjOrderInfo.BuySellIndicator = pstrBuySellIndicator) AndAlso (pstrBuySellIndicator = Constants.General.SELL) Then
                    lobjOrderInfo.Price = mdblLTP
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The quantity comes from the first entry's Volume; CInt throws if it is outside the Integer
    ''' range.
    ''' </summary>
    Private Function GetQty() As Integer
        Dim lobjOrderInfo As OrderInfo = mobjOrderEntry(0)
        Return CInt(lobjOrderInfo.Volume)
    End Function



#End Region

    Private Delegate Sub Del_UpdateRoundsInDB()

    Private mobjDelegate As New Del_UpdateRoundsInDB(AddressOf UpdateRoundsInDB)


    ''' <summary>
    ''' Locks the shared quote-entry connection so that strategy threads write through it one at a
    ''' time; errors are logged and not rethrown.
    ''' </summary>
    Private Sub UpdateRoundsInDB()
        SyncLock modMDI.gobjQuoteEntryConn

            Dim lstrHeader As String = ""
            Dim lstrErrorCd As String = String.Empty

            Try
                lstrHeader = String.Empty
                AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, mobjStrategyDetails, lstrErrorCd)

            Catch exp As Exception
                Logger.WriteLog("Error while Updating Strategy " & exp.Message)
            End Try

        End SyncLock
    End Sub

    Private Function GetLTP() As Double
        ' Each array has seven slots, but only the first three identifier and value pairs are
        ' filled.
        Dim aobjIdentifier(6) As String
        Dim aobjValues(6) As String
        aobjIdentifier(0) = "marketbypricesegment"
        aobjValues(0) = mstrMarketId
        aobjIdentifier(1) = "marketbypricesource"
        aobjValues(1) = mstrExchageId
        aobjIdentifier(2) = "marketbypricetoken"
        aobjValues(2) = mstrToken
        Dim lstrMainString As String = ""

        lstrMainString = GetDataFromServer("GetMarketByPrice", aobjIdentifier, aobjValues, False, Nothing, False, "")
        Dim lobjRecordHelper As New RecordSplitter.RecordHelper(lstrMainString)
        ' Field 0,0 carries the status flag; the price is read from field 5,14 only on success and
        ' only if it is numeric. Any other case returns 0, which UpdateLTP treats as no price.
        If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim pstrLastTradedPrice As String = lobjRecordHelper.getField(5, 14)
            If pstrLastTradedPrice IsNot Nothing AndAlso pstrLastTradedPrice.Trim().Length > 0 AndAlso IsNumeric(pstrLastTradedPrice) Then
                Return CDbl(pstrLastTradedPrice)
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' An empty key stops every cached strategy whose thread is still live and then runs the
    ''' database-wide kill. A key selects one cached strategy and writes its status as InActive.
    ''' Failures are logged with the key, the message and the stack trace.
    ''' </summary>
    Public Shared Sub KillAllStratagies(Optional ByVal pstrKey As String = "")


        Dim lobjstrategy As OrderSlicingStrategy
        Dim lstrErrorCd As String = String.Empty
        Dim lobjStrategyDetails As New ZALRORO.StrategyDetails
        Try

            If pstrKey = "" Then
                For Each lobjstrategy In gobjActiveStrategyCache.Values
                    ' Threads that are aborted, aborting, stopped or suspend-requested are
                    ' skipped, so StopThread is not called on them.
                    If lobjstrategy IsNot Nothing AndAlso Not (lobjstrategy.ThreadState = System.Threading.ThreadState.Aborted Or lobjstrategy.ThreadState = System.Threading.ThreadState.AbortRequested Or lobjstrategy.ThreadState = System.Threading.ThreadState.Stopped Or lobjstrategy.ThreadState = System.Threading.ThreadState.SuspendRequested) Then
                        lobjstrategy.StopThread()
                        lobjStrategyDetails.Strategy_Id = DirectCast(lobjstrategy.StrategyDetails, ZALRORO.StrategyDetails).Strategy_Id
                        lobjStrategyDetails.Status = "InActive"
                    End If
                Next
                '---------Kill all strategies
                SyncLock gobjQuoteEntryConn
                    ' Runs under the connection lock, like UpdateRoundsInDB, so it does not
                    ' overlap with strategy updates.
                    AutoQuoteOrder.KillAllStrategies(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId)
                End SyncLock

            Else
                ' The cached item must be an OrderSlicingStrategy with StrategyDetails assigned,
                ' or the following read of Strategy_Id throws and the error is logged.
                lobjstrategy = DirectCast(gobjActiveStrategyCache.Item(pstrKey), OrderSlicingStrategy)
                lobjStrategyDetails.Strategy_Id = DirectCast(lobjstrategy.StrategyDetails, ZALRORO.StrategyDetails).Strategy_Id
                lobjStrategyDetails.Status = "InActive"
                SyncLock gobjQuoteEntryConn
                    AutoQuoteOrder.UpdateStategyValues(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, lobjStrategyDetails, lstrErrorCd)
                End SyncLock
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and Exception = " & exp.Message)
            Logger.WriteLog("Error in KillAllStratagies. Value of pstrKey = " & pstrKey & " and StackTrace = " & exp.StackTrace)
        End Try
    End Sub
End Class
