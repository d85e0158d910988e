' Holds the order-slicing form's delegate signatures, its MODES enum, a private per-instrument
' price snapshot class, and the handler that unlocks or locks the price fields whenever the price
' type selection changes.
Imports Utilities.Numbers
Imports Utilities.Strings
Imports Utilities.DataTypeConversions

Partial Public Class frmOrderSlicing
    Inherits GUI.cmpForm

#Region "Delegates"

    Public Delegate Sub ForceFullOrderSentEventHandler(pstrMessage As String, pstrBuySellIndicator As String)
    Public Delegate Sub SlicedOrder_SentEventHandler(plngID As Long)
    Public Delegate Sub SlicedOrders_ForListViewEventHandler(pstrListViewItem As String)
    Public Delegate Sub SlicedOrders_UndetermenisticEventHandler(pstrMessage As String)
    Private Delegate Sub del_DisplaySlicedOrder(pstrListViewItemString As String)

#End Region 'Delegates

#Region "Enums"

    ''' <summary>
    ''' Values start at 1, so an unassigned MODES variable (zero) matches no named mode.
    ''' </summary>
    Public Enum MODES
        Add = 1
        Edit = 2
        View = 3
        SavedAfterAdd = 4
    End Enum

#End Region 'Enums

#Region "Other"

    ''' <summary>
    ''' Groups one instrument's last traded price with its best and total bid and ask figures, keyed
    ''' by exchange, market and token.
    ''' </summary>
    Private Class PriceTypePrices
        Public Property EXCHANGE_ID As Short
        Public Property MARKET_ID As Short
        Public Property TOKEN As Long
        Public Property LTP As Decimal
        Public Property BEST_BUY_PRICE As Decimal
        Public Property BEST_SELL_PRICE As Decimal
        Public Property BEST_BUY_QTY As Long
        Public Property BEST_SELL_QTY As Long
        Public Property TOTAL_BUY_QTY As Long
        Public Property TOTAL_SELL_QTY As Long
    End Class

#End Region 'Other

    Private Sub cboPriceType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPriceType.SelectedIndexChanged
        ' Only the MANUAL entry unlocks the fields; any other text, including empty, takes the
        ' Else branch.
        If CStr(cboPriceType.Text) = "MANUAL" Then
            txtPriceTick.Text = "0"
            txtPriceTick.Enabled = True
            ' The price stays the same - user has manually entered this - so don't reset
            txtPrice.Enabled = True
        Else
            ' The tick is reset to 0 in both branches, so any change of price type discards a
            ' previously typed tick.
            txtPriceTick.Text = "0"
            txtPriceTick.Enabled = False
            ' The price should take the new value depending on the price type
            txtPrice.Text = "0"
            ' Zeroing before disabling means no manually typed price survives a switch away from
            ' MANUAL.
            txtPrice.Enabled = False
        End If
    End Sub

End Class
