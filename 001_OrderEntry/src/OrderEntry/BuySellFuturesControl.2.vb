' Fills the futures buy/sell order-entry form from an incoming order and from the user's order
' preference settings, and loads the exchange and market combos. setPriceNQty copies price, volume
' and side into mobjOrderEntry and formats the price. It then calls SetRemainingControls to clear
' and default the dependent controls, and afterwards derives volume, disclosed volume, back-office
' id, pro/client and product type. The BusinessLogic setter pushes the logic object into an
' existing order entry, but the OrderInfo setter replaces that entry with a fresh
' DerivativesOrderEntry and does not push it, so OrderInfo should be assigned before
' BusinessLogic. PopulateMarkets filters on cboExchange.Text, so an exchange must be chosen before
' it runs.
Imports Utilities
Imports DownloadsModule
Imports System.Data.OleDb
Imports KeyBoardCapture.clsKeyBoardCapture
Imports System.Speech.Synthesis
Imports Constants.General
Imports Constants.UserBean

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

        Public Event SaveArbitrageOrder As SaveArbitrageOrderEventHandler

#Region "Property IVRS_UserLoginId"

        ''' <summary>
        ''' The event is Private Shared, so only handlers inside this class can subscribe; it fires
        ''' on every assignment to IVRS_UserLoginId, even when the value does not change.
        ''' </summary>
        Private Shared Event IVRS_UserChanged As IVRS_UserChangedEventHandler

        Public Shared Property IVRS_UserLoginId() As String
            Get
                Return lstrIVRS_UserLoginId
            End Get
            Set(ByVal Value As String)
                lstrIVRS_UserLoginId = Value
                RaiseEvent IVRS_UserChanged(Value)
            End Set
        End Property
#End Region


        Public Event ReturnOrderValues As ReturnOrderValuesEventHandler
        Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
        Public Event SetFocusToOrderBook As SetFocusToOrderBookEventHandler

        ''' <summary>
        ''' The key is rebuilt and cached in mstrCurrentKey on every read, in the form
        ''' token^exchangeId^marketId, so it always reflects the current selector and combo values.
        ''' </summary>
        Public ReadOnly Property CurrentKey() As String
            Get
                mstrCurrentKey = ctlContractSelector.CurrentToken & "^" & gobjUtilityEMS.GetExchangeId(cboExchange.Text) & "^" & gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)
                Return mstrCurrentKey
            End Get
        End Property

#Region "Set Mode to Edit"
        ''' <summary>
        ''' setPriceNQty checks for MODES.Edit and then keeps the order's own volume instead of
        ''' deriving one from the preferences.
        ''' </summary>
        Public Sub ForcefullySetOrderModeToEdit()
            mobjOrderEntry.Mode = MODES.Edit
        End Sub
#End Region

#Region "Set price Quantity in the New order Window"
        ''' <summary>
        ''' The order of steps matters here: price first, then SetRemainingControls (which clears
        ''' disclosed volume, trigger price and remarks), then volume and disclosed volume, so the
        ''' cleared fields are refilled rather than wiped.
        ''' </summary>
        Public Sub setPriceNQty(ByVal pobjOrderInfo As OrderInfo)
            ' Selecting the first book type here means the market-order check in the
            ' default-settings branch below tests the first list entry, not the user's earlier
            ' choice.
            cboBookType.SelectedIndex = 0
            mobjOrderEntry.Price = pobjOrderInfo.Price
            mobjOrderEntry.Volume = pobjOrderInfo.Volume
            mobjOrderEntry.BuySellIndicator = pobjOrderInfo.BuySellIndicator
            If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings = False Then
                ' For the commodities market on these two exchanges, a price with no dot after its
                ' first character is padded to the contract's decimal places; for example "4520"
                ' with locator "2" becomes "4520.00". A locator outside 1 to 4 leaves txtPrice
                ' untouched.
                If (mobjOrderEntry.ExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse mobjOrderEntry.ExchangeID = Constants.General.EX_NSE_VALUE) AndAlso mobjOrderEntry.MarketID = Constants.General.MKT_COMMODITIES_VALUE Then
                    If mobjOrderEntry.Price.IndexOf(".") < 1 Then
                        If mobjOrderEntry.ContractInfo.DecimalLocator = "1" Then
                            txtPrice.Text = mobjOrderEntry.Price & ".0"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = "2" Then
                            txtPrice.Text = mobjOrderEntry.Price & ".00"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = "3" Then
                            txtPrice.Text = mobjOrderEntry.Price & ".000"
                        ElseIf mobjOrderEntry.ContractInfo.DecimalLocator = "4" Then
                            txtPrice.Text = mobjOrderEntry.Price & ".0000"
                        End If
                    Else
                        txtPrice.Text = mobjOrderEntry.Price
                    End If
                Else
                    txtPrice.Text = mobjOrderEntry.Price
                End If
            Else
                ' Under default order settings, the order's price is not shown; the contract's
                ' default price is used only when the book type is not a market order and the
                ' default is numeric.
                If cboBookType.Text <> ORDER_TYPE_MKT Then
                    If IsNumeric(mobjOrderEntry.ContractInfo.defaultPrice) Then
                        txtPrice.Text = mobjOrderEntry.ContractInfo.defaultPrice
                    End If
                End If
            End If
            ' Runs after the price is set and before the quantity fields, because it clears
            ' txtDisclosedVolume, which is filled in again further down.
            SetRemainingControls()
            If mobjOrderEntry.ContractInfo.IsDefaultOrdSettings = False Then
                ' Starts at 1, so outside the derivative market and NCDEX the lot multiplication
                ' and rounding below leave quantities unchanged.
                Dim lngBoardLotQty As Integer = 1
                If Not mobjOrderEntry.ContractInfo Is Nothing Then

                    If mobjOrderEntry.Market = MKT_DERIVATIVE OrElse mobjOrderEntry.Exchange = EX_NCDEX Then
                        lngBoardLotQty = mobjOrderEntry.ContractInfo.BoardLotQuantity
                    End If
                End If
                ' Volume source, in priority order: edit mode keeps the order's volume; the
                ' blank-on-open flag empties the field; otherwise preference 17 selects the
                ' source, and 1 is the fallback.
                If mobjOrderEntry.Mode = MODES.Edit Then
                    txtVolume.Text = mobjOrderEntry.Volume
                ElseIf glbOrderQtyBlnkOnOpen = True Then
                    txtVolume.Text = ""
                ElseIf mobjOrderEntry.OrderPrefSettings(17) = Constants.General.PickfromMktWatch Then
                    If mobjOrderEntry.BuySellIndicator = Constants.General.BUY Then
                        ' A buy takes the ask quantity and a sell takes the bid quantity from the
                        ' market-watch lookup, falling back to 1 when that quantity is not
                        ' positive.
                        If gfrmMDIMain.GetAskQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                            txtVolume.Text = gfrmMDIMain.GetAskQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        Else
                            txtVolume.Text = 1
                        End If
                    Else
                        If gfrmMDIMain.GetBidQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID) > 0 Then
                            txtVolume.Text = gfrmMDIMain.GetBidQtyFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID)
                        Else
                            txtVolume.Text = 1
                        End If
                    End If
                ElseIf mobjOrderEntry.OrderPrefSettings(17) = Constants.General.PickfromDervMktWatch Then
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' for 1 lot
                    txtVolume.Text = 1
                ElseIf mobjOrderEntry.OrderPrefSettings(17) = Constants.General.PickfromDefSet Then
                    Dim intQty As Integer
                    ' Preference 18 is a count of lots; for example "3" with a board lot of 25
                    ' gives a volume of 75.
                    If mobjOrderEntry.OrderPrefSettings(18) <> "" AndAlso mobjOrderEntry.OrderPrefSettings(18) > 0 Then
                        intQty = mobjOrderEntry.OrderPrefSettings(18)
                        txtVolume.Text = intQty * lngBoardLotQty
                    Else
                        txtVolume.Text = 1
                    End If
                Else
                    txtVolume.Text = 1
                End If
                ' Preference 19 is treated as a percentage of the volume for the disclosed
                ' quantity, and is applied only when it is greater than zero.
                Dim dblMaxDiscount As Double = 0
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(19).Trim) Then
                    dblMaxDiscount = mobjOrderEntry.OrderPrefSettings(19)
                End If
                If dblMaxDiscount > 0 Then
                    If Not String.IsNullOrEmpty(txtVolume.Text.Trim()) Then
                        Dim iQuantity As Integer = CLng(txtVolume.Text)
                        Dim iDQ As Integer = CLng(txtVolume.Text)
                        ' CInt uses banker's rounding, so 2.5 becomes 2; the result is then
                        ' rounded up to a whole board lot.
                        iDQ = CInt(iQuantity * (dblMaxDiscount / 100))
                        ' Worked examples with a lot of 50: volume 250 at 10% gives 25, which is
                        ' below one lot, so it becomes 50; volume 1000 at 17% gives 170, remainder
                        ' 20, so it becomes 200; volume 1000 at 15% gives 150 and stays 150.
                        Dim iRemDq As Integer = iDQ Mod lngBoardLotQty
                        If iRemDq <> 0 Then
                            If iDQ < lngBoardLotQty Then
                                iDQ = lngBoardLotQty
                            Else
                                iDQ = iDQ + (lngBoardLotQty - iRemDq)
                            End If
                        End If
                        ' A zero result, such as a small volume at a small percentage with a lot
                        ' of 1, leaves the disclosed field empty rather than showing 0.
                        If iDQ > 0 Then
                            txtDisclosedVolume.Text = CStr(iDQ)
                        Else
                            txtDisclosedVolume.Text = ""
                        End If
                    End If
                End If
            Else
                'Set Volume and Discloser Volume in case of Default Bo Ord Prf Settings
                If glbOrderQtyBlnkOnOpen = True Then
                    txtVolume.Text = ""
                    txtDisclosedVolume.Text = ""
                Else
                    ' For the NSE derivative market the disclosed volume stays empty as cleared by
                    ' SetRemainingControls; elsewhere the contract default is used only if
                    ' numeric.
                    If mobjOrderEntry.Exchange = EX_NSE AndAlso mobjOrderEntry.Market = MKT_DERIVATIVE Then

                    Else
                        If IsNumeric(mobjOrderEntry.ContractInfo.defaultDQ) Then
                            txtDisclosedVolume.Text = mobjOrderEntry.ContractInfo.defaultDQ
                        End If
                    End If

                    If IsNumeric(mobjOrderEntry.ContractInfo.defaultQTY) Then
                        txtVolume.Text = mobjOrderEntry.ContractInfo.defaultQTY
                    End If
                End If
            End If
            ' Back-office id and pro/client preferences are applied only when IVRS is not
            ' configured; preference 23 must convert to Boolean, and a True value skips the
            ' back-office id entirely.
            If gblnIVRS_Configured = False Then
                Dim blnIVRS_BackOffice As Boolean = False
                Dim strIVRS_BackOffice As String = ""
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(23).Trim) Then
                    blnIVRS_BackOffice = CType(mobjOrderEntry.OrderPrefSettings(23).Trim, Boolean)
                    strIVRS_BackOffice = mobjOrderEntry.OrderPrefSettings(24).Trim
                End If
                If blnIVRS_BackOffice = False Then
                    Dim strBackOfficeId As String = ""
                    If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(22).Trim) Then
                        strBackOfficeId = mobjOrderEntry.OrderPrefSettings(22).Trim
                    End If
                    ' An empty preference 22 explicitly blanks the back-office id rather than
                    ' leaving any earlier value.
                    If strBackOfficeId.Trim.Length = 0 Then
                        ctlBackOfficeId.SetTxtBackOfficeId = "" ''''''''''''''''''''''''''''''''''''''''''''''''''' Sets The default BackOfficeId
                    Else
                        ctlBackOfficeId.SetTxtBackOfficeId = strBackOfficeId ''''''''''''''''''''''''''''''''' Sets The prefered BackOfficeId
                    End If

                End If
                Dim strpro_Client As String = ""
                If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(26).Trim) Then
                    strpro_Client = mobjOrderEntry.OrderPrefSettings(26).Trim
                End If
                ' An empty preference 26 leaves cboProClient as it was.
                If strpro_Client.Trim.Length = 0 Then
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''Nothing to set
                Else

                    cboProClient.Text = strpro_Client ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' Sets The prefered Institutional Type
                End If
            End If

            SetBuySellIndicatorColor()
            ' NRI users are forced to CNC with the combo locked; administrators, employees and
            ' users with sub-users are left alone; all others are forced to CNC unless
            ' speculative, and only speculative users can change the product type.
            If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.LoginDetails IsNot Nothing Then
                If mobjBusinessLogic.LoginDetails.UserType = USER_TYPE_NRI Then
                    cboProductType.Text = PRODUCT_TYPE_CNC
                    cboProductType.Enabled = False
                ElseIf mobjBusinessLogic.LoginDetails.UserType = USER_TYPE_ADMINISTRATOR OrElse mobjBusinessLogic.LoginDetails.UserType = USER_TYPE_EMPLOYEE OrElse mobjBusinessLogic.LoginDetails.HasSubUsers = True Then
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''do nothing
                Else
                    If SpeculativeUser = False Then
                        cboProductType.Text = PRODUCT_TYPE_CNC
                    End If
                    cboProductType.Enabled = SpeculativeUser
                End If
            End If
        End Sub
#End Region


        ''' <summary>
        ''' Resets the free-text fields and, by market id, refills the validity combo and defaults
        ''' the book type to limit for the listed exchanges; MCX also gets GFD retention. Other
        ''' market ids leave the book type as the caller set it.
        ''' </summary>
        Private Sub SetRemainingControls()
            txtDisclosedVolume.Text = ""
            txtTriggerPrice.Text = ""
            txtUserRemarks.Text = ""

            ' The global delivery default applies before the market-specific defaults, and none of
            ' those touch cboProductType, so it survives them.
            If gblnDefaultSettingOfDelivery = True Then
                cboProductType.Text = PRODUCT_TYPE_CNC
            End If

            If gobjUtilityEMS.GetMarketId(CStr(mobjOrderEntry.Market)) = MKT_CURRENCY_VALUE Then
                FillValidityCombo(mobjOrderEntry.Exchange, mobjOrderEntry.Market)
                If gobjUtilityEMS.GetExchangeId(CStr(mobjOrderEntry.Exchange)) = EX_NSE_VALUE Then
                    cboBookType.Text = ORDER_TYPE_LIMIT
                ElseIf gobjUtilityEMS.GetExchangeId(CStr(mobjOrderEntry.Exchange)) = EX_MCX_VALUE Then
                    cboBookType.Text = ORDER_TYPE_LIMIT
                    If txtUserRemarks.Text.Trim.Length <> 0 Then
                        txtUserRemarks.Text = ""
                    End If
                    cboRetensionStatus.Text = RETENTION_GFD
                End If
            ElseIf gobjUtilityEMS.GetMarketId(CStr(mobjOrderEntry.Market)) = MKT_DERIVATIVE_VALUE Then
                FillValidityCombo(mobjOrderEntry.Exchange, mobjOrderEntry.Market)
                If gobjUtilityEMS.GetExchangeId(CStr(mobjOrderEntry.Exchange)) = EX_NSE_VALUE Then
                    cboBookType.Text = ORDER_TYPE_LIMIT
                ElseIf gobjUtilityEMS.GetExchangeId(CStr(mobjOrderEntry.Exchange)) = EX_ZALVITRO_VALUE Then
                    cboBookType.Text = ORDER_TYPE_LIMIT
                End If
            ElseIf gobjUtilityEMS.GetMarketId(CStr(mobjOrderEntry.Market)) = MKT_COMMODITIES_VALUE Then
                FillValidityCombo(mobjOrderEntry.Exchange, mobjOrderEntry.Market)
                If gobjUtilityEMS.GetExchangeId(CStr(mobjOrderEntry.Exchange)) = EX_MCX_VALUE Then
                    cboBookType.Text = ORDER_TYPE_LIMIT
                    txtUserRemarks.Text = ""
                    cboRetensionStatus.Text = RETENTION_GFD
                ElseIf gobjUtilityEMS.GetExchangeId(CStr(mobjOrderEntry.Exchange)) = EX_NCDEX_VALUE Then
                    cboBookType.Text = ORDER_TYPE_LIMIT
                End If
            End If
        End Sub

        ''' <summary>
        ''' A Nothing value falls back to the global gobjBusinessLogic, so the property never stores
        ''' Nothing unless the global itself is Nothing.
        ''' </summary>
        Public Property BusinessLogic() As Utilities.BusinessLogic
            Get
                Return mobjBusinessLogic
            End Get
            Set(ByVal value As Utilities.BusinessLogic)
                If value Is Nothing Then
                    mobjBusinessLogic = gobjBusinessLogic
                Else
                    mobjBusinessLogic = value
                End If
                SetLoginRelatedInfo()
            End Set
        End Property

        ''' <summary>
        ''' Copies the institutional-client flag and, if an order entry already exists, hands it the
        ''' same logic object; an entry created later through OrderInfo does not receive it.
        ''' </summary>
        Private Sub SetLoginRelatedInfo()
            mblnInstitutionalClient = mobjBusinessLogic.LoginDetails.InstitutionalClient
            If mobjOrderEntry IsNot Nothing Then
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
            End If
        End Sub

        ''' <summary>
        ''' The setter wraps the given info in a new DerivativesOrderEntry, replacing the previous
        ''' entry, and the getter returns that entry as its base type.
        ''' </summary>
        Public Property OrderInfo() As DerivativesOrderInfo
            Get
                Return mobjOrderEntry
            End Get
            Set(ByVal value As DerivativesOrderInfo)
                mobjOrderEntry = New DerivativesOrderEntry(value)
            End Set
        End Property

        ''' <summary>
        ''' Uses the global logic object when none was set, and skips filling the exchange combo
        ''' when the logic object or its EMS is Nothing.
        ''' </summary>
        Private Sub PopulateExchange()
            If mobjBusinessLogic Is Nothing Then
                mobjBusinessLogic = gobjBusinessLogic
                SetLoginRelatedInfo()
            End If

            If Not mobjBusinessLogic Is Nothing Then
                If Not mobjBusinessLogic.EMS Is Nothing Then
                    mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
                End If
            End If
        End Sub
        Private Sub PopulateMarkets(Optional ByVal strMarket As String = "")
            If mobjBusinessLogic Is Nothing Then
                mobjBusinessLogic = gobjBusinessLogic
                SetLoginRelatedInfo()
            End If

            ' When symbol editing is disabled and this is not a bulk order, the market list is not
            ' built here; the block at the end reduces the combo to the single requested market
            ' instead.
            If glbSymDisableInOrdEntry = True AndAlso mobjOrderEntry.UsedForBulkOrders = False Then
            Else
                If Not mobjBusinessLogic Is Nothing Then
                    If Not mobjBusinessLogic.EMS Is Nothing Then
                        Dim lstrMarkets As String() = mobjBusinessLogic.EMS.MARKETS
                        Dim lstrMarket As String
                        cboMarket.Items.Clear()
                        For lintCounter As Integer = 0 To lstrMarkets.Length - 1
                            lstrMarket = lstrMarkets(lintCounter)
                            ' The filter depends on cboExchange.Text, so the exchange must be
                            ' selected first. NSE drops ITP, SLB and Debt, ZALVITRO drops Debt, and any
                            ' other exchange lists only Commodities.
                            If lstrMarket <> "ALL" AndAlso lstrMarket <> "Repo" AndAlso lstrMarket <> "OFS" AndAlso lstrMarket <> "Equity" AndAlso lstrMarket <> "MutualFund" AndAlso lstrMarket <> "RFQ" Then
                                If cboExchange.Text = EX_NSE AndAlso lstrMarket <> "ITP" _
                                AndAlso lstrMarket <> "SLB" AndAlso lstrMarket <> "Debt" Then
                                    cboMarket.Items.Add(lstrMarket)
                                ElseIf cboExchange.Text = EX_ZALVITRO AndAlso lstrMarket <> "Debt" Then
                                    cboMarket.Items.Add(lstrMarket)
                                ElseIf cboExchange.Text <> EX_NSE AndAlso cboExchange.Text <> EX_ZALVITRO _
                                AndAlso lstrMarket = "Commodities" Then
                                    cboMarket.Items.Add(lstrMarket)
                                End If
                            End If
                        Next
                    End If
                End If
            End If

            ' An empty strMarket leaves the selection unchanged; when editing is locked, the combo
            ' is cut to that one market and disabled so it cannot be changed.
            If strMarket.Trim() <> "" Then
                If glbSymDisableInOrdEntry = True AndAlso mobjOrderEntry.UsedForBulkOrders = False Then
                    cboMarket.Items.Clear()
                    cboMarket.Items.Add(strMarket)
                    cboMarket.Text = strMarket
                    cboMarket.Enabled = False
                Else
                    cboMarket.Text = strMarket
                End If
            End If
        End Sub
    End Class

End Namespace
