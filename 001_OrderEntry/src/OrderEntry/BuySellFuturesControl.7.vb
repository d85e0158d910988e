' Drives the futures order-entry panel: the retention combo decides whether a day count or a
' good-till date is entered and bounds the date picker by today, the contract expiry and the
' exchange. The save buttons and keyboard shortcuts all end in SaveOrder, or raise
' SaveArbitrageOrder in arbitrage mode, under the shared mobjLockObject. Keyboard saves are also
' throttled by mobjLastOrderTimeStamp against gintOrderDelayTime. SetKeyDownControl attaches
' ControlKeyDown to every nested control. ValidateOrder copies the control values into
' mobjOrderEntry, validates them and focuses the failing field through the mobjControls table that
' MapControlToProperties fills, so that table must be filled first.
Imports System.ComponentModel

Imports Constants.General
Imports Constants.OrderConstants
Imports Infrastructure

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    'Order entry object, also used for save order management when used for sq,ro,bo

    'For Order Timestamping


    Private Sub cboGoodTillCancel_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRetensionStatus.SelectedValueChanged
        ' Any exception here is only logged, so a malformed ExpiryDate or GoodTillDate string
        ' leaves the controls part-updated instead of stopping the form.
        Try
            ' Despite its name, this holds the good-till date decoded from the saved order in edit
            ' mode.
            Dim intmonth As Date
            ' For EX_NCDEX_VALUE, disclosed volume is re-enabled on every retention change, so the
            ' disabling done by an earlier IOC choice does not persist.
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE Then
                txtDisclosedVolume.Enabled = True
            End If
            ' An empty retention clears and locks the day-count box and hides the date picker.
            If cboRetensionStatus.Text = "" Then
                txtGTD.Text = ""
                txtGTD.Enabled = False
                txtGTD.Visible = True
                dtpGoodTillDate.Visible = False
            ElseIf cboRetensionStatus.Text = GOOD_TILL_DAYS Then
                txtGTD.Enabled = True
                txtGTD.Visible = True
                dtpGoodTillDate.Visible = False
                dtpGoodTillDate.Enabled = False

            ElseIf cboRetensionStatus.Text.Trim.ToUpper = RETENTION_GTD.ToUpper Then
                txtGTD.Enabled = False
                txtGTD.Visible = False
                dtpGoodTillDate.Visible = True
                dtpGoodTillDate.Enabled = True
                ' In edit mode, switching from another retention to GTD makes tomorrow the
                ' earliest date. 864000000000 ticks is one day (10,000,000 ticks per second times
                ' 86,400 seconds). An order that was already GTD keeps today as a valid minimum.
                If mobjOrderEntry.Mode = MODES.Edit Then

                    If Not mobjOrderEntry.GoodTillCancel.Trim.ToUpper = cboRetensionStatus.Text.Trim.ToUpper Then
                        dtpGoodTillDate.MinDate = New Date(System.DateTime.Today.Ticks + 864000000000L)
                    Else
                        dtpGoodTillDate.MinDate = New Date(System.DateTime.Today.Ticks)
                    End If

                Else 'For Modify button order entry 
                    ' Orders that are not in edit mode may choose today.
                    dtpGoodTillDate.MinDate = New Date(System.DateTime.Today.Ticks)
                End If
                'NCDEX issue fix
                If Not String.IsNullOrWhiteSpace(mobjOrderEntry.ExpiryDate) Then
                    ' When the minimum is on or before expiry, the maximum is the expiry. For
                    ' EX_NCDEX_VALUE it is capped at today plus six days. With today as day 0 and
                    ' expiry on day 4, DateDiff(day 6, day 4) is -2, so MaxDate is the expiry;
                    ' with expiry on day 20 the difference is 14, so MaxDate is day 6.
                    If dtpGoodTillDate.MinDate <= Date.Parse(mobjOrderEntry.ExpiryDate) Then
                        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE Then
                            If DateDiff(DateInterval.Day, Date.Today.AddDays(6), CDate(mobjOrderEntry.ExpiryDate)) <= 0 Then
                                dtpGoodTillDate.MaxDate = Date.Parse(mobjOrderEntry.ExpiryDate)
                            Else
                                dtpGoodTillDate.MaxDate = System.DateTime.Today.AddDays(6)
                            End If
                        Else
                            dtpGoodTillDate.MaxDate = Date.Parse(mobjOrderEntry.ExpiryDate)
                        End If
                    Else
                        ' When the minimum is already past expiry, the minimum is pulled back to
                        ' the expiry date. EX_NCDEX_VALUE then still allows up to today plus six
                        ' days.
                        dtpGoodTillDate.MinDate = Date.Parse(mobjOrderEntry.ExpiryDate)
                        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE Then
                            dtpGoodTillDate.MaxDate = System.DateTime.Today.AddDays(6)
                        Else
                            dtpGoodTillDate.MaxDate = Date.Parse(mobjOrderEntry.ExpiryDate)
                        End If
                    End If

                End If
                ' End NCDEX issue fix

                If mobjOrderEntry.Mode = MODES.Edit Then

                    ' Saved GoodTillDate values are seconds counted from this base date; the next
                    ' check switches the base for MCX and DGCX.
                    Dim strWeEndDate As String = "1980-01-01"

                    'Let the min date initially be set to  1980-01-01 00:00:00 ,Bcoz 
                    'For MCX theY2K38 Effect(UNIX) values can reach upto 1970-01-01 00:00:00
                    '.i.e fwd by 1970 - 1980 years ie minus around 10 years. 

                    If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_DGCX_VALUE Then 'Changes for WE end date
                        strWeEndDate = "1970-01-01"
                    End If
                    ' A blank GoodTillDate counts as zero seconds and decodes to the base date
                    ' itself.
                    If mobjOrderEntry.GoodTillDate.Trim = "" Then
                        mobjOrderEntry.GoodTillDate = 0
                    End If

                    ' The stored seconds are added to the base, so 86400 decodes to one day after
                    ' the base date.
                    intmonth = DateAdd(DateInterval.Second, (Double.Parse(mobjOrderEntry.GoodTillDate)), Date.Parse(strWeEndDate))

                    ' The value is assigned only inside MinDate..MaxDate, because a DateTimePicker
                    ' value outside its range raises an exception; otherwise the picker keeps its
                    ' current value.
                    If intmonth >= dtpGoodTillDate.MinDate AndAlso intmonth <= dtpGoodTillDate.MaxDate Then dtpGoodTillDate.Value = intmonth
                End If
            ElseIf cboRetensionStatus.Text = GOOD_TILL_CANCEL Then
                txtGTD.Text = ""
                txtGTD.Enabled = False
                txtGTD.Visible = True
                dtpGoodTillDate.Visible = False
                dtpGoodTillDate.Enabled = False
            ElseIf cboRetensionStatus.Text.Trim().ToUpper() = GOOD_FOR_DAY.ToUpper() Then
                txtGTD.Text = ""
                txtGTD.Enabled = False
                txtGTD.Visible = True
                dtpGoodTillDate.Enabled = False
                dtpGoodTillDate.Visible = False
            ElseIf cboRetensionStatus.Text.Trim().ToUpper() = PARAMORDERIOC Then
                txtGTD.Text = ""
                txtGTD.Enabled = False
                txtGTD.Visible = True
                dtpGoodTillDate.Enabled = False
                dtpGoodTillDate.Visible = False
                txtDisclosedVolume.Text = ""
                If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE Then
                    txtDisclosedVolume.Text = ""
                    txtDisclosedVolume.Enabled = False
                End If
            Else
                txtGTD.Text = ""
                txtGTD.Enabled = False
                txtGTD.Visible = True
                dtpGoodTillDate.Enabled = False
                dtpGoodTillDate.Visible = False
            End If
            ' For MCX and DGCX, disclosed volume follows the retention: IOC disables and clears
            ' it, and any other choice enables it.
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_DGCX_VALUE Then
                If cboRetensionStatus.Text.Trim.ToUpper = PARAMORDERIOC.Trim.ToUpper Then
                    txtDisclosedVolume.Enabled = False
                    txtDisclosedVolume.Text = ""
                ElseIf gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE AndAlso gobjUtilityEMS.GetMarketId(cboMarket.Text) = MKT_DERIVATIVE_VALUE Then
                Else
                    txtDisclosedVolume.Enabled = True
                End If
            End If
        Catch ex As Exception
            ' The log prefix is only text; nothing else reads it.
            Logger.WriteLog("CBORETENSION:SElectedvaluechanged: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' In arbitrage mode the save goes to the event subscriber with Keys.Enter. Button clicks are
    ''' never throttled by mobjLastOrderTimeStamp, unlike keyboard saves.
    ''' </summary>
    Private Sub btnSaveOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOrder.Click
        'Keeps the order entry object used for save order management when used for sq,ro,bo
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent SaveArbitrageOrder(Keys.Enter)
        Else
            ' The same lock guards ControlKeyDown and the modify button, so a click and a key
            ' press cannot run SaveOrder at the same time.
            SyncLock mobjLockObject
                'Moved inside lock
                Logger.WriteLog("Before save Order : " & Date.Now.ToString)
                SaveOrder()
                Logger.WriteLog("After save Order : " & Date.Now.ToString)
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' The modify button has no arbitrage branch; it always calls SaveOrder under the shared lock.
    ''' </summary>
    Private Sub btnSaveModifiedOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.Click
        SyncLock mobjLockObject
            'Moved inside lock
            Logger.WriteLog("Before savemodify Order : " & Date.Now.ToString)
            SaveOrder()
            Logger.WriteLog("After savemodify Order : " & Date.Now.ToString)
        End SyncLock
    End Sub


    ''' <summary>
    ''' Description : Handling ControlKeyDown Event for controls
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)
        ' Recursion reaches every child control, so the shortcuts work wherever focus sits.
        ' Calling this twice on the same collection would attach the handler twice and run each
        ' key twice.
        For Each objControl As Control In pobjControls
            AddHandler objControl.KeyDown, AddressOf ControlKeyDown
            If objControl.Controls.Count > 0 Then
                SetKeyDownControl(objControl.Controls)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Description : Control Key Down Method for handling Key Commands
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' All key handling, including the popup focus changes below, runs under the save lock.
        SyncLock mobjLockObject

            If e.Handled = False Then
                Dim blnEnterModifysave As Boolean = False
                Dim blnChkSaveModifyEnter As Boolean = False

                ' When the ControlOnOrderEntry setting is true, the Ctrl key confirms an order
                ' waiting in SendForConfirmation state. A blank setting leaves it false.
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim()) Then
                    blnEnterModifysave = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim())
                End If


                ' When the CustomOrdKeys setting is true, the Enter/Ctrl pair is replaced by the
                ' key names stored in OrdKey1 and OrdKey2.
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim()) Then
                    blnChkSaveModifyEnter = CBool(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.CustomOrdKeys).Trim())
                End If

                If blnChkSaveModifyEnter = False Then
                    ' Enter acts only in ValidationRequired state. Ctrl acts only in
                    ' SendForConfirmation state and only when ControlOnOrderEntry is true.
                    If (e.KeyCode = Keys.Enter AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired) OrElse (e.KeyCode = Keys.ControlKey AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso blnEnterModifysave) Then
                        Logger.WriteLog(mobjLastOrderTimeStamp.ElapsedMilliseconds)
                        ' A key-triggered save goes ahead only when more than gintOrderDelayTime
                        ' ms have passed since the last one. With a delay of 500 and 300 ms
                        ' elapsed, the press is logged and dropped; the stopwatch is restarted
                        ' only on accepted presses.
                        If mobjLastOrderTimeStamp.ElapsedMilliseconds > gintOrderDelayTime Then
                            mobjLastOrderTimeStamp.Reset()
                            mobjLastOrderTimeStamp.Restart()

                            If mobjOrderEntry.Mode = MODES.Arbitrage Then
                                RaiseEvent SaveArbitrageOrder(e.KeyCode)
                            Else
                                Logger.WriteLog("Order placed from ControlKeyDown CTrl+Enter Current key " & CType(e.KeyData, Integer) & " at " & DateTime.Now & ":" & DateTime.Now.Millisecond)
                                SaveOrder()
                            End If
                        Else
                            Logger.WriteLog("Skipping Order Entry Key Press as the Order came before " & gintOrderDelayTime & "  MilliSeconds")
                        End If
                        ' Handled is set even for a throttled press; the rest of this method still
                        ' runs for the same key.
                        e.Handled = True
                    End If
                Else

                    ' These names are compared with KeyCode.ToString(), so they must match enum
                    ' names such as "Space" or "F12".
                    Dim strModifyEvent As String = ""
                    Dim strSaveEvent As String = ""

                    'Case Space and Control Key or Shift and Key Etc
                    If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()) Then
                        strSaveEvent = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey2).Trim()
                    End If

                    If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey1).Trim()) Then
                        strModifyEvent = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrdKey1).Trim()
                    End If

                    ' Both keys must be configured; if either is blank, custom mode ignores every
                    ' save key.
                    If (strModifyEvent.Trim().Length > 0 AndAlso strSaveEvent.Trim().Length > 0) Then

                        ' OrdKey1 acts in ValidationRequired state and OrdKey2 in
                        ' SendForConfirmation state, which mirrors Enter and Ctrl in the default
                        ' mode.
                        If ((e.KeyCode.ToString() = strModifyEvent AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired) OrElse (e.KeyCode.ToString() = strSaveEvent AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation)) Then
                            Logger.WriteLog(mobjLastOrderTimeStamp.ElapsedMilliseconds)
                            If mobjLastOrderTimeStamp.ElapsedMilliseconds > gintOrderDelayTime Then
                                mobjLastOrderTimeStamp.Reset()
                                mobjLastOrderTimeStamp.Restart()
                                If mobjOrderEntry.Mode = MODES.Arbitrage Then
                                    RaiseEvent SaveArbitrageOrder(e.KeyCode)
                                Else
                                    SaveOrder()
                                End If
                            Else
                                Logger.WriteLog("Skipping Order Entry Key Press as the Order came before " & gintOrderDelayTime & "  MilliSeconds")
                            End If
                            e.Handled = True
                        End If
                    End If

                End If
                ' Delete does nothing here, because only Escape is acted on. Escape hides the
                ' parent panel and gives focus back in this order: the active popup if it is one
                ' of the three named forms and visible, then the visible active MDI child, then
                ' the MDI main window. When gblnFocusMWfrmBks is true, the popup step is skipped.
                If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
                    If e.KeyCode = Keys.Escape Then
                        If Me.Parent IsNot Nothing Then
                            Me.Parent.Visible = False
                        End If
                        If gfrmPopupWinColl IsNot Nothing AndAlso gblnFocusMWfrmBks = False Then
                            If ((gstrActivePopupWin = "frmListOrders") OrElse (gstrActivePopupWin = "frmMarketByPrice") OrElse (gstrActivePopupWin = "frmCombinedMBP")) Then
                                Dim objForm As Form
                                Dim ptr As IntPtr

                                objForm = CType(gfrmPopupWinColl.Item(gstrActivePopupWin), GUI.cmpForm)

                                If objForm IsNot Nothing Then
                                    If objForm.Visible AndAlso objForm.Handle <> IntPtr.Zero Then
                                        ptr = objForm.Handle
                                        Putfocus(ptr.ToInt64)
                                    ElseIf gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                        ptr = gfrmMDIMain.ActiveMdiChild.Handle
                                        Putfocus(ptr.ToInt64)
                                    Else
                                        Putfocus(gfrmMDIMain.Handle)
                                    End If
                                ElseIf gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                    ptr = gfrmMDIMain.ActiveMdiChild.Handle
                                    Putfocus(ptr.ToInt64)
                                Else
                                    Putfocus(gfrmMDIMain.Handle)
                                End If
                            Else
                                If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                    Dim ptr As IntPtr = gfrmMDIMain.ActiveMdiChild.Handle
                                    Putfocus(ptr.ToInt64)
                                Else
                                    Putfocus(gfrmMDIMain.Handle)
                                End If
                            End If

                        Else
                            If gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                Dim ptr As IntPtr = gfrmMDIMain.ActiveMdiChild.Handle
                                Putfocus(ptr.ToInt64)
                            Else
                                Putfocus(gfrmMDIMain.Handle)
                            End If
                        End If
                    End If

                    ' ''KeyBoard shortcut keys as a Hot key added to new order.
                ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
                    gfrmMDIMain.setFocusToOrdFormParent()

                ElseIf e.Alt Then
                    Me.Focus()

                ElseIf Not e.Shift AndAlso Not txtUserRemarks.Focused Then
                    If e.KeyData = Keys.Add Or e.KeyData = Keys.F1 Then
                        mobjOrderEntry.BuySellIndicator = BUY.ToUpper()
                        mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired
                        Me.Parent.Parent.Text = "Order Entry"
                        ' Price is reset to zero before AddOrder repopulates the panel, so the
                        ' previous order's price does not carry over.
                        mobjOrderEntry.Price = 0
                        AddOrder(mobjOrderEntry, "", False)
                        setFocusOnControl()
                    ElseIf e.KeyData = Keys.Subtract Or e.KeyData = Keys.F2 Then
                        mobjOrderEntry.BuySellIndicator = SELL.ToUpper()
                        mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired
                        Me.Parent.Parent.Text = "Order Entry"
                        mobjOrderEntry.Price = 0
                        AddOrder(mobjOrderEntry, "", False)
                        setFocusOnControl()

                    Else
                        ' Every other key is passed to the MDI main window's key handler.
                        gfrmMDIMain.frmMDI_KeyDown(sender, e)
                    End If

                End If
            End If
        End SyncLock
    End Sub


    ''' <summary>
    ''' Description: Changes on account of Mapping controls to properties wrt to Order save and modify feature
    ''' </summary>
    Private Sub MapControlToProperties()
        ' Maps enumOrderEntryControls indices to controls so ValidateOrder can focus the field
        ' that failed. Market and Symbol share ctlContractSelector, ClientId and ProClient share
        ' cboProClient, and GoodTillDate maps to the retention combo.
        mobjControls(enumOrderEntryControls.Exchange) = cboExchange
        mobjControls(enumOrderEntryControls.Market) = ctlContractSelector
        mobjControls(enumOrderEntryControls.Symbol) = ctlContractSelector
        mobjControls(enumOrderEntryControls.Volume) = txtVolume
        mobjControls(enumOrderEntryControls.Price) = txtPrice
        mobjControls(enumOrderEntryControls.StopLoss) = txtTriggerPrice
        mobjControls(enumOrderEntryControls.BackOfficeId) = ctlBackOfficeId
        mobjControls(enumOrderEntryControls.ClientId) = cboProClient
        mobjControls(enumOrderEntryControls.CPCode) = cboCPCode
        mobjControls(enumOrderEntryControls.GoodTillDate) = cboRetensionStatus
        mobjControls(enumOrderEntryControls.GoodTillDays) = txtGTD
        mobjControls(enumOrderEntryControls.ProClient) = cboProClient
        mobjControls(enumOrderEntryControls.BookType) = cboBookType
        mobjControls(enumOrderEntryControls.DisclosedVolume) = txtDisclosedVolume
        mobjControls(enumOrderEntryControls.PercentProtection) = txtProcPerc
    End Sub
    ''' <summary>
    ''' Description :Validate Order before Save/Modify 
    ''' </summary>
    Public Function ValidateOrder() As Boolean
        Dim blnReturn As Boolean
        Dim strMessage As String = ""
        Dim index As Integer = 0
        'Code to set control data to order object
        SetValuesFromControl()
        ' strMessage and index are filled by the call. Index 0 means the problem is not tied to a
        ' specific control.
        blnReturn = mobjOrderEntry.ValidateOrder(strMessage, index, False, False, True)
        If strMessage IsNot Nothing AndAlso strMessage.Length > 0 Then
            ' General messages (index 0) use a warning icon; messages tied to a field use an
            ' information icon.
            If index = 0 Then
                CommonDialog.MyMessage.Show(strMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogIcons.Warning)
            Else
                CommonDialog.MyMessage.Show(strMessage, gstrMyTitle, gstrMyTitle, CommonDialog.CustomDialogIcons.Information)
            End If

        End If

        ' Focus moves only when the index points to a control mapped by MapControlToProperties.
        If index > 0 Then
            If mobjControls IsNot Nothing AndAlso mobjControls.Length > 0 Then
                If Not mobjControls(index) Is Nothing Then
                    CType(mobjControls(index), Control).Focus()
                End If
            End If
        End If

        ' The validation result is returned whether or not a message was shown.
        Return blnReturn
    End Function
End Class
End Namespace
