' Drives the odd-lot order form. It fills the grab CP code list for the chosen sub-user and sends
' an odd-lot view query. It splits the reply into buy and sell depth lists with totals, and steps
' price and quantity with the arrow keys. It also switches the back-office ID by client type and
' opens the shared market-by-price window. After a query reply it raises OrderSent, waits one
' second and then calls btnView_Click to send a fresh view, whose reply ViewResponse shows under
' lobjdisplaylock.
Option Strict On
Imports Constants
Imports Constants.General
Imports Infrastructure

Partial Public Class FrmOddLot
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Columns of a depth row in order, so their values run from 0 to 3; ViewResponse reads
    ''' quantity at index 2 and the buy/sell indicator at index 3 of each '|'-split row.
    ''' </summary>
    Public Enum OddLotDepthColumns
        OrderNumber
        Rate
        Qty
        BuysellIndicator
    End Enum

    ''' <summary>
    ''' The indicator is passed as text; the handlers below pass "1" or "2".
    ''' </summary>
    Public Delegate Sub OrderSentEventHandler(ByVal pstrReason As String, ByVal pintBuySellIndicator As String)

    ''' <summary>
    ''' Rebuilds the grab CP code combo each time the back-office ID changes, and does nothing when
    ''' dtCPCodes has not yet been set.
    ''' </summary>
    Private Sub ctlBackOfficeIdGrab_BackOfficeIdChanged() Handles ctlBackOfficeIdGrab.BackOfficeIdChanged

        cboCPCodeGrab.DataSource = Nothing

        ' The internal CP code table replaces dtCPCodes whenever it exists, so the filters below
        ' always run on the latest internal list.
        If dtCPCodes IsNot Nothing Then
            If gobjUtilityEMS.dtInternalCPCodes IsNot Nothing Then
                dtCPCodes = gobjUtilityEMS.dtInternalCPCodes
            End If

            ' The sub-user login ID is pasted into the Select filter text, so the list holds only
            ' rows mapped to that exact ID.
            If ctlBackOfficeIdGrab.SubUserLoginId <> "" And dtCPCodes IsNot Nothing Then
                Dim lstrDefaultSetCPCode As String
                Dim dr As DataRow()
                ' Lists only ZALVITRO equity CP codes mapped to the selected sub-user.
                dr = dtCPCodes.Select("CPCodeEX = '" & General.EX_ZALVITRO_VALUE & "' And CPCodeMKT ='" & General.SGT_EQUITY_VALUE & "' And CPCodeMappedUser = '" & ctlBackOfficeIdGrab.SubUserLoginId & "'")

                lstrDefaultSetCPCode = ""
                Dim drdefault As DataRow()


                'SET DEFAULT USER CPCODE

                drdefault = dtCPCodes.Select("CPCodeEX = '" & General.EX_ZALVITRO_VALUE & "' And CPCodeMKT ='" & General.SGT_EQUITY_VALUE & "' And CPCodeSetDefault='Y' And CPCodeMappedUser = '" & ctlBackOfficeIdGrab.SubUserLoginId & "'")
                ' The default rows go into a separate table with the same schema, so the first
                ' default can be picked once the combo is bound.
                Dim dtTempCodes As DataTable
                dtTempCodes = dtCPCodes.Clone()
                For Each dw As DataRow In drdefault
                    dtTempCodes.ImportRow(dw)
                Next
                Dim dt As DataTable

                ' Clone copies the schema but no rows, so the combo table starts empty before the
                ' blank row and the filtered rows are added.
                dt = dtCPCodes.Clone
                Dim drs As DataRow()
                drs = Nothing


                ' The blank row goes first, so the top entry of the combo lets the user choose no
                ' CP code.
                dt.Rows.Add("")
                For Each dm As DataRow In dr
                    dt.ImportRow(dm)
                Next
                cboCPCodeGrab.DataSource = Nothing
                ' The old source is cleared before the new BindingSource is bound, so the combo
                ' drops bindings from the previous sub-user.
                cboCPCodeGrab.DataSource = New BindingSource(dt, Nothing)

                cboCPCodeGrab.DisplayMember = "CPCode"
                cboCPCodeGrab.ValueMember = "CPCode"

                'SET DEFAULT USER CPCODE
                If dtTempCodes.Rows.Count > 0 Then
                    ' When several rows are marked as default, the first one returned by Select
                    ' wins.
                    lstrDefaultSetCPCode = CType(dtTempCodes.Rows(0)("CPCode"), String)
                End If

                If lstrDefaultSetCPCode <> "" Then
                    ' SelectedValue is set only after ValueMember, so the match is made on the
                    ' CPCode column; with no default row the blank entry stays selected.
                    cboCPCodeGrab.SelectedValue = lstrDefaultSetCPCode
                End If
            ElseIf ctlBackOfficeIdGrab.SubUserLoginId <> "" Then
                dtCPCodes.Rows.Add("")
                cboCPCodeGrab.DataSource = dtCPCodes
                If dtCPCodes IsNot Nothing Then
                    cboCPCodeGrab.DisplayMember = dtCPCodes.Columns("CPCode").ToString()
                    cboCPCodeGrab.ValueMember = dtCPCodes.Columns("CPCodeMappedUser").ToString
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does nothing while the form is hidden, so the refresh called after a query reply is skipped
    ''' for a closed form.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        If Me.Visible = False Then Exit Sub

        If cboScripCode.Text.Trim.Length > 0 Then
            ' The view request is built from the cash names and the BUY values.
            GetDataFromServer("ViewOddLotQuery", GetNamesCash(), GetValuesCash(Constants.General.BUY), False, Me.mobjMessageViewDelegate, False, "")
        Else
            MessageBox_Show(Me, "Please Select proper Scrip.", gstrMyTitle, "", MessageBoxIcon.Exclamation)
            cboScripCode.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Ticks every row in the buy depth list.
    ''' </summary>
    Private Sub btnSelctAllBid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lintCounter As Integer

        For lintCounter = 0 To Me.ctlinheritedlistBuyDepth.Items.Count - 1
            Me.ctlinheritedlistBuyDepth.Items(lintCounter).Checked = True
        Next
    End Sub
    ''' <summary>
    ''' Ticks every row in the sell depth list.
    ''' </summary>
    Private Sub btnSelectAllAsk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lintCounter As Integer

        For lintCounter = 0 To Me.ctlinheritedlistSellDepth.Items.Count - 1
            Me.ctlinheritedlistSellDepth.Items(lintCounter).Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Enter in either the symbol box or the scrip combo runs the query handler with empty sender
    ''' and event arguments.
    ''' </summary>
    Private Sub txtSymbol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSymbol.KeyDown, cboScripCode.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnQuery_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Price and quantity are always cleared; the client fields are reset only when RETAIN_CLIENT
    ''' is off.
    ''' </summary>
    Private Sub ClearControls()
        txtOddlotPrice.Text = ""
        txtoddLotQty.Text = ""
        If OrderEntry.BuySellControl.RETAIN_CLIENT = False Then
            ctlBackOfficeIdoddlot.SetTxtBackOfficeId = ""
            cboClientTypeOddLot.Text = CLIENT
            cboCPCode.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Grab totals are always cleared; the client fields follow the same RETAIN_CLIENT rule as
    ''' ClearControls.
    ''' </summary>
    Private Sub ClearControlsOfGrab()
        txtTotalQtyForGrab.Text = ""
        txtNoOfSelectedorder.Text = ""
        If OrderEntry.BuySellControl.RETAIN_CLIENT = False Then
            ctlBackOfficeIdGrab.SetTxtBackOfficeId = ""
            cboClientTypeGrab.Text = CLIENT
            cboCPCodeGrab.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Looks up a value by name, ignoring case and surrounding spaces, and returns Nothing for any
    ''' name not listed.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Dim lstrCashOrderName As String
        Dim strValue As Object = Nothing

        If pstrName.Trim.ToUpper = "Nothing".Trim.ToUpper Then Return strValue

        Try

            If Not (pstrName Is Nothing) AndAlso pstrName.Trim().Length > 0 Then
                lstrCashOrderName = pstrName.Trim.ToUpper()

                Select Case lstrCashOrderName
                    Case "EXCHANGE"
                        strValue = EX_ZALVITRO_VALUE
                    Case "MARKET"
                        strValue = MKT_EQUITY_VALUE
                    Case "SEGMENT"
                        strValue = SGT_EQUITY_VALUE
                    Case "TOKEN"
                        ' TOKEN reads SecurityInfo without a Nothing check; if that read throws,
                        ' the Catch logs it and Nothing is returned.
                        strValue = mobjCashOrderInfo.SecurityInfo.Token
                    Case "SYMBOL"
                        Dim lobjSecuity As Utilities.IScript = mobjCashOrderInfo.SecurityInfo
                        If lobjSecuity IsNot Nothing Then
                            strValue = lobjSecuity.Symbol
                        End If
                    Case "SERIES"
                        Dim lobjSecurity As Utilities.SecurityBase = mobjCashOrderInfo.SecurityInfo
                        If lobjSecurity IsNot Nothing Then
                            strValue = lobjSecurity.Series
                        End If
                    Case "BACKOFFICEID"
                        strValue = gobjUtilityLoginDetails.UserBackOfficeId
                End Select
            End If
        Catch lexcException As Exception
            Logger.WriteLog("Error in frmMultiLegMW.GetValue : " & lexcException.Message)
            Return strValue
        End Try

        Return strValue

    End Function

    ''' <summary>
    ''' Turns the scrip, client and grab-order controls on or off as one group.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal pIsEnable As Boolean)

        cboScripCode.Enabled = pIsEnable
        txtSymbol.Enabled = pIsEnable

        cboClientTypeOddLot.Enabled = pIsEnable
        cboBuySell.Enabled = pIsEnable
        ctlBackOfficeIdoddlot.Enabled = pIsEnable

        btnPlaceGrabOrder.Enabled = pIsEnable
        cboClientTypeOddLot.Enabled = pIsEnable
    End Sub


    ''' <summary>
    ''' Arrow keys step the odd-lot quantity by one.
    ''' </summary>
    Private Sub txtoddLotQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtoddLotQty.KeyDown
        Dim exchangeMultiplier As UInt16 = CType(1, UInt16)
        Select Case e.KeyCode
            Case Keys.Down
                If txtoddLotQty.Text.Trim().Length > 0 Then
                    ' Down does not subtract when the value is 1, so it stops there: 5 becomes 4,
                    ' while 1 stays 1.
                    If CInt(txtoddLotQty.Text) <> exchangeMultiplier Then
                        txtoddLotQty.Text = CType(CInt(txtoddLotQty.Text) - exchangeMultiplier, String)
                    End If
                    ' A result below zero is put back to 1; for example 0 minus 1 gives -1, which
                    ' is reset to 1.
                    If CInt(txtoddLotQty.Text) < 0 Then
                        txtoddLotQty.Text = CType(exchangeMultiplier, String)
                    End If
                End If

            Case Keys.Up
                Dim ldblQty As Double
                If Double.TryParse(txtoddLotQty.Text, ldblQty) Then
                    ' Up accepts decimal text and rounds it with CInt before adding one, so 2.5
                    ' rounds to 2 and then becomes 3; text that does not parse is left as it is.
                    txtoddLotQty.Text = CType(CInt(ldblQty) + exchangeMultiplier, String)
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Arrow keys move the price by one tick, and Ctrl with an arrow moves it by four ticks.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOddlotPrice.KeyDown
        Dim lDouTicksSize, lDoutPrice As Double
        Dim lblnShowErrorMsg, lblnShowErrorMsgExist, lblnTickPress As Boolean

        Try
            lDouTicksSize = 0
            lDoutPrice = 0
            lblnShowErrorMsg = False
            lblnShowErrorMsgExist = False
            lblnTickPress = False

            If mobjCashOrderInfo.SecurityInfo Is Nothing Then e.Handled = True

            Dim lobjText As TextBox = CType(sender, TextBox)
            ' The tick is TickSize divided by 100; for example, a TickSize of 5 gives a step of
            ' 0.05.
            lDouTicksSize = (Double.Parse(CStr(mobjCashOrderInfo.SecurityInfo.TickSize))) / 100

            If lobjText.Text.Trim.Length = 0 OrElse lobjText.Text.Trim = "/" Then
                lDoutPrice = 0
            Else
                lDoutPrice = CType(lobjText.Text, Double)
            End If

            If Math.Abs(lDoutPrice) <> lDoutPrice Then lblnShowErrorMsg = True

            If lDouTicksSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                'Ticks
                If lDoutPrice = lDouTicksSize AndAlso lblnShowErrorMsgExist = False Then

                Else
                    ' Symbols longer than six characters may step down to zero or below. Shorter
                    ' symbols change only while the result stays above zero. For example, with a
                    ' tick of 0.05, Ctrl+Down on 0.15 leaves it unchanged.
                    If mobjCashOrderInfo.Symbol.Length > 6 Then
                        lobjText.Text = CType(lDoutPrice - (lDouTicksSize * 4), String)
                    Else
                        If lDoutPrice - (lDouTicksSize * 4) > 0 Then
                            lobjText.Text = CType(lDoutPrice - (lDouTicksSize * 4), String)
                        End If
                    End If

                    lblnTickPress = True
                End If
            ElseIf lDouTicksSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                'Ticks
                lobjText.Text = CType(lDoutPrice + (lDouTicksSize * 4), String)
                lblnTickPress = True
            ElseIf lDouTicksSize > 0 AndAlso e.KeyCode = Keys.Down Then
                'Ticks
                If lDoutPrice = lDouTicksSize Then

                Else


                    'tick
                    If mobjCashOrderInfo.Symbol.Length > 6 Then
                        lobjText.Text = CType(lDoutPrice - lDouTicksSize, String)
                    Else
                        If lDoutPrice - lDouTicksSize > 0 Then
                            lobjText.Text = CType(lDoutPrice - lDouTicksSize, String)
                        End If
                    End If
                End If

            ElseIf lDouTicksSize > 0 AndAlso e.KeyCode = Keys.Up Then
                lobjText.Text = CType(lDoutPrice + lDouTicksSize, String)
            End If

            ' After an Up or Down, a non-zero price is padded to two decimals. For example, 1.00
            ' with Ctrl+Down gives 0.8, which is shown as 0.80, and 12 is shown as 12.00.
            If Not String.IsNullOrWhiteSpace(lobjText.Text) Then
                If CDbl(lobjText.Text.Trim) <> 0 AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                    If lobjText.Text.IndexOf(".") > 0 Then
                        If lobjText.Text.Trim.Split(CType(".", Char))(1).Length = 1 Then lobjText.Text = lobjText.Text + "0"
                        If lobjText.Text.Trim.Split(CType(".", Char))(1).Length = 0 Then lobjText.Text = lobjText.Text + "00"
                    Else
                        lobjText.Text = lobjText.Text + ".00"
                    End If
                End If
            End If

        Catch llngExcp As Exception

            Logger.WriteLog("Fast OrderEntry txtPrice_KeyDown" & llngExcp.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Handles a query reply. A failure is passed on through OrderSent, while a success is also
    ''' passed on and then triggers a new view.
    ''' </summary>
    Private Sub QueryResponse(ByVal pstrResponse As String)
        Dim lobjField As New RecordSplitter.RecordHelper(pstrResponse)
        If lobjField.getField(0, 0) <> SUCCESS_FLAG Then
            ' A failure is reported with indicator 1 when the message contains BUY; otherwise it is
            ' reported with 2.
            If lobjField.getField(0, 1).Trim().ToUpper().IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(lobjField.getField(0, 1), CStr(1))
            Else
                RaiseEvent OrderSent(lobjField.getField(0, 1), CStr(2))
            End If
        Else
            ' Success always reports indicator 2.
            RaiseEvent OrderSent(lobjField.getField(0, 1), CStr(2))
            ' Blocks the calling thread for one second before asking for the depth again.
            System.Threading.Thread.Sleep(1000)
            btnView_Click(Nothing, Nothing)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Shows a view reply. The lock keeps two replies from filling the depth lists at the same
    ''' time.
    ''' </summary>
    Private Sub ViewResponse(ByVal pstrResponse As String)
        SyncLock lobjdisplaylock
            Dim lobjField As New RecordSplitter.RecordHelper(pstrResponse)

            Dim lstrResponse() As String
            Dim lstrResponseFinal As String
            Dim lintcounter As Integer

            If lobjField.getField(0, 0) <> SUCCESS_FLAG Then
                If lobjField.getField(0, 1).Trim().ToUpper().IndexOf("BUY") >= 0 Then
                    RaiseEvent OrderSent(lobjField.getField(0, 1), CStr(1))
                Else
                    RaiseEvent OrderSent(lobjField.getField(0, 1), CStr(2))
                End If
            Else
                lstrResponse = pstrResponse.Split(CType("~", Char()))
                ' The first five '~' fields make the header record given to both lists; a reply
                ' with fewer fields changes nothing and raises no event.
                If lstrResponse.Length >= 5 Then
                    lstrResponseFinal = lstrResponse(0) & "~" & lstrResponse(1) & "~" & lstrResponse(2) & "~" & lstrResponse(3) & "~" & lstrResponse(4)
                    Dim lobjFieldView As New RecordSplitter.RecordHelper(lstrResponseFinal)

                    If lobjFieldView.getField(0, 0) = SUCCESS_FLAG Then
                        Me.ctlinheritedlistBuyDepth.SetMessage(lobjFieldView)
                        Me.ctlinheritedlistSellDepth.SetMessage(lobjFieldView)
                        Me.ctlinheritedlistBuyDepth.AllowColumnReorder = False
                        Me.ctlinheritedlistSellDepth.AllowColumnReorder = False

                        Dim lintTotalQtyBuy As Integer = 0
                        Dim lintTotalQtySell As Integer = 0

                        ' Fields after the header are single orders split on '|': quantity is at
                        ' index 2 and the side at index 3. A side other than BUY_VALUE goes to the
                        ' sell list.
                        For lintcounter = 5 To lstrResponse.Length - 1
                            Dim lstrTemp() As String = lstrResponse(lintcounter).Split(CType("|", Char()))
                            ' A blank or zero limit keeps every row; otherwise rows above the
                            ' limit are dropped, so with a limit of 50 a row of 80 is skipped.
                            If txtmaxupperlimit.Text.Trim.Length = 0 OrElse CInt(txtmaxupperlimit.Text) = 0 OrElse CInt(lstrTemp(2)) <= CInt(txtmaxupperlimit.Text) Then
                                If lstrTemp(3) = CStr(BUY_VALUE) Then
                                    ' Quantities are parsed as Double and then stored as Integer
                                    ' in the running totals.
                                    lintTotalQtyBuy = CInt(lintTotalQtyBuy + CDbl(lstrTemp(2)))
                                    Me.ctlinheritedlistBuyDepth.AddRow(lstrResponse(lintcounter))
                                Else
                                    Me.ctlinheritedlistSellDepth.AddRow(lstrResponse(lintcounter))
                                    lintTotalQtySell = CInt(lintTotalQtySell + CDbl(lstrTemp(2)))
                                End If
                            End If
                        Next
                        ' The counts come from the list items, while the quantity labels show only
                        ' the rows added in this loop.
                        lblTotalNumberOfBidOrder.Text = Me.ctlinheritedlistBuyDepth.Items.Count.ToString()
                        lblTotalNumberOfAskOrder.Text = Me.ctlinheritedlistSellDepth.Items.Count.ToString()
                        lblTotalBidQty.Text = lintTotalQtyBuy.ToString()
                        lblToatalAskQty.Text = lintTotalQtySell.ToString()
                    End If
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' The header checkbox copies its state to every buy row.
    ''' </summary>
    Private Sub chkDepthBuy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepthBuy.CheckedChanged
        Dim lintCounter As Integer

        For lintCounter = 0 To Me.ctlinheritedlistBuyDepth.Items.Count - 1
            Me.ctlinheritedlistBuyDepth.Items(lintCounter).Checked = Me.chkDepthBuy.Checked
        Next
    End Sub

    ''' <summary>
    ''' The header checkbox copies its state to every sell row.
    ''' </summary>
    Private Sub chkDepthsell_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepthsell.CheckedChanged
        Dim lintCounter As Integer

        For lintCounter = 0 To Me.ctlinheritedlistSellDepth.Items.Count - 1
            Me.ctlinheritedlistSellDepth.Items(lintCounter).Checked = Me.chkDepthsell.Checked
        Next
    End Sub

    ''' <summary>
    ''' OWN fixes the back-office ID to BROKER_ID and locks the control. Any other type clears a
    ''' broker ID left from OWN and unlocks it.
    ''' </summary>
    Private Sub cboClientTypeOddLot_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClientTypeOddLot.SelectedIndexChanged

        If cboClientTypeOddLot.Text = OWN Then
            ctlBackOfficeIdoddlot.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeIdoddlot.Enabled = False
        Else
            If (ctlBackOfficeIdoddlot.SubUserBackOfficeId.Trim().ToUpper() = BROKER_ID) OrElse (Me.ctlBackOfficeIdoddlot.Text.Trim.ToUpper = BROKER_ID) Then
                ctlBackOfficeIdoddlot.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeIdoddlot.Enabled = True
            ctlBackOfficeIdoddlot.ResetControlDisplay = True
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the odd-lot client type, applied to the grab controls.
    ''' </summary>
    Private Sub cboClientTypeGrab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClientTypeGrab.SelectedIndexChanged

        If cboClientTypeGrab.Text = OWN Then
            ctlBackOfficeIdGrab.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeIdGrab.Enabled = False
        Else
            If (ctlBackOfficeIdGrab.SubUserBackOfficeId.Trim().ToUpper() = BROKER_ID) OrElse (Me.ctlBackOfficeIdGrab.Text.Trim.ToUpper = BROKER_ID) Then
                ctlBackOfficeIdGrab.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeIdGrab.Enabled = True
            ctlBackOfficeIdGrab.ResetControlDisplay = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the shared market-by-price window and points it at the current security.
    ''' </summary>
    Private Sub btnMBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMBP.Click

        Dim lstrToken As String = Nothing
        Dim lblnMBPupdateRequired As Boolean = False
        Dim lblnConciseMBPRequired As Boolean

        ' A new window is made only when none exists or the old one has been disposed.
        If gfrmMarketByPrice Is Nothing Then lblnMBPupdateRequired = True
        If Not (gfrmMarketByPrice Is Nothing) Then
            If gfrmMarketByPrice.IsDisposed Then lblnMBPupdateRequired = True
        End If

        If lblnMBPupdateRequired = True Then gfrmMarketByPrice = New frmMarketByPrice

        If gfrmMarketByPrice.Owner Is Nothing Then
            gfrmMarketByPrice.Owner = gfrmMDIMain
        End If

        If Not mobjCashOrderInfo.SecurityInfo Is Nothing Then
            ' The token is made of segment, security ID and exchange joined by "||"; with no
            ' security it stays Nothing and only the window is shown.
            lstrToken = SGT_EQUITY_VALUE & "||" & CStr(mobjCashOrderInfo.SecurityInfo.Id) & "||" & EX_ZALVITRO
        End If

        If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 Then
            ' Any token that contains "-1", such as one built from an ID of -1, ends the method
            ' before the window is shown.
            If lstrToken.IndexOf("-1") >= 0 Then Exit Sub

            gfrmMarketByPrice.UpdateMBPUsingTokenString(lstrToken, False, False, True)
        End If

        Try
            gfrmMarketByPrice.SetFormDetails()
            gfrmMarketByPrice.Show()
        Catch lexcException As Exception
        End Try

        ' A newly made window gets the token a second time after it is shown.
        If lblnMBPupdateRequired AndAlso lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 Then gfrmMarketByPrice.UpdateMBPUsingTokenString(lstrToken, False, False, True)

        If lblnConciseMBPRequired Then frmMarketByPrice.ShowConciseMBP = True

    End Sub

End Class
