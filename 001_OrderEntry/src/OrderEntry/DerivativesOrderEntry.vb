Imports Constants
Imports Infrastructure

''' <summary>How a derivatives order entry is made: Normal is a new order (Mode 1).</summary>
Public Enum EnumDerivativeOrderEntryMode
    Normal = 1
End Enum

Namespace OrderEntry

    ''' <summary>Number of decimals of a contract's prices, as its DecimalLocator gives it.</summary>
    Public Enum DecimalLocation
        One_Point = 1
        Two_Point = 2
        Three_Point = 3
        Four_Point = 4
    End Enum

    ''' <summary>
    ''' A derivatives order being entered: the order, its settings, its checks and its sending.
    ''' </summary>
    Public Class DerivativesOrderEntry
        Inherits DerivativesOrderInfo

        Public Enum MODES
            None = 0
            Add = 1
            Edit = 2
            Arbitrage = 3
        End Enum

        Public Enum CONTROL_MODE
            None = 0
        End Enum

        ''' <summary>Orders wait in state 2 for a second key (Ctrl) before they are sent.</summary>
        Public Shared CONTROL_ON_ORDER_ENTRY As Boolean

        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

        ''' <summary>The order settings of the order's exchange, market and side, by OrdSettingParamsCode.</summary>
        Public OrderPrefSettings() As String = Enumerable.Repeat("", 31).ToArray

        ''' <summary>1 needs validation, 2 is validated and waits to be sent, 3 is sent.</summary>
        Public Property OrderEntryState As Integer = CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired

        Public Property BusinessLogic As Utilities.BusinessLogic

        ''' <summary>The SLB action an order carries (Early Recall, Early Repay, Borrow or Lend RollOver), sent as its remarks.</summary>
        Public Property ErlyRecallRepay As String = ""

        Private ReadOnly mobjReplyDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

        Public Sub New()
            mobjReplyDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)
        End Sub

        Public Sub New(ByVal pobjOrderInfo As DerivativesOrderInfo)
            Me.New()
            CopyOrder(pobjOrderInfo, Me)
        End Sub

        ''' <summary>
        ''' Finds the contract of the exchange, market, symbol, instrument, expiry, strike and option
        ''' type and takes its token; with no contract known the token stays as it is (0 is refused).
        ''' </summary>
        Public Sub SetScriptInfoDetails()
            Dim lobjScript As Utilities.IScript = Nothing
            If ExchangeID > 0 AndAlso Symbol.Trim <> "" Then
                lobjScript = modMDI.gobjUtilityScript.GetScript(ExchangeID, MarketID, Symbol, InstrumentName, modMDI.gobjUtilityScript.GetLongExpiryDateForScript(ExchangeID, ExpiryDate, CStr(MarketID)), StrikePrice, OptionType)
            End If
            If TypeOf lobjScript Is Utilities.ContractBase Then ContractInfo = DirectCast(lobjScript, Utilities.ContractBase)
            If ContractInfo IsNot Nothing Then Token = ContractInfo.Token
        End Sub

        ''' <summary>The tick in rupees: the stored tick is scaled by 10^7 for currency and by 100 otherwise.</summary>
        Private Function TickSize() As Double
            If ContractInfo Is Nothing Then Return 0
            If MarketID = General.MKT_CURRENCY_VALUE Then Return ContractInfo.TickSize / 10000000.0
            If (ExchangeID = General.EX_ZALVITRO_VALUE OrElse ExchangeID = General.EX_NSE_VALUE) AndAlso MarketID = General.MKT_COMMODITIES_VALUE Then Return ContractInfo.TickSize / 10000.0
            Return ContractInfo.TickSize / 100.0
        End Function

        Public Function ValidateOrder(ByRef pstrMessage As String, ByRef pintPropertyId As Integer, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False,
                                      Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblnCheckProtPer As Boolean = True) As Boolean
            If ContractInfo Is Nothing OrElse Token <= 0 Then SetScriptInfoDetails()
            ' A currency quantity is in lots (the order window's "Lot"): any whole number, each worth the board lot at the price.
            Dim llngLot As Long = If(ContractInfo Is Nothing, 1, ContractInfo.BoardLotQuantity), lblnLots As Boolean = MarketID = General.MKT_CURRENCY_VALUE
            Return ValidateCommon(Me, Symbol, If(lblnLots, 1, llngLot), TickSize(), OrderPrefSettings, pstrMessage, pintPropertyId,
                                  pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, pblnCheckProtPer, If(lblnLots, llngLot, 1))
        End Function

        ''' <summary>
        ''' Codes 9 (quantity beyond the min or max), 10 (price beyond PROT %) and 90 (value beyond
        ''' the max) come back for the order entry to ask about; an auto quote order stays in state 2.
        ''' </summary>
        Public Function SaveOrder(ByVal pobjParent As Object, ByRef pstrMessage As String, ByRef pintErrorCode As Integer, ByVal pblnAllowQtyAboveMaxQty As Boolean,
                                  ByVal pblnAllowValueAboveMaxValue As Boolean, ByVal pblnCheckProtPer As Boolean, ByVal pblnAutoQuoteOrder As Boolean) As Boolean
            Dim lstrMessage As String = ""
            Dim lintCode As Integer = 0
            Dim lintState As Integer = If(pblnAutoQuoteOrder, CInt(CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation), OrderEntryState)
            Dim lblnSaved As Boolean = Send(Me, lintState, Function() ValidateOrder(lstrMessage, lintCode, pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, pblnCheckProtPer),
                                            CONTROL_ON_ORDER_ENTRY OrElse BuySellControl.CONTROL_ON_ORDER_ENTRY, AddressOf GetNames, AddressOf GetValues, mobjReplyDelegate, AddressOf RaiseOrderSent)
            OrderEntryState = If(pblnAutoQuoteOrder, CInt(CashOrderEntry.ORDER_ENTRY_STATE.SendForConfirmation), lintState)
            pstrMessage = lstrMessage
            pintErrorCode = lintCode
            Return lblnSaved
        End Function

        Public Function ValidateOrderForBrokerage(ByRef pstrMessage As String) As Boolean
            If Token <= 0 Then SetScriptInfoDetails()
            If Token <= 0 Then
                pstrMessage = "Please select a valid Contract"
            ElseIf Val(Volume) <= 0 Then
                pstrMessage = "Please enter a valid Quantity"
            Else
                Return True
            End If
            Return False
        End Function

        Public Function GetBrokerageDetails() As String
            Return CashOrderEntry.BrokerageDetails(Me, Symbol)
        End Function

        Public Function GetNames() As String()
            Dim lstrNames() As String = OrderNames(Mode)
            If ErlyRecallRepay <> "" Then lstrNames(35) = OrderBean.f_Remarks
            Return lstrNames
        End Function

        Public Function GetValues() As String()
            Dim lstrValues() As String = OrderValues(Me, Symbol, ProClientIndicator, ParticipantCode, ClientType)
            lstrValues(4) = InstrumentName
            lstrValues(6) = ExpiryDate
            lstrValues(7) = StrikePrice
            lstrValues(8) = OptionType
            lstrValues(enumOrderEntryControls.GoodTillDate) = GoodTillDate
            ' The order windows set a derivative's book type as OrderType (an id) and its validity as GoodTillCancel.
            lstrValues(enumOrderEntryControls.BookType) = OrderType
            lstrValues(enumOrderEntryControls.GoodTillDays) = CashOrderEntry.GetRetentionTypeId(GoodTillCancel)
            If ErlyRecallRepay <> "" Then lstrValues(35) = ErlyRecallRepay
            Return lstrValues
        End Function

        Private Sub OrderResponseArrived(ByVal pstrResponse As String)
            Reply(pstrResponse, AddressOf RaiseOrderSent)
        End Sub

        Private Sub RaiseOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
            RaiseEvent OrderSent(pstrMessage, pstrBuySellIndicator)
        End Sub
    End Class
End Namespace
