Imports System
Imports GUI
Imports Constants
Imports CommonDialog
Imports CommonDialog.MyMessage
Imports Utilities.Utility
Imports RecordSplitter
Imports Infrastructure

Namespace Portfolio
Partial Public Class frmListSLBTrades
    Inherits GUI.cmpForm
    Implements IBaseForm
#Region " Inheritance Variables "
    Public Delegate Sub del_SetTotalBuySellQty()
    Private Delegate Sub del_EnabledDisableButton(ByVal pblnEnabled As Boolean)
    Public Delegate Sub EditOrderEventEventHandler(ByVal plngOrderId As Long)
    Public Delegate Sub del_FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)
    Private Delegate Sub del_RefreshForm(ByVal pstrResult As String)
    Private Delegate Sub SetZALROROMessageDelegate(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordHelper)
    Private Delegate Sub RefreshBook()
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
#End Region

#Region " Private Variables "
    ''' <summary>
    ''' Holds the search panel state that F5 toggles and then reads to decide where focus goes.
    ''' </summary>
    Private mblnDockpnlstate As Boolean

    ''' <summary>
    ''' Members take implicit values from Exchange = 0 to SIZE = 21, so SIZE equals the number of
    ''' members before it. Inserting or reordering members shifts every later value.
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

    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpVWAP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuyValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpBuyAvgPrc As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSell As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSellValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpSellAvgPrc As System.Windows.Forms.ToolStripStatusLabel
#End Region

    Private Sub frmListSLBTrades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Delete enters this branch but has no action, so it is never passed to the main window
        ' handler.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Delete Then
            ' Escape is ignored while SetMultiFrmOnwer is set. When gblnFreezeBooks is on, it
            ' switches popup windows instead of closing.
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If Not gblnFreezeBooks Then
                    Me.Close()
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' Handled stops F5 from also reaching the main window handler.
            ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                Me.ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
            e.Handled = True
        ElseIf Not e.Shift AndAlso Not e.Control Then
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Keeps keyboard input on the trade list when the form itself gets focus.
    ''' </summary>
    Private Sub frmListSLBTrades_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.ctlInheritedList.Focus()
    End Sub

    Private Sub ctlSearchControl_ImeModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlSearchControl.ImeModeChanged

    End Sub


    ''' <summary>
    ''' Status items show in the order they are added, with sbpVWAP added after
    ''' sbpForRightAlignment.
    ''' </summary>
    Private Sub Initialize_CustomComponent()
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

    Private Sub btnRollOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRollOver.Click

        Me.EditOrder(True, False)
    End Sub

End Class
End Namespace
