' Shows the trades of one basket and can send them back to the server as a single new basket
' order. The caller sets BasketRefNo, USID, AdminUSID and Flag before the form loads. Load then
' requests "ListBasketTrades" with those values, and FillBasketTradeDetail fills the list from the
' reply on the window's thread. The button reads every listed row in PlaceOrderForBasket and
' builds one BasketOrderInfo per token. PlaceBasketOrder then sends "AddBasketOrder" with a names
' array and a values array whose positions line up through FNOBuySellParameters, and
' OrderResponseArrived reports the answer.
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports Utilities

Public Class frmBasketTradeDetail
    ''' <summary>
    ''' Sent as "BasketRefNo" with the listing request. In CancelOrder mode GetValuesContract also
    ''' sends the text after its first "=" as the order's basket reference.
    ''' </summary>
    Private _basketRefNo As String

    Public Property BasketRefNo() As String
        Get
            Return _basketRefNo
        End Get
        Set(ByVal value As String)
            _basketRefNo = value
        End Set
    End Property

    ''' <summary>
    ''' Sent only as "usid" in the ListBasketTrades request.
    ''' </summary>
    Private _usId As String

    Public Property USID() As String
        Get
            Return _usId
        End Get
        Set(ByVal value As String)
            _usId = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses the mode. CancelOrder shows "Execute Residual Basket" and keeps each row's side.
    ''' DetailTrade shows "Square Off Basket" and reverses each side. Any other value hides the
    ''' button.
    ''' </summary>
    Private _flage As frmAddBasketOrders.TradeType
    Public Property Flag() As frmAddBasketOrders.TradeType
        Get
            Return _flage
        End Get
        Set(ByVal value As frmAddBasketOrders.TradeType)
            _flage = value
        End Set
    End Property

    ''' <summary>
    ''' Sent only as "AdminUSID" in the ListBasketTrades request.
    ''' </summary>
    Private _adminUsId As String
    Public Property AdminUSID() As String
        Get
            Return _adminUsId
        End Get
        Set(ByVal value As String)
            _adminUsId = value
        End Set
    End Property
    ''' <summary>
    ''' Equals the number of FNOBuySellParameters members, Destination (0) through BasketName (42).
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 43

    ''' <summary>
    ''' Each member is a position shared by the names array from GetNamesContract and the values
    ''' array from GetValuesContract, so a name and its value must sit at the same index. Legs after
    ''' the first follow BasketName: the second leg at 43, the third at 44, and so on.
    ''' </summary>
    Enum FNOBuySellParameters
        Destination = 0
        Market
        Token
        NseToken
        Symbol
        Name
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        VolumeRemaining
        BuySellIndicator
        DisclosedVolume
        SolicitorPeriod
        BackOfficeId
        Reason
        GoodTillCancel
        IOC
        UserId
        LoginId
        ProClientIndicator
        ParticipantCode
        TransactionCode
        OrderId
        OrderNumber
        Source
        RowState
        OrderType
        ClientType
        Settlor
        UserRemarks
        Series
        ExcelFlag
        GoodTillDate
        AON
        TotalBasketOrders
        ZalvitroToken
        Delivery
        BasketRefNo
        BasketName

    End Enum

    ''' <summary>
    ''' Reply handler for AddBasketOrder. It stays Nothing until Load runs, so an order can only be
    ''' placed after the form has loaded.
    ''' </summary>
    Private mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned

    Private Sub frmBasketTradeDetail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmBasketTradeDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnSquareOff.Visible = True
        lsvTradeDetails.ShowSelectColumns = False
        lsvTradeDetails.ShowSaveSettings = False
        ' This is created before any request so PlaceBasketOrder can pass it as the reply handler
        ' for AddBasketOrder. The answer comes on the sending thread; its message and the close run
        ' on the window's thread.
        mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(Sub(pstrResponse) BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived), pstrResponse))
        Try
            Dim lstrFields(5) As String
            Dim lstrVals(5) As String
            If Flag = frmAddBasketOrders.TradeType.CancelOrder Then
                btnSquareOff.Text = "Execute Residual Basket"
            ElseIf Flag = frmAddBasketOrders.TradeType.DetailTrade Then
                btnSquareOff.Text = "Square Off Basket"
            Else
                btnSquareOff.Text = ""
                btnSquareOff.Visible = False
            End If

            Dim lstrResult As String = Nothing
            lstrFields(0) = "flag"
            ' Flag is sent as its numeric enum value, and the server's reply depends on it
            ' together with BasketRefNo.
            lstrVals(0) = Flag

            lstrFields(1) = "BasketRefNo"
            lstrVals(1) = BasketRefNo

            lstrFields(2) = "usid"
            lstrVals(2) = USID

            lstrFields(3) = "AdminUSID"
            lstrVals(3) = AdminUSID
            ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
            Dim lobjMessageDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(Sub(pstrResult) BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf FillBasketTradeDetail), pstrResult))
            ' The listing arrives through lobjMessageDelegate, which hands it to
            ' FillBasketTradeDetail, rather than through this return value.
            lstrResult = modMDI.GetDataFromServer("ListBasketTrades", lstrFields, lstrVals, False, lobjMessageDelegate, False, "")
        Catch ex As Exception
            Logger.WriteLog("Error while frmBasketTradeDetail_Load : " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Field (0,0) of the reply holds the status and field (0,1) the server's message. On success
    ''' the list is cleared first, so a new listing replaces the rows instead of adding to them. On
    ''' failure the message is shown and the form closes, since there is nothing to act on.
    ''' Exceptions are only logged.
    ''' </summary>
    Public Sub FillBasketTradeDetail(ByVal pstrResult As String)
        Try
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                lsvTradeDetails.ClearObjects()
                lsvTradeDetails.SetMessage(lobjRecordHelper)
            Else
                MessageBox.Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK)
                Me.Close()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while FillBasketTrade :" + ex.Message)
        End Try
    End Sub

    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        ' Both branches run the same PlaceOrderForBasket and differ only in the prompt. Flag then
        ' decides inside it whether sides are reversed.
        If Flag = frmAddBasketOrders.TradeType.DetailTrade Then
            If MessageBox_Show(Me, "Are you sure you want Square Off?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    PlaceOrderForBasket()
                Catch ex As Exception
                    Logger.WriteLog("Error while btnSquareOff_Click : " + ex.Message)
                End Try
            End If
        Else
            If MessageBox_Show(Me, "Are you sure you want ReOrder Cancel Basket?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    PlaceOrderForBasket()
                Catch ex As Exception
                    Logger.WriteLog("Error while btnSquareOff_Click : " + ex.Message)
                End Try
            End If

        End If
    End Sub

    ''' <summary>
    ''' Turns every list row into one basket leg. Any bad row (empty token, unknown or repeated
    ''' script, quantity of zero or less) stops the whole basket, so a partial basket is never sent.
    ''' A token or quantity that is not numeric makes CLng or CInt throw, and the catch shows "Error
    ''' while place order".
    ''' </summary>
    Private Sub PlaceOrderForBasket()
        Try
            Dim lstrErrMessage As String
            Dim lsrtMultiLegOrderColl As New System.Collections.Generic.Dictionary(Of String, BasketOrderInfo)
            Dim lobjAddOrderInfo As New AdditionalBasketOrderInfo
            For lintCount As Integer = 0 To lsvTradeDetails.GetItemCount() - 1
                Dim lstrToken As String = lsvTradeDetails.GetItemAt(lintCount, 0)
                If Not String.IsNullOrEmpty(lstrToken) Then
                    Dim lobjMultiLegData As New BasketOrderInfo
                    ' Column 0 of each row holds the token, which is looked up as a script with
                    ' fixed arguments.
                    lobjMultiLegData.lobjIScript = gobjUtilityScript.GetScriptByToken(1, CLng(lstrToken), 1, True)
                    ' Legs are keyed as token^1^1, e.g. "101^1^1". A token listed twice fails
                    ' ContainsKey on its second row and aborts with the script-not-found message.
                    If lobjMultiLegData.lobjIScript IsNot Nothing AndAlso (Not lsrtMultiLegOrderColl.ContainsKey(lstrToken & "^" & 1 & "^" & 1)) Then
                        lobjMultiLegData.lintQty = CInt(lsvTradeDetails.GetItemAt(lintCount, lsvTradeDetails.GetColumnIndex("Qty")))
                        Dim lstrBuySell As String = lsvTradeDetails.GetItemAt(lintCount, lsvTradeDetails.GetColumnIndex("BuySell"))
                        ' A square off reverses each row: BUY becomes SELL, and any other text
                        ' becomes BUY. In CancelOrder mode the row's side is sent as shown,
                        ' uppercased and trimmed.
                        If Flag = frmAddBasketOrders.TradeType.DetailTrade Then
                            If lstrBuySell.ToUpper.Trim = BUY Then
                                lobjMultiLegData.lstrBuySell = SELL
                            Else
                                lobjMultiLegData.lstrBuySell = BUY
                            End If
                        Else
                            lobjMultiLegData.lstrBuySell = lstrBuySell.ToUpper.Trim
                        End If
                        ' Only the first row supplies the account details: user id, pro/client
                        ' flag, login id (used as back office id) and client type. Later rows'
                        ' values for these columns are not read.
                        If lintCount = 0 Then
                            lobjAddOrderInfo.llngUserID = CLng(lsvTradeDetails.GetItemAt(lintCount, lsvTradeDetails.GetColumnIndex("Userid")))
                            lobjAddOrderInfo.lstrProClient = lsvTradeDetails.GetItemAt(lintCount, lsvTradeDetails.GetColumnIndex("ProClient"))
                            lobjAddOrderInfo.lstrBackOfficeID = lsvTradeDetails.GetItemAt(lintCount, lsvTradeDetails.GetColumnIndex("LoginId"))
                            lobjAddOrderInfo.lstrClientType = lsvTradeDetails.GetItemAt(lintCount, lsvTradeDetails.GetColumnIndex("DispClientType"))
                        End If
                        ' Checked before the leg is added, so a later row with quantity 0 still
                        ' stops the basket after earlier rows were collected.
                        If lobjMultiLegData.lintQty <= 0 Then
                            MessageBox_Show(Me, "You can not placeOrder!Some of the script Quantity is ZERO", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        lsrtMultiLegOrderColl.Add(lstrToken & "^" & 1 & "^" & 1, lobjMultiLegData)
                    Else
                        PlaceOrderFailMessage()
                        Exit Sub
                    End If
                Else
                    PlaceOrderFailMessage()
                    Exit Sub
                End If
            Next
            lstrErrMessage = ""
            ' An empty list sends nothing and shows nothing.
            If lsrtMultiLegOrderColl.Count > 0 Then
                PlaceBasketOrder(lsrtMultiLegOrderColl, lobjAddOrderInfo)
            Else
                If Not String.IsNullOrEmpty(lstrErrMessage) Then
                    MessageBox_Show(Me, lstrErrMessage, gstrMyTitle, Me.Text, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox_Show(Me, "Error while place order" & ex.Message, gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PlaceOrderFailMessage()
        MessageBox_Show(Me, "Place order fail due to Sctipt not found", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Builds the field names for AddBasketOrder. The array has 48 + pintCount slots (upper bound
    ''' 47 + pintCount), the same size GetValuesContract builds from the same count, so names and
    ''' values pair by index.
    ''' </summary>
    Private Function GetNamesContract(ByVal pintCount As Integer, ByVal pintExcId As Integer) As String()
        Dim lstrOrderFields(47 + pintCount) As String
        lstrOrderFields(FNOBuySellParameters.Destination) = OrderBean.f_Destination
        lstrOrderFields(FNOBuySellParameters.Market) = OrderBean.f_Market
        lstrOrderFields(FNOBuySellParameters.Token) = OrderBean.f_Token
        lstrOrderFields(FNOBuySellParameters.NseToken) = OrderBean.f_NseToken
        lstrOrderFields(FNOBuySellParameters.ZalvitroToken) = OrderBean.f_ZalvitroToken
        lstrOrderFields(FNOBuySellParameters.Symbol) = OrderBean.f_Symbol
        lstrOrderFields(FNOBuySellParameters.Name) = OrderBean.f_Name
        lstrOrderFields(FNOBuySellParameters.InstrumentType) = OrderBean.f_InstrumentType
        lstrOrderFields(FNOBuySellParameters.ExpiryDate) = OrderBean.f_ExpiryDate
        lstrOrderFields(FNOBuySellParameters.StrikePrice) = OrderBean.f_StrikePrice
        lstrOrderFields(FNOBuySellParameters.OptionType) = OrderBean.f_OptionType
        lstrOrderFields(FNOBuySellParameters.Volume) = OrderBean.f_Volume
        lstrOrderFields(FNOBuySellParameters.Price) = OrderBean.f_Price
        lstrOrderFields(FNOBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice
        lstrOrderFields(FNOBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
        lstrOrderFields(FNOBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        lstrOrderFields(FNOBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
        lstrOrderFields(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod
        lstrOrderFields(FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId
        lstrOrderFields(FNOBuySellParameters.Reason) = OrderBean.f_Reason
        lstrOrderFields(FNOBuySellParameters.Delivery) = OrderBean.f_Field3
        ' These slots carry literal names, and GetValuesContract fills their values directly.
        lstrOrderFields(FNOBuySellParameters.BasketRefNo) = "BasketRefNo"

        'Check if the order is for Normal Market or Derivative Market
        If pintExcId = EX_NSE_VALUE Then
            lstrOrderFields(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
            lstrOrderFields(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        ElseIf pintExcId = EX_NCDEX_VALUE OrElse pintExcId = EX_NMCE_VALUE OrElse pintExcId = EX_DGCX_VALUE OrElse pintExcId = EX_MCX_VALUE OrElse pintExcId = EX_ZALVITRO_VALUE OrElse pintExcId = EX_USE_VALUE Then
            lstrOrderFields(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
            lstrOrderFields(FNOBuySellParameters.GoodTillCancel) = OrderConstants.PARAMORDERGTC
            lstrOrderFields(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        End If

        lstrOrderFields(FNOBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
        lstrOrderFields(FNOBuySellParameters.ParticipantCode) = OrderBean.f_Settlor

        ' ClientType and OrderType names are set only for the listed exchanges, and UserRemarks
        ' only for MCX and DGCX.
        If pintExcId = EX_NMCE_VALUE OrElse pintExcId = EX_ZALVITRO_VALUE OrElse pintExcId = EX_USE_VALUE Then
            lstrOrderFields(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
            lstrOrderFields(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
        ElseIf pintExcId = EX_MCX_VALUE OrElse pintExcId = EX_DGCX_VALUE Then
            lstrOrderFields(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
            lstrOrderFields(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
            lstrOrderFields(FNOBuySellParameters.UserRemarks) = OrderBean.f_Remarks
        End If

        lstrOrderFields(FNOBuySellParameters.TransactionCode) = ""
        lstrOrderFields(FNOBuySellParameters.OrderId) = ""
        lstrOrderFields(FNOBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
        lstrOrderFields(FNOBuySellParameters.RowState) = ""
        lstrOrderFields(FNOBuySellParameters.Source) = ""
        lstrOrderFields(FNOBuySellParameters.Settlor) = ""
        lstrOrderFields(FNOBuySellParameters.UserId) = UserBean.f_Id
        lstrOrderFields(FNOBuySellParameters.LoginId) = UserBean.f_LoginId
        lstrOrderFields(FNOBuySellParameters.ExcelFlag) = OrderBean.f_ApproverRemarks
        lstrOrderFields(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod
        lstrOrderFields(FNOBuySellParameters.Series) = OrderBean.f_Series
        lstrOrderFields(FNOBuySellParameters.AON) = "AON"
        lstrOrderFields(FNOBuySellParameters.TotalBasketOrders) = "TotalBasketOrders"
        lstrOrderFields(FNOBuySellParameters.BasketName) = "BasketName"

        ' Set to BasketName (42), the last fixed slot, so the leg names follow it.
        Dim intOrderParamCount As Integer = FNOBuySellParameters.BasketName

        ' Starts at 1 because the first leg uses the fixed slots. With pintCount 3, index 43 gets
        ' "ScriptInfo2" and index 44 gets "ScriptInfo3". A one-script basket adds no leg names.
        For lintLegCount As Integer = 1 To pintCount - 1
            lstrOrderFields(intOrderParamCount + lintLegCount) = "ScriptInfo" & (lintLegCount + 1).ToString
        Next
        Return lstrOrderFields
    End Function

    ''' <summary>
    ''' Builds the values that match GetNamesContract index for index. The first pair enumerated
    ''' from the collection fills the main order fields, and each later pair becomes one
    ''' pipe-separated leg string.
    ''' </summary>
    Private Function GetValuesContract(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo), ByVal pintExcId As Integer, ByVal pobjAddOrderInfo As AdditionalBasketOrderInfo) As String()
        Dim lstrNameValues(47 + pobjScriptColl.Count) As String
        Dim lintCount As Integer = 0
        Try
            lstrNameValues(FNOBuySellParameters.Destination) = CStr(pintExcId)
            For Each kvp As KeyValuePair(Of String, BasketOrderInfo) In pobjScriptColl
                If lintCount = 0 Then
                    lstrNameValues(FNOBuySellParameters.Token) = CStr(kvp.Value.lobjIScript.Id)
                    ' Every script must be a ZALVITROSecurity, since this cast and the ones below throw
                    ' otherwise.
                    lstrNameValues(FNOBuySellParameters.ZalvitroToken) = CStr(CType(kvp.Value.lobjIScript, ZALVITROSecurity).Token)
                    lstrNameValues(FNOBuySellParameters.NseToken) = "-1"
                    lstrNameValues(FNOBuySellParameters.InstrumentType) = ""
                    lstrNameValues(FNOBuySellParameters.ExpiryDate) = ""
                    lstrNameValues(FNOBuySellParameters.Source) = CStr(kvp.Value.lobjIScript.ExchangeId)
                    lstrNameValues(FNOBuySellParameters.Market) = CStr(kvp.Value.lobjIScript.MarketId)
                    lstrNameValues(FNOBuySellParameters.Symbol) = kvp.Value.lobjIScript.Symbol
                    lstrNameValues(FNOBuySellParameters.Series) = CType(kvp.Value.lobjIScript, ZALVITROSecurity).Series
                    lstrNameValues(FNOBuySellParameters.Volume) = CStr(kvp.Value.lintQty)
                    lstrNameValues(FNOBuySellParameters.DisclosedVolume) = ""
                    lstrNameValues(FNOBuySellParameters.Price) = "0"
                    lstrNameValues(FNOBuySellParameters.Name) = CType(kvp.Value.lobjIScript, ZALVITROSecurity).Name
                    lstrNameValues(FNOBuySellParameters.TriggerPrice) = ""
                    lstrNameValues(FNOBuySellParameters.Delivery) = "Y"
                    If Flag = frmAddBasketOrders.TradeType.CancelOrder Then
                        ' In CancelOrder mode BasketRefNo must contain "=", and the text after the
                        ' first "=" is sent, so "ref=123" sends "123". Without "=" the indexing
                        ' throws and the catch below logs it and passes it on.
                        Dim lstrArray() As String = BasketRefNo.Split("=")
                        lstrNameValues(FNOBuySellParameters.BasketRefNo) = lstrArray(1)
                    End If
                    ' BUY maps to BUY_VALUE, and any other side, including one already reversed to
                    ' SELL, maps to SELL_VALUE.
                    If kvp.Value.lstrBuySell = BUY Then
                        lstrNameValues(FNOBuySellParameters.BuySellIndicator) = BUY_VALUE
                    Else
                        lstrNameValues(FNOBuySellParameters.BuySellIndicator) = SELL_VALUE
                    End If
                Else
                    ' For example, symbol "ABC", series "EQ", quantity 10 and name "Abc Ltd" give
                    ' "ABC|EQ|10| |0|Abc Ltd|". The index BasketName + lintCount matches
                    ' GetNamesContract's BasketName + lintLegCount.
                    lstrNameValues(FNOBuySellParameters.BasketName + lintCount) = kvp.Value.lobjIScript.Symbol & "|" & CType(kvp.Value.lobjIScript, ZALVITROSecurity).Series & "|" & kvp.Value.lintQty & "| |0|" & CType(kvp.Value.lobjIScript, ZALVITROSecurity).Name & "|"
                End If
                lintCount = lintCount + 1
            Next


            lstrNameValues(FNOBuySellParameters.GoodTillDate) = ""
            lstrNameValues(FNOBuySellParameters.VolumeRemaining) = ""
            ' Pro/client comes from the first row. "2" sends indicator 2 with back office "BROKER"
            ' and client type "PRO". Any other value sends indicator 1 with that row's client type
            ' and login id. If the value is Nothing, ToString throws into the catch below.
            If pobjAddOrderInfo.lstrProClient.ToString = "2" Then
                lstrNameValues(FNOBuySellParameters.ProClientIndicator) = "2"
                lstrNameValues(FNOBuySellParameters.BackOfficeId) = "BROKER"
                lstrNameValues(FNOBuySellParameters.ClientType) = "PRO"
            Else
                lstrNameValues(FNOBuySellParameters.ProClientIndicator) = "1"
                lstrNameValues(FNOBuySellParameters.ClientType) = pobjAddOrderInfo.lstrClientType
                lstrNameValues(FNOBuySellParameters.BackOfficeId) = pobjAddOrderInfo.lstrBackOfficeID
            End If
            ' UserId is the first row's user, while LoginId is the logged-in user's id.
            lstrNameValues(FNOBuySellParameters.UserId) = CStr(pobjAddOrderInfo.llngUserID)
            lstrNameValues(FNOBuySellParameters.LoginId) = CStr(gobjUtilityLoginDetails.UserId)
            lstrNameValues(FNOBuySellParameters.IOC) = CStr(1)
            lstrNameValues(FNOBuySellParameters.OrderType) = "0"

            lstrNameValues(FNOBuySellParameters.GoodTillCancel) = ""
            lstrNameValues(FNOBuySellParameters.Settlor) = ""
            lstrNameValues(FNOBuySellParameters.OrderNumber) = ""

            lstrNameValues(FNOBuySellParameters.Reason) = ""
            lstrNameValues(FNOBuySellParameters.UserRemarks) = ""
            ' The total counts every leg, including the one held in the main fields.
            lstrNameValues(FNOBuySellParameters.TotalBasketOrders) = CStr(pobjScriptColl.Count)
            lstrNameValues(FNOBuySellParameters.AON) = YESNO_N
            lstrNameValues(FNOBuySellParameters.BasketName) = ""

        Catch ex As Exception
            Logger.WriteLog("Multileg OrderEntry GetValuesDerivative" + ex.Message)
            Throw
        End Try
        Return lstrNameValues
    End Function

    ''' <summary>
    ''' Runs on the window's thread. On failure the server's message is shown and the form stays
    ''' open so the order can be tried again. On success "Order Sent" is shown and the form closes.
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim lrecMessagesList As New RecordSplitter.RecordHelper(pstrResponse)
        If lrecMessagesList.getField(0, 0) <> SUCCESS_FLAG Then
            MessageBox_Show(Me, lrecMessagesList.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Information)
        Else
            MessageBox_Show(Me, "Order Sent", gstrMyTitle, Me.Text, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Uses exchange id 1 for both arrays. Both arrays are built from the same collection, so they
    ''' have the same length. The answer goes to mobjMessageArrivedDelegate, which Load created.
    ''' </summary>
    Private Sub PlaceBasketOrder(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo), ByVal pobjAddOrderInfo As AdditionalBasketOrderInfo)
        Try
            GetDataFromServer("AddBasketOrder", GetNamesContract(pobjScriptColl.Count, 1), GetValuesContract(pobjScriptColl, 1, pobjAddOrderInfo), False, mobjMessageArrivedDelegate, False, "")
        Catch ex As Exception
            Logger.WriteLog("Error while PlaceBasketOrder :" + ex.Message)
        End Try
    End Sub

End Class
