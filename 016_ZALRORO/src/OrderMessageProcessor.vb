' Turns one order record, given as a string array indexed by ORDER_VALUES, into a single readable
' status line. SetOrderMessage must run first: it parses and normalises the array into the private
' fields. GetMessage then reads only those fields, calling GetTransactionMsg for the action label,
' GetScriptDescription for the instrument text and DetermineDateBasedOnExchange for a good-till
' date. The instance keeps only the last order loaded, so each SetOrderMessage call replaces what
' the previous one stored. A transaction code without a label gives an empty message.
Imports System.Data.SqlClient
Imports Constants.DB
Imports Constants.Order
Imports Constants.StockConstants
Imports Constants.General
Imports Utilities.LocalDbUtilitySQL
Imports System.Text

Public Class OrderMessageProcessor

#Region "Constants"
    ''' <summary>
    ''' Maps transaction codes to names for GetTransactionMsg. Several members share one value: each
    ''' spread group, each two-legged group, and 2222 for both the trade confirmation and the
    ''' broadcast. Because of that, a numeric code cannot be turned back into a single member name.
    ''' </summary>
    Private Enum TRANSACTION_CODE
        ORDER_ENTRY_REQUEST = 2000
        ORDER_ENTRY_REJECTION = 2231
        ORDER_ENTRY_CONFIRMATION = 2073
        ORDER_PRICE_CONFIRMATION = 2012
        ORDER_MODIFICATION_REQUEST = 2040
        ORDER_MODIFICATION_REJECTION = 2042
        ORDER_MODIFICATION_CONFIRMATION = 2074
        ORDER_CANCELLATION_REQUEST = 2070
        ORDER_CANCELLATION_REJECTION = 2072
        ORDER_CANCELLATION_CONFIRMATION = 2075
        SPREAD_ORDER_ENTRY_REQUEST = 2101
        SPREAD_ORDER_ENTRY_REJECTION = 2101
        SPREAD_ORDER_ENTRY_CONFIRMATION = 2101
        SPREAD_ORDER_MODIFICATION_REQUEST = 2118
        SPREAD_ORDER_MODIFICATION_REJECTION = 2118
        SPREAD_ORDER_MODIFICATION_CONFIRMATION = 2118
        TWO_LEGGED_ORDER_ENTRY_REQUEST = 2102
        TWO_LEGGED_ORDER_ENTRY_REJECTION = 2102
        TWO_LEGGED_ORDER_ENTRY_CONFIRMATION = 2102
        SENT_TO_FREEZE = 2170
        TRADE_CONFIRMATION = 2222
        ON_STOP_NOTIFICATION = 2212
        MBP_BROADCAST = 2222
        USER_ALERT_MESSAGE = 63
        SYSTEM_ERROR = 9999
        SYSTEM_ERROR_MESSAGE_NO = 65535
    End Enum

    ''' <summary>
    ''' Only EQUITY and DERIVATIVE are compared in this class. Any segment other than EQUITY,
    ''' including 3 and 4, takes the derivative layout in GetScriptDescription.
    ''' </summary>
    Private Enum SEGMENT_ID
        EQUITY = 1
        DERIVATIVE = 2
        [FUTURE] = 3
        OPTIONS = 4
    End Enum

    Private Enum MESSAGE_TYPE
        INTERACTIVE = 1
        BROADCAST = 2
        ADMIN = 3
        ALERT = 4
        ALL_CLIENTS = -1
    End Enum

#End Region

#Region "Variables Definition"

    Private mintExchangeId As Integer
    Private mlngTransactionCode As Long
    Private mstrOrderNo As String
    Private mstrOrderTime As String
    Private mlngQuantity As Long
    Private mdblPrice As Double
    Private mlngDisclosedVolume As Long
    Private mlngGoodTillDate As Long
    Private mstrErrorMsg As String
    Private mstrAdminBackOfficeId As String
    Private mstrForLoginId As String
    Private mstrLoginId As String
    Private mintBuySell As Integer
    Private mintSegmentId As Integer
    Private mstrInstrumentType As String
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mlngExpiryDate As Long
    Private mstrOptionType As String
    Private mlngStrikePrice As Long
    Private mdblTriggerPrice As Double
    Private mstrReason As String = ""
    ''' <summary>
    ''' Indexed directly by the side value: 0 gives an empty string, 1 "Buy", 2 "Sell", 3 "BOUGHT"
    ''' and 4 "SOLD". A side outside 0 to 4 makes GetMessage throw IndexOutOfRangeException.
    ''' </summary>
    Private BuySell As String() = {"", "Buy", "Sell", "BOUGHT", "SOLD"}

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Builds the line from the fields set by SetOrderMessage. A fresh instance has transaction
    ''' code 0, which has no label, so calling this before SetOrderMessage returns "". Example, with
    ''' whatever GetExchangeString returns shown as X: code 2073, side 1, order "101", quantity 50
    ''' and price 12.5 give "X: Order Confirmation: Buy: X Ord No: 101 Time: ... Scrip: ... Qty: 50
    ''' at Price : 12.5 ". The optional parts and the user and reason suffix follow.
    ''' </summary>
    Public Function GetMessage() As String

        ' <Exchg> : <TRANSACTION DETAIL> : <BUY/SELL> : <Exchg> Ord No: <Order No> Time: <Time> Scrip: <Name> Qty: <Volume> at Price : <Price> 
        Dim strTransaction As String

        Dim sbOrderMessage As New StringBuilder

        strTransaction = GetTransactionMsg(mlngTransactionCode)
        ' Trim means a label made only of spaces also counts as none, so nothing is appended and
        ' the result is an empty string. Every mapped code gives non-empty text.
        If (strTransaction.Trim.Length > 0) Then
            sbOrderMessage.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            sbOrderMessage.Append(": ")
            sbOrderMessage.Append(GetTransactionMsg(mlngTransactionCode))
            sbOrderMessage.Append(": ")
            sbOrderMessage.Append(BuySell(mintBuySell))
            sbOrderMessage.Append(": ")
            sbOrderMessage.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            sbOrderMessage.Append(" Ord No: ")
            sbOrderMessage.Append(mstrOrderNo)
            sbOrderMessage.Append(" Time: ")
            sbOrderMessage.Append(mstrOrderTime)
            sbOrderMessage.Append(" Scrip: ")
            sbOrderMessage.Append(GetScriptDescription)
            sbOrderMessage.Append(" Qty: ")
            sbOrderMessage.Append(mlngQuantity)
            sbOrderMessage.Append(" at Price : ")
            ' Append(Double) writes the value in default numeric form, so a trailing zero is not
            ' padded: 12.50 appears as 12.5.
            sbOrderMessage.Append(mdblPrice)
            sbOrderMessage.Append(" ")

            ' A zero trigger price hides this part; SetOrderMessage stores zero when the field is
            ' empty.
            If (mdblTriggerPrice > 0.0) Then
                sbOrderMessage.Append(" Trg Price: ")
                sbOrderMessage.Append(mdblTriggerPrice)
            End If

            If (mlngDisclosedVolume > 0) Then
                sbOrderMessage.Append(" DQ: ")
                sbOrderMessage.Append(mlngDisclosedVolume)
            End If

            ' A good-till value of 1 always reads "Good For Day", whatever the segment. Larger
            ' values become a date only in the derivative segment; other segments show nothing.
            ' Example: segment 2 with value 3 gives " GTD: " followed by the server date plus two
            ' days.
            If (mlngGoodTillDate = 1) Then
                sbOrderMessage.Append(" Good For Day ")
            ElseIf (mintSegmentId = SEGMENT_ID.DERIVATIVE And mlngGoodTillDate > 0) Then     'then convert days to readble date
                sbOrderMessage.Append(" GTD: ")
                sbOrderMessage.Append(DetermineDateBasedOnExchange(mlngGoodTillDate))
            End If

            ' The error text is appended directly, with no separator before it.
            sbOrderMessage.Append(mstrErrorMsg)

            ' The "by" part appears only when a back-office id is present and differs from the
            ' login id.
            If mstrAdminBackOfficeId <> "" Then
                If mstrAdminBackOfficeId <> mstrLoginId Then
                    sbOrderMessage.Append(" by ")
                    sbOrderMessage.Append(mstrAdminBackOfficeId)
                    sbOrderMessage.Append(" ")
                End If
            End If

            ' SetOrderMessage fills both of these ids from the same USER_ID field, so the "for"
            ' and "Client" values are equal.
            sbOrderMessage.Append(" for ")
            sbOrderMessage.Append(mstrForLoginId)
            sbOrderMessage.Append(" Client ")
            sbOrderMessage.Append(mstrLoginId)
            sbOrderMessage.Append(" Reason : ")
            sbOrderMessage.Append(mstrReason)
        End If
        Return sbOrderMessage.ToString

    End Function

    ''' <summary>
    ''' Loads one order array into the fields that GetMessage uses. Some empty fields are
    ''' overwritten in the caller's own array before parsing: expiry becomes "-1", and strike,
    ''' trigger, disclosed quantity and good-till become "0". The caller therefore sees these
    ''' changes after the call. Nothing here catches exceptions, so non-numeric text in any parsed
    ''' field raises the parser's exception to the caller.
    ''' </summary>
    Public Sub SetOrderMessage(ByVal pstrOrderMsgArr As String())
        Dim lstrSegmentId As String

        mintBuySell = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.SIDE))
        mintExchangeId = CInt(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.EXCHANGE_ID)))

        'Instrument Related information
        lstrSegmentId = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.MARKET_ID))
        mintSegmentId = CInt(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.SEGMENT)))
        mstrInstrumentType = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.INSTRUMENT_TYPE))
        mstrSymbol = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.SYMBOL))
        mstrSeries = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.SERIES))

        ' An empty expiry becomes -1 so that Long.Parse succeeds. GetScriptDescription shows the
        ' expiry only when GetStringDate turns the value into non-empty text.
        If GetStringValue(pstrOrderMsgArr(ORDER_VALUES.EXPIRY_DATE)) = "" Then
            pstrOrderMsgArr(ORDER_VALUES.EXPIRY_DATE) = "-1"
        End If
        mlngExpiryDate = Long.Parse(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.EXPIRY_DATE)))

        mstrOptionType = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.OPTION_TYPE))

        If (GetStringValue(pstrOrderMsgArr(ORDER_VALUES.STRIKE_PRICE)) = "") Then
            pstrOrderMsgArr(ORDER_VALUES.STRIKE_PRICE) = "0"
        End If
        If (GetStringValue(pstrOrderMsgArr(ORDER_VALUES.STRIKE_PRICE)) = "") Then
            pstrOrderMsgArr(ORDER_VALUES.STRIKE_PRICE) = "0"
        End If
        mlngStrikePrice = Long.Parse(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.STRIKE_PRICE)))

        If (GetStringValue(pstrOrderMsgArr(ORDER_VALUES.TRIGGER_PRICE)) = "") Then
            pstrOrderMsgArr(ORDER_VALUES.TRIGGER_PRICE) = "0"
        End If

        ' Currency-market orders format the trigger price with four decimal places, all others
        ' with two.
        If lstrSegmentId = Constants.General.MKT_CURRENCY_VALUE Then
            mdblTriggerPrice = GetFormattedValue(pstrOrderMsgArr(ORDER_VALUES.TRIGGER_PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 4, "")
        Else
            mdblTriggerPrice = GetFormattedValue(pstrOrderMsgArr(ORDER_VALUES.TRIGGER_PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2, "")
        End If

        mstrAdminBackOfficeId = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.CLIENT_BACK_OFFICE_ID))
        mstrForLoginId = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.USER_ID))
        mstrLoginId = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.USER_ID))

        ' No default is written for the transaction code first, so an empty or non-numeric value
        ' makes CLng throw. The parsed code selects the label in GetMessage.
        mlngTransactionCode = CLng(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.TRANSACTION_CODE)))
        mstrOrderNo = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.ORDER_NUMBER))

        If (mintExchangeId = ZALVITRO) Then
            ' For ZALVITRO the trade date is numeric. EXPIRY_DATE_OFFSET is subtracted and 19800 (5 h
            ' 30 min if counted in seconds) is added before formatting. The raw field is parsed
            ' without GetStringValue, so an empty value throws FormatException. Other exchanges
            ' format the field unchanged.
            mstrOrderTime = GetFormattedValue(Long.Parse(pstrOrderMsgArr(ORDER_VALUES.TRADE_DATE)) - EXPIRY_DATE_OFFSET + 19800, ScreensConstants.DataType.DATA_TYPE_DATE_TIME, 0, "")
        Else
            mstrOrderTime = GetFormattedValue(pstrOrderMsgArr(ORDER_VALUES.TRADE_DATE), ScreensConstants.DataType.DATA_TYPE_DATE_TIME, 0, "")
        End If

        ' The quantity shown in the message is the volume filled today.
        mlngQuantity = CLng(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.VOLUME_FILLED_TODAY)))
        ' This test compares the raw array element, while the trigger-price test above uses the
        ' GetStringValue result held in lstrSegmentId.
        If pstrOrderMsgArr(ORDER_VALUES.MARKET_ID) = Constants.General.MKT_CURRENCY_VALUE Then
            mdblPrice = GetFormattedValue(pstrOrderMsgArr(ORDER_VALUES.PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 4, "")
        Else
            mdblPrice = GetFormattedValue(pstrOrderMsgArr(ORDER_VALUES.PRICE), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2, "")
        End If
        If GetStringValue(pstrOrderMsgArr(ORDER_VALUES.DISCLOSED_QUANTITY)) = "" Then
            pstrOrderMsgArr(ORDER_VALUES.DISCLOSED_QUANTITY) = "0"
        End If
        mlngDisclosedVolume = Long.Parse(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.DISCLOSED_QUANTITY)))

        If GetStringValue(pstrOrderMsgArr(ORDER_VALUES.GOOD_TILL_DATE)) = "" Then
            pstrOrderMsgArr(ORDER_VALUES.GOOD_TILL_DATE) = "0"
        End If

        ' In GetMessage, 0 shows no good-till text, 1 shows "Good For Day", and larger values
        ' become a date only for derivatives.
        mlngGoodTillDate = Long.Parse(GetStringValue(pstrOrderMsgArr(ORDER_VALUES.GOOD_TILL_DATE)))

        ' These two values become the text appended after the price details and the text after
        ' "Reason :" in GetMessage.
        mstrErrorMsg = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.ERROR_NUMBER))
        mstrReason = GetStringValue(pstrOrderMsgArr(ORDER_VALUES.ENTERED_BY_ADMIN))

    End Sub
#End Region

#Region "Private and Parent Functions"

    ''' <summary>
    ''' Turns a day count into a date string counted from Order.SERVER_DATE, with day 1 being the
    ''' server date itself. A count of 1 gives the server date and 3 gives two days later, both
    ''' formatted with CUSTOM_DATE_FORMAT. Zero or negative counts give an empty string.
    ''' </summary>
    Private Shared Function DetermineDateBasedOnExchange(ByVal pintNoOfDays As Integer) As String
        Dim dteDateBasedOnExchange As Date

        If (pintNoOfDays > 0) Then

            dteDateBasedOnExchange = Order.SERVER_DATE
            dteDateBasedOnExchange = dteDateBasedOnExchange.AddDays(pintNoOfDays - 1)

            Return Format(dteDateBasedOnExchange, CUSTOM_DATE_FORMAT)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Only ten codes have labels, and SYSTEM_ERROR reads the same as an entry rejection. Every
    ''' other code returns an empty string, including the modification and cancellation requests,
    ''' the spread codes and 2222, and GetMessage then produces nothing.
    ''' </summary>
    Private Shared Function GetTransactionMsg(ByVal plngTransactionCode As Long) As String
        Select Case plngTransactionCode
            Case TRANSACTION_CODE.ORDER_ENTRY_REQUEST
                Return "Order Request"
            Case TRANSACTION_CODE.ORDER_ENTRY_REJECTION
                Return "Order Rejection"
            Case TRANSACTION_CODE.ORDER_ENTRY_CONFIRMATION
                Return "Order Confirmation"
            Case TRANSACTION_CODE.ORDER_MODIFICATION_CONFIRMATION
                Return "Order Modification Confirmation"
            Case TRANSACTION_CODE.ORDER_MODIFICATION_REJECTION
                Return "Order Modification Rejection"
            Case TRANSACTION_CODE.ORDER_CANCELLATION_CONFIRMATION
                Return "Order Cancellation Confirmation"
            Case TRANSACTION_CODE.ORDER_CANCELLATION_REJECTION
                Return "Order Cancellation Rejection"
            Case TRANSACTION_CODE.ORDER_PRICE_CONFIRMATION
                Return "Order Price Confirmation"
            Case TRANSACTION_CODE.SENT_TO_FREEZE
                Return "Order To Freeze"
            Case TRANSACTION_CODE.SYSTEM_ERROR
                Return "Order Rejection"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Builds the scrip text from the instrument fields. Equity gives the symbol and series joined
    ''' by " - ", or the symbol alone when the series is empty. Other segments start with instrument
    ''' type and symbol, then add expiry, strike and option type in that order, each only when
    ''' present. Example: instrument "OPT", symbol "ABC", no expiry text, strike 100 and option "CE"
    ''' give "OPT - ABC - 100 - CE".
    ''' </summary>
    Private Function GetScriptDescription() As String

        Dim strScript As String
        Dim blnFound As Boolean

        ' Equity Case-> <Script>-<Series>
        ' Derivative Case-> <Instrument><Script>-<Option><Series>-<StrikePrice>

        If mintSegmentId = SEGMENT_ID.EQUITY Then
            blnFound = mstrSeries <> ""
            If blnFound = True Then
                Return mstrSymbol & " - " & mstrSeries
            Else
                Return mstrSymbol
            End If

        Else
            strScript = mstrInstrumentType & " - " & mstrSymbol

            ' An expiry that GetStringDate renders as empty text is left out of the description.
            blnFound = GetStringDate(mlngExpiryDate) <> ""
            If blnFound = True Then strScript = strScript & " - " & GetStringDate(mlngExpiryDate)

            ' A zero strike price is left out; SetOrderMessage writes zero when the field is
            ' empty.
            blnFound = mlngStrikePrice > 0
            If blnFound = True Then strScript = strScript & " - " & CStr(mlngStrikePrice)

            ' An empty option type is skipped, so futures-style records end after the expiry or
            ' strike part.
            blnFound = mstrOptionType <> ""
            If blnFound = True Then strScript = strScript & " - " & mstrOptionType

            Return strScript
        End If

    End Function

#End Region

End Class
