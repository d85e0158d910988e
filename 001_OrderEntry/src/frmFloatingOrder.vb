' A floating order-entry window that hosts one buy/sell control, ctlBuySellControl, and sizes
' itself around the orders handed to that control. Addorder and EditOrder choose the title, width
' and height from the first order, then pass the orders on to the control. The control's OrderSent
' event hides the window, and its ForceFullOrderSent event forwards a message to the main MDI
' form. Closing is cancelled and turned into a deferred hide, so the same instance is reused. Its
' position is tracked while dragging and on close, saved by SaveWinSizenLoc and restored on load
' under the key "FRMFLOATINGORDER".
#Region "Imports"

Imports System.ComponentModel
Imports Constants


#End Region

Public Class frmFloatingOrder
#Region "Variables"

    ''' <summary>
    ''' Base width for Addorder, where 0 means unset. SetMaxScreenBounds sets it, and EditOrder also
    ''' overwrites it with 804 or 1030, so an Addorder after an edit uses that value instead of its
    ''' own defaults.
    ''' </summary>
    Dim mintMaxScreenWidth As Integer
    ''' <summary>
    ''' Last known window position, updated by dragging and by Closing. SaveWinSizenLoc reads
    ''' Me.Location instead only when X is 0, so a window dragged to X = 0 also falls back to its
    ''' current location.
    ''' </summary>
    Private mCurrFormLocation As Point
    ''' <summary>
    ''' Scratch point that MouseMove uses to compute each new window position.
    ''' </summary>
    Private newLocation As Point

#End Region

#Region "Variables"

#Region "Form Event Handlers"

    ''' <summary>
    ''' True from MouseDown until MouseUp; MouseMove moves the window only while this is set.
    ''' </summary>
    Private mblnClick As Boolean = False

    Private mintLeft As Integer = 0
    Private mintRight As Integer = 0


#End Region

#End Region

#Region "Properties"

    ''' <summary>
    ''' Holds the negated cursor position inside the window at MouseDown. Adding it to the screen
    ''' cursor position keeps the grabbed point under the cursor, e.g. a grab at (30, 12) with the
    ''' cursor at (500, 300) puts the window at (470, 288).
    ''' </summary>
    Dim mouse_offset As Point

#End Region

#Region "Methods"

    ''' <summary>
    ''' The MouseDown and MouseMove handlers are attached here after InitializeComponent, while
    ''' MouseUp is bound through Handles.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler Me.MouseDown, AddressOf frmFloatingOrder_MouseDown
        AddHandler Me.MouseMove, AddressOf frmFloatingOrder_MouseMove
    End Sub

    ''' <summary>
    ''' Write-only; the value is read only by Addorder as the base for the window width.
    ''' </summary>
    Public WriteOnly Property SetMaxScreenBounds() As Integer
        Set(ByVal pintMaxScreenWidth As Integer)
            mintMaxScreenWidth = pintMaxScreenWidth
        End Set
    End Property

    ''' <summary>
    ''' Closing only hides this form, so Load runs once per instance and the control's events are
    ''' subscribed once, not once per order.
    ''' </summary>
    Private Sub frmFloatingOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' After an order is sent, the window hides itself; the Boolean argument is not looked at.
        AddHandler ctlBuySellControl.OrderSent, AddressOf HideOrderEntryControl
        AddHandler ctlBuySellControl.ForceFullOrderSent, AddressOf OrderSentShowBroadCastMsg
        SetSizeNLoc()
        Me.DoubleBuffered = True

    End Sub
    Public Function CurrentKey() As String
        Return ctlBuySellControl.CurrentKey()

    End Function
    ''' <summary>
    ''' Returns the mode of the first order held by the control; Addorder compares it with 2. When
    ''' there are no orders, Nothing converted to Integer gives 0.
    ''' </summary>
    Public Function CurrentMode() As Integer

        Dim objOrderInfo As OrderEntry.OrderInfoCollection = ctlBuySellControl.GetOrdersInfo()
        If Not objOrderInfo Is Nothing AndAlso objOrderInfo.Count > 0 Then

            Return objOrderInfo.Item(0).Mode()

        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Restores only the saved location; the saved size is ignored because Addorder and EditOrder
    ''' size the window for each order.
    ''' </summary>
    Private Sub SetSizeNLoc()

        Dim htWinLocationSize As Hashtable
        ' Either ZALRORO flag selects the SQL settings store; otherwise the SQLite store is used.
        ' SaveWinSizenLoc makes the same choice, so reads and writes hit the same store.
        If modMDI.gblnZALROROSelf = True Or modMDI.gblnZALROROAll = True Then
            htWinLocationSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(modMDI.gobjUserScreenFieldsConn, modMDI.gobjUtilityLoginDetails.UserId)
        Else

            htWinLocationSize = UserWindowSettings.GetWindowsLocationAndSize(modMDI.gobjSQLLiteUserScreenFieldsCon, modMDI.gobjUtilityLoginDetails.UserId)
        End If

        ' Without a saved entry, the window goes to X = 10 and either sits on the main form's
        ' broadcast box or at Y = 465.
        If Not htWinLocationSize Is Nothing AndAlso htWinLocationSize.ContainsKey("FRMFLOATINGORDER") = True Then
            Dim objWinLocationSize As GUI.WindowLocationAndSize = CType(htWinLocationSize.Item("FRMFLOATINGORDER"), GUI.WindowLocationAndSize)

            Me.Location = objWinLocationSize.Location

            ' The lookup table is cleared and dropped once the location has been read.
            objWinLocationSize = Nothing
            htWinLocationSize.Clear()
            htWinLocationSize = Nothing
        Else
            If gblnShowSingleLineBroadCast Then
                ' Places the window 2 pixels above the broadcast text box, e.g. a box top of 470
                ' gives Y = 468.
                Me.Location = New System.Drawing.Point(10, gfrmMDIMain.txtBroadcast.Top - 2)
            Else
                Me.Location = New System.Drawing.Point(10, 465)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Saves mCurrFormLocation with the current size under "FRMFLOATINGORDER", using the same store
    ''' choice as SetSizeNLoc; any exception is swallowed, so a failed save leaves the window
    ''' unaffected.
    ''' </summary>
    Public Sub SaveWinSizenLoc()
        Try
            Dim objWinLocationSize As GUI.WindowLocationAndSize
            Dim htWinLocationSize As New Hashtable()
            ' X = 0 means no position was recorded yet by dragging or closing, so the current
            ' location is used.
            If mCurrFormLocation.X = 0 Then
                mCurrFormLocation = Me.Location
            End If

            objWinLocationSize = New GUI.WindowLocationAndSize("FRMFLOATINGORDER", mCurrFormLocation.X, mCurrFormLocation.Y, Me.Size.Width, Me.Size.Height)

            htWinLocationSize.Add("FRMFLOATINGORDER", objWinLocationSize)
            If modMDI.gblnZALROROSelf = True Or modMDI.gblnZALROROAll = True Then
                UserWindowSettingsSQL.SaveWindowsLocationAndSize(modMDI.gobjUserScreenFieldsConn, htWinLocationSize, False)
            Else
                UserWindowSettings.SaveWindowsLocationAndSize(modMDI.gobjSQLLiteUserScreenFieldsCon, htWinLocationSize, False)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Hides the window whatever flag the control passes.
    ''' </summary>
    Private Sub HideOrderEntryControl(ByVal pblnOrderSent As Boolean)

        Me.Hide()
    End Sub
    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        gfrmMDIMain.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)

    End Sub
    ''' <summary>
    ''' Expects at least one item; item 0 alone decides the title, the width and which key is
    ''' compared with the hosted rows, while the item count decides the height.
    ''' </summary>
    Public Sub Addorder(ByVal pobjOrdersDetails As ArrayList)
        Dim intFormWidth As Integer
        Me.DoubleBuffered = True
        ' A visible window whose first order has mode 2 is left untouched, so a new order cannot
        ' replace it; a hidden window always takes the order.
        If Not Me.Visible OrElse CurrentMode() <> 2 Then

            ' Types are compared by name; any first item that is not a DerivativesOrderInfo is
            ' cast to CashOrderInfo.
            If (pobjOrdersDetails(0).GetType().Name = GetType(OrderEntry.DerivativesOrderInfo).Name) Then
                ' Both branches give the same title: "Best Price" is appended only when the first
                ' order reports IsBestPrice.
                If (CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Exchange = Constants.General.EX_ZALVITRO And CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).Market = Constants.General.MKT_DERIVATIVE) Then
                    If CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).IsBestPrice() Then
                        Me.Text = "Order Entry - Best Price"
                    Else
                        Me.Text = "Order Entry"
                    End If


                Else
                    If CType(pobjOrdersDetails(0), OrderEntry.DerivativesOrderInfo).IsBestPrice() Then
                        Me.Text = "Order Entry - Best Price"
                    Else
                        Me.Text = "Order Entry"
                    End If
                End If
            Else
                If CType(pobjOrdersDetails(0), OrderEntry.CashOrderInfo).IsBestPrice() Then
                    Me.Text = "Order Entry - Best Price"
                Else
                    Me.Text = "Order Entry"
                End If

            End If
            ' Each child control tagged "Y" is made visible and gets its mblnIsSameMkt flag set
            ' from comparing its own key with the incoming order's key.
            Dim mblnIsSameMarket As Boolean = False
            For Each mobjControl As Control In Me.ctlBuySellControl.Controls
                If Not mobjControl Is Nothing AndAlso mobjControl.Tag = "Y" Then
                    If mobjControl.GetType() Is GetType(OrderEntry.BuySellFuturesControl) Then
                        CType(mobjControl, OrderEntry.BuySellFuturesControl).Visible = True
                        Dim mstrMarket, mstrNewControlKey As String
                        Dim mstrArrMarket(), mstrArrNewControlKey() As String

                        mstrNewControlKey = CType(mobjControl, OrderEntry.BuySellFuturesControl).CurrentKey.Trim
                        ReDim mstrArrNewControlKey(-1)
                        Dim mstrNKExchange As String = ""
                        Dim mstrNKMarket As String = ""
                        Dim mstrNKInstType As String = ""
                        ' Keys are split on '^' into exchange, market and instrument type; an
                        ' empty key leaves all three as "".
                        If mstrNewControlKey.Trim.Length > 0 Then
                            mstrArrNewControlKey = mstrNewControlKey.Split("^"c)
                            If mstrArrNewControlKey(0).Length > 0 Then
                                mstrNKExchange = mstrArrNewControlKey(0)
                            End If
                            If mstrArrNewControlKey(1).Length > 0 Then
                                mstrNKMarket = mstrArrNewControlKey(1)
                            End If
                            If mstrArrNewControlKey(2).Length > 0 Then
                                mstrNKInstType = mstrArrNewControlKey(2)
                            End If

                        End If

                        ' The incoming key is read late-bound through Object, so item 0 only needs
                        ' a Key member at run time.
                        mstrMarket = CType(pobjOrdersDetails(0), Object).Key
                        ReDim mstrArrMarket(-1)
                        Dim mstrARRKYExchange As String = ""
                        Dim mstrARRKYMarket As String = ""
                        Dim mstrARRKYInstType As String = ""
                        If mstrMarket.Trim.Length > 0 Then
                            mstrArrMarket = mstrMarket.Split("^"c)
                            If mstrArrMarket(0).Length > 0 Then
                                mstrARRKYExchange = mstrArrMarket(0)
                            End If
                            If mstrArrMarket(1).Length > 0 Then
                                mstrARRKYMarket = mstrArrMarket(1)
                            End If
                            If mstrArrMarket(2).Length > 0 Then
                                mstrARRKYInstType = mstrArrMarket(2)
                            End If

                        End If

                        CType(mobjControl, OrderEntry.BuySellFuturesControl).mblnIsSameMkt = False

                        ' Only instrument type and market are compared, not exchange, e.g.
                        ' "A^FO^FUT" and "B^FO^FUT" count as the same market, and two empty keys
                        ' also match.
                        If mstrARRKYInstType = mstrNKInstType Then
                            If mstrARRKYMarket = mstrNKMarket Then
                                mblnIsSameMarket = True
                                CType(mobjControl, OrderEntry.BuySellFuturesControl).mblnIsSameMkt = True
                            End If
                        End If

                    ElseIf mobjControl.GetType() Is GetType(OrderEntry.BuySellCashControl) Then
                        CType(mobjControl, OrderEntry.BuySellCashControl).Visible = True
                        Dim mstrMarket, mstrNewControlKey As String
                        Dim mstrArrMarket(), mstrArrNewControlKey() As String

                        mstrNewControlKey = CType(mobjControl, OrderEntry.BuySellCashControl).CurrentKey.Trim
                        ReDim mstrArrNewControlKey(-1)
                        Dim mstrNKExchange As String = ""
                        Dim mstrNKMarket As String = ""
                        Dim mstrNKInstType As String = ""
                        If mstrNewControlKey.Trim.Length > 0 Then
                            mstrArrNewControlKey = mstrNewControlKey.Split("^"c)
                            If mstrArrNewControlKey(0).Length > 0 Then
                                mstrNKExchange = mstrArrNewControlKey(0)
                            End If
                            If mstrArrNewControlKey(1).Length > 0 Then
                                mstrNKMarket = mstrArrNewControlKey(1)
                            End If
                            If mstrArrNewControlKey(2).Length > 0 Then
                                mstrNKInstType = mstrArrNewControlKey(2)
                            End If

                        End If

                        mstrMarket = CType(pobjOrdersDetails(0), Object).Key
                        ReDim mstrArrMarket(-1)
                        Dim mstrARRKYExchange As String = ""
                        Dim mstrARRKYMarket As String = ""
                        Dim mstrARRKYInstType As String = ""
                        If mstrMarket.Trim.Length > 0 Then
                            mstrArrMarket = mstrMarket.Split("^"c)
                            If mstrArrMarket(0).Length > 0 Then
                                mstrARRKYExchange = mstrArrMarket(0)
                            End If
                            If mstrArrMarket(1).Length > 0 Then
                                mstrARRKYMarket = mstrArrMarket(1)
                            End If
                            If mstrArrMarket(2).Length > 0 Then
                                mstrARRKYInstType = mstrArrMarket(2)
                            End If

                        End If

                        CType(mobjControl, OrderEntry.BuySellCashControl).mblnIsSameMkt = False

                        If mstrARRKYInstType = mstrNKInstType Then
                            If mstrARRKYMarket = mstrNKMarket Then
                                mblnIsSameMarket = True
                                CType(mobjControl, OrderEntry.BuySellCashControl).mblnIsSameMkt = True
                            End If
                        End If
                    End If
                End If
            Next
            ' A width of 0 means SetMaxScreenBounds was never set. Cash then defaults to 804,
            ' giving a form width of 794. Derivatives default to 1030, used as is. The default is
            ' not kept, so the next order of the other kind gets its own width.
            If pobjOrdersDetails(0).GetType().Name = GetType(OrderEntry.CashOrderInfo).Name Then
                intFormWidth = If(mintMaxScreenWidth = 0, 804, mintMaxScreenWidth) - 10
            Else
                intFormWidth = If(mintMaxScreenWidth = 0, 1030, mintMaxScreenWidth)
            End If
            ' Each row takes 88 pixels plus 35 for the frame, e.g. 3 orders give 3 × 88 + 35 =
            ' 299. Height is locked by setting both minimum and maximum.
            If pobjOrdersDetails.Count > 1 Then
                Dim intHeight As Integer = (88 * pobjOrdersDetails.Count) + 35
                Me.MaximumSize = New System.Drawing.Size(intFormWidth, intHeight)
                Me.MinimumSize = New System.Drawing.Size(intFormWidth, intHeight)
                Me.Size = New System.Drawing.Size(intFormWidth, intHeight)
                ctlBuySellControl.Height = intHeight
            Else
                ' A single order uses a fixed height of 125; only MaximumSize is set here, so
                ' MinimumSize keeps whatever value it had before.
                Me.MaximumSize = New System.Drawing.Size(intFormWidth, 125)
                Me.Size = New System.Drawing.Size(intFormWidth, 125)
                ctlBuySellControl.Width = intFormWidth
                ctlBuySellControl.Height = 125
            End If
            Me.Visible = True

            ' Layout is paused while the control rebuilds its rows and resumed only after the
            ' saved size has been put back.
            ctlBuySellControl.SuspendLayout()
            ' A row of the other kind is replaced, and its removal shrinks the form to the rows left.
            Dim lobjSize As System.Drawing.Size = Me.Size
            Try
                ctlBuySellControl.Visible = True
                ' Any exception from the control is swallowed, and the size restore and layout
                ' resume below still run.
                ctlBuySellControl.AddOrder(pobjOrdersDetails)

            Catch
            End Try
            Me.Size = lobjSize
            ctlBuySellControl.ResumeLayout()
            ctlBuySellControl.SetFocusOnControl()

        End If
    End Sub
    ''' <summary>
    ''' Always titled plain "Order Entry" with a fixed height of 125. The width chosen here stays in
    ''' mintMaxScreenWidth for later Addorder calls.
    ''' </summary>
    Public Sub EditOrder(ByVal pobjOrderInfo As OrderEntry.OrderInfo)
        Dim intFormWidth As Integer
        Me.Text = "Order Entry"
        If pobjOrderInfo.GetType().Equals(GetType(OrderEntry.CashOrderInfo)) Then
            mintMaxScreenWidth = 804
            intFormWidth = mintMaxScreenWidth - 10
        Else
            mintMaxScreenWidth = 1030
            intFormWidth = mintMaxScreenWidth
        End If
        Me.Size = New System.Drawing.Size(intFormWidth, 125)

        Me.Visible = True
        ctlBuySellControl.SuspendLayout()
        ' As in Addorder: a row of the other kind is replaced, and its removal shrinks the form to the rows left.
        Dim lobjSize As System.Drawing.Size = Me.Size
        ' Unlike Addorder, the size restore and ResumeLayout sit inside the Try, so an exception
        ' from EditOrder skips both.
        Try
            ctlBuySellControl.Visible = True
            ctlBuySellControl.EditOrder(pobjOrderInfo)
            Me.Size = lobjSize
            ctlBuySellControl.ResumeLayout()
        Catch
        End Try
    End Sub
    Public Sub SetFocusToControl()
        ctlBuySellControl.SetFocusOnControl()
    End Sub
    ''' <summary>
    ''' The close is cancelled so the instance survives. The hide is queued through BeginInvoke and
    ''' runs after this handler returns, and the layout suspended here is resumed there.
    ''' </summary>
    Private Sub frmFloatingOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mCurrFormLocation = Me.Location
        Me.SuspendLayout()
        e.Cancel = True
        ctlBuySellControl.BeginInvoke(New MethodInvoker(AddressOf fnSetVisibility))

        ' Focus moves through the popup-window cycle unless gblnFocusMWfrmBks is set. In that case
        ' it goes to the active MDI child when one exists with a valid handle, otherwise to the
        ' main form.
        If Not gblnFocusMWfrmBks Then
            modMDI.ShiftBetweenPopupWindowsOnEscape(True)
        ElseIf Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso Not gfrmMDIMain.ActiveMdiChild.Handle = System.IntPtr.Zero Then
            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
        Else
            Putfocus(gfrmMDIMain.Handle)
        End If

    End Sub

    ''' <summary>
    ''' Runs later on the UI thread, queued by Closing.
    ''' </summary>
    Private Sub fnSetVisibility()
        Me.Visible = False
        ' The layout suspended as the window closed, or the next order's row is never laid out.
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The form is dragged by its body: MouseDown keeps the grip, MouseMove follows it until MouseUp.
    ''' </summary>
    Private Sub frmFloatingOrder_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        mblnClick = True
        mouse_offset = New Point(-e.X, -e.Y)
    End Sub

    ''' <summary>
    ''' Uses screen coordinates from Control.MousePosition, so the move does not depend on the
    ''' event's client coordinates. It also records the position for SaveWinSizenLoc.
    ''' </summary>
    Private Sub frmFloatingOrder_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mblnClick Then
            newLocation = Control.MousePosition
            newLocation.Offset(mouse_offset.X, mouse_offset.Y)
            Me.Location = newLocation
            mCurrFormLocation = newLocation
        End If
    End Sub

    Private Sub frmFloatingOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        mblnClick = False

    End Sub

    ''' <summary>
    ''' Every resize forces the Normal window state, so the window cannot stay minimized or
    ''' maximized.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Normal
        MyBase.OnResize(e)
    End Sub

    ''' <summary>
    ''' Escape goes through Close, which only hides the window. Other keys go to the main form's key
    ''' handler, except Delete, F1, F2, keypad + and −, Shift, and a modifier that is exactly Shift
    ''' or exactly Alt.
    ''' </summary>
    Private Sub frmFloatingOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        Else
            ' Modifiers are compared for equality, so combinations such as Ctrl+Shift are still
            ' forwarded.
            If Not (e.KeyCode = Keys.Delete Or e.KeyCode = Keys.F1 Or e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.Shift Or e.KeyCode = Keys.ShiftKey Or e.Modifiers = Keys.Shift Or e.Modifiers = Keys.Alt) Then
                gfrmMDIMain.frmMDI_KeyDown(sender, e)
            End If
        End If

    End Sub

#End Region

End Class
