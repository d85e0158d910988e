' Fills a futures order from contract master data and then lays out the order-entry form for that
' order's exchange, market and mode. PopulateOrderEntrObjWithStaticData looks up the contract,
' stores it in mobjOrderEntry.ContractInfo and copies its descriptive fields and default volume
' onto the order. PopulateControls reads that ContractInfo for the spread-contract book-type check
' and for the unit suffixes on the weight and price labels, so the lookup should run first; when
' ContractInfo is Nothing the suffixes are simply left off. UpdateLotWtLabelDetails reapplies only
' the label logic, without rebuilding any combo boxes.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Constants.General

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

#Region "Private variables"

#End Region

#Region "Control Array Declaration"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Returns True only when a contract is found and every field is copied onto the order without
    ''' an exception.
    ''' </summary>
    Private Function PopulateOrderEntrObjWithStaticData() As Boolean

        Try

            Dim mobjScript As Utilities.ContractBase
            ' When gblnZALROROSelf or gblnZALROROAll is set, the contract is read through gobjUtilitySQLScript;
            ' otherwise it comes from gobjBusinessLogic.ScriptDetails.
            If gblnZALROROSelf OrElse gblnZALROROAll Then
                mobjScript = gobjUtilitySQLScript.GetScript(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), mobjOrderEntry.Token,
                    gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))
            Else
                mobjScript = gobjBusinessLogic.ScriptDetails.GetScript(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), mobjOrderEntry.Token,
                    gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))
            End If
            ' Assigned even when the lookup returns Nothing, so a contract left over from an
            ' earlier order is cleared.
            mobjOrderEntry.ContractInfo = mobjScript

            If mobjOrderEntry.ContractInfo IsNot Nothing Then
                mobjOrderEntry.InstrumentName = mobjOrderEntry.ContractInfo.InstrumentName
                mobjOrderEntry.Symbol = mobjOrderEntry.ContractInfo.Symbol
                mobjOrderEntry.Name = mobjOrderEntry.ContractInfo.Name
                mobjOrderEntry.ExpiryDate = mobjOrderEntry.ContractInfo.DisplayExpiryDate
                mobjOrderEntry.StrikePrice = mobjOrderEntry.ContractInfo.DisplayStrikePrice
                mobjOrderEntry.OptionType = mobjOrderEntry.ContractInfo.OptionType

                ' MCX, DGCX, and the currency market on the EX_USE exchange default the volume to
                ' 1; any other segment takes the board lot, so a board lot of 50 makes the volume
                ' 50.
                If (gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_MCX_VALUE) _
                        OrElse (gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_DGCX_VALUE) _
                        OrElse (gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(EX_USE) AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE) Then
                    mobjOrderEntry.Volume = 1
                Else
                    mobjOrderEntry.Volume = mobjOrderEntry.ContractInfo.BoardLotQuantity
                End If

            Else
                ' ContractInfo is already Nothing here, and the other order fields keep their
                ' previous values.
                Return False
            End If

        Catch ex As Exception
            ' Fields assigned before the failure keep their new values; the caller only receives
            ' False.
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' When pbnUpdateOnlyPrcNQty is True, only the DMA, pro/client and IVRS back-office-id enabling
    ''' runs; otherwise the whole form is rebuilt. pblnAddOrderEntery is passed through to
    ''' SetValuesToControl.
    ''' </summary>
    Private Sub PopulateControls(ByVal pblnAddOrderEntery As Boolean, Optional ByVal pbnUpdateOnlyPrcNQty As Boolean = False)
        If Not pbnUpdateOnlyPrcNQty Then

            ' The exchange and market combos are rebuilt only when the market has changed or the
            ' order is being edited; otherwise they are just locked when symbol editing is
            ' disabled.
            If mblnIsSameMkt = False OrElse (mobjOrderEntry.Mode = MODES.Edit) Then
                PopulateExchange()

                ' Held False while the exchange text and market list are being set, and restored
                ' to True once they are done.
                lbInitialiseControls = False

                ' The configured default exchange is used only when the order has no exchange yet;
                ' an exchange already on the order always wins.
                If (ALWAYS_USE_DEFAULT_EXCHANGE AndAlso DEFAULT_EXCHANGE.Length > 0) Then
                    If (mobjOrderEntry.Exchange = "") Then  'populate default first time
                        cboExchange.Text = DEFAULT_EXCHANGE
                    Else
                        cboExchange.Text = mobjOrderEntry.Exchange
                    End If
                Else
                    cboExchange.Text = mobjOrderEntry.Exchange
                End If
                If (glbSymDisableInOrdEntry AndAlso mobjOrderEntry.UsedForBulkOrders = False) Then cboExchange.Enabled = False

                PopulateMarkets(mobjOrderEntry.Market)
                lbInitialiseControls = True
            Else
                If (glbSymDisableInOrdEntry AndAlso mobjOrderEntry.UsedForBulkOrders = False) Then
                    cboExchange.Enabled = False
                    cboMarket.Enabled = False
                End If
            End If

            If mblnIsSameMkt = False OrElse (mobjOrderEntry.Mode = MODES.Edit) Then
                ' In a new-market or edit pass, book types are refilled only when the combo holds
                ' a single item or the contract is a spread contract. In a same-market pass they
                ' are always refilled.
                If cboBookType.Items.Count = 1 OrElse (mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.IsSpreadContract) Then
                    FillBookType(mobjOrderEntry.Exchange.Trim().ToUpper, "")
                End If
                FillProCliCombo()
                FillProductTypeCombo()
            Else
                FillBookType(mobjOrderEntry.Exchange.Trim().ToUpper, "")
            End If

            ' NSE derivative orders get no disclosed volume, so the box is emptied and locked.
            If mobjOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso mobjOrderEntry.MarketID = MKT_DERIVATIVE_VALUE Then
                txtDisclosedVolume.Text = ""
                txtDisclosedVolume.Enabled = False
            End If

            ' Populating relevant info for CTCL
            If mobjBusinessLogic IsNot Nothing Then

                If mobjBusinessLogic.LoginDetails IsNot Nothing Then
                    ctlBackOfficeId.LoginDetails = mobjBusinessLogic.LoginDetails

                    If LoginBackOfficeIdControl.BackOffice.IS_DMA Then

                        If mobjBusinessLogic.LoginDetails.DMA_Brokers IsNot Nothing AndAlso mobjBusinessLogic.LoginDetails.DMA_Brokers.Length > 0 Then
                            ' The broker list is added only once; later passes just clear the
                            ' selection, so the items are not duplicated.
                            If cboDMABrokers.Items.Count = 0 Then
                                cboDMABrokers.Items.AddRange(mobjBusinessLogic.LoginDetails.DMA_Brokers)
                            Else
                                cboDMABrokers.SelectedIndex = -1
                            End If
                        End If
                    End If

                End If
            End If

            ' In modification mode the CP code field keeps its current state. For new orders it is
            ' enabled on any exchange other than ZALVITRO, and on ZALVITRO only for institutional orders.
            If mobjOrderEntry.Mode <> MODES.Edit Then
                If (gblnInstitutionalOrders AndAlso mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE) OrElse mobjOrderEntry.ExchangeID <> EX_ZALVITRO_VALUE Then
                    cboCPCode.Enabled = True
                Else
                    cboCPCode.Enabled = False
                End If
            End If

            ' Lot-based segments are MCX, NCDEX, the commodities market on NSE or ZALVITRO, and
            ' any currency market. These show "Lot" instead of "Qty" and refresh the script
            ' details first.
            If mobjOrderEntry.Exchange.Trim().ToUpper = (EX_MCX) OrElse mobjOrderEntry.Exchange.Trim().ToUpper = EX_NCDEX _
                OrElse (mobjOrderEntry.Exchange.Trim().ToUpper = EX_NSE AndAlso mobjOrderEntry.Market.Trim().ToUpper = MKT_COMMODITIES.Trim().ToUpper) _
                OrElse (mobjOrderEntry.Exchange.Trim().ToUpper = EX_ZALVITRO AndAlso mobjOrderEntry.Market.Trim().ToUpper = MKT_COMMODITIES.Trim().ToUpper) _
                OrElse mobjOrderEntry.Market.Trim().ToUpper = MKT_CURRENCY.Trim().ToUpper() Then

                mobjOrderEntry.SetScriptInfoDetails()
                lblQuantity.Text = "Lot"
                lblPrice.Text = "Prc"
                txtQtyMCX.Text = ""
                lblQtyMCX.Text = "Wt."

                ' Currency orders keep a bare "Wt." label and an unsuffixed price label.
                If Not mobjOrderEntry.Market.Trim().ToUpper = MKT_CURRENCY.Trim().ToUpper() Then
                    lblQtyMCX.Text = "Wt."

                    If mobjOrderEntry.ContractInfo IsNot Nothing Then lblQtyMCX.Text += "(" & mobjOrderEntry.ContractInfo.TradingUnitDisplay & ")"


                    ' A zero quotation unit adds no suffix. For example, unit 10 with metric KGS
                    ' gives "Prc (10 KGS)".
                    If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.QuotationUnit <> 0 Then
                        lblPrice.Text += " (" & mobjOrderEntry.ContractInfo.QuotationUnit & " " & mobjOrderEntry.ContractInfo.QuotationMetric & ")"
                    End If
                End If

                lblPrice.TextAlign = ContentAlignment.TopLeft
                lblQtyMCX.AutoSize = True
                lblQtyMCX.TextAlign = ContentAlignment.TopLeft
                ' The weight box is cleared and disabled in both branches, so it is never editable
                ' after this method runs.
                txtQtyMCX.Enabled = False
            Else
                lblQuantity.Text = "Qty"
                txtQtyMCX.Text = ""
                txtQtyMCX.Enabled = False
                lblQtyMCX.Text = "Wt."
                lblPrice.Text = "Prc"
                lblPrice.AutoSize = True
            End If

            ' Values are pushed only after the labels are set. New orders (Add or None) then reset
            ' book type and retention to their first items, overriding whatever SetValuesToControl
            ' selected.
            SetValuesToControl(pblnAddOrderEntery)
            If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.None Then
                If cboBookType.Items.Count > 0 Then
                    cboBookType.SelectedIndex = 0
                End If
                If cboRetensionStatus.Items.Count > 0 Then cboRetensionStatus.SelectedIndex = 0
            End If

            ' In edit mode, book type is enabled for NSE derivatives, NSE currency, or an existing
            ' SL or OCO order; in all other cases it keeps its current state.
            If mobjOrderEntry.Mode = MODES.Edit Then
                If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NSE_VALUE AndAlso gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_DERIVATIVE_VALUE Then
                    cboBookType.Enabled = True
                ElseIf cboBookType.Text.ToUpper = ORDER_TYPE_SL.ToUpper OrElse cboBookType.Text.ToUpper = ORDER_TYPE_OCO.ToUpper Then
                    cboBookType.Enabled = True
                End If
                If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                    If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_NSE_VALUE Then
                        cboBookType.Enabled = True
                    End If
                End If

            End If

            ' Bulk orders always lock the exchange, whatever the earlier branches set.
            If mobjOrderEntry.UsedForBulkOrders Then cboExchange.Enabled = False
        Else
            ' enable disable for CTCL users
            If LoginBackOfficeIdControl.BackOffice.IS_DMA Then
                ' DMA logins cannot change pro/client, and may pick a broker only on new orders.
                ' Non-DMA logins have the broker combo disabled.
                cboProClient.Enabled = False
                If mobjOrderEntry.Mode = MODES.Edit Then
                    cboDMABrokers.Enabled = False
                Else
                    cboDMABrokers.Enabled = True
                End If
            Else
                cboProClient.Enabled = True
                cboDMABrokers.Enabled = False
            End If

            If gblnIVRS_Configured Then
                ' With IVRS configured, the back-office id is forced to the IVRS login id and
                ' locked.
                ctlBackOfficeId.SetTxtBackOfficeId = IVRS_UserLoginId
                ctlBackOfficeId.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same lot-based segment test as PopulateControls. Unlike PopulateControls, the
    ''' currency market here also gets the trading-unit and quotation-unit suffixes.
    ''' </summary>
    Private Sub UpdateLotWtLabelDetails()
        If mobjOrderEntry.Exchange.Trim().ToUpper = (EX_MCX) OrElse mobjOrderEntry.Exchange.Trim().ToUpper = EX_NCDEX _
                OrElse (mobjOrderEntry.Exchange.Trim().ToUpper = EX_NSE AndAlso mobjOrderEntry.Market.Trim().ToUpper = MKT_COMMODITIES.Trim().ToUpper) _
                OrElse (mobjOrderEntry.Exchange.Trim().ToUpper = EX_ZALVITRO AndAlso mobjOrderEntry.Market.Trim().ToUpper = MKT_COMMODITIES.Trim().ToUpper) _
                OrElse mobjOrderEntry.Market.Trim().ToUpper = MKT_CURRENCY.Trim().ToUpper Then

            mobjOrderEntry.SetScriptInfoDetails()
            lblQuantity.Text = "Lot"
            txtQtyMCX.Text = ""
            lblQtyMCX.Text = "Wt."
            ' The trading-unit suffix is added whenever a contract is present, even if its display
            ' text is empty.
            If mobjOrderEntry.ContractInfo IsNot Nothing Then lblQtyMCX.Text += "(" & mobjOrderEntry.ContractInfo.TradingUnitDisplay & ")"
            lblPrice.Text = "Prc"
            If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.QuotationUnit <> 0 Then
                lblPrice.Text += " (" & mobjOrderEntry.ContractInfo.QuotationUnit & " " & mobjOrderEntry.ContractInfo.QuotationMetric & ")"
            End If
            lblPrice.TextAlign = ContentAlignment.TopLeft
            lblQtyMCX.AutoSize = True
            lblQtyMCX.TextAlign = ContentAlignment.TopLeft
            txtQtyMCX.Enabled = False
        Else
            ' Non-lot segments reset to plain "Qty", "Wt." and "Prc" labels with no unit suffixes.
            lblQuantity.Text = "Qty"
            txtQtyMCX.Text = ""
            txtQtyMCX.Enabled = False
            lblQtyMCX.Text = "Wt."
            lblPrice.Text = "Prc"
            lblPrice.AutoSize = True
        End If
    End Sub

#End Region
End Class
End Namespace
