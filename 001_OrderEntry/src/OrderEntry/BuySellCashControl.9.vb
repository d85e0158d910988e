' Handles keyboard and selection events for a cash buy/sell order entry control. Up and Down
' arrows step the price and trigger price by one tick and the volume by one board lot. Volume
' key-up derives a disclosed volume from a percentage preference. Back-office ID changes refresh
' the participant-code combo and, in Arbitrage mode, are relayed through events, with the
' mblnBackOfficeIDChanged flag stopping the echo from coming back in. mobjOrderEntry is the shared
' state: it supplies SecurityInfo (loaded on demand through SetScriptInfoDetails),
' OrderPrefSettings, Mode, exchange and market IDs, and the buy/sell indicator.
#Region "Namespace"
Imports Constants.General
Imports Infrastructure
#End Region

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits OrderEntry.BuySellControlBase
    Implements OrderEntry.IBuySellControl

#Region "Variable Declaration"


#End Region

    ''' <summary>
    ''' Up adds one tick and Down subtracts one, clamping at "0.00". After a step, the value is
    ''' snapped to a tick multiple and padded to two decimals. Delete is swallowed. Any conversion
    ''' error is logged rather than raised.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown
        Dim decCurrentValue As Double
        Dim decTickSize As Double = 0.0
        Try
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                ' TickSize is held in hundredths, so a TickSize of 5 gives a step of 0.05.
                decTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString) / 100
            Else
                ' If security details are not loaded yet, they are loaded once here; if still
                ' absent, the tick stays 0 and the arrow keys change nothing.
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    decTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString) / 100
                End If
            End If
            ' Blank or "/" counts as zero. Other text goes through implicit Double conversion, and
            ' non-numeric text throws into the Catch below.
            If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" Then decCurrentValue = 0.0 Else decCurrentValue = txtPrice.Text
            If decTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                If Not (decCurrentValue = decTickSize AndAlso decCurrentValue <> decTickSize) Then
                    txtPrice.Text = CType(decCurrentValue - decTickSize, String)
                End If
                ' Stepping down from below one tick leaves "0.00" rather than a negative price.
                If decCurrentValue < decTickSize OrElse txtPrice.Text = "0" Then
                    ' This also runs when the value was exactly one tick, because the subtraction
                    ' then gives "0". The resulting "0.00" makes the zero test below skip the
                    ' rounding.
                    txtPrice.Text = "0.00"
                End If
            ElseIf decTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                txtPrice.Text = CType(decCurrentValue + decTickSize, String)
            ElseIf e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If

            ' Formatting only follows an arrow step on a non-zero value. Any other key, or a zero
            ' or blank result, leaves the text as it is.
            If String.IsNullOrWhiteSpace(txtPrice.Text) OrElse txtPrice.Text.Trim = 0 OrElse (e.KeyCode <> Keys.Up AndAlso e.KeyCode <> Keys.Down) Then Exit Try
            If txtPrice.Text.IndexOf(".") > 0 Then
                ' Snaps to the nearest tick multiple, then rounds to two places to drop
                ' floating-point noise. With tick 0.05, "10.07" gives 10.07/0.05 = 201.4, which
                ' rounds to 201, giving 10.05.
                txtPrice.Text = Math.Round(Math.Round((CType(txtPrice.Text, Double) / decTickSize), MidpointRounding.AwayFromZero) * decTickSize, 2)
                ' Math.Round can give a whole number with no point, for example 10.
                If txtPrice.Text.IndexOf(".") < 0 Then txtPrice.Text = txtPrice.Text & ".00"
                ' Pads one decimal to two, so "10.1" becomes "10.10".
                If txtPrice.Text.Trim.Split("."c)(1).Length = 1 Then txtPrice.Text = txtPrice.Text & "0"
                If txtPrice.Text.Trim.Split("."c)(1).Length = 0 Then txtPrice.Text = txtPrice.Text & "00"
            Else
                ' With no decimal point, for example "11" after stepping up from 10 with a tick of
                ' 1, the text becomes "11.00".
                txtPrice.Text = txtPrice.Text & ".00"
            End If

        Catch ex As Exception
            ' The error is logged with the security token and tick size; nothing is rethrown, so
            ' the key press simply has no further effect.
            Logger.WriteLog("Error in txtPrice.keydown:" & ex.Message)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then Logger.WriteLog(" Value for mobjOrderEntry.SecurityInfo.Token" & mobjOrderEntry.SecurityInfo.Token)
            Logger.WriteLog(" Value of TickSize " & decTickSize)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors txtPrice_KeyDown for the trigger price, with the same tick stepping, clamping,
    ''' snapping and padding.
    ''' </summary>
    Private Sub txtTriggerPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTriggerPrice.KeyDown
        Dim decCurrentValue As Double
        Dim decTickSize As Double = 0.0
        Try
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                decTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString) / 100
            Else
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    decTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.TickSize.ToString) / 100
                End If
            End If
            ' Unlike the price box, only "/" counts as zero here. An empty box fails conversion,
            ' so arrow keys on an empty trigger price only write a log entry.
            If txtTriggerPrice.Text.Trim = "/" Then decCurrentValue = 0.0 Else decCurrentValue = txtTriggerPrice.Text
            If decTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                If Not (decCurrentValue = decTickSize AndAlso decCurrentValue <> decTickSize) Then
                    txtTriggerPrice.Text = CType(decCurrentValue - decTickSize, String)
                End If
                If decCurrentValue < decTickSize OrElse txtTriggerPrice.Text = "0" Then
                    txtTriggerPrice.Text = "0.00"
                End If
            ElseIf decTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                txtTriggerPrice.Text = CType(decCurrentValue + decTickSize, String)
            ElseIf e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If

            If String.IsNullOrWhiteSpace(txtTriggerPrice.Text) OrElse txtTriggerPrice.Text.Trim = 0 OrElse (e.KeyCode <> Keys.Up AndAlso e.KeyCode <> Keys.Down) Then Exit Try
            If txtTriggerPrice.Text.IndexOf(".") > 0 Then
                txtTriggerPrice.Text = Math.Round(Math.Round((CType(txtTriggerPrice.Text, Double) / decTickSize), MidpointRounding.AwayFromZero) * decTickSize, 2)
                If txtTriggerPrice.Text.IndexOf(".") < 0 Then txtTriggerPrice.Text = txtTriggerPrice.Text & ".00"
                If txtTriggerPrice.Text.Trim.Split("."c)(1).Length = 1 Then txtTriggerPrice.Text = txtTriggerPrice.Text & "0"
                If txtTriggerPrice.Text.Trim.Split("."c)(1).Length = 0 Then txtTriggerPrice.Text = txtTriggerPrice.Text & "00"

            Else
                txtTriggerPrice.Text = txtTriggerPrice.Text & ".00"

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in txtTriggerPrice.keydown:" & ex.Message)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then Logger.WriteLog(" Value for mobjOrderEntry.SecurityInfo.Token" & mobjOrderEntry.SecurityInfo.Token)
            Logger.WriteLog(" Value of TickSize " & decTickSize)
        End Try
    End Sub

    ''' <summary>
    ''' Up adds one board lot and Down removes one. Any error, including non-numeric text, is
    ''' swallowed silently.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown
        Try
            Dim dblBoardLotSize As Long = 0
            Dim txtOrderVolume As TextBox = CType(sender, TextBox)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                dblBoardLotSize = mobjOrderEntry.SecurityInfo.BoardLotQuantity
            Else
                ' Without security details the lot size stays 0, so the arrows leave the volume
                ' unchanged.
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    dblBoardLotSize = mobjOrderEntry.SecurityInfo.BoardLotQuantity
                End If
            End If
            If e.KeyCode = Keys.Down Then
                ' At exactly one lot, Down leaves the value as it is. Otherwise one lot is
                ' subtracted, and a negative result is reset to one lot: volume 50 with lot 100
                ' gives -50, which becomes 100.
                If CInt(txtOrderVolume.Text) <> dblBoardLotSize Then txtOrderVolume.Text = CInt(txtOrderVolume.Text) - dblBoardLotSize
                If CInt(txtOrderVolume.Text) < 0 Then txtOrderVolume.Text = dblBoardLotSize
            ElseIf e.KeyCode = Keys.Up Then
                txtOrderVolume.Text = CInt(txtOrderVolume.Text) + dblBoardLotSize
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the disclosed volume from preference 19, taken as a percentage of the order
    ''' volume, after each key release.
    ''' </summary>
    Private Sub txtVolume_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyUp
        Dim decDisclosedVolume As Double = 0.0
        Dim intVolume As Integer = 0
        Dim intLastDiscloseVolume As Integer
        If txtVolume.Text.Trim <> "" Then intVolume = CInt(txtVolume.Text)
        ' An empty preference leaves the percentage at 0, so no disclosed volume is derived.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(19).Trim) Then
            decDisclosedVolume = mobjOrderEntry.OrderPrefSettings(19).Trim
        End If
        If decDisclosedVolume > 0 AndAlso intVolume > 0 Then
            intLastDiscloseVolume = 0
            ' Rounds up, so volume 255 at 10 percent gives 25.5, shown as 26, while 250 gives
            ' exactly 25.
            intLastDiscloseVolume = Math.Ceiling(CDec(intVolume) * CDec(decDisclosedVolume) / 100)
            If intLastDiscloseVolume > 0 Then
                txtDisclosedVolume.Text = intLastDiscloseVolume
            Else
                txtDisclosedVolume.Text = ""
            End If
        ElseIf intVolume > 0 AndAlso IsNumeric(txtDisclosedVolume.Text) AndAlso CLng(txtDisclosedVolume.Text) > 0 Then
        Else
            txtDisclosedVolume.Text = ""
        End If
        ' KeyValue 16 is the Shift key code; releasing Shift selects the whole volume text.
        If e.KeyValue = 16 Then
            Me.txtVolume.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Splits the text on '.' and '-' and keeps only the pieces that are numeric. "12.5" becomes
    ''' "125", "-3" becomes "3", and "12a.4" becomes "4".
    ''' </summary>
    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim chrAllowedChar() As Char = {"."c, "-"c}
        Dim strArr() As String
        Dim strReturnStr As New System.Text.StringBuilder
        strReturnStr.Append("")
        Dim txtBoxQty As TextBox = CType(sender, TextBox)

        strArr = txtBoxQty.Text.Split(chrAllowedChar)
        For index As Integer = 0 To strArr.Length - 1
            If IsNumeric(strArr(index)) Then
                strReturnStr.Append(strArr(index))
            End If
        Next
        txtBoxQty.Text = strReturnStr.ToString
    End Sub

    Private Sub mntBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetBuySellIndicator(BUY)
    End Sub

    Private Sub mntSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetBuySellIndicator(SELL)
    End Sub

    ''' <summary>
    ''' Stores the side on the shared order object, then repaints the control to match it.
    ''' </summary>
    Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
        mobjOrderEntry.BuySellIndicator = pstrBuySellIndicator
        SetBuySellIndicatorColor()
    End Sub

    Private Sub SetBuySellIndicatorColor()
        ' The comparison ignores case. An indicator that is neither BUY nor SELL leaves the colour
        ' and button caption unchanged.
        If mobjOrderEntry.BuySellIndicator.ToUpper = BUY.ToUpper Then
            Dim strColor As String = "#726ed6"
            If Me.BackColor.Name <> strColor Then Me.BackColor = System.Drawing.ColorTranslator.FromHtml(strColor)
            Me.btnSaveOrder.Text = "Buy"

        ElseIf mobjOrderEntry.BuySellIndicator.ToUpper = SELL.ToUpper Then
            Dim strColor As String = "#d66e83"
            If Me.BackColor.Name <> Color.Red.Name Then Me.BackColor = System.Drawing.ColorTranslator.FromHtml(strColor)
            Me.btnSaveOrder.Text = "Sell"
        End If
    End Sub
    Private Sub cboDMABrokers_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDMABrokers.LostFocus
        ' Leaving the broker combo starts a user search in the back-office ID control.
        ctlBackOfficeId.SearchUser()
    End Sub

    ''' <summary>
    ''' Picking a broker passes it to the back-office control and clears the ID already entered.
    ''' </summary>
    Private Sub cboDMABrokers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDMABrokers.SelectedIndexChanged
        If cboDMABrokers.SelectedIndex > -1 Then
            ctlBackOfficeId.CurrentDMA_Broker = cboDMABrokers.Text
            ctlBackOfficeId.SetTxtBackOfficeId = ""
        End If
    End Sub

    ''' <summary>
    ''' BackOfficeIdChanged
    ''' These events are used to transmit the parameter to MDI
    ''' </summary>
    ''' <param name="pstrBackOfficeId"></param>
    ''' <remarks></remarks>
    Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements OrderEntry.IBuySellControl.ReceiveBackOfficeIdChange
        ' The flag is only true while this control is raising its own BackOfficeIdChanged, so an
        ' ID echoed back during that raise is ignored. An ID equal to the current one is also
        ' skipped.
        If Not mblnBackOfficeIDChanged Then
            If pstrBackOfficeId <> ctlBackOfficeId.SubUserBackOfficeId Then
                ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the change does not come through a SetAccount call, this propagates it and may store
    ''' the sub-user detail. In every case, it then rebuilds the participant-code combo for the
    ''' selected sub-user.
    ''' </summary>
    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged
        Dim objStackTrace As StackTrace = New StackTrace()
        ' The check matches "SetAccount" anywhere in the call stack text, so changes made through
        ' any method with that name in its call chain skip this block.
        If objStackTrace.ToString().IndexOf("SetAccount") = -1 Then
            If mobjOrderEntry.Mode = MODES.Arbitrage Then
                ' The flag stays set only for the duration of the raise, so that
                ' ReceiveBackOfficeIdChange on this control ignores an echoed call.
                mblnBackOfficeIDChanged = True
                RaiseEvent BackOfficeIdChanged(Me, Me.ctlBackOfficeId.SubUserBackOfficeId)
                mblnBackOfficeIDChanged = False
            End If
            Dim blnFullFormAllFields As Boolean = False
            If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(23).Trim) Then
                ' Preference 23 is a Boolean stored as text; text that cannot convert throws here.
                blnFullFormAllFields = mobjOrderEntry.OrderPrefSettings(23).Trim
            End If
            If blnFullFormAllFields Then
                ' Preference 24 keeps the last sub-user detail, except the broker's own ID.
                If (Not String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserDetail) AndAlso ctlBackOfficeId.SubUserDetail.Trim <> BROKER_ID) Then
                    mobjOrderEntry.OrderPrefSettings(24) = ctlBackOfficeId.SubUserDetail
                End If
            End If
        End If

        ' The combo is only rebuilt when a code table was already assigned. The table is then
        ' replaced by the shared internal table when that table exists.
        If Not dtCPCodes Is Nothing Then
            If Not gobjUtilityEMS.dtInternalCPCodes Is Nothing Then dtCPCodes = gobjUtilityEMS.dtInternalCPCodes
            cboCPCode.DataSource = Nothing
            If Not ctlBackOfficeId.SubUserDetail = "" And Not dtCPCodes Is Nothing Then
                ' cpcode of sub user 
                Dim dv As DataRow()
                Dim dtTemp As DataTable
                Dim drTemp As DataRow
                Dim dvN() As DataRow
                Dim strSetDefault As String
                ' Single quotes in the user ID are doubled because DataTable.Select uses
                ' quote-delimited string literals.
                dv = dtCPCodes.Select("CPCodeEX = '" & mobjOrderEntry.ExchangeID & "' And CPCodeMKT ='" & mobjOrderEntry.MarketID & "' And CPCodeMappedUser = '" & Replace(ctlBackOfficeId.SubUserBackOfficeId, "'", "''") & "'")
                'Set default value 
                strSetDefault = ""
                ' Same filter as above, narrowed to rows flagged as the default code.
                dvN = dtCPCodes.Select("CPCodeEX = '" & mobjOrderEntry.ExchangeID & "' And CPCodeMKT ='" & mobjOrderEntry.MarketID & "' And CPCodeSetDefault='Y" & "' And CPCodeMappedUser = '" & Replace(ctlBackOfficeId.SubUserBackOfficeId, "'", "''") & "'")
                ' Clone copies only the schema, giving an empty table to collect the default rows.
                dtTemp = dtCPCodes.Clone()
                For Each drTemp In dvN
                    dtTemp.ImportRow(drTemp)
                Next
                Dim dr As DataRow
                Dim dtWData As DataTable
                dtWData = dtCPCodes.Clone()
                ' Adds a row that has only its first column set, ahead of the user's codes, as the
                ' combo's leading entry.
                dtWData.Rows.Add("")
                For Each dr In dv
                    dtWData.ImportRow(dr)
                Next

                cboCPCode.DataSource = Nothing

                ' The combo is only bound when the sub-user has at least one code; otherwise it
                ' stays unbound.
                If dv.Length > 0 Then cboCPCode.DataSource = New BindingSource(dtWData, Nothing) Else cboCPCode.DataSource = Nothing
                cboCPCode.DisplayMember = "CPCode"
                cboCPCode.ValueMember = "CPCode"

                'For Default
                If dtTemp.Rows.Count > 0 Then strSetDefault = dtTemp.Rows(0)("CPCode")
                ' The first default row's code becomes the selection when one exists.
                If Not strSetDefault = "" Then
                    cboCPCode.SelectedValue = strSetDefault
                End If
            Else
                ' When there is no sub-user detail, the combo stays unbound after the reset above.
                If Not ctlBackOfficeId.SubUserDetail = "" Then
                    cboCPCode.DataSource = dtCPCodes
                    If Not dtCPCodes Is Nothing Then
                        cboCPCode.DisplayMember = dtCPCodes.Columns("CPCode").ToString
                        cboCPCode.ValueMember = dtCPCodes.Columns("CPCode").ToString

                    End If
                End If

            End If
        End If
    End Sub

    Private Sub SetParticipantCodeOnBackOfficeIDChanged()

    End Sub

    ''' <summary>
    ''' QuantityChanged
    ''' These events are used to transmit the parameter to MDI
    ''' </summary>
    ''' <param name="pstrQuantity"></param>
    ''' <remarks></remarks>
    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements OrderEntry.IBuySellControl.ReceiveQuantityChange
        ' Setting the text fires txtVolume_TextChanged, which in Arbitrage mode raises
        ' QuantityChanged with this value.
        Me.txtVolume.Text = pstrQuantity
    End Sub

    Private Sub txtVolume_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged
        ' Only Arbitrage mode broadcasts the volume, on every text change, including partial
        ' typing.
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent QuantityChanged(Me, Me.txtVolume.Text)
        End If
    End Sub

    Private Sub btnSaveOrder_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOrder.LostFocus

    End Sub

    Private Sub cboProClient_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProClient.SelectedValueChanged
        ' PRO orders use the broker's own ID and have no participant code, so both inputs are
        ' locked and the code is cleared.
        If cboProClient.Text = PRO Then
            ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            Me.ctlBackOfficeId.Enabled = False
            Me.cboCPCode.Enabled = False
            cboCPCode.DataSource = Nothing
            cboCPCode.Text = ""
        Else

            ' A pending ID held in mstrTempBackOfficeId is applied once, then cleared.
            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If

            'check condition for General Accounts.
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID Then
                ' A client order cannot keep the broker's own ID, so it is blanked.
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            ' In Edit mode the ID control keeps its disabled state.
            If mobjOrderEntry.Mode <> MODES.Edit Then
                If Me.ctlBackOfficeId.Enabled = False Then Me.ctlBackOfficeId.Enabled = True

            End If
            Me.ctlBackOfficeId.ResetControlDisplay = True

            Me.cboCPCode.Enabled = True
        End If
    End Sub
    Private Sub btnSaveModifiedOrder_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.LostFocus
        ' Leaving the modify button returns focus to the volume box.
        Me.txtVolume.Focus()
    End Sub
    Private Sub txtTriggerPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_ZALVITRO_VALUE Then
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = ORDER_TYPE_LIMIT Then
                ' On ZALVITRO limit or blank book type, a digit that would push the trigger price above
                ' 100 is rejected. For example, "10" followed by "5" gives 105.
                If (txtTriggerPrice.Text.Trim.Length > 0 AndAlso IsNumeric(txtTriggerPrice.Text) AndAlso IsNumeric(e.KeyChar)) AndAlso (CLng(txtTriggerPrice.Text) < 0 OrElse CLng(txtTriggerPrice.Text.Remove(txtTriggerPrice.SelectionStart, txtTriggerPrice.SelectionLength).Insert(txtTriggerPrice.SelectionStart, e.KeyChar.ToString)) > 100) Then
                    e.Handled = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Forwards the server message and side to listeners of ForceFullOrderSent.
    ''' </summary>
    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

End Class
End Namespace
