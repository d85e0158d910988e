' Base user control for order-entry rows that turns its menu clicks into events for the hosting
' form: two items request a new cash or futures row, and a third asks the host to remove this
' control. On load it reads the OrderEntryContextMenu app setting and clears the context menu only
' when the setting is False. A True value, or a setting that cannot be read, keeps the menu and
' writes a warning to the log.
Namespace OrderEntry
Public Class BuySellControlBase
    Inherits GUI.cmpUserControl
    ''' <summary>
    ''' Carries an IBuySellControl.ControlType value naming the row kind to add.
    ''' </summary>
    Public Event AddBuySellControl(ByVal pintControlType As Integer)
    ''' <summary>
    ''' The control is passed ByRef, so a handler receives this exact instance and could replace the
    ''' caller's reference.
    ''' </summary>
    Public Event RemoveBuySellControl(ByRef pobjControl As Control)

    Private Sub mntAddCashOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddCashOrder.Click
        RaiseEvent AddBuySellControl(IBuySellControl.ControlType.CashControl)
    End Sub

    Private Sub mntAddDerivativeOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddDerivativeOrder.Click
        ' The derivative menu item maps to the FuturesControl kind.
        RaiseEvent AddBuySellControl(IBuySellControl.ControlType.FuturesControl)
    End Sub

    Private Sub mntRemoveOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntRemoveOrder.Click
        ' Me is the control to remove, including any derived row control.
        RaiseEvent RemoveBuySellControl(Me)
    End Sub

#Region " WinForm Menu Disable "


    Private Sub BuySellControlBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim WinFormContextMenuEnableHandle As New Configuration.AppSettingsReader
            Dim WinFormContextMenu_Enable As Boolean = True


            ' GetValue throws if the key is missing or not a Boolean; the Catch then leaves
            ' the designer-set menu active and logs a warning.
            WinFormContextMenu_Enable = WinFormContextMenuEnableHandle.GetValue("OrderEntryContextMenu", GetType(Boolean))

            If WinFormContextMenu_Enable = False Then
                ' Clearing the property detaches the control's right-click menu for this instance
                ' only.
                Me.ContextMenu = Nothing
            Else
                Infrastructure.Logger.WriteLog("OrderEntryContextMenu is set to true in config file, this may cause issues of double order entry, hence plese shut the application and set it to False ")
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("OrderEntryContextMenu could not be read from config file, the context menu stays enabled and this may cause issues of double order entry: " & ex.Message)
        End Try

    End Sub

#End Region
End Class
End Namespace
