' Validates a repo order and submits it from an order entry screen, building on OrderInfo.
' SaveOrder runs a small state machine held in mintOrderEntryState. State 1 runs ValidateOrder,
' which uses the shared ValidateAmount and ValidateRate, and then moves to 2. State 2 checks the
' transaction password and sends the order, after which the state becomes 3. The order goes out
' either as one socket message built by SetValuesForOrderDtls, or as matching name and value
' arrays from GetNames and GetValues posted over HTTP; the HTTP reply comes back later in
' OrderResponseArrived. The local acknowledgement and any non-success reply both reach the screen
' through the OrderSent event, with 1 for buy and 2 for anything else.
Imports System.Text
Imports HTTPRequestHelper.HTTPHelper
Imports Constants
Imports Utilities
Imports Infrastructure
Imports Constants.UserBean
Imports RecordSplitter.RecordHelper
Imports Constants.OrderConstants
Imports Constants.General
Namespace OrderEntry
''' <summary>The modes and states of an order entry screen, as the order's Mode and OrderEntryState hold them.</summary>
Public Class OrderEntryParameters
    ''' <summary>A new order (from the market watch or explorer) is mode 1; an edit from the order book is mode 2.</summary>
    Public Enum enumMode
        EXPLORER_Mode = 1
        BOOK_Mode = 2
    End Enum

    ''' <summary>
    ''' Only the sent state has a name here; SaveOrder also uses the raw values 1 (not yet
    ''' validated) and 2 (validated, waiting to send) in mintOrderEntryState.
    ''' </summary>
    Public Enum enumOrderEntryState
        OrderSent = 3
    End Enum
End Class

''' <summary>
''' A repo order whose send flow depends on the order of calls: ValidateOrder's result, the entry
''' state and the Mode inherited from OrderInfo decide together whether SaveOrder validates, sends
''' or does nothing.
''' </summary>
Public Class RepoOrderEntry
    Inherits OrderInfo

    ''' <summary>
    ''' The fields a validation names by its property id (Constants.UserBean.Keys), so that the
    ''' screen can focus the control of each.
    ''' </summary>
    Public Enum FieldPosition
        ''' <summary>
        ''' The last three members have no explicit values, so the language numbers them upward from
        ''' Quantity's value: CustodianCode is f_Volume + 1, ClientType + 2 and OrderType + 3.
        ''' </summary>
        ContractSelector = Constants.UserBean.Keys.f_Symbol
        SubUserId = Constants.UserBean.Keys.f_BackOfficeId
        Price = Constants.UserBean.Keys.f_Price
        Quantity = Constants.UserBean.Keys.f_Volume
        CustodianCode
        ClientType
        OrderType
    End Enum

#Region "Private Attributes"
    ''' <summary>
    ''' Backing field for RepoContract; GetValues and SetValuesForOrderDtls read the contract's Id
    ''' and Token from it.
    ''' </summary>
    Private mobjRepoContract As Utilities.BSEREPOContract
#End Region

#Region "Public Properties"
    Public Property ClientType As String

    Public Property ProClientIndicator As Boolean

    Public Property Value As Decimal

    ''' <summary>
    ''' Setting a contract also copies its Symbol and ExpiryDate into Symbol and MaturityDate;
    ''' setting Nothing clears the contract but leaves the earlier Symbol and MaturityDate in place.
    ''' </summary>
    Public Property RepoContract() As Utilities.BSEREPOContract
        Get
            Return mobjRepoContract
        End Get
        Set(ByVal value As Utilities.BSEREPOContract)
            mobjRepoContract = value
            If mobjRepoContract IsNot Nothing Then
                Symbol = mobjRepoContract.Symbol
                MaturityDate = mobjRepoContract.ExpiryDate
            End If
        End Set
    End Property

    Public Property CustodianCode As String

    Public Property DisplayMaturityDate As String

    Public Property Symbol As String

    Public Property MaturityDate As String

    Public Property SecurityType As String

    Public Property SettlementType As String

    Public Property RepoType As String

    Public Property RepoTenure As String

    ''' <summary>
    ''' Callers pass the integer 1 for buy and 2 otherwise; because the parameter is declared
    ''' String, the language converts these to "1" and "2" for handlers.
    ''' </summary>
    Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    ''' <summary>
    ''' GetNames and GetValues size their arrays as NO_OF_PARAMETERS + 2, which gives indices 0 to
    ''' 43; index 41 itself holds the open/close (rollover) slot, and any index neither method
    ''' assigns stays Nothing.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 41

    ''' <summary>
    ''' Starts at 1 so the first SaveOrder call validates; SaveOrder raises it to 2 and then to 3,
    ''' and nothing in this class sets it back to 1.
    ''' </summary>
    Private mintOrderEntryState As Integer = 1

    ''' <summary>
    ''' Created in the constructor and passed as the completion callback on every HTTP send, so
    ''' replies come back through OrderResponseArrived.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

    ''' <summary>
    ''' When set, GetValues puts "R" in slot 41 and SetValuesForOrderDtls writes an "R" field into
    ''' the socket message.
    ''' </summary>
    Private mbRollOver As Boolean = False

    Public ReadOnly Property OrderEntryState() As Integer
        Get
            Return mintOrderEntryState
        End Get
    End Property

    Public Property IsRollOver() As Boolean
        Get
            Return mbRollOver
        End Get
        Set(ByVal value As Boolean)
            mbRollOver = value
        End Set
    End Property
#End Region

#Region "Constants"
    ''' <summary>
    ''' Fixed-width header fields of the socket message; they are joined with no separators, so
    ''' changing the length of any one shifts every field after it.
    ''' </summary>
    Private mstrMsgCode As String = "          "
    Private mstrTblName As String = "Orders                        "
    ''' <summary>
    ''' The add and edit transaction codes; SetValuesForOrderDtls also writes the same codes,
    ''' unpadded, into the pipe-delimited body.
    ''' </summary>
    Private mstrAddOrdercd As String = "2000      "
    Private mstrEditOrdercd As String = "2040      "
    Private mstrDirection As String = "1"
    Private mstrIntToken As String = "0         "
    Private mstrISINNo As String = "                              "
    Private mstrSeries As String = "  "
    Private mstrMsgType As String = " "
    Private mstrFiller As String = "  "
    Private mstrToken2 As String = "0         "
    Private mstrMsgOrgTime As String = "0         "
    Private mstrPurpose As String = "P"
#End Region


#Region "Constructor"

    ''' <summary>
    ''' Binds the HTTP callback to this instance, so a reply updates and raises events on the same
    ''' order object that sent it.
    ''' </summary>
    Public Sub New()
        mobjMessageArrivedDelegate = Nothing
        mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)
    End Sub


#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Normally called twice. The first call, in state 1, validates and moves to state 2, then
    ''' returns True without sending if an order key, CONTROL_ON_ORDER_ENTRY or UsedForBulkOrders is
    ''' set; otherwise it continues and sends in the same call. It returns False on a validation
    ''' failure (filling the message and property id) or a failed password check, and True once the
    ''' HTTP request has been posted.
    ''' </summary>
    Public Function SaveOrder(Optional ByRef pstrReturnMessage As String = "", Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False _
                              , Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblnCheckProtPer As Boolean = True, Optional ByVal pblnAutoQuoteOrder As Boolean = False) As Boolean
        Dim lblnValidate As Boolean
        Dim lstrReturnMessage As String = Nothing
        Dim lblnSocketSuccess As Boolean = False

        ' An auto-quote order skips ValidateOrder by starting in state 2. The add path does not
        ' advance it to 3, so repeated auto-quote calls send again each time.
        If pblnAutoQuoteOrder = True Then
            Me.mintOrderEntryState = 2
        End If

        If mintOrderEntryState = 1 Then
            lblnValidate = ValidateOrder(lstrReturnMessage, pintPropertyId, pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, pblnCheckProtPer)
            If lblnValidate = False Then
                pstrReturnMessage = lstrReturnMessage
                Return False
            End If
            If pblnAutoQuoteOrder = False Then
                Me.mintOrderEntryState = 2
                ' Returning here defers the send to a later SaveOrder call, which finds state 2
                ' and skips validation.
                If modMDI.gstrOrderKey2 <> "" OrElse DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY OrElse UsedForBulkOrders Then
                    Return True
                End If
            End If
        End If

        ' Runs on every call that reaches this point, including calls in state 3. If it fails
        ' right after validation, the state is already 2, so the next call goes straight to
        ' sending.
        If ValidateTransactionPwd() = False Then Return False


        ' Only state 2 sends. In state 3 (already sent) nothing matches, and the method ends with
        ' False because lblnValidate was never set on that call.
        If Me.mintOrderEntryState = 2 AndAlso (Mode = 1 OrElse Mode = 2) Then

            If Me.Mode = 1 Then
                ' That is Add Mode
                ' Checking if Socket exists
                If Not modMDI.gobjInteractiveSocket Is Nothing AndAlso modMDI.gblnOrdOverTCP AndAlso modMDI.gobjInteractiveSocket.ConnectedToServer Then
                    'Check if the order is for Interactive or CO
                    If (Me.ExchangeID = Constants.General.EX_ZALVITRO_VALUE) Then
                        ' The socket path is used only for the ZALVITRO exchange id. On success
                        ' the HTTP block below is skipped.
                        lblnSocketSuccess = SetValuesForOrderDtls()
                        If (pblnAutoQuoteOrder = False) Then
                            ' Set even when the socket send returned False; in that case the HTTP
                            ' fallback below also sets state 3.
                            Me.mintOrderEntryState = 3
                        End If
                    End If
                End If
                ' HTTP is used when the socket is absent, disabled or disconnected, when the
                ' exchange is not ZALVITRO, or when SetValuesForOrderDtls fails; the reply arrives
                ' later through OrderResponseArrived.
                If lblnSocketSuccess = False Then
                    ' The same names and values go either to the interactive server or to the
                    ' regular server, depending on a global switch.
                    If modMDI.gblnSendOrderOverInteractiveIP Then
                        modMDI.GetDataFromInteractiveServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                    Else
                        modMDI.GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                    End If
                End If
            ElseIf Me.Mode = 2 Then
                ' Edit Mode
                ' Checking if Socket exists
                If Not modMDI.gobjInteractiveSocket Is Nothing AndAlso modMDI.gblnOrdOverTCP AndAlso modMDI.gobjInteractiveSocket.ConnectedToServer Then
                    'Check if the order is for Interactive or CO
                    If (Me.ExchangeID = Constants.General.EX_ZALVITRO_VALUE) Then
                        ' In edit mode the state moves to 3 after a socket attempt whatever
                        ' pblnAutoQuoteOrder is, unlike the add branch.
                        lblnSocketSuccess = SetValuesForOrderDtls()
                        Me.mintOrderEntryState = 3
                    End If
                End If
                If lblnSocketSuccess = False Then
                    If modMDI.gblnSendOrderOverInteractiveIP Then
                        modMDI.GetDataFromInteractiveServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                    Else
                        modMDI.GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                    End If
                End If
            ElseIf Me.Mode = 3 Then
                Return True
            End If

            ' Reached only on the HTTP path; the acknowledgement is raised at once, before the
            ' server reply arrives in OrderResponseArrived.
            If lblnSocketSuccess = False Then
                If (Me.Mode = 1 OrElse Me.Mode = 3) OrElse (Me.Mode = 2) Then
                    If modMDI.gblnShowOrderSent = True Then
                        ' Only a trimmed, case-insensitive "BUY" gives 1; "SELL", a blank value or
                        ' anything else gives 2.
                        Select Case BuySellIndicator.Trim().ToUpper
                            Case "BUY"
                                RaiseEvent OrderSent(GetFakeMessage(), 1)
                            Case Else
                                RaiseEvent OrderSent(GetFakeMessage(), 2)
                        End Select
                    End If
                    If pblnAutoQuoteOrder = False Then
                        Me.mintOrderEntryState = 3
                    End If

                    ' True here means only that the request was posted; a rejection shows up later
                    ' as an OrderSent event from OrderResponseArrived.
                    Return True

                End If
            End If

        End If
        ' Reached after a successful socket send (True), in state 3 (False), or when validation
        ' passed but Mode is neither 1 nor 2, which returns True without sending.
        Return lblnValidate OrElse lblnSocketSuccess

    End Function

    ''' <summary>
    ''' Checks run in a fixed order and the first failure wins: exchange, repo contract lookup,
    ''' amount, rate, back office id, then the self-order rule. Each failure sets pstrError and
    ''' pintPropertyId to a Keys id so the screen can focus that field. An exception is logged and
    ''' returns False with pstrError left as it was.
    ''' </summary>
    Public Function ValidateOrder(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False _
                                  , Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean

        Dim lobjContract As Utilities.ContractBase = Nothing
        ' These lookups run before the Try block, so an exception from them goes to the caller
        ' instead of being logged here.
        Dim lintExchangeId As Integer = modMDI.gobjUtilityEMS.GetExchangeId(Exchange)
        Dim lintMarketId As Integer = modMDI.gobjUtilityEMS.GetMarketId(Market)
        Dim strResult As String ' Validation Message
        Try
            If Exchange = "" Then
                strResult = "Please select a valid Exchange"
                pstrError = strResult
                pintPropertyId = Constants.UserBean.Keys.f_Exchange
                Return False
            End If

            ' The contract must exist only in the repo market; orders in other markets skip the
            ' lookup.
            If lintMarketId = Constants.General.MKT_REPO_VALUE Then
                lobjContract = modMDI.gobjUtilityScript.GetRepoScript(lintExchangeId, lintMarketId, SecurityType, Symbol, SettlementType, RepoType, RepoTenure, MaturityDate)
                If lobjContract Is Nothing Then
                    strResult = "Contract not found"
                    pstrError = strResult
                    pintPropertyId = Constants.UserBean.Keys.f_Symbol
                    Logger.WriteLog("Error :" & strResult)
                    Logger.WriteLog("Exchange : -" & lintExchangeId)
                    Logger.WriteLog("Market : -" & Me.MarketID)
                    Logger.WriteLog("Symbol : -" & Me.Symbol)
                    Logger.WriteLog("SecurityType : -" & Me.SecurityType)
                    Logger.WriteLog("MaturityDate : -" & Me.MaturityDate)
                    Logger.WriteLog("SettlementType : -" & Me.SettlementType)
                    Logger.WriteLog("RepoType  : -" & Me.RepoType)
                    Return False
                End If
            End If

            ' Volume must be a whole number from 1 to 9999999999: "500" passes, "12.0" fails on
            ' the decimal point and "0" fails the range.
            strResult = ValidateAmount(Me.Volume, 9999999999, 1, 0, False)
            If strResult.Trim.ToUpper <> "Success".ToUpper Then
                pstrError = "Amount : " & strResult
                pintPropertyId = Constants.UserBean.Keys.f_Volume
                Return False
            End If

            ' Price may be blank (nullable); otherwise it must be above 0 and at most 100 with at
            ' most two significant decimals, so "7.250" passes and "7.255" and "0" fail.
            strResult = ValidateRate(Me.Price, 100, 0, 2, True)
            If strResult.Trim.ToUpper <> "Success".ToUpper Then
                pstrError = strResult
                pintPropertyId = Constants.UserBean.Keys.f_Price
                Return False
            End If

            If BackOfficeId.Trim.Length = 0 Then
                strResult = "Please enter a BackOfficeId"
                pstrError = strResult
                pintPropertyId = Constants.UserBean.Keys.f_BackOfficeId
                Return False
            End If

            ' Rejects an order whose back office id matches the logged-in user's login id
            ' (compared trimmed and case-insensitively), but only when the global switch is on and
            ' the order is not marked pro client.
            If modMDI.gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso modMDI.gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = BackOfficeId.Trim.ToUpper AndAlso ProClientIndicator = False Then
                strResult = "Order entry for self not allowed."
                pstrError = strResult
                pintPropertyId = Constants.UserBean.Keys.f_BackOfficeId
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in Repo Validate Order." & ex.Message.ToString)
            Logger.WriteLog("Error in Repo Validate Order." & ex.StackTrace.ToString)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Returns "Success" or the first failing message. A blank value fails unless it is nullable,
    ''' and a blank nullable value skips the later checks. Any "." is rejected, even in "5.0". The
    ''' value is then converted to Int64 and checked against an inclusive min..max range.
    ''' </summary>
    Public Shared Function ValidateAmount(ByVal pstrValue As String, ByVal plngMaxValue As Long, ByVal plngMinValue As Long, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
        Dim strMessage As String
        Dim lngValue As Long
        strMessage = "Success"
        pstrValue = pstrValue.Trim
        If pstrValue.Length = 0 Then
            If pblnNullable = False Then
                strMessage = "Amount Cannot be blank."
            End If
        End If
        If strMessage.Trim.ToUpper = "Success".Trim.ToUpper AndAlso pstrValue.Trim.Length > 0 Then
            If Not IsNumeric(pstrValue) Then
                strMessage = "Please enter a valid numeric value."
            ElseIf pstrValue.IndexOf(".") >= 0 Then
                strMessage = "Cannot have Decimal Digits."
            End If
        End If
        If strMessage.Trim.ToUpper = "Success".Trim.ToUpper And pstrValue.Trim.Length > 0 Then
            lngValue = Convert.ToInt64(pstrValue)
            If lngValue < plngMinValue OrElse lngValue > plngMaxValue Then
                strMessage = "Maximum Amount Should be greater than or equal " & plngMinValue
            End If
        End If
        Return strMessage
    End Function

    ''' <summary>
    ''' Returns "Success" or the first failing message. Trailing zeros in the fraction are ignored
    ''' when decimals are counted, and the range excludes the minimum but includes the maximum.
    ''' </summary>
    Public Shared Function ValidateRate(ByVal pstrValue As String, ByVal pdblMaxValue As Double, ByVal pdblMinValue As Double, ByVal pintNumberOfDecimals As Integer, Optional ByVal pblnNullable As Boolean = False) As String
        Dim dblValue As String
        Dim strMessage As String
        Dim strValue As String
        Dim intCounter As Integer
        Dim strFinalValue As String

        strMessage = "Success"
        pstrValue = pstrValue.Trim

        If pstrValue.Length = 0 Then
            If pblnNullable = False Then
                strMessage = "Rate cannot be blank."
            End If
        End If
        If strMessage.Trim.ToUpper = "Success".Trim.ToUpper AndAlso pstrValue.Trim.Length > 0 Then
            If Not IsNumeric(pstrValue) Then
                strMessage = "Please enter a valid numeric value."
            ElseIf pstrValue.IndexOf(".") >= 0 Then
                ' Example: "3.1400" gives the fraction "1400"; the loop drops the zeros from the
                ' right to leave "14", so two decimals are counted.
                strValue = pstrValue.Substring(pstrValue.IndexOf(".") + 1)
                strFinalValue = strValue
                For intCounter = strValue.Trim.Length - 1 To 0 Step -1
                    If strValue.Substring(intCounter, 1) = "0" Then
                        strFinalValue = strFinalValue.Substring(0, intCounter)
                    Else
                        Exit For
                    End If
                Next
                If strFinalValue.Length > pintNumberOfDecimals Then
                    strMessage = "Number of maximum decimal digits cannot exceed " & pintNumberOfDecimals
                End If
            End If
        End If
        If strMessage.Trim.ToUpper = "Success".Trim.ToUpper AndAlso pstrValue.Trim.Length > 0 Then
            dblValue = Convert.ToDouble(pstrValue)
            ' With min 0 and max 100, "0" fails and "100" passes.
            If dblValue <= pdblMinValue OrElse dblValue > pdblMaxValue Then
                strMessage = "Rate Must be less than " & pdblMaxValue & " and greater than " & pdblMinValue
            End If
        End If
        Return strMessage
    End Function

    ''' <summary>
    ''' Gives the parameter names sent over HTTP. Each index must match the same index in GetValues,
    ''' because the server pairs them by position. Edit mode adds the identifiers of the existing
    ''' order; add mode leaves those names empty except the order number.
    ''' </summary>
    Public Function GetNames() As String()
        Dim lstrNames(NO_OF_PARAMETERS + 2) As String

        lstrNames(0) = OrderBean.f_Token

        lstrNames(37) = OrderBean.f_ZalvitroToken
        lstrNames(2) = OrderBean.f_Destination
        lstrNames(3) = OrderBean.f_Market
        lstrNames(5) = OrderBean.f_Symbol
        lstrNames(34) = OrderBean.f_Series
        ' Repo fields travel under these derivative names: GetValues puts RepoType under
        ' InstrumentType, MaturityDate under ExpiryDate, RepoTenure under StrikePrice,
        ' SettlementType under OptionType and SecurityType under Series.
        lstrNames(4) = OrderBean.f_InstrumentType
        lstrNames(6) = OrderBean.f_ExpiryDate
        lstrNames(7) = OrderBean.f_StrikePrice
        lstrNames(8) = OrderBean.f_OptionType
        lstrNames(9) = OrderBean.f_Volume
        lstrNames(10) = OrderBean.f_Price
        lstrNames(14) = OrderBean.f_BuySellIndicator
        lstrNames(17) = Constants.UserBean.f_BackOfficeId
        lstrNames(33) = OrderBean.f_Reason

        lstrNames(18) = Constants.OrderConstants.PARAMORDERGTC

        lstrNames(20) = OrderBean.f_ProClientIndicator
        lstrNames(21) = OrderBean.f_Settlor
        lstrNames(28) = OrderBean.f_IntuitionalClient
        lstrNames(27) = OrderBean.f_Field1
        ' Only an edit sends the transaction code, order id, row state, source and the user's id
        ' and login id.
        If Mode = 2 Then
            lstrNames(22) = OrderBean.f_TransactionCode
            lstrNames(23) = OrderBean.f_Id
            lstrNames(24) = OrderBean.f_OrderNumber
            lstrNames(26) = OrderBean.f_RowState
            lstrNames(25) = OrderBean.f_Source
            lstrNames(29) = OrderBean.f_Settlor
            lstrNames(15) = Constants.UserBean.f_Id
            lstrNames(16) = Constants.UserBean.f_LoginId
        Else
            lstrNames(22) = ""
            lstrNames(23) = ""
            lstrNames(24) = OrderBean.f_OrderNumber
            lstrNames(26) = ""
            lstrNames(25) = ""
            lstrNames(29) = ""
            lstrNames(15) = ""
            lstrNames(16) = ""
        End If
        lstrNames(35) = OrderBean.f_ApproverRemarks
        lstrNames(36) = OrderBean.f_SolicitorPeriod

        ' Slot 41 carries the rollover flag, which GetValues fills with "R" or "".
        lstrNames(NO_OF_PARAMETERS) = OrderBean.f_OpenClose

        GetNames = lstrNames
    End Function

    ''' <summary>
    ''' Fills values at the same indices as GetNames. The repo fields go into the derivative-named
    ''' slots, and ClientType decides the pro/client fields.
    ''' </summary>
    Public Function GetValues() As String()
        Dim lstrValues(NO_OF_PARAMETERS + 2) As String

        ' Without a contract, the token slots 0 and 37 stay Nothing.
        If Me.RepoContract IsNot Nothing Then
            lstrValues(0) = Me.RepoContract.Id
            lstrValues(37) = Me.RepoContract.Token
        End If
        lstrValues(2) = ExchangeID
        lstrValues(3) = MarketID
        lstrValues(5) = Symbol
        lstrValues(34) = SecurityType
        lstrValues(4) = RepoType
        lstrValues(6) = MaturityDate
        lstrValues(7) = RepoTenure
        lstrValues(8) = SettlementType
        lstrValues(9) = Volume
        lstrValues(10) = Price

        ' BUY is matched in any case, but SELL only in the exact case of Constants.General.SELL;
        ' any other value leaves slot 14 unset.
        If BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
            lstrValues(14) = Constants.General.BUY_VALUE
        ElseIf BuySellIndicator = Constants.General.SELL Then
            lstrValues(14) = Constants.General.SELL_VALUE
        End If

        lstrValues(17) = BackOfficeId

        ' ClientType "OWN" is sent as pro ("2") with back office "BROKER" and institution field
        ' "PRO"; every other type is sent as client ("1") with its own ClientType. This method
        ' does not read ProClientIndicator.
        If Me.ClientType = "OWN" Then
            lstrValues(20) = "2"
            lstrValues(17) = "BROKER"
            lstrValues(28) = "PRO"
        Else
            lstrValues(20) = "1"
            lstrValues(28) = ClientType
        End If


        lstrValues(21) = CustodianCode
        ' Edits clear the reason slot and send the existing order's identifiers so the server can
        ' find the order to modify.
        If Mode = 2 Then
            lstrValues(33) = ""
            lstrValues(22) = TransactionCode
            lstrValues(23) = OrderId
            lstrValues(24) = OrderNumber
            lstrValues(25) = Source
            lstrValues(26) = RowState
            lstrValues(29) = ""

            lstrValues(15) = UserId
            lstrValues(16) = LoginId
        Else
            lstrValues(22) = ""
            lstrValues(23) = ""
            ' In add mode an order number already set on the object is still sent; a blank or
            ' Nothing number becomes "".
            If OrderNumber = "" OrElse String.IsNullOrEmpty(OrderNumber) = True Then
                lstrValues(24) = ""
            Else
                lstrValues(24) = OrderNumber
            End If

            lstrValues(25) = ""
            lstrValues(26) = ""
            lstrValues(15) = ""
            lstrValues(16) = ""
        End If

        ' ExcelFlag is sent in the slot named ApproverRemarks.
        lstrValues(35) = ExcelFlag
        lstrValues(36) = ""        'SolicitorPeriod
        If IsRollOver Then
            lstrValues(NO_OF_PARAMETERS) = "R"
        Else
            lstrValues(NO_OF_PARAMETERS) = ""
        End If

        GetValues = lstrValues
    End Function


    ''' <summary>
    ''' Builds the local acknowledgement shown before the server answers. For example, Mode 1 gives
    ''' Exchange followed by " :  Order Submitted ". A mode other than 1 or 2 gives only the
    ''' exchange and " : ".
    ''' </summary>
    Public Function GetFakeMessage() As String
        Dim lstrResponse As New StringBuilder

        lstrResponse.Append(Exchange)
        lstrResponse.Append(" : ")
        If Mode = 1 Then
            lstrResponse.Append(" Order Submitted ")
        ElseIf Mode = 2 Then
            lstrResponse.Append(" Order Submitted For Modification ")
        End If

        GetFakeMessage = lstrResponse.ToString
    End Function

    ''' <summary>
    ''' Handles the HTTP reply. Field (0,0) is the status and field (0,1) the message. Only a
    ''' non-success status raises OrderSent, with 1 when the message contains "BUY" and 2 otherwise.
    ''' A successful reply raises nothing, and the entry state is not changed here.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
        If lobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            If lobjRecordHelper.getField(0, 1).Trim().ToUpper().IndexOf("BUY") >= 0 Then
                RaiseEvent OrderSent(lobjRecordHelper.getField(0, 1), 1)
            Else
                RaiseEvent OrderSent(lobjRecordHelper.getField(0, 1), 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the socket message and sends it: a fixed-width header, a pipe-delimited body, and the
    ''' login key at the end. It returns True only after a send. If the socket is no longer
    ''' connected or an exception is thrown (for example, no RepoContract), it returns False, and
    ''' SaveOrder then falls back to HTTP.
    ''' </summary>
    Private Function SetValuesForOrderDtls() As Boolean
        Try
            Dim strValuesToBesent As StringBuilder = New StringBuilder
            Dim destToken As String = modMDI.gobjUtilityEMS.GetExchangeId(Me.Destination).Trim
            Dim exchToken As String = modMDI.gobjUtilityEMS.GetExchangeId(Me.Exchange).Trim
            Dim mktToken As String = modMDI.gobjUtilityEMS.GetMarketId(Me.Market).Trim
            Dim strPriceUnit As String = "0"
            ' The header has no separators, so each field relies on its constant's width or the
            ' width passed to appendBlankSpaces; SecurityType, mktToken, strPriceUnit and the
            ' tokens are appended as they are.
            strValuesToBesent.Append(mstrMsgCode)
            strValuesToBesent.Append(mstrTblName)
            If Me.Mode = 2 Then
                strValuesToBesent.Append(mstrEditOrdercd)
            Else
                strValuesToBesent.Append(mstrAddOrdercd)
            End If
            strValuesToBesent.Append(mstrDirection)
            strValuesToBesent.Append(modMDI.appendBlankSpaces(Me.RepoContract.Id, 10))
            strValuesToBesent.Append(mstrISINNo)
            strValuesToBesent.Append(modMDI.appendBlankSpaces(RepoType.Trim, 10))
            strValuesToBesent.Append(modMDI.appendBlankSpaces(Symbol.Trim, 20))
            strValuesToBesent.Append(SecurityType)
            Dim strMaturityDate As String
            If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                strMaturityDate = MaturityDate
                strValuesToBesent.Append(modMDI.appendBlankSpaces(strMaturityDate, 10))
            Else
                strMaturityDate = MaturityDate
                strValuesToBesent.Append(modMDI.appendBlankSpaces(strMaturityDate, 10))
            End If
            strValuesToBesent.Append(modMDI.appendBlankSpaces(RepoTenure, 20))

            strValuesToBesent.Append(modMDI.appendBlankSpaces(SettlementType.Trim, 10))
            strValuesToBesent.Append(mstrMsgType)
            strValuesToBesent.Append(mktToken)

            strValuesToBesent.Append(strPriceUnit)

            strValuesToBesent.Append(mstrFiller)
            ' The first of these two fields is the destination token for adds and the order's
            ' Source for edits; the second is always the destination token.
            If Me.Mode = 1 Then
                strValuesToBesent.Append(destToken)
            Else
                strValuesToBesent.Append(Me.Source.Trim)
            End If
            strValuesToBesent.Append(destToken)
            strValuesToBesent.Append(modMDI.appendBlankSpaces(Me.RepoContract.Id, 10))
            strValuesToBesent.Append(mstrToken2)
            strValuesToBesent.Append(mstrMsgOrgTime)
            strValuesToBesent.Append(mstrPurpose)
            ' The body starts here: the existing OrderId for an edit and an empty field for an
            ' add, followed by pipe-delimited fields whose positions must not shift.
            If Me.Mode = 2 Then
                strValuesToBesent.Append(Me.OrderId & "|")
            Else
                strValuesToBesent.Append("|")
            End If
            strValuesToBesent.Append("0|")   'MKTPriceInt
            strValuesToBesent.Append("0|")   'CountUpdate
            strValuesToBesent.Append("|")   'CurMktLimOrderNum
            If Me.Mode = 1 Then
                strValuesToBesent.Append("2000|")
            Else
                strValuesToBesent.Append("2040|")
            End If
            strValuesToBesent.Append("0|0|0|")

            ' The user field is "0" only for a pro-client add; edits and client orders send
            ' UserId.
            If Me.ProClientIndicator = True AndAlso Me.Mode = 1 Then
                strValuesToBesent.Append("0|")
            Else
                strValuesToBesent.Append(UserId & "|")
            End If
            strValuesToBesent.Append("S|")
            strValuesToBesent.Append("1|")
            If Me.Mode = 1 Then
                strValuesToBesent.Append("0|")
            Else
                strValuesToBesent.Append(Me.OrderNumber & "|")
            End If
            strValuesToBesent.Append(Me.OrderType & "|")

            If Me.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                strValuesToBesent.Append(Constants.General.BUY_VALUE & "|")
            Else
                strValuesToBesent.Append(Constants.General.SELL_VALUE & "|")
            End If

            strValuesToBesent.Append(Me.Volume & "|")
            strValuesToBesent.Append(Me.VolumeRemaining & "|")
            strValuesToBesent.Append(Me.DisclosedVolume & "|0|")   'Disc Vol Remaining
            strValuesToBesent.Append("0|0|")
            strValuesToBesent.Append(Me.Price & "|")

            ' A blank trigger price is sent as "0" so that the field is never empty.
            If Me.TriggerPrice.Length = 0 Then
                strValuesToBesent.Append("0|")
            Else
                strValuesToBesent.Append(Me.TriggerPrice & "|")
            End If

            strValuesToBesent.Append("0|")   'DiscQty
            strValuesToBesent.Append("0|0|0|")
            If Me.Mode = 2 Then
                strValuesToBesent.Append(Me.OrderRemarks & "|")
            Else
                strValuesToBesent.Append("0|")
            End If
            strValuesToBesent.Append("0|0|")
            ' The socket path decides on BROKER from ProClientIndicator, while GetValues decides
            ' it from ClientType "OWN"; both must agree for the two paths to send the same client.
            If Me.ProClientIndicator = True Then
                strValuesToBesent.Append("BROKER")
            Else
                strValuesToBesent.Append(Me.BackOfficeId)
            End If
            strValuesToBesent.Append("|0|")
            strValuesToBesent.Append("")
            strValuesToBesent.Append("|T|")
            strValuesToBesent.Append("0|0|||")
            strValuesToBesent.Append(getGTD() & "|")
            strValuesToBesent.Append(CustodianCode & "|")
            If Me.ProClientIndicator = True Then
                strValuesToBesent.Append("2|")
            Else
                strValuesToBesent.Append("1|")
            End If
            strValuesToBesent.Append("0|")
            ' Client category code: INSTITUTION gives 90, SPLCLI gives 40, and any other
            ' ClientType, including blank, gives 30.
            If ClientType = Constants.General.INSTITUTION Then
                strValuesToBesent.Append("90|")
            ElseIf ClientType = Constants.General.SPLCLI Then
                strValuesToBesent.Append("40|")
            Else
                strValuesToBesent.Append("30|")
            End If
            ' Both branches write four fields, so the rest of the message keeps its positions;
            ' with rollover the first of the four holds "R".
            If IsRollOver Then
                strValuesToBesent.Append("R|")
                strValuesToBesent.Append("||0|")
            Else
                strValuesToBesent.Append("|||0|")
            End If
            strValuesToBesent.Append(AdminUsId & "|")
            strValuesToBesent.Append("|")
            strValuesToBesent.Append("0|0|||0|0|")
            ' DateTime.Now is written with the default culture format of the current thread, so
            ' the text of this field depends on the machine's settings.
            strValuesToBesent.Append(modMDI.gobjUtilityLoginDetails.UserId & "|" & DateTime.Now() & "|||")
            strValuesToBesent.Append(Me.OrderType & "|")
            strValuesToBesent.Append("|")   'AlgoId
            strValuesToBesent.Append("|")
            strValuesToBesent.Append("|")   'Exchange Reference No.
            If Me.Mode = 2 Then
                strValuesToBesent.Append(Me.RowState & "|")
            Else
                strValuesToBesent.Append("0|")
            End If

            ' IOC flag: by default 1 when BookType is IOC. DGCX uses the opposite value, and ZALVITRO
            ' outside the currency market uses ImmediateOrCancel instead of BookType.
            Dim strBroker As String = "0"
            ' Example: with BookType equal to PARAMORDERIOC the flag starts as 1, becomes 0 for
            ' DGCX, and for ZALVITRO outside the currency market takes ImmediateOrCancel instead.
            If Me.BookType.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                strBroker = "1"
            End If
            If exchToken = Constants.General.EX_DGCX_VALUE Then
                If Me.BookType.Trim.ToUpper = Constants.OrderConstants.PARAMORDERIOC Then
                    strBroker = "0"
                Else
                    strBroker = "1"
                End If
            ElseIf exchToken = Constants.General.EX_ZALVITRO_VALUE AndAlso mktToken <> Constants.General.MKT_CURRENCY_VALUE Then
                If Me.ImmediateOrCancel = True Then
                    strBroker = "1"
                Else
                    strBroker = "0"
                End If
            End If
            strValuesToBesent.Append(strBroker & "|") ' BookType 1= IOC
            strValuesToBesent.Append("|")   'MinFillQty IOC
            strValuesToBesent.Append("N|")    'ReEnteryFlag for SPAN
            strValuesToBesent.Append("|")
            ' The last-traded price is the final pipe-ended field; the login key is appended after
            ' it with no trailing pipe.
            strValuesToBesent.Append(LTP & "|")
            strValuesToBesent.Append(modMDI.gobjUtilityLoginDetails.LoginKeyValue)

            ' The connection is checked again at send time, so a drop after SaveOrder's own check
            ' returns False and sends the order over HTTP instead.
            If Not modMDI.gobjInteractiveSocket Is Nothing AndAlso modMDI.gblnOrdOverTCP AndAlso modMDI.gobjInteractiveSocket.ConnectedToServer Then
                modMDI.gobjInteractiveSocket.send(strValuesToBesent.ToString, True)
                Logger.WriteLog("Order Sent Frm EXE : " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                strValuesToBesent.Length = 0
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            ' Any failure while the message is built or sent returns False, so the caller still
            ' posts the order over HTTP.
            Return False
        End Try
    End Function

    Private Function getGTD() As String
        Dim gstrGTD, gstrIOC As String
        If ExchangeID <> Constants.General.EX_NSE_VALUE Then
            gstrIOC = OrderRetentionStatus
        End If

        If ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
            gstrIOC = 0
            gstrGTD = 0
            If BookType.Trim.ToUpper = Constants.General.GOOD_TILL_DAYS.ToUpper Then
                gstrIOC = BookType.Trim
                gstrGTD = 0
            ElseIf BookType.Trim.ToUpper = Constants.General.GOOD_FOR_A_DAY.ToUpper Then
                gstrIOC = BookType.Trim
                gstrGTD = "0"
            ElseIf BookType.Trim.ToUpper = Constants.General.EOSESS.ToUpper Then
                gstrIOC = "1"
                gstrGTD = "0"
            End If
        End If

        Return ""
    End Function
#End Region


End Class
End Namespace
