' Fills the cash buy/sell order-entry form from the order held in mobjOrderEntry, either restoring
' an existing order's values in modify mode or choosing starting values for a new one. New-order
' values come, in set orders of precedence, from the security's own default order settings, from
' ask/bid prices and quantities cached on the main MDI form, and from positional entries of
' OrderPrefSettings (indices 17 to 29). The steps run in a fixed order because later ones read
' what earlier ones wrote: price before the protection percentage, book type before the
' trigger-price and protection rules, product type before the login-based lock, and pro/client
' before the back-office ID. Global flags such as glbOrderQtyBlnkOnOpen, gblnSpeculative and
' gblnIVRS_Configured also steer the choices.
#Region "Namespaces"

Imports System.Web
Imports System.Web.Security
Imports Utilities
Imports Constants.TransactionConstants
Imports System.Drawing.Color

#End Region

Namespace OrderEntry
    Partial Public Class BuySellCashControl
        Inherits BuySellControlBase
#Region "EventHandlers"
        ''' <summary>
        ''' Restores the stored price only when pblnAddOrderEntry is False and Mode is
        ''' ModifyOrderEntry, because the first test reduces to "not adding and modifying". Later
        ''' blocks test Mode alone, so they ignore pblnAddOrderEntry. Every OrderPrefSettings index
        ''' read here, up to 29, must exist; a shorter array throws IndexOutOfRangeException.
        ''' </summary>
        Private Sub SetValuesToControl(ByVal pblnAddOrderEntry As Boolean)
            Dim strPrice As String
            Dim dblPricePickup As Double
            Dim strProdType As String
            Dim dtSymbol As DataTable
            Dim dtSymbolNse As DataTable
            Dim lngLotSize As Integer
            Dim lngQty As Int32
            Dim dblDQtyPercentage As Double
            Dim intDQty As Int32
            Dim strQtyPickUpFrom As String
            Dim ObjLoadNewContract As ContractBase
            Dim lngDefaultQty As Integer
            Dim strDefaultBookType As String
            Dim blnIsDQdefaultcalculation As Boolean
            Dim strDefaultRetentiontype As String
            Dim strProClient As String
            Dim strDefaultBackOffice As String
            Dim strDefaultBackOfficeId As String
            Dim strDefaultClientCode As String

            If Not (pblnAddOrderEntry OrElse mobjOrderEntry.Mode <> Constants.General.ModifyOrderEntry) Then
                txtPrice.Text = mobjOrderEntry.Price
            Else
                ' The test is False only when the trimmed upper-case book type equals
                ' ORDER_TYPE_MKT and differs from ORDER_TYPE_SLM. In that market case the price is
                ' set to 0.00; otherwise a price is picked.
                If (Not (cboBookType.Text.Trim().ToUpper() = Constants.General.ORDER_TYPE_MKT.ToUpper() AndAlso cboBookType.Text.Trim().ToUpper() <> Constants.General.ORDER_TYPE_SLM.ToUpper())) Then
                    txtPrice.Text = mobjOrderEntry.Price
                    dblPricePickup = 0
                    ' A buy takes the cached ask price and a sell takes the bid price. Each lookup
                    ' runs twice, once to test it and once to read it, and only a positive result
                    ' is kept, so a missing quote leaves the pickup at 0.
                    If mobjOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper() Then 'price pickup from Marketwatch conditions set to hash
                        If modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                            dblPricePickup = modMDI.gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        End If
                    Else
                        If modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                            dblPricePickup = modMDI.gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        End If
                    End If
                    ' Precedence is the security's default price (non-blank, numeric, nonzero,
                    ' with default settings on), then a positive market-watch pickup, then the
                    ' order's own positive Price, then 0.00. For example, a blank default and an
                    ' ask of 101.5 give 101.5.
                    If ((Not mobjOrderEntry.SecurityInfo Is Nothing) AndAlso mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings = True _
                    AndAlso Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso (CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0) AndAlso mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings) Then
                        txtPrice.Text = mobjOrderEntry.SecurityInfo.defaultPrice
                    ElseIf (dblPricePickup > 0) Then
                        txtPrice.Text = dblPricePickup
                    ElseIf (IsNumeric(mobjOrderEntry.Price) AndAlso (CDbl(mobjOrderEntry.Price) > 0)) Then
                        txtPrice.Text = mobjOrderEntry.Price
                    Else
                        txtPrice.Text = ("0.00")
                    End If
                Else
                    txtPrice.Text = ("0.00")
                End If
            End If
            ' A nonzero numeric price clears and disables the protection percentage box. A zero or
            ' blank price leaves the box's enabled state as it was.
            If (IsNumeric(txtPrice.Text) AndAlso CDbl(txtPrice.Text.Trim()) <> 0) Then
                txtProtPercent.Text = ""
                txtProtPercent.Enabled = False
            End If
            ' In modify mode the stored book type is restored, and a block deal replaces it with
            ' the block-deal type.
            If Not (pblnAddOrderEntry OrElse mobjOrderEntry.Mode <> Constants.General.ModifyOrderEntry) Then
                cboBookType.Text = mobjOrderEntry.BookType
                If (mobjOrderEntry.BlockDeal) Then
                    cboBookType.Text = Constants.General.ORDER_TYPE_BLOCKDEAL
                End If
            Else
                ' For a new order, a block deal still wins. Otherwise preference 28 is used when
                ' it is set and the combo has items, and LIMIT is used when it is not.
                strDefaultBookType = ""
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(28).Trim()) Then
                    strDefaultBookType = mobjOrderEntry.OrderPrefSettings(28).Trim()
                End If
                If (mobjOrderEntry.BlockDeal) Then
                    cboBookType.Text = Constants.General.ORDER_TYPE_BLOCKDEAL
                ElseIf ((cboBookType.Items.Count > 0) AndAlso (Not strDefaultBookType = "")) Then
                    cboBookType.Text = strDefaultBookType
                    ' Both Text and SelectedText are set to the same default.
                    cboBookType.SelectedText = strDefaultBookType
                Else
                    cboBookType.SelectedText = Constants.General.ORDER_TYPE_LIMIT
                    cboBookType.Text = Constants.General.ORDER_TYPE_LIMIT
                End If
            End If
            ' The ZALVITRO and other-exchange symbol boxes overlap, so the one in use is brought to the
            ' front.
            If (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO) Then
                txtSymbol.BringToFront()
                txtSymbolNse.SendToBack()
                ' An empty symbol selects the first list entry; Items(0) throws if the list is
                ' empty.
                If (mobjOrderEntry.Symbol.Trim() = "") Then
                    If (txtSymbol.Text.Trim().Length > 0) Then
                        txtSymbol.Text = ""
                    End If
                    txtSymbol.Text = (txtSymbol.Items(0))
                Else
                    txtSymbol.Text = mobjOrderEntry.Symbol
                    'To over come one error
                    If (txtSymbol.Text = "") Then
                        ' When assigning the symbol leaves Text empty, the combo is rebound to a
                        ' new empty DataTable whose one column is named after the symbol, and the
                        ' symbol is assigned again.
                        dtSymbol = New DataTable
                        dtSymbol.Columns.Add(mobjOrderEntry.Symbol)
                        txtSymbol.DataSource = Nothing
                        txtSymbol.DataSource = dtSymbol
                        txtSymbol.Text = mobjOrderEntry.Symbol
                    End If
                End If
            Else
                txtSymbolNse.BringToFront()
                txtSymbol.SendToBack()
                If mobjOrderEntry.Symbol.Trim() = "" Then

                    ' This uses the second list entry, not the first, and setting SelectedIndex
                    ' throws ArgumentOutOfRangeException when the list has fewer than two items.
                    txtSymbolNse.SelectedIndex = 1
                Else
                    txtSymbolNse.Text = mobjOrderEntry.Symbol
                    'To over come one error
                    If (txtSymbolNse.Text = "") Then
                        ' Same rebinding retry as the ZALVITRO box, applied to the other-exchange
                        ' symbol combo.
                        dtSymbolNse = New DataTable
                        dtSymbolNse.Columns.Add(mobjOrderEntry.Symbol)
                        txtSymbolNse.DataSource = Nothing
                        txtSymbolNse.DataSource = dtSymbolNse
                        txtSymbolNse.Text = mobjOrderEntry.Symbol
                    End If
                End If
            End If
            ' Repaints the control after the z-order changes above.
            Me.Invalidate()

            ' The scrip code box shows the security's token; it is left unchanged when
            ' SecurityInfo is Nothing.
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                txtScripCode.Text = (mobjOrderEntry.SecurityInfo.Token)
            End If
            If (Not mobjOrderEntry.SecurityInfo Is Nothing) Then
                ' For ZALVITRO the group goes in the series box. The cast throws InvalidCastException
                ' unless SecurityInfo is BSEEGR for the EGR market, or ZALVITROSecurity otherwise.
                If (mobjOrderEntry.Exchange = Constants.General.EX_ZALVITRO) Then
                    If (mobjOrderEntry.Market = Constants.General.MKT_EGR) Then
                        txtSeries.Text = (CType(mobjOrderEntry.SecurityInfo, BSEEGR).Group)
                    Else
                        txtSeries.Text = (CType(mobjOrderEntry.SecurityInfo, ZALVITROSecurity).Group)
                    End If
                Else
                    txtSeries.Text = (mobjOrderEntry.SecurityInfo.Series)
                End If
            End If
            ' Modify mode restores volume, reason and disclosed volume; the Else branch builds
            ' new-order quantities.
            If mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry Then
                txtVolume.Text = (mobjOrderEntry.Volume)
                txtUserReason.Text = mobjOrderEntry.Reason
                txtDisclosedVolume.Text = (mobjOrderEntry.DisclosedVolume)
            Else
                ' The lot size starts at 1. When SecurityInfo is Nothing, SetScriptInfoDetails is
                ' asked to load it, and if it is still Nothing the lot stays 1.
                lngLotSize = 1
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    lngLotSize = (mobjOrderEntry.SecurityInfo.BoardLotQuantity)
                Else
                    mobjOrderEntry.SetScriptInfoDetails()
                    If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                        lngLotSize = (mobjOrderEntry.SecurityInfo.BoardLotQuantity)
                    End If
                End If
                ''To pick up the qty from market watch
                If (mobjOrderEntry.ReverseOrder AndAlso (CDbl(mobjOrderEntry.Volume) > 0)) Then
                    ' Reverse and DP orders keep the volume they carry when it is positive; CDbl
                    ' throws if Volume is not numeric.
                    txtVolume.Text = (mobjOrderEntry.Volume)
                ElseIf (mobjOrderEntry.DPOrder AndAlso (CDbl(mobjOrderEntry.Volume) > 0)) Then
                    txtVolume.Text = (mobjOrderEntry.Volume)
                ElseIf (glbOrderQtyBlnkOnOpen OrElse mobjOrderEntry.IsBestPrice) Then
                    ' The global blank-on-open flag, or a best-price order, leaves both volume and
                    ' disclosed volume empty.
                    txtVolume.Text = ""
                    txtDisclosedVolume.Text = ""
                ElseIf ((Not mobjOrderEntry.SecurityInfo Is Nothing) AndAlso (mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings <> True)) Then
                    ' The source is preference 17, defaulting to the string "0", which matches
                    ' none of the pickup constants and so falls through to the lot size.
                    strQtyPickUpFrom = (0)
                    If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(17).Trim())) Then
                        strQtyPickUpFrom = (mobjOrderEntry.OrderPrefSettings(17).Trim())
                    End If
                    If (strQtyPickUpFrom = Constants.General.PickfromMktWatch) Then
                        If mobjOrderEntry.BuySellIndicator = Constants.General.BUY Then
                            ' A buy takes the cached ask quantity and a sell takes the bid
                            ' quantity; a non-positive quote falls back to the lot size.
                            If modMDI.gfrmMDIMain.GetAskQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                txtVolume.Text = modMDI.gfrmMDIMain.GetAskQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                            Else
                                txtVolume.Text = lngLotSize
                            End If
                        Else
                            If modMDI.gfrmMDIMain.GetBidQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                                txtVolume.Text = modMDI.gfrmMDIMain.GetBidQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                            Else
                                txtVolume.Text = lngLotSize
                            End If
                        End If
                    ElseIf (strQtyPickUpFrom = Constants.General.PickfromDervMktWatch) Then
                        ' Looks up a derivative contract for the same symbol on this exchange and
                        ' uses its board lot, or the cash lot size when none is found.
                        ObjLoadNewContract = gobjBusinessLogic.ScriptDetails.GetFOScriptfromEqSym(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), mobjOrderEntry.Symbol, Constants.General.MKT_DERIVATIVE_VALUE)
                        If (Not ObjLoadNewContract Is Nothing) Then
                            txtVolume.Text = (ObjLoadNewContract.BoardLotQuantity)
                        Else
                            txtVolume.Text = lngLotSize
                        End If
                    ElseIf (strQtyPickUpFrom = Constants.General.PickfromDefSet) Then
                        ' Preference 18 overrides the lot size, and CLng throws if it is not
                        ' numeric. A value of 0 or less leaves txtVolume as it already was. For
                        ' example, "0" with a lot of 50 does not write 50.
                        lngDefaultQty = lngLotSize
                        If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(18).Trim())) Then
                            lngDefaultQty = (CLng(mobjOrderEntry.OrderPrefSettings(18).Trim()))
                        End If
                        If (lngDefaultQty > 0) Then
                            txtVolume.Text = lngDefaultQty
                        End If
                    Else
                        txtVolume.Text = lngLotSize
                    End If
                    dblDQtyPercentage = 0
                    lngQty = 0
                    ' The volume is first checked with CLng, then converted with CInt, so a volume
                    ' beyond the Int32 range throws OverflowException.
                    If (IsNumeric(txtVolume.Text) AndAlso (CLng(txtVolume.Text) > 0)) Then
                        lngQty = CInt(txtVolume.Text)
                    End If
                    If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(19).Trim())) Then
                        dblDQtyPercentage = CDbl(mobjOrderEntry.OrderPrefSettings(19).Trim())
                    End If
                    ' Disclosed quantity is the ceiling of quantity × preference-19 percentage /
                    ' 100. For example, 250 at 10% gives 25, and 7 at 10% gives 0.7, which rounds
                    ' up to 1. With no percentage or no quantity the box is cleared.
                    If ((dblDQtyPercentage > 0) AndAlso (lngQty > 0)) Then
                        intDQty = 0
                        intDQty = Math.Ceiling(CDec(lngQty) * CDec(dblDQtyPercentage) / 100)
                        If (intDQty > 0) Then
                            txtDisclosedVolume.Text = (intDQty)
                        Else
                            txtDisclosedVolume.Text = ("")
                        End If
                    Else
                        txtDisclosedVolume.Text = ("")
                    End If
                ElseIf (Not mobjOrderEntry.SecurityInfo Is Nothing AndAlso mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings) Then
                    ' With security default settings on, the default quantity, disclosed quantity
                    ' and price are each applied only when non-blank, numeric and nonzero. The
                    ' price is applied only for non-market book types, and it can overwrite the
                    ' price chosen earlier.
                    If (Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultQTY) AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultQTY) AndAlso CInt(mobjOrderEntry.SecurityInfo.defaultQTY) <> 0) Then
                        txtVolume.Text = mobjOrderEntry.SecurityInfo.defaultQTY
                    End If
                    If (Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultDQ) AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultDQ) AndAlso CInt(mobjOrderEntry.SecurityInfo.defaultDQ) <> 0) Then
                        txtDisclosedVolume.Text = mobjOrderEntry.SecurityInfo.defaultDQ
                    End If
                    If (Not (cboBookType.Text = Constants.General.ORDER_TYPE_MKT)) Then
                        If (Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultPrice) AndAlso CDec(mobjOrderEntry.SecurityInfo.defaultPrice) <> 0) Then
                            txtPrice.Text = mobjOrderEntry.SecurityInfo.defaultPrice
                        End If
                    End If
                End If
                ' A new order always starts with an empty user reason.
                txtUserReason.Text = ("")
            End If
            If mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry Then
                ' Modify mode writes the stored disclosed volume again, after the quantity block.
                txtDisclosedVolume.Text = (mobjOrderEntry.DisclosedVolume)
            Else
            End If

            ' A market book type, or a price that is blank, "0", "0.00" or "/", triggers the
            ' protection percentage logic. Preference 21 is used first, and the security's nonzero
            ' default protection percentage overrides it when default settings are on.
            If (cboBookType.Text = Constants.General.ORDER_TYPE_MKT OrElse txtPrice.Text = "0" OrElse txtPrice.Text = "0.00" OrElse txtPrice.Text = "" OrElse txtPrice.Text.Trim() = "/") Then
                strPrice = ""
                If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(21).Trim())) Then
                    strPrice = mobjOrderEntry.OrderPrefSettings(21).Trim()
                End If
                If (strPrice <> "") Then
                    txtProtPercent.Text = strPrice
                Else
                    txtProtPercent.Text = ""
                End If
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    If (Not String.IsNullOrWhiteSpace(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso mobjOrderEntry.SecurityInfo.IsDefaultOrdSettings = True AndAlso IsNumeric(mobjOrderEntry.SecurityInfo.defaultProtPer) AndAlso CDec(mobjOrderEntry.SecurityInfo.defaultProtPer) <> 0) Then
                        txtProtPercent.Text = mobjOrderEntry.SecurityInfo.defaultProtPer
                    ElseIf (strPrice = "") Then
                        txtProtPercent.Text = ("")
                    End If
                End If
            End If
            ' Trigger price applies only to SL, SLM and OCO book types. Modify mode restores it
            ' and a new order starts blank; any other type clears and disables the box.
            If (cboBookType.Text = Constants.General.ORDER_TYPE_SL OrElse cboBookType.Text = Constants.General.ORDER_TYPE_SLM OrElse cboBookType.Text = Constants.General.ORDER_TYPE_OCO) Then
                'Set Trigger Price
                Me.txtTriggerPrice.Enabled = True
                If mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry Then
                    txtTriggerPrice.Text = (mobjOrderEntry.TriggerPrice)
                Else
                    txtTriggerPrice.Text = ("")
                End If
            Else
                txtTriggerPrice.Text = ("")
                Me.txtTriggerPrice.Enabled = False
            End If
            strProdType = ""
            If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(27).Trim())) Then
                strProdType = mobjOrderEntry.OrderPrefSettings(27).Trim()
            End If
            ' Modify mode maps the order's Delivery flag to CNC, and otherwise to intraday.
            If (mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry) Then
                If ((mobjOrderEntry.Delivery)) Then
                    cboProdType.Text = (Constants.General.PRODUCT_TYPE_CNC)
                Else
                    cboProdType.Text = (Constants.General.PRODUCT_TYPE_INTRADAY)
                End If
            Else
                cboProdType.Enabled = True
                ' For a new order, a reverse order follows its Delivery flag. Next comes
                ' preference 27, then CNC for DP orders. After that the global speculative flag or
                ' the EGR market chooses intraday, and everything else gets CNC.
                If ((mobjOrderEntry.ReverseOrder)) Then
                    If ((mobjOrderEntry.Delivery)) Then
                        cboProdType.Text = (Constants.General.PRODUCT_TYPE_CNC)
                    Else
                        cboProdType.Text = (Constants.General.PRODUCT_TYPE_INTRADAY)
                    End If
                ElseIf (strProdType.Trim() <> "") Then
                    cboProdType.Text = strProdType
                ElseIf (mobjOrderEntry.DPOrder) Then
                    cboProdType.Text = (Constants.General.PRODUCT_TYPE_CNC)
                Else
                    If (gblnSpeculative) Then
                        cboProdType.Text = (Constants.General.PRODUCT_TYPE_INTRADAY)
                    ElseIf (mobjOrderEntry.MarketID = Constants.General.MKT_EGR_VALUE) Then ''-- reset to Intraday When switched from F&O to CM Segment
                        cboProdType.Text = (Constants.General.PRODUCT_TYPE_INTRADAY)
                    Else
                        cboProdType.Text = (Constants.General.PRODUCT_TYPE_CNC)
                    End If
                End If
            End If
            ' Login rules run last and override every choice above, modify mode included. NRI
            ' users are locked to CNC. Other users who are not administrators or employees and
            ' have no sub-users are also locked to CNC unless SpeculativeUser is set.
            If ((Not mobjBusinessLogic Is Nothing) AndAlso (Not mobjBusinessLogic.LoginDetails Is Nothing)) Then
                If (mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI) Then
                    cboProdType.Text = Constants.General.PRODUCT_TYPE_CNC
                    cboProdType.Enabled = False
                ElseIf (Not mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso Not mobjBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso Not mobjBusinessLogic.LoginDetails.HasSubUsers) Then
                    If Not SpeculativeUser Then ''-- should not disable the product type dropdown for normal clients which was enabled by admin
                        cboProdType.Text = Constants.General.PRODUCT_TYPE_CNC
                        cboProdType.Enabled = False
                    Else
                        cboProdType.Enabled = True
                    End If
                End If
            End If
            ' Modify mode shows IOC when the order is immediate-or-cancel, and its stored
            ' retention status otherwise. A new order uses preference 29, or GOOD_FOR_DAY when
            ' that is empty.
            If (mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry) Then
                If ((mobjOrderEntry.ImmediateOrCancel)) Then
                    cboOrderRetentionStatus.Text = (Constants.General.RETEN_IOC)
                Else
                    cboOrderRetentionStatus.Text = ((mobjOrderEntry.OrderRetentionStatus))
                End If
            Else
                strDefaultRetentiontype = ""
                If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(29).Trim())) Then
                    strDefaultRetentiontype = mobjOrderEntry.OrderPrefSettings(29).Trim()
                End If
                If (strDefaultRetentiontype <> "") Then
                    cboOrderRetentionStatus.Text = strDefaultRetentiontype
                Else
                    cboOrderRetentionStatus.Text = (Constants.General.GOOD_FOR_DAY)
                End If
            End If
            ' The back-office ID is reset here so each branch below starts from an empty box.
            ctlBackOfficeId.ResetText()
            If (mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry) Then
                ' Modify mode restores PRO from the pro/client flag; otherwise it shows
                ' INSTITUTION or CLIENT from the institutional field.
                If ((mobjOrderEntry.ProClientIndicator)) Then
                    cboProClient.Text = (Constants.General.PRO)
                Else
                    If (mobjOrderEntry.InstitutionalClient = Constants.General.INSTITUTION) Then
                        cboProClient.Text = (Constants.General.INSTITUTION)
                    Else
                        cboProClient.Text = (Constants.General.CLIENT)
                    End If
                End If
            ElseIf (LoginBackOfficeIdControl.BackOffice.IS_DMA) Then
                ' A DMA login locks the pro/client combo and shows and enables the DMA broker
                ' combo.
                cboProClient.Enabled = False
                If (mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry) Then
                    cboDMABrokers.Enabled = False
                Else
                    cboDMABrokers.Visible = True
                    cboDMABrokers.Enabled = True
                End If
            ElseIf (gblnIVRS_Configured = False) Then
                ' Without IVRS, the pro/client choice comes from preference 26 and defaults to
                ' CLIENT.
                cboProClient.Text = ""
                strProClient = (Constants.General.CLIENT)
                If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(26).Trim())) Then
                    strProClient = mobjOrderEntry.OrderPrefSettings(26).Trim()
                End If
                If (Not strProClient.Trim() = "") Then
                    cboProClient.Text = strProClient
                End If
            End If
            ' In modify mode a PRO order gets BROKER_ID. Any other order gets its stored ID, and
            ' ctlBackOfficeId_BackOfficeLostFocus is called as if the box had lost focus. The
            ' participant code is restored in both cases.
            If (mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry) Then
                If (cboProClient.Text = Constants.General.PRO) Then
                    ctlBackOfficeId.SetTxtBackOfficeId = (BROKER_ID)
                Else
                    ctlBackOfficeId.SetTxtBackOfficeId = (mobjOrderEntry.BackOfficeId)
                    ctlBackOfficeId_BackOfficeLostFocus()
                End If
                cboCPCode.Text = (mobjOrderEntry.ParticipantCode)
            ElseIf (mobjOrderEntry.ReverseOrder AndAlso Not mobjOrderEntry.BackOfficeId.Trim() = "") Then
                ' A reverse order carrying a back-office ID reuses it, and the literal "BROKER"
                ' switches the combo to PRO instead of running the lost-focus handler.
                ctlBackOfficeId.SetTxtBackOfficeId = (mobjOrderEntry.BackOfficeId)
                If (mobjOrderEntry.BackOfficeId = "BROKER") Then
                    cboProClient.Text = (Constants.General.PRO)
                Else
                    ctlBackOfficeId_BackOfficeLostFocus()
                End If
            ElseIf (mobjOrderEntry.DPOrder AndAlso Not mobjOrderEntry.BackOfficeId.Trim() = "") Then
                ' DP orders follow the same rule as reverse orders.
                ctlBackOfficeId.SetTxtBackOfficeId = (mobjOrderEntry.BackOfficeId)
                If (mobjOrderEntry.BackOfficeId = "BROKER") Then
                    cboProClient.Text = (Constants.General.PRO)
                Else
                    ctlBackOfficeId_BackOfficeLostFocus()
                End If
            ElseIf (gblnIVRS_Configured = False) Then
                ' Preferences 22 and 25 hold default back-office values. Preference 23 must
                ' convert with CBool or it throws, and preference 24, the client code, is read
                ' only when 23 is set.
                strDefaultBackOffice = ""
                If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(22).Trim())) Then
                    strDefaultBackOffice = mobjOrderEntry.OrderPrefSettings(22).Trim()
                End If
                blnIsDQdefaultcalculation = False
                strDefaultClientCode = ""
                strDefaultBackOfficeId = ""
                If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(23).Trim())) Then
                    blnIsDQdefaultcalculation = CBool(mobjOrderEntry.OrderPrefSettings(23).Trim())
                    strDefaultClientCode = mobjOrderEntry.OrderPrefSettings(24).Trim()
                End If
                If (Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(25).Trim())) Then
                    strDefaultBackOfficeId = mobjOrderEntry.OrderPrefSettings(25).Trim()
                End If
                If (cboProClient.Text <> Constants.General.PRO) Then
                    ' With the flag on, in Add or None mode, the client code takes priority over
                    ' preference 25. A "BROKER" client code or an institution choice leaves the
                    ' box empty, as it was after the reset.
                    If (blnIsDQdefaultcalculation) Then
                        If ((mobjOrderEntry.Mode = MODES.Add) OrElse (mobjOrderEntry.Mode = MODES.None)) Then
                            If ((strDefaultClientCode.Trim().ToUpper() = "BROKER") OrElse (cboProClient.Text.Trim() = Constants.General.INSTITUTION)) Then
                            Else
                                If (Not strDefaultClientCode.Trim() = "") Then
                                    ctlBackOfficeId.SetTxtBackOfficeId = (strDefaultClientCode)
                                    ctlBackOfficeId_BackOfficeLostFocus()
                                ElseIf (Not strDefaultBackOfficeId.Trim() = "") Then
                                    ctlBackOfficeId.SetTxtBackOfficeId = (strDefaultBackOfficeId)
                                    ctlBackOfficeId_BackOfficeLostFocus()
                                Else
                                    ctlBackOfficeId.SetTxtBackOfficeId = ("")
                                End If
                            End If
                        End If
                    ElseIf ((Not ctlBackOfficeId.LoginDetails Is Nothing)) Then
                        ' With the flag off and login details present, None mode tries preference
                        ' 22 and then 25, and leaves the box blank if both are empty. Other modes
                        ' copy the order's own back-office ID.
                        If (mobjOrderEntry.Mode = MODES.None) Then
                            If (strDefaultBackOffice.Trim().Length > 0) Then
                                ctlBackOfficeId.SetTxtBackOfficeId = (strDefaultBackOffice)
                            Else
                                If (Not strDefaultBackOfficeId.Trim() = "") Then
                                    ctlBackOfficeId.SetTxtBackOfficeId = (strDefaultBackOfficeId)
                                Else
                                    ctlBackOfficeId.SetTxtBackOfficeId = ("")
                                End If
                            End If
                        Else
                            ctlBackOfficeId.SetTxtBackOfficeId = (mobjOrderEntry.BackOfficeId)
                        End If
                    End If
                Else
                    ' A PRO choice in None mode fills the box with BROKER_ID.
                    If (mobjOrderEntry.Mode = MODES.None) Then
                        If (cboProClient.Text = Constants.General.PRO) Then
                            ctlBackOfficeId.SetTxtBackOfficeId = (BROKER_ID)
                        End If
                    End If
                End If
            Else
                ' When IVRS is configured, the IVRS login ID is always used.
                ctlBackOfficeId.SetTxtBackOfficeId = (IVRS_UserLoginId)
            End If
            If (mobjOrderEntry.Mode = Constants.General.ModifyOrderEntry) Then
                ' In modify mode focus goes to the volume box, since the other values are already
                ' filled in.
                txtVolume.Focus()
            End If
        End Sub
#End Region
    End Class
End Namespace
