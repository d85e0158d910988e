' Stacks one or more cash or derivatives order-entry child panels, top-docked, inside a container,
' choosing the child type from the runtime type of each OrderInfo it receives. AddOrder and
' EditOrder either rebuild the children or reuse them. OnControlAdded runs after every child is
' added: it rewires the child events, pushes the shared business logic and, once two or more order
' panels are present, puts them all in arbitrage mode. Back-office id and quantity changes in one
' child are relayed to its siblings, and SaveArbitrageOrder validates every child before saving
' any. Several shared settings are stored here and copied into the static fields of the child
' control classes when set, so they must be assigned through these properties for the children to
' see them.
Imports Infrastructure

Namespace OrderEntry
Partial Public Class BuySellControl
    ''' <summary>
    ''' Kept here as well as in the children because OnControlAdded and the child-creating methods
    ''' hand this same instance to every panel added later.
    ''' </summary>
    Private mobjBusinessLogic As Utilities.BusinessLogic

    ''' <summary>
    ''' Reset to False by OnControlAdded whenever a child is added, and set by SaveArbitrageOrder to
    ''' the outcome of its validation pass over all children.
    ''' </summary>
    Private mblnValidatedAllOrders As Boolean
    'Fx Changes - To Access information set in PS action
    Private Shared mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' Only stored here; unlike the exchange and segment settings, this setter does not copy the
    ''' value into any child class.
    ''' </summary>
    Private Shared mblnRETAIN_CLIENT As Boolean
    ''' <summary>
    ''' Only stored here; the setter does not copy it into the child control classes.
    ''' </summary>
    Private Shared mblnControlOnOrderEntry As Boolean
    ''' <summary>
    ''' Mirrored into both child control classes by its property setter.
    ''' </summary>
    Private Shared mblnAlwaysUseDefaultExchange As Boolean
    ''' <summary>
    ''' Mirrored into both child control classes by its property setter.
    ''' </summary>
    Private Shared mstrDefaultExchange As String
    ''' <summary>
    ''' Mirrored into the cash control class only by the SEGMENTVALUES setter, which first turns
    ''' Nothing into an empty string.
    ''' </summary>
    Private Shared mstrSegmentValue As String
    ''' <summary>
    ''' Raised with True whenever this control becomes hidden (see OnVisibleChanged) and with False
    ''' when EditOrder catches an error, so the host can release or close the panel.
    ''' </summary>
    Public Event OrderSent(ByVal pblnOrderSent As Boolean)
    ''' <summary>
    ''' Re-raised unchanged from any child's ForceFullOrderSent event through
    ''' RaiseForceFullOrderSent.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    ''' <summary>
    ''' A child's event of the same name is handled directly by HandleOrderBookFocus rather than
    ''' being forwarded through this event.
    ''' </summary>
    Public Event SetFocusToOrderBook()
    'Should Not be used While firing the status of single order.
    'To send Final status for order and Within the BuyellControl in case of Argitarge orders
    Dim mblstrOrdEntryPrefSettings() As String = {" ", " ", " ", " ", " ", " ", " ", " ", " ", " ", _
                                                  " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", _
                                                  " ", " ", " ", " ", " ", " ", " ", " ", " ", " ", " "}


    ''' <summary>
    ''' Starts with no order panels; children are created later by AddOrder, EditOrder or
    ''' AddBuySellControl.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The setter walks only the children present now; any child added afterwards receives the
    ''' value from OnControlAdded, which reassigns mobjBusinessLogic to every order child.
    ''' </summary>
    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return Me.mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            'Update the businesslogic of the control that is coming as an argitraged orders from the popupinvoker.

            Me.mobjBusinessLogic = Value
            ' The type tests use exact type equality, so a class derived from either child control
            ' would not be matched here or anywhere else in this class.
            For Each lobjControl As Control In Me.Controls
                If lobjControl.GetType Is GetType(BuySellCashControl) Then
                    DirectCast(lobjControl, BuySellCashControl).BusinessLogic = Me.mobjBusinessLogic
                ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                    DirectCast(lobjControl, BuySellFuturesControl).BusinessLogic = Me.mobjBusinessLogic
                End If
            Next
        End Set
    End Property

    'Fx Changes - To Access information set in PS action
    Public Shared Property BACKOFFICE_ID_OF_PREVIOUS_ORDER() As String

        Get
            ' Reading returns only the value held here; a child class that has its own copy
            ' changed elsewhere does not flow back.
            Return mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
        End Get

        Set(ByVal Value As String)
            ' Stored first, then pushed into the shared properties of the two child control
            ' classes and the fast-entry panel, so all four hold the same id after one assignment.
            mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER = Value
            BuySellCashControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
            BuySellFuturesControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
            frmFastOrderEntryPanel.BACKOFFICE_ID_OF_PREVIOUS_ORDER = mstrBACKOFFICE_ID_OF_PREVIOUS_ORDER
        End Set

    End Property

    ''' <summary>
    ''' Plain shared flag with no side effects in this class.
    ''' </summary>
    Public Shared Property RETAIN_CLIENT() As Boolean
        Get
            Return mblnRETAIN_CLIENT
        End Get
        Set(ByVal value As Boolean)
            mblnRETAIN_CLIENT = value
        End Set
    End Property
    ''' <summary>
    ''' Plain shared flag with no side effects in this class.
    ''' </summary>
    Public Shared Property CONTROL_ON_ORDER_ENTRY() As Boolean
        Get
            Return mblnControlOnOrderEntry
        End Get
        Set(ByVal value As Boolean)
            mblnControlOnOrderEntry = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning copies the flag into both child control classes, keeping them in step with this
    ''' one.
    ''' </summary>
    Public Shared Property ALWAYS_USE_DEFAULT_EXCHANGE() As Boolean
        Get
            Return mblnAlwaysUseDefaultExchange
        End Get
        Set(ByVal value As Boolean)
            ' Stored before the copies so the getter and both child classes agree once the setter
            ' returns.
            mblnAlwaysUseDefaultExchange = value
            BuySellCashControl.ALWAYS_USE_DEFAULT_EXCHANGE = mblnAlwaysUseDefaultExchange
            BuySellFuturesControl.ALWAYS_USE_DEFAULT_EXCHANGE = mblnAlwaysUseDefaultExchange
        End Set
    End Property
    ''' <summary>
    ''' Assigning copies the exchange into both child control classes; reading returns only the copy
    ''' held here.
    ''' </summary>
    Public Shared Property DEFAULT_EXCHANGE() As String
        Get
            Return mstrDefaultExchange
        End Get
        Set(ByVal value As String)
            mstrDefaultExchange = value
            BuySellCashControl.DEFAULT_EXCHANGE = mstrDefaultExchange
            BuySellFuturesControl.DEFAULT_EXCHANGE = mstrDefaultExchange
        End Set
    End Property

    ''' <summary>
    ''' Only the cash control class receives this value; the futures control class is not updated by
    ''' this setter.
    ''' </summary>
    Public Shared Property SEGMENTVALUES() As String
        Get
            Return mstrSegmentValue
        End Get
        Set(ByVal VALUE As String)
            ' Nothing becomes an empty string, so neither this class nor the cash control ever
            ' stores Nothing for the segment.
            If VALUE Is Nothing Then VALUE = ""
            mstrSegmentValue = VALUE
            BuySellCashControl.SEGMENT_VALUES = mstrSegmentValue
        End Set
    End Property

    ''' <summary>
    ''' Wraps one order in a one-item list so it follows the same path as a group; a count of one
    ''' means the order is loaded with AddOrder rather than AddArbitrageOrder.
    ''' </summary>
    Public Sub AddOrder(ByVal pobjOrderInfo As OrderInfo)
        Dim lobjOrder As New ArrayList
        lobjOrder.Add(pobjOrderInfo)
        Me.AddOrder(lobjOrder)
    End Sub

    ''' <summary>
    ''' When the number of children differs from the number of orders, every child is disposed and
    ''' fresh panels are created; when the counts match, each order is routed to an existing panel
    ''' through ActivateSpecificControl. Orders are taken from last to first, and more than one
    ''' order switches every panel to the arbitrage loading call.
    ''' </summary>
    Public Sub AddOrder(ByVal pobjOrdersDetails As ArrayList)
        Dim lblnMulitpleOrder As Boolean
        'This is needed to avoid unnecessary painting 
        Me.DoubleBuffered = True
        Try
            Dim lintIndex As Integer
            'Remove all the ordercontrol other than the ones that needs to be displayed before
            'displaying this orders.
            'This happens only in the case of finalising a WIP..
            '1 Added following lines to avoid Cross-threading issue
            If Not Me.Controls.Count = pobjOrdersDetails.Count Then
                ' Disposing a child removes it from Controls, so the collection shrinks while the
                ' loop runs. With three children the bound is 2: index 0 disposes the first, index
                ' 1 disposes the last, index 2 is past the end and is reset to 0 to dispose the
                ' remaining one, then the empty check exits.
                For lintIndex = 0 To Me.Controls.Count - 1
                    If lintIndex > Me.Controls.Count - 1 Then lintIndex = 0
                    If Not Me.Controls(lintIndex) Is Nothing Then Me.Controls(lintIndex).Dispose()
                    If Me.Controls.Count = 0 Then Exit For
                Next
            End If
            ' An empty Tag marks a child as free for this pass; ActivateSpecificControl sets it to
            ' "Y" once an order is placed in it, so two orders never land in the same panel.
            For Each objControl As Control In Me.Controls
                objControl.Tag = ""
            Next
            ' More than one order is treated as an arbitrage group and is loaded with
            ' AddArbitrageOrder instead of AddOrder.
            If pobjOrdersDetails.Count > 1 Then
                'Since we are setting a differenct keystate for arbitrage order..
                lblnMulitpleOrder = True
            End If
            If Not pobjOrdersDetails Is Nothing Then
                ' Walks the list from its last item to its first.
                For lintIterationCount As Integer = pobjOrdersDetails.Count - 1 To 0 Step -1
                    ' An item that is not an OrderInfo makes CType throw; the outer Catch logs it
                    ' and the remaining orders are not processed.
                    Dim lobjOrderDetails As OrderInfo = CType(pobjOrdersDetails.Item(lintIterationCount), OrderInfo)
                    If Not lobjOrderDetails Is Nothing Then
                        Dim lobjControl As Control = Nothing
                        ' Only the exact DerivativesOrderInfo and CashOrderInfo types are handled;
                        ' any other OrderInfo type is skipped.
                        If lobjOrderDetails.GetType Is GetType(DerivativesOrderInfo) Then
                            ' The count is read again on each pass. After the rebuild above, with
                            ' two orders the first pass sees 0 children and the second sees 1, so
                            ' both orders get new panels; only when the counts matched from the
                            ' start is an existing panel reused.
                            If Not Me.Controls.Count = pobjOrdersDetails.Count Then
                                If lobjControl Is Nothing Then lobjControl = New BuySellFuturesControl
                                lobjControl.Dock = DockStyle.Top
                                ' Adding runs OnControlAdded before the next line, which wires the
                                ' child's events and, once two order panels exist, sets arbitrage
                                ' mode.
                                Me.Controls.Add(lobjControl)
                                'Set the businesslogic for the new control.
                                DirectCast(lobjControl, BuySellFuturesControl).BusinessLogic = Me.mobjBusinessLogic
                                If lblnMulitpleOrder Then
                                    DirectCast(lobjControl, BuySellFuturesControl).AddArbitrageOrder(CType(lobjOrderDetails, DerivativesOrderInfo), "")
                                Else
                                    DirectCast(lobjControl, BuySellFuturesControl).AddOrder(CType(lobjOrderDetails, DerivativesOrderInfo), "", False)
                                End If
                            Else
                                ' Reuses the first free futures panel, or replaces a free panel of
                                ' the other kind if no free futures panel is left.
                                ActivateSpecificControl(lobjOrderDetails, "FNO", lblnMulitpleOrder)
                            End If
                        ElseIf lobjOrderDetails.GetType Is GetType(CashOrderInfo) Then
                            If Not Me.Controls.Count = pobjOrdersDetails.Count Then
                                If lobjControl Is Nothing Then lobjControl = New BuySellCashControl
                                lobjControl.Dock = DockStyle.Top
                                Me.Controls.Add(lobjControl)
                                'Set the businesslogic for the new control.
                                DirectCast(lobjControl, BuySellCashControl).BusinessLogic = Me.mobjBusinessLogic
                                If lblnMulitpleOrder Then
                                    DirectCast(lobjControl, BuySellCashControl).AddArbitrageOrder(CType(lobjOrderDetails, CashOrderInfo), "")
                                Else
                                    DirectCast(lobjControl, BuySellCashControl).AddOrder(CType(lobjOrderDetails, CashOrderInfo), "", False)
                                End If
                            Else
                                ' Reuses the first free cash panel, or replaces a free panel of
                                ' the other kind if no free cash panel is left.
                                ActivateSpecificControl(lobjOrderDetails, "CASH", lblnMulitpleOrder)
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are only logged; the caller is not told and the children may be left partly
            ' rebuilt.
            Logger.WriteLog("Error in Order Control : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first free child of the requested kind ("FNO" or "CASH"), shows it and loads the
    ''' order. If the child's trimmed key differs, the order is loaded as new; if it is the same, a
    ''' single order is reloaded with the last argument True and its price and quantity boxes are
    ''' refreshed. If no free child of that kind exists, the first free child of another kind is
    ''' disposed and replaced; with no free child at all, nothing is loaded.
    ''' </summary>
    Private Sub ActivateSpecificControl(ByVal lobjOrdDtls As OrderInfo, ByVal lstrOrdCtl As String, ByVal lblnArbtageOrd As Boolean)
        Me.DoubleBuffered = True
        Dim lblnControlActivated As Boolean = False
        For Each lobjControl As Control In Me.Controls
            ' Only children still marked free by AddOrder are candidates.
            If Not lobjControl Is Nothing AndAlso lobjControl.Tag = "" Then
                'Activate the cash control if it is empty.
                If lstrOrdCtl = "FNO" AndAlso lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                    DirectCast(lobjControl, BuySellFuturesControl).Visible = True
                    ' The child's key is trimmed before comparing, while the order's key is
                    ' compared as given.
                    If Not DirectCast(lobjControl, BuySellFuturesControl).CurrentKey.Trim = lobjOrdDtls.Key Then
                        'For adding NEW OrderDtls..Irrespective of whether it is arbitrage order or not, we need to reset the controls.
                        If lblnArbtageOrd Then
                            DirectCast(lobjControl, BuySellFuturesControl).AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                        Else
                            DirectCast(lobjControl, BuySellFuturesControl).AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", False)
                        End If
                    Else 'For Editing same Exisitng OrderDtls Again..
                        If lblnArbtageOrd Then
                            DirectCast(lobjControl, BuySellFuturesControl).AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                        Else
                            ' Reloading the same key passes True, and only in this single-order
                            ' case is setPriceNQty called afterwards to refresh the text boxes.
                            DirectCast(lobjControl, BuySellFuturesControl).AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", True)
                            'TO update Txtbox
                            DirectCast(lobjControl, BuySellFuturesControl).setPriceNQty(lobjOrdDtls)
                        End If
                    End If
                    ' Claims this child so the next order in the same AddOrder pass goes to a
                    ' different panel.
                    lobjControl.Tag = "Y"
                    lblnControlActivated = True
                    ' The first matching child wins; later children of the same kind stay free.
                    Exit For
                ElseIf lstrOrdCtl = "CASH" AndAlso lobjControl.GetType Is GetType(BuySellCashControl) Then
                    'Activate the cash control if it is empty.
                    DirectCast(lobjControl, BuySellCashControl).Visible = True
                    ' Same new-order versus same-order rule as the futures branch above.
                    If Not DirectCast(lobjControl, BuySellCashControl).CurrentKey.Trim = lobjOrdDtls.Key Then
                        'For adding NEW OrderDtls..Irrespective of whether it is arbitrage order or not, we need to reset the controls.
                        If lblnArbtageOrd Then
                            DirectCast(lobjControl, BuySellCashControl).AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                        Else
                            DirectCast(lobjControl, BuySellCashControl).AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", False)
                        End If
                    Else
                        If lblnArbtageOrd Then
                            DirectCast(lobjControl, BuySellCashControl).AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                        Else
                            DirectCast(lobjControl, BuySellCashControl).AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", True)
                            'TO update Txtbox
                            DirectCast(lobjControl, BuySellCashControl).setPriceNQty(lobjOrdDtls)
                        End If
                    End If
                    ' Claims this cash child for the current pass.
                    lobjControl.Tag = "Y"
                    lblnControlActivated = True
                    Exit For
                End If
            End If
        Next
        'If there is no space left in the control then reset all the controls
        If Not lblnControlActivated Then
            ' Fallback when no free child of the requested kind was found: a free child of a
            ' different type is swapped for a new panel of the requested kind.
            For Each lobjControl As Control In Me.Controls
                If lstrOrdCtl = "CASH" AndAlso _
                            lobjControl.Tag = "" AndAlso _
                                Not lobjControl.GetType Is GetType(BuySellCashControl) Then
                    ' Disposing removes the child from the collection being enumerated; the Exit
                    ' For after the new panel is added stops the enumeration before it can
                    ' continue over the changed collection.
                    lobjControl.Dispose()
                    Dim lobjCashControl As New BuySellCashControl
                    lobjCashControl.Dock = DockStyle.Top
                    ' Added before loading, so OnControlAdded has already wired the new panel's
                    ' events by the time the order is loaded.
                    Me.Controls.Add(lobjCashControl)
                    'Set the businesslogic for the new control.
                    lobjCashControl.BusinessLogic = Me.mobjBusinessLogic
                    If lblnArbtageOrd Then
                        lobjCashControl.AddArbitrageOrder(CType(lobjOrdDtls, CashOrderInfo), "")
                    Else
                        lobjCashControl.AddOrder(CType(lobjOrdDtls, CashOrderInfo), "", False)
                    End If
                    ' The new panel is marked as claimed just as a reused one would be.
                    lobjCashControl.Tag = "Y"
                    ' Leaves at once because the collection was changed by the dispose and the
                    ' add.
                    Exit For
                ElseIf lstrOrdCtl = "FNO" AndAlso _
                        lobjControl.Tag = "" AndAlso _
                            Not lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                    lobjControl.Dispose()
                    ' Mirror of the cash replacement for a derivatives order.
                    Dim lobjFuturesControl As New BuySellFuturesControl
                    lobjFuturesControl.Dock = DockStyle.Top
                    Me.Controls.Add(lobjFuturesControl)
                    'Set the businesslogic for the new control.
                    lobjFuturesControl.BusinessLogic = Me.mobjBusinessLogic
                    If lblnArbtageOrd Then
                        lobjFuturesControl.AddArbitrageOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "")
                    Else
                        lobjFuturesControl.AddOrder(CType(lobjOrdDtls, DerivativesOrderInfo), "", False)
                    End If
                    lobjFuturesControl.Tag = "Y"
                    ' Only one panel is replaced per call.
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Joins the keys of all children in collection order. A cash key is followed by "|", a futures
    ''' key has none, every child adds "~", and the final "~" is dropped. Example: a cash panel with
    ''' key A and a futures panel with key B give "A|~B"; no children give an empty string.
    ''' </summary>
    Public Function CurrentKey() As String
        Dim lstrCurrentKey As New System.Text.StringBuilder
        For Each lobjControl As Control In Me.Controls
            If Not lobjControl Is Nothing AndAlso lobjControl.GetType Is GetType(BuySellCashControl) Then
                lstrCurrentKey.Append(DirectCast(lobjControl, BuySellCashControl).CurrentKey)
                lstrCurrentKey.Append("|")
            End If
            If Not lobjControl Is Nothing AndAlso lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                lstrCurrentKey.Append(DirectCast(lobjControl, BuySellFuturesControl).CurrentKey)
            End If
            ' Appended for every child, including any that is neither order panel, which then adds
            ' only the separator.
            lstrCurrentKey.Append("~")
        Next
        ' Drops only the trailing separator; with no children nothing is removed.
        If lstrCurrentKey.Length > 0 Then
            lstrCurrentKey.Remove(lstrCurrentKey.Length - 1, 1)
        End If
        Return lstrCurrentKey.ToString
    End Function

    ''' <summary>
    ''' Asks every order panel, in collection order, to set its own focus; errors are logged and not
    ''' rethrown.
    ''' </summary>
    Public Sub SetFocusOnControl()
        Try
            For Each lobjControl As Control In Me.Controls
                If Not lobjControl Is Nothing AndAlso lobjControl.GetType Is GetType(BuySellCashControl) Then
                    DirectCast(lobjControl, BuySellCashControl).setFocusOnControl()
                End If
                If Not lobjControl Is Nothing AndAlso lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                    DirectCast(lobjControl, BuySellFuturesControl).setFocusOnControl()
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error while calling setFocusOnControl() from buysellcontrol " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shows one panel loaded for editing. With exactly one child of the matching kind it is edited
    ''' in place; with one child of the other kind it is replaced; with zero or several children all
    ''' are removed and one new panel is built. Layout is suspended for the whole change and resumed
    ''' after the Try block, so it also resumes after a caught error.
    ''' </summary>
    Public Sub EditOrder(ByVal pobjOrderInfo As OrderInfo)
        Me.SuspendLayout()
        Try
            Logger.WriteLog("Inside BuySellControl.EditOrder ")
            ' The in-place path is only taken when exactly one child is present.
            If Me.Controls.Count = 1 Then
                If Me.Controls(0).GetType Is GetType(BuySellCashControl) AndAlso pobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                    DirectCast(Me.Controls(0), BuySellCashControl).EditOrder(CType(pobjOrderInfo, CashOrderInfo), "")
                    DirectCast(Me.Controls(0), BuySellCashControl).Visible = True
                    Me.Visible = True
                    Me.Focus()
                ElseIf Me.Controls(0).GetType Is GetType(BuySellFuturesControl) AndAlso pobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                    ' A futures panel is forced to 1000 by 85 before it is loaded, whatever size
                    ' it had before.
                    Dim lsize As Size = New Size(1000, 85)
                    If lsize <> DirectCast(Me.Controls(0), BuySellFuturesControl).Size Then
                        DirectCast(Me.Controls(0), BuySellFuturesControl).Size = New Size(1000, 85)
                    End If

                    DirectCast(Me.Controls(0), BuySellFuturesControl).EditOrder(CType(pobjOrderInfo, DerivativesOrderInfo), "")
                    DirectCast(Me.Controls(0), BuySellFuturesControl).Visible = True
                    Me.Visible = True
                    Me.Focus()
                Else
                    ' Disposing the only child empties the collection, so the replacement below
                    ' becomes the sole panel.
                    Me.Controls(0).Dispose()
                    If pobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                        Dim lobjCashControl As New BuySellCashControl
                        lobjCashControl.Dock = DockStyle.Top
                        Me.Controls.Add(lobjCashControl)
                        ' Added before EditOrder, so OnControlAdded has already given the new
                        ' panel the business logic.
                        lobjCashControl.EditOrder(CType(pobjOrderInfo, CashOrderInfo), "")
                        Me.Focus()
                    ElseIf pobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                        Dim lobjFuturesControl As New BuySellFuturesControl
                        lobjFuturesControl.Dock = DockStyle.Top
                        Me.Controls.Add(lobjFuturesControl)
                        lobjFuturesControl.EditOrder(CType(pobjOrderInfo, DerivativesOrderInfo), "")
                        Me.Focus()
                    End If
                End If
            Else
                'Remove all the ordercontrol other than the ones that needs to be displayed before
                'displaying this orders.
                'This happens only in the case of finalising a WIP..

                For lintIndex As Integer = Me.Controls.Count - 1 To 0 Step -1
                    ' Goes from last to first because each dispose removes that child and would
                    ' otherwise shift the indices still to be visited.
                    Me.Controls(lintIndex).Dispose()
                Next
                ' Clears whatever is still listed after the disposals.
                Me.Controls.Clear()

                For lintIndex As Integer = 0 To Me.Controls.Count - 1
                    If lintIndex > Me.Controls.Count - 1 Then lintIndex = 0
                    Try
                        If Not Me.Controls(lintIndex) Is Nothing AndAlso Not Me.Controls(lintIndex).IsDisposed Then
                            Me.Controls(lintIndex).Dispose()
                        End If

                    Catch ex As Exception

                    End Try
                    If Me.Controls.Count = 0 Then Exit For
                Next

                Dim lintControlCount As Integer = Me.Controls.Count
                Try
                    If lintControlCount > 0 Then
                        For lintIndex As Integer = 0 To Me.Controls.Count - 1
                            Me.Controls.RemoveAt(lintIndex)

                        Next
                    End If
                Catch ex As Exception

                End Try

                If pobjOrderInfo.GetType Is GetType(CashOrderInfo) Then
                    Dim lobjCashControl As New BuySellCashControl
                    ' In this branch EditOrder runs before Add, so the panel receives the business
                    ' logic from OnControlAdded only after the order is loaded.
                    lobjCashControl.EditOrder(CType(pobjOrderInfo, CashOrderInfo), "")
                    lobjCashControl.Dock = DockStyle.Top
                    Me.Controls.Add(lobjCashControl)
                    Me.Visible = True
                    Me.Focus()
                ElseIf pobjOrderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                    Dim lobjFuturesControl As New BuySellFuturesControl
                    lobjFuturesControl.EditOrder(CType(pobjOrderInfo, DerivativesOrderInfo), "")
                    lobjFuturesControl.Dock = DockStyle.Top
                    Me.Controls.Add(lobjFuturesControl)
                    Me.Visible = True
                    Me.Focus()
                End If
            End If

            ' If more than one panel remains after the steps above, each is forced into edit mode
            ' so none of them is left adding a new order.
            If Me.Controls.Count > 1 Then
                Logger.WriteLog("There are still more than one Control in Order entry panel, hence forcefully converting each mode to Edit.")

                For Each lobjControl As Control In Me.Controls
                    If lobjControl.GetType = GetType(BuySellCashControl) Then
                        DirectCast(lobjControl, BuySellCashControl).ForcefullySetOrderModeToEdit()

                    ElseIf lobjControl.GetType = GetType(BuySellFuturesControl) Then
                        DirectCast(lobjControl, BuySellFuturesControl).ForcefullySetOrderModeToEdit()

                    End If
                Next
            End If

        Catch ex As Exception
            ' Any error logs both the message and the stack trace, then OrderSent(False) tells the
            ' host to close the panel.
            Logger.WriteLog("Error in Order Control : " & ex.Message)
            Logger.WriteLog("Error in Order Control : " & ex.StackTrace)
            Logger.WriteLog("Intentionally closing the order entry panel.")
            RaiseEvent OrderSent(False)
        End Try
        ' Placed after the Try block so layout resumes whether or not an error was caught.
        Me.ResumeLayout()

    End Sub

#Region "Arbitrage Orders Related Code"
    ''' <summary>
    ''' Event raised when a buysellcontrol is added to the UI.
    ''' </summary>
    ''' <param name="pstrOrdValues"></param>
    ''' <remarks></remarks>
    Public Event OnOrderAdded(ByVal pstrOrdValues As String())

    ''' <summary>
    ''' Accepts the string composed of string values relevant for the order, contructs an array 
    ''' of the same and passes it along the the controlling form, which if acted upon by the form,
    ''' can send this list to the tradingserver to validate the orders.
    ''' </summary>
    ''' <param name="pstrOrdValues"></param>
    ''' <remarks></remarks>
    Public Sub ReturnOrderValues(ByVal pstrOrdValues As String())
        ' Passes the child's array on unchanged; it is up to the OnOrderAdded subscriber whether
        ' to act on it.
        RaiseEvent OnOrderAdded(pstrOrdValues)
    End Sub

    'Clears the controls - used in case the user clicks on cancel Order.
    Public Sub ClearControls()
        ' Disposes from the last child to the first because each dispose removes that child from
        ' the collection.
        For lintIndex As Integer = Me.Controls.Count - 1 To 0 Step -1
            Me.Controls(lintIndex).Dispose()
        Next
    End Sub


    ''' <summary>
    ''' Runs on every child added, re-examining all children rather than only the new one. Each
    ''' handler is removed before it is added, so running this again for an existing child leaves
    ''' exactly one subscription. With two or more order panels, every panel is put in arbitrage
    ''' mode and hooked to SaveArbitrageOrder; with one, that hook is removed and its mode is left
    ''' as it is.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
        Dim lintTotalHeightOftheControl As Integer
        'Lets find Out the no of BuySellControl that are added to the form.
        Dim lintControlCounter As Integer = 0
        ' Any new panel invalidates an earlier validation pass.
        mblnValidatedAllOrders = False

        'Start - No.of BuySellControls Added
        For Each lobjControl As Control In Me.Controls
            If lobjControl.GetType Is GetType(BuySellCashControl) Then
                lintControlCounter += 1
            ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                lintControlCounter += 1
            End If
        Next

        Logger.WriteLog("No. of BuySellControl added in the FloatingOrder Form are :- " & lintControlCounter.ToString)
        'End - No.of BuySellControls Added

        'Call the relavent functions to fill in data
        For Each lobjControl As Control In Me.Controls
            If lobjControl.GetType Is GetType(BuySellCashControl) Then
                ' Each RemoveHandler/AddHandler pair drops any existing subscription for this
                ' handler before adding it again, keeping one subscription per event.
                RemoveHandler DirectCast(lobjControl, BuySellCashControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf Me.BackOfficeIdChanged)
                AddHandler DirectCast(lobjControl, BuySellCashControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf Me.BackOfficeIdChanged)
                RemoveHandler DirectCast(lobjControl, BuySellCashControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf Me.QuantityChanged)
                AddHandler DirectCast(lobjControl, BuySellCashControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf Me.QuantityChanged)
                RemoveHandler DirectCast(lobjControl, BuySellCashControl).ReturnOrderValues, New BuySellCashControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)
                AddHandler DirectCast(lobjControl, BuySellCashControl).ReturnOrderValues, New BuySellCashControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)
                RemoveHandler DirectCast(lobjControl, BuySellCashControl).ForceFullOrderSent, New BuySellCashControl.ForceFullOrderSentEventHandler(AddressOf Me.RaiseForceFullOrderSent)
                AddHandler DirectCast(lobjControl, BuySellCashControl).ForceFullOrderSent, New BuySellCashControl.ForceFullOrderSentEventHandler(AddressOf Me.RaiseForceFullOrderSent)
                RemoveHandler DirectCast(lobjControl, BuySellCashControl).SetFocusToOrderBook, New BuySellCashControl.SetFocusToOrderBookEventHandler(AddressOf Me.HandleOrderBookFocus)
                AddHandler DirectCast(lobjControl, BuySellCashControl).SetFocusToOrderBook, New BuySellCashControl.SetFocusToOrderBookEventHandler(AddressOf Me.HandleOrderBookFocus)
            ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                RemoveHandler DirectCast(lobjControl, BuySellFuturesControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf Me.BackOfficeIdChanged)
                AddHandler DirectCast(lobjControl, BuySellFuturesControl).BackOfficeIdChanged, New IBuySellControl.BackOfficeIdChangedEventHandler(AddressOf Me.BackOfficeIdChanged)
                RemoveHandler DirectCast(lobjControl, BuySellFuturesControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf Me.QuantityChanged)
                AddHandler DirectCast(lobjControl, BuySellFuturesControl).QuantityChanged, New IBuySellControl.QuantityChangedEventHandler(AddressOf Me.QuantityChanged)
                RemoveHandler DirectCast(lobjControl, BuySellFuturesControl).ReturnOrderValues, New BuySellFuturesControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)
                AddHandler DirectCast(lobjControl, BuySellFuturesControl).ReturnOrderValues, New BuySellFuturesControl.ReturnOrderValuesEventHandler(AddressOf Me.ReturnOrderValues)
                RemoveHandler DirectCast(lobjControl, BuySellFuturesControl).ForceFullOrderSent, New BuySellFuturesControl.ForceFullOrderSentEventHandler(AddressOf Me.RaiseForceFullOrderSent)
                AddHandler DirectCast(lobjControl, BuySellFuturesControl).ForceFullOrderSent, New BuySellFuturesControl.ForceFullOrderSentEventHandler(AddressOf Me.RaiseForceFullOrderSent)
                RemoveHandler DirectCast(lobjControl, BuySellFuturesControl).SetFocusToOrderBook, New BuySellFuturesControl.SetFocusToOrderBookEventHandler(AddressOf Me.HandleOrderBookFocus)
                AddHandler DirectCast(lobjControl, BuySellFuturesControl).SetFocusToOrderBook, New BuySellFuturesControl.SetFocusToOrderBookEventHandler(AddressOf Me.HandleOrderBookFocus)
            End If

        Next

        ' Second pass: every child receives the business logic and the arbitrage wiring that
        ' matches the count above.
        For Each lobjControl As Control In Me.Controls

            'Evaluate the total height for the BuySell control user controls
            lintTotalHeightOftheControl += lobjControl.Height

            If lobjControl.GetType Is GetType(BuySellCashControl) Then
                DirectCast(lobjControl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
                ' Unhooked first, then rehooked only when two or more order panels exist, so a
                ' lone panel never triggers the group save.
                RemoveHandler DirectCast(lobjControl, BuySellCashControl).SaveArbitrageOrder, New BuySellCashControl.SaveArbitrageOrderEventHandler(AddressOf Me.SaveArbitrageOrder)
                If lintControlCounter > 1 Then
                    Logger.WriteLog("Mode Set to Arbitrage in BuySellControl OnControlAdded , meaning there are more than one Order Entry Panel in our form. " & System.DateTime.Now.ToString & "." & System.DateTime.Now.Millisecond.ToString)
                    AddHandler DirectCast(lobjControl, BuySellCashControl).SaveArbitrageOrder, New BuySellCashControl.SaveArbitrageOrderEventHandler(AddressOf Me.SaveArbitrageOrder)
                    ' The mode is set on the child's OrderInfo, so that object must already exist
                    ' when the child is added.
                    DirectCast(lobjControl, BuySellCashControl).OrderInfo.Mode = BuySellCashControl.MODES.Arbitrage
                End If
            ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                DirectCast(lobjControl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
                RemoveHandler DirectCast(lobjControl, BuySellFuturesControl).SaveArbitrageOrder, New BuySellFuturesControl.SaveArbitrageOrderEventHandler(AddressOf Me.SaveArbitrageOrder)
                If lintControlCounter > 1 Then
                    Logger.WriteLog("Mode Set to Arbitrage in BuySellControl OnControlAdded , meaning there are more than one Order Entry Panel in our form. " & System.DateTime.Now.ToString & "." & System.DateTime.Now.Millisecond.ToString)
                    AddHandler DirectCast(lobjControl, BuySellFuturesControl).SaveArbitrageOrder, New BuySellFuturesControl.SaveArbitrageOrderEventHandler(AddressOf Me.SaveArbitrageOrder)
                    ' The futures panel is given the mode value defined by the cash control class.
                    DirectCast(lobjControl, BuySellFuturesControl).OrderInfo.Mode = BuySellCashControl.MODES.Arbitrage
                End If
            End If

            ' Every child, of any type, is cast to BuySellControlBase here, so only controls
            ' derived from it may be added to this container or the cast throws.
            RemoveHandler DirectCast(lobjControl, BuySellControlBase).AddBuySellControl, New BuySellControlBase.AddBuySellControlEventHandler(AddressOf Me.AddBuySellControl)
            RemoveHandler DirectCast(lobjControl, BuySellControlBase).RemoveBuySellControl, New BuySellControlBase.RemoveBuySellControlEventHandler(AddressOf Me.RemoveBuySellControl)
            AddHandler DirectCast(lobjControl, BuySellControlBase).AddBuySellControl, New BuySellControlBase.AddBuySellControlEventHandler(AddressOf Me.AddBuySellControl)
            AddHandler DirectCast(lobjControl, BuySellControlBase).RemoveBuySellControl, New BuySellControlBase.RemoveBuySellControlEventHandler(AddressOf Me.RemoveBuySellControl)

            lobjControl.Parent = Me

        Next
        ' The base call comes last, so ControlAdded subscribers see the child already wired.
        MyBase.OnControlAdded(e)
    End Sub

    ''' <summary>
    ''' Resizes this control and its parent to the total height of the remaining children. Example:
    ''' two 85-high panels with one removed give a height of 85; removing the last one gives 0. A
    ''' parent must be present when a child is removed.
    ''' </summary>
    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)

        If e Is Nothing OrElse e.Control Is Nothing Then
            ' Invalid usage of the event!
        Else


        End If

        Dim lintTotalHeightOftheControl As Integer
        ' The removed child is no longer in Controls when this runs, so only the remaining
        ' children are summed.
        For Each lobjControl As Control In Me.Controls
            'Evaluate the total height for the BuySell control user controls
            lintTotalHeightOftheControl += lobjControl.Height
        Next
        Me.Height = lintTotalHeightOftheControl
        Me.Parent.Height = lintTotalHeightOftheControl
        ' The base call comes after resizing, so ControlRemoved subscribers see the new height.
        MyBase.OnControlRemoved(e)
    End Sub

    ''' <summary>
    ''' Two passes: each child is validated in collection order and the pass stops at the first
    ''' failure; only if every child passes is each one saved. With no children the result stays
    ''' True and nothing is saved. The individual save results are not checked.
    ''' </summary>
    Private Sub SaveArbitrageOrder(KeyPressed As Windows.Forms.Keys)
        Dim lblnResult As Boolean = True
        For Each lobjChildControl As Control In Me.Controls
            If lobjChildControl.GetType Is GetType(BuySellCashControl) Then
                lblnResult = DirectCast(lobjChildControl, BuySellCashControl).ValidateOrder()
            ElseIf lobjChildControl.GetType Is GetType(BuySellFuturesControl) Then
                lblnResult = DirectCast(lobjChildControl, BuySellFuturesControl).ValidateOrder()
            End If
            ' Stops at the first invalid panel so no later panel is validated, and the save pass
            ' below is skipped.
            If Not lblnResult Then Exit For

        Next
        ' Records the outcome of the validation pass.
        mblnValidatedAllOrders = lblnResult
        If mblnValidatedAllOrders Then
            'Save the Orders in WIP
            For Each lobjChildControl As Control In Me.Controls
                If lobjChildControl.GetType Is GetType(BuySellFuturesControl) Then
                    lblnResult = DirectCast(lobjChildControl, BuySellFuturesControl).SaveOrder()
                ElseIf lobjChildControl.GetType Is GetType(BuySellCashControl) Then
                    lblnResult = DirectCast(lobjChildControl, BuySellCashControl).SaveOrder()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Merges the name/value pairs of all order panels into one request to the arbitrage order
    ''' servlet. Each name gets its child's position appended, so a Qty field in the second child
    ''' becomes Qty1. A repeated non-blank name within one child would be a duplicate key and make
    ''' Hashtable.Add throw.
    ''' </summary>
    Private Sub SendArbitrageOrder()
        Dim lintOrderCount As Integer = 0
        Dim lhashOrderArray As New Hashtable
        Dim lstrNames() As String
        Dim lstrValues() As String
        For Each lobjChildControl As Control In Me.Controls
            Dim lstrCurrentOrderNames() As String = Nothing
            Dim lstrCurrentOrderValues() As String = Nothing
            If lobjChildControl.GetType Is GetType(BuySellCashControl) Then
                lstrCurrentOrderNames = CType(DirectCast(lobjChildControl, BuySellCashControl).OrderInfo, CashOrderEntry).GetNames()
                lstrCurrentOrderValues = CType(DirectCast(lobjChildControl, BuySellCashControl).OrderInfo, CashOrderEntry).GetValues()
            ElseIf lobjChildControl.GetType Is GetType(BuySellFuturesControl) Then
                lstrCurrentOrderNames = CType(DirectCast(lobjChildControl, BuySellFuturesControl).OrderInfo, DerivativesOrderEntry).GetNames()
                lstrCurrentOrderValues = CType(DirectCast(lobjChildControl, BuySellFuturesControl).OrderInfo, DerivativesOrderEntry).GetValues()
            End If
            ' A child whose names or values are missing or empty adds nothing but still uses up a
            ' position number below.
            If Not lstrCurrentOrderNames Is Nothing AndAlso Not lstrCurrentOrderValues Is Nothing AndAlso lstrCurrentOrderNames.Length > 0 AndAlso lstrCurrentOrderValues.Length > 0 Then
                Dim lintLength As Integer = lstrCurrentOrderNames.Length
                For lintArrayLoopCounter As Integer = 0 To lintLength - 1
                    ' Blank names are skipped together with their values.
                    If Not lstrCurrentOrderNames(lintArrayLoopCounter) Is Nothing AndAlso Not lstrCurrentOrderNames(lintArrayLoopCounter).Trim = "" Then
                        lhashOrderArray.Add(lstrCurrentOrderNames(lintArrayLoopCounter) & CStr(lintOrderCount), lstrCurrentOrderValues(lintArrayLoopCounter))
                    End If
                Next
            End If
            ' Incremented for every child, so the suffix is the child's position in Controls.
            lintOrderCount += 1
        Next
        ReDim lstrNames(lhashOrderArray.Count + 3)
        ReDim lstrValues(lhashOrderArray.Count + 3)
        ' A Hashtable returns its Keys and Values in the same order, which keeps each name aligned
        ' with its value after the two copies.
        lhashOrderArray.Keys.CopyTo(lstrNames, 0)
        lhashOrderArray.Values.CopyTo(lstrValues, 0)
        Dim lstrData As String = modMDI.GetDataFromServer(Constants.Orders.SERVLET_NAME_ARBITRAGE_ORDER_ENTRY, lstrNames, lstrValues, False, Nothing, False, "")
        Dim objrecSucessDetails As New RecordSplitter.RecordHelper(lstrData)
        ' A positive number in the first field of the reply means the server refused the request;
        ' the message in the next field is shown. A non-numeric first field makes Convert.ToInt16
        ' throw.
        If Convert.ToInt16(objrecSucessDetails.getField(0, 0)) > 0 Then
            lstrData = objrecSucessDetails.getField(0, 1)
            Call modMDI.MessageBox_Show(Me.ParentForm, lstrData, gstrMyTitle, "BuySellControl", MessageBoxIcon.Warning)
        Else
            'We can hide the order control once update is complete it is important to hide it else the key states may interfer
            'to change the order entry panel.
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Returns the OrderInfo of each order panel in collection order; an empty container gives an
    ''' empty collection.
    ''' </summary>
    Public Function GetOrdersInfo() As OrderInfoCollection
        Dim lobjOrdersInfo As New OrderInfoCollection()
        For Each lobjChildControl As Control In Me.Controls
            If lobjChildControl.GetType Is GetType(BuySellCashControl) Then
                lobjOrdersInfo.Add(DirectCast(lobjChildControl, BuySellCashControl).OrderInfo)
            ElseIf lobjChildControl.GetType Is GetType(BuySellFuturesControl) Then
                lobjOrdersInfo.Add(DirectCast(lobjChildControl, BuySellFuturesControl).OrderInfo)
            End If
        Next
        Return lobjOrdersInfo
    End Function

    ''' <summary>
    ''' Any hide, including the one after a successful arbitrage send, raises OrderSent(True) so the
    ''' host can free the space.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        'When the visibility of this control is chagned and the is not visible,
        'then update the space on the UI using the event.
        If Not Me.Visible Then
            RaiseEvent OrderSent(True)
        End If
        MyBase.OnVisibleChanged(e)
    End Sub


    ''' <summary>
    ''' Creates one new empty Buy order, 1 for a cash panel and 2 for a derivatives panel, loads it
    ''' in arbitrage form and adds it at the top. Any other value adds nothing. The add runs
    ''' OnControlAdded, which switches every panel to arbitrage mode once there are two or more.
    ''' </summary>
    Public Sub AddBuySellControl(ByVal pintControltype As Integer)
        Dim lobjOrderControl As Control = Nothing
        Dim lobjCashOrderInfo As CashOrderInfo
        Dim lobjDerivativesOrderInfo As DerivativesOrderInfo

        If pintControltype = 1 Then
            lobjCashOrderInfo = New CashOrderInfo
            lobjOrderControl = New BuySellCashControl
            lobjCashOrderInfo.BuySellIndicator = Constants.General.BUY
            DirectCast(lobjOrderControl, BuySellCashControl).BusinessLogic = mobjBusinessLogic
            DirectCast(lobjOrderControl, BuySellCashControl).AddArbitrageOrder(lobjCashOrderInfo, "")

        ElseIf pintControltype = 2 Then
            lobjDerivativesOrderInfo = New DerivativesOrderInfo
            lobjOrderControl = New BuySellFuturesControl
            lobjDerivativesOrderInfo.BuySellIndicator = Constants.General.BUY
            DirectCast(lobjOrderControl, BuySellFuturesControl).BusinessLogic = mobjBusinessLogic
            DirectCast(lobjOrderControl, BuySellFuturesControl).AddArbitrageOrder(lobjDerivativesOrderInfo, "")
        End If
        ' Only types 1 and 2 reach the add, and only when a panel was actually created.
        Select Case pintControltype
            Case 1, 2
                If Not lobjOrderControl Is Nothing Then
                    lobjOrderControl.Dock = DockStyle.Top
                    Me.Controls.Add(lobjOrderControl)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Handler of  RemoveBuySellControl event raised by any BuySellControl.
    ''' </summary>
    ''' <param name="pobjControl">Control to be removed from the childern collection.</param>
    ''' <remarks></remarks>
    Public Sub RemoveBuySellControl(ByRef pobjControl As Control)
        ' Counts order panels before removing one; when there are exactly two, this removal will
        ' leave one, so every panel is switched back to Add mode and unhooked from the group save.
        Dim lintControlCount As Integer = 0
        ' Count the cash & derivative order entry controls.
        For Each objChildControl As Control In Me.Controls
            If objChildControl.GetType Is GetType(BuySellCashControl) Then
                lintControlCount += 1
            ElseIf objChildControl.GetType Is GetType(BuySellFuturesControl) Then
                lintControlCount += 1
            End If
        Next

        ' Goes from last to first so removing the matching child does not shift the indices still
        ' to be visited.
        For lintIndex As Integer = Me.Controls.Count - 1 To 0 Step -1
            Dim lobjControl As Control = Me.Controls(lintIndex)
            If lintControlCount = 2 Then
                If lobjControl.GetType Is GetType(BuySellCashControl) Then
                    DirectCast(lobjControl, BuySellCashControl).OrderInfo.Mode = BuySellCashControl.MODES.Add
                    RemoveHandler DirectCast(lobjControl, BuySellCashControl).SaveArbitrageOrder, New BuySellCashControl.SaveArbitrageOrderEventHandler(AddressOf Me.SaveArbitrageOrder)
                ElseIf lobjControl.GetType Is GetType(BuySellFuturesControl) Then
                    DirectCast(lobjControl, BuySellFuturesControl).OrderInfo.Mode = BuySellCashControl.MODES.Add
                    RemoveHandler DirectCast(lobjControl, BuySellFuturesControl).SaveArbitrageOrder, New BuySellFuturesControl.SaveArbitrageOrderEventHandler(AddressOf Me.SaveArbitrageOrder)
                End If
            End If

            ' The child is matched by the hash of its window handle rather than by reference.
            If pobjControl.Handle.GetHashCode = lobjControl.Handle.GetHashCode Then
                Me.Controls.Remove(pobjControl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handler of backofficeid changed event raised by any Buysellcontrol.
    ''' </summary>
    ''' <param name="pobjBuySellControl">Control which raised the event.</param>
    ''' <param name="pstrBackOfficeId">Changed backofficeid</param>
    ''' <remarks></remarks>
    Public Sub BackOfficeIdChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrBackOfficeId As String)
        ' Sends the new back-office id to every other order panel, skipping the sender by
        ' comparing window handle hashes; a Nothing sender sends nothing. Each receiver must
        ' implement IBuySellControl or the cast throws.
        If Not pobjBuySellControl Is Nothing Then
            For Each objChildControl As Control In Me.Controls
                If objChildControl.GetType Is GetType(BuySellCashControl) Then
                    If Not DirectCast(pobjBuySellControl, Control).Handle.GetHashCode = objChildControl.Handle.GetHashCode Then
                        DirectCast(objChildControl, IBuySellControl).ReceiveBackOfficeIdChange(pstrBackOfficeId)
                    End If
                ElseIf objChildControl.GetType Is GetType(BuySellFuturesControl) Then
                    If Not DirectCast(pobjBuySellControl, Control).Handle.GetHashCode = objChildControl.Handle.GetHashCode Then
                        DirectCast(objChildControl, IBuySellControl).ReceiveBackOfficeIdChange(pstrBackOfficeId)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handler of QuantityChanged event raised by any Buysellcontrol.
    ''' </summary>
    ''' <param name="pobjBuySellControl">Control which raised the event.</param>
    ''' <param name="pstrQuantity">Changed quantity</param>
    ''' <remarks></remarks>
    Public Sub QuantityChanged(ByRef pobjBuySellControl As BuySellControlBase, ByVal pstrQuantity As String)
        ' Same relay as BackOfficeIdChanged, for a quantity change: every order panel except the
        ' sender receives the new quantity.
        If Not pobjBuySellControl Is Nothing Then
            For Each objChildControl As Control In Me.Controls
                If objChildControl.GetType Is GetType(BuySellCashControl) Then
                    If Not DirectCast(pobjBuySellControl, Control).Handle.GetHashCode = objChildControl.Handle.GetHashCode Then
                        DirectCast(objChildControl, IBuySellControl).ReceiveQuantityChange(pstrQuantity)
                    End If
                ElseIf objChildControl.GetType Is GetType(BuySellFuturesControl) Then
                    If Not DirectCast(pobjBuySellControl, Control).Handle.GetHashCode = objChildControl.Handle.GetHashCode Then
                        DirectCast(objChildControl, IBuySellControl).ReceiveQuantityChange(pstrQuantity)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Passes focus on to the first child; with no children nothing receives it.
    ''' </summary>
    Protected Overrides Sub OnGotFocus(e As System.EventArgs)
        If Me.Controls.Count > 0 Then
            Me.Controls(0).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Forwards a child's ForceFullOrderSent with the same message and buy/sell indicator to this
    ''' control's subscribers.
    ''' </summary>
    Private Sub RaiseForceFullOrderSent(pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub
    ''' <summary>
    ''' Looks up the order list window in the shared popup collection under the key "frmListOrders"
    ''' and calls SetFocus(False) on it only if it exists and is visible; otherwise nothing happens.
    ''' </summary>
    Public Sub HandleOrderBookFocus()
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListOrders") Then
            Dim lfrmListOrdForm As frmListOrders = DirectCast(gfrmPopupWinColl.Item("frmListOrders"), frmListOrders)
            If Not lfrmListOrdForm Is Nothing AndAlso lfrmListOrdForm.Visible Then
                lfrmListOrdForm.SetFocus(False)
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
