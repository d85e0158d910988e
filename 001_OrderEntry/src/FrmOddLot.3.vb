' Places odd-lot cash orders and grab orders against market-depth rows, and edits existing odd-lot
' orders, through one mode-driven form. InitializeData is called first: Edit mode loads a given
' order and its participant codes, and Add mode clears the form and wires the response delegates.
' The symbol and scrip code boxes are each resolved against the security master, and the result is
' kept in mobjCashOrderInfo.SecurityInfo for later validation. Plain orders go through
' btnPlaceOddLotOrder_Click. Grab orders are built by the grab buttons and then sent one per
' checked depth row by btnPlaceGrabOrder_Click. Server replies raise OrderSent and then trigger a
' query refresh.
Imports OrderEntry
Imports Utilities
Imports RecordSplitter
Imports HTTPRequestHelper
Imports Infrastructure

Partial Public Class FrmOddLot
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Global Declaration"


#End Region

#Region "Init"

#End Region

#Region "Functions"
    ''' <summary>
    ''' Prepares the form for the requested mode. Edit expects pobjCashOrderInfo to be non-null
    ''' because its fields are read at once. Add ignores that argument and resets the form. Mode is
    ''' stored first because the later branches and the button handlers read it.
    ''' </summary>
    Public Sub InitializeData(Optional ByVal pobjMode As CashOrderEntry.MODES = CashOrderEntry.MODES.Add, Optional ByVal pobjCashOrderInfo As CashOrderInfo = Nothing)
        Mode = pobjMode
        cboBuySell.Items.Clear()
        cboBuySell.Items.Add(Constants.General.BUY)
        cboBuySell.Items.Add(Constants.General.SELL)
        ' Both values are read from session-wide state on every call, so the form follows the
        ' current login.
        mblnInstitutionalClient = gobjBusinessLogic.LoginDetails.InstitutionalClient
        PRO_CLIENT_INDICATOR = gblnProOrders

        FillClientTypes()

        ' Edit copies price, volume and side from the given order into the controls before the
        ' security and participant code are resolved.
        If Mode = BuySellCashControl.MODES.Edit Then        ' mode driven form, which will be used for all kind of operation.
            mobjCashOrderInfo = pobjCashOrderInfo
            txtOddlotPrice.Enabled = True
            txtoddLotQty.Enabled = True
            txtOddlotPrice.Text = mobjCashOrderInfo.Price
            txtoddLotQty.Text = mobjCashOrderInfo.Volume

            If mobjCashOrderInfo.BuySellIndicator = Constants.General.BUY Then
                cboBuySell.SelectedItem = Constants.General.BUY
            Else
                cboBuySell.SelectedItem = Constants.General.SELL
            End If

            ' The security is looked up by symbol only when the order has none. Symbol and scrip
            ' code are filled from the order's security either way.
            If mobjCashOrderInfo.SecurityInfo Is Nothing Then
                ' A lookup only counts as found when it returns a script with a non-empty token;
                ' anything else leaves SecurityInfo empty.
                Dim objIScript As IScript = gobjUtilityScript.GetScript(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, mobjCashOrderInfo.Symbol, Nothing)
                If Not objIScript Is Nothing AndAlso objIScript.Token.ToString.Length() > 0 Then
                    txtSymbol.Text = mobjCashOrderInfo.Symbol
                    cboScripCode.Text = (objIScript.Token)
                    mobjCashOrderInfo.SecurityInfo = objIScript
                Else
                    mobjCashOrderInfo.SecurityInfo = Nothing   ' sets the securityinfo to nothing which will raise error
                End If
            Else
                txtSymbol.Text = mobjCashOrderInfo.Symbol
                cboScripCode.Text = (mobjCashOrderInfo.SecurityInfo.Token)
            End If
            ' assign valuesto securityinfo object based on the symbol selected and the user can react according to the security info availability
            EnableDisableControl(False) 'Disbale fields which are not supposed to be modified

            ' The back-office id is set before the participant-code lookups below, which filter on
            ' the control's sub-user back-office id.
            ctlBackOfficeIdoddlot.SetTxtBackOfficeId = mobjCashOrderInfo.BackOfficeId

            'added to select the cpcode deafult.

            If Not dtCPCodes Is Nothing Then

                ' The internal participant-code table, when present, replaces dtCPCodes before any
                ' filtering.
                If Not gobjUtilityEMS.dtInternalCPCodes Is Nothing Then
                    dtCPCodes = gobjUtilityEMS.dtInternalCPCodes
                End If
                If Not ctlBackOfficeIdoddlot.SubUserDetail = "" And Not dtCPCodes Is Nothing Then
                    Dim drCPCode As DataRow()
                    ' Single quotes in the back-office id are doubled to escape them in the
                    ' DataTable.Select filter, so an id like ab'c becomes ab''c. The filter
                    ' matches exchange, market and mapped user.
                    drCPCode = dtCPCodes.Select("CPCodeEX = '" & Constants.General.EX_ZALVITRO_VALUE & "' And CPCodeMKT ='" & Constants.General.SGT_EQUITY_VALUE & "' And CPCodeMappedUser = '" & Replace(ctlBackOfficeIdoddlot.SubUserBackOfficeId, "'", "''") & "'")
                    Dim DefaultCPCode As String = ""

                    Dim dt As DataTable, dr As DataRow
                    Dim dttemp As DataTable
                    Dim arrtemp As DataRow()

                    ' Same filter narrowed to rows flagged CPCodeSetDefault = 'Y'; only the first
                    ' such row is used below.
                    Dim drDefaultCPCode As DataRow() = dtCPCodes.Select("CPCodeEX = '" & Constants.General.EX_ZALVITRO_VALUE & "' And CPCodeMKT ='" & Constants.General.SGT_EQUITY_VALUE & "' And CPCodeSetDefault='Y' And CPCodeMappedUser = '" & Replace(ctlBackOfficeIdoddlot.SubUserBackOfficeId, "'", "''") & "'")

                    ' Clone copies only the schema, so dt receives just the default rows imported
                    ' below.
                    dt = dtCPCodes.Clone()
                    For Each dr In drDefaultCPCode
                        dt.ImportRow(dr)
                    Next

                    dttemp = dtCPCodes.Clone
                    arrtemp = Nothing
                    ' A blank row goes in before the matching codes, so the combo's first entry is
                    ' empty.
                    dttemp.Rows.Add("")

                    For Each dr In drCPCode
                        dttemp.ImportRow(dr)
                    Next
                    ' The data source is cleared before rebinding so the combo drops any earlier
                    ' binding.
                    cboCPCode.DataSource = Nothing
                    cboCPCode.DataSource = New BindingSource(dttemp, Nothing)
                    cboCPCode.DisplayMember = "CPCode"
                    cboCPCode.ValueMember = "CPCode"

                    If dt.Rows.Count > 0 Then
                        DefaultCPCode = dt.Rows(0).Item("CPCode")                     ' CONSTANTS
                    End If
                    ' The default code is selected only when one exists. For example, with default
                    ' rows X and Y, X is selected.
                    If Not DefaultCPCode = "" Then cboCPCode.SelectedValue = DefaultCPCode
                Else
                    If Not ctlBackOfficeIdoddlot.SubUserDetail = "" Then
                        ' With no sub-user detail for the filtered branch, the whole table gets a
                        ' blank row and is bound as it is, using CPCode for display and
                        ' CPCodeMappedUser as the value.
                        dtCPCodes.Rows.Add("")
                        cboCPCode.DataSource = dtCPCodes
                        If Not dtCPCodes Is Nothing Then
                            cboCPCode.DisplayMember = dtCPCodes.Columns("CPCode").ToString
                            cboCPCode.ValueMember = dtCPCodes.Columns("CPCodeMappedUser").ToString
                        End If
                    End If
                End If
            End If
            ' Runs after any default selection, so the order's own participant code is what the
            ' combo shows.
            cboCPCode.Text = mobjCashOrderInfo.ParticipantCode
            txtoddLotQty.Focus()
            cboClientTypeOddLot.Text = mobjCashOrderInfo.InstitutionalClient

        ElseIf Mode = BuySellCashControl.MODES.Add Then
            EnableDisableControl(True)
            ClearControls()

            mobjMessageQueryDelegate = AddressOf QueryResponse
            mobjMessageViewDelegate = AddressOf ViewResponse
            mobjMessageArrivedDelegate = AddressOf OrderResponseArrived

            ' Clearing the security forces the user to pick a symbol or scrip code before
            ' validation can pass.
            mobjCashOrderInfo.SecurityInfo = Nothing

            ' Autocomplete choices come from the global symbol list and the scrip-code list of the
            ' script utility.
            txtSymbol.Choices = gobjZALVITRO_EQ_Symbols
            cboScripCode.Choices = gobjUtilityScript.ZalvitroScriptCodes

            ' Both back-office id controls get the current login details so they can resolve users
            ' for plain and grab orders.
            ctlBackOfficeIdoddlot.LoginDetails = gobjBusinessLogic.LoginDetails
            ctlBackOfficeIdGrab.LoginDetails = gobjBusinessLogic.LoginDetails
            txtSymbol.Focus()
        End If
    End Sub

#End Region


#Region "Properties"
    Private Property OddLotPosition() As Integer ' use MODULE VARIABLE FOR DECLARATION. no need in form which we are using everywhere.
#End Region

#Region "Event"
    Private Sub FrmOddLot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#Region "Symbol Change"
    ''' <summary>
    ''' Resolves the typed symbol to a security for the equity market and shows its token as the
    ''' scrip code. A missing script or an empty token clears SecurityInfo and warns the user.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim objInscript As IScript = gobjUtilityScript.GetScript(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, txtSymbol.Text, Nothing)
        If Not objInscript Is Nothing Then
            If objInscript.Token.ToString.Length > 0 Then
                cboScripCode.Text = (objInscript.Token)
                mobjCashOrderInfo.SecurityInfo = objInscript
            Else
                mobjCashOrderInfo.SecurityInfo = Nothing
                MessageBox_Show(Me, "Scrip Not Found in master.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            End If
        Else
            mobjCashOrderInfo.SecurityInfo = Nothing
            MessageBox_Show(Me, "Scrip Not Found in master.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
        End If
        ' Both depth lists are emptied whatever the lookup result, so rows for the previous
        ' security cannot be grabbed.
        ctlinheritedlistBuyDepth.Items.Clear()
        ctlinheritedlistSellDepth.Items.Clear()
    End Sub

    ''' <summary>
    ''' The reverse lookup of the symbol handler: the scrip code selects the security, and its
    ''' symbol is written back to the symbol box. Failure clears SecurityInfo, warns the user and
    ''' also empties the depth lists.
    ''' </summary>
    Private Sub cboScripCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScripCode.SelectedIndexChanged
        Dim objIScript As IScript = gobjUtilityScript.GetSecurityWithZalvitroScripCode(cboScripCode.Text)
        If Not (objIScript Is Nothing) AndAlso (objIScript.Token.ToString().Length > 0) Then
            txtSymbol.Text = objIScript.Symbol
            mobjCashOrderInfo.SecurityInfo = objIScript
        Else
            mobjCashOrderInfo.SecurityInfo = Nothing
            MessageBox_Show(Me, "Scrip Not Found in master.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
        End If
        ctlinheritedlistBuyDepth.Items.Clear()
        ctlinheritedlistSellDepth.Items.Clear()
    End Sub
#End Region

#Region "Button Click"
    'Call function to place order
    Private Sub btnPlaceOddLotOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlaceOddLotOrder.Click
        ' Controls are copied into the order object first, with False and -1 meaning no depth row.
        ' Validation then checks that object. Nothing is sent and the button stays enabled when
        ' validation fails.
        Try
            SetValuesFromControlCash(False, -1)

            If ValidateControls() = True Then
                ' The button is disabled while the request is built, to block a second send. It is
                ' enabled again after success or in the Catch.
                btnPlaceOddLotOrder.Enabled = False
                'Order has been validated Send Request
                If Mode = BuySellCashControl.MODES.Add Then
                    If cboBuySell.Text = Constants.General.BUY Then
                        GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNamesCash, GetValuesCash(Constants.General.BUY), False, mobjMessageArrivedDelegate, False, "")
                    Else
                        GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNamesCash, GetValuesCash(Constants.General.SELL), False, mobjMessageArrivedDelegate, False, "")
                    End If
                    MessageBox_Show(Me, "Odd Lot Order Req sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                ElseIf Mode = BuySellCashControl.MODES.Edit Then
                    If cboBuySell.Text = Constants.General.BUY Then
                        GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNamesCash, GetValuesCash(Constants.General.BUY), False, mobjMessageArrivedDelegate, False, "")
                    Else
                        GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNamesCash, GetValuesCash(Constants.General.SELL), False, mobjMessageArrivedDelegate, False, "")
                    End If
                    MessageBox_Show(Me, "Odd Lot Modify Req sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                End If
                ' An edit closes the form after the request. Add mode keeps the form open and
                ' clears it for the next order.
                If Mode = BuySellCashControl.MODES.Edit Then Me.Close()
                ClearControls()
                btnPlaceOddLotOrder.Enabled = True
            End If
        Catch ex As Exception
            ' Any exception re-enables the button and is only logged; the user sees no message.
            btnPlaceOddLotOrder.Enabled = True
            Logger.WriteLog("OddlotForm btnPlaceOddLotOrder_Click :" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Grab"
    ''' <summary>
    ''' Totals the quantity column (sub-item 2) of the checked buy-depth rows into the grab summary
    ''' boxes. For example, checked rows of 50 and 25 show a count of 2 and a total of 75. The flags
    ''' then mark a buy-side grab, which btnPlaceGrabOrder_Click requires.
    ''' </summary>
    Private Sub btnGrabBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabBuy.Click
        If ctlinheritedlistBuyDepth.CheckedItems.Count = 0 Then
            MessageBox_Show(Me, "Please Select Orders For Grab.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            Return
        End If
        Dim TotalQty As Integer = 0
        Dim i As Integer
        For i = 0 To ctlinheritedlistBuyDepth.CheckedItems.Count - 1
            TotalQty += CDbl(ctlinheritedlistBuyDepth.CheckedItems(i).SubItems.Item(2).Text) 'Qty
        Next
        ' A zero total blanks both boxes, and the count check in btnPlaceGrabOrder_Click then
        ' fails against any checked rows.
        If TotalQty > 0 Then
            txtNoOfSelectedorder.Text = ctlinheritedlistBuyDepth.CheckedItems.Count
            txtTotalQtyForGrab.Text = TotalQty
        Else
            txtNoOfSelectedorder.Text = ""
            txtTotalQtyForGrab.Text = ""
        End If
        Mode = BuySellCashControl.MODES.Add
        IsGrabBuy = True
        IsGrabSell = False
    End Sub

    ''' <summary>
    ''' Mirror of btnGrabBuy_Click for the sell-depth list; it marks a sell-side grab and clears the
    ''' buy flag.
    ''' </summary>
    Private Sub btnGrabAsk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGrabAsk.Click
        If ctlinheritedlistSellDepth.CheckedItems.Count = 0 Then
            MessageBox_Show(Me, "Please Select Orders For Grab.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            Return
        End If
        Dim TotalQty As Integer = 0
        Dim i As Integer
        For i = 0 To ctlinheritedlistSellDepth.CheckedItems.Count - 1
            TotalQty += CDbl(ctlinheritedlistSellDepth.CheckedItems(i).SubItems.Item(2).Text) 'Qty
        Next
        If TotalQty > 0 Then
            txtNoOfSelectedorder.Text = ctlinheritedlistSellDepth.CheckedItems.Count
            txtTotalQtyForGrab.Text = TotalQty
        Else
            txtNoOfSelectedorder.Text = ""
            txtTotalQtyForGrab.Text = ""
        End If
        Mode = BuySellCashControl.MODES.Add
        IsGrabSell = True
        IsGrabBuy = False
    End Sub

    ''' <summary>
    ''' Sends one add-order request per checked depth row of the side chosen by the last grab
    ''' button. The request is synchronous, with no delegate, so each reply is read from
    ''' GetDataFromServer's return value.
    ''' </summary>
    Private Sub btnPlaceGrabOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlaceGrabOrder.Click
        Dim blnValidate As Boolean
        Try

            Dim m_ValidationErrors As String
            ' The count saved by the grab button must still equal the checked rows. Checking or
            ' unchecking rows afterwards forces the user to press the grab button again.
            If IsGrabBuy AndAlso (txtNoOfSelectedorder.Text <> ctlinheritedlistBuyDepth.CheckedItems.Count) Then
                MessageBox_Show(Me, "Selected Order count in textbox and check order does not match.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                btnGrabBuy.Focus()
                Return
            ElseIf IsGrabSell AndAlso (txtNoOfSelectedorder.Text <> ctlinheritedlistSellDepth.CheckedItems.Count) Then
                MessageBox_Show(Me, "Selected Order count in textbox and check order does not match.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                btnGrabAsk.Focus()
                Return
            Else
                btnPlaceGrabOrder.Enabled = False

                If IsGrabBuy AndAlso Not IsGrabSell Then
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    Dim i As Integer
                    For i = 0 To ctlinheritedlistBuyDepth.CheckedItems.Count - 1
                        Dim l_intGarbIndex As Integer = ctlinheritedlistBuyDepth.CheckedItems(i).Index
                        ' Loads the depth row at this list index into the order object, which the
                        ' grab validation then checks.
                        SetValuesFromControlCash(True, l_intGarbIndex)
                        blnValidate = ValidateControlsForGrab()
                        ' The first row that fails validation stops the loop. Rows before it have
                        ' already been sent, and no success message is shown.
                        If blnValidate = False Then
                            Exit For
                        End If

                        ' Grabbing buy-depth rows sends SELL orders. The sell-depth branch below
                        ' sends BUY orders.
                        m_ValidationErrors = GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNamesCash, GetValuesCash(Constants.General.SELL), False, Nothing, False, "")

                        Dim objRecordHelper As New RecordHelper(m_ValidationErrors)
                        ' OrderSent is raised only when the first field is not the success flag.
                        ' Message text containing "BUY" reports 1; any other text reports 2.
                        If objRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                            'Raise event
                            If objRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 1)
                            Else
                                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
                            End If

                        End If
                    Next
                    If blnValidate Then
                        ' The text is converted for the numeric comparison; a count above 1 gives
                        ' the plural message.
                        If txtNoOfSelectedorder.Text > 1 Then
                            MessageBox_Show(Me, "Grab Orders sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                        Else
                            MessageBox_Show(Me, "Grab Order sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                        End If

                    End If
                    ' Each flag is cleared after its branch, so another grab needs the grab button
                    ' again.
                    IsGrabBuy = False
                ElseIf IsGrabSell AndAlso Not IsGrabBuy Then
                    Dim i As Integer
                    For i = 0 To ctlinheritedlistSellDepth.CheckedItems.Count - 1
                        Dim l_intGarbIndex As Integer = ctlinheritedlistSellDepth.CheckedItems(i).Index
                        SetValuesFromControlCash(True, l_intGarbIndex)
                        blnValidate = ValidateControlsForGrab()
                        If blnValidate = False Then
                            Exit For
                        End If
                        m_ValidationErrors = GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNamesCash, GetValuesCash(Constants.General.BUY), False, Nothing, False, "")
                        Dim objRecordHelper As New RecordHelper(m_ValidationErrors)
                        If objRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                            If objRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 1)
                            Else
                                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
                            End If
                        End If
                    Next
                    If blnValidate Then
                        If txtNoOfSelectedorder.Text > 1 Then
                            MessageBox_Show(Me, "Grab Orders sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                        Else
                            MessageBox_Show(Me, "Grab Order sent.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                        End If
                    End If
                    IsGrabSell = False
                Else
                    IsGrabBuy = False
                    IsGrabSell = False
                    MessageBox_Show(Me, "Select Order for grab.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
                End If
                btnPlaceGrabOrder.Enabled = True
                ' After any branch, every depth row is unchecked, the depth check boxes are
                ' cleared and the grab summary is reset, so a later grab starts empty.
                For i As Integer = 0 To ctlinheritedlistBuyDepth.Items.Count - 1
                    ctlinheritedlistBuyDepth.Items(i).Checked = False
                Next
                For i As Integer = 0 To ctlinheritedlistSellDepth.Items.Count - 1
                    ctlinheritedlistSellDepth.Items(i).Checked = False
                Next
                chkDepthBuy.Checked = False
                chkDepthsell.Checked = False
                ClearControlsOfGrab()
                Me.Cursor = System.Windows.Forms.Cursors.Default

                ' Waits one second and then calls the query handler to refresh the order view.
                Threading.Thread.Sleep(1000)
                btnQuery_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            ' On an exception the cursor and button are restored and the error is only logged; the
            ' check and summary reset above may not have run.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            btnPlaceGrabOrder.Enabled = True
            Logger.WriteLog("OddlotForm btnPlaceGrabOrder_Click :" & ex.Message)
        End Try
    End Sub
#End Region

#Region "KeyPress"
    ''' <summary>
    ''' Price input filter. It marks each key handled and releases only digits, backspace, the
    ''' character Chr(Keys.Delete), Tab and '/'. A '.' is refused once the text already has one.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOddlotPrice.KeyPress
        If Not e.Handled Then
            e.Handled = True
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = Chr(8) OrElse e.KeyChar = Chr(Keys.Delete) OrElse e.KeyChar = Chr(Keys.Tab) OrElse e.KeyChar = "/"c Then
                e.Handled = False
                If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Quantity input filter shared by the quantity and upper-limit boxes. It releases digits,
    ''' backspace, Tab and '/', so a decimal point is never accepted.
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress_ForQty(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtoddLotQty.KeyPress, txtmaxupperlimit.KeyPress
        If Not e.Handled Then
            e.Handled = True
            'if key press is numeric data 1,2,3,.... 
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = Chr(8) OrElse e.KeyChar = Chr(Keys.Tab) OrElse e.KeyChar = "/"c Then
                e.Handled = False
            End If
        End If
    End Sub
#End Region

#Region "KeyDown"
    ''' <summary>
    ''' Form-level keys: Enter does nothing, Escape closes the form, Delete and Escape are marked
    ''' handled, and Ctrl+Tab returns focus to the parent order form. Every other key goes to the
    ''' main MDI window's handler.
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If Not e.Handled Then
            If e.KeyCode = Keys.Enter Then

            ElseIf e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
                If e.KeyCode = Keys.Escape Then
                    Me.Close()
                End If
                e.Handled = True
            ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
                gfrmMDIMain.setFocusToOrdFormParent()

            Else
                gfrmMDIMain.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub
#End Region

#Region "Response"

    ''' <summary>
    ''' Callback for asynchronous order replies. A reply whose first field is not the success flag
    ''' raises OrderSent with its message, passing 1 when the text contains BUY and 2 otherwise.
    ''' Every reply then causes a one-second wait and an order query refresh.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        'Create a record handler and message handler
        Dim objRecordHelper As New RecordHelper(pstrResponse)
        If objRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            'Raise event
            If objRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 1)
            Else
                RaiseEvent OrderSent(objRecordHelper.getField(0, 1), 2)
            End If
        End If
        Threading.Thread.Sleep(1000)
        btnQuery_Click(Nothing, Nothing)
    End Sub

#End Region

#End Region


End Class
