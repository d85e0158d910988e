' Handles two events on the futures buy/sell order entry control, and both handlers read and write
' the shared mobjOrderEntry object. When the contract selector's symbol changes, the selected
' contract is copied into mobjOrderEntry and the price and trigger fields are reset. Script info
' and lot labels are then reloaded, and in Add mode quantity and price are prefilled from order
' preferences, contract defaults or market watch depth. When the back office ID changes, the
' sub-user's detail can be stored as the default CP code preference, and cboCPCode is rebound to
' that sub-user's codes for the current exchange and market, with the flagged default selected.
Imports Utilities
Imports ContractSelector
Imports Constants.General


Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl
#Region "Variable Declaration"


#End Region

#Region "Events"
#End Region

#Region "Methods"
    Private Sub ctlContractSelector_SymValueChanged() Handles ctlContractSelector.SymbolValueChanged
        ' MODES.None shows an existing order, so the handler leaves every field and every
        ' mobjOrderEntry value as it is.
        If mobjOrderEntry.Mode = MODES.None Then
            'Its a view do nothing
            Exit Sub
        End If

        Dim intOrderQty As Integer
        Dim intLotDetailID As Integer
        Dim dblValue As Double
        Me.DoubleBuffered = True
        mobjOrderEntry.InstrumentName = Me.ctlContractSelector.InstrumentName
        mobjOrderEntry.Exchange = cboExchange.Text
        ' This comparison must run before Symbol is overwritten below. Volume and disclosed volume
        ' are cleared only when the symbol really changes, so raising the event again for the same
        ' symbol keeps what the user typed.
        If mobjOrderEntry.Symbol <> Me.ctlContractSelector.Symbol Then
            If glbOrderQtyBlnkOnOpen Then
                txtVolume.Text = ""
            Else
                txtVolume.Text = "1"
            End If
            ' Disclosed volume survives a symbol change only for EX_NSE_VALUE with
            ' MKT_DERIVATIVE_VALUE; every other exchange and market pair clears it.
            If Not (mobjOrderEntry.ExchangeID = EX_NSE_VALUE AndAlso mobjOrderEntry.MarketID = MKT_DERIVATIVE_VALUE) Then
                txtDisclosedVolume.Text = ""
            End If
        End If
        mobjOrderEntry.Symbol = Me.ctlContractSelector.Symbol
        ' The token is reset before SetScriptInfoDetails is called, and the later market watch
        ' lookups read Token only after that call.
        mobjOrderEntry.Token = -1
        mobjOrderEntry.Market = Me.ctlContractSelector.MarketId
        mobjOrderEntry.ExpiryDate = Me.ctlContractSelector.ExpiryDate
        mobjOrderEntry.StrikePrice = Me.ctlContractSelector.DisplayStrikePrice
        mobjOrderEntry.OptionType = Me.ctlContractSelector.OptionType

        mobjOrderEntry.Price = "0.00"
        mobjOrderEntry.TriggerPrice = "0.00"
        ' Trigger price is only pre-filled for SL and SL-M orders. Currency always uses four
        ' decimals. ZALVITRO and NSE commodities follow the contract's decimal setting, and everything
        ' else uses two.
        If cboBookType.Text = ORDER_TYPE_SL OrElse cboBookType.Text = ORDER_TYPE_SLM Then
            ' GetMarketId turns the market name held in Market into an id before it is compared
            ' with the value constants.
            If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
                txtTriggerPrice.Text = "0.0000"
            Else
                If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE) Then
                    ' If ContractInfo is Nothing, the trigger gets two decimals. If DecimalLocator
                    ' matches none of the four cases, txtTriggerPrice keeps its current text.
                    If Not mobjOrderEntry.ContractInfo Is Nothing Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.One_Point Then
                            txtTriggerPrice.Text = "0.0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.Two_Point Then
                            txtTriggerPrice.Text = "0.00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.Three_Point Then
                            txtTriggerPrice.Text = "0.000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.Four_Point Then
                            txtTriggerPrice.Text = "0.0000"
                        End If
                    Else
                        txtTriggerPrice.Text = "0.00"
                    End If
                Else
                    txtTriggerPrice.Text = "0.00"
                End If
            End If
        End If
        ' All code below reads ContractInfo and Token, so this call stays after the contract
        ' fields are assigned and before the lot size logic.
        mobjOrderEntry.SetScriptInfoDetails()
        UpdateLotWtLabelDetails()
        ' The open message is sent only when glbSymDisableInOrdEntry is False.
        If glbSymDisableInOrdEntry = False Then SendOpenMessage(True)
        ' One lot of 1 is the fallback when ContractInfo is Nothing.
        intLotDetailID = 1
        If mobjOrderEntry.ContractInfo IsNot Nothing Then
            ' These checks compare the exchange name text against EX_MCX, EX_NCDEX and
            ' EX_ZALVITRO, while the override below compares exchange ids.
            If (mobjOrderEntry.Exchange = EX_MCX OrElse mobjOrderEntry.Exchange = EX_NCDEX) _
            OrElse (mobjOrderEntry.Exchange = EX_ZALVITRO AndAlso mobjOrderEntry.Market = MKT_COMMODITIES) Then
                ' NCDEX uses the board lot, while MCX and ZALVITRO commodities use 1.
                If mobjOrderEntry.Exchange = EX_NCDEX Then
                    intLotDetailID = mobjOrderEntry.ContractInfo.BoardLotQuantity
                Else
                    intLotDetailID = 1
                End If
            Else
                ' For example, an EX_NSE commodities contract with TradingLot 10 and
                ' BoardLotQuantity 1 gets 10 here, while other markets take the board lot.
                If mobjOrderEntry.Exchange = EX_NSE AndAlso mobjOrderEntry.Market = MKT_COMMODITIES Then
                    intLotDetailID = mobjOrderEntry.ContractInfo.TradingLot
                Else
                    intLotDetailID = mobjOrderEntry.ContractInfo.BoardLotQuantity
                End If
            End If
        End If

        'Lot Detail ID has to be set based on the Config values
        If ((mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE _
        OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_DGCX_VALUE _
        OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE _
        OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE _
        OrElse mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE)) _
        AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE)) _
        OrElse (mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE) Then
            ' Any MCX, DGCX, NSE, ZALVITRO or USE exchange id in a currency or commodities market
            ' ends with a lot of 1, so this replaces the TradingLot picked above for NSE
            ' commodities. NCDEX is not in the list and keeps its board lot.
            intLotDetailID = 1
        End If
        ' Quantity and price are prefilled only in Add mode. In any other mode, volume is restored
        ' from the stored order at the end.
        If mobjOrderEntry.Mode = MODES.Add Then
            If glbOrderQtyBlnkOnOpen Then
                txtVolume.Text = ""
            Else
                ' Without ContractInfo, txtVolume keeps the value set when the symbol changed.
                If Not (mobjOrderEntry.ContractInfo Is Nothing) Then
                    txtVolume.Text = ""
                    ' When IsDefaultOrdSettings is False, preference index 17 picks the quantity
                    ' source. When it is True, the contract's defaultQTY is used only if numeric,
                    ' and otherwise the box stays blank.
                    If Not mobjOrderEntry.ContractInfo.IsDefaultOrdSettings Then
                        If mobjOrderEntry.OrderPrefSettings(17) = PickfromMktWatch Then
                            ' A buy takes the best ask quantity and a sell takes the best bid
                            ' quantity, which is the opposite side of the book. A hash value of 0
                            ' or less falls back to one lot.
                            If mobjOrderEntry.BuySellIndicator = BUY Then
                                If gfrmMDIMain.GetAskQtyFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID)) > 0 Then
                                    'place the ask qty from mkt watch
                                    txtVolume.Text = gfrmMDIMain.GetAskQtyFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                                Else
                                    txtVolume.Text = CStr(intLotDetailID)
                                End If
                            Else
                                If gfrmMDIMain.GetBidQtyFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID)) > 0 Then
                                    txtVolume.Text = gfrmMDIMain.GetBidQtyFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                                Else
                                    txtVolume.Text = CStr(intLotDetailID)
                                End If
                            End If
                        ElseIf mobjOrderEntry.OrderPrefSettings(17) = PickfromDervMktWatch Then
                            ' PickfromDervMktWatch does not read depth and fills exactly one lot.
                            txtVolume.Text = CStr(intLotDetailID)
                        ElseIf mobjOrderEntry.OrderPrefSettings(17) = PickfromDefSet Then
                            ' Preference 18 is a count of lots. For example, 5 with intLotDetailID
                            ' 50 gives 250. A blank or non-positive value gives one lot, and CInt
                            ' rounds a fractional count.
                            If (mobjOrderEntry.OrderPrefSettings(18).Trim <> "" AndAlso CDbl(mobjOrderEntry.OrderPrefSettings(18)) > 0) Then
                                intOrderQty = CInt(mobjOrderEntry.OrderPrefSettings(18))
                                txtVolume.Text = CStr(intOrderQty * intLotDetailID)
                            Else
                                txtVolume.Text = CStr(intLotDetailID)
                            End If
                        Else
                            txtVolume.Text = CStr(intLotDetailID)
                        End If
                    Else
                        If IsNumeric(mobjOrderEntry.ContractInfo.defaultQTY) Then
                            txtVolume.Text = CStr(mobjOrderEntry.ContractInfo.defaultQTY)
                        End If
                    End If
                End If
            End If

            ' Price is prefilled only for LIMIT and SL books, and the book type is compared after
            ' trimming and upper-casing. MKT and SL-M keep whatever price is showing.
            If cboBookType.Text.Trim.ToUpper = ORDER_TYPE_LIMIT.ToUpper OrElse cboBookType.Text.Trim.ToUpper = ORDER_TYPE_SL.ToUpper() Then
                dblValue = 0
                If mobjOrderEntry.BuySellIndicator = BUY.ToUpper Then
                    ' The quote is taken when positive, or when zero or negative on a contract
                    ' whose NegativeFlag is "2". Otherwise dblValue stays 0.
                    If CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))) > 0 _
                    OrElse (CDbl(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                        dblValue = gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                    End If
                Else
                    If CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))) > 0 _
                    OrElse (CDbl(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))) <= 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                        dblValue = gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, CStr(mobjOrderEntry.ExchangeID), CStr(mobjOrderEntry.MarketID))
                    End If
                End If

                ' A numeric contract defaultPrice replaces the market watch quote whenever
                ' IsDefaultOrdSettings is True.
                If (Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.IsDefaultOrdSettings) Then
                    If cboBookType.Text <> ORDER_TYPE_MKT AndAlso cboBookType.Text <> ORDER_TYPE_SLM Then
                        If IsNumeric(mobjOrderEntry.ContractInfo.defaultPrice) Then
                            dblValue = CDbl(mobjOrderEntry.ContractInfo.defaultPrice)
                        End If
                    End If
                End If

                ' Only a positive value is written directly. A negative quote allowed by
                ' NegativeFlag "2" falls to the Else branch, where the order's stored Price is
                ' tried before a zero placeholder.
                If dblValue > 0 Then
                    txtPrice.Text = CStr(dblValue)
                Else
                    If IsNumeric(mobjOrderEntry.Price) AndAlso CDbl(mobjOrderEntry.Price) > 0 OrElse (CDbl(mobjOrderEntry.Price) < 0 AndAlso Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                        txtPrice.Text = mobjOrderEntry.Price
                    Else
                        ' The zero placeholders follow the same decimal rules as the trigger
                        ' price: four decimals for currency, the contract's DecimalLocator for
                        ' ZALVITRO and NSE commodities, and two otherwise. This check uses
                        ' MarketID directly instead of mapping Market through GetMarketId.
                        If mobjOrderEntry.MarketID = MKT_CURRENCY_VALUE Then
                            txtPrice.Text = "0.0000"
                        Else
                            If (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_COMMODITIES_VALUE AndAlso (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_ZALVITRO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NSE_VALUE)) Then
                                If Not mobjOrderEntry.ContractInfo Is Nothing Then
                                    If mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.One_Point Then
                                        txtPrice.Text = "0.0"
                                    ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.Two_Point Then
                                        txtPrice.Text = "0.00"
                                    ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.Three_Point Then
                                        txtPrice.Text = "0.000"
                                    ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = DecimalLocation.Four_Point Then
                                        txtPrice.Text = "0.0000"
                                    End If
                                Else
                                    txtPrice.Text = "0.00"
                                End If
                            Else
                                txtPrice.Text = "0.00"
                            End If
                        End If
                    End If
                End If

                'If the option price value is "/" then DiscProc will be disabled.
                If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" _
                OrElse (txtPrice.Text.Trim.Length > 0 AndAlso (txtPrice.Text.Trim = "-" OrElse Math.Abs(CDbl(txtPrice.Text.Trim)) = 0)) Then
                    ' When the price box is blank, "/", "-" or zero on a NegativeFlag "2"
                    ' contract, the percentage box is emptied and disabled. For any other contract
                    ' it is left untouched.
                    If (Not mobjOrderEntry.ContractInfo Is Nothing AndAlso mobjOrderEntry.ContractInfo.NegativeFlag = "2") Then
                        txtProcPerc.Text = ""
                        txtProcPerc.Enabled = False
                    End If
                End If
            End If
        Else
            ' Outside Add mode, the quantity comes from the order's stored Volume instead of any
            ' lot or preference rule.
            txtVolume.Text = mobjOrderEntry.Volume
        End If

    End Sub
    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged

        ' In Arbitrage mode, mblnBackOfficeIDChanged is True only while BackOfficeIdChanged
        ' subscribers run, and it is reset right after the event returns.
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            mblnBackOfficeIDChanged = True
            RaiseEvent BackOfficeIdChanged(Me, ctlBackOfficeId.SubUserBackOfficeId)
            mblnBackOfficeIDChanged = False
        End If
        Dim blnIsDefaultCPCodeOn As Boolean = False
        ' Preference 23 is text converted to a Boolean only when it is non-empty. When it is on,
        ' preference 24 takes the current sub-user detail unless that detail is blank.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(23).Trim) Then blnIsDefaultCPCodeOn = mobjOrderEntry.OrderPrefSettings(23).Trim
        If blnIsDefaultCPCodeOn Then
            If Not String.IsNullOrWhiteSpace(ctlBackOfficeId.SubUserDetail) Then mobjOrderEntry.OrderPrefSettings(24) = ctlBackOfficeId.SubUserDetail
        End If
        ' On ZALVITRO, counterparty codes only load when institutional orders are enabled. Other
        ' exchanges always load them.
        If ((gblnInstitutionalOrders = True AndAlso mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE) OrElse (mobjOrderEntry.ExchangeID <> EX_ZALVITRO_VALUE)) Then

            ' CP codes are rebuilt only when dtCPCodes already holds a table. The table is then
            ' swapped for the internal CP codes when those exist.
            If Not dtCPCodes Is Nothing Then

                If Not gobjUtilityEMS.dtInternalCPCodes Is Nothing Then
                    dtCPCodes = gobjUtilityEMS.dtInternalCPCodes
                End If

                ' In MODES.None the enabled state of cboCPCode is not changed.
                If mobjOrderEntry.Mode <> MODES.None Then
                    If ((gblnInstitutionalOrders = True AndAlso mobjOrderEntry.ExchangeID = EX_ZALVITRO_VALUE) OrElse (mobjOrderEntry.ExchangeID <> EX_ZALVITRO_VALUE)) Then
                        cboCPCode.Enabled = True
                    Else
                        cboCPCode.Enabled = False
                    End If

                End If
                If Not dtCPCodes Is Nothing Then
                    ' Both queries filter by exchange id, market id and mapped sub-user, and
                    ' quotes in the sub-user id are doubled so the filter expression stays well
                    ' formed. rowDeleted holds every mapped code, while rowSearched holds only
                    ' rows with CPCodeSetDefault 'Y'.
                    Dim rowDeleted As DataRow() = dtCPCodes.Select("CPCodeEX = '" & CStr(mobjOrderEntry.ExchangeID) & "' And CPCodeMKT ='" & mobjOrderEntry.MarketID & "' And CPCodeMappedUser = '" & Replace(Me.ctlBackOfficeId.SubUserBackOfficeId, "'", "''") & "'")
                    Dim strCPCodeDefault As String = ""
                    Dim rowSearched As DataRow() = dtCPCodes.Select("CPCodeEX = '" & CStr(mobjOrderEntry.ExchangeID) & "' And CPCodeMKT ='" & mobjOrderEntry.MarketID & "' And CPCodeSetDefault='Y' And CPCodeMappedUser = '" & Replace(Me.ctlBackOfficeId.SubUserBackOfficeId, "'", "''") & "'")
                    ' Clone copies only the schema, so ImportRow adds rows with matching columns
                    ' without touching dtCPCodes.
                    Dim dtbCmbSource As DataTable = dtCPCodes.Clone
                    For Each dr As DataRow In rowSearched
                        dtbCmbSource.ImportRow(dr)
                    Next
                    Dim dtbCmbSource1 As DataTable = dtCPCodes.Clone
                    For Each dr As DataRow In rowDeleted
                        dtbCmbSource1.ImportRow(dr)
                    Next

                    ' The old source is detached before the new BindingSource is set, so the combo
                    ' shows only this sub-user's codes, with CPCode as both display text and
                    ' value.
                    cboCPCode.DataSource = Nothing
                    cboCPCode.DataSource = New BindingSource(dtbCmbSource1, Nothing)
                    cboCPCode.DisplayMember = "CPCode"
                    cboCPCode.ValueMember = "CPCode"
                    ' If several rows are flagged default, the first one returned is selected. If
                    ' none are flagged, no selection is forced.
                    If dtbCmbSource.Rows.Count > 0 Then
                        strCPCodeDefault = dtbCmbSource.Rows(0)("CPCode")
                    End If
                    If strCPCodeDefault <> "" Then
                        cboCPCode.SelectedValue = strCPCodeDefault
                    End If

                Else
                    'In FO SO enters subuser and BOid not in list
                    If Not Me.ctlBackOfficeId.SubUserDetail = "" Then
                        'In SO same subuser is selected consecutively
                        cboCPCode.DataSource = dtCPCodes
                        cboCPCode.DisplayMember = dtCPCodes.Columns("CPCode").ToString
                        cboCPCode.ValueMember = dtCPCodes.Columns("CPCode").ToString
                    End If
                End If
            End If
        End If


    End Sub

#End Region


End Class
End Namespace
