' Holds part of the futures buy/sell order-entry control: enums that index order fields and modes,
' a structure that snapshots an order's editable values, and routines that reset the form, send
' open/close feed messages for the current instrument, show brokerage details and fill in a market
' price. All of them work through the shared order object mobjOrderEntry. The brokerage click
' copies control values into it, validates it, lets GetPrice write a price into it when the price
' box is empty or zero, and only then reads the brokerage text from it. SendOpenMessage keeps the
' last key and open state in mstrKey and mbIsOpen so that repeated calls send nothing, and
' lobjTimer briefly locks the brokerage button after each use.
#Region "Imports"
Imports Utilities
Imports System.Web
Imports Constants
Imports System.Text
Imports System.Windows.Forms.AxHost
Imports System.ComponentModel
Imports Infrastructure
Imports CommonDialog
#End Region

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase

#Region "Variables"

#End Region

#Region "Controls"

#End Region

#Region "Enums"

    ''' <summary>
    ''' Positions of the order fields, numbered 0 to 14 in declaration order; Size comes last, so
    ''' its value of 15 equals the number of fields before it.
    ''' </summary>
    Private Enum Parameters As Integer
        BuySellIndicator
        Exchange
        Symbol
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        GoodTillDate
        DisclosedVolume
        Price
        TriggerPrice
        BackOfficeId
        OrderType
        InstitutionalClient
        Size
    End Enum

    ''' <summary>
    ''' None is 0, so an unset mode variable reads as None.
    ''' </summary>
    Public Enum MODES As Integer
        None
        Add
        Edit
        Arbitrage
    End Enum

    ''' <summary>
    ''' Positions 0 to 31 of the futures and options order fields, taken in declaration order, so
    ''' inserting or reordering a member shifts the index of every member after it.
    ''' </summary>
    Public Enum FNOBuySellParameters As Integer
        Token
        NseToken
        Destination
        Market
        InstrumentType
        Symbol
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        GoodTillDate
        VolumeRemaining
        BuySellIndicator
        UserId
        LoginId
        BackOfficeId
        GoodTillCancel
        IOC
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
        DisclosedVolume
        UserRemarks
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, so SendForConfirmation is 2 and no member has the default value 0;
    ''' btnBrokerage_Click copies the control values into the order only while the state is
    ''' ValidationRequired.
    ''' </summary>
    Public Enum ORDER_ENTRY_STATE As Integer
        ValidationRequired = 1
        SendForConfirmation
    End Enum

#End Region

#Region "Declarations"

    ''' <summary>
    ''' Each callback carries only strings or a key; the handlers shown in this part neither raise
    ''' nor subscribe to them.
    ''' </summary>
    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Private Delegate Sub IVRS_UserChangedEventHandler(pstrUserLoginID As String)
    Public Delegate Sub ReturnOrderValuesEventHandler(ByVal pstrValues() As String)
    Public Delegate Sub SaveArbitrageOrderEventHandler(ByVal KeyPressed As System.Windows.Forms.Keys)
    Public Delegate Sub SetFocusToOrderBookEventHandler()

#End Region

#Region "Structures"

    ''' <summary>
    ''' Read-only copy of an order's editable values as they were when the copy was made, so they
    ''' can be compared with the values edited later.
    ''' </summary>
    Public Structure ChangedOrderDetails
        Private lstrVolume As String
        Private lstrPrice As String
        Private lstrBookType As String
        Private lstrDisclosedVolume As String
        Private lstrTriggerPrice As String
        Private lstrGoodTillDate As String
        Private lstrGoodTillCancel As String
        Private lstrMode As String
        Private lstrExch As String

        Public Sub New(ByVal pobjOrderEntry As DerivativesOrderEntry)
            ' Given Nothing, every field keeps its default of Nothing, and every property then
            ' returns Nothing.
            If pobjOrderEntry IsNot Nothing Then
                lstrVolume = pobjOrderEntry.Volume
                lstrPrice = pobjOrderEntry.Price
                lstrBookType = pobjOrderEntry.BookType
                lstrDisclosedVolume = pobjOrderEntry.DisclosedVolume
                lstrTriggerPrice = pobjOrderEntry.TriggerPrice
                lstrGoodTillDate = pobjOrderEntry.GoodTillDate
                lstrGoodTillCancel = pobjOrderEntry.GoodTillCancel
                lstrMode = pobjOrderEntry.Mode
                lstrExch = pobjOrderEntry.Exchange
            End If

        End Sub

        Public ReadOnly Property Mode() As String
            Get
                Return lstrMode
            End Get
        End Property

        Public ReadOnly Property Exch() As String
            Get
                Return lstrExch
            End Get
        End Property


        Public ReadOnly Property Volume() As String
            Get
                Return lstrVolume
            End Get
        End Property

        Public ReadOnly Property Price() As String
            Get
                Return lstrPrice
            End Get
        End Property

        ''' <summary>
        ''' Returns the order's book type under the name OrderType.
        ''' </summary>
        Public ReadOnly Property OrderType() As String
            Get
                Return lstrBookType
            End Get
        End Property

        Public ReadOnly Property DisclosedVolume() As String
            Get
                Return lstrDisclosedVolume
            End Get
        End Property

        Public ReadOnly Property TriggerPrice() As String
            Get
                Return lstrTriggerPrice
            End Get
        End Property

        Public ReadOnly Property GoodTillDate() As String
            Get
                Return lstrGoodTillDate
            End Get
        End Property

        Public ReadOnly Property GoodTillCancel() As String
            Get
                Return lstrGoodTillCancel
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Plain data holder with public fields and no logic of its own.
    ''' </summary>
    Public Structure structCPCode

#Region "Variables"

        Public CPCode As String
        Public BackOfficeID As String
        Public ExchangeID As Integer
        Public Market As Integer

#End Region

    End Structure

#End Region

#Region "Functions"

    ''' <summary>
    ''' Puts the entry form back into a fresh state after a submit or close: it empties the inputs,
    ''' re-enables the controls, strips any confirm hint from the window caption and then either
    ''' applies the default client code or clears it.
    ''' </summary>
    Private Sub ClearOnCloseOnSubmit()
        ' The price is set to "0" for every order type.
        If cboBookType.Text = Constants.General.ORDER_TYPE_SLM OrElse cboBookType.Text = Constants.General.ORDER_TYPE_MKT Then
            Me.txtPrice.Text = "0"
        Else
            Me.txtPrice.Text = "0"
        End If

        Me.txtTriggerPrice.Text = ""
        Me.txtVolume.Text = ""
        Me.txtDisclosedVolume.Text = ""
        EnableDisableControls(True)

        Dim mCheckForBackOfficeId As Boolean = False
        Dim mBackOfficeId As String = ""
        Dim mListOfExchngBackOffice As String = ""
        ' Each preference is read as text and used only when it is non-empty after trimming; the
        ' Boolean ones are converted implicitly from that text, so the stored text must be a form
        ' that converts to Boolean.
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.RetainClient).Trim) Then
            mCheckForBackOfficeId = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.RetainClient).Trim
        End If
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.DefClientId).Trim) Then
            mBackOfficeId = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.DefClientId).Trim
        End If
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail).Trim) Then
            mListOfExchngBackOffice = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.SubUserDetail).Trim
        End If
        Dim mstrCtrlSubmitOrderNBookType As String = ""
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrderType).Trim) Then
            mstrCtrlSubmitOrderNBookType = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.OrderType).Trim
        End If
        Dim mblnCtrlSubmitOrderNBookTypeSettings As Boolean = False
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim) Then
            mblnCtrlSubmitOrderNBookTypeSettings = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ControlOnOrderEntry).Trim
        End If
        Dim mblnOrderConfirmation As Boolean = False
        If Not String.IsNullOrEmpty(mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ShowOrderDetails).Trim) Then
            mblnOrderConfirmation = mobjOrderEntry.OrderPrefSettings(Constants.General.OrdSettingParamsCode.ShowOrderDetails).Trim
        End If
        ' A custom confirm key takes precedence over the plain Ctrl confirmation, and at most one
        ' suffix is removed from the caption of the control's grandparent.
        If mblnCtrlSubmitOrderNBookTypeSettings AndAlso mstrCtrlSubmitOrderNBookType <> "" Then
            Dim mstrTitle As String = ""
            mstrTitle = " - Press " & mstrCtrlSubmitOrderNBookType & " To Confirm"
            If Me.Parent.Parent.Text.Contains(mstrTitle) Then
                ' The caption is cut at its full length minus the suffix length, so this assumes
                ' the suffix is the last text in the caption.
                Me.Parent.Parent.Text = Me.Parent.Parent.Text.TrimEnd.Remove(Me.Parent.Parent.Text.Length - mstrTitle.Length)
            End If
        ElseIf mblnOrderConfirmation Then
            Dim mstrTitle As String = ""
            mstrTitle = " - Press Ctrl To Confirm"
            If Me.Parent.Parent.Text.Contains(mstrTitle) Then
                Me.Parent.Parent.Text = Me.Parent.Parent.Text.TrimEnd.Remove(Me.Parent.Parent.Text.Length - mstrTitle.Length)
            End If
        End If
        ' For non-PRO entries the default client is restored only when "retain client" is on and
        ' the default is non-blank and differs from BROKER_ID; otherwise the client box is
        ' cleared. PRO entries keep their current value.
        If cboProClient.Text <> Constants.General.PRO AndAlso mCheckForBackOfficeId AndAlso mBackOfficeId.Trim <> "" AndAlso mBackOfficeId.Trim <> BROKER_ID Then
            ctlBackOfficeId.SetTxtBackOfficeId = mBackOfficeId
        ElseIf cboProClient.Text <> Constants.General.PRO Then
            ctlBackOfficeId.SetTxtBackOfficeId = ""
        End If
    End Sub

    ''' <summary>
    ''' Sends an OPEN or CLOSE feed request for the current instrument. The instrument is keyed as
    ''' token^exchange^market; for example, token 1234 on exchange 2, market 1 gives the body
    ''' "1234^2^1~".
    ''' </summary>
    Private Sub SendOpenMessage(Optional ByVal bIsOpen As Boolean = True)
        Dim lstrMsg As String
        Dim objBuffer As StringBuilder
        Dim lstrKey As String = mobjOrderEntry.Token & "^" & mobjOrderEntry.ExchangeID & "^" & mobjOrderEntry.MarketID
        ' Skips the send when both the instrument and the requested state match the last call, so
        ' repeated opens of the same contract do not reach the socket twice.
        If lstrKey = mstrKey AndAlso bIsOpen = mbIsOpen Then Exit Sub
        ' The cache is updated before the send, so a failure inside SendMessagesOverSocket will
        ' still suppress an identical retry.
        mstrKey = lstrKey : mbIsOpen = bIsOpen
        objBuffer = New StringBuilder
        If Not String.IsNullOrWhiteSpace(lstrKey) Then
            objBuffer.Append(lstrKey)
            objBuffer.Append("~")
        End If
        If bIsOpen Then
            If Not String.IsNullOrWhiteSpace(objBuffer.ToString) Then
                ' Message layout: verb|user id|login key|key~; only the verb differs between the
                ' open and close branches.
                lstrMsg = "OPENMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & objBuffer.ToString
                SendMessagesOverSocket(lstrMsg)
            End If
        Else
            If Not String.IsNullOrWhiteSpace(objBuffer.ToString) Then
                lstrMsg = "CLOSEMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & objBuffer.ToString
                SendMessagesOverSocket(lstrMsg)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows brokerage for the order as it is currently entered, then locks the button for three
    ''' seconds.
    ''' </summary>
    Private Sub btnBrokerage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrokerage.Click
        Dim lstrBrokerageDetails As String
        Dim lstrKey As String = String.Empty
        Dim lblnResult As Boolean

        ' While validation is still required, the order object may lag behind the controls, so
        ' their values are copied in before it is checked.
        If Me.mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then SetValuesFromControl()

        mobjOrderEntry.SetScriptInfoDetails()

        ' On failure, lstrKey carries the text that is shown to the user, and nothing further
        ' happens.
        lblnResult = mobjOrderEntry.ValidateOrderForBrokerage(lstrKey)
        If Not lblnResult Then
            MyMessage.Show(lstrKey, gstrMyTitle, gstrMyTitle, CustomDialogIcons.Information)
            Exit Sub
        End If

        ' A blank, zero or "/" price has no value to cost, so a market-derived price is written
        ' into the order first.
        If Me.txtPrice.Text = "0" OrElse Me.txtPrice.Text = "0.00" OrElse Me.txtPrice.Text = String.Empty OrElse Me.txtPrice.Text.Trim = "/" Then
            GetPrice()
        End If

        lstrBrokerageDetails = mobjOrderEntry.GetBrokerageDetails

        ' A single shared brokerage form is reused across calls and is created only on first use;
        ' in MDI mode it is owned by the main window.
        If gfrmBrokerageDetails IsNot Nothing Then
            If (gblnMDIChild) Then
                If gfrmBrokerageDetails.Owner Is Nothing Then
                    gfrmBrokerageDetails.Owner = gfrmMDIMain
                End If
            End If
            gfrmBrokerageDetails.SetFormDetails()
            gfrmBrokerageDetails.lstrMessage = lstrBrokerageDetails
            gfrmBrokerageDetails.Show()
            gfrmBrokerageDetails.BringToFront()
        Else
            Cursor = Cursors.WaitCursor
            gfrmBrokerageDetails = New frmBrokerageDetails
            If (gblnMDIChild) Then
                If gfrmBrokerageDetails.Owner Is Nothing Then
                    gfrmBrokerageDetails.Owner = gfrmMDIMain
                End If
            End If
            gfrmBrokerageDetails.SetFormDetails()
            ' Exceptions from showing a newly created form are swallowed, and the cursor is
            ' restored after this block.
            Try
                gfrmBrokerageDetails.lstrMessage = lstrBrokerageDetails
                gfrmBrokerageDetails.Show()
            Catch ex As Exception
            End Try

            gfrmBrokerageDetails.Focus()
            Cursor = Cursors.Default
        End If
        ' The Nothing check means repeated clicks during the lock do not start extra timers;
        ' EnableBtnBrokerage clears the field so that the next click can start a new one.
        If lobjTimer Is Nothing Then
            btnBrokerage.Enabled = False
            lobjTimer = New System.Windows.Forms.Timer
            lobjTimer.Interval = 3000
            lobjTimer.Start()
            ' Attaching after Start is safe here because a Forms timer raises Tick only through
            ' this thread's message loop.
            AddHandler lobjTimer.Tick, AddressOf EnableBtnBrokerage
        End If
    End Sub

    ''' <summary>
    ''' Tick handler: re-enables the button and disposes the one-shot timer.
    ''' </summary>
    Private Sub EnableBtnBrokerage(sender As Object, e As EventArgs)
        btnBrokerage.Enabled = True
        If lobjTimer IsNot Nothing Then
            lobjTimer.Stop()
            lobjTimer.Dispose()
            lobjTimer = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Fills mobjOrderEntry.Price from cached market data. It does not touch txtPrice.
    ''' </summary>
    Public Sub GetPrice()
        Dim ldblPrice As Double = 0
        Try
            ' A buy takes the first positive value in the order ask, bid, last traded, close; any
            ' other indicator is treated as a sell and prefers bid, then ask. If all four are zero
            ' or less, the price becomes "0". Example: for a buy with ask 0, bid 101.5 and LTP
            ' 101, the price is set to "101.5".
            If mobjOrderEntry.BuySellIndicator = Constants.General.BUY.ToUpper Then
                ' Each source is looked up twice, once for the test and once for the value, so a
                ' cache update between the two calls can return a different number.
                If CType(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                ElseIf CType(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                ElseIf CType(gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                ElseIf CType(gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                End If
                mobjOrderEntry.Price = CStr(ldblPrice)
            Else
                If CType(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetBidPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                ElseIf CType(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetAskPriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                ElseIf CType(gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetLTPFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                ElseIf CType(gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double) > 0 Then
                    ldblPrice = CType(gfrmMDIMain.GetClosePriceFromHash(mobjOrderEntry.Token, mobjOrderEntry.ExchangeID, mobjOrderEntry.MarketID), Double)
                End If
                mobjOrderEntry.Price = CStr(ldblPrice)
            End If
        Catch ex As Exception
            ' After an exception the order keeps its previous price, because the assignment is
            ' skipped.
            Logger.WriteLog("Error in GetPrice of BuySellFuturesControl " + ex.Message.ToString())
        End Try
    End Sub

#End Region


End Class
End Namespace
