' Hosts a search panel where the user picks an exchange, a market and either an equity symbol with
' a series, a derivative contract, or an index name, and reports the matching script through the
' OnValidation or OnIndicesValidation events. Nothing is filled until the BusinessLogic property
' is set: that fills the combos, pushes the stored selection fields back into the controls and
' loads script data for each valid exchange/market pair. The m-prefixed selection fields are the
' shared state: SetValuesFromKey and SetValuesFromControl write them, SetValuesToControl reads
' them, and btnGo_Click reads them before lookup. Changing the market swaps between the
' symbol/series panels and the contract selector, while the indices checkbox hides the market
' panel entirely.
Namespace Chart
Public Class ScriptSearch
    Inherits GUI.cmpUserControl

#Region "Variables"

    ''' <summary>
    ''' True only while InitializeComponent runs, so PopulateControls and the market and exchange
    ''' handlers ignore changes made by the designer code.
    ''' </summary>
    Private mbln_IsInitializing As Boolean
    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    ''' <summary>
    ''' Numeric form of the expiry date, set from a script in SetValuesFromKey or converted from the
    ''' selector's display text in SetValuesFromControl; it stays 0 for equity and index selections.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    ''' <summary>
    ''' Series shown in the series box when the control loads.
    ''' </summary>
    Private Const mstrDefaultSeries As String = "EQ"
    Private mobjBusinessLogic As Utilities.BusinessLogic
    ''' <summary>
    ''' Selects the intraday mode by default; SetExchangeMarketHistorical clears it so the exchange
    ''' handler stops asking EMS to rebuild the market list.
    ''' </summary>
    Private mblnIsIntraday As Boolean = True

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised by btnGo_Click with the equity script or derivative contract that matched the current
    ''' selection, plus the exchange text.
    ''' </summary>
    Public Event OnValidation(ByVal psrtScriptDetails As Utilities.IScript, ByVal pstrExchange As String)
    ''' <summary>
    ''' Raised by btnGo_Click when indices mode is on and the typed name is found among the known
    ''' indices.
    ''' </summary>
    Public Event OnIndicesValidation(ByVal pobjIndicesDetails As Utilities.UtilitiesHelper.Indices, ByVal pstrExchange As String)

#End Region

#Region "Properties"

    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As Utilities.BusinessLogic)
            ' A Nothing value is ignored, so the previous business logic and filled controls stay
            ' in place.
            If value IsNot Nothing Then
                mobjBusinessLogic = value
                ' Setting the property is what fills the whole control; until then the combos stay
                ' empty.
                PopulateControls()
            End If
        End Set
    End Property

#End Region

    Sub New()

        mbln_IsInitializing = True
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mbln_IsInitializing = False

    End Sub

    ''' <summary>
    ''' The order matters: the contract selector is given EMS and script details before any combo is
    ''' filled, exchanges are filled before markets, and stored values are pushed after both lists
    ''' exist so the combo texts can match entries.
    ''' </summary>
    Private Sub PopulateControls()
        If Not mbln_IsInitializing Then
            DataForStocks.GetDataForStocks.Use_SecureConnection = mobjBusinessLogic.ConnectionParameters.UserSecureHTTP
            ContractSelector.ContractSelector.InitializeUtilitiesEMSnScrip(mobjBusinessLogic.EMS, mobjBusinessLogic.ScriptDetails)
            PopulateExchange()
            PopulateMarket()
            SetValuesToControl()
            ' Loads script data last, once the exchange and market lists it walks over are known
            ' through EMS.
            InitializeUtilityScripts()
        End If
    End Sub

    Private Sub PopulateExchange()
        If mobjBusinessLogic IsNot Nothing Then
            If mobjBusinessLogic.EMS IsNot Nothing Then
                mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
                If cboExchange.Items.Count > 0 Then
                    ' Selecting the first exchange raises cboExchange_SelectedIndexChanged, which
                    ' in intraday mode lets EMS adjust the market combo for that exchange.
                    cboExchange.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub PopulateMarket()
        If mobjBusinessLogic IsNot Nothing Then
            If mobjBusinessLogic.EMS IsNot Nothing Then
                mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
            End If
        End If
    End Sub

#Region "Functions & Procedures"

    ''' <summary>
    ''' Accepts a key of three caret-separated fields; field 2 decides the mode. If it has no letter
    ''' A to Z once trimmed and upper-cased, the key is read as numbers: for "5^1^1234" it calls
    ''' GetScript(1, 5, 1234). If it has a letter, as in "0^1^ABC", indices mode is turned on and
    ''' "ABC" is searched as an index name.
    ''' </summary>
    Public Sub SetValuesFromKey(ByVal pstrKey As String)
        Dim lobjScript As Utilities.IScript
        Dim lstrKeys As String()
        Dim lstrChars As Char()

        lstrKeys = pstrKey.Split("^"c)
        lstrChars = {"A"c, "B"c, "C"c, "D"c, "E"c, "F"c, "G"c, "H"c, "I"c, "J"c, "K"c, "L"c, "M"c, "N"c, "O"c, "P"c, "Q"c, "R"c, "S"c, "T"c, "U"c, "V"c, "W"c, "X"c, "Y"c, "Z"c}
        ' Double negative: the branch runs only when IndexOfAny returns -1, meaning no letters
        ' were found; digits and punctuation do not switch to indices mode, and lower-case letters
        ' do, because of ToUpper.
        If Not lstrKeys(2).Trim.ToUpper.IndexOfAny(lstrChars) <> -1 Then
            lobjScript = mobjBusinessLogic.ScriptDetails.GetScript(CInt(lstrKeys(1)), CLng(lstrKeys(0)), CInt(lstrKeys(2)))
            If lobjScript IsNot Nothing Then
                mstrExchange = mobjBusinessLogic.EMS.GetExchangeString(CStr(lobjScript.ExchangeId))
                mstrMarket = mobjBusinessLogic.EMS.GetMarketString(CStr(lobjScript.MarketId))
                mstrSymbol = lobjScript.Symbol
                ' Equity scripts carry a series through the late-bound Group member; all other
                ' markets are read as ContractBase to get instrument, expiry, strike and option
                ' type.
                If lobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                    mstrSeries = CObj(lobjScript).Group
                Else
                    mstrInstrumentName = CType(lobjScript, Utilities.ContractBase).InstrumentName
                    mstrExpiryDate = CType(lobjScript, Utilities.ContractBase).DisplayExpiryDate
                    mlngExpiryDate = CType(lobjScript, Utilities.ContractBase).ExpiryDate
                    mstrStrikePrice = CStr(CType(lobjScript, Utilities.ContractBase).DisplayStrikePrice)
                    mstrOptionType = CType(lobjScript, Utilities.ContractBase).OptionType
                End If
                ' Indices mode is turned off before the fields are pushed into the controls, and
                ' the search then runs as if the user had clicked Go.
                chkIndices.Checked = False
                SetValuesToControl()
                btnGo_Click(Nothing, Nothing)
            End If
        Else
            chkIndices.Checked = True
            pnlMkt.Visible = False
            pnlSeries.Visible = False
            pnlSymbol.Visible = True
            ctlContractSelector.Visible = False
            txtSymbol.Text = lstrKeys(2)
            btnGo_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Copies the current control contents into the selection fields, in the same three cases that
    ''' btnGo_Click later checks: indices, equity, or contract. Fields that do not apply to the
    ''' chosen case are reset to empty or 0.
    ''' </summary>
    Private Sub SetValuesFromControl()
        mstrExchange = cboExchange.Text
        mstrMarket = cboMarket.Text
        If chkIndices.Checked Then
            mstrSymbol = txtSymbol.Text
            mstrSeries = ""
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mlngExpiryDate = 0
            mstrStrikePrice = ""
            mstrOptionType = ""
        Else
            If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
                mstrSymbol = txtSymbol.Text
                mstrSeries = txtSeries.Text
                mstrInstrumentName = ""
                mstrExpiryDate = ""
                mlngExpiryDate = 0
                mstrStrikePrice = ""
                mstrOptionType = ""
            Else
                mstrSymbol = ctlContractSelector.Symbol
                mstrSeries = ""
                mstrInstrumentName = ctlContractSelector.InstrumentName
                mstrExpiryDate = ctlContractSelector.ExpiryDate
                ' The numeric expiry is converted only when the selector has expiry text; with
                ' blank text mlngExpiryDate keeps whatever value it held before.
                If mstrExpiryDate.Trim <> "" Then
                    mlngExpiryDate = CLng(mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), ctlContractSelector.ExpiryDate, mobjBusinessLogic.EMS.GetMarketId(mstrMarket)))
                End If
                mstrStrikePrice = ctlContractSelector.DisplayStrikePrice
                mstrOptionType = ctlContractSelector.OptionType
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pushes the selection fields into the combos and either the symbol/series boxes or the
    ''' contract selector, depending on the stored market text. Markets other than equity,
    ''' derivative, currency or commodities only update the two combos, and any failure is written
    ''' to the log instead of being raised.
    ''' </summary>
    Private Sub SetValuesToControl()
        Try
            cboExchange.Text = mstrExchange
            cboMarket.Text = mstrMarket
            ' The combos are only ever enabled here, never disabled, and only when the stored text
            ' is empty or "ALL".
            If mstrExchange = "" OrElse mstrExchange = "ALL" Then
                cboExchange.Enabled = True
            End If
            If mstrMarket = "" OrElse mstrMarket = "ALL" Then
                cboMarket.Enabled = True
            End If
            If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
                txtSymbol.Text = mstrSymbol
                txtSeries.Text = mstrSeries
                ' Switching to equity blanks the contract selector and the contract fields, so a
                ' later read does not carry an old contract along.
                ClearContract(ctlContractSelector)
                mstrInstrumentName = ""
                mstrExpiryDate = ""
                mstrStrikePrice = ""
                mstrOptionType = ""
            ElseIf mstrMarket.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse mstrMarket.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper OrElse mstrMarket.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
                If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.EMS IsNot Nothing Then
                    ' The selector is pointed at the exchange and market first, so the values set
                    ' below apply to that exchange and market.
                    ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), mobjBusinessLogic.EMS.GetMarketId(mstrMarket), "")
                End If
                mstrSeries = ""
                ctlContractSelector.InstrumentName = mstrInstrumentName
                ctlContractSelector.Symbol = mstrSymbol
                ctlContractSelector.ExpiryDate = mstrExpiryDate
                ctlContractSelector.DisplayStrikePrice = mstrStrikePrice
                ctlContractSelector.OptionType = mstrOptionType
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error In SetValuesToControl : " & ex.Message)
        End Try
    End Sub

    Private Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively so every nested control, however deep, gets the same
    ''' KeyDown handler, letting Enter start a search from anywhere inside the contract selector.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)
        For Each lobjControl As Control In pobjControls
            AddHandler lobjControl.KeyDown, AddressOf ScriptSearch_KeyDown
            If lobjControl.Controls.Count > 0 Then
                SetKeyDownControl(lobjControl.Controls)
            End If
        Next
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Rebuilds the input panels and symbol lists for the chosen market. The exchange and market
    ''' ids stay 0 when the matching combo text is blank. Any market other than equity leaves
    ''' lblnIsEquity False, so the contract selector is shown.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lintExchangeID As Integer
        Dim lintMarketId As Integer
        Dim lblnIsEquity As Boolean
        Dim lstrSymbol As String()

        If Not mbln_IsInitializing Then
            lblnIsEquity = False
            Try
                If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.EMS IsNot Nothing Then
                    If cboExchange.Text.Trim <> "" Then
                        lintExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange))
                    End If
                    If cboMarket.Text.Trim <> "" Then
                        lintMarketId = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket))
                    End If
                End If

                If cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
                    lblnIsEquity = True
                    pnlSeries.Enabled = True
                ElseIf cboMarket.Text.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper OrElse cboMarket.Text.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
                    lblnIsEquity = False
                End If
                ' For this exchange the series panel stays visible in equity mode but is disabled,
                ' so the series cannot be edited.
                If lintExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso lblnIsEquity Then
                    pnlSeries.Enabled = False
                End If

                ctlContractSelector.Visible = Not lblnIsEquity
                pnlSeries.Visible = lblnIsEquity
                pnlSymbol.Visible = lblnIsEquity

                ' Lets the window handle pending messages, such as the panel visibility changes
                ' just made, before the slower symbol and expiry lookups run.
                Application.DoEvents()
                Application.DoEvents()
                If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.ScriptDetails IsNot Nothing Then
                    Control.CheckForIllegalCrossThreadCalls = False
                    ' Expiry dates are loaded only for market ids above the equity value; equity
                    ' and any lower ids skip the contract selector setup.
                    If lintMarketId > Constants.General.MKT_EQUITY_VALUE Then
                        ctlContractSelector.SetExchangeMarket(CStr(lintExchangeID), CStr(lintMarketId), "")
                        ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(CStr(lintExchangeID), CStr(lintMarketId))
                    End If
                    ' For this market, symbols are listed per instrument, so the first instrument
                    ' is selected before its symbols are fetched into the selector; every other
                    ' market fills the plain symbol drop-down.
                    If lintMarketId = Constants.General.MKT_SLB_VALUE Then
                        ctlContractSelector.SelectFirstInstrumentName()
                        lstrSymbol = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(lintExchangeID, lintMarketId, ctlContractSelector.InstrumentName)
                        If lstrSymbol IsNot Nothing Then
                            ctlContractSelector.ContractSymbol = lstrSymbol
                        End If
                    Else
                        txtSymbol.Items.Clear()
                        lstrSymbol = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(lintExchangeID, lintMarketId)
                        If lstrSymbol IsNot Nothing Then
                            txtSymbol.Items.AddRange(lstrSymbol)
                        End If
                    End If
                End If
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error In cboMarket_SelectedIndexChanged : " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' In indices mode, refills the symbol list with the indices whose source matches the exchange
    ''' id as text; a blank exchange compares against "0". Otherwise, only in intraday mode, EMS is
    ''' asked to update the market combo for the new exchange.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        Dim lintExchangeID As Integer
        If Not mbln_IsInitializing Then
            txtSymbol.Items.Clear()
            If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.EMS IsNot Nothing Then
                If cboExchange.Text.Trim <> "" Then
                    lintExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange))
                End If

                If chkIndices.Checked Then
                    If mobjBusinessLogic.ScriptDetails.gobjIndicesById IsNot Nothing AndAlso mobjBusinessLogic.ScriptDetails.gobjIndicesById.Count > 0 Then
                        For Each lstrKey As Utilities.UtilitiesHelper.Indices In mobjBusinessLogic.ScriptDetails.gobjIndicesById.Values
                            If lstrKey.mstrSource = lintExchangeID.ToString Then
                                txtSymbol.Items.Add(lstrKey.Name)
                            End If
                        Next
                    End If
                Else
                    If mblnIsIntraday Then
                        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blanks the combos, symbol box and contract selector without touching the stored selection
    ''' fields; the next search reads the controls again.
    ''' </summary>
    Public Sub ClearControls()
        cboExchange.Text = ""
        cboMarket.Text = ""
        txtSymbol.Text = ""
        ClearContract(ctlContractSelector)
        cboMarket.Focus()
    End Sub

    ''' <summary>
    ''' Series gets its default, and both the series panel and contract selector stay hidden until a
    ''' market choice shows one of them.
    ''' </summary>
    Private Sub ScriptSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSeries.Text = mstrDefaultSeries
        pnlSeries.Visible = False
        ' Enter pressed inside any nested selector control is routed to ScriptSearch_KeyDown,
        ' which starts the search.
        Call SetKeyDownControl(ctlContractSelector.Controls)
        ctlContractSelector.Visible = False
    End Sub

    Private Sub ScriptSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then btnGo_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter in any of the listed inputs is forwarded to the shared key handler and starts the
    ''' search.
    ''' </summary>
    Private Sub cboExchange_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboExchange.KeyDown, cboMarket.KeyDown, txtSymbol.KeyDown, txtSeries.KeyDown, ctlContractSelector.KeyDown
        If e.KeyCode = Keys.Enter Then ScriptSearch_KeyDown(sender, e)
    End Sub

    ''' <summary>
    ''' Reads the controls into the fields, then looks up an index, an equity script or a derivative
    ''' contract. A match raises the matching event; a miss shows an error and puts focus on the
    ''' market combo. An empty symbol box ends the index and equity searches silently, with no
    ''' message.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Dim lobjScript As Utilities.IScript
        Dim lobjContract As Utilities.ContractBase
        Dim lobjIndices As Utilities.UtilitiesHelper.Indices
        Dim lstrStrikePrice As String

        SetValuesFromControl()
        If chkIndices.Checked Then
            If txtSymbol.Text = "" Then
                Exit Sub
            End If
            ' Index names are matched in upper case, so "abc" finds an index stored as "ABC".
            lobjIndices = CType(mobjBusinessLogic.ScriptDetails.gobjIndicesByName.Item(mstrSymbol.ToUpper), Utilities.UtilitiesHelper.Indices)
            If lobjIndices Is Nothing Then
                ShowMessageBox("Select valid indices", "Script Search", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cboMarket.Focus()
            Else
                RaiseEvent OnIndicesValidation(lobjIndices, mstrExchange)
            End If
        Else
            If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
                If txtSymbol.Text = "" Then
                    Exit Sub
                End If
                lobjScript = mobjBusinessLogic.ScriptDetails.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), CInt(Constants.General.MKT_EQUITY_VALUE), mstrSymbol, mstrSeries)
                If lobjScript Is Nothing Then
                    ShowMessageBox("Select valid symbol", "Script Search", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cboMarket.Focus()
                Else
                    RaiseEvent OnValidation(lobjScript, mstrExchange)
                End If
            Else
                ' The displayed strike is converted back to the stored strike form before lookup,
                ' and the expiry text is converted to its numeric form inside the GetScript call.
                lstrStrikePrice = Utilities.UtilitiesHelper.UtilityScript.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice, 0)
                ' Contract lookup uses the selector's own exchange and market ids, not the combo
                ' texts held in mstrExchange and mstrMarket.
                lobjContract = CType(mobjBusinessLogic.ScriptDetails.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, CStr(ctlContractSelector.MarketId)), lstrStrikePrice, ctlContractSelector.OptionType), Utilities.ContractBase)
                If lobjContract Is Nothing Then
                    ShowMessageBox("Select valid contarct", "Script Search", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cboMarket.Focus()
                Else
                    RaiseEvent OnValidation(lobjContract, mstrExchange)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Not guarded by mbln_IsInitializing, so it runs on every change. Checking hides the market,
    ''' series and contract inputs, leaving only the symbol box, and offers index names for the
    ''' current exchange as its choices. Unchecking shows the market panel again and replays the
    ''' market handler to restore the right panels and symbol list.
    ''' </summary>
    Private Sub chkIndices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndices.CheckedChanged
        Dim lintExchangeID As Integer
        Dim lstrList As ArrayList

        txtSymbol.Items.Clear()
        If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.EMS IsNot Nothing Then
            If cboExchange.Text.Trim <> "" Then
                lintExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange))
            End If
        End If
        If chkIndices.Checked Then
            pnlMkt.Visible = False
            pnlSeries.Visible = False
            pnlSymbol.Visible = True
            ctlContractSelector.Visible = False
            lstrList = New ArrayList
            If mobjBusinessLogic.ScriptDetails.gobjIndicesById IsNot Nothing AndAlso mobjBusinessLogic.ScriptDetails.gobjIndicesById.Count > 0 Then
                For Each lstrKey As Utilities.UtilitiesHelper.Indices In mobjBusinessLogic.ScriptDetails.gobjIndicesById.Values
                    If lstrKey.mstrSource = lintExchangeID.ToString Then
                        lstrList.Add(lstrKey.Name)
                    End If
                Next
                ' Choices are replaced only when at least one index matched the exchange;
                ' otherwise the previous choices stay in place.
                If lstrList IsNot Nothing AndAlso lstrList.Count > 0 Then
                    txtSymbol.Choices = CType(lstrList.ToArray(GetType(String)), String())
                End If
            End If
        Else
            pnlMkt.Visible = True
            cboMarket_SelectedIndexChanged(Nothing, Nothing)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Loads script data for every exchange and market pair whose ValidMarketIDs entry is nonzero;
    ''' a zero entry such as ValidMarketIDs(0, 2) = 0 is skipped. The inner Try logs a failing pair
    ''' and moves on to the next, while the outer Try catches failures in the loop itself, such as
    ''' missing EMS data.
    ''' </summary>
    Private Sub InitializeUtilityScripts()
        Try
            For llngCounter As Integer = 0 To mobjBusinessLogic.EMS.ValidExhangeIDs.Length - 1
                For llngCounter1 As Integer = 0 To mobjBusinessLogic.EMS.MARKETS.Length - 1
                    If mobjBusinessLogic.EMS.ValidMarketIDs(llngCounter, llngCounter1) <> 0 Then
                        Try
                            mobjBusinessLogic.ScriptDetails.Initialize(mobjBusinessLogic.EMS.ValidExhangeIDs(llngCounter), CStr(mobjBusinessLogic.EMS.ValidMarketIDs(llngCounter, llngCounter1)))
                        Catch ex As Exception
                            Infrastructure.Logger.WriteLog("Error In InitializeUtilityScripts : " & ex.Message)
                        End Try
                    End If
                Next llngCounter1
            Next llngCounter
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error In InitializeUtilityScripts : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Limits the choice to a single exchange and the equity market. mblnIsIntraday is cleared
    ''' before the indexes are set, so the exchange change it raises does not let EMS refill the
    ''' market combo; any exception here is caught and ignored.
    ''' </summary>
    Public Sub SetExchangeMarketHistorical()
        Try
            mblnIsIntraday = False
            cboExchange.Items.Clear()
            cboMarket.Items.Clear()

            cboExchange.Items.Add(Constants.General.EX_ZALVITRO)
            cboMarket.Items.Add(Constants.General.MKT_EQUITY)

            cboExchange.SelectedIndex = 0
            cboMarket.SelectedIndex = 0

            cboMarket.Focus()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns intraday mode back on and refills both combos from EMS, undoing
    ''' SetExchangeMarketHistorical; exceptions are caught and ignored here too.
    ''' </summary>
    Public Sub SetExchangeMarketIntraday()
        Try
            mblnIsIntraday = True
            cboExchange.Items.Clear()
            cboMarket.Items.Clear()
            PopulateExchange()
            PopulateMarket()
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
