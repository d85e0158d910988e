' Switching the exchange combo reconfigures the order entry control, and keystrokes from the whole
' control tree are turned into order actions. On an exchange change, one of two stacked symbol
' boxes is brought to front and the typed symbol is carried across. Order preferences are then
' loaded for the exchange, market and side, the book type list is refilled, and the book type
' handler and token refresh are run. ControlKeyDown is wired to every child control by
' SetKeyDownControl. Under a lock, it submits orders on keys chosen by those preferences, with a
' minimum delay between submissions, moves focus on Escape, switches buy or sell on Add/F1 and
' Subtract/F2, and forwards other keys to the main MDI form. FillBookType lists the order types
' the current mode and exchange allow.
Imports System.Windows.Forms
Imports System.Threading
Imports System.Threading.Thread
Imports System.Runtime.InteropServices

Imports Utilities.ErrorHandler.ErrorHandler
Imports Utilities.Strings

Imports Constants.General
Imports Constants.TransactionCodes
Imports Infrastructure

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements OrderEntry.IBuySellControl

#Region "Private Data Members"

#End Region


#Region "Event Handler"
    ''' <summary>
    ''' ZALVITRO and NSE each have their own symbol box stacked in the same place. The one for the chosen
    ''' exchange is brought to front, and the typed symbol is carried across.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        'Depending on the Exchange selected, Book will be filled
        Me.DoubleBuffered = True
        ' Any exception is logged and swallowed, so the steps after the failing one do not run and
        ' the control keeps whatever was already changed.
        Try
            ' Until the business logic and its EMS exist, a change of exchange does nothing at
            ' all, including the preference load and book type refresh below.
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE Then
                    mobjOrderEntry.Exchange = EX_ZALVITRO
                    Dim ldtSymbol As New DataTable
                    ' ldtSymbol starts as a new empty table, so with no data source its Rows.Count
                    ' is 0 and the load below is triggered.
                    If Not txtSymbol.DataSource Is Nothing Then ldtSymbol = CType(txtSymbol.DataSource, DataTable)
                    'Added below If Condition for handling No SymbolList file
                    If txtSymbol.DataSource Is Nothing OrElse Not ldtSymbol.Rows.Count > 1 Then
                        ' A list with one row or fewer counts as not loaded. Unlike the NSE
                        ' branch, ldtSymbol is not re-read afterwards, so the carry-over below
                        ' uses the table read before this call.
                        PrePopulateSymbol(EX_ZALVITRO_VALUE)
                    End If
                    ' Both symbol boxes sit in the same place, so z-order decides which one is
                    ' visible and receives input.
                    txtSymbol.BringToFront()
                    txtSymbolNse.SendToBack()
                    txtSymbol.Refresh()

                    If Not ldtSymbol Is Nothing Then
                        ' At least two rows are required, because the no-symbol case below selects
                        ' index 1.
                        If ldtSymbol.Rows.Count > 1 Then
                            If Not txtSymbolNse.Text = "" Then
                                If Not txtSymbol.Text = txtSymbolNse.Text Then
                                    If txtSeries.Text = "" Then
                                        txtSeries.Text = ""
                                    End If
                                End If
                                txtSymbol.SelectedText = ""
                                ' The symbol typed in the NSE box is copied into the ZALVITRO box,
                                ' so switching exchange keeps the user's symbol.
                                txtSymbol.Text = txtSymbolNse.Text
                                txtSymbol.Refresh()
                            Else
                                If txtSeries.Text = "" Then
                                    txtSeries.Text = ""
                                End If
                                ' With no symbol to carry over, the second list entry is selected.
                                ' The Rows.Count > 1 check guarantees that index 1 exists.
                                txtSymbol.SelectedIndex = 1
                            End If
                        End If
                        ldtSymbol = Nothing
                    End If
                ElseIf mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE Then
                    mobjOrderEntry.Exchange = EX_NSE
                    Dim ldtSymbol As New DataTable
                    If Not txtSymbolNse.DataSource Is Nothing Then ldtSymbol = CType(txtSymbolNse.DataSource, DataTable)
                    'Added below If Condition for handling No SymbolList file
                    If txtSymbolNse.DataSource Is Nothing OrElse Not ldtSymbol.Rows.Count > 1 Then
                        PrePopulateSymbol(EX_NSE_VALUE)
                        ' The data source is read again after loading, so the carry-over below can
                        ' use the newly filled NSE list.
                        If Not txtSymbolNse.DataSource Is Nothing Then ldtSymbol = CType(txtSymbolNse.DataSource, DataTable)
                    End If
                    txtSymbolNse.BringToFront()
                    txtSymbol.SendToBack()
                    txtSymbolNse.Refresh()
                    If txtSeries.Text = "" Then
                        ' The series defaults to EQ only when empty, so a series the user already
                        ' typed survives the switch to NSE.
                        txtSeries.Text = "EQ"
                    End If
                    If Not ldtSymbol Is Nothing Then
                        If ldtSymbol.Rows.Count > 1 Then
                            If Not txtSymbol.Text = "" Then
                                txtSymbolNse.SelectedText = ""
                                txtSymbolNse.Text = txtSymbol.Text
                                txtSymbolNse.Refresh()
                            Else
                                txtSymbolNse.SelectedIndex = 1
                            End If
                        End If
                        ldtSymbol = Nothing
                    End If
                Else
                    ' Exchanges other than ZALVITRO and NSE get no symbol suggestions.
                    txtSymbol.Choices = Nothing
                    ' Both boxes lose their suggestions, so neither offers symbols for an exchange
                    ' they were not loaded for.
                    txtSymbolNse.Choices = Nothing
                End If
                ' The market id falls back to equity when no order object exists.
                Dim llngExchangeID As Integer = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
                Dim llngMarketId As Integer = MKT_EQUITY_VALUE
                If Not mobjOrderEntry Is Nothing Then
                    llngMarketId = mobjOrderEntry.MarketID
                End If

                Dim llstrKey As String
                llstrKey = ""
                ' If either id is zero or negative, the key stays empty and no preferences are
                ' copied, so the previous settings remain in force.
                If llngExchangeID > 0 AndAlso llngMarketId > 0 Then
                    ' The key has the form exchange|market|side. For example, exchange 1 and
                    ' market 2 on a buy give "1|2|" followed by BUY_VALUE.
                    llstrKey = llngExchangeID & "|" & llngMarketId & "|"
                    If mobjOrderEntry.BuySellIndicator = BUY Then
                        llstrKey &= BUY_VALUE
                    Else
                        llstrKey &= SELL_VALUE
                    End If
                End If


                If Not llstrKey.Trim() = "" Then
                    ' These preference settings are what ControlKeyDown reads to decide which keys
                    ' submit an order, so a change of exchange can change the submit keys.
                    mobjOrderEntry.OrderPrefSettings.Copy(gstrOrdSettings(llstrKey), mobjOrderEntry.OrderPrefSettings, 31)
                End If

                VisibleInvisiblePanel(cboExchange.SelectedItem.ToString())
                ' Called with no order type, so Add and Arbitrage get the full list, and Edit on
                ' ZALVITRO gets an empty one.
                FillBookType()

                ' The first book type is selected during initialisation, and whenever the
                ' refilled list has no selection and is not empty.
                If lbInitialiseControls = True OrElse (cboBookType.SelectedIndex < 0 AndAlso cboBookType.Items.Count > 0) Then
                    cboBookType.SelectedIndex = 0
                End If

                ' Called directly, because setting the same index again raises no
                ' SelectedIndexChanged event, and the dependent fields must still refresh for the
                ' new exchange.
                cboBookType_SelectedIndexChanged(Nothing, Nothing)

                ' The current token is reloaded for new orders but not in Edit mode, so a modify
                ' keeps the existing order's token.
                If mobjOrderEntry.Mode <> MODES.Edit Then
                    PopulateCurrentToken()
                End If
            End If
        Catch ex As Exception
            ' The message and the stack trace go to the log as two separate entries.
            Logger.WriteLog("cboExchange_SelectedIndexChanged:" + ex.Message)
            Logger.WriteLog(" cboExchange_SelectedIndexChanged" + ex.StackTrace)
        End Try
    End Sub



    ''' <summary>
    ''' Each call adds one more KeyDown subscription to every control at every depth, so calling it
    ''' twice on the same tree runs ControlKeyDown twice per key.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)

        For Each lobjControl As Control In pobjControls
            AddHandler lobjControl.KeyDown, AddressOf ControlKeyDown
            If lobjControl.Controls.Count > 0 Then
                SetKeyDownControl(lobjControl.Controls)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Keys pressed while the control itself has focus go through the same handler as its children.
    ''' </summary>
    Private Sub BuySellCashControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ControlKeyDown(sender, e)
    End Sub


    Private Sub ControlKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Problem at the cash market when the modify symbols was changed multiple times not able to modify, while saving it was going in a recursive loop.
        'Solution to the problem was to add a lock during the saving of the order.
        SyncLock mobjLockObject
            ' Keys another handler has already marked as handled are ignored completely, including
            ' the Escape and buy/sell handling below.
            If Not e.Handled Then
                Logger.WriteLog(e.KeyData)
                Dim lblnSendMarketProtection, lblnDoNotSendMarketProtection As Boolean

                lblnSendMarketProtection = False
                lblnDoNotSendMarketProtection = False

                ' A non-empty setting string is converted to Boolean by Visual Basic's implicit
                ' conversion. An empty setting leaves the flag False.
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim) Then lblnSendMarketProtection = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim

                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim) Then lblnDoNotSendMarketProtection = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim

                ' If CustomOrdKeys is false, the fixed keys Enter and Ctrl submit orders.
                ' Otherwise, the two keys named in OrdKey1 and OrdKey2 do.
                If lblnDoNotSendMarketProtection = False Then
                    ' Enter submits while validation is required. The Ctrl key submits from the
                    ' confirmation state only when ControlOnOrderEntry is set.
                    If (e.KeyCode = Keys.Enter AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired) OrElse (e.KeyCode = Keys.ControlKey AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso lblnSendMarketProtection = True) Then
                        Logger.WriteLog(mobjLastOrderTimeStamp.ElapsedMilliseconds)
                        ' Throttle: with a delay of 500, a second Enter 300 ms after the first is
                        ' skipped and logged. The stopwatch is not restarted on a skip, so a press
                        ' at 600 ms goes through.
                        If mobjLastOrderTimeStamp.ElapsedMilliseconds > gintOrderDelayTime Then
                            ' The stopwatch is restarted only on an accepted submission, so the
                            ' next interval is measured from this order.
                            mobjLastOrderTimeStamp.Reset()
                            mobjLastOrderTimeStamp.Restart()
                            If mobjOrderEntry.Mode = MODES.Arbitrage Then
                                Logger.WriteLog("Arbitrage Order placed from ControlKeyDown Current key " & e.KeyCode & " at " & Now & ":" & Now.Millisecond)
                                RaiseEvent SaveArbitrageOrder(e.KeyCode)
                            Else
                                Logger.WriteLog("Order placed from ControlKeyDown CTrl+Enter Current key " & e.KeyCode & " at " & Now & ":" & Now.Millisecond)
                                ' The back office id's lost-focus handling runs first, so its
                                ' value is processed before saving even if focus never left that
                                ' field. The arbitrage path does not do this.
                                ctlBackOfficeId_BackOfficeLostFocus()
                                SaveOrder()
                            End If
                        Else
                            Logger.WriteLog("Skipping Order Entry Key Press as the Order came before " & gintOrderDelayTime & " MilliSeconds")
                        End If
                        ' The key is marked handled even when throttled, so handlers that check
                        ' Handled, including this one on a second subscription, skip it.
                        e.Handled = True
                    End If
                Else
                    Dim lstrKeyToSendMarketProtection As String = ""
                    Dim lstrKeyToDoNotSendMarketProtection As String = ""

                    If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim) Then lstrKeyToDoNotSendMarketProtection = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim
                    ' Both settings hold key names that are compared with e.KeyCode.ToString(), so
                    ' they must match the Keys enumeration names exactly.
                    If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey1).Trim) Then lstrKeyToSendMarketProtection = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey1).Trim

                    ' In custom mode both keys must be configured, otherwise no key submits an
                    ' order.
                    If lstrKeyToSendMarketProtection.Trim.Length > 0 AndAlso lstrKeyToDoNotSendMarketProtection.Trim.Length > 0 Then
                        ' OrdKey1 submits from the validation state and OrdKey2 from the
                        ' confirmation state, mirroring Enter and Ctrl in the default mode.
                        If (e.KeyCode.ToString = lstrKeyToSendMarketProtection AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired) OrElse (e.KeyCode.ToString = lstrKeyToDoNotSendMarketProtection AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation) Then
                            Logger.WriteLog(mobjLastOrderTimeStamp.ElapsedMilliseconds)
                            If mobjLastOrderTimeStamp.ElapsedMilliseconds > gintOrderDelayTime Then
                                mobjLastOrderTimeStamp.Reset()
                                mobjLastOrderTimeStamp.Restart()
                                If mobjOrderEntry.Mode = MODES.Arbitrage Then
                                    Logger.WriteLog("Arbitrage Order placed from ControlKeyDown Current key " & e.KeyCode & " at " & Now & ":" & Now.Millisecond)
                                    RaiseEvent SaveArbitrageOrder(e.KeyCode)
                                Else
                                    Logger.WriteLog("Order placed from ControlKeyDown With Keys " & lstrKeyToSendMarketProtection & " and " & lstrKeyToDoNotSendMarketProtection & " keys at " & Now & ":" & Now.Millisecond)
                                    SaveOrder()
                                End If
                            Else
                                Logger.WriteLog("Skipping Order Entry Key Press as the Order came before " & gintOrderDelayTime & "  MilliSeconds")
                            End If
                            e.Handled = True
                        End If
                    End If
                End If
                ' Delete enters this branch but takes no action, so it is neither treated as a
                ' buy/sell key nor forwarded to the MDI form.
                If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
                    If e.KeyCode = Keys.Escape Then
                        If Not gfrmPopupWinColl Is Nothing Then
                            If Not gblnFocusMWfrmBks Then
                                ' Only these three popup windows get focus back on Escape. Any
                                ' other active popup falls through to the active MDI child or the
                                ' main form.
                                If gstrActivePopupWin = "frmListOrders" OrElse gstrActivePopupWin = "frmMarketByPrice" OrElse _
                                  gstrActivePopupWin = "frmCombinedMBP" Then

                                    Dim lfrm As GUI.cmpForm
                                    lfrm = gfrmPopupWinColl.Item(gstrActivePopupWin)

                                    ' Focus goes to the popup only if it exists, is visible and
                                    ' has a window handle. Otherwise it goes to a visible MDI
                                    ' child, then the main form.
                                    If Not lfrm Is Nothing AndAlso lfrm.Visible AndAlso lfrm.Handle <> Nothing Then
                                        Putfocus(lfrm.Handle)
                                    ElseIf gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> Nothing Then
                                        Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                    Else
                                        Putfocus(gfrmMDIMain.Handle)
                                    End If
                                Else
                                    If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> Nothing Then
                                        Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                    Else
                                        Putfocus(gfrmMDIMain.Handle)
                                    End If
                                End If
                            Else
                                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> Nothing Then
                                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                                Else
                                    Putfocus(gfrmMDIMain.Handle)
                                End If
                            End If
                        Else
                            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> Nothing Then
                                Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                            Else
                                Putfocus(gfrmMDIMain.Handle)
                            End If
                        End If

                    End If
                ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
                    ' Ctrl+Tab hands focus to the order form's parent through the main MDI form.
                    gfrmMDIMain.setFocusToOrdFormParent()
                ElseIf e.Alt Then
                    ' Any Alt combination keeps focus on this control.
                    Me.Focus()
                ElseIf (Not e.Shift) AndAlso (Not txtUserReason.Focused) Then
                    ' KeyData is compared whole, so these keys switch the side only when pressed
                    ' without modifiers.
                    If e.KeyData = Keys.Add Or e.KeyData = Keys.F1 Then
                        ' This step requires the control to be nested at least two levels deep,
                        ' because the grandparent's caption is set.
                        Me.Parent.Parent.Text = "Order Entry"
                        mobjOrderEntry.BuySellIndicator = BUY.ToUpper
                        mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired
                        ' The order is added again with the new side, then price and quantity are
                        ' reapplied and focus is placed on the input control.
                        Me.AddOrder(Me.mobjOrderEntry, "", False)
                        setPriceNQty(mobjOrderEntry)
                        setFocusOnControl()
                    ElseIf e.KeyData = Keys.Subtract Or e.KeyData = Keys.F2 Then
                        Me.Parent.Parent.Text = "Order Entry"
                        mobjOrderEntry.BuySellIndicator = SELL.ToUpper
                        mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired
                        Me.AddOrder(Me.mobjOrderEntry, "", False)
                        setPriceNQty(mobjOrderEntry)
                        setFocusOnControl()
                    Else
                        ' All other keys go to the main form's key handler, so application
                        ' shortcuts still work while this control has focus.
                        gfrmMDIMain.frmMDI_KeyDown(sender, e)
                    End If
                End If
            End If
        End SyncLock
    End Sub


#End Region

#Region "Private Functions"

    ''' <summary>
    ''' An empty order type in Add or Arbitrage mode gives the full list, with OCO and block deal
    ''' for ZALVITRO only. A non-empty type outside Modify leaves the list empty.
    ''' </summary>
    Private Sub FillBookType(Optional ByVal lstrOrdertype As String = "")

        ' Clearing the list also clears the selection, which is why the exchange handler reselects
        ' the first entry afterwards.
        cboBookType.Items.Clear()
        'Added below If Condition for Handling blank LastTradedOrderType
        If lstrOrdertype.Trim = "" AndAlso (mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage) Then
            With cboBookType
                .Items.Add(ORDER_TYPE_LIMIT)
                .Items.Add(ORDER_TYPE_MKT)
                .Items.Add(ORDER_TYPE_SL)
                .Items.Add(ORDER_TYPE_SLM)
                ' The exchange name is compared in upper case, so a difference in case still
                ' offers OCO and block deal.
                If cboExchange.Text.ToUpper = EX_ZALVITRO.ToUpper Then
                    .Items.Add(ORDER_TYPE_OCO)
                    .Items.Add(ORDER_TYPE_BLOCKDEAL)
                End If
            End With
        ElseIf mobjOrderEntry.Mode = MODES.Edit Then
            ' On ZALVITRO a modify offers only types reachable from the existing one. An unrecognised
            ' type leaves the list empty.
            If cboExchange.Text.ToUpper = EX_ZALVITRO.ToUpper Then
                ' A block deal is recognised either by its constant or by the text BLOCK DEAL in
                ' any case, and can only stay a block deal.
                If lstrOrdertype.Trim = ORDER_TYPE_BLOCKDEAL OrElse lstrOrdertype.Trim.ToUpper = "BLOCK DEAL" Then
                    cboBookType.Items.Add(ORDER_TYPE_BLOCKDEAL)
                ElseIf lstrOrdertype.Trim = ORDER_TYPE_SL OrElse lstrOrdertype.Trim = ORDER_TYPE_SLM Then
                    ' A stop-loss order can move between both stop-loss types and the two plain
                    ' types.
                    cboBookType.Items.Add(ORDER_TYPE_SL)
                    cboBookType.Items.Add(ORDER_TYPE_SLM)
                    cboBookType.Items.Add(ORDER_TYPE_LIMIT)
                    cboBookType.Items.Add(ORDER_TYPE_MKT)
                ElseIf lstrOrdertype.Trim = ORDER_TYPE_OCO Then
                    cboBookType.Items.Add(ORDER_TYPE_OCO)
                ElseIf lstrOrdertype.Trim = ORDER_TYPE_LIMIT Then
                    ' A limit order can become only a limit or a market order.
                    cboBookType.Items.Add(ORDER_TYPE_LIMIT)
                    cboBookType.Items.Add(ORDER_TYPE_MKT)
                End If

            Else
                ' Exchanges other than ZALVITRO allow all four basic types when modifying.
                With cboBookType
                    ' The list matches the Add list without OCO and block deal, and it does not
                    ' depend on the existing order type.
                    .Items.Add(ORDER_TYPE_LIMIT)
                    .Items.Add(ORDER_TYPE_MKT)
                    .Items.Add(ORDER_TYPE_SL)
                    .Items.Add(ORDER_TYPE_SLM)
                End With
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
