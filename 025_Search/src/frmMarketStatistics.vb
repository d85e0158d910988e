' A selection dialog that asks a server for market statistics filtered by exchange, market,
' symbol, instrument, expiry and minimum values for percentage change, traded volume and open
' interest, lists the returned rows, and hands the chosen securities or contracts back to whoever
' opened it. The exchange and market combos drive the other controls: a market change reloads the
' symbol, instrument and expiry choices, and an instrument or symbol change narrows them further.
' Script lookups go through mobjBusinessLogic.ScriptDetails unless ISLDB has set the ZALRORO flag,
' in which case they go through the shared SQL helper created in Load. Refresh fills two parallel
' parameter arrays and sends an asynchronous request whose callback fills the list. Add resolves
' each selected row to a script and raises both selection events, and every path out of the form
' hides it rather than closing it.
Imports GUI
Imports Finisar.SQLite
Imports RecordSplitter
Imports DataForStocks
Imports CommonDialog
Imports System.Text
Imports Utilities.clsEncDec
Imports HTTPRequestHelper.HTTPHelper
Public Class frmMarketStatistics
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Signature of SelectionFinished. Both events are always raised together with the same
    ''' argument object.
    ''' </summary>
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ISearchEventArgs)

    ''' <summary>
    ''' Listeners get the chosen collection in the event args. Close sends Nothing in its place,
    ''' which means no selection was made.
    ''' </summary>
    Public Event SelectionFinished As SelectionDone
    Public Event SelectionFinishedOnInterface(ByVal sender As Object, ByVal e As ISearchEventArgs)
    ''' <summary>
    ''' Shared, so every instance and the BusinessLogic property use one object. Load calls EMS on
    ''' it without a Nothing check, so it must be set before the form is first shown.
    ''' </summary>
    Public Shared mobjBusinessLogic As Utilities.BusinessLogic
    ''' <summary>
    ''' Assigned only in Load when the ZALRORO flag is on, and shared across instances after that.
    ''' </summary>
    Private Shared mobjUtilityScripSQL As Utilities.UtilitiesHelper.UtilityScritSql
    Private mintUserId As Integer
    Private mintExchangeID As Integer
    Private mintMarketID As Integer
    ''' <summary>
    ''' Rebuilt on each call to AddToSelectedContracts and cleared after btnAdd raises the events.
    ''' </summary>
    Private mobjContracts As New Utilities.ScriptCollection
    ''' <summary>
    ''' Filled by AddToSelectedSecurities, which never resets it. It depends on btnAdd clearing it
    ''' after the events are raised.
    ''' </summary>
    Private mobjSecurities As New Utilities.ScriptCollection
    Private mobjRecordHelper As RecordHelper
    Private mobjGetDataFromServer As GetDataForStocks
    Public mstrExpiryDates() As String
    Public mstrLongExpiryDates() As String
    Private mobjCaller As Object
    Public Shared mobjSQLLiteCon As SQLiteConnection
    Private mobjSQLConnection As SqlClient.SqlConnection
    Private mblnIsZALRORO As Boolean
    Public Shared mobjZALVITRO_EQ_Symbols() As String
    Public Shared mobjNSE_EQ_Symbols() As String
    Public Shared mobjZALVITRO_EQ_CompanyNames() As String
    Public Shared mobjNSE_EQ_CompanyNames() As String
    Private lstrStringBuilder As StringBuilder

    Public Declare Function GetInputState Lib "user32" () As Long

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Ordinal positions of the fields in a security record.
    ''' </summary>
    Private Enum Securities
        Id = 0
        Symbol = 1
        Series = 2
        CompanyName = 3
        ZALVITROToken = 4
        NSEToken = 5
        ZALVITROBoardLotQuantity = 6
        NSEBoardLotQuantity = 7
        ZALVITROTickSize = 8
        NSETickSize = 9
        ZALVITROScriptId = 10
        ZALVITROScriptName = 11
        ZALVITROGroupName = 12
    End Enum

    ''' <summary>
    ''' Ordinal positions of the fields in a contract record.
    ''' </summary>
    Private Enum Contracts
        Id = 0
        Token = 1
        Symbol = 2
        SecurityId = 3
        ExchangeId = 4
        MarketId = 5
        InstrumentName = 6
        ExpiryDate = 7
        DisplayExpiryDate = 8
        Name = 9
        ExcerciseStartDate = 10
        ExcerciseEndDate = 11
        StrikePrice = 12
        OptionType = 13
        BoardLotQuantity = 14
        TickSize = 15
        Position = 16
        PQFactor = 17
        TradingUnit = 18
    End Enum

    ''' <summary>
    ''' Load overwrites all four shared symbol and name arrays from frmSearchContracts, so values
    ''' set through these properties before Load are replaced.
    ''' </summary>
    Public Shared WriteOnly Property ZALVITRO_EQ_Symbols() As String()
        Set(ByVal value As String())
            mobjZALVITRO_EQ_Symbols = value
        End Set
    End Property

    Public Shared WriteOnly Property ZALVITRO_EQ_CompanyNames() As String()
        Set(ByVal value As String())
            mobjZALVITRO_EQ_CompanyNames = value
        End Set
    End Property

    Public Shared WriteOnly Property NSE_EQ_Symbols() As String()
        Set(ByVal value As String())
            mobjNSE_EQ_Symbols = value
        End Set
    End Property
    Public Shared WriteOnly Property NSE_EQ_CompanyNames() As String()
        Set(ByVal value As String())
            mobjNSE_EQ_CompanyNames = value
        End Set
    End Property
    Public Shared Property BusinessLogic() As Utilities.BusinessLogic
        Set(ByVal pobjBusinessLogic As Utilities.BusinessLogic)
            mobjBusinessLogic = pobjBusinessLogic
        End Set
        Get
            Return (mobjBusinessLogic)
        End Get
    End Property

    ''' <summary>
    ''' Fills both combos, hooks the numeric filter onto the three threshold boxes, obtains the data
    ''' fetcher once, and copies the equity symbol lists. Everything here depends on BusinessLogic
    ''' and ISLDB already being set.
    ''' </summary>
    Private Sub frmMarketStatistics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)

        lvwMarketStatistics.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME
        AddHandler txtPerChange.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler txtTradedVolume.KeyPress, AddressOf TextBox_Numeric_KeyPress
        AddHandler txtOpenIntrest.KeyPress, AddressOf TextBox_Numeric_KeyPress
        sbarStatusStrip.Visible = True

        If mobjGetDataFromServer Is Nothing Then
            mobjGetDataFromServer = GetDataForStocks.GetInstance
        End If

        ' Enter runs Refresh until results arrive. DisplayMarketStatistics then switches it to
        ' Add, and the list's LostFocus handler switches it back.
        Me.AcceptButton = btnRefresh
        txtSymbol.Text = ""
        cboExchange.Focus()

        ' The SQL helper and connection are created only here. ISLDB must therefore be set before
        ' the form loads, or every ZALRORO branch finds the helper as Nothing.
        If mblnIsZALRORO = True Then
            mobjUtilityScripSQL = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
            mobjSQLConnection = CType(Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection, SqlClient.SqlConnection)
        End If

        ' Taken from frmSearchContracts on every load, so later equity symbol choices reflect
        ' whatever that form holds at this moment.
        mobjZALVITRO_EQ_Symbols = frmSearchContracts.mobjZALVITRO_EQ_Symbols
        mobjZALVITRO_EQ_CompanyNames = frmSearchContracts.mobjZALVITRO_EQ_CompanyNames
        mobjNSE_EQ_Symbols = frmSearchContracts.mobjNSE_EQ_Symbols
        mobjNSE_EQ_CompanyNames = frmSearchContracts.mobjNSE_EQ_CompanyNames

    End Sub

    ''' <summary>
    ''' Every close request is cancelled and turned into the Close button's action: both events are
    ''' raised with no selection and the form is hidden. The instance and its state therefore
    ''' survive for the next use.
    ''' </summary>
    Private Sub frmMarketStatistics_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        btnClose.PerformClick()
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Called after EnableDisableControlsBasedOnMarket on each market change. It repopulates the
    ''' symbol choices and, for markets other than equity, the instrument and expiry choices.
    ''' </summary>
    Private Sub FillControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)

        ' For equity, the symbol choices come from the preloaded arrays. ZALVITRO gets the ZALVITRO list and
        ' every other exchange gets the NSE list. Other markets query the script store instead.
        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then

            If pintExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                txtSymbol.ChoiceswithBlank = mobjZALVITRO_EQ_Symbols
            Else
                txtSymbol.ChoiceswithBlank = mobjNSE_EQ_Symbols
            End If

        Else

            If mblnIsZALRORO = False Then
                txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(pintExchangeId, pintMarketId, "", "", False, False, "", "")
            Else
                txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(pintExchangeId, pintMarketId, "", "", False, False)
            End If

        End If

        ' For markets other than equity, the instrument list is cleared before being refilled so
        ' entries never pile up across market changes. The expiry choices cover the whole exchange
        ' and market until a symbol is picked.
        If pintMarketId <> Constants.General.MKT_EQUITY_VALUE Then

            cboInstType.Items.Clear()

            If mblnIsZALRORO = False Then
                ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(pintExchangeId, pintMarketId, 0))
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjUtilityScripSQL.FetchInstrumentNames(pintExchangeId, pintMarketId, 0))
            End If

        Else
        End If

    End Sub

    ''' <summary>
    ''' Equity has no instruments or expiries, so both are blanked and disabled. A query then sends
    ''' an empty instrument and an expiry of 0.
    ''' </summary>
    Private Sub EnableDisableControlsBasedOnMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)

        If pstrMarketId = Constants.General.MKT_EQUITY_VALUE Then
            cboInstType.Items.Clear()
            cboInstType.Enabled = False
            ctlExpiryDate.ExpiryDate = ""
            ctlExpiryDate.Enabled = False
        Else
            cboInstType.Enabled = True
            ctlExpiryDate.Enabled = True
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        FillListView()
    End Sub

    ''' <summary>
    ''' Also runs on a double-click of the list and, through KeyDown, on Enter. The market name
    ''' compared without regard to case or padding decides between the securities path and the
    ''' contracts path.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, lvwMarketStatistics.DoubleClick
        Dim lobjSearchEventArgs As SearchEventArgs
        Dim lobjSearchEventArgsByContractSelector As SearchEventArgs

        If lvwMarketStatistics.SelectedItems.Count > 0 Then

            If cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.Trim.ToUpper Then

                AddToSelectedSecurities()

                ' When none of the selected rows resolves to a script, the equity path warns the
                ' user. The contracts path below does nothing in that case and leaves the form
                ' open.
                If mobjSecurities.Count > 0 Then
                    lobjSearchEventArgs = New SearchEventArgs(mobjSecurities, mobjCaller, Me.ReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, lobjSearchEventArgs)
                    RaiseEvent SelectionFinishedOnInterface(Me, lobjSearchEventArgs)
                    mobjSecurities.Clear()
                    Me.Hide()
                Else
                    MyMessage.Show("Select a Security", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
                End If

            Else

                AddToSelectedContracts()
                If mobjContracts.Count > 0 Then
                    lobjSearchEventArgsByContractSelector = New SearchEventArgs(mobjContracts, mobjCaller, Me.ReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, lobjSearchEventArgsByContractSelector)
                    RaiseEvent SelectionFinishedOnInterface(Me, lobjSearchEventArgsByContractSelector)
                    mobjContracts.Clear()
                    Me.Hide()
                End If

            End If

            ' The symbol filter is cleared after every Add attempt that had a selection, whether
            ' or not anything was sent.
            txtSymbol.Text = ""

        Else
            MyMessage.Show("Please Select a Contract Or Security To Add", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
        End If

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Clear()
    End Sub

    ''' <summary>
    ''' Raises both events with a Nothing collection so the caller knows nothing was chosen. Only
    ''' the percentage filter is reset; the other filters stay for the next time the form is shown.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim lobjSearchEventArgs As New SearchEventArgs(Nothing, mobjCaller, Me.ReceiveFunctionName)
        RaiseEvent SelectionFinished(Me, lobjSearchEventArgs)
        RaiseEvent SelectionFinishedOnInterface(Me, lobjSearchEventArgs)
        txtPerChange.Text = ""
        Me.Hide()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' EMS updates the market combo to match the chosen exchange. The market combo's own change
        ' handler then reloads the dependent controls.
        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
    End Sub

    ''' <summary>
    ''' Both ids are resolved from the combo texts. The enable step runs first so that for equity
    ''' the instrument and expiry are already blanked when the symbol list is loaded.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer

        lintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lintMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        EnableDisableControlsBasedOnMarket(lintExchangeId, lintMarketId)

        FillControlsOnMarketChange(lintExchangeId, lintMarketId)
        txtPerChange.Text = ""

    End Sub

    ''' <summary>
    ''' Requires an exchange and a market to be selected. It rebuilds both parameter arrays from the
    ''' controls and sends the "ListNEW_MarketStatistics" request with DisplayMarketStatistics as
    ''' the callback.
    ''' </summary>
    Public Sub FillListView()

        If cboExchange.SelectedIndex < 0 Then
            MyMessage.Show("Please Select An Exchange", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        If cboMarket.SelectedIndex < 0 Then
            MyMessage.Show("Please Select A Market", "", GUI.Constants.MY_TITLE, CustomDialogIcons.Exclamation)
            Exit Sub
        End If

        FillPerameter()
        FillPerameterValueFromControl()

        Dim lobjMyResponseForSearchContractsListView As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf Me.DisplayMarketStatistics
        ' Only exceptions raised while the request is being sent are shown here. Anything that
        ' fails later happens inside the callback.
        Try
            mobjGetDataFromServer.GetDataFromServer("ListNEW_MarketStatistics", marrParaName, marrParavalue, False, lobjMyResponseForSearchContractsListView)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The callback can arrive off the UI thread. In that case it re-posts itself with BeginInvoke
    ''' and returns, so the list is touched only on the form's thread.
    ''' </summary>
    Private Sub DisplayMarketStatistics(ByVal pstrResult As String)

        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf DisplayMarketStatistics), pstrResult)
            Exit Sub
        End If

        Control.CheckForIllegalCrossThreadCalls = False
        lvwMarketStatistics.ClearObjects()

        ' Field (0,0) of the response is a status code, and only 0 is treated as success. The list
        ' is cleared first, so any other status leaves it empty and the total label unchanged.
        Dim lobjRecordHelper As New RecordHelper(pstrResult)
        Dim lintStatus As Short = Convert.ToInt16(lobjRecordHelper.getField(0, 0))
        If lintStatus = 0 Then
            ' The whole raw response string is handed to the list control, which parses the rows
            ' itself.
            lvwMarketStatistics.SetMessage(pstrResult)
            sbarTotal.Text = "Total Records : " & lvwMarketStatistics.GetItemCount
        End If

        ' After a successful fill the first row is selected and Add becomes the accept button, so
        ' pressing Enter adds that row at once.
        If lvwMarketStatistics.Items.Count > 0 Then
            lvwMarketStatistics.Items(0).Selected = True
            Me.AcceptButton = btnAdd
        End If

    End Sub
    ''' <summary>
    ''' Names and values pair up by index. Slots 0 to 7 are filled on each refresh and slots 8 to 10
    ''' are never assigned here.
    ''' </summary>
    Dim marrParaName(10) As String
    Dim marrParavalue(10) As String
    ''' <summary>
    ''' Rewrites the same eight fixed names on every refresh. Index n here names value n in
    ''' marrParavalue.
    ''' </summary>
    Private Sub FillPerameter()

        marrParaName(0) = "Exchange"
        marrParaName(1) = "Market"
        marrParaName(2) = "Symbol"
        marrParaName(3) = "InstrumentName"
        marrParaName(4) = "ExpiryDate"
        marrParaName(5) = "PerChange"
        marrParaName(6) = "TradedVolume"
        marrParaName(7) = "OpenIntrest"

    End Sub
    ''' <summary>
    ''' Integer ids and zeros are stored as strings. For example, a blank traded volume becomes "0",
    ''' and "  250 " becomes "250" after trimming.
    ''' </summary>
    Private Sub FillPerameterValueFromControl()

        marrParavalue(0) = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        marrParavalue(1) = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        marrParavalue(2) = txtSymbol.Text.Trim
        marrParavalue(3) = cboInstType.Text

        ' A blank expiry is sent as 0. Otherwise the displayed expiry is turned into its long form
        ' for this exchange and market, and this always goes through ScriptDetails, even in ZALRORO
        ' mode.
        If String.IsNullOrWhiteSpace(ctlExpiryDate.ExpiryDate) Then
            marrParavalue(4) = 0
        Else
            ' The exchange and market ids pass back in as the strings stored in slots 0 and 1.
            marrParavalue(4) = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(marrParavalue(0), ctlExpiryDate.ExpiryDate, marrParavalue(1))
        End If

        If String.IsNullOrWhiteSpace(txtPerChange.Text.Trim) Then
            marrParavalue(5) = 0
        Else
            marrParavalue(5) = txtPerChange.Text.Trim
        End If

        If String.IsNullOrWhiteSpace(txtTradedVolume.Text.Trim) Then
            marrParavalue(6) = 0
        Else
            marrParavalue(6) = txtTradedVolume.Text.Trim
        End If

        If String.IsNullOrWhiteSpace(txtOpenIntrest.Text.Trim) Then
            marrParavalue(7) = 0
        Else
            marrParavalue(7) = txtOpenIntrest.Text.Trim
        End If

    End Sub

    ''' <summary>
    ''' The first column of each selected row holds the script id used for the lookup. Rows that
    ''' resolve to Nothing are skipped without notice, and each result takes the exchange and market
    ''' from the combos rather than from the row.
    ''' </summary>
    Private Sub AddToSelectedSecurities()

        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        lintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lintMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Dim lobjSecurity As Utilities.SecurityBase
        Dim lstrSecurityId As String

        For Each lobjItem As System.Windows.Forms.ListViewItem In lvwMarketStatistics.SelectedItems

            lstrSecurityId = lobjItem.Text.Trim

            If mblnIsZALRORO = False Then
                lobjSecurity = mobjBusinessLogic.ScriptDetails.GetScript(lintExchangeId, lstrSecurityId, lintMarketId)
            Else
                lobjSecurity = mobjUtilityScripSQL.GetScript(lintExchangeId, lstrSecurityId, lintMarketId)
            End If

            If lobjSecurity IsNot Nothing Then
                lobjSecurity.ExchangeId = lintExchangeId
                lobjSecurity.MarketId = lintMarketId
                mobjSecurities.Add(lobjSecurity)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Starts from a fresh collection, so contracts left over from an earlier Add are dropped. Rows
    ''' that do not resolve are skipped, as with securities.
    ''' </summary>
    Private Sub AddToSelectedContracts()

        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer
        lintExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        lintMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Dim lobjContract As Utilities.ContractBase
        Dim lstrContractId As String
        mobjContracts = New Utilities.ScriptCollection

        For Each lobjItem As System.Windows.Forms.ListViewItem In lvwMarketStatistics.SelectedItems

            lstrContractId = lobjItem.Text.Trim

            If mblnIsZALRORO = False Then
                lobjContract = mobjBusinessLogic.ScriptDetails.GetScript(lintExchangeId, lstrContractId, lintMarketId)
            Else
                lobjContract = mobjUtilityScripSQL.GetScript(lintExchangeId, lstrContractId, lintMarketId)
            End If

            If lobjContract IsNot Nothing Then
                lobjContract.ExchangeId = lintExchangeId
                lobjContract.MarketId = lintMarketId
                mobjContracts.Add(lobjContract)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Must be set before the form loads, because Load creates the SQL helper only when the flag is
    ''' already true.
    ''' </summary>
    Public WriteOnly Property ISLDB() As Boolean
        Set(ByVal value As Boolean)
            mblnIsZALRORO = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the stored value, not the combo's current selection. The setter shows the
    ''' matching exchange name only when BusinessLogic is already set.
    ''' </summary>
    Public Property ExchangeId() As Integer
        Get
            Return (mintExchangeID)
        End Get
        Set(ByVal Value As Integer)
            mintExchangeID = Value
            If Not mobjBusinessLogic Is Nothing Then
                cboExchange.Text = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID.ToString)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Like ExchangeId: it stores the id and shows the market name only when BusinessLogic is set.
    ''' </summary>
    Public Property MarketId() As Integer
        Get
            Return (mintMarketID)
        End Get
        Set(ByVal Value As Integer)
            mintMarketID = Value
            If Not mobjBusinessLogic Is Nothing Then
                cboMarket.Text = mobjBusinessLogic.EMS.GetMarketString(mintMarketID)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only stored for the caller; nothing else in this form reads it.
    ''' </summary>
    Public WriteOnly Property LongExpiryDates() As String()
        Set(ByVal Value() As String)
            mstrLongExpiryDates = Value
        End Set
    End Property
    ''' <summary>
    ''' Pushed into the expiry control at once. A later market, symbol or instrument change replaces
    ''' the control's list but leaves mstrExpiryDates as it was.
    ''' </summary>
    Public WriteOnly Property ExpiryDates() As String()
        Set(ByVal pstrExpiryDates() As String)
            mstrExpiryDates = pstrExpiryDates
            ctlExpiryDate.ExpiryDates = pstrExpiryDates
        End Set

    End Property

    Public WriteOnly Property MultiSelect() As Boolean
        Set(ByVal Value As Boolean)
            lvwMarketStatistics.MultiSelect = Value
        End Set
    End Property
    Public Overloads Property MdiParent() As Form
        Get
            Return MyBase.MdiParent
        End Get
        Set(ByVal Value As Form)
            MyBase.MdiParent = Value
        End Set
    End Property
    Public Property Caller() As Object
        Get
            Return (mobjCaller)
        End Get
        Set(ByVal Value As Object)
            mobjCaller = Value
        End Set
    End Property
    ''' <summary>
    ''' Resets the cursor before the base Close. The Closing handler still cancels the close and
    ''' hides the form.
    ''' </summary>
    Public Overloads Sub Close()
        Me.Cursor = Cursors.Default
        MyBase.Close()
    End Sub
    Public Overloads Sub Show()
        MyBase.Show()
    End Sub
    Public Overloads Function Focus() As Boolean
        Return (MyBase.Focus)
    End Function

    ''' <summary>
    ''' Resets the filters and the list but leaves the market combo, the total label and the current
    ''' accept button unchanged.
    ''' </summary>
    Public Sub Clear()
        cboInstType.SelectedIndex = -1
        cboInstType.Text = ""
        cboExchange.SelectedIndex = -1
        cboExchange.Text = ""
        txtSymbol.Text = ""
        ctlExpiryDate.ExpiryDate = ""
        ctlExpiryDate.Text = ""
        lvwMarketStatistics.Items.Clear()
        txtPerChange.Text = ""
        txtOpenIntrest.Text = ""
        txtTradedVolume.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the shared connection to the masters database file in the application folder, or
    ''' reuses it and reopens it when it is closed. Any failure, or a state other than Open, leaves
    ''' the field as Nothing, so users of the connection must check for Nothing.
    ''' </summary>
    Private Sub ConnectToSQLLite()

        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New SQLiteConnection()
                mobjSQLLiteCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & Constants.General.DATABASE_MASTERS & ".db;" & _
                                                  "New=False;Synchronous=False"
                mobjSQLLiteCon.Open()
            Else

                If mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Open()
                End If

                If mobjSQLLiteCon.State <> ConnectionState.Open Then
                    mobjSQLLiteCon = Nothing
                End If

            End If
        Catch ex As Exception
            mobjSQLLiteCon = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' Closes and drops the shared connection. It returns True even when nothing was open and False
    ''' only when closing throws.
    ''' </summary>
    Public Function DisConnectSQLLite() As Boolean

        Try
            If mobjSQLLiteCon IsNot Nothing Then

                If mobjSQLLiteCon.State <> ConnectionState.Closed Then
                    mobjSQLLiteCon.Close()
                End If

                mobjSQLLiteCon = Nothing
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private mstrReceiveFunctionName As String
    Public Property ReceiveFunctionName() As String
        Get
            Return mstrReceiveFunctionName
        End Get
        Set(ByVal value As String)
            mstrReceiveFunctionName = value
        End Set
    End Property

    ''' <summary>
    ''' Reloads the symbol choices filtered by the chosen instrument text, from whichever store the
    ''' ZALRORO flag selects.
    ''' </summary>
    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged

        If mblnIsZALRORO = False Then
            txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, "", False, False, "", "")
        Else
            txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, "", False, False)
        End If

    End Sub

    ''' <summary>
    ''' A symbol typed in rather than picked from the list still refreshes the expiry choices when
    ''' focus leaves. An empty box is skipped.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus

        If txtSymbol.Text.Trim.Length > 0 Then
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Narrows the expiry choices to the current exchange, market, symbol and instrument text, from
    ''' whichever store the ZALRORO flag selects.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged

        Dim lintExchangeId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        Dim lstrCompanyName() As String

        If mblnIsZALRORO = False Then
            ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(lintExchangeId, lintMarketId, txtSymbol.Text, cboInstType.Text, False, False)
            lstrCompanyName = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(lintExchangeId, lintMarketId, txtSymbol.Text)
        Else
            ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.GetExpiryDates(lintExchangeId, lintMarketId, txtSymbol.Text, cboInstType.Text, False, False)
            lstrCompanyName = mobjUtilityScripSQL.GetScriptCompanyName(lintExchangeId, lintMarketId, txtSymbol.Text)
        End If

    End Sub

    ''' <summary>
    ''' A key already handled elsewhere is left alone. Otherwise it is rejected unless it is a
    ''' digit, backspace, tab, "." or "/", and a second "." is refused. For example, in "12.5" a
    ''' further "." is dropped while "3" is accepted.
    ''' </summary>
    Public Shared Sub TextBox_Numeric_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.Handled = False Then
            e.Handled = True
            If IsNumeric(e.KeyChar) OrElse e.KeyChar = Chr(8) OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c Then ' Let the Backspace be processed
                e.Handled = False
                If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stops the user from changing the exchange, usually after a caller has set ExchangeId.
    ''' </summary>
    Public Sub FixExchange()
        cboExchange.Enabled = False
    End Sub
    ''' <summary>
    ''' Stops the user from changing the market, usually after a caller has set MarketId.
    ''' </summary>
    Public Sub FixMarket()
        cboMarket.Enabled = False
    End Sub
    ''' <summary>
    ''' After base processing of message 15, the last column's width is set to -2 each time while
    ''' the list shows details and has columns.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        Select Case m.Msg
            Case 15
                If lvwMarketStatistics.View = View.Details AndAlso lvwMarketStatistics.Columns.Count > 0 Then
                    lvwMarketStatistics.Columns(lvwMarketStatistics.Columns.Count - 1).Width = -2
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Enter on a list with a selection runs Add directly, whatever the accept button currently is.
    ''' </summary>
    Private Sub lvwMarketStatistics_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwMarketStatistics.KeyDown

        If e.KeyValue = Keys.Enter OrElse e.KeyData = Keys.Enter Then
            If lvwMarketStatistics.SelectedItems.Count > 0 Then
                btnAdd.PerformClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Once the list loses focus, Enter in the filter boxes runs a new query again instead of
    ''' adding.
    ''' </summary>
    Private Sub lvwMarketStatistics_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMarketStatistics.LostFocus
        Me.AcceptButton = btnRefresh
    End Sub

End Class
