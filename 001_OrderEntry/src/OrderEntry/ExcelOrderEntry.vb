' Takes one pipe-delimited message from Excel and turns it into an add, modify or cancel request
' for a cash or derivatives order. For adds, the order fields come from the message. For edits,
' the stored order image supplies the fields and only quantity and price come from the message.
' Both paths fill the instance fields first, then ValidateValues, then SendOrders. SendOrders
' resolves the script into an order info, wraps it in a CashOrderEntry or DerivativesOrderEntry
' through the Set*ValuesFromControl methods, and SaveOrder saves it. Validation and save failures
' reach callers through ForceFullOrderSent, while cancels go straight to a servlet.
Imports System.Data.SqlClient
Imports RecordSplitter.RecordHelper
Imports ZALRORO.ConnectionDB
Imports ZALRORO.Order
Imports OrderEntryControls
Imports Constants
Imports Constants.General
Imports Constants.Orders
Imports Infrastructure

Namespace OrderEntry
    ''' <summary>
    ''' Each instance handles a single message, and all of the work runs inside New. The private
    ''' fields carry the parsed order from the parsing step through validation to the entry objects.
    ''' </summary>
    Public Class ExcelOrderEntry


        ''' <summary>
        ''' Shared by all instances and taken around the whole dispatch in New, so messages from
        ''' every instance are processed one at a time. When nested, the locks are taken in the
        ''' order lobjLock, then lobjAddLock, then lobjSendOrderLock.
        ''' </summary>
        Public Shared lobjLock = New Object
        ''' <summary>
        ''' Held for the whole of AddOrder. It is always taken while lobjLock is already held.
        ''' </summary>
        Public Shared lobjAddLock = New Object
        ''' <summary>
        ''' Held while SendOrders builds the entries and SaveOrder runs. On the add path all three
        ''' shared locks are held at that point.
        ''' </summary>
        Public Shared lobjSendOrderLock = New Object
        ''' <summary>
        ''' The add path stores the message text uppercased. The edit path maps the image's code "1"
        ''' to "BUY" and "2" to "Sell" and keeps any other code as is. GetCurrentlySelectedScript
        ''' compares this value with Constants.General.BUY and treats every other value as a sell.
        ''' </summary>
        Private mstrBuyOrSell As String
        Private mstrExchange As String
        Private mstrMarket As String
        Private mstrSymbol As String
        Private mstrSeries As String
        Private mstrInstrumentName As String
        ''' <summary>
        ''' Keeps the expiry in the form typed in Excel, or the string form rebuilt from the image
        ''' on edits. This form is what the derivative entry receives.
        ''' </summary>
        Private mstrExpiryDate As String
        ''' <summary>
        ''' Long form of the expiry, used only for the script lookup in SendOrders.
        ''' </summary>
        Private mstrExpiryDateLong As String
        Private mstrOptionType As String
        Private mstrStrikePrice As String
        ''' <summary>
        ''' Kept as text. For derivatives outside the commodities and currency markets, SendOrders
        ''' replaces it with the quantity multiplied by the board lot.
        ''' </summary>
        Private mstrQty As String
        Private mstrPrice As String
        Private mstrClient As String
        ''' <summary>
        ''' Raw IOC text from the add message. An edit never sets it, so on a fresh instance it
        ''' stays Nothing.
        ''' </summary>
        Private mstrIsIOC As String
        Private mstrOrderNumber As String
        Private mstrRowState As String
        Private mstrMinimumVolume As String
        Private mstrGoodTillDate As String
        Private mstrInstitutionClient As String
        Private mstrOrderId As String
        Private mintExchangeId As Integer
        Private mintMarketId As Integer
        ''' <summary>
        ''' Stays 0 unless the add message carries a parsable token field or the order image
        ''' supplies one. A value of 0 skips the token cache in GetCurrentlySelectedScript.
        ''' </summary>
        Private mlngToken As Long
        ''' <summary>
        ''' Holds a CashOrderEntry.MODES value. The same value drives both cash and derivative
        ''' entries.
        ''' </summary>
        Private mintMode As Integer
        ''' <summary>
        ''' Rebuilt on each SendOrders call and then read by SaveOrder.
        ''' </summary>
        Private mobjOrderEntry As ArrayList
        ''' <summary>
        ''' Overwritten by SaveOrder with the OrderEntryState of each entry it saves.
        ''' </summary>
        Private mintOrderEntryState As Integer = 1
        ''' <summary>
        ''' Set from the message flag or the BROKER rule on adds, and from the image indicator on
        ''' edits. It is copied into ProClientIndicator on the entry.
        ''' </summary>
        Private mblnIsProClient As Boolean


        ''' <summary>
        ''' Parsed IOC flag. It is forced to False on edits and copied to ImmediateOrCancel on the
        ''' entry.
        ''' </summary>
        Private mblnIsIOC As Boolean
#Region "Events"

        ''' <summary>
        ''' Raised only through OrderSentToServer. It carries either a validation message, the
        ''' message of the first failed save, or whatever an entry passes through its OrderSent
        ''' event.
        ''' </summary>
        Public Event ForceFullOrderSent(ByVal pstrMessage As String)

#End Region

#Region "Enumerations"

        'Index positions in the ADD Message given by Excel
        Private Enum ADDOrder_Positions
            ''' <summary>
            ''' These are indexes into the array from splitting on "|". For example,
            ''' "ADDORDER|BUY|exch|mkt|SYM|EQ|..." gives index 1 = "BUY" and index 4 = "SYM".
            ''' </summary>
            IDENTIFIER = 0
            BuyOrSell = 1
            Exchange = 2
            Market = 3
            Symbol = 4
            Series = 5
            ''' <summary>
            ''' Shares index 5 with Series. That field is read as the series on the equity market
            ''' and as the instrument name on every other market.
            ''' </summary>
            Instrument = 5
            Expiry = 6
            OptionType = 7
            StrikePrice = 8
            Qty = 9
            Price = 10
            Client = 11
            IsIOC = 12
            ''' <summary>
            ''' Index 13 is read only when the message has at least 14 fields, and Token (14) only
            ''' when it has at least 15. A 13-field message, indexes 0 to 12, is still accepted.
            ''' </summary>
            IsProOrClient = 13
            Token = 14
        End Enum

        'Index positions in the Edit Message given by Excel
        Private Enum EDITOrder_Position
            ''' <summary>
            ''' Layout of "EDITORDER|orderid|qty|price". CancelOrder reads OrderID from the same
            ''' index 1.
            ''' </summary>
            IDENTIFIER = 0
            OrderID = 1
            Quanity = 2
            Price = 3
        End Enum

#End Region

#Region "Public Methods to Handle Messages From Excel."

        ''' <summary>
        ''' Dispatches on the first field, trimmed and compared case-insensitively. An unrecognised
        ''' identifier does nothing and raises no event. Missing later fields make the handlers
        ''' throw IndexOutOfRangeException, which their own Try blocks catch and log.
        ''' </summary>
        Public Sub New(ByVal pstrMessage As String)
            Dim lstrParameters() As String
            lstrParameters = pstrMessage.Split(CChar("|"))
            SyncLock lobjLock
                If lstrParameters(0).Trim.ToUpper = "ADDORDER" Then

                    AddOrder(lstrParameters)

                ElseIf lstrParameters(0).Trim.ToUpper = "EDITORDER" Then

                    EditOrder(lstrParameters)

                ElseIf lstrParameters(0).Trim.ToUpper = "CANCELORDER" Then

                    CancelOrder(lstrParameters)

                End If

            End SyncLock
        End Sub

        ''' <summary>
        ''' Fills every order field from the message, sets the pro flag and token from the optional
        ''' trailing fields, then validates and sends. It returns early without raising any event
        ''' when a pro flag names a client other than the logged-in user.
        ''' </summary>
        Private Sub AddOrder(ByVal pstrParameters() As String)

            Try
                SyncLock lobjAddLock
                    Dim lstrMessage As String = ""

                    ' The mode must be set before SendOrders, because the entry mode and the
                    ' edit-only fields in Set*ValuesFromControl depend on it.
                    mintMode = CashOrderEntry.MODES.Add
                    mstrBuyOrSell = pstrParameters(CInt(ADDOrder_Positions.BuyOrSell)).ToUpper()
                    mstrExchange = pstrParameters(CInt(ADDOrder_Positions.Exchange))
                    ' An unknown exchange or market yields an id that ValidateValues rejects when
                    ' it is 0 or below.
                    mintExchangeId = CInt(gobjUtilityEMS.GetExchangeId(mstrExchange))
                    mstrMarket = pstrParameters(CInt(ADDOrder_Positions.Market))
                    mintMarketId = CInt(gobjUtilityEMS.GetMarketId(mstrMarket))
                    mstrSymbol = pstrParameters(CInt(ADDOrder_Positions.Symbol)).Trim.ToUpper
                    ' Keeps only the text between the parentheses, so "ABC LTD (XYZ)" becomes
                    ' "XYZ". If ")" comes before "(", Substring gets a negative length and throws.
                    ' The empty Catch then leaves the symbol unchanged.
                    If mstrSymbol.Contains("(") AndAlso mstrSymbol.Contains(")") Then
                        Try
                            mstrSymbol = mstrSymbol.Substring(mstrSymbol.IndexOf("(") + 1, mstrSymbol.IndexOf(")") - mstrSymbol.IndexOf("(") - 1)
                        Catch ex As Exception
                        End Try
                    End If
                    mstrClient = pstrParameters(CInt(ADDOrder_Positions.Client))
                    mstrQty = pstrParameters(CInt(ADDOrder_Positions.Qty))
                    mstrPrice = pstrParameters(CInt(ADDOrder_Positions.Price))
                    mstrIsIOC = pstrParameters(CInt(ADDOrder_Positions.IsIOC))
                    ' Only "true" in any letter case, ignoring surrounding spaces, sets IOC. Any
                    ' other text, including an empty field, clears it.
                    If mstrIsIOC.Trim.ToUpper = "TRUE" Then
                        mblnIsIOC = True
                    Else
                        mblnIsIOC = False
                    End If
                    Try
                        ' With 14 or more fields, the explicit flag decides. An empty flag only
                        ' posts a board message and leaves mblnIsProClient at its previous value,
                        ' which is False on a new instance.
                        If pstrParameters.Length > 13 Then
                            If pstrParameters.Length <= 13 OrElse String.IsNullOrEmpty(pstrParameters(CInt(ADDOrder_Positions.IsProOrClient))) Then
                                gfrmMDIMain.AddMessageToMessageBoard("Excel OrderEntry : Client Or Pro Flag Not Found")
                            Else

                                If pstrParameters(CInt(ADDOrder_Positions.IsProOrClient)).Trim.ToUpper = "TRUE" Then
                                    ' A pro order is accepted only when the client field equals
                                    ' the logged-in user's login id. Otherwise the board message
                                    ' is posted and Return leaves AddOrder, which also releases
                                    ' lobjAddLock.
                                    If Not gobjUtilityLoginDetails Is Nothing AndAlso mstrClient = gobjUtilityLoginDetails.UserLoginId Then
                                        mblnIsProClient = True
                                    Else
                                        gfrmMDIMain.AddMessageToMessageBoard("Invalid UserID! Please Enter Valid Pro ID")
                                        Return
                                    End If
                                Else
                                    mblnIsProClient = False
                                End If
                            End If
                        Else
                            ' Without the flag field, an order counts as pro only when
                            ' gblnProOrders is on and the client is "BROKER" in any letter case.
                            If gblnProOrders = True AndAlso mstrClient.Trim.ToUpper = "BROKER" Then
                                mblnIsProClient = True
                            Else
                                mblnIsProClient = False
                            End If
                        End If
                    Catch exAddClientProIsIOC As Exception
                        Logger.WriteLog("Error in Excel OrderEntry : Client Or Pro Flag Not Found")
                    End Try

                    Try

                        ' A token that does not parse as Int64 throws inside Convert.ToInt64. The
                        ' exception is caught and logged, and mlngToken keeps its previous value.
                        If pstrParameters.Length > 14 Then

                            If pstrParameters.Length <= 14 OrElse String.IsNullOrEmpty(pstrParameters(CInt(ADDOrder_Positions.Token))) Then
                                gfrmMDIMain.AddMessageToMessageBoard("Excel OrderEntry : Token Flag Not Found")
                            Else
                                mlngToken = Convert.ToInt64(pstrParameters(CInt(ADDOrder_Positions.Token)).ToString.Trim)
                            End If

                        End If


                    Catch exAddClientProIsIOCToken As Exception

                        Logger.WriteLog("Error in Excel OrderEntry : Token Number Flag Not Found")

                    End Try


                    ' Equity orders need only the series. All other markets take instrument,
                    ' expiry, option type and strike from indexes 5 to 8.
                    If mintMarketId = MKT_EQUITY_VALUE Then
                        mstrSeries = pstrParameters(CInt(ADDOrder_Positions.Series)).Trim.ToUpper

                    Else
                        mstrInstrumentName = pstrParameters(CInt(ADDOrder_Positions.Instrument)).Trim.ToUpper
                        If gblnZALROROSelf Or gblnZALROROAll Then
                            ' The typed expiry is converted to its long form for the script
                            ' lookup. The local database utility is used when gblnZALROROSelf or
                            ' gblnZALROROAll is set. The typed form is kept separately for the
                            ' derivative order entry.
                            mstrExpiryDateLong = gobjUtilitySQLScript.GetLongExpiryDateForScript(mintExchangeId, pstrParameters(CInt(ADDOrder_Positions.Expiry)), mintMarketId.ToString)
                        Else
                            mstrExpiryDateLong = gobjUtilityScript.GetLongExpiryDateForScript(mintExchangeId, pstrParameters(CInt(ADDOrder_Positions.Expiry)), mintMarketId.ToString)
                        End If

                        mstrExpiryDate = pstrParameters(CInt(ADDOrder_Positions.Expiry))
                        mstrOptionType = pstrParameters(CInt(ADDOrder_Positions.OptionType)).Trim.ToUpper
                        mstrStrikePrice = pstrParameters(CInt(ADDOrder_Positions.StrikePrice))
                    End If

                    ' A failed validation raises ForceFullOrderSent with the reason and "0" as the
                    ' buy/sell indicator. SendOrders is then never called.
                    If ValidateValues(lstrMessage) Then
                        SendOrders()
                    Else
                        OrderSentToServer(lstrMessage, CStr(0))
                    End If
                End SyncLock
            Catch ex As Exception
                Logger.WriteLog("Error in AddOrder While placing Order from Excel. " & ex.Message)
                Logger.WriteLog("Error in AddOrder While placing Order from Excel. " & ex.StackTrace)
            End Try
        End Sub


        ''' <summary>
        ''' Takes only the order id, quantity and price from the message. All other fields come from
        ''' the stored order image, so the modify keeps the original exchange, symbol, client and
        ''' contract. A non-numeric id throws in CLng and is only logged.
        ''' </summary>
        Private Sub EditOrder(ByVal pstrParameters() As String)
            Try
                Dim lstrMessage As String = ""
                Dim lstrOrderImage As String
                Dim lobjOrderImage As RecordSplitter.RecordHelper
                mstrOrderId = pstrParameters(CInt(EDITOrder_Position.OrderID))

                lstrOrderImage = GetOrderImage(CLng(mstrOrderId))
                lobjOrderImage = New RecordSplitter.RecordHelper(lstrOrderImage)
                ' The first field of the image is the status flag. Order data is read from row
                ' ROW_DATA_START onward.
                If lobjOrderImage.getField(0, 0) = SUCCESS_FLAG Then

                    mintMode = CashOrderEntry.MODES.Edit
                    mblnIsIOC = False
                    mstrBuyOrSell = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_BuySellIndicator)
                    If mstrBuyOrSell = "1" Then
                        mstrBuyOrSell = "BUY"
                    ElseIf mstrBuyOrSell = "2" Then
                        mstrBuyOrSell = "Sell"
                    End If

                    ' The image stores ids, so they are turned back into strings here. The entry
                    ' objects need both forms.
                    mintExchangeId = CInt(lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_Source))
                    mstrExchange = gobjUtilityEMS.GetExchangeString(CStr(mintExchangeId))

                    mintMarketId = CInt(lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_Market))
                    mstrMarket = gobjUtilityEMS.GetMarketString(CStr(mintMarketId))
                    mstrSymbol = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_Symbol)

                    mstrQty = pstrParameters(CInt(EDITOrder_Position.Quanity))
                    mstrPrice = pstrParameters(CInt(EDITOrder_Position.Price))


                    mstrClient = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_USBackOfficeId)

                    mstrOrderNumber = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_OrderNumber)

                    mstrRowState = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_RowState)

                    ' Converted to the retention string. SetCashValuesFromControl uses it only
                    ' when the cash entry is in edit mode.
                    mstrGoodTillDate = CashOrderEntry.GetRetentionTypeString(lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_GoodTillDate))

                    mstrInstitutionClient = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_IntuitionalClient)
                    mlngToken = CLng(lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_Token))
                    ' "2" marks a pro order and "1" a client order. Any other value leaves
                    ' mblnIsProClient unchanged.
                    If lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_ProClientIndicator).Trim = "2" Then
                        mblnIsProClient = True
                    ElseIf lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_ProClientIndicator).Trim = "1" Then
                        mblnIsProClient = False
                    End If
                    If mintMarketId = MKT_EQUITY_VALUE Then
                        mstrSeries = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_Series)


                    Else
                        mstrInstrumentName = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_InstrumentType)

                        ' The image already holds the long expiry, so here the conversion runs in
                        ' reverse to rebuild the string form the derivative entry needs.
                        mstrExpiryDateLong = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_ExpiryDate)
                        If gblnZALROROAll OrElse gblnZALROROSelf Then
                            mstrExpiryDate = gobjUtilitySQLScript.GetStringExpiryDate(mintExchangeId, CLng(mstrExpiryDateLong), CStr(mintMarketId))
                        Else
                            mstrExpiryDate = gobjUtilityScript.GetStringExpiryDate(mintExchangeId, CLng(mstrExpiryDateLong), CStr(mintMarketId))
                        End If
                        mstrOptionType = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_OptionType)

                        mstrStrikePrice = lobjOrderImage.getFieldByName(ROW_DATA_START, OrderBean.f_StrikePrice)

                    End If

                    If ValidateValues(lstrMessage) Then
                        SendOrders()
                    Else
                        OrderSentToServer(lstrMessage, CStr(0))
                    End If
                Else
                    ' A missing image is only logged. No event reaches the caller.
                    Logger.WriteLog("Excel Order Entry. OrderImageNotFound while editing order for OEID" & pstrParameters(CInt(EDITOrder_Position.OrderID)))

                End If
            Catch ex As Exception
                Logger.WriteLog("Error in EditOrder While placing Order from Excel. " & ex.Message)
                Logger.WriteLog("Error in EditOrder While placing Order from Excel. " & ex.StackTrace)
            End Try

        End Sub


        ''' <summary>
        ''' Builds the order id, the cancellation transaction code and OEDestination as name/value
        ''' pairs and posts them to the delete servlet. No validation runs, the reply is not read
        ''' and no event is raised.
        ''' </summary>
        Private Sub CancelOrder(ByVal pstrParameters() As String)
            Try

                Dim lstrCancelOrderParamNames(5) As String
                Dim lstrCancelOrderParamValues(5) As String
                Dim lstrOrderId As String

                lstrOrderId = pstrParameters(CInt(EDITOrder_Position.OrderID))
                lstrCancelOrderParamNames(0) = Constants.Orders.OE_ID
                lstrCancelOrderParamValues(0) = lstrOrderId

                lstrCancelOrderParamNames(1) = Constants.Orders.OE_TRANSCODE
                lstrCancelOrderParamValues(1) = CStr(Constants.Orders.ORDER_CANCELLATION_TRANSCODE)

                lstrCancelOrderParamNames(2) = "OEDestination"
                lstrCancelOrderParamValues(2) = CStr(1)

                ' gblnSendOrderOverInteractiveIP chooses between the interactive and the regular
                ' server with the same parameters.
                If gblnSendOrderOverInteractiveIP Then
                    GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, lstrCancelOrderParamNames, lstrCancelOrderParamValues, False, Nothing, False, "")
                Else
                    GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, lstrCancelOrderParamNames, lstrCancelOrderParamValues, False, Nothing, False, "")
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in CancelOrder While placing Order from Excel. " & ex.Message)
                Logger.WriteLog("Error in CancelOrder While placing Order from Excel. " & ex.StackTrace)
            End Try
        End Sub

#End Region

#Region "Private Methods to Handle Messages From Excel."

        ''' <summary>
        ''' Returns the stored order record for an order id. It comes from the local database when
        ''' FetchFromLocalDatabase allows it, and otherwise from the pre-edit servlet. On an
        ''' exception it shows a dialog and returns the value held so far, which is "" if the fetch
        ''' itself failed.
        ''' </summary>
        Private Function GetOrderImage(ByVal plngOrderId As Long) As String
            Dim lstrOrdeImage As String = ""
            Dim lstrOENames(3) As String
            Dim lstrOEValues(3) As String
            lstrOENames(0) = OE_ID
            lstrOEValues(0) = CStr(plngOrderId)
            Try
                'Geting Orderimage from Local DB
                If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then

                    Dim lobjOrder As ZALRORO.Order

                    ' The shared transaction connection is locked so that OpenTable and the query
                    ' run as one unit against it.
                    SyncLock gobjTransactionConn
                        lobjOrder = New ZALRORO.Order
                        ' The table is opened before each query, for the current user and the
                        ' startup path.
                        ZALRORO.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath)
                        lstrOrdeImage = lobjOrder.GetPreEditOrderUsingOrderId(gobjTransactionConn, plngOrderId)
                    End SyncLock
                Else
                    lstrOrdeImage = GetDataFromServer(Constants.Orders.SERVLET_NAME_PRE_EDIT_ORDER, lstrOENames, lstrOEValues)
                End If

            Catch ex As Exception
                CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, "ExcelOrderEntry", CType(CommonDialog.CustomDialogIcons.Information + CommonDialog.CustomDialogIcons.Error, CommonDialog.CustomDialogIcons))
            End Try

            Return lstrOrdeImage

        End Function

        ''' <summary>
        ''' Checks run in a fixed order and the first failure sets the message. For example,
        ''' exchange id 0 with a blank symbol reports only "Invalid Exchange". Quantity, price and
        ''' option type are not checked here.
        ''' </summary>
        Private Function ValidateValues(ByRef mstrMessage As String) As Boolean
            If mintExchangeId <= 0 Then
                mstrMessage = "Invalid Exchange"
                Return False
            ElseIf mintMarketId <= 0 Then
                mstrMessage = "Invalid Market"
                Return False
            ElseIf (mstrSymbol Is Nothing OrElse mstrSymbol.Trim.Length = 0) Then
                mstrMessage = "Symbol cant be blank."
                Return False
            ElseIf (mstrClient Is Nothing OrElse mstrClient.Trim.Length = 0) Then
                mstrMessage = "ClientId cant be blank"
                Return False
            ElseIf mintMarketId = MKT_EQUITY_VALUE Then
                ' Equity needs only the series, while the other markets need instrument, expiry
                ' and strike.
                If mstrSeries Is Nothing OrElse mstrSeries.Trim.Length = 0 Then
                    mstrMessage = "Series cant be blank."
                    Return False
                End If
            Else
                If mstrInstrumentName Is Nothing OrElse mstrInstrumentName.Trim.Length = 0 Then
                    mstrMessage = "Instrument Name cant be blank."
                    Return False
                ElseIf mstrExpiryDate Is Nothing OrElse mstrExpiryDate.Trim.Length = 0 Then
                    mstrMessage = "ExpiryDate  cant be blank."
                    Return False
                ElseIf mstrStrikePrice Is Nothing OrElse mstrStrikePrice.Trim.Length = 0 Then
                    mstrMessage = "StrikePrice cant be blank."
                    Return False
                End If
            End If
            Return True
        End Function


        ''' <summary>
        ''' Resolves the script, builds one entry per order info and saves them. The shared fields
        ''' must already hold a validated order.
        ''' </summary>
        Private Sub SendOrders()

            SyncLock lobjSendOrderLock
                Dim lcolOrderInfo As ArrayList
                ' A strike containing "-1" is passed unchanged. Any other strike gets "00"
                ' appended before the lookup, so "250" becomes "25000". The entry itself later
                ' receives the unmodified strike.
                lcolOrderInfo = GetCurrentlySelectedScript(mstrClient, mintExchangeId, mintMarketId, _
                                                                mstrInstrumentName, mstrExpiryDateLong, _
                                                                CStr(IIf(mstrStrikePrice IsNot Nothing AndAlso mstrStrikePrice.Contains("-1"), mstrStrikePrice, mstrStrikePrice & "00")), _
                                                                mstrOptionType, mstrSymbol, mstrSeries, mlngToken)
                ' GetCurrentlySelectedScript returns an empty list rather than Nothing when the
                ' script is not found. In that case the loop adds nothing and SaveOrder has
                ' nothing to save.
                If Not lcolOrderInfo Is Nothing Then

                    Dim lobjOrderInfo As OrderInfo

                    Dim lobjCashOrderEntry As CashOrderEntry
                    Dim lobjDerivativeOrderEntry As DerivativesOrderEntry

                    mobjOrderEntry = New ArrayList

                    For Each lobjOrderInfo In lcolOrderInfo

                        If mintMarketId = MKT_EQUITY_VALUE Then
                            ' The order info keeps the raw Excel text for quantity and price. The
                            ' same values are copied again onto the entry in
                            ' SetCashValuesFromControl.
                            CType(lobjOrderInfo, CashOrderInfo).Volume = mstrQty
                            CType(lobjOrderInfo, CashOrderInfo).Price = mstrPrice
                            lobjCashOrderEntry = New CashOrderEntry(CType(lobjOrderInfo, CashOrderInfo))
                            If mintMode = CashOrderEntry.MODES.Add OrElse mintMode = CashOrderEntry.MODES.Add Then
                                lobjCashOrderEntry.Mode = CashOrderEntry.MODES.Add
                            ElseIf mintMode = CashOrderEntry.MODES.Edit Then
                                lobjCashOrderEntry.Mode = CashOrderEntry.MODES.Edit
                            End If
                            lobjCashOrderEntry.BusinessLogic = gobjBusinessLogic
                            lobjCashOrderEntry.BuySellIndicator = lobjOrderInfo.BuySellIndicator
                            ' Routes the entry's OrderSent notifications into ForceFullOrderSent.
                            RemoveHandler lobjCashOrderEntry.OrderSent, AddressOf OrderSentToServer
                            AddHandler lobjCashOrderEntry.OrderSent, AddressOf OrderSentToServer
                            ' Must run after Mode is set, because the edit-only fields and the
                            ' retention override branch on Mode.
                            SetCashValuesFromControl(lobjCashOrderEntry, CType(lobjOrderInfo, CashOrderInfo).Price)
                            lobjCashOrderEntry.ExcelFlag = "E"
                            mobjOrderEntry.Add(lobjCashOrderEntry)
                        Else
                            ' Outside commodities and currency, the quantity is counted in lots.
                            ' For example, "2" with a board lot of 50 becomes "100", and the
                            ' result replaces mstrQty itself.
                            If mintMarketId = MKT_COMMODITIES_VALUE OrElse mintMarketId = MKT_CURRENCY_VALUE Then
                                mstrQty = mstrQty
                            Else
                                mstrQty = CStr(CDbl(mstrQty) * CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.BoardLotQuantity)
                            End If

                            CType(lobjOrderInfo, DerivativesOrderInfo).Volume = mstrQty
                            CType(lobjOrderInfo, DerivativesOrderInfo).Price = mstrPrice
                            lobjDerivativeOrderEntry = New DerivativesOrderEntry(CType(lobjOrderInfo, DerivativesOrderInfo))
                            If mintMode = CashOrderEntry.MODES.Add OrElse mintMode = CashOrderEntry.MODES.Add Then
                                lobjDerivativeOrderEntry.Mode = CashOrderEntry.MODES.Add
                            ElseIf mintMode = CashOrderEntry.MODES.Edit Then
                                lobjDerivativeOrderEntry.Mode = CashOrderEntry.MODES.Edit
                            End If
                            lobjDerivativeOrderEntry.BusinessLogic = gobjBusinessLogic
                            lobjDerivativeOrderEntry.BuySellIndicator = lobjOrderInfo.BuySellIndicator
                            RemoveHandler lobjDerivativeOrderEntry.OrderSent, AddressOf OrderSentToServer
                            AddHandler lobjDerivativeOrderEntry.OrderSent, AddressOf OrderSentToServer
                            SetDerivativeValuesFromControl(lobjDerivativeOrderEntry, CType(lobjOrderInfo, DerivativesOrderInfo).Price)
                            lobjDerivativeOrderEntry.ExcelFlag = "E"
                            mobjOrderEntry.Add(lobjDerivativeOrderEntry)
                        End If
                    Next
                    ' Saving happens only after every entry has been built.
                    SaveOrder()

                Else
                    Logger.WriteLog("ExcelOrderEntry.Error in SendOrders.")
                End If

            End SyncLock

        End Sub


        ''' <summary>
        ''' Saves each entry in list order and stops at the first failure. That failure raises
        ''' ForceFullOrderSent with the save message. A successful save raises nothing here.
        ''' </summary>
        Private Sub SaveOrder()
            Dim lintOrderSequence As Integer
            Dim lblnResult As Boolean
            Dim lstrMessage As String = String.Empty
            Dim lstrBuySellIndicator As String
            Dim lintCount As Integer
            For lintCount = 0 To mobjOrderEntry.Count - 1
                If mobjOrderEntry(lintCount).GetType Is GetType(CashOrderEntry) Then
                    lblnResult = CType(mobjOrderEntry(lintCount), CashOrderEntry).SaveOrder(Nothing, lstrMessage, lintOrderSequence, False, False, False)
                    mintOrderEntryState = CType(mobjOrderEntry(lintCount), CashOrderEntry).OrderEntryState
                    lstrBuySellIndicator = CType(mobjOrderEntry(lintCount), CashOrderEntry).BuySellIndicator
                Else
                    ' The derivative SaveOrder takes one more Boolean than the cash one.
                    lblnResult = CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).SaveOrder(Nothing, lstrMessage, lintOrderSequence, False, False, True, False)
                    mintOrderEntryState = CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).OrderEntryState
                    lstrBuySellIndicator = CType(mobjOrderEntry(lintCount), DerivativesOrderEntry).BuySellIndicator
                End If
                If Not lblnResult Then
                    OrderSentToServer(lstrMessage, lstrBuySellIndicator)
                    Return
                End If
            Next

        End Sub

        ''' <summary>
        ''' Resolves one script and returns a list holding a single CashOrderInfo or
        ''' DerivativesOrderInfo, or an empty list. Besides its parameters it also reads
        ''' mstrBuyOrSell and mstrIsIOC from the instance.
        ''' </summary>
        Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal plngToken As Long) As ArrayList
            Dim lcolOrderInfo As New ArrayList
            Dim lobjOrderInfo As OrderInfo
            Dim lobjScript As Utilities.IScript
            ' With a token above zero and the cache present, only keys already in
            ' gdctIsctiptExcelColl are resolved. The key is token^exchange^market, so token 1234,
            ' exchange 1, market 2 gives "1234^1^2". An absent key, or a key with no script, is
            ' looked up and the result is stored under that key.
            If gdctIsctiptExcelColl IsNot Nothing AndAlso plngToken > 0 Then
                If gdctIsctiptExcelColl.ContainsKey(CStr(plngToken) & "^" & pintExchangeId & "^" & pintMarketId) Then
                    lobjScript = gdctIsctiptExcelColl(CStr(plngToken) & "^" & pintExchangeId & "^" & pintMarketId)
                End If
                If lobjScript Is Nothing Then
                    lobjScript = gobjUtilityScript.GetScript(pintExchangeId, plngToken, pintMarketId)
                    If lobjScript Is Nothing Then
                        lobjScript = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
                    End If
                    gdctIsctiptExcelColl(CStr(plngToken) & "^" & pintExchangeId & "^" & pintMarketId) = lobjScript
                End If

            Else
                ' Without a cache or a positive token, the token lookup runs first and the
                ' descriptive lookup is the fallback. When the token is 0, the token lookup
                ' receives 0.
                lobjScript = gobjUtilityScript.GetScript(pintExchangeId, plngToken, pintMarketId)
                If lobjScript Is Nothing Then
                    lobjScript = gobjUtilityScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
                End If
            End If

            If Not lobjScript Is Nothing Then
                ' The script is cast to SecurityBase for equity and to ContractBase otherwise. A
                ' mismatched script throws, and that exception reaches the catch in AddOrder or
                ' EditOrder.
                If pintMarketId = MKT_EQUITY_VALUE Then 'equity market
                    lobjOrderInfo = New CashOrderInfo
                    CType(lobjOrderInfo, CashOrderInfo).Delivery = False

                    CType(lobjOrderInfo, CashOrderInfo).SecurityInfo = CType(lobjScript, Utilities.SecurityBase)

                    If mstrBuyOrSell = Constants.General.BUY Then

                        CType(lobjOrderInfo, CashOrderInfo).BuySellIndicator = BUY_VALUE

                    Else

                        CType(lobjOrderInfo, CashOrderInfo).BuySellIndicator = SELL_VALUE

                    End If
                    CType(lobjOrderInfo, CashOrderInfo).Symbol = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Symbol

                    CType(lobjOrderInfo, CashOrderInfo).Series = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Series

                    CType(lobjOrderInfo, CashOrderInfo).Token = CType(lobjOrderInfo, CashOrderInfo).SecurityInfo.Id

                    ' The comparison is case-sensitive against "True". The entry's final
                    ' ImmediateOrCancel is still set from mblnIsIOC in Set*ValuesFromControl.
                    If mstrIsIOC = "True" Then
                        CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel = CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel
                    Else
                        CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel = Not CType(lobjOrderInfo, CashOrderInfo).ImmediateOrCancel
                    End If
                Else
                    lobjOrderInfo = New DerivativesOrderInfo
                    CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo = CType(lobjScript, Utilities.ContractBase)
                    If mstrBuyOrSell = Constants.General.BUY.ToString Then

                        CType(lobjOrderInfo, DerivativesOrderInfo).BuySellIndicator = BUY_VALUE

                    Else

                        CType(lobjOrderInfo, DerivativesOrderInfo).BuySellIndicator = SELL_VALUE
                    End If
                    CType(lobjOrderInfo, DerivativesOrderInfo).Symbol = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Symbol

                    CType(lobjOrderInfo, DerivativesOrderInfo).InstrumentName = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName


                    ' The descriptive fields are taken from the resolved contract, not from the
                    ' Excel text.
                    CType(lobjOrderInfo, DerivativesOrderInfo).ExpiryDate = CStr(CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.ExpiryDate)

                    CType(lobjOrderInfo, DerivativesOrderInfo).StrikePrice = CStr(CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.StrikePrice)

                    CType(lobjOrderInfo, DerivativesOrderInfo).OptionType = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.OptionType

                    CType(lobjOrderInfo, DerivativesOrderInfo).Token = CType(lobjOrderInfo, DerivativesOrderInfo).ContractInfo.Id
                    If mstrIsIOC = "True" Then
                        CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel = CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel
                    Else
                        CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel = Not CType(lobjOrderInfo, DerivativesOrderInfo).ImmediateOrCancel
                    End If
                End If


                ' The client id fills both LoginId and BackOfficeId.
                lobjOrderInfo.LoginId = pstrBackOfficeId
                lobjOrderInfo.BackOfficeId = pstrBackOfficeId

                lobjOrderInfo.Exchange = CStr(pintExchangeId)

                lobjOrderInfo.Market = CStr(pintMarketId)

                ' The token always ends up as the resolved script's id, whichever lookup found it.
                lobjOrderInfo.Token = lobjScript.Id

                lcolOrderInfo.Add(lobjOrderInfo)
            Else
                ' Shows a dialog and returns the empty list.
                CommonDialog.MyMessage.Show("Scrip Not found.", gstrMyTitle, "ExcelOrderEntry", CType(CommonDialog.CustomDialogIcons.Information + CommonDialog.CustomDialogIcons.Error, CommonDialog.CustomDialogIcons))
            End If
            Return lcolOrderInfo
        End Function

        ''' <summary>
        ''' Copies the shared cash fields onto the entry. The disclosed and remaining disclosed
        ''' volumes equal the full quantity. The entry mode must be set before the call.
        ''' </summary>
        Private Sub SetCashValuesFromControl _
                           (ByRef pobjCashOrderEntry As CashOrderEntry, ByVal pstrPrice As String)
            pobjCashOrderEntry.Exchange = mstrExchange

            pobjCashOrderEntry.Market = mstrMarket

            pobjCashOrderEntry.Symbol = mstrSymbol

            pobjCashOrderEntry.Series = mstrSeries

            pobjCashOrderEntry.Price = pstrPrice

            pobjCashOrderEntry.Volume = mstrQty

            pobjCashOrderEntry.DisclosedVolume = mstrQty

            pobjCashOrderEntry.DisclosedVolumeRemaining = mstrQty

            ' Adds always use EOSESS. Edits replace it below with the retention from the order
            ' image.
            pobjCashOrderEntry.OrderRetentionStatus = Constants.General.EOSESS

            pobjCashOrderEntry.InstitutionalClient = mstrInstitutionClient

            pobjCashOrderEntry.ParticipantCode = ""

            pobjCashOrderEntry.Delivery = False

            pobjCashOrderEntry.BackOfficeId = mstrClient

            ' The approver is the logged-in user, whoever the client is.
            pobjCashOrderEntry.ActualApproverId = CStr(gobjUtilityLoginDetails.UserId)

            pobjCashOrderEntry.AdminUsId = ""

            pobjCashOrderEntry.BatchOrder = False

            pobjCashOrderEntry.ImmediateOrCancel = mblnIsIOC
            ' OrderType and BookType both take ORDER_TYPE_RL.
            pobjCashOrderEntry.OrderType = Constants.General.ORDER_TYPE_RL

            'Setting Book type Normal/Spot
            pobjCashOrderEntry.BookType = Constants.General.ORDER_TYPE_RL
            ' On a modify, this replaces the EOSESS value assigned earlier in this method.
            If pobjCashOrderEntry.Mode = CashOrderEntry.MODES.Edit Then pobjCashOrderEntry.OrderRetentionStatus = mstrGoodTillDate

            pobjCashOrderEntry.ProClientIndicator = mblnIsProClient
            ' Edit mode adds the transaction code, row state, order id and order number taken from
            ' the image.
            If pobjCashOrderEntry.Mode = CashOrderEntry.MODES.Edit Then
                pobjCashOrderEntry.TransactionCode = "2040"

                pobjCashOrderEntry.RowState = mstrRowState

                pobjCashOrderEntry.OrderId = mstrOrderId

                pobjCashOrderEntry.OrderNumber = mstrOrderNumber

            End If

        End Sub

        ''' <summary>
        ''' Copies the shared derivative fields onto the entry. The retention fields that get
        ''' cleared depend on the market string, and edits add the exchange id as Source.
        ''' </summary>
        Private Sub SetDerivativeValuesFromControl _
                            (ByRef pobjDerivativeOrderEntry As DerivativesOrderEntry, ByVal pstrPrice As String)

            pobjDerivativeOrderEntry.Exchange = mstrExchange

            pobjDerivativeOrderEntry.Market = mstrMarket

            pobjDerivativeOrderEntry.InstrumentName = mstrInstrumentName

            pobjDerivativeOrderEntry.Symbol = mstrSymbol

            pobjDerivativeOrderEntry.ExpiryDate = mstrExpiryDate

            pobjDerivativeOrderEntry.StrikePrice = mstrStrikePrice

            pobjDerivativeOrderEntry.OptionType = mstrOptionType

            ' The quantity is trimmed here but not for cash entries.
            pobjDerivativeOrderEntry.Volume = mstrQty.Trim()

            pobjDerivativeOrderEntry.Price = pstrPrice

            pobjDerivativeOrderEntry.TriggerPrice = ""

            pobjDerivativeOrderEntry.BackOfficeId = mstrClient

            pobjDerivativeOrderEntry.ImmediateOrCancel = mblnIsIOC

            ' Derivative and currency markets clear the retention status as well. Commodities
            ' clear only good-till-cancel and good-till-date, so the entry keeps its own retention
            ' status.
            If pobjDerivativeOrderEntry.Market.Trim.ToUpper = MKT_DERIVATIVE.ToUpper _
            OrElse pobjDerivativeOrderEntry.Market.Trim.ToUpper = MKT_CURRENCY.ToUpper Then

                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.OrderRetentionStatus = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            ElseIf pobjDerivativeOrderEntry.Market.Trim.ToUpper = MKT_COMMODITIES.ToUpper Then
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            End If

            pobjDerivativeOrderEntry.ProClientIndicator = mblnIsProClient

            pobjDerivativeOrderEntry.ClientType = ""

            ' Cleared on every market, including those not matched above.
            pobjDerivativeOrderEntry.GoodTillCancel = ""
            pobjDerivativeOrderEntry.OrderType = ORDER_TYPE_LIMIT_VALUE

            pobjDerivativeOrderEntry.UserRemarks = ""
            pobjDerivativeOrderEntry.ParticipantCode = ""
            If pobjDerivativeOrderEntry.Mode = CashOrderEntry.MODES.Edit Then
                pobjDerivativeOrderEntry.TransactionCode = "2040"
                pobjDerivativeOrderEntry.RowState = mstrRowState
                pobjDerivativeOrderEntry.OrderId = mstrOrderId
                pobjDerivativeOrderEntry.OrderNumber = mstrOrderNumber
                pobjDerivativeOrderEntry.Source = CStr(mintExchangeId)

            End If

        End Sub

        ''' <summary>
        ''' Matches the two-argument OrderSent signature of the entries. It drops the buy/sell
        ''' indicator and raises ForceFullOrderSent with the message only.
        ''' </summary>
        Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
            RaiseEvent ForceFullOrderSent(pstrMessage)
        End Sub

#End Region

    End Class

End Namespace
