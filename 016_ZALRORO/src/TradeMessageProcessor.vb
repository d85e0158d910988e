' Holds one trade message taken from a positional string array and turns it into a one-line
' readable notification. SetTradeMessage copies chosen array positions into the fields, and only
' when the transaction code at index 19 is a trade confirmation, a stop-loss notification or 1111.
' GetMessage then picks a layout from the stored code. It uses GetTransactionMsg for the label and
' GetScriptDescription for the instrument text. The fields persist between calls, so GetMessage
' always describes the last accepted message, and SetTradeMessage must run first for it to return
' anything.
Imports System.Text
Imports Utilities
Public Class TradeMessageProcessor
    ''' <summary>
    ''' Indexed directly by mintBuySell, so the buy/sell code at index 24 must be 0 to 4 or the
    ''' lookup throws; 0 gives an empty word, 1 gives "Buy" and 2 gives "Sell".
    ''' </summary>
    Private BuySell() As String = {"", "Buy", "Sell", "BOUGHT", "SOLD"}
    Dim mlngTradeId As Long
    Dim mintExchangeId As Integer
    Dim mlngTransactionCode As Long
    Dim mstrOrderNo As String
    Dim mstrTradeNo As String
    Dim mstrTradeTime As String
    Dim mlngQuantity As Long
    Dim mdblPrice As Double
    Dim mlngAmount As String
    Dim mlngVolumeFilledToday As Long
    Dim mlngOriginalVolumne As Long
    Dim mlngDisclosedVolume As Long
    Dim mstrErrorMsg As String
    Dim mstrAdminBackOfficeId As String
    Dim mstrForLoginId As String
    Dim mstrLoginId As String
    Dim mintBuySell As Integer
    Dim mintSegmentId As Integer
    Dim mstrInstrumentType As String
    Dim mstrSymbol As String
    Dim mstrSeries As String
    Dim mlngExpiryDate As Long
    Dim mstrOptionType As String
    Dim mlngStrikePrice As Long
    Dim mdblTriggerPrice As Long
    Dim mstrMessage As String

    ''' <summary>
    ''' The array must hold at least 52 elements, because index 51 is read, and a missing element
    ''' throws instead of being skipped.
    ''' </summary>
    Public Sub SetTradeMessage(ByVal pstrTradeMsgArr() As String)
        ' Only trade confirmations, stop-loss notifications and trade modifications fill the fields. For any other
        ' code, the fields from the previous call are kept.
        If (pstrTradeMsgArr(19) = Constants.StockConstants.TRADE_CONFIRMATION) Or (pstrTradeMsgArr(19) = Constants.StockConstants.ON_STOP_NOTIFICATION) Or (pstrTradeMsgArr(19) = "1111") Then
            ' Assigning the text to Integer and Long fields relies on implicit conversion, so
            ' non-numeric text in these positions throws an InvalidCastException.
            mintBuySell = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(24))
            mintExchangeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(2))
            mintSegmentId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(4))
            mstrInstrumentType = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(10))
            mstrSymbol = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(11))
            mstrSeries = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(12))
            ' A blank expiry is written back into the caller's array as "-1" so Long.Parse gets a
            ' number; GetScriptDescription later passes that -1 to GetStringDate.
            If LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(13)) = "" Then pstrTradeMsgArr(13) = "-1"
            mlngExpiryDate = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(13)))
            mstrOptionType = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(15))
            ' A blank strike becomes "0", and GetScriptDescription leaves the strike out because
            ' it appends only values above zero.
            If LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)) = "" Then pstrTradeMsgArr(14) = "0"
            If LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)) = "" Then pstrTradeMsgArr(14) = "0"
            mlngStrikePrice = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)))
            mstrAdminBackOfficeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(39))
            ' Both login fields come from index 22, so the two names printed in each layout
            ' ("for/Client", "for/by", "from/to") come out equal.
            mstrForLoginId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(22))
            mstrLoginId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(22))
            mlngTradeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(1))
            ' The stored code decides which layout GetMessage uses and which label
            ' GetTransactionMsg returns.
            mlngTransactionCode = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(19))
            mstrTradeNo = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(23))
            mlngQuantity = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(25))
            mlngVolumeFilledToday = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(34))

            mlngOriginalVolumne = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(30))
            ' Prices for the currency market value are formatted with 4 decimal places and all
            ' other prices with 2.
            If pstrTradeMsgArr(3) = Constants.General.MKT_CURRENCY_VALUE Then
                mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrTradeMsgArr(26) _
                , ScreensConstants.DataType.DATA_TYPE_DOUBLE _
                    , 4, "")
            Else
                mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrTradeMsgArr(26) _
                    , ScreensConstants.DataType.DATA_TYPE_DOUBLE _
                        , 2, "")

            End If
            mstrOrderNo = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(27))
            mstrTradeTime = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(35))
            mstrErrorMsg = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(51))

        End If
    End Sub

    ''' <summary>
    ''' Each branch starts with the exchange name and the padded label, so spaces double up around
    ''' the label, for example "X:  Trade Confirmation  Buy  Scrip: ...".
    ''' </summary>
    Public Function GetMessage() As String
        Dim str As New Text.StringBuilder
        If mlngTransactionCode = Constants.StockConstants.TRADE_CONFIRMATION Then
            str.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            str.Append(": ")
            str.Append(GetTransactionMsg(mlngTransactionCode))
            str.Append(" ")
            str.Append(BuySell(mintBuySell))
            str.Append(" ")
            str.Append(" Scrip: ")
            str.Append(GetScriptDescription)
            str.Append(" Qty: ")
            ' Numbers are appended through their default string form, so a price of 12.50 appears
            ' as "12.5" and is not padded to the formatted precision.
            str.Append(mlngQuantity)
            str.Append(" at Price : ")
            str.Append(mdblPrice)
            str.Append(" ")
            str.Append(" for ")
            str.Append(mstrForLoginId)
            str.Append(" Client ")
            str.Append(mstrLoginId)
            str.Append(" ")
            str.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            str.Append(" Trd No: ")
            str.Append(mstrTradeNo)
            str.Append(" ")
            str.Append(BuySell(mintBuySell))
            str.Append(" against ")
            str.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            str.Append(" Ord No. : ")
            str.Append(mstrOrderNo)
            ' The checks are nested because calling Trim on Nothing would throw; a time is shown
            ' only when it is present and not blank.
            If Not mstrTradeTime Is Nothing Then
                If mstrTradeTime.Trim.Length > 0 Then
                    str.Append(" placed at ")
                    str.Append(mstrTradeTime)
                End If
            End If

            ' Shows the volume filled today (index 34) against the original order volume (index
            ' 30).
            str.Append(" Traded : ")
            str.Append(mlngVolumeFilledToday)
            str.Append(" out of ")
            str.Append(mlngOriginalVolumne)

            Return str.ToString
        ElseIf mlngTransactionCode = Constants.StockConstants.ON_STOP_NOTIFICATION Then
            str.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            str.Append(": ")
            str.Append(GetTransactionMsg(mlngTransactionCode))
            str.Append(": ")
            str.Append(BuySell(mintBuySell))
            str.Append(": ")
            str.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            str.Append(" Ord No. : ")
            str.Append(mstrOrderNo)
            If Not mstrTradeTime Is Nothing Then
                If mstrTradeTime.Trim.Length > 0 Then
                    str.Append(" Time: ")
                    str.Append(mstrTradeTime)
                End If
            End If
            str.Append(" Scrip: ")
            str.Append(GetScriptDescription)
            str.Append(" Qty: ")
            str.Append(mlngQuantity)
            str.Append(" at Price : ")
            str.Append(mdblPrice)
            str.Append(" for ")
            str.Append(mstrForLoginId)
            str.Append(" by ")
            str.Append(mstrLoginId)

            Return str.ToString
        ElseIf mlngTransactionCode = 1111 Then
            str.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            str.Append(": ")
            str.Append(GetTransactionMsg(mlngTransactionCode))
            str.Append(" ")
            str.Append(BuySell(mintBuySell))
            str.Append(": ")
            str.Append(gobjZALROROUtilityEMS.GetExchangeString(mintExchangeId.ToString))
            str.Append(" Ord No. : ")
            str.Append(mstrOrderNo)
            If Not mstrTradeTime Is Nothing Then
                If mstrTradeTime.Trim.Length > 0 Then
                    str.Append(" Time: ")
                    str.Append(mstrTradeTime)
                End If
            End If
            str.Append(" Scrip: ")
            str.Append(GetScriptDescription)
            str.Append(" Qty: ")
            str.Append(mlngQuantity)
            str.Append(" at Price : ")
            str.Append(mdblPrice)
            str.Append(" from ")
            str.Append(mstrForLoginId)
            str.Append(" to ")
            str.Append(mstrLoginId)

            Return str.ToString
        End If
        ' Any other stored code gives an empty string, and so does the state before any message
        ' has been accepted.
        Return ""
    End Function

    ''' <summary>
    ''' Gives the label for each of the three codes that SetTradeMessage accepts; the labels carry
    ''' leading and trailing spaces, and any other code gets an empty string.
    ''' </summary>
    Private Shared Function GetTransactionMsg(ByVal plngTransactionCode As Long) As String
        Select Case plngTransactionCode
            Case Constants.StockConstants.TRADE_CONFIRMATION
                Return " Trade Confirmation "
            Case Constants.StockConstants.ON_STOP_NOTIFICATION
                Return " StopLoss Trigger "

            Case 1111
                Return " Trade Modification "

            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' For equity the result is the symbol with the series, so symbol "ABC" and series "EQ" give
    ''' "ABC - EQ". Every other segment starts as "instrument - symbol" and appends the expiry date,
    ''' a strike above zero and a non-blank option type only when present. For example "FUT", "ABC",
    ''' strike 0 and no option type give "FUT - ABC", plus the date if GetStringDate returns one.
    ''' </summary>
    Private Function GetScriptDescription() As String
        If mintSegmentId = SEGMENT_ID.EQUITY Then
            If mstrSeries <> "" Then
                Return mstrSymbol & " - " & mstrSeries
            Else
                Return mstrSymbol
            End If
        Else
            Dim strValue As String = mstrInstrumentType & " - " & mstrSymbol
            If LocalDbUtilitySQL.GetStringDate(mlngExpiryDate) <> "" Then
                strValue = strValue & " - " & LocalDbUtilitySQL.GetStringDate(mlngExpiryDate)
            End If
            If mlngStrikePrice > 0 Then
                strValue = strValue & " - " & mlngStrikePrice
            End If
            If mstrOptionType <> "" Then
                strValue = strValue & " - " & mstrOptionType
            End If
            Return strValue
        End If
    End Function

    Private Enum MESSAGE_TYPE
        INTERACTIVE = 1
        BROADCAST = 2
        ADMIN = 3
        ALERT = 4

        ''' <summary>
        ''' ALL_CLIENTS is -1, which keeps it apart from the positive message type codes.
        ''' </summary>
        ALL_CLIENTS = -1

    End Enum

    ''' <summary>
    ''' Compared against the segment code from index 4. Only EQUITY gets the symbol/series layout; 2
    ''' to 4 and any unlisted value get the instrument layout.
    ''' </summary>
    Private Enum SEGMENT_ID
        EQUITY = 1
        DERIVATIVE = 2
        FUTURE = 3
        OPTIONS = 4
    End Enum


End Class
