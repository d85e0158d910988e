''' <summary>
''' The fast order entry panel: the floating order window that the order book opens to place or
''' modify one order at a time.
''' </summary>
Public Class frmFastOrderEntryPanel
    Inherits frmFloatingOrder

    ''' <summary>The back office id of the last order, shared by every panel.</summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""

    Public Sub New()
        MyBase.New()
        Me.Name = "frmFastOrderEntryPanel"
    End Sub

    ''' <summary>The back office id control of each order line checks ids with the session's business logic.</summary>
    Public Sub InitializeBackOfficeIDControl()
        ctlBuySellControl.BusinessLogic = Utilities.BusinessLogic.GetInstance()
    End Sub

    Public Sub SetFormDetails()
        Me.Text = "Fast Order Entry"
    End Sub

    ''' <summary>An order in mode 2 is opened for modification; any other is entered as a new order.</summary>
    Public Sub PlaceOrder(ByVal pobjCashOrderInfo As OrderEntry.CashOrderInfo)
        Place(pobjCashOrderInfo)
    End Sub

    Public Sub PlaceOrder(ByVal pobjDerivativesOrderInfo As OrderEntry.DerivativesOrderInfo)
        Place(pobjDerivativesOrderInfo)
    End Sub

    Private Sub Place(ByVal pobjOrderInfo As OrderEntry.OrderInfo)
        If pobjOrderInfo.Mode = Constants.General.ModifyOrderEntry Then
            EditOrder(pobjOrderInfo)
        Else
            Addorder(New ArrayList From {pobjOrderInfo})
        End If
    End Sub

    Public Sub setFocusOnControl()
        SetFocusToControl()
    End Sub
End Class
