' Runs a trading strategy from the quote order entry window and keeps the window in step with it.
' Process builds a key from the user ID and the exchange, market and token. It then either starts
' a new Strategy on its own named thread, or suspends, updates and resumes or restarts one already
' held in the shared active-strategy cache. The strategy reports back through events: four of them
' fill the buy and sell round and lot labels, and ValidationFailed resets the status label. Each
' status change toggles Start, Pause and Stop, tracks the token in frmQuoteStrategies.TokenColl
' and raises StrategyStatusChanged. The trade and order buttons open or reuse list windows,
' limited to the strategy's start and end time when a duration is set.
Imports System.Threading
Imports Constants.General
Imports GUI.cmpForm
Imports Utilities.Conversion.StringConversion
Imports CommonDialog
Imports Infrastructure

Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

#Region "Enums"
    ''' <summary>
    ''' Window modes kept in mintMode. Process gives Add and SavedAfterAdd the same treatment,
    ''' always building a new Strategy, while Edit first looks for one already running under the
    ''' same key.
    ''' </summary>
    Public Enum MODES
        Add = 1
        Edit = 2
        View = 3
        SavedAfterAdd = 4
        Modify = 5
    End Enum
#End Region

#Region "Controls"
#End Region

#Region "Private Declarations"
    ' The window's own thread: under Mono a window shown modal and then hidden has no handle to post through.
    Private ReadOnly mobjWindowContext As SynchronizationContext = SynchronizationContext.Current
#End Region

#Region "Private Sub"

    ''' <summary>
    ''' Carries a message and the buy/sell indicator as a string.
    ''' </summary>
    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    ''' <summary>
    ''' Returns True unless the order entry object is Nothing or the strategy reports errors, in
    ''' which case the errors are shown and False is returned. Rounds and duration default to 0 and
    ''' are handed to the strategy unchanged; the duration is a Double despite its prefix.
    ''' </summary>
    Private Function Process(Optional ByVal plngNoOfRounds As Long = 0, _
                                Optional ByVal plngDuration As Double = 0) As Boolean
        Process = True
        If Not mobjOrderEntry Is Nothing Then
            Dim lobjStrategy As Strategy = Nothing
            Dim lstrStrategyErrors As String = String.Empty
            Dim lobjThread As Thread

            Dim lstrStrategyKey As String
            Dim lstrTokenString As String = String.Empty
            ' Token string is exchange^market^token and the strategy key puts the user ID in
            ' front, for example "U1^1^2^500". The list-window handlers and lblStatus_TextChanged
            ' rebuild this same key, so its order must stay the same everywhere.
            lstrTokenString = mintExchangeId & "^" & mintMarketId & "^" & mlngToken
            lstrStrategyKey = txtUserID.Text & "^" & lstrTokenString
            If (mintMode = MODES.Add OrElse mintMode = MODES.SavedAfterAdd) Then
                ' The quantity text is converted with CType, so a blank or non-numeric quantity
                ' throws here, before any handler is attached or any thread is made.
                lobjStrategy = New Strategy(mobjOrderEntry, txtStrategyName.Text.Trim, plngNoOfRounds, plngDuration, CType(txtQuantity.Text.Trim, Long), lstrTokenString, txtSellPriceDiff.Text)
                ' These handlers feed the round and lot labels and the final status reset; they
                ' must be attached before StartThread so that no early event is missed.
                AddHandler lobjStrategy.Event_ExecutedRoundsChanged, AddressOf UpdateExecutedRounds
                AddHandler lobjStrategy.Event_PendingRoundsChanged, AddressOf UpdatePendingRounds
                AddHandler lobjStrategy.Event_ExecutedQtyChanged, AddressOf UpdateExecutedQty
                AddHandler lobjStrategy.Event_PendingQtyChanged, AddressOf UpdatePendingQty
                AddHandler lobjStrategy.ValidationFailed, AddressOf HandleValidation
                ' Run is the thread's entry point. The thread name joins the strategy name to the
                ' key, so each running strategy can be told apart by its thread.
                lobjThread = New Thread(AddressOf lobjStrategy.Run)
                lobjThread.Name = txtStrategyName.Text.Trim & "^" & lstrStrategyKey
                lobjStrategy.StrategyDetails = mobjStrategyDetails
                lobjStrategy.StrategyThread = lobjThread
                lobjStrategy.OrderEntryForm = Me
                ' Any text left in lstrStrategyErrors by the start is checked after the whole
                ' branch, and decides the return value and whether the strategy is cached.
                Call lobjStrategy.StartThread(lstrStrategyErrors)

            ElseIf mintMode = MODES.Edit Then
                ' Edit reuses the cached strategy for this user and instrument when one exists, so
                ' its counters and cache entry carry on.
                lobjStrategy = gobjActiveStrategyCache.Item(lstrStrategyKey)
                If Not lobjStrategy Is Nothing Then
                    ' The strategy is suspended while its details, order entry, rounds and
                    ' duration are replaced. After that, a stopped thread gets a fresh Thread
                    ' object, because a .NET thread that has stopped cannot be started again, and
                    ' a live one is simply resumed.
                    lobjStrategy.SuspendThread()
                    lobjStrategy.StrategyDetails = mobjStrategyDetails
                    lobjStrategy.OrderEntry = mobjOrderEntry
                    lobjStrategy.NoOfRounds = plngNoOfRounds
                    lobjStrategy.Duration = plngDuration
                    If lobjStrategy.ThreadState = ThreadState.Stopped Then
                        lobjThread = New Thread(AddressOf lobjStrategy.Run)
                        lobjThread.Name = txtStrategyName.Text.Trim & "^" & lstrStrategyKey
                        lobjStrategy.StrategyThread = lobjThread
                        Call lobjStrategy.StartThread(lstrStrategyErrors)
                    Else
                        lobjStrategy.ResumeThread()

                    End If
                Else
                    ' No cached strategy under this key, so one is built exactly as in Add mode
                    ' and its settings are also set directly.
                    lobjStrategy = New Strategy(mobjOrderEntry, txtStrategyName.Text.Trim, plngNoOfRounds, plngDuration, CType(txtQuantity.Text.Trim, Long), lstrTokenString, txtSellPriceDiff.Text)
                    AddHandler lobjStrategy.Event_ExecutedRoundsChanged, AddressOf UpdateExecutedRounds
                    AddHandler lobjStrategy.Event_PendingRoundsChanged, AddressOf UpdatePendingRounds
                    AddHandler lobjStrategy.Event_ExecutedQtyChanged, AddressOf UpdateExecutedQty
                    AddHandler lobjStrategy.Event_PendingQtyChanged, AddressOf UpdatePendingQty
                    AddHandler lobjStrategy.ValidationFailed, AddressOf HandleValidation
                    lobjThread = New Thread(AddressOf lobjStrategy.Run)
                    lobjThread.Name = txtStrategyName.Text.Trim & "^" & lstrStrategyKey
                    lobjStrategy.StrategyThread = lobjThread
                    lobjStrategy.OrderEntryForm = Me
                    lobjStrategy.StrategyDetails = mobjStrategyDetails
                    lobjStrategy.OrderEntry = mobjOrderEntry
                    lobjStrategy.NoOfRounds = plngNoOfRounds
                    lobjStrategy.Duration = plngDuration
                    Call lobjStrategy.StartThread(lstrStrategyErrors)
                    ' StrategyStarted is set only on this path and only on a clean start.
                    ' lblStatus_TextChanged reads it to raise StrategyStatusChanged once with the
                    ' insert-new flag True.
                    If lstrStrategyErrors Is Nothing OrElse lstrStrategyErrors.Trim.Length = 0 Then
                        lobjStrategy.StrategyStarted = True
                    End If

                End If
            End If

            If Not lstrStrategyErrors Is Nothing AndAlso lstrStrategyErrors.Trim.Length > 0 Then
                Process = False
                MyMessage.Show(lstrStrategyErrors, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Else
                ' The cache holds one strategy per key, so the entry and its StartTime are written
                ' only the first time. Editing a strategy that is already cached keeps its
                ' original StartTime.
                If Not gobjActiveStrategyCache.Contains(lstrStrategyKey) Then
                    gobjActiveStrategyCache.Add(lstrStrategyKey, lobjStrategy)
                    lobjStrategy.StartTime = Now


                End If

            End If
        Else
            Process = False
            MyMessage.Show("Order Entry object empty", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        End If
    End Function

    ''' <summary>
    ''' This handler and the three below all route by side: BUY_VALUE updates the buy label and any
    ''' other indicator updates the sell label. The Long value becomes label text through implicit
    ''' conversion.
    ''' </summary>
    Private Sub UpdateExecutedRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If pintBuySellIndicator = BUY_VALUE Then
            lblBuyExecutedRounds.Text = plngValue
        Else
            lblSellExecutedRounds.Text = plngValue
        End If
    End Sub

    Private Sub UpdatePendingRounds(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If pintBuySellIndicator = BUY_VALUE Then
            lblBuyPendingRounds.Text = plngValue
        Else
            lblSellPendingRounds.Text = plngValue
        End If
    End Sub

    Private Sub UpdateExecutedQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If pintBuySellIndicator = BUY_VALUE Then
            lblBuyExecutedLots.Text = plngValue
        Else
            lblSellExecutedLots.Text = plngValue
        End If
    End Sub

    Private Sub UpdatePendingQty(ByVal pintBuySellIndicator As Short, ByVal plngValue As Long)
        If pintBuySellIndicator = BUY_VALUE Then
            lblBuyPendingLots.Text = plngValue
        Else
            lblSellPendingLots.Text = plngValue
        End If
    End Sub

    ''' <summary>
    ''' An empty or blank message means the strategy ended without an error. Either way the status
    ''' returns to "I", which re-enables only Start through lblStatus_TextChanged. Raised on the
    ''' strategy's thread, it is posted to the window's own thread, hidden or not.
    ''' </summary>
    Private Sub HandleValidation(ByVal pstrMessage As String)
        If Me.InvokeRequired Then
            ' The lambda calls this method again through the context captured when the window was
            ' built. On that thread InvokeRequired is False, so the call falls through to the
            ' message and status reset; the state argument is unused.
            mobjWindowContext.Post(Sub(pobjState) HandleValidation(pstrMessage), Nothing)
            Exit Sub
        End If
        If pstrMessage Is Nothing OrElse pstrMessage.Trim.Length = 0 Then
            MyMessage.Show(" Strategy Finished ", gstrMyTitle, Text, CustomDialogIcons.Exclamation)

        Else
            MyMessage.Show(" Error while sending Order " & vbNewLine & " " & pstrMessage, gstrMyTitle, Text, CustomDialogIcons.Exclamation)
        End If
        ' GetStatusString turns the status ID into label text, and setting it fires
        ' lblStatus_TextChanged, which reads the ID back with GetStatusID.
        lblStatus.Text = GetStatusString("I")
    End Sub

    Private Sub lblStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.TextChanged
        Dim lstrStrategyKey As String
        Dim lstrTokenString As String
        ' The strategy key uses the same exchange^market^token order as Process. The token string
        ' is then rebuilt as token^exchange^market, which is the form held in
        ' frmQuoteStrategies.TokenColl.
        lstrTokenString = mintExchangeId & "^" & mintMarketId & "^" & mlngToken
        lstrStrategyKey = txtUserID.Text & "^" & lstrTokenString
        lstrTokenString = mlngToken & "^" & mintExchangeId & "^" & mintMarketId
        Dim lobjStrategy As Strategy
        Dim objStrategyDetails As ZALRORO.StrategyDetails
        ' "I" (idle) enables only Start and drops the token from TokenColl; "R" (running) enables
        ' Pause and Stop and adds the token once; "P" (paused) enables Start and Stop. Any other
        ' ID leaves the buttons and TokenColl as they are.
        If GetStatusID(lblStatus.Text) = "I" Then
            btnStart.Enabled = True
            btnPause.Enabled = False
            btnStop.Enabled = False
            If frmQuoteStrategies.TokenColl.Contains(lstrTokenString) Then
                frmQuoteStrategies.TokenColl.Remove(lstrTokenString)
            End If
        ElseIf GetStatusID(lblStatus.Text) = "R" Then
            btnPause.Enabled = True
            btnStop.Enabled = True
            btnStart.Enabled = False
            If Not frmQuoteStrategies.TokenColl.Contains(lstrTokenString) Then
                frmQuoteStrategies.TokenColl.Add(lstrTokenString)
            End If
        ElseIf GetStatusID(lblStatus.Text) = "P" Then
            btnPause.Enabled = False
            btnStart.Enabled = True
            btnStop.Enabled = True
        End If
        ' The cached strategy's details take the trimmed label text as their status before the
        ' event is raised. A missing strategy or missing details raises nothing.
        If gobjActiveStrategyCache.Count > 0 Then
            lobjStrategy = gobjActiveStrategyCache.Item(lstrStrategyKey)
            If Not lobjStrategy Is Nothing Then
                objStrategyDetails = lobjStrategy.StrategyDetails
                If Not objStrategyDetails Is Nothing Then
                    objStrategyDetails.Status = lblStatus.Text.Trim
                    ' The flag is cleared right after use, so only the first status change after a
                    ' fresh Edit-mode start reports True; every later change reports False.
                    If lobjStrategy.StrategyStarted Then
                        RaiseEvent StrategyStatusChanged(objStrategyDetails, True)
                        lobjStrategy.StrategyStarted = False
                    Else
                        RaiseEvent StrategyStatusChanged(objStrategyDetails, False)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub btnTrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrade.Click
        Try
            Dim lfrmListTrades As frmListTrades
            Try
                ' An already open trade list is found through modMDI first and the popup
                ' collection second, then refreshed and shown again instead of building a second
                ' one.
                If (gfrmMDIMain.IsFormAlreadyOpen(GetType(frmListTrades), True, False, False)) Then
                    lfrmListTrades = CType(modMDI.GetHandleFormAlreadyOpen(GetType(frmListTrades)), frmListTrades)
                    If lfrmListTrades Is Nothing Then
                        lfrmListTrades = gfrmPopupWinColl.Item("frmListTrades")
                    End If
                    lfrmListTrades.RefreshControls()
                    lfrmListTrades.Show()
                    lfrmListTrades.Visible = True

                    Me.Invalidate()
                    Me.Invalidate()
                    Dim lstrStrategyKey As String
                    ' AndAlso stops at a blank duration before CInt runs. A non-numeric duration
                    ' makes CInt throw, and the outer Catch logs it. With a positive duration and
                    ' a shown time, the book is limited to the cached strategy's StartTime to
                    ' EndTime.
                    If txtDuration.Text.Trim.Length > 0 AndAlso CInt(txtDuration.Text) > 0 AndAlso lblTime.Text.Trim.Length > 0 Then
                        lstrStrategyKey = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
                        Dim lobjStrategy As Strategy
                        lobjStrategy = gobjActiveStrategyCache.Item(lstrStrategyKey)
                        lfrmListTrades.OpenTradeBook(ctlUserControl.Text, mintExchangeId,
                                                     mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                     "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
                    Else
                        lfrmListTrades.OpenTradeBook(ctlUserControl.Text, mintExchangeId,
                                                    mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                    "", "", "", "", "", "")
                    End If
                Else
                    ' The wait cursor set here is restored by the outer Finally on every path,
                    ' errors included.
                    Cursor = Cursors.WaitCursor
                    lfrmListTrades = New frmListTrades
                    ' Only when the app runs as an MDI child is the new list owned by the main MDI
                    ' window.
                    If gblnMDIChild = True Then
                        If lfrmListTrades.Owner Is Nothing Then lfrmListTrades.Owner = gfrmMDIMain
                    End If
                    ' Errors from setting up or showing the new list are swallowed, so the book is
                    ' still opened on it.
                    Try
                        lfrmListTrades.SetFormDetails()

                        lfrmListTrades.Visible = True

                        lfrmListTrades.Show()
                    Catch ex As Exception

                    End Try
                    Dim lstrStrategyKey As String

                    If txtDuration.Text.Trim.Length > 0 AndAlso CInt(txtDuration.Text) > 0 AndAlso lblTime.Text.Trim.Length > 0 Then

                        lstrStrategyKey = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
                        Dim lobjStrategy As Strategy
                        lobjStrategy = gobjActiveStrategyCache.Item(lstrStrategyKey)
                        lfrmListTrades.OpenTradeBook(ctlUserControl.Text, mintExchangeId,
                                                     mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                     "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
                    Else
                        lfrmListTrades.OpenTradeBook(ctlUserControl.Text, mintExchangeId,
                                                     mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                     "", "", "", "", "", "")
                    End If
                End If
            Catch ex As Exception
                ' Any failure while opening the trade book, such as a bad duration or a strategy
                ' missing from the cache, is written to the log instead of being shown to the
                ' user.
                Logger.WriteLog("Error in ManualQuoteEntry Opening Trade book." & ex.Message)
                Logger.WriteLog("Error in ManualQuoteEntry Opening Trade book. StackTrace : -" & ex.StackTrace)
            End Try
        Finally

            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOrderDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderDetails.Click
        Try
            Dim lfrmListOrders As frmListOrders
            Try
                ' Unlike the trade list, an already open order list is taken only from the popup
                ' collection.
                If (gfrmMDIMain.IsFormAlreadyOpen(GetType(frmListOrders), True, False, False)) Then
                    lfrmListOrders = gfrmPopupWinColl.Item("frmListOrders")

                    lfrmListOrders.Show()
                    lfrmListOrders.Visible = True
                    Me.Invalidate()
                    lfrmListOrders.RefreshControls()
                    If txtDuration.Text.Trim.Length > 0 AndAlso CInt(txtDuration.Text) > 0 AndAlso lblTime.Text.Trim.Length > 0 Then
                        Dim lstrStrategyKey As String
                        lstrStrategyKey = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
                        Dim lobjStrategy As Strategy
                        lobjStrategy = gobjActiveStrategyCache.Item(lstrStrategyKey)
                        lfrmListOrders.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                       "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
                    Else
                        lfrmListOrders.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                        "", "", "", "", "", "")
                    End If
                Else
                    Cursor = Cursors.WaitCursor
                    lfrmListOrders = New frmListOrders
                    ' The new order list is always owned by the main MDI window, whatever the
                    ' MDI-child setting.
                    If lfrmListOrders.Owner Is Nothing Then lfrmListOrders.Owner = gfrmMDIMain

                    ' Setup and Show sit in separate Try blocks, so a failure in one still lets
                    ' the other run.
                    Try
                        lfrmListOrders.SetFormDetails()
                        lfrmListOrders.Visible = True

                    Catch ex1 As Exception

                    End Try
                    Try
                        lfrmListOrders.Show()
                    Catch ex2 As Exception

                    End Try
                    ' Same rule as the trade book: a positive duration with a shown time limits
                    ' the order book to the cached strategy's start and end times.
                    If txtDuration.Text.Trim.Length > 0 AndAlso CInt(txtDuration.Text) > 0 AndAlso lblTime.Text.Trim.Length > 0 Then
                        Dim lstrStrategyKey As String
                        lstrStrategyKey = txtUserID.Text & "^" & mintExchangeId & "^" & mintMarketId & "^" & mlngToken
                        Dim lobjStrategy As Strategy
                        lobjStrategy = gobjActiveStrategyCache.Item(lstrStrategyKey)
                        lfrmListOrders.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                       "", "", "", "", "", "", lobjStrategy.StartTime, lobjStrategy.EndTime)
                    Else
                        lfrmListOrders.OpenOrderBook(ctlUserControl.Text, mintExchangeId, mintMarketId, "", "", mstrSymbol, mstrSeries, mstrInstrumentName, mstrStringExpiryDate, mstrStrikePrice, mstrOptionType, _
                                                        "", "", "", "", "", "")
                    End If
                    ' Focus goes to the list only when the order window was just created; a reused
                    ' window keeps its current focus.
                    lfrmListOrders.ctlInheritedList.Focus()
                End If
            Catch ex As Exception
                ' Failures are logged with message and stack trace rather than shown to the user.
                Logger.WriteLog("Error in ManualQuoteEntry Opening Order book. " & ex.Message)
                Logger.WriteLog("Error in ManualQuoteEntry Opening Order book. StackTrace : - " & ex.StackTrace)
            End Try
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Takes no arguments; handlers only need to know that a refresh is due.
    ''' </summary>
    Public Delegate Sub RefreshBookEventHandler()

    ''' <summary>
    ''' Details and error message are passed ByRef, so a handler can replace the details and return
    ''' an error text to the caller.
    ''' </summary>
    Public Delegate Sub SaveStrategyDetailsEventHandler(ByRef pobjStrategyDetails As ZALRORO.StrategyDetails, ByRef pstrErrorMessage As String, ByVal plngStrategyId As Long)

    ''' <summary>
    ''' The second argument is the StrategyStarted flag read in lblStatus_TextChanged: True only for
    ''' the first status change after a fresh Edit-mode start.
    ''' </summary>
    Public Delegate Sub StrategyStatusChangedEventHandler(ByVal lobjStrategyDetails As ZALRORO.StrategyDetails, ByVal pblnInsertNew As Boolean)

End Class
