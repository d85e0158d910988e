' Builds a dialog that turns an existing trade into a new order for an early recall, early repay
' or roll-over. The caller must first call EditTradeAndPlaceNewOrder, which stores the trade
' details in fields, loads the contract into lobjScrip, fills the form and sets the buy/sell side
' and the quantity ceiling mintQty. The place-order button then runs ValidateParameter and
' SendOrders. SendOrders gets order info from GetCurrentlySelectedScript, wraps it in a
' DerivativesOrderEntry filled by SetDerivativeValuesFromControl, and hands the list to SaveOrder.
' Each entry's OrderSent event is passed on to listeners as ForceFullOrderSent.
Imports Constants
Imports GUI
Imports Utilities.NumericTextBox
Imports Utilities
Imports CommonDialog
Imports Infrastructure


Public Class frmEarlyRecallReturn

#Region " Constructor "

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        AddHandler txtQuantity.TextChanged, AddressOf txtQuantity_TextChenged
        ' Both boxes share the numeric key filter; the amount box has no TextChanged rewrite, so a
        ' decimal point can stay in the amount.
        AddHandler txtQuantity.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtAmount.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
    End Sub

#End Region

    ''' <summary>
    ''' Upper bound for the quantity the user may enter; ValidateParameter rejects anything larger.
    ''' It is set from the trade volume in EditTradeAndPlaceNewOrder.
    ''' </summary>
    Private Property mintQty As Long
    Private mlngTradeId As Long
    Dim mobjOrderEntry As ArrayList
    ''' <summary>
    ''' Raised once for each order entry that reports OrderSent, carrying the same message and
    ''' buy/sell indicator.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Private mstrExchange As String
    Private mintMarketId As Integer
    Private mstrSymbol As String
    Private mintExpiryDate As Integer
    Private lstrTradeTime As String
    Private mlngTradeVolume As String
    Private llngTradeNumber As String
    Private lstrParticipantCode As String
    Private mstrBackOfficeId As String
    Private lstrTradeId As String
    Private mstrScriptCode As String
    Private mstrOrderNo As String
    ''' <summary>
    ''' Holds "Buy" for a recall and "Sell" for a repay. GetCurrentlySelectedScript tests it with
    ''' Contains("Buy") to pick BUY_VALUE or SELL_VALUE.
    ''' </summary>
    Private mobjBuySell As String
    Private mblnRollOver As Boolean
    ''' <summary>
    ''' Contract loaded by EditTradeAndPlaceNewOrder. SetDerivativeValuesFromControl reads symbol,
    ''' expiry and strike from it and stops with a message when it is Nothing.
    ''' </summary>
    Dim lobjScrip As IScript
    Public Shared mstrRetainClient As String

    ''' <summary>
    ''' Returns False only in roll-over mode when no roll-over contract can be offered. If the
    ''' contract itself is not found it still returns True and leaves the form fields empty. The
    ''' field values set here are what SendOrders and SetDerivativeValuesFromControl later rely on.
    ''' </summary>
    Public Function EditTradeAndPlaceNewOrder(ByVal pstrExchangeId As String, _
                                              ByVal pstrMarketId As String, _
                                              ByVal plngTradeId As Long, _
                                              ByVal pblnIsEarlyRecall As Boolean, _
                                              ByVal pstrToken As String, _
                                              ByVal pstrOrderNumber As String, _
                                              ByVal pstrBackOfficeId As String, _
                                              ByVal pintVolume As Integer, _
                                              ByVal pblnIsRollOver As Boolean) As Boolean
        ' A recall is a buy shown on blue, and a repay is a sell shown on red. The button caption
        ' chosen here, or the roll-over caption below, is later copied into ErlyRecallRepay by
        ' SaveOrder.
        If pblnIsEarlyRecall = True Then
            Me.Text = "Early Recall"
            Me.btnPlaceOrder.Text = "Early Recall"
            mobjBuySell = "Buy"
            tblpMain.BackColor = System.Drawing.Color.Blue

        Else
            Me.Text = "Early Repay"
            Me.btnPlaceOrder.Text = "Early Repay"
            mobjBuySell = "Sell"
            tblpMain.BackColor = System.Drawing.Color.Red
        End If
        ' Roll-over keeps the buy/sell side chosen above and changes only the captions. Borrow
        ' goes with recall and Lend goes with repay.
        If pblnIsRollOver Then
            lblRollOver.Visible = True
            cboRollOver.Visible = True
            If pblnIsEarlyRecall Then
                Me.Text = "Borrow RollOver"
                Me.btnPlaceOrder.Text = "Borrow RollOver"

            Else
                Me.Text = "Lend RollOver"
                Me.btnPlaceOrder.Text = "Lend RollOver"

            End If
        Else
            lblRollOver.Visible = False
            cboRollOver.Visible = False
        End If

        mstrExchange = pstrExchangeId
        ' The market arrives as a string and is kept as the numeric id that the script lookups and
        ' the equity check in SendOrders use.
        mintMarketId = gobjUtilityEMS.GetMarketId(pstrMarketId)
        mlngTradeId = plngTradeId
        mstrScriptCode = pstrToken
        mstrOrderNo = pstrOrderNumber
        mstrBackOfficeId = pstrBackOfficeId
        mlngTradeVolume = pintVolume
        mblnRollOver = pblnIsRollOver
        EnableDisableRollOver(pblnIsRollOver)
        ' With gblnZALROROSelf or gblnZALROROAll set, the contract comes from gobjUtilitySQLScript, otherwise from
        ' gobjUtilityScript. GetCurrentlySelectedScript makes the same choice.
        If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
            lobjScrip = gobjUtilitySQLScript.GetScript(gobjUtilityEMS.GetExchangeId(mstrExchange), mstrScriptCode, mintMarketId)
        Else
            lobjScrip = gobjUtilityScript.GetScript(gobjUtilityEMS.GetExchangeId(mstrExchange), mstrScriptCode, mintMarketId)
        End If
        If Not lobjScrip Is Nothing Then

            txtOrderNo.Text = mstrOrderNo
            txtSymbol.Text = lobjScrip.Name
            mstrSymbol = lobjScrip.Name
            txtExpity.Text = DirectCast(lobjScrip, ContractBase).DisplayExpiryDate
            If pblnIsRollOver Then
                If Not String.IsNullOrEmpty(DirectCast(lobjScrip, SLBContract).RollOver) Then
                    ' The roll-over text is read as comma-separated fields. Field 1 is the near
                    ' contract token and field 2 is the far one, so fewer than three fields gives
                    ' no choices. For example, "x,101,202" looks up tokens 101 and 202.
                    Dim arrRollOver() As String = DirectCast(lobjScrip, SLBContract).RollOver.Split(CChar(","))
                    Dim lobjConNear As IScript = Nothing
                    Dim lobjConFar As IScript = Nothing

                    If arrRollOver.Length >= 3 Then
                        If Not String.IsNullOrEmpty(arrRollOver(1)) Then
                            lobjConNear = gobjUtilityScript.GetScriptByToken(gobjUtilityEMS.GetExchangeId(mstrExchange), arrRollOver(1), mintMarketId, False)
                        End If
                        If Not String.IsNullOrEmpty(arrRollOver(2)) Then
                            lobjConFar = gobjUtilityScript.GetScriptByToken(gobjUtilityEMS.GetExchangeId(mstrExchange), arrRollOver(2), mintMarketId, False)
                        End If
                        ' Each entry maps a contract token to its display expiry. The combo shows
                        ' the expiry and returns the token as SelectedValue, which
                        ' SetDerivativeValuesFromControl copies into RollOver.
                        Dim obj As New Dictionary(Of String, String)
                        If lobjConNear IsNot Nothing Then
                            obj.Add(CStr(DirectCast(lobjConNear, ContractBase).Token), DirectCast(lobjConNear, ContractBase).DisplayExpiryDate)
                        End If

                        If lobjConFar IsNot Nothing Then
                            obj.Add(CStr(DirectCast(lobjConFar, ContractBase).Token), DirectCast(lobjConFar, ContractBase).DisplayExpiryDate)
                        End If
                        Try
                            cboRollOver.DataSource = New BindingSource(obj, Nothing)
                            cboRollOver.DisplayMember = "Value"
                            cboRollOver.ValueMember = "Key"
                        Catch ex As Exception

                        End Try

                    End If

                    ' This check also covers a roll-over string with fewer than three fields,
                    ' because then neither contract was looked up.
                    If lobjConNear Is Nothing AndAlso lobjConFar Is Nothing Then
                        MyMessage.Show("You can not RollOver this Contract", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                        Return False
                    End If
                Else
                    MyMessage.Show("You can not RollOver this Contract", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    Return False
                End If

            End If

            ' The expiry kept here is passed to GetCurrentlySelectedScript as the expiry filter.
            ' The trade volume becomes both the default quantity and the ceiling in mintQty.
            mintExpiryDate = DirectCast(lobjScrip, ContractBase).ExpiryDate
            txtQuantity.Text = mlngTradeVolume
            mintQty = mlngTradeVolume
            BackOffice1.SetTxtBackOfficeId = mstrBackOfficeId

        End If
        Return True
    End Function

    Private Sub EnableDisableRollOver(ByVal pblnIsEnable As Boolean)
        cboRollOver.Enabled = pblnIsEnable
    End Sub

    Private Sub btnPlaceOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceOrder.Click

        Dim llngParameterNames(6) As String
        Dim llngParameterValue(6) As String
        ' No order is built unless quantity and amount pass validation. The form closes after
        ' SendOrders returns, whatever the save result.
        If ValidateParameter() = False Then
            Exit Sub
        End If
        llngParameterNames(0) = "Tradeid"
        llngParameterValue(0) = CStr(mlngTradeId)
        llngParameterNames(1) = "OrderNo"
        llngParameterValue(1) = lblOrderNo.Text.Trim
        llngParameterNames(2) = "OrderQuantity"
        llngParameterValue(2) = txtQuantity.Text.Trim
        llngParameterNames(3) = "OrderPrice"
        llngParameterValue(3) = txtAmount.Text.Trim
        SendOrders()
        Me.Close()

    End Sub

    ''' <summary>
    ''' GetCurrentlySelectedScript returns at most one order info. Each order info for a non-equity
    ''' market becomes a DerivativesOrderEntry that takes its volume and price from the text boxes.
    ''' On the equity market the list stays empty, so SaveOrder does nothing.
    ''' </summary>
    Private Sub SendOrders()
        Dim lintMktId As Integer
        Dim lobjScript As OrderEntry.OrderInfo
        Dim lobjScriptList As ArrayList

        lobjScriptList = GetCurrentlySelectedScript(mstrBackOfficeId, gobjUtilityEMS.GetExchangeId(mstrExchange), mintMarketId, "SLBINS", mintExpiryDate, -1, "XX", mstrSymbol, "")
        If Not lobjScriptList Is Nothing Then
            mobjOrderEntry = New ArrayList()

            For Each lobjScript In lobjScriptList
                ' Only non-equity markets are handled here. Equity order infos are skipped and
                ' never produce an entry.
                If Not mintMarketId = MKT_EQUITY_VALUE Then 'Derivative
                    DirectCast(lobjScript, OrderEntry.DerivativesOrderInfo).Volume = txtQuantity.Text
                    DirectCast(lobjScript, OrderEntry.DerivativesOrderInfo).Price = txtAmount.Text
                    Dim lobjDerivativeOrderEntry As New OrderEntry.DerivativesOrderEntry(DirectCast(lobjScript, OrderEntry.DerivativesOrderInfo))
                    lobjDerivativeOrderEntry.Mode = EnumDerivativeOrderEntryMode.Normal
                    lobjDerivativeOrderEntry.BusinessLogic = gobjBusinessLogic
                    lobjDerivativeOrderEntry.BuySellIndicator = lobjScript.BuySellIndicator
                    ' Removing the handler before adding it keeps this form from being subscribed
                    ' twice to the same entry, so ForceFullOrderSent fires once per send.
                    RemoveHandler lobjDerivativeOrderEntry.OrderSent, AddressOf Me.OrderSentToServer
                    AddHandler lobjDerivativeOrderEntry.OrderSent, AddressOf Me.OrderSentToServer
                    ' Mode is set to Normal above, which is the only mode
                    ' SetDerivativeValuesFromControl fills in.
                    SetDerivativeValuesFromControl(lobjDerivativeOrderEntry, DirectCast(lobjScript, OrderEntry.DerivativesOrderInfo).Price)
                    mobjOrderEntry.Add(lobjDerivativeOrderEntry)
                End If
            Next
            SaveOrder()
        Else
            Logger.WriteLog("Error in EarlyRecall/Returns,SendOrders. Currently Selected Scrip is nothing")
        End If

    End Sub

    ''' <summary>
    ''' Saves the entries in list order and stops at the first save that reports failure, so later
    ''' entries are not attempted. The retry string and back-office order number are shared across
    ''' iterations.
    ''' </summary>
    Private Sub SaveOrder()
        Dim lintCtr As Integer
        Dim lintBOOrderNumber As Integer
        Dim lstrRetryFromNNFC As String = String.Empty
        Dim lblnOrderPlaced As Boolean
        Dim lblnStopLossOrderPlaced As Boolean

        For lintCtr = 0 To mobjOrderEntry.Count() - 1
            ' The concrete entry type decides which SaveOrder overload is called. Derivative
            ' entries first get the button caption so the save can tell recall, repay and
            ' roll-over apart.
            If mobjOrderEntry(lintCtr).GetType Is GetType(OrderEntry.CashOrderEntry) Then
                lblnOrderPlaced = DirectCast(mobjOrderEntry(lintCtr), OrderEntry.CashOrderEntry).SaveOrder(Me.Parent, lstrRetryFromNNFC, lintBOOrderNumber, False, False, False)
            Else
                DirectCast(mobjOrderEntry(lintCtr), OrderEntry.DerivativesOrderEntry).ErlyRecallRepay = btnPlaceOrder.Text.Trim
                lblnOrderPlaced = DirectCast(mobjOrderEntry(lintCtr), OrderEntry.DerivativesOrderEntry).SaveOrder(Me.Parent, lstrRetryFromNNFC, lintBOOrderNumber, False, False, True, False)
            End If

            If Not lblnOrderPlaced Then
                Exit For
            End If
        Next
    End Sub

    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    ''' <summary>
    ''' Fills the entry from the stored trade and contract and sets unused text properties to empty
    ''' strings rather than leaving them unset. It only acts in Normal mode.
    ''' </summary>
    Private Sub SetDerivativeValuesFromControl(ByRef pobjDerivativeOrderEntry As OrderEntry.DerivativesOrderEntry, ByVal pstrPrice As String)
        ''Please ensure None of the values in the OrderEntry entity are assigned null values. 
        ''Otherwise that will cause exception when Insert into DB takes place.
        ''Ensure you send empty string if you do not want to send values for any property in the OrderEntry Entity.
        'For Derivatives
        If lobjScrip Is Nothing Then
            MyMessage.Show("Contract Not Found.", Me.Text, "")
            Exit Sub
        End If
        If pobjDerivativeOrderEntry.Mode = EnumDerivativeOrderEntryMode.Normal Then
            pobjDerivativeOrderEntry.Exchange = mstrExchange
            pobjDerivativeOrderEntry.Market = gobjUtilityEMS.GetMarketString(mintMarketId)
            pobjDerivativeOrderEntry.InstrumentName = "SLBINS"
            pobjDerivativeOrderEntry.Symbol = DirectCast(lobjScrip, ContractBase).Symbol
            pobjDerivativeOrderEntry.ExpiryDate = DirectCast(lobjScrip, ContractBase).DisplayExpiryDate
            pobjDerivativeOrderEntry.StrikePrice = DirectCast(lobjScrip, ContractBase).StrikePrice
            pobjDerivativeOrderEntry.OptionType = "XX"
            pobjDerivativeOrderEntry.Volume = txtQuantity.Text.Trim
            pobjDerivativeOrderEntry.Price = pstrPrice
            pobjDerivativeOrderEntry.TriggerPrice = ""
            ' For "OWN" the entry is marked as a pro order; any other id is a client order.
            ' BackOfficeId ends up as mstrBackOfficeId after the later assignment.
            If mstrBackOfficeId = "OWN" Then
                pobjDerivativeOrderEntry.BackOfficeId = mstrBackOfficeId
                pobjDerivativeOrderEntry.ProClientIndicator = True
                pobjDerivativeOrderEntry.ClientType = PRO
                pobjDerivativeOrderEntry.BackOfficeId = "BROKER"
            Else
                pobjDerivativeOrderEntry.BackOfficeId = gobjUtilityLoginDetails.UserLoginId
                pobjDerivativeOrderEntry.ProClientIndicator = False
                pobjDerivativeOrderEntry.ClientType = CLIENT
                pobjDerivativeOrderEntry.BackOfficeId = mstrBackOfficeId
            End If



            pobjDerivativeOrderEntry.BackOfficeId = mstrBackOfficeId
            ' UserId defaults to "0". It is replaced only when the back-office id appears in
            ' SubUserBackOfficeIds, using the sub-user id at the same position. For example, with
            ' ids {"A1","B2"} and mstrBackOfficeId "B2", the index is 1 and SubUserIds(1) is used.
            pobjDerivativeOrderEntry.UserId = "0"

            Dim Index As Integer = -1
            If Not gobjUtilityLoginDetails.SubUserBackOfficeIds Is Nothing Then
                Dim strSubUSerBackOfficeIds() As String = gobjUtilityLoginDetails.SubUserBackOfficeIds
                If strSubUSerBackOfficeIds.Length > 0 Then
                    Index = Array.IndexOf(strSubUSerBackOfficeIds, mstrBackOfficeId)
                    Dim BackOfficeIdString As String = ""
                    If Index <> -1 Then
                        BackOfficeIdString = gobjUtilityLoginDetails.SubUserIds(Index)
                        pobjDerivativeOrderEntry.UserId = BackOfficeIdString

                    End If

                End If

            End If
            ' The market string is compared after trimming and upper-casing both sides, so
            ' differences in case or spacing still match. Derivative and currency markets also
            ' clear retention status; commodities clears only the good-till fields.
            If pobjDerivativeOrderEntry.Market.Trim.ToUpper = MKT_DERIVATIVE.ToUpper OrElse pobjDerivativeOrderEntry.Market.Trim.ToUpper = MKT_CURRENCY.ToUpper Then 'Derivatives and currency market
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.OrderRetentionStatus = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            ElseIf pobjDerivativeOrderEntry.Market.Trim.ToUpper = MKT_COMMODITIES.ToUpper Then 'Commodities market
                pobjDerivativeOrderEntry.GoodTillCancel = ""
                pobjDerivativeOrderEntry.GoodTillDate = ""
            End If

            pobjDerivativeOrderEntry.OrderNumber = mstrOrderNo
            pobjDerivativeOrderEntry.GoodTillCancel = ""
            ' A roll-over trade is sent with the roll-over order type and every other trade as a
            ' limit order. The selected near or far token travels in RollOver.
            If mblnRollOver Then
                pobjDerivativeOrderEntry.OrderType = ORDER_TYPE_RollOver_VALUE
            Else
                pobjDerivativeOrderEntry.OrderType = ORDER_TYPE_LIMIT_VALUE
            End If

            pobjDerivativeOrderEntry.UserRemarks = ""
            pobjDerivativeOrderEntry.ParticipantCode = ""
            If cboRollOver.SelectedValue IsNot Nothing Then
                pobjDerivativeOrderEntry.RollOver = CStr(cboRollOver.SelectedValue)
            End If
            ' For  Admin User
            pobjDerivativeOrderEntry.AdminUsId = gobjUtilityLoginDetails.UserId
        End If

    End Sub

    ''' <summary>
    ''' When neither ZALRORO flag is set, the lookup uses the token saved in mstrScriptCode and
    ''' ignores the symbol, instrument, expiry, strike and option filters. The list it returns is
    ''' never Nothing: it is empty when the scrip is not found, in which case a message is shown,
    ''' and also on the equity market.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(ByVal pstrBackOfficeId As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrSymbol As String, Optional ByVal pstrSeries As String = "") As ArrayList
        Dim lobjCurrentScript As IScript
        Dim lobjReturnList As ArrayList = New ArrayList()
        Dim lobjOrderInfo As OrderEntry.OrderInfo = Nothing
        Dim llngStrikePrice As Long
        Dim strLoginId As String
        Dim strSubUserId As String


        If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
            lobjCurrentScript = gobjUtilitySQLScript.GetScript(pintExchangeId, pintMarketId, pstrSymbol, pstrInstrumentName, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrSeries)
        Else
            lobjCurrentScript = gobjUtilityScript.GetScript(pintExchangeId, mstrScriptCode, pintMarketId)
        End If

        If Not lobjCurrentScript Is Nothing Then
            ' Only a non-equity market creates lobjOrderInfo. On the equity market nothing is
            ' added to the list.
            If Not pintMarketId = MKT_EQUITY_VALUE Then 'For Derivatives
                ' The order info copies its symbol, instrument, expiry, strike, option type and
                ' token from the contract, so what is sent is the contract's data rather than the
                ' caller's filter values.
                lobjOrderInfo = New OrderEntry.DerivativesOrderInfo()
                DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo = lobjCurrentScript
                If mobjBuySell.Contains("Buy") Then
                    DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).BuySellIndicator = BUY_VALUE
                Else
                    DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).BuySellIndicator = SELL_VALUE
                End If

                DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).Symbol = DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Symbol
                DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).InstrumentName = DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.InstrumentName
                DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ExpiryDate = DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.ExpiryDate
                DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).StrikePrice() = DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.StrikePrice
                DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).OptionType = DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.OptionType
                DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).Token = DirectCast(lobjOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Id
            End If
            If Not lobjOrderInfo Is Nothing Then
                lobjOrderInfo.LoginId = pstrBackOfficeId
                lobjOrderInfo.BackOfficeId = pstrBackOfficeId
                lobjOrderInfo.Exchange = pintExchangeId
                lobjOrderInfo.Market = pintMarketId
                ' Token is set again from the contract id after the copy above, so both market
                ' branches end with the same token.
                lobjOrderInfo.Token = lobjCurrentScript.Id
                lobjReturnList.Add(lobjOrderInfo)
            End If
        Else
            MyMessage.Show("Scrip Not found.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If

        Return lobjReturnList
    End Function

#Region "set form Date on text change "

    ''' <summary>
    ''' Escape closes the dialog without placing an order.
    ''' </summary>
    Public Sub frmEarlyRecallReturn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, focusing the failing box.
    ''' Quantity must be at least 1 and no more than mintQty, so with a trade volume of 100 an entry
    ''' of 150 is refused. Amount must be present and not zero.
    ''' </summary>
    Private Function ValidateParameter() As Boolean
        If txtQuantity.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter Quantity", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtQuantity.Focus()
            Return False

        ElseIf CLng(txtQuantity.Text.Trim) <= 0 Then
            MyMessage.Show("Quantity should be  greater than or equal to 1", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtQuantity.Focus()
            Return False

        ElseIf CLng(txtQuantity.Text.Trim) > mintQty Then
            MyMessage.Show("You can not enter more then " & mintQty.ToString & " Quantity", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtQuantity.Focus()
            Return False

        ElseIf txtAmount.Text.Trim.Length = 0 Then
            MyMessage.Show("Enter Amount for Scheme.", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtAmount.Focus()
            Return False

        ElseIf (Not txtAmount.Text.Trim.Length = 0) Then
            If CDec(txtAmount.Text.Trim) = 0 Then
                MyMessage.Show("LIMIT PRICE BEYOND CIRCUIT LIMIT", gstrMyTitle, Text, CustomDialogIcons.Error)
                txtAmount.Focus()
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Splits the text on "." and "-" and keeps only the pieces that are numeric. For example,
    ''' "12.5" becomes "125", "-3" becomes "3", and "1a" becomes empty. Assigning Text raises this
    ''' handler again, and the text is then left unchanged.
    ''' </summary>
    Private Sub txtQuantity_TextChenged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim separator As Char() = New Char(1) {"."c, "-"c}
        Dim strOut As New System.Text.StringBuilder()
        strOut.Append("")
        Dim txtBox = DirectCast(sender, TextBox)
        Dim temp = txtBox.Text.Split(separator)
        For i = 0 To (temp.Length - 1)
            If (IsNumeric(temp(i))) Then
                strOut.Append(temp(i))
            End If
        Next
        txtBox.Text = strOut.ToString()
    End Sub
End Class
