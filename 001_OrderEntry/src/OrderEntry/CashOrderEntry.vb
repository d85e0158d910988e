Imports System.Text
Imports Constants
Imports Infrastructure

Namespace OrderEntry

    ''' <summary>
    ''' Slots of the order entry controls. Each is the index of its field in the names and values an
    ''' order is sent with, so the property id a validation gives back focuses that field's control.
    ''' </summary>
    Public Enum enumOrderEntryControls
        ScripCode = 1
        Exchange = 2
        Market = 3
        Symbol = 5
        Volume = 9
        Price = 10
        StopLoss = 11
        GoodTillDate = 12
        BackOfficeId = 17
        GoodTillDays = 18
        ProClient = 20
        ClientId = 20
        CPCode = 21
        BookType = 27
        DisclosedVolume = 30
        PercentProtection = 38
    End Enum

    Public Class ErrorCodes
        ''' <summary>
        ''' Codes of SaveOrder that name no field: 0 a general error, below 0 a question or notice.
        ''' </summary>
        Public Enum enuValidateSaveError
            NormalError = 0
            ConfirmOrder = -1
            TriggerFired = -2
        End Enum
    End Class

    ''' <summary>
    ''' The rules an order is checked by before it is sent. Each returns "" when the value passes,
    ''' else the message the order entry shows.
    ''' </summary>
    Public Module OrderEntryRules

        ''' <summary>Error code of a quantity below the minimum or above the maximum of the settings (the Volume slot, told apart by its message).</summary>
        Public Const MAX_MIN_QUANTITY_ERROR As Integer = 9
        ''' <summary>Error code of a price outside the protection band around the last price (the Price slot, told apart by its "PROT %" message).</summary>
        Public Const PROTECTION_ERROR As Integer = 10
        ''' <summary>Error code of an order worth more than the maximum order value.</summary>
        Public Const MAX_VALUE_ERROR As Integer = 90

        ''' <summary>
        ''' A whole positive number of shares in multiples of the lot. A minimum or maximum of 0 or
        ''' blank sets no bound; the maximum is skipped when the user has accepted going above it.
        ''' </summary>
        Public Function ValidateQuantity(ByVal pstrVolume As String, ByVal plngLot As Long, ByVal pstrMin As String, ByVal pstrMax As String, ByVal pblnAllowAboveMax As Boolean) As String
            Dim ldblVolume As Double
            If Not Double.TryParse(pstrVolume, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ldblVolume) OrElse ldblVolume <= 0 OrElse ldblVolume <> Math.Floor(ldblVolume) Then
                Return "Please enter a valid Quantity"
            End If
            If plngLot > 1 AndAlso ldblVolume Mod plngLot <> 0 Then
                Return "Quantity should be in multiples of lot size " & plngLot
            End If
            If Val(pstrMin) > 0 AndAlso ldblVolume < Val(pstrMin) Then
                Return "Quantity is below the MIN order quantity " & Val(pstrMin)
            End If
            If Not pblnAllowAboveMax AndAlso Val(pstrMax) > 0 AndAlso ldblVolume > Val(pstrMax) Then
                Return "Quantity is above the MAX order quantity " & Val(pstrMax)
            End If
            Return ""
        End Function

        ''' <summary>
        ''' A price of 0 or more in multiples of the tick. A market order takes 0 (or blank); any
        ''' other order needs a price above 0.
        ''' </summary>
        Public Function ValidatePrice(ByVal pstrPrice As String, ByVal pdblTick As Double, ByVal pblnMarketOrder As Boolean) As String
            Dim ldecPrice As Decimal
            If String.IsNullOrWhiteSpace(pstrPrice) AndAlso pblnMarketOrder Then Return ""
            If Not Decimal.TryParse(pstrPrice, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, ldecPrice) OrElse ldecPrice < 0 Then
                Return "Please enter a valid Price"
            End If
            If ldecPrice = 0 AndAlso Not pblnMarketOrder Then Return "Price should be greater than zero"
            If pdblTick > 0 AndAlso ldecPrice Mod CDec(pdblTick) <> 0 Then
                Return "Price should be in multiples of tick size " & pdblTick
            End If
            Return ""
        End Function

        ''' <summary>
        ''' A stop loss order needs a trigger price; a buy triggers at or below its price and a sell
        ''' at or above it. A market stop loss (price 0) takes any trigger.
        ''' </summary>
        Public Function ValidateTriggerPrice(ByVal pstrBuySell As String, ByVal pstrPrice As String, ByVal pstrTriggerPrice As String, ByVal pblnStopLoss As Boolean) As String
            If Not pblnStopLoss Then Return ""
            If Val(pstrTriggerPrice) <= 0 Then Return "Please enter a valid Trigger Price"
            If Val(pstrPrice) = 0 Then Return ""
            If pstrBuySell.Trim.ToUpper = General.BUY.ToUpper AndAlso Val(pstrTriggerPrice) > Val(pstrPrice) Then
                Return "Trigger Price should be less than or equal to Price for a Buy order"
            End If
            If pstrBuySell.Trim.ToUpper = General.SELL.ToUpper AndAlso Val(pstrTriggerPrice) < Val(pstrPrice) Then
                Return "Trigger Price should be greater than or equal to Price for a Sell order"
            End If
            Return ""
        End Function

        ''' <summary>
        ''' The price band: a limit price may lie no further from the last price than the protection
        ''' percentage. No last price, no protection or a market order passes.
        ''' </summary>
        Public Function ValidateProtection(ByVal pstrPrice As String, ByVal pstrLtp As String, ByVal pstrProtectionPercentage As String) As String
            Dim ldblLtp As Double = Val(pstrLtp), ldblProtection As Double = Val(pstrProtectionPercentage), ldblPrice As Double = Val(pstrPrice)
            If ldblLtp <= 0 OrElse ldblProtection <= 0 OrElse ldblPrice <= 0 Then Return ""
            If Math.Abs(ldblPrice - ldblLtp) * 100 / ldblLtp > ldblProtection Then
                Return "Price " & pstrPrice & " is outside the PROT % " & ldblProtection & " of the last price " & pstrLtp
            End If
            Return ""
        End Function

        ''' <summary>The order value (volume x lot x price) against the maximum order value of the settings (0 or blank is none).</summary>
        Public Function ValidateOrderValue(ByVal pstrVolume As String, ByVal pstrPrice As String, ByVal pstrLtp As String, ByVal pstrMaxValue As String, Optional ByVal plngLot As Long = 1) As String
            Dim ldblValue As Double = Val(pstrVolume) * plngLot * If(Val(pstrPrice) > 0, Val(pstrPrice), Val(pstrLtp))
            If Val(pstrMaxValue) > 0 AndAlso ldblValue > Val(pstrMaxValue) Then
                Return "Order value " & ldblValue & " is above the MAX order value " & Val(pstrMaxValue)
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Checks an order in the order the fields stand on the screen and returns False with the
        ''' message and the slot of the first field that fails. Settings are the order settings of
        ''' the exchange, market and side.
        ''' </summary>
        Friend Function ValidateCommon(ByVal pobjOrder As OrderInfo, ByVal pstrSymbol As String, ByVal plngLot As Long, ByVal pdblTick As Double, ByVal pstrSettings() As String,
                                       ByRef pstrMessage As String, ByRef pintPropertyId As Integer, ByVal pblnAllowQtyAboveMaxQty As Boolean,
                                       ByVal pblnAllowValueAboveMaxValue As Boolean, ByVal pblnCheckProtPer As Boolean, Optional ByVal plngValueLot As Long = 1) As Boolean
            Dim lblnMarket As Boolean = pobjOrder.BookType.Trim.ToUpper = General.ORDER_TYPE_MKT.ToUpper OrElse pobjOrder.BookType.Trim.ToUpper = General.ORDER_TYPE_SLM.ToUpper
            Dim lblnStopLoss As Boolean = pobjOrder.BookType.Trim.ToUpper = General.ORDER_TYPE_SL.ToUpper OrElse pobjOrder.BookType.Trim.ToUpper = General.ORDER_TYPE_SLM.ToUpper
            pstrMessage = ""
            pintPropertyId = ErrorCodes.enuValidateSaveError.NormalError
            If pobjOrder.Exchange.Trim = "" OrElse pobjOrder.ExchangeID <= 0 Then
                pstrMessage = "Please select a valid Exchange"
                pintPropertyId = enumOrderEntryControls.Exchange
            ElseIf pstrSymbol.Trim = "" OrElse pobjOrder.Token <= 0 Then
                pstrMessage = "Please enter a valid Symbol"
                pintPropertyId = enumOrderEntryControls.Symbol
            ElseIf pobjOrder.BuySellIndicator.Trim = "" Then
                pstrMessage = "Please select Buy or Sell"
            Else
                pstrMessage = ValidateQuantity(pobjOrder.Volume, plngLot, Setting(pstrSettings, General.OrdSettingParamsCode.MinOrderQuantity), Setting(pstrSettings, General.OrdSettingParamsCode.MaxOrderQuantity), pblnAllowQtyAboveMaxQty)
                pintPropertyId = If(pstrMessage.Contains("MAX") OrElse pstrMessage.Contains("MIN"), MAX_MIN_QUANTITY_ERROR, enumOrderEntryControls.Volume)
                If pstrMessage = "" Then
                    pstrMessage = ValidatePrice(pobjOrder.Price, pdblTick, lblnMarket)
                    pintPropertyId = enumOrderEntryControls.Price
                End If
                If pstrMessage = "" Then
                    pstrMessage = ValidateTriggerPrice(pobjOrder.BuySellIndicator, pobjOrder.Price, pobjOrder.TriggerPrice, lblnStopLoss)
                    pintPropertyId = enumOrderEntryControls.StopLoss
                End If
                ' The cash entry's rule: a derivative slice carries its whole order's quantity (frmOrderSlicing).
                If pstrMessage = "" AndAlso Val(pobjOrder.DisclosedVolume) > 0 AndAlso TypeOf pobjOrder Is CashOrderEntry Then
                    pstrMessage = CashOrderEntry.ValidateDQ(CLng(Val(pobjOrder.Volume)), CLng(Val(pobjOrder.DisclosedVolume)))
                    pintPropertyId = enumOrderEntryControls.DisclosedVolume
                End If
                If pstrMessage = "" AndAlso pblnCheckProtPer AndAlso Not lblnMarket Then
                    pstrMessage = ValidateProtection(pobjOrder.Price, pobjOrder.LTP, pobjOrder.ProtectionPercentage)
                    pintPropertyId = PROTECTION_ERROR
                End If
                If pstrMessage = "" AndAlso Not pblnAllowValueAboveMaxValue Then
                    pstrMessage = ValidateOrderValue(pobjOrder.Volume, pobjOrder.Price, pobjOrder.LTP, Setting(pstrSettings, General.OrdSettingParamsCode.MaxOrderValue), plngValueLot)
                    pintPropertyId = MAX_VALUE_ERROR
                End If
                If pstrMessage = "" AndAlso pobjOrder.BackOfficeId.Trim = "" Then
                    pstrMessage = "Please enter a BackOfficeId"
                    pintPropertyId = enumOrderEntryControls.BackOfficeId
                End If
            End If
            If pstrMessage = "" Then pintPropertyId = ErrorCodes.enuValidateSaveError.NormalError
            Return pstrMessage = ""
        End Function

        Private Function Setting(ByVal pstrSettings() As String, ByVal penmIndex As General.OrdSettingParamsCode) As String
            If pstrSettings Is Nothing OrElse pstrSettings.Length <= penmIndex OrElse pstrSettings(penmIndex) Is Nothing Then Return ""
            Return pstrSettings(penmIndex).Trim
        End Function

        ''' <summary>
        ''' Sends an order: 1 validates it (a validation-only pass stops in state 2 when orders are
        ''' confirmed, by an order key, control on order entry or bulk use), 2 posts it to the add or
        ''' edit servlet and moves to 3, from which the next save validates and sends again without
        ''' a new confirmation, as a slice or a strategy's next pass sends the same entry again.
        ''' </summary>
        Friend Function Send(ByVal pobjOrder As OrderInfo, ByRef pintState As Integer, ByVal pobjValidate As Func(Of Boolean), ByVal pblnConfirmFirst As Boolean,
                             ByVal pobjNames As Func(Of String()), ByVal pobjValues As Func(Of String()), ByVal pobjReply As HTTPRequestHelper.HTTPHelper.ResponseReturned,
                             ByVal pobjSent As Action(Of String, String)) As Boolean
            If pintState = 1 OrElse pintState = 3 Then
                Dim lblnSentBefore As Boolean = pintState = 3
                If Not pobjValidate() Then Return False
                pintState = 2
                If Not lblnSentBefore AndAlso (pblnConfirmFirst OrElse modMDI.gstrOrderKey2 <> "" OrElse pobjOrder.UsedForBulkOrders) Then Return True
            End If
            If pintState <> 2 Then Return False
            ' With no transaction password the order is not sent: the next save reads and checks it again.
            If Not pobjOrder.ValidateTransactionPwd() Then
                pintState = 1
                Return False
            End If
            Dim lstrServlet As String = If(pobjOrder.Mode = General.ModifyOrderEntry, OrderConstants.URL_EDIT_ORDER, OrderConstants.URL_ADD_ORDER)
            If modMDI.gblnSendOrderOverInteractiveIP Then
                modMDI.GetDataFromInteractiveServer(lstrServlet, pobjNames(), pobjValues(), False, pobjReply, False, "")
            Else
                modMDI.GetDataFromServer(lstrServlet, pobjNames(), pobjValues(), False, pobjReply, False, "")
            End If
            pintState = 3
            If modMDI.gblnShowOrderSent Then pobjSent(pobjOrder.Exchange & " : " & If(pobjOrder.Mode = General.ModifyOrderEntry, " Order Submitted For Modification ", " Order Submitted "), SideValue(pobjOrder.BuySellIndicator))
            Return True
        End Function

        ''' <summary>"1" for a buy, "2" for a sell, as the server and the OrderSent listeners take it.</summary>
        Public Function SideValue(ByVal pstrBuySell As String) As String
            Return If(pstrBuySell.Trim.ToUpper = General.BUY.ToUpper, CStr(General.BUY_VALUE), CStr(General.SELL_VALUE))
        End Function

        ''' <summary>
        ''' A refused order's reply raises OrderSent with its message and the side it names; a ZALRORO
        ''' user's orders are first fetched into the local store.
        ''' </summary>
        Friend Sub Reply(ByVal pstrResponse As String, ByVal pobjSent As Action(Of String, String))
            If modMDI.gblnZALROROSelf OrElse modMDI.gblnZALROROAll Then modMDI.DownloadZALROROOrders()
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResponse)
            If lobjRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then
                Dim lstrMessage As String = If(lobjRecordHelper.getField(0, 1), "")
                pobjSent(lstrMessage, If(lstrMessage.ToUpper.IndexOf("BUY") >= 0, "1", "2"))
            End If
        End Sub

        ''' <summary>The names of the fields of an order, by slot; the values follow the same slots.</summary>
        Friend Function OrderNames(ByVal pintMode As Integer) As String()
            Dim lstrNames(CashOrderEntry.NO_OF_PARAMETERS + 2) As String
            lstrNames(0) = OrderBean.f_Token
            lstrNames(enumOrderEntryControls.Exchange) = OrderBean.f_Destination
            lstrNames(enumOrderEntryControls.Market) = OrderBean.f_Market
            lstrNames(4) = OrderBean.f_InstrumentType
            lstrNames(enumOrderEntryControls.Symbol) = OrderBean.f_Symbol
            lstrNames(6) = OrderBean.f_ExpiryDate
            lstrNames(7) = OrderBean.f_StrikePrice
            lstrNames(8) = OrderBean.f_OptionType
            lstrNames(enumOrderEntryControls.Volume) = OrderBean.f_Volume
            lstrNames(enumOrderEntryControls.Price) = OrderBean.f_Price
            lstrNames(enumOrderEntryControls.StopLoss) = OrderBean.f_TriggerPrice
            lstrNames(enumOrderEntryControls.GoodTillDate) = OrderBean.f_GoodTillDate
            lstrNames(14) = OrderBean.f_BuySellIndicator
            lstrNames(enumOrderEntryControls.BackOfficeId) = UserBean.f_BackOfficeId
            lstrNames(enumOrderEntryControls.GoodTillDays) = OrderConstants.PARAMORDERGTC
            lstrNames(enumOrderEntryControls.ProClient) = OrderBean.f_ProClientIndicator
            lstrNames(enumOrderEntryControls.CPCode) = OrderBean.f_Settlor
            lstrNames(enumOrderEntryControls.BookType) = OrderBean.f_BookType
            lstrNames(28) = OrderBean.f_IntuitionalClient
            lstrNames(enumOrderEntryControls.DisclosedVolume) = OrderBean.f_DisclosedVolume
            lstrNames(34) = OrderBean.f_Series
            If pintMode = General.ModifyOrderEntry Then
                lstrNames(22) = OrderBean.f_TransactionCode
                lstrNames(23) = OrderBean.f_Id
                lstrNames(24) = OrderBean.f_OrderNumber
                lstrNames(25) = OrderBean.f_Source
                lstrNames(26) = OrderBean.f_RowState
            End If
            Return lstrNames
        End Function

        ''' <summary>The values of the fields both kinds of order share, in the slots of OrderNames.</summary>
        Friend Function OrderValues(ByVal pobjOrder As OrderInfo, ByVal pstrSymbol As String, ByVal pblnPro As Boolean, ByVal pstrParticipant As String, ByVal pstrClientType As String) As String()
            Dim lstrValues(CashOrderEntry.NO_OF_PARAMETERS + 2) As String
            lstrValues(0) = CStr(pobjOrder.Token)
            lstrValues(enumOrderEntryControls.Exchange) = CStr(pobjOrder.ExchangeID)
            lstrValues(enumOrderEntryControls.Market) = CStr(pobjOrder.MarketID)
            lstrValues(enumOrderEntryControls.Symbol) = pstrSymbol
            lstrValues(enumOrderEntryControls.Volume) = pobjOrder.Volume
            lstrValues(enumOrderEntryControls.Price) = If(pobjOrder.Price.Trim = "", "0", pobjOrder.Price)
            lstrValues(enumOrderEntryControls.StopLoss) = If(pobjOrder.TriggerPrice.Trim = "", "0", pobjOrder.TriggerPrice)
            lstrValues(14) = SideValue(pobjOrder.BuySellIndicator)
            lstrValues(enumOrderEntryControls.BackOfficeId) = If(pblnPro, "BROKER", pobjOrder.BackOfficeId)
            lstrValues(enumOrderEntryControls.GoodTillDays) = CashOrderEntry.GetRetentionTypeId(pobjOrder.OrderRetentionStatus)
            lstrValues(enumOrderEntryControls.ProClient) = If(pblnPro, "2", "1")
            lstrValues(enumOrderEntryControls.CPCode) = pstrParticipant
            lstrValues(enumOrderEntryControls.BookType) = CashOrderEntry.GetBookTypeId(pobjOrder.BookType)
            lstrValues(28) = If(pblnPro, General.PRO, pstrClientType)
            lstrValues(enumOrderEntryControls.DisclosedVolume) = pobjOrder.DisclosedVolume
            If pobjOrder.Mode = General.ModifyOrderEntry Then
                lstrValues(22) = pobjOrder.TransactionCode
                lstrValues(23) = pobjOrder.OrderId
                lstrValues(24) = pobjOrder.OrderNumber
                lstrValues(25) = pobjOrder.Source
                lstrValues(26) = pobjOrder.RowState
            End If
            Return lstrValues
        End Function

        ''' <summary>Copies every property an order entry shares with the order it is made from.</summary>
        Friend Sub CopyOrder(ByVal pobjFrom As OrderInfo, ByVal pobjTo As OrderInfo)
            If pobjFrom Is Nothing Then Exit Sub
            For Each lobjProperty As Reflection.PropertyInfo In pobjFrom.GetType.GetProperties
                If lobjProperty.CanRead AndAlso lobjProperty.CanWrite AndAlso lobjProperty.GetIndexParameters.Length = 0 AndAlso lobjProperty.DeclaringType.IsAssignableFrom(pobjTo.GetType) Then
                    lobjProperty.SetValue(pobjTo, lobjProperty.GetValue(pobjFrom, Nothing), Nothing)
                End If
            Next
        End Sub
    End Module

    ''' <summary>
    ''' A cash order being entered: the order, its settings, its checks and its sending.
    ''' </summary>
    Public Class CashOrderEntry
        Inherits CashOrderInfo

        Public Enum MODES
            None = 0
            Add = 1
            Edit = 2
            Arbitrage = 3
        End Enum

        ''' <summary>1 needs validation, 2 is validated and waits to be sent, 3 is sent.</summary>
        Public Enum ORDER_ENTRY_STATE
            ValidationRequired = 1
            SendForConfirmation = 2
            OrderEntered = 3
            OrderSaved = 3
        End Enum

        Public Enum CONTROL_MODE
            None = 0
        End Enum

        ''' <summary>Orders wait in state 2 for a second key (Ctrl) before they are sent.</summary>
        Public Shared CONTROL_ON_ORDER_ENTRY As Boolean

        Public Const NO_OF_PARAMETERS As Integer = 41

        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

        ''' <summary>The order settings of the order's exchange, market and side, by OrdSettingParamsCode.</summary>
        Public OrderPrefSettings() As String = Enumerable.Repeat("", 31).ToArray

        Public Property OrderEntryState As Integer = ORDER_ENTRY_STATE.ValidationRequired

        Public Property BusinessLogic As Utilities.BusinessLogic

        Private ReadOnly mobjReplyDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

        Public Sub New()
            mobjReplyDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)
            ' A new entry starts without the second key: Order Slicing and Manual Quote set it again
            ' after making theirs, so an order window opened after them sends on its first save.
            CONTROL_ON_ORDER_ENTRY = False
        End Sub

        Public Sub New(ByVal pobjOrderInfo As CashOrderInfo)
            Me.New()
            CopyOrder(pobjOrderInfo, Me)
        End Sub

        ''' <summary>
        ''' Finds the security of the exchange, market, symbol and series and takes its token and
        ''' ISIN; with no security known the token stays as it is (0 is refused by validation).
        ''' </summary>
        Public Sub SetScriptInfoDetails()
            Dim lobjScript As Utilities.IScript = Nothing
            If ExchangeID > 0 AndAlso Symbol.Trim <> "" Then lobjScript = modMDI.gobjUtilityScript.GetScript(ExchangeID, MarketID, Symbol, Series)
            If TypeOf lobjScript Is Utilities.SecurityBase Then SecurityInfo = DirectCast(lobjScript, Utilities.SecurityBase)
            If SecurityInfo IsNot Nothing Then
                Token = SecurityInfo.Token
                If SecurityInfo.ISIN IsNot Nothing Then ISIN = SecurityInfo.ISIN
            End If
        End Sub

        Public Function ValidateOrder(ByRef pstrMessage As String, ByRef pintPropertyId As Integer, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False,
                                      Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblnCheckProtPer As Boolean = True) As Boolean
            Dim llngLot As Long = 1
            Dim ldblTick As Double = 0
            If SecurityInfo Is Nothing OrElse Token <= 0 Then SetScriptInfoDetails()
            If SecurityInfo IsNot Nothing Then
                llngLot = SecurityInfo.BoardLotQuantity
                ldblTick = SecurityInfo.TickSize / 100
            End If
            If Not ValidateCommon(Me, Symbol, llngLot, ldblTick, OrderPrefSettings, pstrMessage, pintPropertyId, pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, pblnCheckProtPer) Then Return False
            If modMDI.gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso modMDI.gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = BackOfficeId.Trim.ToUpper AndAlso Not ProClientIndicator Then
                pstrMessage = "Order entry for self not allowed."
                pintPropertyId = enumOrderEntryControls.BackOfficeId
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' A protection band failure asks the user (ConfirmOrder); an answer of yes sends the order
        ''' from state 2. pblnIsSOR is the smart order routing choice and checks nothing more. An
        ''' order saved with no window (a strategy's, Excel's) has no one to confirm it and is sent.
        ''' </summary>
        Public Function SaveOrder(ByVal pobjParent As Object, ByRef pstrMessage As String, ByRef pintErrorCode As Integer, ByVal pblnAllowQtyAboveMaxQty As Boolean,
                                  ByVal pblnAllowValueAboveMaxValue As Boolean, ByVal pblnIsSOR As Boolean) As Boolean
            Dim lstrMessage As String = ""
            Dim lintCode As Integer = 0
            Dim lintState As Integer = OrderEntryState
            Dim lblnSaved As Boolean = Send(Me, lintState, Function() ValidateOrder(lstrMessage, lintCode, pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, True),
                                            pobjParent IsNot Nothing AndAlso (CONTROL_ON_ORDER_ENTRY OrElse BuySellControl.CONTROL_ON_ORDER_ENTRY), AddressOf GetNames, AddressOf GetValues, mobjReplyDelegate, AddressOf RaiseOrderSent)
            OrderEntryState = lintState
            If lintCode = PROTECTION_ERROR AndAlso lstrMessage.Contains("PROT %") Then
                lintCode = ErrorCodes.enuValidateSaveError.ConfirmOrder
                lstrMessage &= ". Do you want to continue?"
            End If
            pstrMessage = lstrMessage
            pintErrorCode = lintCode
            Return lblnSaved
        End Function

        ''' <summary>Brokerage needs the scrip, a quantity and a price (the last price when none is typed).</summary>
        Public Function ValidateOrderForBrokerage(ByRef pstrMessage As String) As Boolean
            SetScriptInfoDetails()
            If Token <= 0 Then
                pstrMessage = "Please enter a valid Symbol"
            ElseIf Val(Volume) <= 0 Then
                pstrMessage = "Please enter a valid Quantity"
            Else
                Return True
            End If
            Return False
        End Function

        Public Function GetBrokerageDetails() As String
            Return BrokerageDetails(Me, Symbol)
        End Function

        Public Function GetNames() As String()
            Return OrderNames(Mode)
        End Function

        Public Function GetValues() As String()
            Dim lstrValues() As String = OrderValues(Me, Symbol, ProClientIndicator, ParticipantCode, InstitutionalClient)
            lstrValues(34) = Series
            Return lstrValues
        End Function

        Private Sub OrderResponseArrived(ByVal pstrResponse As String)
            Reply(pstrResponse, AddressOf RaiseOrderSent)
        End Sub

        Private Sub RaiseOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
            RaiseEvent OrderSent(pstrMessage, pstrBuySellIndicator)
        End Sub

        ''' <summary>"Symbol : quantity x price = value" with the price or, when none, the last price.</summary>
        Friend Shared Function BrokerageDetails(ByVal pobjOrder As OrderInfo, ByVal pstrSymbol As String) As String
            Dim ldblPrice As Double = If(Val(pobjOrder.Price) > 0, Val(pobjOrder.Price), Val(pobjOrder.LTP))
            Return pstrSymbol & " : " & Val(pobjOrder.Volume) & " x " & ldblPrice & " = " & Val(pobjOrder.Volume) * ldblPrice
        End Function

        Private Shared ReadOnly RETENTION_TYPES As String(,) = {{General.RETEN_IOC, CStr(General.RETEN_IOC_VALUE)}, {General.EOSESS, CStr(General.EOSESS_VALUE)}, {General.EOTODY, CStr(General.EOTODY_VALUE)}}
        Private Shared ReadOnly BOOK_TYPES As String(,) = {{General.ORDER_TYPE_LIMIT, "5"}, {General.ORDER_TYPE_RL, "5"}, {General.ORDER_TYPE_MKT, "2"}, {General.ORDER_TYPE_SL, "3"}, {General.ORDER_TYPE_OCO, "4"},
                                                             {General.ORDER_TYPE_RollOver, "6"}, {General.ORDER_TYPE_STOPLOSS_CONV, "7"}, {General.ORDER_TYPE_STOPLOSS_NONCONV, "8"}}

        ''' <summary>The id the server takes for a retention ("EOSESS" is 12); an unknown name is sent as it is.</summary>
        Public Shared Function GetRetentionTypeId(ByVal pstrRetention As String) As String
            Return Lookup(RETENTION_TYPES, pstrRetention, 0)
        End Function

        Public Shared Function GetRetentionTypeString(ByVal pstrRetentionId As String) As String
            Return Lookup(RETENTION_TYPES, pstrRetentionId, 1)
        End Function

        ''' <summary>
        ''' The id the server takes for a book type; a limit order is a regular lot (5), as the book
        ''' type of an order read back maps 5 to Limit. An unknown name is sent as it is.
        ''' </summary>
        Public Shared Function GetBookTypeId(ByVal pstrBookType As String) As String
            Return Lookup(BOOK_TYPES, pstrBookType, 0)
        End Function

        Public Shared Function GetBookTypeString(ByVal pstrBookTypeId As String) As String
            Return Lookup(BOOK_TYPES, pstrBookTypeId, 1)
        End Function

        Private Shared Function Lookup(ByVal pstrPairs As String(,), ByVal pstrValue As String, ByVal pintFrom As Integer) As String
            If pstrValue Is Nothing Then Return ""
            For lintRow As Integer = 0 To pstrPairs.GetUpperBound(0)
                If String.Equals(pstrPairs(lintRow, pintFrom), pstrValue.Trim, StringComparison.OrdinalIgnoreCase) Then Return pstrPairs(lintRow, 1 - pintFrom)
            Next
            Return pstrValue.Trim
        End Function

        ''' <summary>
        ''' "" when the disclosed quantity is at most the quantity and at least a tenth of it, else why not.
        ''' </summary>
        Public Shared Function ValidateDQ(ByVal plngQuantity As Long, ByVal plngDisclosedQuantity As Long) As String
            If plngDisclosedQuantity < 0 Then Return "Disclosed Quantity cannot be negative"
            If plngDisclosedQuantity > plngQuantity Then Return "Disclosed Quantity cannot be more than Quantity"
            If plngDisclosedQuantity > 0 AndAlso plngDisclosedQuantity * 10 < plngQuantity Then Return "Disclosed Quantity should be at least 10% of Quantity"
            Return ""
        End Function
    End Class
End Namespace
