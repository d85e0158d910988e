' OrderInfo carries one order's fields between order entry forms as normalised text and flags, and
' OrderInfoCollection keeps a list of such orders with its own index checks. Most string setters
' turn Nothing into an empty string and trim, and several turn numeric codes into display text
' through Constants.General or the global gobjUtilityEMS helper, so a getter can return a
' different form than was passed in. Exchange and Destination write the same field. ExchangeID,
' MarketID, Key and the BookType setter all read the stored exchange or market, so those values
' must be set before they are used. ValidateTransactionPwd reads a global transaction password and
' opens a modal lock dialog when it is blank.
Option Strict Off
Option Explicit On

Imports UTILITIES.General

Namespace OrderEntry
    'Class for Transfer of Data in Order Entry Forms 
    Public Class OrderInfo
        Private mintMode As Integer
        ''' <summary>
        ''' Token is the first part of Key, and a value of zero or below makes Key empty.
        ''' </summary>
        Private mlngToken As Long

        ''' <summary>
        ''' The string fields start as empty text, so getters return "" rather than Nothing before
        ''' any set; only the MW leg, Excel flag and remarks fields below lack an initializer.
        ''' </summary>
        Private mstrExchScripCode As String = ""
        Private mstrBuySellIndicator As String = ""
        Private mstrExchange As String = ""
        Private mstrMarket As String = ""
        Private mstrVolume As String = ""
        Private mstrIsin As String = ""
        Private mstrVolumeRemaining As String = ""
        Private mstrDisclosedVolume As String = ""
        Private mstrPrice As String = ""
        Private mstrLtp As String = ""
        Private mstrTriggerPrice As String = ""
        Private mstrProtectionPercentage As String = ""
        Private mstrBackOfficeId As String = ""
        Private mstrUserId As String = ""
        Private mstrAdminUsId As String = ""
        Private mstrLoginId As String = ""
        Private mstrOrderType As String = ""
        Private mstrOrderTypeString As String = ""
        Private mstrBookType As String = ""
        Private mstrKey As String = ""
        ''' <summary>
        ''' Has no initializer and its setter does not normalise, so MWLegID can return Nothing.
        ''' </summary>
        Private mstrMWLegID As String
        Private mstrOrderRetentionStatus As String = ""
        Private mblnImmediateOrCancel As Boolean
        Private mstrOrderId As String = ""
        Private mstrOrderNumber As String = ""
        Private mstrRowState As String = ""
        Private mstrTransactionCode As String = ""
        Private mstrSource As String = ""
        Private mblnUsedForBulkOrders As Boolean = False
        Private mstrExcelFlag As String
        Private mstrOrderRemarks As String
        ''' <summary>
        ''' Stored and returned unchanged; it defaults to 0 until a caller sets it.
        ''' </summary>
        Private mintDecimalLocator As Int32

        ''' <summary>
        ''' These three flags default to False and have no effect on any other property here.
        ''' </summary>
        Private mbIsReverseOrder As Boolean
        Private mbIsForBestPrice As Boolean
        Private mbIsDPOrder As Boolean
        Public Property IsBestPrice() As Boolean
            Get
                IsBestPrice = mbIsForBestPrice
            End Get
            Set(Value As Boolean)
                mbIsForBestPrice = Value
            End Set
        End Property
        Public Property ReverseOrder() As Boolean
            Get
                ReverseOrder = mbIsReverseOrder
            End Get
            Set(Value As Boolean)
                mbIsReverseOrder = Value
            End Set
        End Property
        Public Property DPOrder() As Boolean
            Get
                DPOrder = mbIsDPOrder
            End Get

            Set(Value As Boolean)

                mbIsDPOrder = Value

            End Set
        End Property
        Public Property Mode() As Integer
            Get
                Mode = mintMode
            End Get
            Set(value As Integer)
                mintMode = value
            End Set
        End Property
        Public Property ScripCode() As String
            Get
                ScripCode = mstrExchScripCode
            End Get
            Set(value As String)
                mstrExchScripCode = value
            End Set
        End Property

        Public Property DecimalLocator() As Int32
            Get
                DecimalLocator = mintDecimalLocator
            End Get
            Set(value As Int32)
                mintDecimalLocator = value
            End Set
        End Property

        Public Property Token() As Long
            Get
                Token = mlngToken
            End Get
            Set(value As Long)
                mlngToken = value
            End Set
        End Property
        Public Property UsedForBulkOrders() As Boolean
            Get
                UsedForBulkOrders = mblnUsedForBulkOrders
            End Get
            Set(value As Boolean)
                mblnUsedForBulkOrders = value
            End Set
        End Property
        Public Property BuySellIndicator() As String
            Get
                BuySellIndicator = mstrBuySellIndicator
            End Get
            Set(Value As String)
                ' Nothing becomes "" first, so the Trim calls below cannot fail on a missing
                ' value.
                If (Value Is Nothing) Then Value = ""
                ' The comparison uses trimmed text, so a padded code still matches. Any other
                ' value, including the already converted BUY or SELL text, is stored trimmed, so
                ' writing the getter's output back keeps it unchanged.
                If Value.Trim = CStr(Constants.General.BUY_VALUE) Then
                    mstrBuySellIndicator = Constants.General.BUY
                ElseIf Value.Trim = CStr(Constants.General.SELL_VALUE) Then
                    mstrBuySellIndicator = Constants.General.SELL
                Else
                    mstrBuySellIndicator = Value.Trim
                End If
            End Set
        End Property

        ''' <summary>
        ''' Destination and Exchange share mstrExchange, so setting either replaces what the other
        ''' returns.
        ''' </summary>
        Public Property Destination() As String
            Get
                Destination = mstrExchange
            End Get
            Set(Value As String)
                ' Numeric text is replaced by the exchange name from GetExchangeString.
                ' Non-numeric text is stored exactly as given, without trimming.
                If (Value IsNot Nothing AndAlso IsNumeric(Value)) Then
                    mstrExchange = gobjUtilityEMS.GetExchangeString(Value)
                Else
                    If (Value Is Nothing) Then Value = ""
                    mstrExchange = Value
                End If

            End Set
        End Property

        Public Property Exchange() As String
            Get
                Exchange = mstrExchange
            End Get
            Set(Value As String)
                If (Value IsNot Nothing AndAlso IsNumeric(Value)) Then
                    mstrExchange = gobjUtilityEMS.GetExchangeString(Value)
                Else
                    If (Value Is Nothing) Then Value = ""
                    mstrExchange = Value
                End If

            End Set
        End Property
        Public Property Market() As String
            Get
                Market = mstrMarket
            End Get
            Set(Value As String)
                ' Same conversion as Exchange, through GetMarketString. MarketID, Key and the
                ' BookType setter read this field, so Market must be set before they are used.
                If (Value IsNot Nothing AndAlso IsNumeric(Value)) Then
                    mstrMarket = gobjUtilityEMS.GetMarketString(Value)
                Else
                    If (Value Is Nothing) Then Value = ""
                    mstrMarket = Value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Stored numeric text is converted directly, so "2" gives 2. Any other text, including "",
        ''' is passed to GetExchangeId to be looked up by name.
        ''' </summary>
        Public ReadOnly Property ExchangeID() As Integer
            Get
                If mstrExchange IsNot Nothing AndAlso IsNumeric(mstrExchange) Then
                    Return CInt(mstrExchange)
                Else
                    Return gobjUtilityEMS.GetExchangeId(mstrExchange)
                End If
            End Get

        End Property
        ''' <summary>
        ''' Same rule as ExchangeID, applied to the stored market through GetMarketId.
        ''' </summary>
        Public ReadOnly Property MarketID() As Integer
            Get
                If mstrMarket IsNot Nothing AndAlso IsNumeric(mstrMarket) Then
                    Return CInt(mstrMarket)
                Else
                    Return gobjUtilityEMS.GetMarketId(mstrMarket)
                End If
            End Get

        End Property

        ''' <summary>
        ''' Volumes are kept as trimmed text. Nothing here checks that they are numeric.
        ''' </summary>
        Public Property Volume() As String
            Get
                Volume = mstrVolume
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrVolume = Value.Trim
            End Set
        End Property

        Public Property ISIN() As String
            Get
                ISIN = mstrIsin
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrIsin = Value.Trim
            End Set
        End Property

        Public Property VolumeRemaining() As String
            Get
                VolumeRemaining = mstrVolumeRemaining
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrVolumeRemaining = Value.Trim
            End Set
        End Property

        Public Property DisclosedVolume() As String
            Get
                DisclosedVolume = mstrDisclosedVolume
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrDisclosedVolume = Value.Trim
            End Set
        End Property

        Public Property Price() As String
            Get
                Price = mstrPrice
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                ' The check is made on trimmed text, so " / " is stored as "0.00", while any other
                ' value is stored trimmed.
                If Value.Trim = "/" Then
                    Value = "0.00"
                End If
                mstrPrice = Value.Trim
            End Set
        End Property
        Public Property LTP() As String
            Get
                LTP = mstrLtp
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                ' Same "/" to "0.00" rule as Price, so " / " becomes "0.00".
                If Value.Trim = "/" Then
                    Value = "0.00"
                End If
                mstrLtp = Value.Trim
            End Set
        End Property

        Public Property TriggerPrice() As String
            Get
                TriggerPrice = mstrTriggerPrice
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                ' Only trims. A "/" is stored as "/" here, not turned into "0.00" as it is in
                ' Price and LTP.
                mstrTriggerPrice = Value.Trim
            End Set
        End Property

        Public Property ProtectionPercentage() As String
            Get
                ProtectionPercentage = mstrProtectionPercentage
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrProtectionPercentage = Value.Trim
            End Set
        End Property

        Public Property BackOfficeId() As String
            Get
                BackOfficeId = mstrBackOfficeId
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrBackOfficeId = Value.Trim
            End Set
        End Property

        Public Property OrderRetentionStatus() As String
            Get
                OrderRetentionStatus = mstrOrderRetentionStatus
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                ' Unlike BuySellIndicator, these comparisons use the untrimmed value. A code with
                ' surrounding spaces does not match and is stored trimmed as its raw text.
                If Value = CStr(Constants.General.EOSESS_VALUE) Then
                    mstrOrderRetentionStatus = Constants.General.RETEN_EOSSES
                ElseIf Value = CStr(Constants.General.EOTODY_VALUE) Then
                    mstrOrderRetentionStatus = Constants.General.GOOD_FOR_DAY
                ElseIf Value = CStr(Constants.General.RETEN_IOC_VALUE) Then
                    mstrOrderRetentionStatus = Constants.General.RETEN_IOC
                Else
                    mstrOrderRetentionStatus = Value.Trim
                End If
            End Set
        End Property

        Public Property OrderId() As String
            Get
                OrderId = mstrOrderId
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrOrderId = Value.Trim
            End Set
        End Property

        Public Property OrderNumber() As String
            Get
                OrderNumber = mstrOrderNumber
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrOrderNumber = Value.Trim
            End Set
        End Property

        Public Property OrderRemarks() As String
            Get
                ' Because the field has no initializer, this returns Nothing until the first set.
                ' After that, the setter makes it at least "".
                OrderRemarks = mstrOrderRemarks
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrOrderRemarks = Value.Trim
            End Set
        End Property
        Public Property RowState() As String
            Get
                RowState = mstrRowState
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrRowState = Value.Trim
            End Set
        End Property

        Public Property TransactionCode() As String
            Get
                TransactionCode = mstrTransactionCode
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrTransactionCode = Value.Trim
            End Set
        End Property
        Public Property Source() As String
            Get
                Source = mstrSource
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrSource = Value.Trim
            End Set
        End Property
        ''' <summary>
        ''' Independent of OrderRetentionStatus. Storing the IOC retention code does not change this
        ''' flag, and setting the flag does not change the retention code.
        ''' </summary>
        Public Property ImmediateOrCancel() As Boolean
            Get
                ImmediateOrCancel = mblnImmediateOrCancel
            End Get
            Set(Value As Boolean)
                mblnImmediateOrCancel = Value
            End Set
        End Property

        Public Property UserId() As String
            Get
                UserId = mstrUserId
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrUserId = Value.Trim
            End Set
        End Property

        Public Property AdminUsId() As String
            Get
                AdminUsId = mstrAdminUsId
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrAdminUsId = Value.Trim
            End Set
        End Property

        Public Property LoginId() As String
            Get
                LoginId = mstrLoginId
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrLoginId = Value.Trim
            End Set
        End Property

        Public Property OrderType() As String
            Get
                OrderType = mstrOrderType
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrOrderType = Value.Trim
            End Set
        End Property

        Public Property OrderTypeString() As String
            Get
                OrderTypeString = mstrOrderTypeString
            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrOrderTypeString = Value.Trim
            End Set
        End Property
        Public Property BookType() As String
            Get
                BookType = mstrBookType
            End Get
            Set(Value As String)
                ' MarketID is derived from the Market already stored, so Market must be set before
                ' BookType. In that market the value is kept as given, and Nothing is stored
                ' unchanged, unlike in the string setters that trim. A regular lot is the book's 1
                ' (Limit's id) as well as the 5 that a cash order is sent with.
                If (MarketID = Constants.General.MKT_OFS_VALUE) Then
                    mstrBookType = Value
                ElseIf Value = CStr(Constants.General.ORDER_TYPE_RL_VALUE) OrElse Value = CStr(Constants.General.ORDER_TYPE_LIMIT_VALUE) Then
                    mstrBookType = Constants.General.ORDER_TYPE_LIMIT
                ElseIf Value = CStr(Constants.General.ORDER_TYPE_SL_VALUE) Then
                    mstrBookType = Constants.General.ORDER_TYPE_SL
                ElseIf Value = CStr(Constants.General.ORDER_TYPE_OCO_VALUE) Then
                    mstrBookType = Constants.General.ORDER_TYPE_OCO
                Else
                    ' Values that match no code are kept untrimmed, so padded text passes through
                    ' with its spaces.
                    mstrBookType = Value
                End If
            End Set
        End Property

        Public Property Key() As String
            Get
                ' The key is rebuilt on every read, so a value stored through the setter is
                ' replaced here. With Token 1234 the result is "1234^" followed by the exchange id
                ' and the market id joined by "^"; with Token 0 it is "".
                If mlngToken > 0 Then
                    ' Calls GetExchangeId and GetMarketId on the stored text directly, without the
                    ' numeric shortcut that ExchangeID and MarketID take.
                    mstrKey = mlngToken & "^" & gobjUtilityEMS.GetExchangeId(mstrExchange) & "^" & gobjUtilityEMS.GetMarketId(mstrMarket)
                Else
                    mstrKey = ""
                End If

                Key = mstrKey
            End Get
            Set(Value As String)
                ' The assigned value lasts only until the next read of Key, because the getter
                ' overwrites mstrKey.
                mstrKey = Value
            End Set
        End Property

        Public Property MWLegID() As String
            Get
                MWLegID = mstrMWLegID
            End Get
            Set(value As String)
                mstrMWLegID = value
            End Set
        End Property

        ''' <summary>
        ''' Like MWLegID, this is stored without trimming or Nothing conversion, and it starts as
        ''' Nothing.
        ''' </summary>
        Public Property ExcelFlag() As String
            Get
                ExcelFlag = mstrExcelFlag

            End Get
            Set(value As String)
                mstrExcelFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True straight away when the global gstrTransactionPwd already holds non-blank
        ''' text; in that case no dialog is shown.
        ''' </summary>
        Public Function ValidateTransactionPwd() As Boolean
            If (String.IsNullOrWhiteSpace(gstrTransactionPwd)) Then
                Dim objLockTerminal As New frmLockTerminal()
                ' The flag is set before ShowDialog, which blocks until the user closes the form.
                ' The form is then disposed and the reference released.
                objLockTerminal.TransactionPwdValidation = True
                objLockTerminal.ShowDialog()
                objLockTerminal.Dispose()
                objLockTerminal = Nothing
            End If
            ' Re-reads the global after the dialog. The result depends only on whether it holds
            ' non-blank text by then; nothing from the dialog is checked directly.
            If (String.IsNullOrWhiteSpace(gstrTransactionPwd)) Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Declared after the other members but initialised to "" like them, and its setter trims
        ''' the same way.
        ''' </summary>
        Private mstrVolumeFilledToday As String = ""

        Public Property VolumeFilledToday() As String
            Get
                VolumeFilledToday = mstrVolumeFilledToday

            End Get
            Set(Value As String)
                If (Value Is Nothing) Then Value = ""
                mstrVolumeFilledToday = Value.Trim

            End Set
        End Property


    End Class

    ''' <summary>
    ''' Holds OrderInfo references in CollectionBase's inner list, adding a typed indexer and
    ''' removal method with an explicit index check.
    ''' </summary>
    Public Class OrderInfoCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' OrderInfo is a class, so the list stores a reference to the caller's object. Later
        ''' changes to that object show through the collection, and ByRef does not change this.
        ''' </summary>
        Public Sub Add(ByRef pobjOrderInfo As OrderInfo)
            List.Add(pobjOrderInfo)
        End Sub

        Public Sub Remove(pintIndex As Integer)

            ' Valid indices run from 0 to Count - 1, so with Count 3, index 3 or -1 throws a plain
            ' Exception with the message "Index not Valid" before RemoveAt is reached.
            If pintIndex < 0 OrElse pintIndex > Count - 1 Then Throw New Exception("Index not Valid")

            List.RemoveAt(pintIndex)

        End Sub

        Default Public ReadOnly Property Item(pintIndex As Integer) As OrderInfo
            Get
                ' Applies the same range check as Remove, so an empty collection throws for any
                ' index.
                If pintIndex < 0 OrElse pintIndex > Count - 1 Then Throw New Exception("Index not Valid")

                ' DirectCast expects the stored entry to be an OrderInfo, as every entry added
                ' through Add is.
                Return DirectCast(List(pintIndex), OrderInfo)
            End Get
        End Property


    End Class
End Namespace
