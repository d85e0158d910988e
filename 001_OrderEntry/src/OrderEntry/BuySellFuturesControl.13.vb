' Event handlers for a futures buy/sell order-entry control. Arrow keys step the volume boxes by
' the contract's lot size, and the disclosed volume is recalculated from a percentage preference.
' Other handlers strip separators from quantity text, set the buy/sell side from menu items, and
' pass the chosen DMA broker and incoming back-office ids to the back-office id control. All of
' them read shared order state from mobjOrderEntry (contract info, exchange, market, mode,
' preferences) and resolve exchange and market ids through mobjBusinessLogic.EMS. On the volume
' box, KeyDown fires before KeyUp, so KeyUp's disclosed-volume result is the one left showing.
Imports Utilities
Imports GUI

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl
#Region "Private variables"
#End Region

#Region " Orderentry Control Event Events "

        ''' <summary>
        ''' Shared by the volume and disclosed-volume boxes. Up and Down move the value to a
        ''' neighbouring multiple of the lot size; typing in the volume box also refreshes the
        ''' disclosed volume.
        ''' </summary>
        Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown, txtDisclosedVolume.KeyDown
            ' The empty Catch swallows any failure, such as non-numeric text reaching CType or
            ' CInt, so the key press then leaves the boxes as they were.
            Try

                Dim lngLotSize As Long = 0
                Dim objInputText As TextBox = DirectCast(sender, System.Windows.Forms.TextBox)

                ' The cached contract is used only when its symbol matches the selector's symbol,
                ' compared trimmed and case-insensitively. Otherwise the details are reloaded
                ' first.
                If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = Me.ctlContractSelector.Symbol.Trim.ToUpper Then
                    lngLotSize = mobjOrderEntry.ContractInfo.BoardLotQuantity
                Else
                    ' Reloads contract details for the current selection; if there are still none,
                    ' the handler exits and changes nothing.
                    mobjOrderEntry.SetScriptInfoDetails()

                    If mobjOrderEntry.ContractInfo Is Nothing Then Exit Sub

                    lngLotSize = mobjOrderEntry.ContractInfo.BoardLotQuantity
                End If
                ' For the listed exchanges in the currency or commodities markets, and for MCX
                ' commodities, the arrow step is 1 whatever the board lot.
                If ((mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_DGCX_VALUE _
                     OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) _
                    AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE)) _
                   OrElse (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                    lngLotSize = 1
                End If

                If e.KeyCode = Keys.Down Then
                    If CType(sender, System.Windows.Forms.TextBox).Text.Trim.Length > 0 Then

                        If (CType(objInputText.Text, Integer) <> lngLotSize) Then
                            ' The value is rounded to the nearest count of lots, then one lot is
                            ' taken off. Example with lot 10: 37 / 10 = 3.7, which rounds to 4,
                            ' less 1 gives 3, so 30. A value equal to one lot is left alone.
                            objInputText.Text = (CInt((CType(objInputText.Text, Integer) / lngLotSize) - 1) * lngLotSize)
                        End If

                        ' Keeps the value at one lot or more; stepping down from 10 with lot 10
                        ' gives 0 and is reset to 10.
                        If (CType(objInputText.Text, Integer) <= 0) Then
                            objInputText.Text = lngLotSize
                        End If

                    End If
                ElseIf e.KeyCode = Keys.Up Then
                    If CType(sender, System.Windows.Forms.TextBox).Text.Trim.Length > 0 Then
                        ' Rounds to the nearest count of lots and adds one. Example with lot 10:
                        ' 37 gives 3.7, rounded to 4, plus 1 is 5, so 50.
                        objInputText.Text = (CInt((CType(objInputText.Text, Integer) / lngLotSize) + 1) * lngLotSize)
                    End If
                End If
                ' Disclosed volume is derived only when the volume box itself was the sender, so
                ' stepping the disclosed box never overwrites itself.
                If Not CType(sender, cmpTextbox).Name = "txtDisclosedVolume" Then


                    ' Both conditions must hold, so the calculation is skipped for the NSE
                    ' exchange and for any derivative market.
                    If mobjOrderEntry.Exchange <> Constants.General.EX_NSE AndAlso mobjOrderEntry.Market <> Constants.General.MKT_DERIVATIVE Then
                        Dim intTmpFrozen As Integer
                        intTmpFrozen = 1

                        ' With no contract details the lot stays 1. NCDEX, MCX and the listed ZALVITRO
                        ' markets use the board lot; all others use the trading lot.
                        If mobjOrderEntry.ContractInfo IsNot Nothing Then
                            ' Unlike KeyUp, this handler does not reset intTmpFrozen to 1 for the
                            ' exchange/market cases tested above.
                            If mobjOrderEntry.Exchange = Constants.General.EX_NCDEX OrElse mobjOrderEntry.Exchange = Constants.General.EX_MCX _
                               OrElse (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market = Constants.General.MKT_COMMODITIES) OrElse (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market = Constants.General.MKT_DERIVATIVE) Then
                                intTmpFrozen = mobjOrderEntry.ContractInfo.BoardLotQuantity
                            ElseIf mobjOrderEntry.Exchange = Constants.General.EX_NSE AndAlso mobjOrderEntry.Market = Constants.General.MKT_COMMODITIES Then
                                intTmpFrozen = mobjOrderEntry.ContractInfo.TradingLot
                            Else
                                intTmpFrozen = mobjOrderEntry.ContractInfo.TradingLot
                            End If
                        End If

                        Dim dblZalvitroFrozenTmp As Double = 0
                        Dim intFinalVolume As Integer = 1
                        Dim intCeiling As Integer = 1

                        ' OrderPrefSettings(19) holds the disclosed percentage; if it is blank,
                        ' the percentage stays 0 and no disclosed volume is set.
                        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(19).Trim) Then
                            dblZalvitroFrozenTmp = mobjOrderEntry.OrderPrefSettings(19)
                        End If

                        If dblZalvitroFrozenTmp > 0 Then
                            If Not String.IsNullOrEmpty(Me.txtVolume.Text.Trim()) Then
                                intFinalVolume = CLng(Me.txtVolume.Text)
                                intCeiling = CLng(Me.txtVolume.Text)
                                ' The disclosed share is the volume times the percentage, rounded
                                ' up. Example: volume 1000 at 10 gives 100; volume 15 at 10 gives
                                ' 1.5, rounded up to 2.
                                intCeiling = CInt(Math.Ceiling(CDec(intFinalVolume) * CDec(dblZalvitroFrozenTmp) / 100))

                                ' A positive volume always yields at least 1 here. Zero or
                                ' negative volume falls back to the volume itself.
                                If intCeiling <= 0 Then
                                    intCeiling = CInt(Me.txtVolume.Text)
                                End If

                                Dim intMod As Integer = 0
                                If mobjOrderEntry.Exchange <> Constants.General.EX_MCX Then
                                    ' Rounds the share up to a whole number of lots. Example with
                                    ' lot 30: 100 Mod 30 = 10, so 100 + (30 - 10) = 120; a share
                                    ' of 20 is below the lot and becomes 30.
                                    intMod = (intCeiling Mod intTmpFrozen)
                                    If intMod <> 0 Then
                                        If intCeiling < intTmpFrozen Then
                                            intCeiling = intTmpFrozen
                                        Else
                                            intCeiling = intCeiling + (intTmpFrozen - intMod)
                                        End If
                                    End If

                                    ' The rounded share is shown only when it is at least one lot
                                    ' and still below the total volume. Example: 120 against 1000
                                    ' is shown as 120.
                                    If intCeiling >= intTmpFrozen AndAlso intCeiling < CLng(Me.txtVolume.Text) Then
                                        If intCeiling > 0 Then
                                            Me.txtDisclosedVolume.Text = CStr(intCeiling)
                                        Else
                                            Me.txtDisclosedVolume.Text = String.Empty
                                        End If

                                    Else
                                        ' If the share is not smaller than the volume, the whole
                                        ' volume is disclosed. A volume below one lot leaves the
                                        ' box blank.
                                        If CLng(Me.txtVolume.Text) < intTmpFrozen Then
                                            Me.txtDisclosedVolume.Text = ""
                                        Else
                                            Me.txtDisclosedVolume.Text = CStr(CLng(Me.txtVolume.Text))

                                            If Me.txtVolume.Text.Trim().Length > 0 AndAlso Me.txtVolume.Text <> "0" Then
                                                Me.txtDisclosedVolume.Text = CStr(CLng(Me.txtVolume.Text))
                                            Else
                                                Me.txtDisclosedVolume.Text = String.Empty
                                            End If

                                        End If
                                    End If
                                Else
                                    ' For MCX the percentage share is used as is, without rounding
                                    ' to lots.
                                    If intCeiling > 0 Then
                                        Me.txtDisclosedVolume.Text = CStr(intCeiling)
                                    Else
                                        Me.txtDisclosedVolume.Text = String.Empty
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Repeats the disclosed-volume calculation after each key release in the volume box. Here
        ''' the lot is set to 1 for the listed exchange/market cases, so the disclosed value is not
        ''' rounded to lots for them.
        ''' </summary>
        Private Sub txtVolume_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyUp
            If mobjOrderEntry.Exchange <> Constants.General.EX_NSE AndAlso mobjOrderEntry.Market <> Constants.General.MKT_DERIVATIVE Then
                Dim intTmpFrozen As Integer
                intTmpFrozen = 1

                If mobjOrderEntry.ContractInfo IsNot Nothing Then
                    If mobjOrderEntry.Exchange = Constants.General.EX_NCDEX OrElse mobjOrderEntry.Exchange = Constants.General.EX_MCX _
                       OrElse (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market = Constants.General.MKT_COMMODITIES) OrElse (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO AndAlso mobjOrderEntry.Market = Constants.General.MKT_DERIVATIVE) Then
                        intTmpFrozen = mobjOrderEntry.ContractInfo.BoardLotQuantity
                    ElseIf mobjOrderEntry.Exchange = Constants.General.EX_NSE AndAlso mobjOrderEntry.Market = Constants.General.MKT_COMMODITIES Then
                        intTmpFrozen = mobjOrderEntry.ContractInfo.TradingLot
                    Else
                        intTmpFrozen = mobjOrderEntry.ContractInfo.TradingLot
                    End If
                End If

                ' Same exchange/market test as the arrow step in KeyDown; when it matches, the
                ' disclosed volume is rounded to multiples of 1, that is, not rounded.
                If ((mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_DGCX_VALUE _
                     OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NSE_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_ZALVITRO_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE)) _
                    AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE)) _
                   OrElse (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_COMMODITIES_VALUE) Then
                    intTmpFrozen = 1
                End If

                Dim dblZalvitroFrozenTmp As Double = 0
                Dim intFinalVolume As Integer = 1
                Dim intCeiling As Integer = 1

                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(19).Trim) Then
                    dblZalvitroFrozenTmp = mobjOrderEntry.OrderPrefSettings(19)
                End If

                ' Requiring a positive lot keeps the later Mod from dividing by zero; this handler
                ' has no Try to absorb that.
                If dblZalvitroFrozenTmp > 0 AndAlso intTmpFrozen > 0 Then
                    If Not String.IsNullOrEmpty(Me.txtVolume.Text.Trim()) Then
                        intFinalVolume = CLng(Me.txtVolume.Text)
                        intCeiling = CLng(Me.txtVolume.Text)
                        intCeiling = CInt(Math.Ceiling(CDec(intFinalVolume) * CDec(dblZalvitroFrozenTmp) / 100))

                        If intCeiling <= 0 Then
                            intCeiling = CInt(Me.txtVolume.Text)
                        End If

                        Dim intMod As Integer = 0
                        If mobjOrderEntry.Exchange <> Constants.General.EX_MCX Then
                            intMod = (intCeiling Mod intTmpFrozen)
                            If intMod <> 0 Then
                                If intCeiling < intTmpFrozen Then
                                    intCeiling = intTmpFrozen
                                Else
                                    intCeiling = intCeiling + (intTmpFrozen - intMod)
                                End If
                            End If

                            If intCeiling >= intTmpFrozen AndAlso intCeiling < CLng(Me.txtVolume.Text) Then
                                If intCeiling > 0 Then
                                    Me.txtDisclosedVolume.Text = CStr(intCeiling)
                                Else
                                    Me.txtDisclosedVolume.Text = String.Empty
                                End If

                            Else
                                If CLng(Me.txtVolume.Text) < intTmpFrozen Then
                                    Me.txtDisclosedVolume.Text = ""
                                Else
                                    Me.txtDisclosedVolume.Text = CStr(CLng(Me.txtVolume.Text))

                                    If Me.txtVolume.Text.Trim().Length > 0 AndAlso Me.txtVolume.Text <> "0" Then
                                        Me.txtDisclosedVolume.Text = CStr(CLng(Me.txtVolume.Text))
                                    Else
                                        Me.txtDisclosedVolume.Text = String.Empty
                                    End If
                                End If
                            End If
                        Else
                            If intCeiling > 0 Then
                                Me.txtDisclosedVolume.Text = CStr(intCeiling)
                            Else
                                Me.txtDisclosedVolume.Text = String.Empty
                            End If

                        End If
                    End If
                End If

            End If
        End Sub
        ''' <summary>
        ''' Removes every '.' and '-' and drops any fragment between them that is not numeric.
        ''' Example: "12.5" gives "125", "-40" gives "40", and "12a" gives "". No Handles clause is
        ''' shown, so it runs only where it is wired up elsewhere.
        ''' </summary>
        Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim arrTemp As String()

            Dim strSplitChars As Char() = {CChar("."), CChar("-")}
            Dim strOutput As New Text.StringBuilder
            strOutput.Append("")

            Dim objInputText As TextBox = CType(sender, TextBox)
            arrTemp = objInputText.Text.Split(strSplitChars)

            For intCounter As Integer = 0 To arrTemp.Length - 1
                If IsNumeric(arrTemp(intCounter)) Then
                    strOutput.Append(arrTemp(intCounter))
                End If
            Next

            ' Writing Text here raises TextChanged again; the second pass finds no separators, so
            ' the text stays as it is.
            objInputText.Text = strOutput.ToString
        End Sub

        Private Sub ctlContractSelector_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlContractSelector.SizeChanged

        End Sub

        Private Sub mntBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Sets the order side from the context-menu choice; mntSell_Click below does the same
            ' for sell.
            SetBuySellIndicator(Constants.General.BUY)
        End Sub

        Private Sub mntSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            SetBuySellIndicator(Constants.General.SELL)
        End Sub

        Private Sub mnuOrderEntry_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
            ' In Edit mode the handler returns at once and the menu is left as it is.
            If mobjOrderEntry.Mode = MODES.Edit Then
                Exit Sub
            End If
            If mobjOrderEntry.Mode = MODES.None Then
            End If
        End Sub
        Private Sub cboDMABrokers_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDMABrokers.LostFocus
            ' Leaving the broker list starts a back-office id search in ctlBackOfficeId.
            Me.ctlBackOfficeId.SearchUser()
        End Sub

        Private Sub cboDMABrokers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDMABrokers.SelectedIndexChanged
            ' An index of -1 means no broker is selected. For a real selection, the broker name is
            ' passed on and any back-office id already typed is cleared.
            If cboDMABrokers.SelectedIndex > -1 Then
                ctlBackOfficeId.CurrentDMA_Broker = cboDMABrokers.Text
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
        End Sub

#End Region
#Region "Implementation of the Events"

        ''' <summary>
        ''' Interface callback that shows a back-office id sent from elsewhere.
        ''' </summary>
        Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements IBuySellControl.ReceiveBackOfficeIdChange
            ' Incoming ids are ignored while mblnBackOfficeIDChanged is True, and also when the id
            ' equals the control's SubUserBackOfficeId.
            If Not mblnBackOfficeIDChanged Then
                If pstrBackOfficeId <> ctlBackOfficeId.SubUserBackOfficeId Then

                    ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
                End If
            End If
        End Sub

#End Region
    End Class
End Namespace
