' Provides the form for entering a new repo order or modifying a booked one. AddOrder (new orders,
' EXPLORER mode) and EditOrder (edits, BOOK mode) adopt a RepoOrderEntry object, style the form
' with SetControlForBuySellMode and fill the controls through PopulateControls. SaveOrder copies
' the controls back into that object with SetValuesFromControl, calls the object's own SaveOrder,
' reports any error and focuses the failing field through the mobjControls table. Once the object
' reports OrderSent, the form hides and returns focus elsewhere. Closing never disposes the form,
' so one instance and its shared mobjRepoOrderEntry and mblnOrderEntered state are reused across
' orders.
Imports Constants.General

Imports ContractSelector
Imports GUI
Imports CommonDialog
Imports Utilities

Public Class frmRepoOrderEntry

#Region "Private Member Varaibles"
#Region "Objects"
    ''' <summary>
    ''' The order currently on screen. AddOrder and EditOrder replace it, and its Mode decides which
    ''' branches run in population, reading back and saving.
    ''' </summary>
    Private mobjRepoOrderEntry As OrderEntry.RepoOrderEntry
#End Region

    ''' <summary>
    ''' Shared by SaveOrder_Click and ControlKeyDown, so a save and a key-driven focus change never
    ''' run inside each other's lock block at the same time.
    ''' </summary>
    Private mobjLockObject As New Object

#Region "Form Variables"
    ''' <summary>
    ''' Latched True once the order object reports OrderSent. While set, SaveOrder returns False
    ''' without resending. Only AddOrder and EditOrder clear it.
    ''' </summary>
    Private mblnOrderEntered As Boolean
    ''' <summary>
    ''' Rebuilt on every read of CurrentKey rather than kept in step with the selector.
    ''' </summary>
    Private mstrCurrentKey As String
    ''' <summary>
    ''' Holds 42 slots (indices 0 to 41) indexed by RepoOrderEntry.FieldPosition values.
    ''' MapControlToProperties fills seven of them and the rest stay Nothing. SaveOrder uses a
    ''' positive error code as the index, so a code must fall in that range to focus a control.
    ''' </summary>
    Private mobjControls(41) As Object
#End Region

#End Region

#Region "Public Events"
    ''' <summary>
    ''' Raised after a successful save in BOOK mode, in place of the focus hand-off used for new
    ''' orders.
    ''' </summary>
    Public Event SetFocusToOrderBook()
    ''' <summary>
    ''' Raised with True every time the form is closed, since closing is turned into hiding.
    ''' </summary>
    Public Event OrderSent(ByVal pblnOrderSent As Boolean)
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

#End Region

#Region "Properties"
    ''' <summary>
    ''' Identifies the contract chosen in the selector. AddOrder compares it with the order object's
    ''' Key to decide between a partial and a full refresh.
    ''' </summary>
    Public ReadOnly Property CurrentKey() As String
        Get
            ' Joins token, exchange id and market id with "^". For example, token 501, exchange 3
            ' and market 1 give "501^3^1".
            mstrCurrentKey = Me.ctlRepoContractSelector.CurrentToken & "^" & _
                             Me.ctlRepoContractSelector.ExchangeId & "^" & _
                             Me.ctlRepoContractSelector.MarketId
            Return mstrCurrentKey
        End Get
    End Property
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Each handler is removed before it is added, so a handler that is already attached is not
    ''' subscribed twice.
    ''' </summary>
    Private Sub frmRepoOrderEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The back-office id control needs the login details before any id is pushed into it by
        ' later population.
        Me.ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails

        'Handles "FormClosing" Event
        RemoveHandler Me.FormClosing, AddressOf RepoOrder_FormClosing
        AddHandler Me.FormClosing, AddressOf RepoOrder_FormClosing

        'Handles "KeyDown" Event
        RemoveHandler Me.KeyDown, AddressOf RepoOrder_KeyDown
        AddHandler Me.KeyDown, AddressOf RepoOrder_KeyDown

        'Handles "SelectedIndexChanged" Event
        RemoveHandler Me.cboClientType.SelectedIndexChanged, AddressOf ClientType_IndexChanged
        AddHandler Me.cboClientType.SelectedIndexChanged, AddressOf ClientType_IndexChanged

        'Handles "Click" Event
        RemoveHandler Me.btnSaveOrder.Click, AddressOf SaveOrder_Click
        AddHandler Me.btnSaveOrder.Click, AddressOf SaveOrder_Click

        'Handles "txtAmount KeyPress" Event 
        RemoveHandler txtAmount.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Quantity uses the shared numeric filter, while the repo rate uses the local filter
        ' below, which also accepts "/".
        AddHandler txtAmount.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress

        RemoveHandler txtReporate.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
        AddHandler txtReporate.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus

        RemoveHandler txtAmount.KeyDown, AddressOf txtAmount_KeyDown
        AddHandler txtAmount.KeyDown, AddressOf txtAmount_KeyDown

        RemoveHandler txtReporate.KeyDown, AddressOf txtRate_KeyDown
        AddHandler txtReporate.KeyDown, AddressOf txtRate_KeyDown

        'Handels "Custodian Id Key Press"
        RemoveHandler Me.txtCustodainId.KeyPress, AddressOf txtCustodianId_KeyPress
        AddHandler Me.txtCustodainId.KeyPress, AddressOf txtCustodianId_KeyPress
        ' Walks the whole control tree so that ControlKeyDown sees key presses from every nested
        ' control. The error-focus table is built afterwards.
        Me.SetKeyDownControl(Me.Controls)
        MapControlToProperties()
    End Sub
    ''' <summary>
    ''' Cancelling the close keeps the instance, its controls and its handlers alive for the next
    ''' AddOrder or EditOrder. Listeners are told through OrderSent(True) before the form hides.
    ''' </summary>
    Private Sub RepoOrder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Me.SuspendLayout()
        RaiseEvent OrderSent(True)
        Me.Hide()
        Me.ResumeLayout()
        e.Cancel = True
    End Sub
    Private Sub RepoOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape goes through Close, which FormClosing turns into a hide.
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        ElseIf (e.KeyCode <> Keys.Delete) AndAlso (e.KeyCode <> Keys.Add) AndAlso (e.KeyCode <> Keys.Subtract) Then
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Ignored in BOOK mode, where EditOrder also disables the combo. For OWN, the back-office id
    ''' is forced to BROKER_ID and the UCC panel is locked. For any other type, the id is blanked
    ''' only if it still holds BROKER_ID, so a client id typed earlier survives.
    ''' </summary>
    Private Sub ClientType_IndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode Then
            Exit Sub
        End If

        If Me.cboClientType.Text.Trim.ToUpper = OWN.ToUpper Then
            If (ctlBackOfficeId.MyTextData <> BROKER_ID) Then
                ' The field is blanked before BROKER_ID is assigned, so the control gets two
                ' assignments rather than one.
                ctlBackOfficeId.SetTxtBackOfficeId = ""
                ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            End If
            pnlUcc.Enabled = False
        Else
            If ctlBackOfficeId.SubUserBackOfficeId = BROKER_ID Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            pnlUcc.Enabled = True
            ' Switching away from OWN also asks the back-office control to reset its display.
            ctlBackOfficeId.ResetControlDisplay = True
        End If
    End Sub
    Private Sub SaveOrder_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs the whole save under the shared lock.
        SyncLock mobjLockObject
            SaveOrder()
        End SyncLock
    End Sub
    ''' <summary>
    ''' Rejects by default, then lets through only digits, backspace, ".", tab and "/". A keypress
    ''' that an earlier handler already marked as handled is left alone.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Not e.Handled Then
            e.Handled = True
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "." OrElse e.KeyChar = vbTab OrElse e.KeyChar = "/" Then
                e.Handled = False
                ' A second decimal point is blocked. With "4.5" in the box, typing "." is
                ' rejected.
                If (e.KeyChar = "." AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, ".") > 0) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Up and Down step the quantity in board-lot units. Division here is floating point and CInt
    ''' rounds half to even. With a lot of 100, Up from 250 gives 2.5, which rounds to 2, then 3 ×
    ''' 100 = 300. Up from 260 gives 2.6, which rounds to 3, then 400. Down from 300 gives (3 − 1) ×
    ''' 100 = 200. Any conversion failure, such as Up on an empty box or a board lot of 0, is
    ''' caught, and the text stays as it was.
    ''' </summary>
    Private Sub txtAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim lngBoardLot As Long = 0
            Dim tstxtRepoAmount As TextBox = CType(sender, TextBox)
            ' Both branches read the board lot from the order's contract. The only difference is
            ' that there is nothing to read when no contract is attached.
            If mobjRepoOrderEntry.RepoContract IsNot Nothing AndAlso mobjRepoOrderEntry.RepoContract.Symbol.Trim.ToUpper = ctlRepoContractSelector.Symbol.Trim.ToUpper Then
                lngBoardLot = mobjRepoOrderEntry.RepoContract.BoardLotQuantity
            Else
                If mobjRepoOrderEntry.RepoContract Is Nothing Then
                    Exit Sub
                End If
                lngBoardLot = mobjRepoOrderEntry.RepoContract.BoardLotQuantity
            End If
            If e.KeyCode = Keys.Down Then
                If tstxtRepoAmount.Text.Trim.Length > 0 Then

                    ' A value already equal to one lot is left as is, and the clamp below keeps it
                    ' there.
                    If (CInt(tstxtRepoAmount.Text) <> lngBoardLot) Then
                        tstxtRepoAmount.Text = (CInt(CInt(tstxtRepoAmount.Text) / lngBoardLot - 1) * lngBoardLot).ToString

                    End If
                    ' A step below one board lot, e.g. Down from 0 giving -10 or from 15 giving 0,
                    ' is reset to one board lot.
                    If (CInt(tstxtRepoAmount.Text) < lngBoardLot) Then
                        tstxtRepoAmount.Text = lngBoardLot.ToString
                    End If
                End If
            ElseIf e.KeyCode = Keys.Up Then
                ' Up does not test for empty text. CInt("") throws, and the Catch leaves the box
                ' empty.
                tstxtRepoAmount.Text = (CInt(CInt(tstxtRepoAmount.Text) / lngBoardLot + 1) * lngBoardLot).ToString
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Up and Down step the repo rate by one tick and snap it to the tick grid, shown with two
    ''' decimals. The tick is the contract's TickSize divided by 100 when the contract's symbol
    ''' matches the selector, otherwise 0.01. For example, a TickSize of 5 gives a tick of 0.05.
    ''' Errors are swallowed and leave the text unchanged.
    ''' </summary>
    Private Sub txtRate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim dblTickSize As Double = 0
            Dim dblPrice As Double = 0
            Dim IsMinus As Boolean = False
            Dim AllowNegative As Boolean = False
            Dim IsPlus As Boolean = False
            Dim tstxtRepoPrice As TextBox = CType(sender, TextBox)

            If mobjRepoOrderEntry.RepoContract IsNot Nothing AndAlso mobjRepoOrderEntry.RepoContract.Symbol.Trim.ToUpper = ctlRepoContractSelector.Symbol.Trim.ToUpper Then
                dblTickSize = Double.Parse(CStr(mobjRepoOrderEntry.RepoContract.TickSize)) / 100
            Else
                dblTickSize = 0.01
            End If

            ' An empty box, or one holding only "/", counts as a rate of 0.
            If tstxtRepoPrice.Text.Trim.Length = 0 OrElse tstxtRepoPrice.Text.Trim = "/" Then
                dblPrice = 0
            Else
                dblPrice = CDbl(tstxtRepoPrice.Text)
            End If

            If Not (dblPrice = Math.Abs(dblPrice)) Then
                IsMinus = True
            End If

            If dblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                tstxtRepoPrice.Text = CStr(dblPrice - dblTickSize)

                ' AllowNegative is never set to True, so stepping down never goes below zero. With
                ' a tick of 0.05, Down from 0.03 gives −0.02, which becomes "0".
                If Not AllowNegative AndAlso CDbl(tstxtRepoPrice.Text.Trim) < 0 Then tstxtRepoPrice.Text = "0"
            ElseIf dblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                tstxtRepoPrice.Text = CStr(dblPrice + dblTickSize)
            End If

            If Not String.IsNullOrWhiteSpace(tstxtRepoPrice.Text) Then
                ' Zero is left as plain "0". Any other stepped value is rounded to the nearest
                ' tick multiple, with midpoints rounded away from zero, and then to two decimals.
                ' With a tick of 0.05, Up from 7.12 gives 7.17, then 7.17 / 0.05 = 143.4, which
                ' rounds to 143, and 143 × 0.05 = 7.15.
                If CDbl(tstxtRepoPrice.Text.Trim) <> 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                    tstxtRepoPrice.Text = CStr(Math.Round(Math.Round((CDbl(tstxtRepoPrice.Text) / dblTickSize), MidpointRounding.AwayFromZero) * dblTickSize, 2))
                    ' Pads to two decimals, so "7.5" becomes "7.50" and "7" becomes "7.00".
                    If tstxtRepoPrice.Text.IndexOf(".") > 0 Then
                        If tstxtRepoPrice.Text.Trim.Split(CChar("."))(1).Length = 1 Then
                            tstxtRepoPrice.Text = tstxtRepoPrice.Text & "0"
                        End If
                        If tstxtRepoPrice.Text.Trim.Split(CChar("."))(1).Length = 0 Then
                            tstxtRepoPrice.Text = tstxtRepoPrice.Text & "00"
                        End If
                    Else
                        tstxtRepoPrice.Text = tstxtRepoPrice.Text & ".00"
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtCustodianId_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim allowableCharectors As String
        ' Only ASCII letters, digits and backspace pass. Spaces, punctuation and accented letters
        ' are blocked.
        allowableCharectors = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz" & ControlChars.Back

        If Not allowableCharectors.Contains(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub
#End Region

#Region "Private Subroutines/Functions"

#Region " Control Mappings "

#Region " Initialize Controls "
    ''' <summary>
    ''' Offers the single EX_ZALVITRO entry and locks the combo, so the exchange cannot be changed
    ''' by hand.
    ''' </summary>
    Private Sub FillExchange()
        Me.cboExchange.Items.Clear()
        Me.cboExchange.Items.Add(EX_ZALVITRO)
        Me.cboExchange.Enabled = False
    End Sub

    ''' <summary>
    ''' Links each FieldPosition slot to the control that edits it. SaveOrder can then move focus to
    ''' the field named by the error code it gets back.
    ''' </summary>
    Private Sub MapControlToProperties()
        Me.mobjControls(OrderEntry.RepoOrderEntry.FieldPosition.ContractSelector) = Me.ctlRepoContractSelector
        Me.mobjControls(OrderEntry.RepoOrderEntry.FieldPosition.Quantity) = Me.txtAmount
        Me.mobjControls(OrderEntry.RepoOrderEntry.FieldPosition.Price) = Me.txtReporate
        Me.mobjControls(OrderEntry.RepoOrderEntry.FieldPosition.SubUserId) = Me.ctlBackOfficeId
        Me.mobjControls(OrderEntry.RepoOrderEntry.FieldPosition.CustodianCode) = Me.txtCustodainId
        Me.mobjControls(OrderEntry.RepoOrderEntry.FieldPosition.ClientType) = Me.cboClientType
        Me.mobjControls(OrderEntry.RepoOrderEntry.FieldPosition.OrderType) = Me.cboOrderType
    End Sub

    Private Sub FillOrderType()
        Me.cboOrderType.Items.Clear()
        Me.cboOrderType.Items.Add(ORDER_TYPE_LIMIT)
        ' Selecting index 0 after clearing makes the single entry the current value.
        Me.cboOrderType.SelectedIndex = 0
    End Sub

    Private Sub FillClientType()
        Me.cboClientType.Items.Clear()
        Me.cboClientType.Items.Add(OWN)
        Me.cboClientType.Items.Add(CLIENT)
        ' OWN sits at index 0. Selecting it after the clear raises SelectedIndexChanged, so
        ' ClientType_IndexChanged applies the OWN defaults outside BOOK mode.
        Me.cboClientType.SelectedIndex = 0
    End Sub

    Private Sub FillRetentionType()
        Me.cboRetentionType.Items.Clear()
        Me.cboRetentionType.Items.Add(RETENTION_GFD)
        Me.cboRetentionType.SelectedIndex = 0
    End Sub
#End Region

#Region " Get Reverse buy sell type from RepoOrderEntry "
    ''' <summary>
    ''' Since for REPO, Bid/Offer price is logical reversed while broadcasting,
    ''' Search is a Borrow then Ask Order is displayed in BID and vice versa
    ''' The reverse of Buysell indiactor is handled by this methods
    ''' </summary>   
    Private Sub GetReverseBuySellModeForRepo(ByRef pobjRepoOrderEntry As OrderEntry.RepoOrderEntry)
        ' Swaps BUY and SELL and passes any other value through unchanged. Because the parameter
        ' is ByRef and the change is made on the caller's object, two calls give back the original
        ' side.
        If pobjRepoOrderEntry.BuySellIndicator = BUY Then
            pobjRepoOrderEntry.BuySellIndicator = SELL
        ElseIf pobjRepoOrderEntry.BuySellIndicator = SELL Then
            pobjRepoOrderEntry.BuySellIndicator = BUY
        End If
    End Sub
#End Region

#Region "Control Appearance"
    ''' <summary>
    ''' A BUY indicator gets background #d66e83, black text, an "&amp;Borrow" button and an enabled
    ''' custodian field. SELL gets #726ed6, white text, "&amp;Lend" and a disabled custodian field.
    ''' In BOOK mode the caption is then chosen again and the button always reads "&amp;Modify".
    ''' This must run after the mode is set. In EditOrder, SetValuesToControl runs afterwards and
    ''' overrides ForeColor.
    ''' </summary>
    Private Sub SetControlForBuySellMode()
        Me.SuspendLayout()

        Dim strBorrowColorHTML As String = "#726ed6"
        Dim strLendColorHTML As String = "#d66e83"
        ' The side is compared case-insensitively here. The BOOK-mode check below compares it
        ' exactly against BUY.ToUpper.
        If Me.mobjRepoOrderEntry.BuySellIndicator.ToUpper = BUY.ToUpper Then
            If Not (Me.BackColor.Name = strLendColorHTML) Then
                Me.BackColor = System.Drawing.ColorTranslator.FromHtml(strLendColorHTML)
                Me.ForeColor = System.Drawing.Color.Black
                Me.btnSaveOrder.ForeColor = System.Drawing.Color.Black
            End If
            Me.btnSaveOrder.Text = "&Borrow"
            Me.Text = "Borrower Order Entry"
            Me.txtCustodainId.Enabled = True
        ElseIf Me.mobjRepoOrderEntry.BuySellIndicator.ToUpper = SELL.ToUpper Then
            If Not (Me.BackColor.Name = strBorrowColorHTML) Then
                Me.BackColor = System.Drawing.ColorTranslator.FromHtml(strBorrowColorHTML)
                Me.ForeColor = System.Drawing.Color.White
                Me.btnSaveOrder.ForeColor = System.Drawing.Color.Black
            End If
            Me.btnSaveOrder.Text = "&Lend"
            Me.Text = "Lender Order Entry"
            Me.txtCustodainId.Enabled = False
        End If

        'Modify
        If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode Then
            If Me.mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then
                Me.Text = "Borrower Order Entry"
            Else
                Me.Text = "Lender Order Entry"
            End If
            Me.btnSaveOrder.Text = "&Modify"

        End If
        Me.ResumeLayout()
    End Sub
#End Region

#End Region

#Region " Set Control Values "
    ''' <summary>
    ''' Only the custodian id is blanked. All other fields are overwritten by PopulateControls.
    ''' </summary>
    Private Sub ClearControls()
        Me.txtCustodainId.Text = ""
    End Sub

    ''' <summary>
    ''' The combos are always refilled first. With True, only amount and rate are refreshed, because
    ''' the contract selector already shows the order's contract. With False, every control is set
    ''' through SetValuesToControl.
    ''' </summary>
    Private Sub PopulateControls(ByVal pblnIsUpdateOnlyPandQ As Boolean)
        FillExchange()
        FillOrderType()
        FillClientType()
        FillRetentionType()

        'In order to Allow the ROW Series Order to be popualted with Current Market Depth Details we do a Normal Search
        'In order to complete data one can request for Contract Information
        If pblnIsUpdateOnlyPandQ Then

            'The Normal Search Caller form will pass Re-Object as an Addition
            If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode Then
                ' In EXPLORER mode the quantity starts at one board lot rather than the order's
                ' volume. AddOrder, the only caller that passes True, has always set EXPLORER mode
                ' before this point.
                Me.txtAmount.Text = Me.mobjRepoOrderEntry.RepoContract.BoardLotQuantity
            Else
                Me.txtAmount.Text = Me.mobjRepoOrderEntry.Volume
            End If

            Me.txtReporate.Text = Me.mobjRepoOrderEntry.Price
        Else
            If (gobjUtilityLoginDetails IsNot Nothing) Then
                Me.ctlBackOfficeId.LoginDetails = gobjUtilityLoginDetails
            End If
            'Populate All The Fields
            SetValuesToControl()
        End If
    End Sub

    ''' <summary>
    ''' Pushes the order object into the controls. Exchange and market go into the selector first,
    ''' then the contract fields are taken from RepoContract in EXPLORER mode or from the order's
    ''' own fields otherwise. After that come the token lookup, quantity, rate, client and order
    ''' type, custodian, back-office id and rollover. Any exception stops the sequence silently,
    ''' leaving the remaining controls as they were.
    ''' </summary>
    Private Sub SetValuesToControl()
        Try
            ' The exchange and market are set first so the selector's later fields are applied
            ' within them.
            Me.ctlRepoContractSelector.SetExchangeMarket(CStr(Me.mobjRepoOrderEntry.ExchangeID), CStr(Me.mobjRepoOrderEntry.MarketID))
            Me.cboExchange.Text = Me.mobjRepoOrderEntry.Exchange

            If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode Then
                Me.ctlRepoContractSelector.SecurityType = Me.mobjRepoOrderEntry.RepoContract.SecurityType
                Me.ctlRepoContractSelector.Symbol = Me.mobjRepoOrderEntry.Symbol
                Me.ctlRepoContractSelector.SettlementType = Me.mobjRepoOrderEntry.RepoContract.SettlementType
                Me.ctlRepoContractSelector.RepoType = Me.mobjRepoOrderEntry.RepoContract.Transferable
                Me.ctlRepoContractSelector.RepoTenure = Me.mobjRepoOrderEntry.RepoContract.RepoTenure
                Me.ctlRepoContractSelector.MaturityDate = Me.mobjRepoOrderEntry.RepoContract.DisplayMaturityDate
            Else
                Me.ctlRepoContractSelector.SecurityType = Me.mobjRepoOrderEntry.SecurityType
                Me.ctlRepoContractSelector.Symbol = Me.mobjRepoOrderEntry.Symbol
                Me.ctlRepoContractSelector.SettlementType = Me.mobjRepoOrderEntry.SettlementType
                Me.ctlRepoContractSelector.RepoType = Me.mobjRepoOrderEntry.RepoType
                Me.ctlRepoContractSelector.RepoTenure = Me.mobjRepoOrderEntry.RepoTenure
                Me.ctlRepoContractSelector.MaturityDate = Me.mobjRepoOrderEntry.DisplayMaturityDate
            End If

            Me.txtAmount.Focus()

            ' Runs only after every selector field is set, because it resolves the token from
            ' those selections.
            Me.ctlRepoContractSelector.PopulateCurrentToken()

            If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode Then
                Me.txtAmount.Text = Me.mobjRepoOrderEntry.RepoContract.BoardLotQuantity
            Else
                Me.txtAmount.Text = Me.mobjRepoOrderEntry.Volume
            End If

            Me.txtReporate.Text = Me.mobjRepoOrderEntry.Price
            ' Assigning the client type can raise SelectedIndexChanged. In BOOK mode the handler
            ' returns at once.
            Me.cboClientType.Text = Me.mobjRepoOrderEntry.ClientType

            SetOrderType()

            Me.txtCustodainId.Text = Me.mobjRepoOrderEntry.CustodianCode

            ' With IVRS configured, the back-office id is blanked and locked. Otherwise a client
            ' order gets the account prefix (EXPLORER mode, non-empty prefix) or the order's own
            ' BackOfficeId. A pro order whose LoginId is "OWN" has "BROKER" written into the
            ' object, not into the control.
            If Not gblnIVRS_Configured Then
                If Not Me.mobjRepoOrderEntry.ProClientIndicator Then
                    If Not Me.ctlBackOfficeId.LoginDetails Is Nothing Then
                        If (Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode) AndAlso (gstrAccountPrefix.Trim.Length > 0) Then
                            Me.ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                        Else
                            Me.ctlBackOfficeId.SetTxtBackOfficeId = Me.mobjRepoOrderEntry.BackOfficeId
                        End If
                    End If
                Else
                    If Me.mobjRepoOrderEntry.LoginId.Trim.ToUpper = "OWN" Then
                        Me.mobjRepoOrderEntry.BackOfficeId = "BROKER"
                    End If

                End If
            Else
                Me.ctlBackOfficeId.SetTxtBackOfficeId = ""
                Me.ctlBackOfficeId.Enabled = False
            End If
            If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode Then
                ' A new order always starts as OWN, which overrides the ClientType assigned
                ' earlier. If the selection changes, ClientType_IndexChanged then applies
                ' BROKER_ID and locks the UCC panel.
                Me.cboClientType.Text = OWN
            End If

            ' Forces white text whatever SetControlForBuySellMode chose, including the black used
            ' for BUY.
            If Me.ForeColor.Name <> Color.White.Name Then
                Me.ForeColor = Color.White
            End If

            ' In BOOK mode the rollover panel is locked, and the checkbox shows the stored
            ' IsRollOver only on the BUY side. For other modes the box starts unchecked, and the
            ' panel is editable only on the BUY side.
            If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode Then
                Me.pnlRollOver.Enabled = False
                If Me.mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then

                    Me.chkRollOver.Checked = Me.mobjRepoOrderEntry.IsRollOver
                Else
                    Me.chkRollOver.Checked = False
                End If
            Else
                Me.chkRollOver.Checked = False
                If Me.mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then
                    Me.pnlRollOver.Enabled = True
                Else
                    Me.pnlRollOver.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region " Get Values From Control "
    ''' <summary>
    ''' Copies the controls into the order object. EXPLORER mode refreshes the contract and every
    ''' order field. BOOK mode copies only the editable values and looks up a contract only when
    ''' none is attached. In any other mode nothing is copied. If no contract is found in EXPLORER
    ''' mode, the method returns before changing anything further.
    ''' </summary>
    Private Sub SetValuesFromControl()

        If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode Then

            Me.mobjRepoOrderEntry.Exchange = gobjUtilityEMS.GetExchangeString(CStr(Me.ctlRepoContractSelector.ExchangeId))

            'Get Contract Object based on selection from Contract Selector
            Dim objRepoContract As Utilities.ContractBase

            objRepoContract = GetRepoContractBasedOnExchange(ctlRepoContractSelector, mobjRepoOrderEntry.ExchangeID)

            If objRepoContract Is Nothing Then
                Exit Sub
            End If

            Me.mobjRepoOrderEntry.RepoContract = objRepoContract

            Me.mobjRepoOrderEntry.SecurityType = Me.mobjRepoOrderEntry.RepoContract.SecurityType
            ' A blank selector symbol gives an empty symbol. Otherwise the contract's symbol is
            ' stored, not the selector text.
            If Me.ctlRepoContractSelector.Symbol Is Nothing OrElse Me.ctlRepoContractSelector.Symbol.Trim = "" Then
                Me.mobjRepoOrderEntry.Symbol = ""
            Else
                Me.mobjRepoOrderEntry.Symbol = Me.mobjRepoOrderEntry.RepoContract.Symbol
            End If

            Me.mobjRepoOrderEntry.DisplayMaturityDate = Me.mobjRepoOrderEntry.RepoContract.DisplayExpiryDate

            Me.mobjRepoOrderEntry.SettlementType = Me.mobjRepoOrderEntry.RepoContract.SettlementType
            Me.mobjRepoOrderEntry.RepoType = Me.mobjRepoOrderEntry.RepoContract.Transferable
            Me.mobjRepoOrderEntry.RepoTenure = Me.mobjRepoOrderEntry.RepoContract.RepoTenure

            ' Volume and price are stored as the trimmed text, exactly as typed.
            Me.mobjRepoOrderEntry.Volume = Me.txtAmount.Text.Trim
            Me.mobjRepoOrderEntry.Price = Me.txtReporate.Text.Trim

            ' When the control's displayed text equals its sub-user detail, the sub-user's
            ' back-office id is stored. Otherwise the typed text itself is stored.
            If Me.ctlBackOfficeId.SubUserDetail = Me.ctlBackOfficeId.MyTextData Then
                Me.mobjRepoOrderEntry.BackOfficeId = Me.ctlBackOfficeId.SubUserBackOfficeId
            Else
                Me.mobjRepoOrderEntry.BackOfficeId = Me.ctlBackOfficeId.MyTextData
            End If
            Me.mobjRepoOrderEntry.UserId = CStr(Me.ctlBackOfficeId.SubSelectedUserID)
            Me.mobjRepoOrderEntry.AdminUsId = CStr(gobjUtilityLoginDetails.UserId)

            Me.mobjRepoOrderEntry.OrderRetentionStatus = Me.cboRetentionType.Text.Trim
            Me.mobjRepoOrderEntry.ClientType = Me.cboClientType.Text.Trim

            ' The pro flag is set only when the trimmed combo text equals OWN exactly, including
            ' case.
            If Me.mobjRepoOrderEntry.ClientType = OWN Then
                Me.mobjRepoOrderEntry.ProClientIndicator = True
            Else
                Me.mobjRepoOrderEntry.ProClientIndicator = False
            End If

            Me.mobjRepoOrderEntry.MaturityDate = CStr(Me.mobjRepoOrderEntry.RepoContract.ExpiryDate)
            ' The displayed order type is converted back to its id through GetOrderTypeId.
            Me.mobjRepoOrderEntry.OrderType = GetOrderTypeId(Me.cboOrderType.Text.Trim)

            Me.mobjRepoOrderEntry.Token = Me.mobjRepoOrderEntry.RepoContract.Id
            Me.mobjRepoOrderEntry.CustodianCode = Me.txtCustodainId.Text.Trim
            Me.mobjRepoOrderEntry.IsRollOver = Me.chkRollOver.Checked
        Else
            If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode Then
                Me.mobjRepoOrderEntry.Volume = Me.txtAmount.Text.Trim
                Me.mobjRepoOrderEntry.Price = Me.txtReporate.Text.Trim
                Me.mobjRepoOrderEntry.OrderRetentionStatus = Me.cboRetentionType.Text.Trim
                If mobjRepoOrderEntry.RepoContract Is Nothing Then
                    Dim objRepoContract As Utilities.ContractBase
                    objRepoContract = GetRepoContractBasedOnExchange(ctlRepoContractSelector, mobjRepoOrderEntry.ExchangeID)
                    Me.mobjRepoOrderEntry.RepoContract = objRepoContract
                End If

                Me.mobjRepoOrderEntry.ClientType = Me.cboClientType.Text.Trim

                If Me.mobjRepoOrderEntry.ClientType = OWN Then
                    Me.mobjRepoOrderEntry.ProClientIndicator = True
                Else
                    Me.mobjRepoOrderEntry.ProClientIndicator = False
                End If

                Me.mobjRepoOrderEntry.OrderType = GetOrderTypeId(Me.cboOrderType.Text.Trim)
                Me.mobjRepoOrderEntry.CustodianCode = Me.txtCustodainId.Text.Trim
                Me.mobjRepoOrderEntry.IsRollOver = Me.chkRollOver.Checked

            End If
        End If

    End Sub
#End Region

#Region " Clinet Type "
    ''' <summary>
    ''' EXPLORER mode always shows the limit type. BOOK mode maps the stored id to its text and
    ''' shows RL as limit. Any other mode, or an exception, leaves an empty string. The Finally
    ''' block writes the result to the combo in every case.
    ''' </summary>
    Private Sub SetOrderType()
        Dim pstrOrderType As String = String.Empty
        Try
            If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode Then
                pstrOrderType = ORDER_TYPE_LIMIT
            ElseIf Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode Then
                pstrOrderType = GetOrderType(Me.mobjRepoOrderEntry.OrderType)
                If pstrOrderType = ORDER_TYPE_RL Then
                    pstrOrderType = ORDER_TYPE_LIMIT
                End If
            End If
        Catch ex As Exception
            pstrOrderType = ""
        Finally
            Me.cboOrderType.Text = pstrOrderType
        End Try
    End Sub

    ''' <summary>
    ''' Maps an order-type value to its display text. An unmatched value is returned unchanged, so
    ''' unknown ids are shown raw.
    ''' </summary>
    Private Shared Function GetOrderType(ByVal pstrOrderType As String) As String
        Select Case pstrOrderType
            Case ORDER_TYPE_LIMIT_VALUE
                GetOrderType = ORDER_TYPE_LIMIT
            Case ORDER_TYPE_MKT_VALUE
                GetOrderType = ORDER_TYPE_MKT
            Case RETEN_IOC_VALUE
                GetOrderType = RETEN_IOC
            Case ORDER_TYPE_STOPLOSS_CON_VALUE
                GetOrderType = ORDER_TYPE_STOPLOSS_CONV
            Case ORDER_TYPE_STOPLOSS_NONCONV_VALUE
                GetOrderType = ORDER_TYPE_STOPLOSS_NONCONV
            Case ORDER_TYPE_RollOver_VALUE
                GetOrderType = ORDER_TYPE_RollOver
            Case ORDER_TYPE_OCO_VALUE
                GetOrderType = ORDER_TYPE_OCO
            Case Else
                GetOrderType = pstrOrderType
        End Select
    End Function

    ''' <summary>
    ''' Matches the trimmed text case-insensitively. RL maps to the literal "1" and SL to "3".
    ''' Unmatched text comes back as the original, untrimmed argument. A Nothing argument throws at
    ''' Trim, and the Catch returns Nothing.
    ''' </summary>
    Private Shared Function GetOrderTypeId(ByVal pstrOrderType As String) As String
        Try
            Select Case pstrOrderType.Trim.ToUpper
                Case ORDER_TYPE_LIMIT.ToUpper
                    GetOrderTypeId = ORDER_TYPE_LIMIT_VALUE

                Case ORDER_TYPE_MKT.ToUpper
                    GetOrderTypeId = ORDER_TYPE_MKT_VALUE

                Case RETEN_IOC.ToUpper
                    GetOrderTypeId = RETEN_IOC_VALUE

                Case ORDER_TYPE_STOPLOSS_CONV.ToUpper
                    GetOrderTypeId = ORDER_TYPE_STOPLOSS_CON_VALUE

                Case ORDER_TYPE_STOPLOSS_NONCONV.ToUpper
                    GetOrderTypeId = ORDER_TYPE_STOPLOSS_NONCONV_VALUE

                Case ORDER_TYPE_RL.ToUpper
                    GetOrderTypeId = "1"

                Case ORDER_TYPE_SL.ToUpper
                    GetOrderTypeId = "3"

                Case ORDER_TYPE_RollOver.ToUpper
                    GetOrderTypeId = ORDER_TYPE_RollOver_VALUE

                Case ORDER_TYPE_OCO.ToUpper
                    GetOrderTypeId = ORDER_TYPE_OCO_VALUE
                Case Else
                    GetOrderTypeId = pstrOrderType
            End Select
        Catch ex As Exception
            GetOrderTypeId = pstrOrderType
        End Try
    End Function
#End Region


#End Region

#Region "Public Subroutines/Functions"

#Region "Order Save/Cancel/Exit"
    ''' <summary>
    ''' The result is whatever the order object's SaveOrder returned. The method returns False early
    ''' when an earlier save from this form already went through, or when EXPLORER mode has no
    ''' contract for the selector. In the second case no message is shown.
    ''' </summary>
    Public Function SaveOrder() As Boolean

        Dim pstrError As String = ""
        Dim plngErrorCode As Integer = 0
        Dim pblnResult As Boolean
        Dim pblnKeepDatainBuffer As Boolean = False

        If Me.mblnOrderEntered Then
            Return pblnResult
        End If
        Dim pstrCurrentKey As String

        pstrCurrentKey = Me.CurrentKey

        If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode AndAlso GetRepoContractBasedOnExchange(ctlRepoContractSelector, mobjRepoOrderEntry.ExchangeID) Is Nothing Then
            Return pblnResult
        End If
        SetValuesFromControl()

        ' The object's SaveOrder fills the error text and code through its ByRef arguments, and
        ' may raise OrderSent, which is forwarded by OrderSentShowBroadCastMsg.
        pblnResult = Me.mobjRepoOrderEntry.SaveOrder(pstrError, plngErrorCode, False, False, True, False)
        If Me.mobjRepoOrderEntry.OrderEntryState = OrderEntry.OrderEntryParameters.enumOrderEntryState.OrderSent Then
            Me.mblnOrderEntered = True
        End If
        If Not pstrError Is Nothing AndAlso pstrError.Length > 0 Then
            ' A code of 0 with message text is shown with the exclamation icon. A non-zero code is
            ' shown with the information icon.
            If plngErrorCode = 0 Then
                MessageBox_Show(Me, pstrError, gstrMyTitle, Me.Text, MessageBoxIcon.Exclamation)
            Else
                MessageBox_Show(Me, pstrError, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            End If
        End If
        If plngErrorCode > 0 Then
            If Not mobjControls Is Nothing AndAlso mobjControls.Length > 0 Then
                ' Code 90 is skipped. Any other positive code is used directly as an index into
                ' mobjControls.
                If Not plngErrorCode = 90 Then
                    If Not mobjControls(plngErrorCode) Is Nothing Then
                        CType(mobjControls(plngErrorCode), Control).Focus()
                    End If
                End If
            End If
        End If
        ' After a successful send the form hides. New orders hand focus to the active popup when
        ' it is the orders list or market-by-price window and is visible. Otherwise focus goes to
        ' the active MDI child, then to the main window. Edits raise SetFocusToOrderBook instead.
        If Me.mobjRepoOrderEntry.OrderEntryState = OrderEntry.OrderEntryParameters.enumOrderEntryState.OrderSent Then
            Me.Hide()
            If Me.mobjRepoOrderEntry.Mode <> OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode Then
                If Not gfrmPopupWinColl Is Nothing Then
                    If gstrActivePopupWin = "frmListOrders" OrElse gstrActivePopupWin = "frmMarketByPrice" Then
                        Dim frmPopupwindow As GUI.cmpForm
                        frmPopupwindow = CType(gfrmPopupWinColl.Item(gstrActivePopupWin), GUI.cmpForm)
                        If Not frmPopupwindow Is Nothing AndAlso frmPopupwindow.Visible AndAlso Not frmPopupwindow.Handle = System.IntPtr.Zero Then
                            Putfocus(frmPopupwindow.Handle)
                            Return pblnResult
                        End If
                    End If
                End If
                If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso gfrmMDIMain.ActiveMdiChild.Visible AndAlso Not gfrmMDIMain.ActiveMdiChild.Handle = System.IntPtr.Zero Then
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                Else
                    Putfocus(gfrmMDIMain.Handle)
                End If
            Else
                RaiseEvent SetFocusToOrderBook()
            End If
        End If
        Return pblnResult
    End Function
    ''' <summary>
    ''' Leaves amount, rate, custodian id and rollover alone. EditOrder passes False, so only those
    ''' fields stay editable when modifying.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        Me.cboOrderType.Enabled = pblnEnable
        Me.cboRetentionType.Enabled = pblnEnable
        Me.ctlBackOfficeId.Enabled = pblnEnable
        Me.cboClientType.Enabled = pblnEnable
        Me.cboExchange.Enabled = pblnEnable
        Me.ctlRepoContractSelector.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' It is called when User selects 'EDIT' facility of Book window   
    ''' </summary>
    Public Function EditOrder(ByRef pobjRepoOrderEntry As OrderEntry.RepoOrderEntry) As Boolean
        ' Forces BOOK mode on the caller's object, clears the sent latch and adopts the object.
        ' The styling, population and locking steps then run in that order. Returns True whenever
        ' an object is given and no exception occurs, and False otherwise.
        Try
            If Not pobjRepoOrderEntry Is Nothing Then
                pobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode
                mblnOrderEntered = False
                Me.mobjRepoOrderEntry = New OrderEntry.RepoOrderEntry    ' Re-Initializing RepoOrderEntry for Edit
                Me.mobjRepoOrderEntry = pobjRepoOrderEntry
                ' Removing the handler before adding it means the OrderSent handler is not
                ' attached twice when the same object is edited again.
                RemoveHandler Me.mobjRepoOrderEntry.OrderSent, AddressOf Me.OrderSentShowBroadCastMsg
                AddHandler Me.mobjRepoOrderEntry.OrderSent, AddressOf Me.OrderSentShowBroadCastMsg
                Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode
                ClearControls()
                SetControlForBuySellMode()
                PopulateControls(False)
                EnableDisableControls(False)
                ' For this exchange, the order-type combo is locked outside the currency market,
                ' and also for OCO book types within it.
                If gobjUtilityEMS.GetExchangeId(Me.mobjRepoOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
                    If gobjUtilityEMS.GetMarketId(Me.mobjRepoOrderEntry.Market) <> MKT_CURRENCY_VALUE Then
                        Me.cboOrderType.Enabled = False
                    ElseIf Me.mobjRepoOrderEntry.BookType = ORDER_TYPE_OCO Then
                        Me.cboOrderType.Enabled = False
                    End If
                End If
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function
    ''' <summary>
    ''' It is called when User selects 'NEW' facility of Book window
    ''' </summary>    
    Public Sub AddOrder(ByRef pobjRepoOrderEntry As OrderEntry.RepoOrderEntry)
        ' Prepares the form for a new order from the caller's object. The side is flipped before
        ' the mode and colours are set, because SetControlForBuySellMode reads the flipped side.
        ' For example, an incoming BUY becomes SELL and shows "&Lend". When no contract is
        ' attached, the controls keep their previous contents.
        ClearControls()
        GetReverseBuySellModeForRepo(pobjRepoOrderEntry)
        mblnOrderEntered = False
        mobjRepoOrderEntry = pobjRepoOrderEntry
        AddHandler Me.mobjRepoOrderEntry.OrderSent, AddressOf Me.OrderSentShowBroadCastMsg
        Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.EXPLORER_Mode
        SetControlForBuySellMode()
        EnableDisableControls(True)
        If Not mobjRepoOrderEntry Is Nothing AndAlso Not mobjRepoOrderEntry.RepoContract Is Nothing Then
            ' When the selector already shows the order's contract, only quantity and rate are
            ' refreshed. Otherwise a full population runs.
            If Me.CurrentKey = Me.mobjRepoOrderEntry.Key Then
                PopulateControls(True)
                ' Mode was set to EXPLORER above, so the Else branch runs: the box is cleared, and
                ' rollover is editable only on the BUY side.
                If Me.mobjRepoOrderEntry.Mode = OrderEntry.OrderEntryParameters.enumMode.BOOK_Mode Then
                    Me.chkRollOver.Checked = Me.mobjRepoOrderEntry.IsRollOver
                Else
                    Me.chkRollOver.Checked = False
                    If Me.mobjRepoOrderEntry.BuySellIndicator = BUY.ToUpper Then
                        Me.pnlRollOver.Enabled = True
                    Else
                        Me.pnlRollOver.Enabled = False
                    End If
                End If
            Else
                PopulateControls(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' It connects message to Price depth frame's messageBox 
    ''' </summary>
    Public Sub OrderSentShowBroadCastMsg(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ' Passes the order object's OrderSent message and side to the main window.
        gfrmMDIMain.OrderSentShowBroadCastMsg(pstrMessage, pstrBuySellIndicator)
    End Sub
#End Region

    ''' <summary>
    ''' Chooses the starting field from the global setting, compared trimmed and case-insensitively.
    ''' Any other value leaves focus where it is.
    ''' </summary>
    Public Sub setFocusOnControl()
        If Not gblnIVRS_Configured Then

        End If

        If gstrSetFocusOnControl.Trim.ToUpper = "QUANTITY" OrElse gstrSetFocusOnControl.Trim.ToUpper = "LOT" Then
            ' The quantity text is selected first, so typing replaces it.
            Me.txtAmount.SelectAll()
            Me.txtAmount.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "PRICE" Then
            Me.txtReporate.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LOGINID" Then
            Me.ctlBackOfficeId.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "BOOK TYPE" Then
            Me.cboOrderType.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Recurses through containers so that every descendant control, not just top-level ones,
    ''' raises ControlKeyDown.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)

        Dim objControl As Control

        For Each objControl In pobjControls

            AddHandler objControl.KeyDown, AddressOf ControlKeyDown

            If objControl.Controls.Count > 0 Then
                SetKeyDownControl(objControl.Controls)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Skips events already handled. Delete does nothing here. Escape resets the selector and moves
    ''' focus to the active popup, the active MDI child or the main window, in that order. Ctrl+Tab
    ''' goes to the order-form parent, and every other key goes to the main window's handler.
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SyncLock mobjLockObject
            If Not e.Handled Then
                If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
                    If e.KeyCode = Keys.Escape Then
                        ' With a token of −1, CurrentKey starts with "-1^". A later AddOrder
                        ' therefore finds no match with the order's Key and repopulates every
                        ' control.
                        Me.ctlRepoContractSelector.CurrentToken = -1
                        If Not gfrmPopupWinColl Is Nothing Then
                            Dim frmPopupwindow As GUI.cmpForm
                            frmPopupwindow = CType(gfrmPopupWinColl.Item(gstrActivePopupWin), GUI.cmpForm)
                            If Not frmPopupwindow Is Nothing AndAlso frmPopupwindow.Visible AndAlso Not frmPopupwindow.Handle = System.IntPtr.Zero Then
                                ' Exit Sub here skips the MDI fallbacks below, so focus goes only
                                ' to the visible popup.
                                Putfocus(frmPopupwindow.Handle)
                                Exit Sub
                            End If
                        End If
                        If Not gfrmMDIMain.ActiveMdiChild Is Nothing AndAlso Not gfrmMDIMain.ActiveMdiChild.Handle = System.IntPtr.Zero Then
                            Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                        Else
                            Putfocus(gfrmMDIMain.Handle)
                        End If
                    End If
                ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
                    gfrmMDIMain.setFocusToOrdFormParent()
                Else
                    gfrmMDIMain.frmMDI_KeyDown(sender, e)
                End If
            End If
        End SyncLock
    End Sub

#End Region


End Class
