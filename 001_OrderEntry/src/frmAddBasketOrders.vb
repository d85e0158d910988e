' Lets the user pick a saved basket, size it to an amount, send all of its lines as one basket
' order, and review basket trade summaries. On load the form asks the server for basket names. GO
' then asks for the chosen basket's order lines at the entered amount and shows them in
' lsvDefault. Place Order turns those rows into a script-and-quantity dictionary, validates the
' client fields, and sends "AddBasketOrder" as parallel name and value arrays positioned by
' FNOBuySellParameters. mstrBasketName is written by GO and read when the values are built, so GO
' must run before placing. Get Summary fills lsvTrades, and the square-off and residual buttons
' open a detail dialog for one checked summary row.
Imports Utilities.UtilitiesModule
Imports Utilities.UtilitiesHelper
Imports Utilities.Instruments
Imports GUI
Imports System.Data.SQLite
Imports Constants
Imports Constants.UserBean
Imports Utilities
Imports SocketConnection.SocketConnector
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports Infrastructure.Logger

Public Class frmAddBasketOrders
    Inherits cmpForm

    ''' <summary>
    ''' Holds the baskets returned by the "ListBasket" request in columns BskID, BskName and
    ''' IsDefault, and is bound to cboBaskets as the display and value source.
    ''' </summary>
    Private mdtBasketName As DataTable
    Public PRO_CLIENT_INDICATOR As Boolean ' for FastTrade and Mobile-PortFolio

    ''' <summary>
    ''' Read only by FillClientTypes and never assigned here, so it keeps its False default.
    ''' </summary>
    Private mblnInstitutionalClient As Boolean
    ''' <summary>
    ''' Set to "1" on load and compared against the DGCX constant when the pro-client box is
    ''' unchecked, which decides whether the client type combo is re-enabled.
    ''' </summary>
    Private mintExchangeId As String

    Public mstrTempBackOfficeId As String = ""  ' here the selected FO explorer scriptID, this is used when uncheck the pro client checkbox.
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' Taken from the order-entry control's setting once, when the form is constructed.
    ''' </summary>
    Public RETAIN_CLIENT As Boolean = OrderEntry.BuySellControl.RETAIN_CLIENT
    Public CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    ''' <summary>
    ''' The basket name captured by the last GO click, sent as the BasketName value of the placed
    ''' order.
    ''' </summary>
    Private mstrBasketName As String = ""

    ''' <summary>
    ''' Callback for the "AddBasketOrder" reply; it is assigned at load, so placing an order relies
    ''' on the form having loaded first.
    ''' </summary>
    Private mobjMessageArrivedDelegate As ResponseReturned
    ''' <summary>
    ''' Member order matches the column order of the basket table.
    ''' </summary>
    Public Enum ListBasket
        BasketID
        BasketName
        IsDefault
    End Enum
    ''' <summary>
    ''' Each member's value is an array position: GetNamesContract and GetValuesContract both index
    ''' by it, so a field's name and its value land in the same slot. BasketName is position 41, and
    ''' extra basket lines are placed in the slots after it.
    ''' </summary>
    Public Enum FNOBuySellParameters
        Destination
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
        BasketName
    End Enum

    ''' <summary>
    ''' The numeric value is handed to frmBasketTradeDetail as its Flag, so square-off sends 2 and
    ''' residual sends 3.
    ''' </summary>
    Public Enum TradeType
        AllTrade = 1
        DetailTrade = 2
        CancelOrder = 3
    End Enum

    Public Const NO_OF_PARAMETERS As Integer = 42

    Private Sub frmAddBasketOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Wired first so the order callback exists before any button can be used.
        mobjMessageArrivedDelegate = AddressOf OrderResponseArrived
        ' Must run before FillBasketNames, because that request's callback adds rows to
        ' mdtBasketName.
        InitializeDataTable()
        ctlbackofficeid.LoginDetails = gobjBusinessLogic.LoginDetails
        FillBasketNames()
        mintExchangeId = "1"
        FillClientTypes()
        ' The trade list uses checkboxes, so OpenTradeDetail reads CheckedItems rather than
        ' SelectedItems.
        lsvTrades.CheckBoxes = True
        lsvTrades.MultiSelect = False
        ' Lets the form's KeyUp handler see Escape even while a child control has focus.
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' All four combinations of the two flags leave cboClientType holding only the CLIENT entry.
    ''' Only the first combination skips setting the text, and the final check covers that case when
    ''' nothing is selected.
    ''' </summary>
    Private Sub FillClientTypes()
        If PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = True Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
        ElseIf PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = False Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Text = Constants.General.CLIENT
        ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = True Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Text = Constants.General.CLIENT

        ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = False Then
            cboClientType.Items.Clear()
            cboClientType.Items.Add(Constants.General.CLIENT)
            cboClientType.Text = Constants.General.CLIENT
        End If

        If cboClientType.SelectedIndex = -1 AndAlso cboClientType.Items.Count > 0 Then
            cboClientType.Text = Constants.General.CLIENT

        End If
    End Sub

    ''' <summary>
    ''' Creates the table only once, so a later call keeps the instance cboBaskets may already be
    ''' bound to.
    ''' </summary>
    Private Sub InitializeDataTable()
        Try
            If mdtBasketName Is Nothing Then

                mdtBasketName = New DataTable
                mdtBasketName.Columns.Add("BskID")
                mdtBasketName.Columns.Add("BskName")
                mdtBasketName.Columns.Add("IsDefault")
            End If
        Catch ex As Exception
            WriteLog("Error in InitializeDataTable : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends "ListBasket" for the logged-in user. The combo is unbound first and is rebound by
    ''' FillBasketNameFromServer when the reply arrives. The return value is not used, because the
    ''' result comes through the callback.
    ''' </summary>
    Private Sub FillBasketNames()
        Try
            cboBaskets.DataSource = Nothing
            Dim lstrResult As String
            Dim lstrKeys(3) As String
            Dim lstrValues(3) As String
            lstrResult = Nothing
            lstrKeys(0) = "USID"
            lstrValues(0) = gobjUtilityLoginDetails.UserId
            Dim delReceivedAuth As New ResponseReturned(AddressOf FillBasketNameFromServer)
            lstrResult = GetDataFromServer("ListBasket", lstrKeys, lstrValues, False, delReceivedAuth, False, "")
        Catch ex As Exception
            WriteLog("Error in FillBasketName : " & ex.Message)
        End Try
    End Sub

    Public Delegate Sub del_FillBasketNameFromServer(ByVal pstrResponse As String)

    ''' <summary>
    ''' Rebuilds basket rows from the server reply. When called off the UI thread, it re-posts
    ''' itself with BeginInvoke and returns, so the table and combo are only touched on the form's
    ''' thread.
    ''' </summary>
    Private Sub FillBasketNameFromServer(ByVal pstrResponse As String)
        Try
            If InvokeRequired Then
                Dim objcallBack As New del_FillBasketNameFromServer(AddressOf FillBasketNameFromServer)
                BeginInvoke(objcallBack, pstrResponse)
            Else
                Dim lobjRecordHelper As New RecordHelper(pstrResponse)
                ' Record 0 carries the status in field 0. Rows start at record 1, and fields 0, 1
                ' and 2 map to BskID, BskName and IsDefault.
                If lobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    ' Rows are read only when the reply holds more than five records. For example,
                    ' a successful reply with four records adds nothing, and the combo stays
                    ' unbound unless the table already has rows.
                    If lobjRecordHelper.numberOfRecords > 5 Then
                        For i As Integer = 1 To lobjRecordHelper.records.Length - 1
                            ' Records with an empty first field are skipped, so blank lines in the
                            ' reply do not become baskets.
                            If Not String.IsNullOrEmpty(lobjRecordHelper.records(i)(0).ToString) Then
                                mdtBasketName.Rows.Add(lobjRecordHelper.getField(i, 0).ToString, lobjRecordHelper.getField(i, 1).ToString, lobjRecordHelper.getField(i, 2).ToString)
                            End If
                        Next
                    End If

                End If
                ' Binding only when the table has rows leaves the combo empty, not bound to an
                ' empty view, when no baskets came back.
                If mdtBasketName.Rows.Count > 0 Then
                    cboBaskets.DisplayMember = "BskName"
                    cboBaskets.ValueMember = "BskID"
                    cboBaskets.DataSource = mdtBasketName.DefaultView
                End If

            End If
        Catch ex As Exception
            WriteLog("Error while FillBasketNameFromServer : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checking the box switches the order to the broker's own account. The typed client code is
    ''' saved in mstrTempBackOfficeId before BROKER_ID overwrites it, and unchecking restores that
    ''' code and clears the temporary copy.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked Then
            cboClientType.Text = ""
            cboClientType.Enabled = False
            mstrTempBackOfficeId = ctlbackofficeid.MyTextData ' Save actual OE selected client / own code before seting it to BROKER
            ctlbackofficeid.SetTxtBackOfficeId = BROKER_ID
            ctlbackofficeid.Enabled = False

        Else
            If Not mstrTempBackOfficeId Is Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlbackofficeid.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""

            End If

            ' If the control still shows BROKER_ID after the restore, for example when nothing had
            ' been typed before checking, it is blanked so the broker code is not sent as a
            ' client.
            If ctlbackofficeid.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID OrElse ctlbackofficeid.Text.Trim.ToUpper = BROKER_ID Then
                ctlbackofficeid.SetTxtBackOfficeId = ""
            End If

            ctlbackofficeid.Enabled = True
            ctlbackofficeid.ResetControlDisplay = True
            If mintExchangeId = Constants.General.EX_DGCX_VALUE Then
                cboClientType.Enabled = False
            Else
                cboClientType.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' With RETAIN_CLIENT on, each non-blank sub-user detail picked in the control is remembered as
    ''' the previous order's client.
    ''' </summary>
    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlbackofficeid.BackOfficeIdChanged
        If RETAIN_CLIENT = True Then
            If String.IsNullOrWhiteSpace(ctlbackofficeid.SubUserDetail) = False Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
            End If

        End If
    End Sub

    ''' <summary>
    ''' Called after a basket order is sent. It records the current sub-user detail, but only when
    ''' retention is on and the login has sub-users, and it always records the client type text.
    ''' </summary>
    Public Sub SetRetainClient()
        If RETAIN_CLIENT = True AndAlso gobjUtilityLoginDetails.HasSubUsers = True Then
            If RETAIN_CLIENT = True Then
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlbackofficeid.SubUserDetail
            Else
                BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
            End If

        End If
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cboClientType.Text
    End Sub

    ''' <summary>
    ''' Needs a positive amount and a selected basket. It sends "ListBasketOrderDetail" with the
    ''' basket id, name, default flag and amount, and the reply goes to FillBasketOrderDetail.
    ''' </summary>
    Private Sub btnGO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGO.Click
        Try
            If nudAmount.Value > 0 Then
                If cboBaskets.SelectedItem IsNot Nothing Then
                    Dim lstrKeys(6) As String
                    Dim lstrValues(6) As String
                    Dim lstrResult As String
                    lstrResult = Nothing
                    lstrKeys(0) = "BasketId"
                    lstrValues(0) = cboBaskets.SelectedValue
                    lstrKeys(1) = "BasketName"
                    lstrValues(1) = cboBaskets.Text.ToString
                    lstrKeys(2) = "USID"
                    ' Column 2 of the selected row is IsDefault. When it is "1", the user id is
                    ' sent as USID; otherwise USID is sent empty.
                    lstrValues(2) = IIf(CType(cboBaskets.SelectedItem, DataRowView)(2).ToString = "1", gobjUtilityLoginDetails.UserId, "")
                    lstrKeys(3) = "IsDefault"
                    lstrValues(3) = CType(cboBaskets.SelectedItem, DataRowView)(2).ToString
                    lstrKeys(4) = "BasketAmount"
                    lstrValues(4) = CStr(nudAmount.Value.ToString)
                    Dim delReceivedAuth As New ResponseReturned(AddressOf FillBasketOrderDetail)
                    lstrResult = GetDataFromServer("ListBasketOrderDetail", lstrKeys, lstrValues, False, delReceivedAuth, False, "")
                    ' Stored after the request is sent; GetValuesContract later sends this name
                    ' with the placed order.
                    mstrBasketName = cboBaskets.Text.ToString
                End If
            Else
                MessageBox_Show(Me, "Please enter amount", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            WriteLog("Error while btnGO_Click : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' On success, the whole reply is handed to lsvDefault to display the basket lines. Otherwise
    ''' the server's message in field (0,1) is shown.
    ''' </summary>
    Public Sub FillBasketOrderDetail(ByVal pstrResult As String)
        Try
            Dim lobjeRecordHelper As New RecordHelper(pstrResult)
            If lobjeRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                lsvDefault.SetMessage(lobjeRecordHelper)
            Else
                MessageBox_Show(Me, lobjeRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            WriteLog("Error while FillBasketOrderDetail :" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one entry per lsvDefault row, keyed by script token plus "^1^1". Any row with an
    ''' empty token, an unknown script, a repeated token or a quantity of zero or less stops the
    ''' whole placement, and nothing is sent.
    ''' </summary>
    Private Sub btnPlaceOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlaceOrder.Click
        If MessageBox_Show(Me, "Are you Sure you want to place selected basket order?", gstrMyTitle, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            Try
                Dim lstrError As String
                Dim lstrScriptToken As String
                Dim lobjBasketInfo As BasketOrderInfo
                Dim lobjBasketOrderColl As New Dictionary(Of String, BasketOrderInfo)
                For index = 0 To lsvDefault.GetItemCount - 1
                    lstrScriptToken = lsvDefault.GetItemAt(index, 0)
                    If Not String.IsNullOrEmpty(lstrScriptToken) Then
                        lobjBasketInfo = New BasketOrderInfo
                        ' Looks up the script with the same fixed arguments used to build the key
                        ' suffix, so a token that resolves to no script ends the loop with the
                        ' script-not-found message.
                        lobjBasketInfo.lobjIScript = gobjUtilityScript.GetScriptByToken(1, lstrScriptToken, 1, True)
                        ' A token seen earlier in the list takes the same failure path as an
                        ' unknown script.
                        If Not lobjBasketInfo.lobjIScript Is Nothing AndAlso Not lobjBasketOrderColl.ContainsKey(lstrScriptToken & "^1^1") Then
                            lobjBasketInfo.lintQty = lsvDefault.GetItemAt(index, lsvDefault.GetColumnIndex("Qty"))
                            If lobjBasketInfo.lintQty <= 0 Then
                                MessageBox_Show(Me, "You can not placeOrder!Some of the script Quantity is ZERO", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
                                Return
                            End If
                            lobjBasketOrderColl.Add(lstrScriptToken & "^1^1", lobjBasketInfo)
                        Else
                            PlaceOrderFailMessage()
                            Return
                        End If
                    Else
                        PlaceOrderFailMessage()
                        Return
                    End If
                Next
                lstrError = ""
                ' AndAlso skips validation when no rows were collected. Then lstrError stays
                ' empty, and the click ends with no message.
                If lobjBasketOrderColl.Count > 0 AndAlso ValidateOrder(lstrError) Then
                    PlaceBasketOrder(lobjBasketOrderColl)
                ElseIf Not String.IsNullOrEmpty(lstrError) Then
                    MessageBox_Show(Me, lstrError, gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
                End If
            Catch ex As Exception
                MessageBox_Show(Me, "Error while place order" & ex.Message, gstrMyTitle, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub PlaceOrderFailMessage()
        MessageBox_Show(Me, "Place order fail due to Sctipt not found", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
    End Sub

    ''' <summary>
    ''' The reply's record 0, field 0 decides between showing the server's error text in field 1 and
    ''' showing "Order Sent".
    ''' </summary>
    Private Sub OrderResponseArrived(ByVal pstrResponse As String)
        Dim lobjRecordHelper As New RecordHelper(pstrResponse)
        If lobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
            MessageBox_Show(Me, lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
        Else
            MessageBox_Show(Me, "Order Sent", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' The names and values are built for exchange 1 from the same dictionary, so the count used
    ''' for array sizing matches. The retained client is recorded right after the request is issued,
    ''' not when the reply arrives.
    ''' </summary>
    Private Sub PlaceBasketOrder(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo))
        Try
            GetDataFromServer("AddBasketOrder", GetNamesContract(pobjScriptColl.Count, 1), GetValuesContract(pobjScriptColl, 1), False, mobjMessageArrivedDelegate, False, "")
            SetRetainClient()
        Catch ex As Exception
            WriteLog("Error while PlaceBasketOrder :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first one that fails puts its text in pstrError, focuses
    ''' the offending control and returns False. An exception returns False with pstrError
    ''' unchanged.
    ''' </summary>
    Private Function ValidateOrder(ByRef pstrError As String) As Boolean
        Try
            Dim lstrMessage As String
            Dim lstrActualBackOfficeId As String

            If cboBuySell.Text.Trim.Length = 0 Then
                lstrMessage = "Please Select Buy Sell"
                pstrError = lstrMessage
                cboBuySell.Focus()
                Return False
            End If

            If ctlbackofficeid.MyTextData.Trim.Length = 0 Then
                lstrMessage = "Please enter a BackOfficeId"
                pstrError = lstrMessage
                ctlbackofficeid.Focus()
                Return False
            End If

            ' When the control's text equals the sub-user detail, it is showing a picked sub-user,
            ' so that sub-user's back office id is compared. Otherwise the typed text is used.
            ' GetValuesContract makes the same choice.
            If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                lstrActualBackOfficeId = ctlbackofficeid.SubUserBackOfficeId
            Else
                lstrActualBackOfficeId = ctlbackofficeid.MyTextData
            End If

            ' Blocks orders for the logged-in user's own id, compared trimmed and
            ' case-insensitively. This applies only when the global flag is on and the order is
            ' not a pro-client order.
            If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = lstrActualBackOfficeId.Trim.ToUpper AndAlso chkProClient.Checked = False Then
                lstrMessage = "Order entry for self not allowed."
                pstrError = lstrMessage
                ctlbackofficeid.Focus()
                Return False
            End If

            If chkProClient.Checked = False AndAlso cboClientType.Text = "" Then
                lstrMessage = "Please Select Client Type."
                pstrError = lstrMessage
                cboClientType.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the field-name array that pairs by position with GetValuesContract. Its upper bound
    ''' is 46 plus the script count, so three scripts give 50 slots, numbered 0 to 49. Slots whose
    ''' name is not set for the given exchange stay Nothing.
    ''' </summary>
    Public Function GetNamesContract(ByVal pintCount As Integer, ByVal pintExcId As Integer) As String()
        Dim lstrNamesContract(46 + pintCount) As String
        lstrNamesContract(FNOBuySellParameters.Destination) = OrderBean.f_Destination
        lstrNamesContract(FNOBuySellParameters.Market) = OrderBean.f_Market
        lstrNamesContract(FNOBuySellParameters.Token) = OrderBean.f_Token
        lstrNamesContract(FNOBuySellParameters.NseToken) = OrderBean.f_NseToken
        lstrNamesContract(FNOBuySellParameters.ZalvitroToken) = OrderBean.f_ZalvitroToken
        lstrNamesContract(FNOBuySellParameters.Symbol) = OrderBean.f_Symbol
        lstrNamesContract(FNOBuySellParameters.Name) = OrderBean.f_Name

        lstrNamesContract(FNOBuySellParameters.InstrumentType) = OrderBean.f_InstrumentType
        lstrNamesContract(FNOBuySellParameters.ExpiryDate) = OrderBean.f_ExpiryDate
        lstrNamesContract(FNOBuySellParameters.StrikePrice) = OrderBean.f_StrikePrice
        lstrNamesContract(FNOBuySellParameters.OptionType) = OrderBean.f_OptionType

        lstrNamesContract(FNOBuySellParameters.Volume) = OrderBean.f_Volume
        lstrNamesContract(FNOBuySellParameters.Price) = OrderBean.f_Price
        lstrNamesContract(FNOBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice
        lstrNamesContract(FNOBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining

        lstrNamesContract(FNOBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        lstrNamesContract(FNOBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume

        lstrNamesContract(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod

        lstrNamesContract(FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId
        lstrNamesContract(FNOBuySellParameters.Reason) = OrderBean.f_Reason
        lstrNamesContract(FNOBuySellParameters.Delivery) = OrderBean.f_Field3

        ' The exchange id picks which optional names are filled in: NSE gets GoodTillDate and IOC,
        ' and the listed commodity exchanges also get GoodTillCancel.
        If pintExcId = Constants.General.EX_NSE_VALUE Then
            lstrNamesContract(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
            lstrNamesContract(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        ElseIf pintExcId = Constants.General.EX_NCDEX_VALUE OrElse pintExcId = Constants.General.EX_NMCE_VALUE OrElse pintExcId = Constants.General.EX_DGCX_VALUE OrElse pintExcId = Constants.General.EX_MCX_VALUE OrElse pintExcId = Constants.General.EX_ZALVITRO_VALUE OrElse pintExcId = Constants.General.EX_USE_VALUE Then
            lstrNamesContract(FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
            lstrNamesContract(FNOBuySellParameters.GoodTillCancel) = OrderConstants.PARAMORDERGTC
            lstrNamesContract(FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
        End If

        lstrNamesContract(FNOBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
        lstrNamesContract(FNOBuySellParameters.ParticipantCode) = OrderBean.f_Settlor
        ' ClientType, OrderType and, for two of the exchanges, UserRemarks get names only for the
        ' exchanges named in these conditions.
        If pintExcId = Constants.General.EX_NMCE_VALUE OrElse pintExcId = Constants.General.EX_ZALVITRO_VALUE OrElse pintExcId = Constants.General.EX_USE_VALUE Then
            lstrNamesContract(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
            lstrNamesContract(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
        ElseIf pintExcId = Constants.General.EX_MCX_VALUE OrElse pintExcId = Constants.General.EX_DGCX_VALUE Then
            lstrNamesContract(FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
            lstrNamesContract(FNOBuySellParameters.OrderType) = OrderBean.f_Field1
            lstrNamesContract(FNOBuySellParameters.UserRemarks) = OrderBean.f_Remarks
        End If

        lstrNamesContract(FNOBuySellParameters.TransactionCode) = ""
        lstrNamesContract(FNOBuySellParameters.OrderId) = ""
        lstrNamesContract(FNOBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
        lstrNamesContract(FNOBuySellParameters.RowState) = ""
        lstrNamesContract(FNOBuySellParameters.Source) = ""
        lstrNamesContract(FNOBuySellParameters.Settlor) = ""

        lstrNamesContract(FNOBuySellParameters.UserId) = UserBean.f_Id
        lstrNamesContract(FNOBuySellParameters.LoginId) = UserBean.f_LoginId

        'Fields added for basket order entry
        lstrNamesContract(FNOBuySellParameters.ExcelFlag) = OrderBean.f_ApproverRemarks
        lstrNamesContract(FNOBuySellParameters.SolicitorPeriod) = OrderBean.f_SolicitorPeriod
        lstrNamesContract(FNOBuySellParameters.Series) = OrderBean.f_Series

        lstrNamesContract(FNOBuySellParameters.AON) = "AON"
        lstrNamesContract(FNOBuySellParameters.TotalBasketOrders) = "TotalBasketOrders"
        lstrNamesContract(FNOBuySellParameters.BasketName) = "BasketName"

        ' Extra basket lines take the slots after BasketName. With three scripts, slot 42 is
        ' "ScriptInfo2" and slot 43 is "ScriptInfo3", matching where GetValuesContract writes the
        ' second and third entries.
        For liCount As Integer = 1 To pintCount - 1
            lstrNamesContract(FNOBuySellParameters.BasketName + liCount) = "ScriptInfo" & (liCount + 1).ToString
        Next

        Return lstrNamesContract
    End Function

    ''' <summary>
    ''' Fills the value array that pairs by position with GetNamesContract, using the same
    ''' 46-plus-count size. If anything throws, the exception is logged and the array is returned
    ''' partly filled.
    ''' </summary>
    Public Function GetValuesContract(ByVal pobjScriptColl As Dictionary(Of String, BasketOrderInfo), ByVal pintExcId As Integer) As String()
        Dim lstrValuesContract(46 + pobjScriptColl.Count) As String
        Dim lintCount As Integer = 0
        Try
            lstrValuesContract(FNOBuySellParameters.Destination) = pintExcId

            For Each lstrScriptData As KeyValuePair(Of String, BasketOrderInfo) In pobjScriptColl
                ' The first enumerated entry fills the full set of single-order fields. Every
                ' later entry is packed into one delimited string in its own slot after
                ' BasketName.
                If lintCount = 0 Then
                    ' The Token field carries the script Id, and ZalvitroToken carries the script
                    ' Token.
                    lstrValuesContract(FNOBuySellParameters.Token) = lstrScriptData.Value.lobjIScript.Id
                    lstrValuesContract(FNOBuySellParameters.ZalvitroToken) = lstrScriptData.Value.lobjIScript.Token

                    ' These fixed values are sent for every basket: NseToken -1, price "0",
                    ' delivery "Y", and empty instrument type, expiry, disclosed volume and
                    ' trigger price.
                    lstrValuesContract(FNOBuySellParameters.NseToken) = -1
                    lstrValuesContract(FNOBuySellParameters.InstrumentType) = ""
                    lstrValuesContract(FNOBuySellParameters.ExpiryDate) = ""
                    lstrValuesContract(FNOBuySellParameters.Source) = lstrScriptData.Value.lobjIScript.ExchangeId
                    lstrValuesContract(FNOBuySellParameters.Market) = lstrScriptData.Value.lobjIScript.MarketId
                    lstrValuesContract(FNOBuySellParameters.Symbol) = lstrScriptData.Value.lobjIScript.Symbol
                    lstrValuesContract(FNOBuySellParameters.Series) = lstrScriptData.Value.lobjIScript.Series
                    lstrValuesContract(FNOBuySellParameters.Volume) = lstrScriptData.Value.lintQty

                    lstrValuesContract(FNOBuySellParameters.DisclosedVolume) = ""

                    lstrValuesContract(FNOBuySellParameters.Price) = "0"
                    lstrValuesContract(FNOBuySellParameters.Name) = lstrScriptData.Value.lobjIScript.Name

                    lstrValuesContract(FNOBuySellParameters.TriggerPrice) = ""

                    lstrValuesContract(FNOBuySellParameters.Delivery) = "Y"


                    ' Any text other than the BUY constant, including an unexpected value, is sent
                    ' as a sell.
                    If cboBuySell.Text = Constants.General.BUY Then
                        lstrValuesContract(FNOBuySellParameters.BuySellIndicator) = Constants.General.BUY_VALUE
                    Else
                        lstrValuesContract(FNOBuySellParameters.BuySellIndicator) = Constants.General.SELL_VALUE
                    End If
                Else
                    ' The format is Symbol|Series|Qty| |0|Name|. For example, symbol ABC, series
                    ' EQ, quantity 10 and name Abc give "ABC|EQ|10| |0|Abc|", placed at slot 41
                    ' plus the entry's position.
                    lstrValuesContract(FNOBuySellParameters.BasketName + lintCount) = lstrScriptData.Value.lobjIScript.Symbol & "|" & lstrScriptData.Value.lobjIScript.Series & "|" & lstrScriptData.Value.lintQty & "| |0|" & lstrScriptData.Value.lobjIScript.Name & "|"
                End If
                lintCount = lintCount + 1

            Next
            lstrValuesContract(FNOBuySellParameters.GoodTillDate) = ""
            lstrValuesContract(FNOBuySellParameters.VolumeRemaining) = ""

            ' A pro-client order is sent with indicator "2", back office id "BROKER" and client
            ' type "PRO". Otherwise the indicator is "1", and the client type and resolved back
            ' office id come from the form.
            If chkProClient.Checked = True Then
                lstrValuesContract(FNOBuySellParameters.ProClientIndicator) = "2"
                lstrValuesContract(FNOBuySellParameters.BackOfficeId) = "BROKER"
                lstrValuesContract(FNOBuySellParameters.ClientType) = "PRO"
            Else
                lstrValuesContract(FNOBuySellParameters.ProClientIndicator) = "1"
                lstrValuesContract(FNOBuySellParameters.ClientType) = cboClientType.Text.Trim
                If ctlbackofficeid.SubUserDetail = ctlbackofficeid.MyTextData Then
                    lstrValuesContract(FNOBuySellParameters.BackOfficeId) = ctlbackofficeid.SubUserBackOfficeId
                Else
                    lstrValuesContract(FNOBuySellParameters.BackOfficeId) = ctlbackofficeid.MyTextData
                End If
            End If

            lstrValuesContract(FNOBuySellParameters.UserId) = ctlbackofficeid.SubSelectedUserID
            lstrValuesContract(FNOBuySellParameters.LoginId) = gobjUtilityLoginDetails.UserId
            lstrValuesContract(FNOBuySellParameters.IOC) = 1
            lstrValuesContract(FNOBuySellParameters.OrderType) = "0"
            lstrValuesContract(FNOBuySellParameters.GoodTillCancel) = ""
            lstrValuesContract(FNOBuySellParameters.Settlor) = ""
            lstrValuesContract(FNOBuySellParameters.OrderNumber) = ""
            lstrValuesContract(FNOBuySellParameters.Reason) = ""
            lstrValuesContract(FNOBuySellParameters.UserRemarks) = ""
            ' TotalBasketOrders lets the receiver know how many entries the first line and the
            ' ScriptInfo slots hold together.
            lstrValuesContract(FNOBuySellParameters.TotalBasketOrders) = pobjScriptColl.Count
            lstrValuesContract(FNOBuySellParameters.AON) = Constants.General.YESNO_N
            ' Uses the name captured by the last GO click, so it stays empty if GO was never
            ' clicked.
            lstrValuesContract(FNOBuySellParameters.BasketName) = mstrBasketName
        Catch ex As Exception
            WriteLog("Multileg OrderEntry GetValuesDerivative" & ex.Message)
        End Try
        Return lstrValuesContract

    End Function

    ''' <summary>
    ''' Requests basket trade summaries with flag 1, an empty reference number and the user id. The
    ''' reply goes to FillBasketTrade.
    ''' </summary>
    Private Sub btnGetSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSummary.Click
        Try
            Dim lstrKeys(4) As String
            Dim lstrValues(4) As String
            Dim lstrResult As String
            lstrResult = Nothing
            lstrKeys(0) = "flag"
            lstrValues(0) = 1
            lstrKeys(1) = "BasketRefNo"
            lstrValues(1) = ""
            lstrKeys(2) = "usid"
            lstrValues(2) = gobjUtilityLoginDetails.UserId
            ' The answer comes on the sending thread; it is listed on the window's thread, which paints the list.
            Dim delReceivedAuth As New ResponseReturned(Sub(pstrResult) BeginInvoke(New ResponseReturned(AddressOf FillBasketTrade), pstrResult))
            lstrResult = GetDataFromServer("ListBasketTrades", lstrKeys, lstrValues, False, delReceivedAuth, False, "")
        Catch ex As Exception
            WriteLog("Error while btnGetTrades_Click : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' On success, the list is cleared before the new reply is shown, so rows from an earlier
    ''' summary do not remain.
    ''' </summary>
    Public Sub FillBasketTrade(ByVal pstrResult As String)
        Try
            Dim lobjeRecordHelper As New RecordHelper(pstrResult)
            If lobjeRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                lsvTrades.ClearObjects()
                lsvTrades.SetMessage(lobjeRecordHelper)
            Else
                MessageBox_Show(Me, lobjeRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            WriteLog("Error while FillBasketTrade :" & ex.Message)
        End Try
    End Sub

    Private Sub lsvTrades_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTrades.DoubleClick
        Try
            If lsvTrades.GetItemCount > 0 Then
                Dim lstrActBasketReferenceNo As String = ""
                Dim lstrUSID As String = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the detail dialog for the checked summary row in detail-trade mode.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        OpenTradeDetail(TradeType.DetailTrade)
    End Sub
    ''' <summary>
    ''' Exactly one summary row must be checked; zero or several rows show the "select basket"
    ''' message. The reference number, user id and admin id are read by column name from that row.
    ''' </summary>
    Private Sub OpenTradeDetail(ByVal pType As TradeType)
        Try
            Dim lintCount As Integer
            Dim larrItems As System.Collections.IList
            Dim lobjFrmTradeDetail As frmBasketTradeDetail
            Dim pstrActBasketReferenceNo As String
            Dim pstrUSID As String
            Dim pstrAdminUSID As String
            Dim lintActBasketReferenceNo As Integer
            Dim lintAdminUSID As Integer
            Dim lintUserId As Integer
            Try
                If lsvTrades.CheckBoxes Then
                    lintCount = lsvTrades.CheckedItems.Count
                    larrItems = lsvTrades.CheckedItems
                Else
                    lintCount = lsvTrades.SelectedItems.Count
                    larrItems = lsvTrades.SelectedItems
                End If

                If lintCount = 1 Then
                    pstrActBasketReferenceNo = ""
                    pstrUSID = ""
                    pstrAdminUSID = ""
                    lintActBasketReferenceNo = lsvTrades.GetColumnIndex("ActBasketReferenceNo")
                    lintUserId = lsvTrades.GetColumnIndex("UserId")
                    lintAdminUSID = lsvTrades.GetColumnIndex("AdminUsId")
                    pstrActBasketReferenceNo = larrItems(0).SubItems(lintActBasketReferenceNo).Text.Trim
                    pstrUSID = larrItems(0).SubItems(lintUserId).Text.Trim
                    pstrAdminUSID = larrItems(0).SubItems(lintAdminUSID).Text.Trim
                    lobjFrmTradeDetail = New frmBasketTradeDetail
                    lobjFrmTradeDetail.Flag = pType
                    ' A blank user id in the row falls back to the logged-in user.
                    lobjFrmTradeDetail.USID = IIf(Not String.IsNullOrEmpty(pstrUSID), pstrUSID, gobjUtilityLoginDetails.UserId)
                    lobjFrmTradeDetail.AdminUSID = pstrAdminUSID
                    lobjFrmTradeDetail.BasketRefNo = pstrActBasketReferenceNo
                    ' The dialog is modal and is disposed as soon as it closes.
                    lobjFrmTradeDetail.ShowDialog()
                    lobjFrmTradeDetail.Dispose()
                Else
                    MessageBox_Show(Me, "Please Select Basket from Summary", gstrMyTitle, Me.Text, MessageBoxIcon.Asterisk)
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same detail dialog as square-off, opened in cancel-order mode.
    ''' </summary>
    Private Sub btnResidualBasket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResidualBasket.Click
        OpenTradeDetail(TradeType.CancelOrder)
    End Sub


    ''' <summary>
    ''' Escape closes the form from any focused control, because KeyPreview is set at load.
    ''' </summary>
    Private Sub frmAddBasketOrders_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
            Me.Close()
        End If
    End Sub

End Class
