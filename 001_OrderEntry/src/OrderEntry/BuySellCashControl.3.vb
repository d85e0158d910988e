' Copies the values typed on the cash buy/sell order form into the order object mobjOrderEntry. In
' Add mode every order field is filled from the controls. For NSE orders with a protection
' percentage that are market orders or have no usable price, it derives a limit price from the
' live ask, bid or last traded price held by the main MDI form. In Edit mode only the amendable
' fields are refreshed, and a changed participant code must be confirmed. Any other mode leaves
' the order untouched.
Imports GUI
Imports Utilities
Imports Constants
Imports LoginBackOfficeIdControl
Imports SocketConnection

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Private Methods"

    ''' <summary>
    ''' Writes straight into mobjOrderEntry and returns nothing, so callers cannot tell whether the
    ''' Edit branch finished or stopped at the participant code prompt. They must read the order
    ''' object afterwards.
    ''' </summary>
    Private Sub SetValuesFromControl()
        Dim frmNewMode As Boolean
        Dim dblTriggerPrice As Double
        Dim dblProtPercent As Double
        Dim lngTickSize As Long
        Dim lngRefTemp As Long
        Dim dblSurplus As Double
        Dim lngTickSizeTemp As Long
        Dim dblSurplusTemp As Double
        Dim objSecurity As SecurityBase

        With Me
            ' frmNewMode becomes True only when Mode is Add. Every other mode falls through to the
            ' Edit test below.
            Select Case CType(Me.mobjOrderEntry.Mode, Integer)
                Case CInt(MODES.Add), CInt(MODES.Add)
                    frmNewMode = True
            End Select

            If frmNewMode = True Then
                Me.mobjOrderEntry.Mode = MODES.Add
                Me.mobjOrderEntry.Exchange = Me.cboExchange.Text
                ' Only an EX_ZALVITRO equity order takes its symbol from txtSymbol. Other
                ' EX_ZALVITRO markets keep the symbol already on the order, and every other
                ' exchange reads txtSymbolNse.
                If (Me.mobjOrderEntry.Exchange = General.EX_ZALVITRO) Then
                    If (Me.mobjOrderEntry.MarketID = General.MKT_EQUITY_VALUE) Then
                        Me.mobjOrderEntry.Symbol = Me.txtSymbol.Text.Trim
                    Else
                        Me.mobjOrderEntry.Symbol = Me.mobjOrderEntry.Symbol
                    End If
                Else
                    Me.mobjOrderEntry.Symbol = txtSymbolNse.Text.Trim
                End If
                Me.mobjOrderEntry.Series = Me.txtSeries.Text.Trim
                ' EGR market orders never carry a series, even if the text box holds one.
                If (Me.mobjOrderEntry.MarketID = General.MKT_EGR_VALUE) Then Me.mobjOrderEntry.Series = ""
                ' These fields are stored as trimmed text without parsing. Price may be replaced
                ' below by a derived protection price.
                Me.mobjOrderEntry.Volume = (Me.txtVolume.Text.Trim())
                Me.mobjOrderEntry.DisclosedVolume = (Me.txtDisclosedVolume.Text.Trim())
                Me.mobjOrderEntry.Price = (Me.txtPrice.Text.Trim())
                Me.mobjOrderEntry.TriggerPrice = (Me.txtTriggerPrice.Text.Trim())
                Me.mobjOrderEntry.ProtectionPercentage = (Me.txtProtPercent.Text.Trim())
                Me.mobjOrderEntry.ScripCode = (Me.txtScripCode.Text.Trim())

                ' The implicit conversion makes this "0". The value is only used when a derived
                ' price is written.
                Dim strNewTriggerPrice As String = 0

                Dim dblBidPrice As Double = 0
                dblProtPercent = 0

                ' Parsing uses CType, so non-numeric text in txtProtPercent raises an exception
                ' rather than being treated as zero.
                If Not String.IsNullOrEmpty(txtProtPercent.Text.Trim()) Then
                    dblProtPercent = CType(txtProtPercent.Text.Trim(), Double)
                End If
                ' A price is derived only for NSE orders with a positive protection percentage.
                ' Everything else keeps the price typed by the user.
                If (Me.mobjOrderEntry.Exchange = General.EX_NSE And dblProtPercent > 0) Then
                    ' Market orders, and prices that are blank, "0", "0.00" or "/", count as
                    ' having no usable price.
                    If (cboBookType.Text = Constants.General.ORDER_TYPE_MKT) OrElse (txtPrice.Text = "0") OrElse _
                        (txtPrice.Text = "0.00") OrElse (txtPrice.Text = "") OrElse (txtPrice.Text.Trim = "/") Then

                        ' A buy reads the ask first, then the bid, then the LTP, taking the first
                        ' that is above zero. A sell (the Else branch) reads the bid first, then
                        ' the ask, then the LTP. Each source is read once to test it and again to
                        ' take its value.
                        If (Me.mobjOrderEntry.BuySellIndicator = General.BUY.ToUpper) Then

                            If modMDI.gfrmMDIMain.GetAskPriceFromHash( _
                                              CStr(Me.mobjOrderEntry.Token), _
                                              CStr(mobjOrderEntry.ExchangeID), _
                                              CStr(mobjOrderEntry.MarketID)) _
                                              > 0 Then
                                dblBidPrice = modMDI.gfrmMDIMain.GetAskPriceFromHash( _
                                                CStr(Me.mobjOrderEntry.Token), _
                                                CStr(mobjOrderEntry.ExchangeID), _
                                                CStr(mobjOrderEntry.MarketID))

                            ElseIf modMDI.gfrmMDIMain.GetBidPriceFromHash( _
                                              CStr(Me.mobjOrderEntry.Token), _
                                               CStr(mobjOrderEntry.ExchangeID), _
                                               CStr(mobjOrderEntry.MarketID)) _
                                                > 0 Then
                                dblBidPrice = modMDI.gfrmMDIMain.GetBidPriceFromHash( _
                                              CStr(Me.mobjOrderEntry.Token), _
                                               CStr(mobjOrderEntry.ExchangeID), _
                                               CStr(mobjOrderEntry.MarketID))
                            ElseIf modMDI.gfrmMDIMain.GetLTPFromHash( _
                                           CStr(Me.mobjOrderEntry.Token), _
                                            CStr(mobjOrderEntry.ExchangeID), _
                                            CStr(mobjOrderEntry.MarketID)) _
                                             > 0 Then
                                dblBidPrice = modMDI.gfrmMDIMain.GetLTPFromHash( _
                                           CStr(Me.mobjOrderEntry.Token), _
                                            CStr(mobjOrderEntry.ExchangeID), _
                                            CStr(mobjOrderEntry.MarketID))
                            End If
                            ' If none of the three sources is above zero, the typed price stays on
                            ' the order.
                            If dblBidPrice > 0 Then
                                ' The offset is the reference price times the percentage over 100,
                                ' rounded to two decimals. For example, an ask of 101.30 at 3%
                                ' gives 3.039, which rounds to 3.04.
                                dblTriggerPrice = dblBidPrice / 100 * dblProtPercent

                                dblTriggerPrice = Math.Round(dblTriggerPrice, 2)

                                ' SecurityInfo must already be set here. A tick size of zero would
                                ' make the Long Mod below throw.
                                lngTickSize = Me.mobjOrderEntry.SecurityInfo.TickSize
                                ' The offset is taken in hundredths and reduced modulo the tick
                                ' size, so the remainder is in hundredths too. For 3.04 with a
                                ' tick of 5, 304 Mod 5 is 4.
                                lngRefTemp = CLng(UtilityValidateChar.ShiftDecimalInText( _
                                          CStr(dblTriggerPrice), 2)) _
                                                    Mod lngTickSize
                                ' A nonzero remainder below the tick size is subtracted, which
                                ' brings the offset down to a tick multiple. In the example, 3.04
                                ' becomes 3.04 − 0.04 = 3.00.
                                If lngRefTemp <> 0 Then
                                    If lngRefTemp >= lngTickSize Then
                                        dblTriggerPrice = dblTriggerPrice + (lngRefTemp / 100)
                                    Else
                                        dblTriggerPrice = dblTriggerPrice - (lngRefTemp / 100)
                                    End If
                                End If

                                ' A buy adds the offset to the reference price: 101.30 + 3.00 =
                                ' 104.30. The result is written to Price, not TriggerPrice.
                                strNewTriggerPrice = CStr(dblBidPrice + dblTriggerPrice)
                                Me.mobjOrderEntry.Price = strNewTriggerPrice
                            End If
                        Else
                            ' The sell path mirrors the buy path, but with bid tried before ask.
                            If modMDI.gfrmMDIMain.GetBidPriceFromHash(CStr(Me.mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID)) > 0 Then
                                dblBidPrice = modMDI.gfrmMDIMain.GetBidPriceFromHash(CStr(Me.mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                            ElseIf modMDI.gfrmMDIMain.GetAskPriceFromHash(CStr(Me.mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID)) > 0 Then
                                dblBidPrice = modMDI.gfrmMDIMain.GetAskPriceFromHash(CStr(Me.mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                            ElseIf modMDI.gfrmMDIMain.GetLTPFromHash(CStr(Me.mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID)) > 0 Then
                                dblBidPrice = modMDI.gfrmMDIMain.GetLTPFromHash(CStr(Me.mobjOrderEntry.Token), CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                            End If
                            If dblBidPrice > 0 Then
                                dblSurplusTemp = dblBidPrice / 100 * dblProtPercent
                                dblSurplusTemp = Math.Round(dblSurplusTemp, 2)


                                lngTickSizeTemp = Me.mobjOrderEntry.SecurityInfo.TickSize
                                ' The same tick rounding as the buy path. A bid of 101.30 at 3%
                                ' again yields an offset of 3.00.
                                dblSurplus = CLng(UtilityValidateChar.ShiftDecimalInText( _
                                          CStr(dblSurplusTemp), 2)) _
                                                    Mod lngTickSizeTemp
                                If dblSurplus <> 0 Then
                                    If dblSurplus >= lngTickSizeTemp Then
                                        dblSurplusTemp = dblSurplusTemp + (dblSurplus / 100)
                                    Else
                                        dblSurplusTemp = dblSurplusTemp - (dblSurplus / 100)
                                    End If
                                End If

                                ' A sell subtracts the offset, so 101.30 − 3.00 = 98.30 becomes
                                ' the price.
                                strNewTriggerPrice = CStr(dblBidPrice - dblSurplusTemp)
                                Me.mobjOrderEntry.Price = strNewTriggerPrice
                            End If

                        End If


                    End If


                End If

                If Not ZALRORO.CurrentMarketByPrice.mobjLTPDataHash Is Nothing Then
                    ' Keys in the LTP hash use "-" where the order key uses "^", and its prices are in
                    ' 1/10,000 of a rupee (currency 1/1,000,000). If the key is missing, LTP keeps
                    ' its previous value.
                    If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(Me.mobjOrderEntry.Key.Replace("^", "-")) Then
                        Me.mobjOrderEntry.LTP = CStr(ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(Me.mobjOrderEntry.Key.Replace("^", "-")).LTP / If(Me.mobjOrderEntry.MarketID = General.MKT_CURRENCY_VALUE, 1000000, 10000))
                    End If
                End If


                ' When the back office control still shows the sub-user's own detail text, that
                ' sub-user's back office id is used. Otherwise whatever text the control holds is
                ' sent as the id.
                If Me.ctlBackOfficeId.SubUserDetail = Me.ctlBackOfficeId.MyTextData Then
                    Me.mobjOrderEntry.BackOfficeId = Me.ctlBackOfficeId.SubUserBackOfficeId
                Else
                    Me.mobjOrderEntry.BackOfficeId = Me.ctlBackOfficeId.MyTextData
                End If
                ' The same combo drives both the pro/client flag and the institutional marker. A
                ' PRO selection clears InstitutionalClient, and INSTITUTION sets the marker while
                ' leaving ProClientIndicator False.
                If Me.cboProClient.Text = General.PRO Then
                    Me.mobjOrderEntry.ProClientIndicator = True
                Else
                    Me.mobjOrderEntry.ProClientIndicator = False
                End If
                Me.mobjOrderEntry.OrderRetentionStatus = Me.cboOrderRetentionStatus.Text
                If Me.cboProClient.Text = General.INSTITUTION Then
                    Me.mobjOrderEntry.InstitutionalClient = General.INSTITUTION
                Else
                    Me.mobjOrderEntry.InstitutionalClient = ""
                End If

                Me.mobjOrderEntry.ParticipantCode = Me.cboCPCode.Text.Trim()
                ' Only the CNC product type marks the order for delivery.
                If Me.cboProdType.Text = General.PRODUCT_TYPE_CNC Then
                    Me.mobjOrderEntry.Delivery = True
                Else
                    Me.mobjOrderEntry.Delivery = False
                End If

                ' The approver is the form's own user id, while UserId below is the sub-user
                ' picked in the back office control. AdminUsId is the logged-in user.
                Me.mobjOrderEntry.ActualApproverId = CStr(Me.mlngUserId)
                ' A new order starts with no remaining volume recorded, while the remaining
                ' disclosed volume equals the full disclosed volume.
                Me.mobjOrderEntry.VolumeRemaining = ""
                Me.mobjOrderEntry.DisclosedVolumeRemaining = Me.txtDisclosedVolume.Text.Trim()
                Me.mobjOrderEntry.UserId = CStr(Me.ctlBackOfficeId.SubSelectedUserID)
                Me.mobjOrderEntry.AdminUsId = CStr(gobjUtilityLoginDetails.UserId)
                Me.mobjOrderEntry.BatchOrder = False

                ' Block deal and IOC are both derived from combo text, so these flags always match
                ' the selections shown on the form.
                If (Me.cboBookType.Text = Constants.General.ORDER_TYPE_BLOCKDEAL) Then
                    Me.mobjOrderEntry.BlockDeal = True
                Else
                    Me.mobjOrderEntry.BlockDeal = False
                End If

                Me.mobjOrderEntry.Reason = (Me.txtUserReason.Text.Trim)


                If Me.cboOrderRetentionStatus.Text = General.RETEN_IOC Then
                    Me.mobjOrderEntry.ImmediateOrCancel = True
                Else
                    Me.mobjOrderEntry.ImmediateOrCancel = False
                End If

                ' OrderType and BookType both receive the same book type text.
                Me.mobjOrderEntry.OrderType = Me.cboBookType.Text.Trim

                Me.mobjOrderEntry.BookType = Me.cboBookType.Text.Trim

            ElseIf Me.mobjOrderEntry.Mode = MODES.Edit Then
                ' Edit mode never rewrites Exchange, Symbol, Series or Mode, and never derives a
                ' protection price. The edited price is stored exactly as typed.
                Me.mobjOrderEntry.Volume = (Me.txtVolume.Text.Trim())
                Me.mobjOrderEntry.DisclosedVolume = (Me.txtDisclosedVolume.Text.Trim())
                Me.mobjOrderEntry.Price = (Me.txtPrice.Text.Trim())
                Me.mobjOrderEntry.TriggerPrice = (Me.txtTriggerPrice.Text.Trim())
                Me.mobjOrderEntry.ScripCode = (Me.txtScripCode.Text.Trim())

                ' This is the same LTP refresh as in Add mode.
                If Not ZALRORO.CurrentMarketByPrice.mobjLTPDataHash Is Nothing Then
                    If ZALRORO.CurrentMarketByPrice.mobjLTPDataHash.ContainsKey(Me.mobjOrderEntry.Key.Replace("^", "-")) Then
                        Me.mobjOrderEntry.LTP = CStr(ZALRORO.CurrentMarketByPrice.mobjLTPDataHash(Me.mobjOrderEntry.Key.Replace("^", "-")).LTP / If(Me.mobjOrderEntry.MarketID = General.MKT_CURRENCY_VALUE, 1000000, 10000))
                    End If
                End If


                Me.mobjOrderEntry.ProtectionPercentage = (Me.txtProtPercent.Text.Trim())
                ' Unlike Add mode, an edit always takes the sub-user's back office id, whatever
                ' text the control shows.
                Me.mobjOrderEntry.BackOfficeId = Me.ctlBackOfficeId.SubUserBackOfficeId
                If Me.cboProClient.Text = General.PRO Then
                    Me.mobjOrderEntry.ProClientIndicator = True
                Else
                    Me.mobjOrderEntry.ProClientIndicator = False
                End If

                Me.mobjOrderEntry.OrderRetentionStatus = CStr(Me.cboOrderRetentionStatus.Text)

                If Me.cboProClient.Text = General.INSTITUTION Then
                    Me.mobjOrderEntry.InstitutionalClient = General.INSTITUTION
                Else
                    Me.mobjOrderEntry.InstitutionalClient = ""
                End If

                If Me.mobjOrderEntry.Mode = MODES.Edit Then
                    ' mstrCPCodeInEditOrder holds the participant code the edit started with. If
                    ' it is unchanged, no prompt is shown.
                    If mstrCPCodeInEditOrder.Trim = Me.cboCPCode.Text.Trim Then
                        Me.mobjOrderEntry.ParticipantCode = Me.cboCPCode.Text.Trim()
                    ElseIf CommonDialog.MyMessage.Show("CPCode is changed from " & Me.mobjOrderEntry.ParticipantCode & " to " & Me.cboCPCode.Text.Trim() & ". Do you want to continue ?", _
                               gstrMyTitle, CStr(Me.Text), CStr(CommonDialog.CustomDialogButtons.YesNo), CommonDialog.CustomDialogButtons.YesNo, _
                               CommonDialog.CustomDialogIcons.Question, CommonDialog.CustomDialogResults.No) = CommonDialog.CustomDialogResults.No Then
                        ' Declining stops here, leaving volume, price, LTP, pro/client and
                        ' retention fields already updated. Delivery, block deal, security info,
                        ' IOC, book types and user ids are not updated.
                        Return
                    Else
                        Me.mobjOrderEntry.ParticipantCode = Me.cboCPCode.Text.Trim()
                    End If
                End If

                ' Delivery and block deal are re-derived from the combos on every edit, so an
                ' amended order can change either flag.
                If Me.cboProdType.Text = General.PRODUCT_TYPE_CNC Then
                    Me.mobjOrderEntry.Delivery = True
                Else
                    Me.mobjOrderEntry.Delivery = False
                End If

                If Me.cboBookType.Text = Constants.General.ORDER_TYPE_BLOCKDEAL Then
                    Me.mobjOrderEntry.BlockDeal = True
                Else
                    Me.mobjOrderEntry.BlockDeal = False
                End If

                ' Security details are looked up only when missing. They come from the local
                ' script store when either ZALRORO flag is set, otherwise from the business logic
                ' script details.
                If Me.mobjOrderEntry.SecurityInfo Is Nothing Then
                    ' A lookup that is needed here feeds SecurityInfo, which the Add branch relies
                    ' on for tick size.
                    If gblnZALROROAll OrElse gblnZALROROSelf Then
                        objSecurity = CType(gobjUtilitySQLScript.GetScript(CInt(Me.mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange)), CInt(Me.mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market)), Me.mobjOrderEntry.Symbol, Me.mobjOrderEntry.Series), SecurityBase)
                    Else
                        objSecurity = Me.mobjBusinessLogic.ScriptDetails.GetScript(CInt(Me.mobjBusinessLogic.EMS.GetExchangeId(Me.mobjOrderEntry.Exchange)), CInt(Me.mobjBusinessLogic.EMS.GetMarketId(Me.mobjOrderEntry.Market)), Me.mobjOrderEntry.Symbol, Me.mobjOrderEntry.Series)
                    End If
                    Me.mobjOrderEntry.SecurityInfo = objSecurity
                End If


                ' IOC follows the retention combo, exactly as in Add mode.
                If Me.cboOrderRetentionStatus.Text = General.RETEN_IOC Then
                    Me.mobjOrderEntry.ImmediateOrCancel = True
                Else
                    Me.mobjOrderEntry.ImmediateOrCancel = False
                End If

                ' Book type and user ids are written last, so they are skipped whenever the
                ' participant code prompt is declined.
                Me.mobjOrderEntry.OrderType = Me.cboBookType.Text.Trim
                Me.mobjOrderEntry.BookType = Me.cboBookType.Text.Trim
                Me.mobjOrderEntry.UserId = CStr(Me.ctlBackOfficeId.SubSelectedUserID)
                Me.mobjOrderEntry.AdminUsId = CStr(gobjUtilityLoginDetails.UserId)

            End If

        End With

    End Sub

#End Region
End Class
End Namespace
