' Lists trades in a grid, handles the form's keys, and opens a recall or repay window for the
' selected trade. Escape closes the form, Ctrl+Tab moves to another popup, and F5 toggles the
' search panel. Plain keys go on to the main MDI window's key handler. Both the roll-over button
' and EditOrder read the selected row's column values and pass them to frmEarlyRecallReturn.
Imports System
Imports GUI
Imports Constants
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports Utilities.Utility
Imports RecordSplitter
Imports Infrastructure

Partial Public Class frmListSLBTrades
    Inherits GUI.cmpForm
    Implements IBaseForm
#Region " Inheritance Variables "
    Public Delegate Sub del_SetTotalBuySellQty()
    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)
    Public Delegate Sub del_FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)
    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String)
    Private Delegate Sub SetZALROROMessageDelegate(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordHelper)
    Private Delegate Sub RefreshBook()
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
#End Region

#Region " Private Variables "

    ''' <summary>
    ''' SIZE comes last, so its value (21) equals the number of members before it.
    ''' </summary>
    Public Enum TradeList
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        TradeTime
        ToTradeTime
        StrikePrice
        SIZE
    End Enum

#End Region

#Region " Controls "

#End Region

    Private Sub frmListSLBTrades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape goes through the close path only when SetMultiFrmOnwer is Nothing.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                ' While books are frozen, Escape moves to another popup window instead of closing
                ' this one.
                If Not gblnFreezeBooks Then
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' The flag is read after the toggle. When it is true, focus goes to the search
            ' control's exchange field; otherwise the form itself is activated.
            ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                Me.ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            ' Marking F5 handled keeps it from reaching any other key handlers.
            e.Handled = True
        ElseIf Not e.Shift AndAlso Not e.Control Then
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub

    Private Sub frmListSLBTrades_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focus is passed on to the list so that keys and selection work on the grid at once.
        Me.ctlInheritedList.Focus()
    End Sub

    Private Sub ctlSearchControl_ImeModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSearchControl.ImeModeChanged

    End Sub


    Private Sub Initialize_CustomComponent()
        ' Items show on the status strip in the order they are added.
        Me.sbarStatusStrip.Items.Add(Me.sbarTotal)
        Me.sbarStatusStrip.Items.Add(Me.sbarTotalBuy)
        Me.sbarStatusStrip.Items.Add(Me.sbarTotalBuyValue)
        Me.sbarStatusStrip.Items.Add(Me.sbarTotalSell)
        Me.sbarStatusStrip.Items.Add(Me.sbarTotalSellValue)
        Me.sbarStatusStrip.Items.Add(Me.sbpBuyAvgPrc)
        Me.sbarStatusStrip.Items.Add(Me.sbpSellAvgPrc)
        Me.sbarStatusStrip.Items.Add(Me.sbpValue)
        Me.sbarStatusStrip.Items.Add(Me.sbpForRightAlignment)
        Me.sbarStatusStrip.Items.Add(Me.sbpVWAP)
        Me.ctlSearchControl.ShowUserTypeSelection = False
    End Sub

    ''' <summary>
    ''' Opens the early recall/repay window for the selected trade: a lent trade is recalled, a
    ''' borrowed one repaid. pblnIsRollOver opens it as a roll-over to the near or far contract.
    ''' </summary>
    Private Sub EditOrder(ByVal pblnIsRollOver As Boolean, ByVal pblnCalledFromOrderEntryForm As Boolean)
        ' An index of -999 is treated like having no selection.
        If ctlInheritedList.SelectedIndices.Count = 0 OrElse mintTrIdIndx = -999 Then
            MyMessage.Show("Please Select a trade", gstrMyTitle, Text, CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        ' The value is trimmed and upper-cased so that " lend " still matches "LEND" below.
        Dim lstrBorrowLend As String = ctlInheritedList.GetSelectedValue("Borrow/Lend").Trim.ToUpper
        ' Any earlier window is closed first, so this form holds at most one open window.
        If lobjEarlyRecallReturm IsNot Nothing AndAlso Not lobjEarlyRecallReturm.IsDisposed Then lobjEarlyRecallReturm.Close()
        lobjEarlyRecallReturm = New frmEarlyRecallReturn
        lobjEarlyRecallReturm.MdiParent = Me.MdiParent
        ' Orders sent from the new window are reported through the main window's broadcast message
        ' handler.
        AddHandler lobjEarlyRecallReturm.ForceFullOrderSent, AddressOf gfrmMDIMain.OrderSentShowBroadCastMsg
        ' CLng and CInt throw if the TRID or Qty cell is not numeric, and nothing here catches
        ' that. The window is shown only if this call returns True; otherwise it is closed
        ' unshown.
        If lobjEarlyRecallReturm.EditTradeAndPlaceNewOrder(ctlInheritedList.GetSelectedValue("Exch"), ctlInheritedList.GetSelectedValue("Market"), _
                CLng(ctlInheritedList.GetSelectedValue("TRID")), lstrBorrowLend = "LEND" OrElse lstrBorrowLend = "SELL", ctlInheritedList.GetSelectedValue("Token"), _
                ctlInheritedList.GetSelectedValue("Ord. No"), ctlInheritedList.GetSelectedValue("ClientId"), CInt(ctlInheritedList.GetSelectedValue("Qty")), pblnIsRollOver) Then
            lobjEarlyRecallReturm.Show()
        Else
            lobjEarlyRecallReturm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs after the form's closing is cancelled: brings the search panel back from auto-hide.
    ''' </summary>
    Private Sub ClosepanelSearch()
        ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
    End Sub

    Private Sub btnRollOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRollOver.Click

        ' Opens the recall or repay window as a roll-over.
        Me.EditOrder(True, False)
    End Sub

End Class
