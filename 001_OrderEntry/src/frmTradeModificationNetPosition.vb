' Shows a dialog that collects a quantity, a buy or sell side and an intraday or delivery order
' type for a net position, with the quantity capped at a maximum set by the caller. The
' constructor shows the cap and the preset order type, and OK checks the entries. The Closing
' handler then turns the quantity into a final value and raises TradeModication on every close.
Imports Utilities
Imports Constants

Public Class frmTradeModificationNetPosition

    ''' <summary>
    ''' Upper bound for the quantity, checked in both btnOK_Click and the Closing handler.
    ''' </summary>
    Private mintMaxQty As Integer
    ''' <summary>
    ''' Assigned from a String, so only one character is kept; the event reports this value, not the
    ''' combo's text.
    ''' </summary>
    Private mstrIntradayDeliveryFlag As Char


    Public Sub New(ByVal pintMaxQuantity As Int32, pstrIntradayDeliveryFlag As String)
        Me.InitializeComponent()

        mintMaxQty = pintMaxQuantity

        lblMaxQuantityValue.Text = mintMaxQty

        mstrIntradayDeliveryFlag = pstrIntradayDeliveryFlag

        ' A flag matching neither constant leaves the combo as designed, and OK rejects it if
        ' blank.
        If pstrIntradayDeliveryFlag = General.ORDER_TYPE_INTRADAY_VALUE Then
            cboIntradayDelivery.Text = General.ORDER_TYPE_INTRADAY
        ElseIf pstrIntradayDeliveryFlag = General.ORDER_TYPE_DELIVERY_VALUE Then
            cboIntradayDelivery.Text = General.ORDER_TYPE_DELIVERY
        End If

        cboBuySell.SelectedIndex = 0

    End Sub

    Private Sub frmTradeModificationNetPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Limits key entry to numbers so that the later CInt gets digits.
        AddHandler txtQty.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.txtQty.Text = -1
        Me.Close()
    End Sub


    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If String.IsNullOrWhiteSpace(Me.cboIntradayDelivery.Text) Then
            CommonDialog.MyMessage.Show("Please Select Intraday Delivery Option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return
        ElseIf String.IsNullOrWhiteSpace(Me.cboBuySell.Text) Then
            CommonDialog.MyMessage.Show("Please Select Buy Sell Option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return
        ElseIf Val(Me.txtQty.Text) > mintMaxQty Then
            CommonDialog.MyMessage.Show("Please Select a Quantity not Greater than " & mintMaxQty, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Return
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmPartialSquareOffQtyForm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' A close other than by OK is reported as a cancel, -1; an empty box as quantity 0, and
        ' one over the maximum as a cancel, -1.
        If Me.DialogResult <> DialogResult.OK Then
            Me.txtQty.Text = -1
        ElseIf Me.txtQty.Text.Trim().Length = 0 Then
            Me.txtQty.Text = 0
        ElseIf Val(Me.txtQty.Text) > mintMaxQty Then
            Me.txtQty.Text = -1
        End If

        ' Stays 0 when the text matches neither BUY nor SELL.
        Dim lintBuySellValue As Int16

        If (Me.cboBuySell.Text.Trim().ToUpper = General.BUY.ToUpper) Then
            lintBuySellValue = General.BUY_VALUE
        ElseIf (Me.cboBuySell.Text.Trim().ToUpper = General.SELL.ToUpper) Then
            lintBuySellValue = General.SELL_VALUE
        End If

        Dim objPartialSquareOffQty As New PartialTradeModification With {.ModifiedQty = CInt(txtQty.Text), .BuySellIndicator = lintBuySellValue, .IntrdayDeliver = mstrIntradayDeliveryFlag}
        ' Raised on every close, including Cancel, so handlers must treat a ModifiedQty of -1 as a
        ' cancel.
        RaiseEvent TradeModication(objPartialSquareOffQty)
    End Sub

    Public Event TradeModication(pobjPartialTradeModification As PartialTradeModification)

End Class

''' <summary>
''' Payload of the TradeModication event.
''' </summary>
Public Class PartialTradeModification
    Public Property ModifiedQty As Int32
    Public Property BuySellIndicator As Int16
    Public Property IntrdayDeliver As Char
End Class
