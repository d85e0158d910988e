' A Windows form that transfers an institutional client's buy or sell position to the server. The
' side is fixed by the constructor argument. Load fills the combos, limits price and volume to
' numeric keys, and colours the form by side. On the transfer click, PopulateValues resolves the
' selected contract and fills a value array that pairs index by index with the name array built by
' PopulateNames. ValidateValues checks that array, and both arrays go to the
' "InstTrades_PositionTransfer" request, whose first reply record decides success or supplies the
' error text. Changing the exchange refreshes the markets, and changing the market re-targets the
' contract selector.
#Region "Imports"

Imports Constants
Imports Utilities
Imports CommonDialog
Imports RecordSplitter
Imports Infrastructure

#End Region

Public Class frmTransferInstitutionalPosition

#Region "Enumurations"

    ''' <summary>
    ''' Each member is the index of one parameter in both mstrParameterNames and
    ''' mstrParameterValues, so a name and its value must share a member. A new parameter needs a
    ''' member here, an entry in PopulateNames and an entry in PopulateValues.
    ''' </summary>
    Private Enum Parameters As Integer
        Token = 0
        Exchange = 1
        Market = 2
        Symbol = 3
        InstrumentName = 4
        ExpiryDate = 5
        StrikePrice = 6
        OptionType = 7
        Volume = 8
        Price = 9
        BuySellIndicator = 10
        BackOfficeId = 11
        ClientType = 12
    End Enum

#End Region

#Region "Variables"

    ''' <summary>
    ''' Both arrays have 16 slots (0 to 15), while the enum uses 0 to 12, so slots 13 to 15 stay
    ''' Nothing.
    ''' </summary>
    Private mstrParameterNames(15) As String
    Private mstrParameterValues(15) As String
    ''' <summary>
    ''' Side of the transfer. Only General.BUY_VALUE is treated as buy, and any other value takes
    ''' the sell colour and label.
    ''' </summary>
    Private mintBuySellIndicator As Integer

#End Region

    Public Sub New(ByVal pintBuySellIndicator As Integer)

        MyBase.New()

        InitializeComponent()

        ' Stored before Load runs, because Load and PopulateValues both read it.
        mintBuySellIndicator = pintBuySellIndicator

    End Sub

#Region "From Event Procedure"

    Private Sub frmTransferInstitutionalPosition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SuspendLayout()

        AddHandler Me.txtPrice.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
        ctlBackOfficID.LoginDetails = gobjUtilityLoginDetails

        ' Limits the back-office lookup to institutional clients, and its SubUserBackOfficeId
        ' becomes the client code that is sent.
        ctlBackOfficID.SearchInstitutionalClientsOnly = True

        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)

        cboClientType.Items.Add(General.INSTITUTION)
        cboClientType.Items.Add(General.OTHERS)
        ' Institution is the default, and the selected text is sent as the client type.
        cboClientType.SelectedIndex = 0

        ' The numbers become the strings "0" and "1". A price of "0" still passes ValidateValues,
        ' which checks price only for emptiness, while volume must also be non-zero.
        txtPrice.Text = 0
        txtVolume.Text = 1

        ctlContractSelector.SelectFirstInstrumentName()

        If gblnIS_USE Then
            cboExchange.Text = General.EX_USE
        End If

        ' Names are fixed once here, and values are refilled on every transfer click.
        PopulateNames()

        If mintBuySellIndicator = General.BUY_VALUE Then
            Me.BackColor = Color.Navy
            btnTransferPosition.Text = "&Transfer Buy Position"
        Else
            Me.BackColor = Color.Red
            btnTransferPosition.Text = "&Transfer Sell Position"
        End If

        Me.ForeColor = Color.White
        btnTransferPosition.ForeColor = Color.Black
        btnClose.ForeColor = Color.Black
        Me.ResumeLayout()

    End Sub

    Private Sub btnTransferPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferPosition.Click

        Dim lstrMessage As String
        Dim lstrResult As String
        Dim lobjRecordHelper As RecordHelper

        lstrMessage = Nothing

        Try

            ' PopulateValues must run first because ValidateValues reads the value array. When it
            ' fails it has already shown a message or logged the error, so nothing more is shown
            ' here.
            If PopulateValues() = True Then

                If ValidateValues(lstrMessage) = True Then

                    lstrResult = GetDataFromServer("InstTrades_PositionTransfer", mstrParameterNames, mstrParameterValues, False, Nothing, False, "")
                    lobjRecordHelper = New RecordHelper(lstrResult)

                    ' The reply is read as records: field 0 of record 0 is compared with the
                    ' success flag, and on failure field 1 of the same record is shown as the
                    ' server's error text.
                    If lobjRecordHelper.getField(0, 0) = General.SUCCESS_FLAG Then
                        MyMessage.Show("Successfully Transferred", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                        Me.Close()
                    Else
                        MyMessage.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
                    End If

                Else
                    MyMessage.Show(lstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If

            End If

        Catch e1 As Exception
            ' Exceptions are logged and the user is told the transfer did not complete.
            Logger.WriteLog("Error while Transferring Institutional Positions." + e1.Message)
            MyMessage.Show("Error while Transferring Institutional Positions.", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

    Private Sub PopulateNames()

        mstrParameterNames(Parameters.Token) = OrderBean.f_Token
        mstrParameterNames(Parameters.Exchange) = OrderBean.f_Destination
        mstrParameterNames(Parameters.Market) = OrderBean.f_Market
        mstrParameterNames(Parameters.Symbol) = OrderBean.f_Symbol
        mstrParameterNames(Parameters.InstrumentName) = OrderBean.f_InstrumentType
        mstrParameterNames(Parameters.ExpiryDate) = OrderBean.f_ExpiryDate
        mstrParameterNames(Parameters.StrikePrice) = OrderBean.f_StrikePrice
        mstrParameterNames(Parameters.OptionType) = OrderBean.f_OptionType
        mstrParameterNames(Parameters.Volume) = OrderBean.f_Volume
        mstrParameterNames(Parameters.Price) = OrderBean.f_Price
        mstrParameterNames(Parameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
        mstrParameterNames(Parameters.BackOfficeId) = UserBean.f_BackOfficeId
        mstrParameterNames(Parameters.ClientType) = OrderBean.f_IntuitionalClient

    End Sub

    ''' <summary>
    ''' Looks up the contract from the exchange and market ids, the selector's symbol, instrument,
    ''' strike and option type, and an expiry converted by GetLongExpiryDateForScript. Contract
    ''' fields and form inputs are stored as strings by implicit conversion. It returns False when
    ''' no contract matches (with a message) or on an exception (logged only).
    ''' </summary>
    Private Function PopulateValues() As Boolean

        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        Dim lobjContractBase As ContractBase
        Dim lblnIsValid As Boolean = True

        Try

            lintExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
            lintMarketId = gobjUtilityEMS.GetMarketId(cboMarket.Text)

            lobjContractBase = gobjUtilityScript.GetScript(lintExchangeId, lintMarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, gobjUtilityScript.GetLongExpiryDateForScript(lintExchangeId, ctlContractSelector.ExpiryDate, lintMarketId), ctlContractSelector.DisplayStrikePrice, ctlContractSelector.OptionType)

            If lobjContractBase IsNot Nothing Then

                mstrParameterValues(Parameters.Token) = lobjContractBase.Token
                mstrParameterValues(Parameters.Exchange) = lintExchangeId
                mstrParameterValues(Parameters.Market) = lintMarketId
                mstrParameterValues(Parameters.Symbol) = lobjContractBase.Symbol
                mstrParameterValues(Parameters.InstrumentName) = lobjContractBase.InstrumentName
                mstrParameterValues(Parameters.ExpiryDate) = lobjContractBase.ExpiryDate
                mstrParameterValues(Parameters.StrikePrice) = lobjContractBase.StrikePrice
                mstrParameterValues(Parameters.OptionType) = lobjContractBase.OptionType
                mstrParameterValues(Parameters.Volume) = txtVolume.Text
                mstrParameterValues(Parameters.Price) = txtPrice.Text
                mstrParameterValues(Parameters.BuySellIndicator) = mintBuySellIndicator
                mstrParameterValues(Parameters.BackOfficeId) = ctlBackOfficID.SubUserBackOfficeId
                mstrParameterValues(Parameters.ClientType) = cboClientType.Text

            Else
                MyMessage.Show("Please select a Proper Contract", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                lblnIsValid = False
            End If

        Catch ex1 As Exception
            Logger.WriteLog("Error in Populate Values while Transfering Positions." + ex1.Message)
            lblnIsValid = False
        End Try

        Return lblnIsValid

    End Function

    ''' <summary>
    ''' Checks run in order and the first failure sets pstrMessage and returns False. Volume must be
    ''' non-blank and convert to a non-zero number: "0" gives the quantity message, while text CDbl
    ''' cannot convert throws, and the click handler's Catch reports it.
    ''' </summary>
    Private Function ValidateValues(ByRef pstrMessage As String) As Boolean

        'Checking null quantity
        'If the quanitty is null
        'User should not be allowed to go further

        If mstrParameterValues(Parameters.Volume).Trim.Length <> 0 AndAlso CDbl(mstrParameterValues(Parameters.Volume)) <> 0 Then
            'DO NOTHING
        Else
            pstrMessage = "Mandatory Parameter Quantity Missing"
            Return False
        End If

        'Checking null Price
        'If the price is null
        'User should not be allowed to go further

        If mstrParameterValues(Parameters.Price).Trim.Length <> 0 Then
            'DO NOTHING
        Else
            pstrMessage = "Mandatory Parameter Price Missing"
            Return False
        End If

        'Checking null clientcode
        'If the clientcode is null
        'User should not be allowed to go further

        If mstrParameterValues(Parameters.BackOfficeId).Trim.Length <> 0 Then
            'DO NOTHING
        Else
            pstrMessage = "Mandatory Parameter ClientCode Missing"
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' OnExchangesChanged refills the market combo for the chosen exchange, and selecting the first
    ''' market lets cboMarket_SelectedIndexChanged re-target the contract selector when the index
    ''' changes.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        cboMarket.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Uses the combo-based overloads of GetExchangeId and GetMarketId, while PopulateValues passes
    ''' the combo text.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        Dim lintExchangeId As Integer
        Dim lintMarket As Integer

        lintExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        lintMarket = gobjUtilityEMS.GetMarketId(cboMarket)

        ' Points the contract selector at the new exchange and market, then selects its first
        ' instrument so the selection belongs to that market before a transfer is attempted.
        ctlContractSelector.SetExchangeMarket(lintExchangeId, lintMarket, "")
        ctlContractSelector.SelectFirstInstrumentName()

    End Sub


End Class
