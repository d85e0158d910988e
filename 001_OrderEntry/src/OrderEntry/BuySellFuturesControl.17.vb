' Event handlers for an order entry control that react to typing, focus and selection changes on
' its price, trigger price, quantity, remarks and back office fields. Many of them read the shared
' mobjOrderEntry state. Its ContractInfo supplies the board lot, tick size and decimal locator.
' Its OrderPrefSettings array supplies per-exchange defaults, such as the price selection length
' at index 20 and the default protection percent at index 21. cboMarket_SelectedIndexChanged
' reloads those settings for the chosen exchange, market and side, then rebuilds the contract
' selector, panels, book types and validity list, so the handlers that read the settings follow
' the last market chosen.
Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region " Event Declarations"

#End Region

    ''' <summary>
    ''' Caps the trigger price at 100, but only for the ZALVITRO and USE exchanges and only when the
    ''' book type is blank or limit. The check assumes the typed digit is appended at the end of the
    ''' text, whatever the caret position. For example, "10" plus "5" gives 105, so the key is
    ''' rejected, while "9" plus "9" gives 99 and is accepted. Non-digit keys such as backspace skip
    ''' the check and always pass.
    ''' </summary>
    Private Sub txtTriggerPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTriggerPrice.KeyPress

        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = Constants.General.ORDER_TYPE_LIMIT Then
                If txtTriggerPrice.Text.Trim.Length > 0 AndAlso IsNumeric(txtTriggerPrice.Text) AndAlso IsNumeric(e.KeyChar) Then
                    If CLng(txtTriggerPrice.Text) >= 0 AndAlso CLng(txtTriggerPrice.Text & e.KeyChar) <= 100 Then
                        'do nothing
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enables and fills the protection percent box only while the price is effectively zero or
    ''' blank, and otherwise clears and disables it. Nothing runs while mblnClearingControls is set,
    ''' and nothing runs when the price is a lone minus sign still being typed.
    ''' </summary>
    Private Sub HandlePriceChangeForProtectionPrice(ByVal sender As Object, ByVal e As EventArgs)

        Dim strProtectionPercents As String
        If Not mblnClearingControls Then
            Try
                If txtPrice.Text.Trim <> "-" Then
                    ' A price with two dots splits into three parts, so the last typed character
                    ' is dropped and the caret moves to the end. For example, "1.2." becomes
                    ' "1.2".
                    If txtPrice.Text.Length = 0 OrElse txtPrice.Text.Split(".").Length <= 2 Then
                        'do nothing
                    Else
                        txtPrice.Text = txtPrice.Text.Substring(0, txtPrice.Text.Length - 1)
                        txtPrice.Select(txtPrice.Text.Length, txtPrice.Text.Length)
                    End If
                    If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse Not (txtPrice.Text.Trim.Length <= 0 AndAlso (txtPrice.Text.Trim = "-" OrElse Math.Abs(CDbl(txtPrice.Text.Trim)) <> 0)) Then
                        ' A contract whose NegativeFlag is "2" gets an empty protection percent,
                        ' and the box's Enabled state is left as it was.
                        If Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2" Then
                            txtProcPerc.Text = ""
                        Else
                            strProtectionPercents = ""
                            ' Index 21 of the order preferences holds the default protection
                            ' percent. When it is blank, the box is enabled but keeps its current
                            ' text.
                            If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(21).Trim) Then
                                strProtectionPercents = mobjOrderEntry.OrderPrefSettings(21).Trim
                            End If
                            If ctlContractSelector.InstrumentName.Contains("SLBINS") = False Then
                                ' Zero is matched as literal text, so "0", "0.00" and "0.0000"
                                ' count as zero, but "0.000" or "00" count as a real price and
                                ' disable the box.
                                If txtPrice.Text = "0.00" OrElse txtPrice.Text = "0" OrElse txtPrice.Text = "0.0000" OrElse txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" Then
                                    txtProcPerc.Enabled = True
                                    If Not strProtectionPercents = "" Then
                                        txtProcPerc.Text = strProtectionPercents
                                    End If
                                Else
                                    txtProcPerc.Text = ""
                                    txtProcPerc.Enabled = False
                                End If
                            Else
                                ' Instruments whose name contains SLBINS never take a protection
                                ' percent.
                                txtProcPerc.Text = ""
                                txtProcPerc.Enabled = False
                            End If
                        End If
                    Else
                        txtProcPerc.Text = ""
                        txtProcPerc.Enabled = False
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Forwards an order-sent notice to listeners of ForceFullOrderSent, with the message and side
    ''' unchanged.
    ''' </summary>
    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub
    ''' <summary>
    ''' On focus, selects the trailing digits of the price so the user can retype just those. The
    ''' length comes from index 20 of the order preferences, and zero means select everything.
    ''' </summary>
    Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus
        Dim intLength As Integer = 0
        Dim intIndex, intDotIndex As Integer

        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(20).Trim) Then
            intLength = CInt(mobjOrderEntry.OrderPrefSettings(20))
        End If

        If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE Then
            ' Currency prices longer than five characters get their last intLength characters
            ' selected. For example, "82.4575" with a length of 2 selects "75".
            If txtPrice.Text.Length > 5 Then
                If txtPrice.Text.Length > 5 AndAlso intLength > 0 AndAlso txtPrice.Text.Length >= intLength Then
                    txtPrice.Select(txtPrice.Text.Length - (intLength), intLength)
                Else
                    txtPrice.SelectAll()
                End If
            Else
                txtPrice.SelectAll()
            End If
        Else
            If Not mobjBusinessLogic Is Nothing Then
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE Then
                    If Not String.IsNullOrEmpty(Me.txtPrice.Text.Trim) Then
                        If Me.txtPrice.Text.Trim <> "-" Then
                            If intLength > 0 Then
                                ' The tick size is divided by 10000 before comparing with 1. If
                                ' the ratio is below 1, or above 1 while the price has a dot, the
                                ' selection is taken from the end of the text. It covers
                                ' DecimalLocator characters when the preference length exceeds the
                                ' locator, and intLength characters otherwise.
                                If mobjOrderEntry.ContractInfo.TickSize / 10000 < 1 OrElse (mobjOrderEntry.ContractInfo.TickSize / 10000 > 1 AndAlso Me.txtPrice.Text.IndexOf(".") > 0) Then
                                    If mobjOrderEntry.ContractInfo.DecimalLocator <> 0 AndAlso intLength > mobjOrderEntry.ContractInfo.DecimalLocator Then
                                        ' Math.Max keeps the selection start at zero or above when
                                        ' the text is shorter than the count.
                                        Me.txtPrice.Select(Math.Max(0, Me.txtPrice.Text.Length - mobjOrderEntry.ContractInfo.DecimalLocator), mobjOrderEntry.ContractInfo.DecimalLocator)
                                    Else
                                        Me.txtPrice.Select(Math.Max(0, Me.txtPrice.Text.Length - (intLength)), intLength)
                                    End If
                                Else
                                    ' On this path the selection ends at the dot instead of at the
                                    ' end of the text. For example, "1234.5" with a locator of 2
                                    ' and a length of 3 selects "34".
                                    intDotIndex = Me.txtPrice.Text.IndexOf(".")
                                    If intDotIndex > 0 Then
                                        If mobjOrderEntry.ContractInfo.DecimalLocator > 0 AndAlso intLength > mobjOrderEntry.ContractInfo.DecimalLocator Then
                                            Me.txtPrice.Select(Math.Max(0, intDotIndex - mobjOrderEntry.ContractInfo.DecimalLocator), mobjOrderEntry.ContractInfo.DecimalLocator)
                                        Else
                                            Me.txtPrice.Select(Math.Max(0, Me.txtPrice.Text.Length - (intLength)), intLength)
                                        End If
                                    Else
                                        Me.txtPrice.SelectAll()
                                    End If
                                End If
                            Else
                                Me.txtPrice.SelectAll()
                            End If
                        Else
                            Me.txtPrice.SelectAll()
                        End If
                    Else
                        Me.txtPrice.Focus()
                        Me.txtPrice.SelectAll()
                    End If
                Else
                    If Not String.IsNullOrEmpty(Me.txtPrice.Text.Trim) Then
                        If Me.txtPrice.Text.Trim <> "-" Then
                            If intLength > 0 Then
                                intIndex = Me.txtPrice.Text.IndexOf(".")
                                If intIndex > 0 Then
                                    ' In other markets, only a price with a dot that is longer
                                    ' than the preference length gets a partial selection.
                                    If Me.txtPrice.Text.Length > intLength Then
                                        Me.txtPrice.Select(Me.txtPrice.Text.Length - (intLength), intLength)
                                    Else
                                        Me.txtPrice.SelectAll()
                                    End If
                                Else
                                    Me.txtPrice.SelectAll()
                                End If
                            Else
                                Me.txtPrice.SelectAll()
                            End If
                        Else
                            Me.txtPrice.SelectAll()
                        End If
                    Else
                        Me.txtPrice.SelectAll()
                    End If
                End If
            End If
        End If

    End Sub
    Private Sub dtpGoodTillDate_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpGoodTillDate.VisibleChanged
    End Sub

    Private Sub IVRSUserChanged(ByVal pstrUserLoginID As String)
        ' Pushes the login ID into the back office ID control through its SetTxtBackOfficeId
        ' property.
        ctlBackOfficeId.SetTxtBackOfficeId = pstrUserLoginID
    End Sub
    ''' <summary>
    ''' Outside edit mode, sets the client type from the sub-user ID. An ID in the institution
    ''' client list gives INSTITUTION, any other non-empty ID except BROKER_ID gives CLIENT, and
    ''' BROKER_ID leaves the combo unchanged.
    ''' </summary>
    Private Sub ctlBackOfficeId_BackOfficeLostFocus() Handles ctlBackOfficeId.BackOfficeLostFocus
        If Not mobjOrderEntry.Mode = MODES.Edit Then
            If Not ctlBackOfficeId.SubUserBackOfficeId = "" Then
                If LoginBackOfficeIdControl.User.mobjInstClient.Contains(ctlBackOfficeId.SubUserBackOfficeId) = True Then
                    Me.cboProClient.Text = Constants.General.INSTITUTION
                ElseIf Not ctlBackOfficeId.SubUserBackOfficeId = BROKER_ID Then
                    Me.cboProClient.Text = Constants.General.CLIENT
                End If
            End If
        End If
    End Sub

    Private Sub ctlBackOfficeId_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBackOfficeId.EnabledChanged
        ' While IVRS is configured, every attempt to enable the back office control is reversed at
        ' once. The nested EnabledChanged that follows sees Enabled as False and does nothing
        ' more.
        If gblnIVRS_Configured AndAlso ctlBackOfficeId.Enabled = True Then
            ctlBackOfficeId.Enabled = False
        End If
    End Sub

    Private Sub txtUserReason_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserRemarks.KeyPress

        ' These four characters are rejected as they are typed. KeyPress does not fire for pasted
        ' text, so pasting bypasses this filter.
        If e.KeyChar = "|" OrElse e.KeyChar = "~" OrElse e.KeyChar = "^" OrElse e.KeyChar = "," Then
            e.Handled = True
        End If

    End Sub

    Private Sub pnlDisclosedVolume_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txtDisclosedVolume.SelectAll()
    End Sub

    Private Sub txtQtyMCX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQtyMCX.KeyDown
        Try
            Dim lngInc As Long = 0
            Dim objtextbox As TextBox

            objtextbox = CType(sender, TextBox)

            ' The step defaults to one board lot. If the loaded contract's symbol differs from the
            ' selector's, the contract details are reloaded first, and the handler exits if no
            ' contract can be found.
            If Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = Me.ctlContractSelector.Symbol.Trim.ToUpper Then
                lngInc = mobjOrderEntry.ContractInfo.BoardLotQuantity
            Else
                mobjOrderEntry.SetScriptInfoDetails()
                If mobjOrderEntry.ContractInfo Is Nothing Then
                    Exit Sub
                Else
                    lngInc = mobjOrderEntry.ContractInfo.BoardLotQuantity
                End If
            End If

            ' And binds tighter than Or, so the step is 1 for MCX, DGCX, NSE, ZALVITRO or USE in the
            ' currency market, or for MCX in commodities. Everywhere else it stays one board lot.
            If (mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_DGCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_NSE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE OrElse (mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text) = Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                lngInc = 1
            End If

            ' The Down arrow moves the quantity to the previous whole multiple of the step. CInt
            ' rounds half to even. With a step of 50, a quantity of 120 gives 2.4 - 1 = 1.4, which
            ' rounds to 1, giving 50. A quantity of 200 gives 150. A quantity equal to the step
            ' stays unchanged.
            If e.KeyCode = Keys.Down Then
                If objtextbox.Text.Trim.Length > 0 Then
                    If CInt(objtextbox.Text) <> lngInc Then
                        objtextbox.Text = CStr(CInt(CInt(objtextbox.Text) / lngInc - 1) * lngInc)
                    End If
                    ' A result below zero snaps back to one step. With a step of 50, a quantity of
                    ' 10 gives -0.8, which rounds to -1, giving -50, so the box is reset to 50.
                    If CInt(objtextbox.Text) < 0 Then
                        objtextbox.Text = CStr(lngInc)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub txtQtyMCX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQtyMCX.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ' On Enter, the quantity is set to the price times the board lot, truncated to an
                ' integer by CInt. For example, 2.5 times 100 gives 250. A price that is not
                ' numeric makes CDbl throw, and the Catch shows the exception message.
                If Not Me.txtPrice.Text.Trim = "-" AndAlso Math.Abs(CDbl(Me.txtPrice.Text.Trim)) >= 0 Then
                    Me.txtQtyMCX.Text = CStr(CInt(CDbl(Me.txtPrice.Text.Trim) * mobjOrderEntry.ContractInfo.BoardLotQuantity))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub txtQtyMCX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtyMCX.TextChanged
        Dim strSplit() As Char
        Try
            Dim strValues As String()
            ' Strips dots and minus signs by keeping only the numeric pieces between them. For
            ' example, "12.5" becomes "125", "-3" becomes "3", and "1a.2" becomes "2". Setting
            ' Text raises this handler again, but by then the text is all digits, so it settles
            ' after one pass.
            strSplit = {"."c, "-"c}
            Dim sb As New System.Text.StringBuilder
            sb.Append("")
            Dim objtextbox As TextBox = CType(sender, TextBox)
            strValues = objtextbox.Text.Split(strSplit)
            For i As Integer = 0 To strValues.Length - 1
                If IsNumeric(strValues(i)) Then
                    sb.Append(strValues(i))
                End If
            Next
            objtextbox.Text = sb.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Turns on double buffering for the control.
        Me.DoubleBuffered = True
        Dim strHashKey As String
        Dim intExchangeCode, intMarketCode As Integer

        mobjOrderEntry.Market = cboMarket.Text.Trim()
        intExchangeCode = gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text)
        intMarketCode = gobjUtilityEMS.GetMarketId(Me.cboMarket.Text)

        strHashKey = ""

        ' Builds the settings key from the exchange ID, the market ID and the side. For example,
        ' exchange 1, market 2 and a buy order give "1|2|" followed by BUY_VALUE. If either ID is
        ' not positive, the key stays empty and the previous preferences are kept.
        If intExchangeCode > 0 AndAlso intMarketCode > 0 Then
            strHashKey = intExchangeCode & "|" & intMarketCode & "|"
            If mobjOrderEntry.BuySellIndicator = Constants.General.BUY Then
                strHashKey = strHashKey & Constants.General.BUY_VALUE
            Else
                strHashKey = strHashKey & Constants.General.SELL_VALUE
            End If
        End If

        If Not strHashKey.Trim = "" Then
            ' Copies the first 31 preference entries for this key into the order's own array. The
            ' later lookups of indexes 20 and 21 read the values copied here.
            mobjOrderEntry.OrderPrefSettings.Copy(gstrOrdSettings(strHashKey), mobjOrderEntry.OrderPrefSettings, 31)
        End If

        ' The order of these steps matters. The contract selector, the visible panels, the book
        ' types and the validity list are each rebuilt for the new exchange and market after the
        ' preferences are loaded.
        Me.ctlContractSelector.SetExchangeMarket(CStr(intExchangeCode), CStr(intMarketCode), "")

        VisibleInvisiblePanel(Me.cboExchange.Text.Trim(), mobjOrderEntry.Market)

        FillBookType(Me.cboExchange.Text.Trim, "")

        If lbInitialiseControls = True Then cboBookType.SelectedIndex = 0

        FillValidityCombo(Me.cboExchange.Text.Trim, mobjOrderEntry.Market)

        ' The save button caption follows the side, with Borrow and Lend replacing Buy and Sell in
        ' the SLB market.
        If mobjOrderEntry.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
            If mobjOrderEntry.Market = Constants.General.MKT_SLB Then
                btnSaveOrder.Text = "Borrow"
            Else
                btnSaveOrder.Text = "Buy"
            End If
        Else
            If mobjOrderEntry.Market = Constants.General.MKT_SLB Then
                btnSaveOrder.Text = "Lend"
            Else
                btnSaveOrder.Text = "Sell"
            End If
        End If

        ' Only during initialisation outside edit mode, and only when retention options exist, are
        ' the first retention status and the first instrument selected.
        If lbInitialiseControls = True AndAlso cboRetensionStatus.Items.Count > 0 AndAlso mobjOrderEntry.Mode <> MODES.Edit Then
            cboRetensionStatus.SelectedIndex = 0
            ctlContractSelector.SelectFirstInstrumentName()
        End If


    End Sub

End Class
End Namespace
