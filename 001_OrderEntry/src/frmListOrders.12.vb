' Helpers of the order list form that map order-type text to type ids, send an order-modification
' message over the interactive socket, handle its keys, close and button state, and fill the
' parameter arrays for order and trade book queries. The name arrays set by SetNameParameters and
' the value arrays filled by SetOrderBookValues share index positions, so slot i of a name array
' labels slot i of its value array. SetValueParametersFromControl reads the search control and
' combos, then calls SetOrderBookValues and, for a combined book, SetTradeBookValues. Closing
' never disposes the form: it hides it, so Escape, Delete and F5 act on a form instance that is
' reused.
Imports System.ComponentModel
Imports System.Text
Imports Constants

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Private Methods"

    ''' <summary>
    ''' Matching uses the trimmed, upper-cased input against upper-cased constants, and the first
    ''' matching Case wins. For example " normal " becomes "NORMAL", matches the local NORMAL text
    ''' and yields the limit value.
    ''' </summary>
    Private Shared Function GetOrderTypeId(ByVal pstrOrderType As String) As String
        Dim lstrTypeId As String

        ' This text is already upper case, so it matches any casing of "normal" once the input is
        ' upper-cased.
        Dim gstrOrdTypeNormal As String = "NORMAL"

        Dim gstrOrdTypeSL As String = "SL"


        Try

            '' Case OrderTypeRevalue not considered for Enter Order / Multi Leg.

            Select Case pstrOrderType.Trim().ToUpper

                Case Constants.General.ORDER_TYPE_LIMIT.ToUpper
                    lstrTypeId = Constants.General.ORDER_TYPE_LIMIT_VALUE

                Case Constants.General.ORDER_TYPE_MKT.ToUpper
                    lstrTypeId = Constants.General.ORDER_TYPE_MKT_VALUE

                Case Constants.General.RETEN_IOC.ToUpper
                    lstrTypeId = Constants.General.RETEN_IOC_VALUE

                Case Constants.General.ORDER_TYPE_STOPLOSS_CONV.ToUpper
                    lstrTypeId = Constants.General.ORDER_TYPE_STOPLOSS_CON_VALUE

                Case Constants.General.ORDER_TYPE_STOPLOSS_NONCONV.ToUpper
                    lstrTypeId = Constants.General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE

                Case Constants.General.ORDER_TYPE_LIMIT.ToUpper
                    lstrTypeId = "1"

                ' SL and SLM both map to the literal "3", so a returned id of "3" cannot tell the
                ' two apart.
                Case Constants.General.ORDER_TYPE_SL.ToUpper
                    lstrTypeId = "3"

                Case Constants.General.ORDER_TYPE_SLM.ToUpper
                    lstrTypeId = "3"

                Case gstrOrdTypeNormal
                    lstrTypeId = Constants.General.ORDER_TYPE_LIMIT_VALUE

                Case Constants.General.ORDER_TYPE_RollOver.ToUpper
                    lstrTypeId = Constants.General.ORDER_TYPE_RollOver_VALUE

                Case Constants.General.ORDER_TYPE_OCO.ToUpper
                    lstrTypeId = Constants.General.ORDER_TYPE_OCO_VALUE

                ' An unmatched type comes back exactly as passed, with no trimming or
                ' upper-casing, so " xyz" is returned with its leading space.
                Case Else
                    lstrTypeId = pstrOrderType
            End Select

            Return lstrTypeId
        Catch ex As Exception
            ' Any exception returns the input unchanged. A Nothing input fails at Trim and so
            ' comes back as Nothing.
            Return pstrOrderType
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the message was handed to the socket. Empty remarks, the over-TCP
    ''' flag being off, a missing or disconnected socket, or any exception all give False. Nothing
    ''' is queued for a later retry, so the caller must act on False.
    ''' </summary>
    Private Function sentModifyOrdOverTcp(ByVal pstrRemarks As String, ByVal pstrNode As String, _
                                           ByVal pstrPrice As String, ByVal pstrExch As String, _
                                           ByVal pstrMkt As String) As Boolean
        '        Order Modification Operations

        'Consider the TCP(.NET)(TCP CLIENT) sends below packet to TCP( C)(TCP SERVER ) in
        'communcation between two server

        '    34=MSG|
        '    92=0A|
        '    921A =NSEFO|
        '    921B =NSEFO|
        '    921C =ORD|
        '    92=08|
        '     919=56.63|
        '     2125= | 2226=0||3045=INET|4760=45,|19,48|6500015|571|9|NEAT_001|5|121110100001153|1017#

        '    Where:
        '    92- ORG_MSG_DET
        '    TYPE and Value:
        '    0A - Order Modification

        '    921A- ORG_MSG_DET_EXCH_CODE
        '    Primary exchange code of forwarded message

        '    921B- ORG_MSG_DET_SEC_EXCH
        '    Secondary exchange code of forwarded message

        '    921C- ORG_MSG_DET_TYPE
        '    Primary message type of forwarded message

        '    921D- ORG_MSG_DET_SEC_TYPE
        '    Secondary message type of forwarded message

        '    2126- ORD_TOTAL_QTY
        '    Total Quantity

        '    4636- ORD_QTY_DISCL
        '    Disclosed Quantity

        '    2129- ORD_PENDING_QTY
        '    Pending Quantity

        '    Preceeding code explains the command, the command coming from Infra

        'Also it sends below values or string to that socket of specified tags from values collected from InstrmentBase.
        '    3045=INET|4760=45,|19,48|6500015|571|9|NEAT_001|5|121110100001153|1017#
        Try
            ' Empty or Nothing remarks stop the method before any message is built.
            If String.IsNullOrEmpty(pstrRemarks) Then Return False

            Dim sbOrdTcpMsg As New StringBuilder
            ' The append order fixes the message layout. Only the user id, the remarks and the
            ' closing "|||" get separators added here; every other delimiter depends on the text
            ' held in the mstrHeader and mstrValue members.
            sbOrdTcpMsg.Append(mstrHeader04Mod)
            sbOrdTcpMsg.Append(mstrHeader58)

            sbOrdTcpMsg.Append(mstrHeader921A)
            ' Exchange and market are joined with no separator after the 921A header. For exchange
            ' "AB" and market "C" the text is "ABC", while 921B below gets the exchange alone.
            sbOrdTcpMsg.Append(pstrExch)
            sbOrdTcpMsg.Append(pstrMkt)
            sbOrdTcpMsg.Append(mstrHeader921B)
            sbOrdTcpMsg.Append(pstrExch)
            sbOrdTcpMsg.Append(mstrHeader921C)
            ''
            sbOrdTcpMsg.Append(mstrValue08Mod)

            sbOrdTcpMsg.Append(mstrValue919)
            ' The price is inserted as the caller's string, with no formatting or checking here.
            sbOrdTcpMsg.Append(pstrPrice)

            sbOrdTcpMsg.Append(mstrValue2125)
            '' 2629 = PENDING ORDER QUANTITY
            sbOrdTcpMsg.Append("0" + mstrValue2629)
            '                3045=INET
            sbOrdTcpMsg.Append(mstrValue3045)
            '                 UserId
            sbOrdTcpMsg.Append(modMDI.gobjUtilityLoginDetails.UserId & "|")
            '                4760=45,
            sbOrdTcpMsg.Append(mstrValue4760)
            '                19,48  Remarks
            sbOrdTcpMsg.Append(pstrRemarks + "|")
            '                65=ModifyExchange | tag to sent node
            sbOrdTcpMsg.Append(mstrValue65)

            ' The message ends with three pipes and then the login key, with no delimiter after
            ' the key.
            sbOrdTcpMsg.Append("|||")
            sbOrdTcpMsg.Append(modMDI.gobjUtilityLoginDetails.LoginKeyValue)
            '                Only if  "1" in authenticated for transaction
            If gblnOrdOverTCP AndAlso gobjInteractiveSocket IsNot Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                '               Send command to Infra

                gobjInteractiveSocket.send(sbOrdTcpMsg.ToString, True)
                ' The log line is written only after send returns, with a timestamp carrying five
                ' fractional-second digits.
                Infrastructure.Logger.WriteLog("Mod Order Sent Frm EXE : Price " + pstrPrice + " " + Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                sbOrdTcpMsg.Length = 0
                Return True
            Else
                ' When the socket path is not taken, False is returned without a log entry.
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Escape and Delete mark the order book inactive. Any other key except an arrow marks it
    ''' active and records this form's name as the active popup.
    ''' </summary>
    Private Sub frmListOrders_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Dim mHandle As IntPtr
        ' Delete enters this branch too, but the inner block needs Escape. So Delete only clears
        ' the active flag and is marked handled.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            gblnIsOrdBkActive = False
            ' Escape acts only when SetMultiFrmOnwer is Nothing.
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then

                ' When books are not frozen, the form leaves the switch list and Close runs, which
                ' the Closing handler turns into a hide. When frozen, the form stays open and
                ' focus moves to the next popup.
                If Not gblnFreezeOrderKeyBooks Then
                    gfrmSwitchPopupWinColl.Remove(Me)
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
                ' When gblnFocusMWfrmBks is off, a popup shift happens here only in the unfrozen
                ' case, since the frozen case already shifted above. Otherwise focus goes to the
                ' visible active MDI child with a handle, or else to the main MDI form.
                If Not gblnFocusMWfrmBks Then
                    If Not gblnFreezeOrderKeyBooks Then ShiftBetweenPopupWindows(True)
                ElseIf gfrmMDIMain.ActiveMdiChild IsNot Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso gfrmMDIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                    mHandle = gfrmMDIMain.ActiveMdiChild.Handle
                    Putfocus(mHandle)
                Else
                    Putfocus(gfrmMDIMain.Handle)
                End If
            End If
            e.Handled = True
        Else
            ' Arrow keys are left out so that moving through the list does not change the
            ' active-popup bookkeeping.
            If Not (e.KeyCode = System.Windows.Forms.Keys.Up _
                OrElse e.KeyCode = System.Windows.Forms.Keys.Down _
                OrElse e.KeyCode = System.Windows.Forms.Keys.Left _
                OrElse e.KeyCode = System.Windows.Forms.Keys.Right) Then
                gblnIsOrdBkActive = True
                gstrActivePopupWin = "frmListOrders"
            End If
            ' Ctrl+Tab is tested first, so it switches popups and never reaches the key-map
            ' forward at the end.
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                ShiftBetweenPopupWindows(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' mblnDockpnlstate is read after ShowHideSearchPnl returns. In both cases focus
                ' ends on the search control's exchange field, and the form is activated first
                ' when the state is off.
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
                If mblnDockpnlstate Then
                    ctlSearchControl.setFocusOnExchange()
                Else
                    Me.Activate()
                    ctlSearchControl.setFocusOnExchange()
                End If
                e.Handled = True
            ElseIf (e.Modifiers = System.Windows.Forms.Keys.Control) AndAlso (e.KeyCode = System.Windows.Forms.Keys.F) Then
                ' The ItemsChanged handler is added only when filtering turns on and removed when
                ' it turns off. The subscription therefore follows the Filtered state, and
                ' repeated presses never attach it twice.
                ctlInheritedList.BeginUpdate()
                If Not (ctlInheritedList.Filtered) Then
                    ctlInheritedList.Filtered = True
                    ctlInheritedList.setTimeOut = glintFilterTimeout
                    AddHandler ctlInheritedList.ItemsChanged, AddressOf Me.ListItemsChangedAfterFiltering
                Else
                    ctlInheritedList.Filtered = False
                    RemoveHandler ctlInheritedList.ItemsChanged, AddressOf Me.ListItemsChangedAfterFiltering
                End If
                ctlInheritedList.EndUpdate()
                ctlInheritedList.Invalidate(True)
                If ctlInheritedList.Filtered Then
                    ' The raw window message goes to handleForTab only right after filtering has
                    ' been turned on.
                    SendMessageW(ctlInheritedList.handleForTab, &H1217, 0, 0)
                End If
            ElseIf Not (e.Alt AndAlso e.KeyCode = System.Windows.Forms.Keys.Menu OrElse (e.Shift OrElse e.Control)) Then
                gfrmMDIMain.CallKeyMappedFunction(e, Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The body runs under a lock on the list, so other code that locks the list cannot interleave
    ''' with the hide and filter reset.
    ''' </summary>
    Private Sub frmListOrders_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        SyncLock ctlInheritedList
            gfrmSwitchPopupWinColl.Remove(Me)
            ' Clearing mblnDockpnlstate means the next F5 after the form is shown again starts
            ' from the panel-off state.
            mblnDockpnlstate = False
            ' Cancelling the close and hiding keeps this form alive so it can be shown again
            ' later; the window is taken out of the popup switch list, never disposed here.
            e.Cancel = True
            Me.Hide()
            ' Column filtering is reset at once, and a second reset is queued below.
            ctlInheritedList.ResetColumnFiltering()
            ' BeginInvoke queues ResetColumnFilter on the list's thread, so it runs after this
            ' handler returns and outside the lock.
            ctlInheritedList.BeginInvoke(New MethodInvoker(AddressOf ResetColumnFilter))
            ShiftBetweenPopupWindowsOnEscape(True)
        End SyncLock
    End Sub


    ''' <summary>
    ''' Called off the UI thread, the method posts itself through BeginInvoke and returns before the
    ''' buttons change. On the UI thread it sets all four buttons to the same state.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            Dim del As New del_EnabledDisable(AddressOf EnabledDisable)
            Me.BeginInvoke(del, pblnEnabled)
        Else
            Me.btnDelete.Enabled = pblnEnabled
            Me.btnDeleteAll.Enabled = pblnEnabled
            Me.cmdFind.Enabled = pblnEnabled
            Me.btnEditorder.Enabled = pblnEnabled
        End If
    End Sub

    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
        ' The first status entry becomes the selection, and SetOrderBookValues later reads it
        ' through mStrStatus.
        cboStatus.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns True if any one of the four buttons is disabled, so a partial disable counts as
    ''' disabled. The non-short-circuit Or reads every button.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If Not btnDelete.Enabled Or Not btnDeleteAll.Enabled Or (Not cmdFind.Enabled) Or (Not btnEditorder.Enabled) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' The index layouts differ between the two books: token is 15 for orders and 14 for trades,
    ''' expiry 16 and 15, order number 17 and 16, strike 20 and 18. Value code must use the matching
    ''' slot for its book. Order slots 0 to 25 are all named, while trade slot 17 is left unset
    ''' here.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(15) = SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = SearchConstants.PARAMMARKET
        mstrNameParameters(4) = SearchConstants.PARAMSERIES
        mstrNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(7) = SearchConstants.PARAMUSER
        mstrNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = SearchConstants.PARAMGROUP
        mstrNameParameters(12) = OrderBean.f_BookType
        mstrNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(14) = OrderBean.f_Status
        mstrNameParameters(16) = SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(17) = SearchConstants.PARAMORDERNUMBER
        mstrNameParameters(18) = "StartTime"
        mstrNameParameters(19) = "EndTime"
        mstrNameParameters(20) = SearchConstants.PARAMSTRIKEPRICE
        mstrNameParameters(21) = "OrderTime"
        mstrNameParameters(22) = "ToOrderTime"
        mstrNameParameters(23) = "NonStopLoss"
        mstrNameParameters(24) = "NonFrozen"
        mstrNameParameters(25) = "LoginWise"

        ' The unsent-orders query uses its own two-slot name array.
        mstrUnsentOrdersNameParameters(0) = "oeid"
        mstrUnsentOrdersNameParameters(1) = "whattodo"

        'Trade Correction
        mstrTradeNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrTradeNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrTradeNameParameters(14) = SearchConstants.PARAMTOKEN
        mstrTradeNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrTradeNameParameters(4) = SearchConstants.PARAMSERIES
        mstrTradeNameParameters(3) = SearchConstants.PARAMMARKET
        mstrTradeNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrTradeNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrTradeNameParameters(7) = SearchConstants.PARAMUSER
        mstrTradeNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrTradeNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrTradeNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrTradeNameParameters(11) = SearchConstants.PARAMGROUP
        mstrTradeNameParameters(12) = TradeBean.f_BookType
        mstrTradeNameParameters(13) = SearchConstants.PARAMAGGREGATE
        ''Group Id Change 1.0.0.1
        mstrTradeNameParameters(15) = SearchConstants.PARAMEXPIRYDATE
        mstrTradeNameParameters(16) = SearchConstants.PARAMORDERNUMBER
        mstrTradeNameParameters(18) = SearchConstants.PARAMSTRIKEPRICE

    End Sub

    ''' <summary>
    ''' Four order-book calls are possible: repo market or not, each with or without a passed order
    ''' number. With an order number, user, exchange and token come from the arguments. Without one,
    ''' account and exchange come from the search control, the token is blank and the order number
    ''' is taken from txtOrderNumber.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "")

        ' For repo, arguments are placed by position: repo symbol in the symbol slot, security
        ' type in series, repo type in instrument, maturity date in expiry, tenure in strike and
        ' settlement type in option type. The segment is passed blank.
        If ctlSearchControl.SelectedMarketId = General.MKT_REPO_VALUE Then
            ' The optional arguments default to empty strings, so these Length checks work when
            ' the arguments are omitted.
            If pstrOrdNum.Length > 0 Then
                SetOrderBookValues(pstrUsId, pstrExch, ctlSearchControl.SelectedMarketId, "", pstrToken, ctlSearchControl.SelectedRepoSymbol, ctlSearchControl.SelectedSecurityType,
                                      ctlSearchControl.SelectedRepoType, ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType,
                                      ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0),
                                      ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedRepoLongExpiryDate,
                                      pstrOrdNum)
            Else
                SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, "", "", ctlSearchControl.SelectedRepoSymbol, ctlSearchControl.SelectedSecurityType,
                                  ctlSearchControl.SelectedRepoType, ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType,
                                  ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate,
                                  mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedRepoLongExpiryDate, txtOrderNumber.Text)
            End If
        Else
            If pstrOrdNum.Length > 0 Then
                SetOrderBookValues(pstrUsId, pstrExch, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries,
                                      ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType,
                                      ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0),
                                      ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum)
            Else
                SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol,
                                      ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice,
                                      ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup,
                                      mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate,
                                      txtOrderNumber.Text)
            End If
        End If

        ' Trade values are filled only for the combined book. Account and exchange always come
        ' from the search control here, even when an order number was passed.
        If chkShowCombinedBook.Checked Then
            'Trade
            If pstrTrdNum.Length > 0 Then
                ' With a trade number, both the passed order and trade numbers are used. Otherwise
                ' the order number comes from txtOrderNumber and the trade number is blank.
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol,
                                   ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice,
                                   ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0),
                                   ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum, pstrTrdNum)
            Else
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "",
                                   ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate,
                                   ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay,
                                   ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0),
                                   ctlSearchControl.SelectedLongExpiryDate, txtOrderNumber.Text, "")
            End If
        End If

        ' Slot 7 of both value arrays ends up as the login user id, whatever the book-value
        ' routines left there.
        mstrValueParameters(7) = modMDI.gobjUtilityLoginDetails.UserId
        mstrTradeValueParameters(7) = modMDI.gobjUtilityLoginDetails.UserId
    End Sub


    ''' <summary>
    ''' Display filters are copied into mstrFilterParam first. Then every query slot is blanked and
    ''' filled from the arguments, with defaults for blank group, aggregate, book type and status.
    ''' </summary>
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
                                  ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                  ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
                                  ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                  ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, _
                                  ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                                  ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, _
                                  ByVal pstrOrderNumber As String, Optional ByVal pstrStartTime As String = "", _
                                  Optional ByVal pstrEndTime As String = "")
        ' These filter values come from the search control, not from the arguments. The repo
        ' branch never writes slot 8, so an earlier series value stays there.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount

        If pstrMarketId = General.MKT_REPO_VALUE Then
            mstrFilterParam(2) = ctlSearchControl.SelectedRepoSymbol
            mstrFilterParam(3) = ctlSearchControl.SelectedMaturityDate
            mstrFilterParam(4) = ctlSearchControl.SelectedRepoTenure
            mstrFilterParam(5) = ""
            mstrFilterParam(6) = ctlSearchControl.selectedMarket
            mstrFilterParam(7) = ctlSearchControl.SelectedSettlementType
        Else
            mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
            mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
            mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
            mstrFilterParam(5) = ctlSearchControl.selectedSegment
            mstrFilterParam(6) = ctlSearchControl.selectedMarket
            mstrFilterParam(7) = ctlSearchControl.SelectedOptionType
            mstrFilterParam(8) = ctlSearchControl.SelectedSeries
        End If

        ' After this loop every slot holds an empty string. The Nothing and empty checks on slots
        ' 0 and 8 below therefore take their empty-string paths, and values from the previous
        ' query cannot leak through.
        For index As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(index) = ""
        Next

        ' A blank group becomes "Y" and a blank aggregate becomes "N".
        If pstrGroup Is Nothing OrElse pstrGroup.Trim().Length = 0 Then
            pstrGroup = "Y"
        End If

        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim().Length = 0 Then
            pstrAggregate = "N"
        End If
        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If
        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(15) = pstrToken
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType

        ' An SLB future in market "0" has its segment and market slots replaced with the futures
        ' segment and the SLB market.
        If pstrInstrumentType = General.INSTRUMENT_TYPE_SLB_FUTURE AndAlso pstrMarketId = "0" Then
            mstrValueParameters(1) = General.SGT_FUTURES_VALUE
            mstrValueParameters(3) = General.MKT_SLB_VALUE
        End If

        ' The strike slot stays empty for Nothing, "-0.01" or "-1".
        If Not (pstrStrikePrice Is Nothing) AndAlso (pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1") Then
            mstrValueParameters(20) = pstrStrikePrice
        End If

        ' With either ZALRORO flag set, the account is filled only for a non-blank back-office id: the
        ' own user id when there are no sub-users, else the id looked up for it.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If Not (pstrBackOfficeId Is Nothing) AndAlso pstrBackOfficeId.Trim().Length > 0 Then
                ''''added for getting All User 
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else

            If Not (mstrValueParameters(8) Is Nothing) Then
                If (mstrValueParameters(8).Length = 0) Then
                    ' "OWN" is replaced by the user login id, and any other back-office id is
                    ' passed through as it is.
                    mstrValueParameters(8) = If(pstrBackOfficeId = "OWN", gobjUtilityLoginDetails.UserLoginId, pstrBackOfficeId)
                End If
            Else
                If Not (pstrBackOfficeId Is Nothing) AndAlso pstrBackOfficeId.Trim().Length > 0 AndAlso (pstrBackOfficeId = "OWN") Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
                Else
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            End If
        End If

        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        ' A blank book type or status falls back to column 0 of the current combo selection.
        If pstrBookType Is Nothing OrElse pstrBookType = "" Then
            pstrBookType = mStrBookType(cboBookType.SelectedIndex, 0)
        End If

        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        If pstrStatus Is Nothing OrElse pstrStatus = "" Then
            pstrStatus = mStrStatus(cboStatus.SelectedIndex, 0)
        End If

        mstrValueParameters(14) = pstrStatus
        If Not (pstrLongExpiryDate = 0) Then mstrValueParameters(16) = pstrLongExpiryDate
        mstrValueParameters(17) = pstrOrderNumber

        mstrValueParameters(6) = pstrOptionType
        ' Slot 7 always carries the login user id.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId

        ' Start and end times default to "", so these slots stay empty unless a caller supplies
        ' the times.
        If pstrStartTime.Trim.Length > 0 Then
            mstrValueParameters(18) = pstrStartTime
        End If

        If pstrEndTime.Trim.Length > 0 Then
            mstrValueParameters(19) = pstrEndTime
        End If
        '        ''Condition added for displaing both StopLoss and Non-StopLoss Orders
        If chkDoNotShowSLOrders.Checked Then
            ' Slot 23 is always "Y" or "N", never empty.
            mstrValueParameters(23) = "Y"
        Else
            mstrValueParameters(23) = "N"
        End If
        ' Each time slot gets the picker's long time string only when its check box is ticked, and
        ' an empty string otherwise.
        mstrValueParameters(21) = IIf(dtOrderFromTime.Checked, dtOrderFromTime.Value.ToLongTimeString(), "")
        mstrValueParameters(22) = IIf(dtOrderToTime.Checked, dtOrderToTime.Value.ToLongTimeString(), "")
        ' Only the own-filtered case sets slot 25 to "Y", PrevFilter to 2 and the "OWN" title; the
        ' global case leaves slot 25 empty and uses PrevFilter 1.
        If IsOwnFiltered Then mstrValueParameters(25) = "Y"
        If IsOwnFiltered Then PrevFilter = 2 Else PrevFilter = 1
        If IsOwnFiltered Then MyText = "Order Book - OWN " Else MyText = "Order Book - GLOBAL "
    End Sub

#End Region

End Class
