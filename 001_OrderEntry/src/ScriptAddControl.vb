' Lets the user pick one market-watch leg by contract type, exchange and market, checks the pick
' against script data, and sends every leg to the server to add market-watch rows. Changing the
' contract type refills the exchange and market combos. Changing the exchange hands the market
' combo to gobjUtilityEMS.OnExchangesChanged and then prunes it. Changing the market shows one of
' four contract selectors and hides the other three. ValidateValues must run before SetData,
' because it sets the token and the symbol, expiry, strike and option fields that GetValuesArray
' reads. SetData starts a worker thread that gathers names and values on the control's own thread
' through Invoke, posts them, and raises AddRow with the server's reply.
Imports ContractSelector
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Search
Imports System.Threading
Imports Constants
Imports Infrastructure

#Region "ScriptAddControl"
Partial Public Class ScriptAddControl

#Region "Enums"
    ''' <summary>
    ''' Each member's ordinal matches the slot that GetNamesArray and GetValuesArray fill for one
    ''' leg, from MWTMWID at 0 to LegId at 11. ARRAY_SIZE therefore evaluates to 12, the number of
    ''' name-value pairs sent per leg.
    ''' </summary>
    Private Enum Parameters
        MWTMWID
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum
#End Region


#Region "Private Constants"
    ''' <summary>
    ''' Applied on Load to both the equity selector's Series and mstrSeries, so an equity leg starts
    ''' with this series before the user changes anything.
    ''' </summary>
    Private Const mstrDefaultSeries As String = "EQ"
    ''' <summary>
    ''' Endpoint path that sendDataToTomcat passes to GetDataFromServer together with the parallel
    ''' name and value arrays.
    ''' </summary>
    Private Const mstrURL As String = "/AddArbitrageMarketWatchTokens"
#End Region


    Public Event ErrorOccured(ByVal pstrErrMsg As String)


    ''' <summary>
    ''' Sent as the first parameter name of every request, with the leg count as its value, ahead of
    ''' the per-leg entries.
    ''' </summary>
    Private Const mstrRowCount As String = "rowcount"
    Public Event InvalidSelection(ByVal pstrMsg As String)
    ''' <summary>
    ''' AddRow is raised from the worker thread started by SetData, so its handlers run off the UI
    ''' thread and must marshal to it before touching any controls.
    ''' </summary>
    Public Delegate Sub OnAddScript(ByVal pstrMessageFromServer As String)
    Public Event AddRow As OnAddScript
    Public Event GetInfoOnRowAdd(ByRef pstrInfo As String)

#Region "Private Variables"
    ''' <summary>
    ''' Keyed by leg id and read by GetSeries, GetInstrumentName, GetExipiryDate and GetStrikePrice.
    ''' Hashtable.Item returns Nothing for a key that is absent, so those getters then throw
    ''' NullReferenceException when they read the property.
    ''' </summary>
    Private mobjScriptAddControlCollection As Hashtable
    ''' <summary>
    ''' Search form whose SelectionFinished event feeds ReceiveSelectedInterfaceScript. That method
    ''' unhooks the handler and closes the form once a derivative contract has been applied.
    ''' </summary>
    Private mobjScriptSearchForm As frmSearchContracts
#End Region

#Region "Constructor"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponentCustomComponents()
        ' Set after InitializeComponent so that it overrides the designer size and the control
        ' shows as a single 21-pixel row.
        Me.Height = 21
    End Sub

#End Region

    Private Sub InitializeComponentCustomComponents()
        mobjScriptAddControlCollection = New Hashtable

    End Sub

    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)


#Region "Public Property"
    ''' <summary>
    ''' Sent unchanged as the MWTRowNo value, slot 10 of each leg.
    ''' </summary>
    Dim mintRowNo As Integer
    Public Property RowNo() As Integer
        Get
            Return mintRowNo
        End Get
        Set(ByVal Value As Integer)
            mintRowNo = Value
        End Set
    End Property

    Dim mstrNameList As New ArrayList
    Public Property LegNames() As ArrayList
        Get
            Return mstrNameList
        End Get
        Set(ByVal value As ArrayList)
            mstrNameList = value
        End Set
    End Property
    ''' <summary>
    ''' Starts at 1. sendDataToTomcat uses it both as the rowcount value and as the loop bound, so N
    ''' gives leg indexes 0 to N-1. Load tests the parent form's own mintNumberOfLegs, not this
    ''' field.
    ''' </summary>
    Dim mintNumberOfLegs As Integer = 1
    Public Property NumberOfLegs() As Integer
        Get
            Return mintNumberOfLegs
        End Get
        Set(ByVal value As Integer)
            mintNumberOfLegs = value
        End Set
    End Property
    ''' <summary>
    ''' BussinessLogic and BusinessLogic further down both read and write this single field.
    ''' Exchange, Market, ValidateValues and ScripSearchControlMadeVisible all branch on whether it
    ''' is set.
    ''' </summary>
    Dim mobjBusinessLogic As BusinessLogic
    Public Property BussinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic

        End Get
        Set(ByVal value As BusinessLogic)
            mobjBusinessLogic = value
        End Set
    End Property


    ''' <summary>
    ''' Sent as the MWTMWID value, slot 0 of each leg.
    ''' </summary>
    Dim mintMarketWatchId As Integer
    Public Property MarketWatchId() As Integer
        Get
            Return mintMarketWatchId
        End Get
        Set(ByVal value As Integer)
            mintMarketWatchId = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as the MWTLegId value, slot 11 of each leg.
    ''' </summary>
    Dim mintLegId As Integer
    Public Property LegID() As Integer
        Get
            Return mintLegId
        End Get
        Set(ByVal Value As Integer)
            mintLegId = Value
        End Set
    End Property

    Dim mstrLegName As String
    Public Property LegName() As String
        Get
            Return mstrLegName
        End Get
        Set(ByVal Value As String)
            mstrLegName = Value
        End Set
    End Property

    ''' <summary>
    ''' The value goes to Enabled exactly as given, so passing True leaves the exchange combo
    ''' editable and passing False locks it.
    ''' </summary>
    Public WriteOnly Property SetExchangeReadOnly() As Boolean
        Set(ByVal value As Boolean)
            cboExchange.SuspendLayout()
            cboExchange.Enabled = value ' cannot change exchange then
            cboExchange.ResumeLayout()
        End Set
    End Property

    ''' <summary>
    ''' Same behaviour as SetExchangeReadOnly: True enables the market combo.
    ''' cboMarket_SelectedIndexChanged looks for this setter's name in the stack trace, so selection
    ''' changes raised while it runs do not switch selectors.
    ''' </summary>
    Public WriteOnly Property SetMarketReadOnly() As Boolean
        Set(ByVal value As Boolean)
            cboMarket.SuspendLayout()
            cboMarket.Enabled = value
            cboMarket.ResumeLayout()
        End Set
    End Property

    ''' <summary>
    ''' Copies the stored exchange into the combo text. Whatever Exchange, ValidateValues or the
    ''' Enter key last stored is what the user sees.
    ''' </summary>
    Public Sub SetExchange()
        cboExchange.Text = mstrExchange
    End Sub

    Public Sub SetMarket()
        cboMarket.Text = mstrMarket
    End Sub

    Public Sub SetDefaultExchange()
        ' With an empty combo nothing changes: the Enabled state and mstrExchange stay as they
        ' were.
        If cboExchange.Items.Count > 0 Then
            cboExchange.Enabled = True
            cboExchange.SelectedIndex = 0
            ' This stores EX_ZALVITRO whatever the first item is. The stored value matches the combo
            ' only when ZALVITRO is listed first.
            mstrExchange = EX_ZALVITRO
        End If
    End Sub

    ''' <summary>
    ''' mstrMarket is set to MKT_EQUITY no matter which item sits at index 0, and nothing happens if
    ''' the combo is empty.
    ''' </summary>
    Public Sub SetDefaultMarket()
        If cboMarket.Items.Count > 0 Then
            cboMarket.Enabled = True
            cboMarket.SelectedIndex = 0
            mstrMarket = MKT_EQUITY
        End If
    End Sub

    Dim mstrMarketList As New ArrayList
    Public Property Markets() As ArrayList
        Get
            Return mstrMarketList
        End Get
        Set(ByVal value As ArrayList)
            mstrMarketList = value
        End Set
    End Property

    Dim mstrExchangeList As New ArrayList
    Public Property Exchanges() As ArrayList
        Get
            Return mstrExchangeList
        End Get
        Set(ByVal value As ArrayList)
            mstrExchangeList = value
        End Set
    End Property

    ''' <summary>
    ''' Both accessors do nothing useful until mobjBusinessLogic and gobjUtilityEMS are both set.
    ''' Until then the getter returns an empty string and the setter drops the value. A numeric
    ''' value is treated as an exchange id: setting "1" stores whatever GetExchangeString("1")
    ''' returns, and any other text is stored as it is. Code that writes mstrExchange directly skips
    ''' this conversion.
    ''' </summary>
    Dim mstrExchange As String = ""
    Public Property Exchange() As String
        Get
            If mobjBusinessLogic IsNot Nothing AndAlso gobjUtilityEMS IsNot Nothing Then
                If mstrExchange IsNot Nothing AndAlso IsNumeric(mstrExchange) Then
                    Return gobjUtilityEMS.GetExchangeString(mstrExchange)
                Else
                    Return mstrExchange
                End If
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            If mobjBusinessLogic IsNot Nothing AndAlso gobjUtilityEMS IsNot Nothing Then
                If value IsNot Nothing AndAlso IsNumeric(value) Then
                    mstrExchange = gobjUtilityEMS.GetExchangeString(value)
                Else
                    mstrExchange = value
                End If

            End If

        End Set
    End Property

    ''' <summary>
    ''' Works like Exchange, with GetMarketString doing the conversion. ValidateValues assigns the
    ''' numeric market id here, so mstrMarket first holds the market name and then the combo text
    ''' once a script is found.
    ''' </summary>
    Dim mstrMarket As String = ""
    Public Property Market() As String
        Get
            If mobjBusinessLogic IsNot Nothing AndAlso gobjUtilityEMS IsNot Nothing Then
                If mstrMarket IsNot Nothing AndAlso IsNumeric(mstrMarket) Then
                    Return gobjUtilityEMS.GetMarketString(mstrMarket)
                Else
                    Return mstrMarket
                End If
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            If mobjBusinessLogic IsNot Nothing AndAlso gobjUtilityEMS IsNot Nothing Then
                If value IsNot Nothing AndAlso IsNumeric(value) Then
                    mstrMarket = gobjUtilityEMS.GetMarketString(value)
                Else
                    mstrMarket = value
                End If
            End If
        End Set
    End Property

    Dim mstrSymbol As String = ""
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            mstrSymbol = Value
        End Set
    End Property

    Dim mstrSeries As String = ""
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            mstrSeries = Value
        End Set
    End Property

    Dim mstrInstrumentName As String = ""
    Public Property InstrumentName() As String
        Get
            Return mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            mstrInstrumentName = Value
        End Set
    End Property

    Dim mstrExpiryDate As String = ""
    Public Property ExipiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            mstrExpiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from the contract's ExpiryDate by the derivative paths of ValidateValues.
    ''' GetValuesArray sets it to 0 for repo and SLB legs.
    ''' </summary>
    Dim mlngExpiryDate As Long
    Public Property ExipiryDateLong() As Long
        Get
            Return mlngExpiryDate
        End Get
        Set(ByVal Value As Long)
            mlngExpiryDate = Value
        End Set
    End Property

    Dim mstrStrikePrice As String = ""
    Public Property StrikePrice() As String
        Get
            Return mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            mstrStrikePrice = Value
        End Set
    End Property

    Dim mstrOptionType As String = ""
    Public Property OptionType() As String
        Get
            Return mstrOptionType
        End Get
        Set(ByVal Value As String)
            mstrOptionType = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays 0 until ValidateValues finds a script or contract, and ValidateValues clears it again
    ''' at the start of each run. GetValuesArray sends it in slot 3 and GetToken returns it as text.
    ''' </summary>
    Dim mlngToken As Long = 0
    Public ReadOnly Property Token() As Long
        Get
            Return mlngToken
        End Get
    End Property


    Public Property BusinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property
#End Region

    Public Event MyKeyDown(ByVal e As KeyEventArgs)

    ''' <summary>
    ''' Selects the first contract type, which raises cboContractType_SelectedIndexChanged only if
    ''' the index actually changes.
    ''' </summary>
    Public Sub SetContractType()
        If cboContractType.Items.Count > 0 Then
            cboContractType.Enabled = True
            cboContractType.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Repo selector fields pushed into ctlRepoContractSelector by SetValuesToControl when the
    ''' stored market is repo.
    ''' </summary>
    Dim mstrSecurityType As String = ""
    Dim mstrSettlementType As String = ""
    Dim mstrRepoType As String = ""
    Dim mstrRepoTenure As String = ""
    Dim mstrMeturityDate As String = ""
    Dim mlngMeturityDate As Long
    ''' <summary>
    ''' Runs only when the designer supplied contract types. It picks the first type, fills the
    ''' combos, picks the first instrument name and first repo security type, and applies the
    ''' default series.
    ''' </summary>
    Private Sub ScriptAddControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If cboContractType.Items.Count > 0 Then
            cboContractType.SelectedIndex = 0
            PopulateControls()
            ctlContractSelector.SelectFirstInstrumentName()
            ctlRepoContractSelector.SelectFirstSecurityType()
            ctlEQContractSelector.Series = mstrDefaultSeries
            mstrSeries = mstrDefaultSeries
            ' CType throws InvalidCastException if the parent form is of another type, so this
            ' control must sit on frmScripAdd or have no parent form when it loads.
            If Not CType(Me.ParentForm, frmScripAdd) Is Nothing Then
                If cboExchange.Enabled AndAlso CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs = 1 Then
                    cboExchange.Text = modMDI.gstrDefaultExchange
                End If
            End If

            ' The Close button is shown only when gblnIsFIXAddScrip is set.
            btnClose.Visible = gblnIsFIXAddScrip
        End If

    End Sub

    ''' <summary>
    ''' The leg id is not used: the result always comes from this control's own exchange combo.
    ''' GetMarket and GetToken behave the same way.
    ''' </summary>
    Public Function GetExchange(ByVal pintLegId As Integer) As String
        Return cboExchange.Text.Trim
    End Function

    Public Function GetSeries(ByVal pintLegId As Integer) As String
        Return CType(mobjScriptAddControlCollection.Item(pintLegId), ScriptAddControl).Series
    End Function

    Public Function GetMarket(ByVal pintLegId As Integer) As String
        Return cboMarket.Text.Trim
    End Function

    ''' <summary>
    ''' Reads the symbol from whichever selector belongs to the market shown in the combo text, and
    ''' also stores it in Symbol as a side effect. Markets other than equity, SLB and repo use the
    ''' general contract selector.
    ''' </summary>
    Public Function GetSymbol(ByVal pintLegId As Integer) As String

        If cboMarket.Text.Trim = MKT_EQUITY Then
            Symbol = ctlEQContractSelector.Symbol
        ElseIf (cboMarket.Text.Trim = MKT_SLB) Then
            Symbol = ctlSlbContractSelector.Symbol
        ElseIf (cboMarket.Text.Trim = MKT_REPO) Then
            Symbol = ctlRepoContractSelector.Symbol
        Else
            Symbol = ctlContractSelector.Symbol
        End If
        Return Symbol
    End Function

    Public Function GetInstrumentName(ByVal pintLegId As Integer) As String
        Return CType(mobjScriptAddControlCollection.Item(pintLegId), ScriptAddControl).InstrumentName
    End Function

    Public Function GetExipiryDate(ByVal pintLegId As Integer) As String
        Return CType(mobjScriptAddControlCollection.Item(pintLegId), ScriptAddControl).ExipiryDate
    End Function

    Public Function GetStrikePrice(ByVal pintLegId As Integer) As String
        Return CType(mobjScriptAddControlCollection.Item(pintLegId), ScriptAddControl).StrikePrice
    End Function

    Public Function GetToken(ByVal pintLegId As Integer) As String
        Return CStr(Me.Token)
    End Function

    Public Sub setCloseButton(ByVal blnVisible As Boolean)
        btnClose.Visible = blnVisible
    End Sub

    ''' <summary>
    ''' Only markets that do not map to MKT_EQUITY_VALUE move focus to the general selector's symbol
    ''' box. With no business logic set, nothing happens.
    ''' </summary>
    Public Sub ScripSearchControlMadeVisible()
        If mobjBusinessLogic IsNot Nothing Then
            If mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text.Trim) <> MKT_EQUITY_VALUE Then
                ctlContractSelector.SetFocusToSymbol()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both the exchange and the market must resolve to ids above zero, so an empty or unresolved
    ''' combo leaves the selectors unchanged. The market id chooses the visible selector. EGR shares
    ''' the equity selector, and any market that is not repo, equity, EGR or SLB uses the general
    ''' selector.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Me.DoubleBuffered = True
        Dim intExchangeId As Integer
        Dim intMarketId As Integer
        If Not gobjUtilityEMS Is Nothing Then
            If cboExchange.Text.Trim() <> "" Then
                intExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
            End If
            If cboMarket.Text.Trim() <> "" Then
                intMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
            End If
        End If
        If intExchangeId > 0 AndAlso intMarketId > 0 Then
            ' The current call stack is searched for the SetMarketReadOnly setter. When that
            ' setter caused this event, the selectors keep their layout and their exchange and
            ' market.
            If Not New System.Diagnostics.StackTrace().ToString().Trim().IndexOf("set_SetMarketReadOnly") > -1 Then
                If intMarketId = MKT_REPO_VALUE Then
                    ctlRepoContractSelector.BringToFront()
                    ctlRepoContractSelector.Visible = True
                    ' The visible selector takes tab index 3, right after the fixed combos. The
                    ' hidden ones are moved to 8, 9 and 10 so they never come between the combos
                    ' and the active selector.
                    ctlRepoContractSelector.TabIndex = 3
                    ctlSlbContractSelector.TabIndex = 8
                    ctlEQContractSelector.TabIndex = 9
                    ctlContractSelector.TabIndex = 10
                    ctlSlbContractSelector.Visible = False
                    ctlEQContractSelector.Visible = False
                    ctlContractSelector.Visible = False
                    ctlRepoContractSelector.ResumeLayout()
                    ' The repo and equity branches look the ids up again from the combo text. The
                    ' SLB and general branches reuse the ids already resolved above.
                    ctlRepoContractSelector.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboExchange.Text), gobjUtilityEMS.GetMarketId(cboMarket.Text))

                ElseIf intMarketId = MKT_EQUITY_VALUE OrElse intMarketId = MKT_EGR_VALUE Then
                    ctlEQContractSelector.BringToFront()
                    ctlEQContractSelector.Visible = True
                    ctlEQContractSelector.TabIndex = 3
                    ctlSlbContractSelector.TabIndex = 8
                    ctlRepoContractSelector.TabIndex = 9
                    ctlContractSelector.TabIndex = 10
                    ctlSlbContractSelector.Visible = False
                    ctlRepoContractSelector.Visible = False
                    ctlContractSelector.Visible = False
                    ' EGR symbols are offered only on ZALVITRO. On NSE the equity selector always shows
                    ' NSE fields.
                    If intExchangeId = EX_ZALVITRO_VALUE Then
                        If intMarketId = MKT_EGR_VALUE Then 'Special handling for EGR so that we get product as BG1 and BG2 and not EQ only 
                            ctlEQContractSelector.ShowEGRSymbol = True
                            ctlEQContractSelector.ShowEGRCmpNm = True
                            ctlEQContractSelector.ShowZALVITROSymbol = False
                            ctlEQContractSelector.ShowNSESymbol = False
                            ctlEQContractSelector.ShowZALVITROCmpNm = False
                            ctlEQContractSelector.ShowNSECmpNm = False
                        Else
                            ctlEQContractSelector.ShowEGRSymbol = False
                            ctlEQContractSelector.ShowEGRCmpNm = False
                            ctlEQContractSelector.ShowZALVITROSymbol = True
                            ctlEQContractSelector.ShowNSESymbol = False
                            ctlEQContractSelector.ShowZALVITROCmpNm = True
                            ctlEQContractSelector.ShowNSECmpNm = False
                            ctlEQContractSelector.SetZALVITROTabIndex()
                        End If
                    ElseIf intExchangeId = EX_NSE_VALUE Then
                        ctlEQContractSelector.ShowEGRSymbol = False
                        ctlEQContractSelector.ShowEGRCmpNm = False
                        ctlEQContractSelector.ShowNSESymbol = True
                        ctlEQContractSelector.ShowZALVITROSymbol = False
                        ctlEQContractSelector.ShowZALVITROCmpNm = False
                        ctlEQContractSelector.ShowNSECmpNm = True
                        ctlEQContractSelector.SetNSETabIndex()
                    End If
                    ctlEQContractSelector.SetExchangeMarket(gobjUtilityEMS.GetExchangeId(cboExchange.Text), gobjUtilityEMS.GetMarketId(cboMarket.Text))
                    ctlEQContractSelector.ResumeLayout()
                    ' ResetSelections runs after the exchange and market have been set, so the
                    ' cleared selector starts out matching the new pair.
                    ctlEQContractSelector.ResetSelections()

                ElseIf intMarketId = MKT_SLB_VALUE Then

                    ctlSlbContractSelector.BringToFront()
                    ctlSlbContractSelector.Visible = True
                    ctlSlbContractSelector.TabIndex = 3
                    ctlEQContractSelector.TabIndex = 8
                    ctlRepoContractSelector.TabIndex = 9
                    ctlContractSelector.TabIndex = 10
                    ctlRepoContractSelector.Visible = False
                    ctlEQContractSelector.Visible = False
                    ctlContractSelector.Visible = False
                    ctlSlbContractSelector.ResumeLayout()
                    ctlSlbContractSelector.SetExchangeMarket(intExchangeId, intMarketId)
                Else
                    ctlContractSelector.BringToFront()
                    ctlContractSelector.Visible = True
                    ctlContractSelector.TabIndex = 3
                    ctlEQContractSelector.TabIndex = 8
                    ctlRepoContractSelector.TabIndex = 9
                    ctlSlbContractSelector.TabIndex = 10
                    ctlRepoContractSelector.Visible = False
                    ctlEQContractSelector.Visible = False
                    ctlSlbContractSelector.Visible = False
                    ctlContractSelector.ResumeLayout()
                    ' Only the general selector also receives the contract type text, so it can
                    ' tell a spread pick from a regular one.
                    ctlContractSelector.SetExchangeMarket(intExchangeId, intMarketId, cboContractType.Text.Trim)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exits at once if gobjUtilityEMS is not yet available. Otherwise it refreshes the market
    ''' combo for the chosen exchange and then prunes market entries this control does not offer.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        If gobjUtilityEMS Is Nothing Then Exit Sub
        Dim intExchangeId As Integer
        If cboExchange.Text.Trim() <> "" Then
            intExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        End If
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        cboMarket.Items.Remove(MKT_OFS)
        ' An empty market text or an enabled market combo needs no action here. A disabled combo
        ' that still shows a market gets the market handler called by hand, so its selector is set
        ' up for the new exchange.
        If cboMarket.Text.Trim = "" OrElse cboMarket.Enabled Then
        ElseIf (Not cboMarket.Enabled) Then
            cboMarket_SelectedIndexChanged(Nothing, Nothing)
        End If

        ' A spread leg keeps only the markets outside this list, for example derivative and
        ' currency.
        If cboContractType.Text.Trim = "Spread" Then
            cboMarket.Items.Remove(MKT_EQUITY)
            cboMarket.Items.Remove(MKT_SLB)
            cboMarket.Items.Remove(MKT_DEBT)
            cboMarket.Items.Remove(MKT_REPO)
            cboMarket.Items.Remove(MKT_ITP)
            cboMarket.Items.Remove(MKT_RFQ)
            cboMarket.Items.Remove(MKT_COMMODITIES)
        End If
        cboMarket.Items.Remove("MutualFund")
        ' This throws ArgumentOutOfRangeException when pruning has left the combo empty. When the
        ' index is already 0, no change event fires and the selectors keep their current exchange
        ' and market.
        cboMarket.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Handles SelectionFinished from the search form. Each open control receives the event, so the
    ''' caller's handle decides which control applies the selection.
    ''' </summary>
    Private Sub ReceiveSelectedInterfaceScript(ByVal sender As Object, ByVal e As ISearchEventArgs)

        Try
            Dim pobjScripts As ScriptCollection = e.Script
            If e.Caller IsNot Nothing Then
                ' A selection made for another control's handle is ignored, and the search form
                ' stays open.
                If Me.Handle.GetHashCode() <> e.Caller.Handle.GetHashCode() Then Exit Sub
            End If
            If pobjScripts IsNot Nothing AndAlso pobjScripts.Count > 0 Then
                For i As Integer = 0 To pobjScripts.Count - 1

                    Dim pobjContract As IScript = pobjScripts.Item(i)

                    ' Only the first script is looked at. At or above MKT_DERIVATIVE_VALUE it is
                    ' copied into the general selector and the loop ends. Below that the method
                    ' returns at once, skipping the form close and the cursor reset.
                    If pobjContract.MarketId >= MKT_DERIVATIVE_VALUE Then
                        SetContractInterface(pobjContract)
                        pobjContract = Nothing
                        Exit For
                    Else
                        ' if single EQ selected
                        Exit Sub
                    End If

                Next
            End If
            ' The handler is removed before Close so that a closing form cannot raise
            ' SelectionFinished into this method again.
            If Not mobjScriptSearchForm Is Nothing Then
                RemoveHandler mobjScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedInterfaceScript
                mobjScriptSearchForm.Close()
                mobjScriptSearchForm = Nothing
            End If

        Catch oEx As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("Error in ReceiveSelectedInterfaceScript: " & oEx.Message)
        End Try


        ' Restores the cursor on the normal path. The Catch block also restores it before logging.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only acts when the market combo maps to MKT_EQUITY_VALUE and the symbol is not blank. The
    ''' case-insensitive comparison avoids writing back a symbol that differs only in case, on
    ''' either exchange branch.
    ''' </summary>
    Public Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)

        If mobjBusinessLogic.EMS.GetMarketId(cboMarket) = MKT_EQUITY_VALUE Then
            If pstrSymbol IsNot Nothing AndAlso pstrSymbol.Trim.Length > 0 Then

                If mobjBusinessLogic.EMS.GetExchangeId(cboExchange) = EX_ZALVITRO_VALUE Then
                    If pstrSymbol.Trim.ToUpper() <> ctlEQContractSelector.Symbol.Trim.ToUpper Then
                        ctlEQContractSelector.Symbol = pstrSymbol.Trim
                    End If
                Else
                    If pstrSymbol.Trim.ToUpper() <> ctlEQContractSelector.Symbol.Trim.ToUpper Then
                        ctlEQContractSelector.Symbol = pstrSymbol.Trim
                    End If
                End If
            End If
        End If

    End Sub
    Public mblnIsOnlySLB As Boolean = False
    ''' <summary>
    ''' Runs on the thread started by SetData. It builds parallel name and value lists, posts them
    ''' to mstrURL, raises AddRow with the reply and then clears the global thread reference.
    ''' Example with two legs: "rowcount"/"2", then twelve pairs for leg 0 and twelve for leg 1,
    ''' then two empty pairs, for 27 entries in each list.
    ''' </summary>
    Public Sub sendDataToTomcat()
        Try

            Dim inti As Integer = 0

            Dim lstrUrlParams As New ArrayList
            Dim lstrUrlValues As New ArrayList
            Dim lstrMessageFromServer As String = ""
            lstrUrlParams.Add(mstrRowCount)
            lstrUrlValues.Add(mintNumberOfLegs.ToString)

            'Generating elements and values array based on no of legs in scrip add
            For inti = 0 To mintNumberOfLegs - 1
                ' Names carry the loop index as a suffix, for example "MWTMWID0", "MWTMWID1".
                ' Values are read from this control's current selections, on the control's own thread.
                lstrUrlParams.AddRange(CType(Me.Invoke(New Func(Of Integer, ArrayList)(AddressOf GetNamesArray), inti), ArrayList))
                ' Invoke blocks this worker until the UI thread has run GetValuesArray.
                ' GetValuesArray reads combos and selectors and changes this control's properties,
                ' which must happen on the thread that owns the control.
                lstrUrlValues.AddRange(CType(Me.Invoke(New Func(Of Integer, ArrayList)(AddressOf GetValuesArray), inti), ArrayList))
            Next

            ' Two empty name-value pairs close the request after the leg entries. Both lists grow
            ' together, so every name stays at the same index as its value.
            lstrUrlParams.Add("")
            lstrUrlValues.Add("")

            lstrUrlParams.Add("")
            lstrUrlValues.Add("")

            ' Both lists become String arrays of equal length, and the reply text goes unchanged
            ' to the AddRow handlers.
            lstrMessageFromServer = GetDataFromServer(mstrURL, lstrUrlParams.ToArray(GetType(System.String)), _
                                    lstrUrlValues.ToArray(GetType(System.String)), False, Nothing, False, "")


            RaiseEvent AddRow(lstrMessageFromServer)

            ' The thread clears the global reference to itself once AddRow has returned.
            If gobjAddArbitrageMarketWatchTokens_Tomcat IsNot Nothing Then
                gobjAddArbitrageMarketWatchTokens_Tomcat = Nothing
            End If

        Catch oEx As Exception
            ' Any failure is logged here: this runs on its own thread, where an exception let out
            ' would end the whole program.
            Logger.WriteLog("Error while Addding Row in ScripAdd " & oEx.Message)
        End Try
    End Sub

    ''' <summary>
    ''' this block of code is written in aseparate block to avoid method execution when user presses cancel button
    ''' when running in aseperate thread
    ''' It also avoids the execution of current method until the current thread has completed the RaiseEvent part
    ''' </summary>
    ''' <remarks></remarks>
    Public Function SetData() As Boolean
        ''This block of code is written in aseparate block to avoid method execution when user presses cancel button
        ''when running in aseperate thread
        ''It also avoids the execution of current method until the current thread has completed the RaiseEvent part
        gobjAddArbitrageMarketWatchTokens_Tomcat = New Thread(AddressOf sendDataToTomcat)
        ' The new thread is a foreground thread, as Thread defaults to. SetData returns True at
        ' once without waiting for the request or the AddRow event.
        gobjAddArbitrageMarketWatchTokens_Tomcat.Name = "sendDataToTomcat"
        gobjAddArbitrageMarketWatchTokens_Tomcat.Start()
        Return True
    End Function

    ''' <summary>
    ''' Copies one contract into the general selector. OptionType is written twice, once as the
    ''' value and once through the SetOptionType setter.
    ''' </summary>
    Private Sub SetContractInterface(ByVal pobjContract As ContractBase)
        If pobjContract IsNot Nothing Then
            ctlContractSelector.InstrumentName = pobjContract.InstrumentName
            ctlContractSelector.Symbol = pobjContract.Symbol
            ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate
            ctlContractSelector.DisplayStrikePrice = pobjContract.DisplayStrikePrice
            ctlContractSelector.OptionType = pobjContract.OptionType
            ctlContractSelector.SetOptionType = pobjContract.OptionType
        End If

    End Sub

#Region "Parameter String for Adding Rows in MarketWatch"
    ''' <summary>
    ''' Returns Parameter Names to be passed to Server to Add row in MarketWatch
    ''' </summary>
    ''' <returns>ArrayList</returns>
    ''' <remarks></remarks>

    Public Function GetNamesArray(ByVal pintLegId As Integer) As ArrayList
        ' Builds the twelve parameter names for one leg by adding the leg index to fixed prefixes.
        ' Leg 1 gives "MWTMWID1", "MWTSegmentId1" and so on up to "MWTLegId1". Each Insert lands
        ' at the end of the list, so the order matches GetValuesArray slot for slot.
        Dim lstrArray As New ArrayList
        Dim lstrMarket As String = ""
        lstrMarket = gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim)

        lstrArray.Insert(0, "MWTMWID" & pintLegId)
        lstrArray.Insert(1, "MWTSegmentId" & pintLegId)
        lstrArray.Insert(2, "MWTEXID" & pintLegId)
        lstrArray.Insert(3, "MWTToken" & pintLegId)
        lstrArray.Insert(4, "SCSymbol" & pintLegId)
        lstrArray.Insert(5, "SCSeries" & pintLegId)
        lstrArray.Insert(6, "NCNInstrumentName" & pintLegId)
        lstrArray.Insert(7, "NCNExpiryDate" & pintLegId)
        lstrArray.Insert(8, "NCNStrikePrice" & pintLegId)
        lstrArray.Insert(9, "NCNOptionType" & pintLegId)
        lstrArray.Insert(10, "MWTRowNo" & pintLegId)
        lstrArray.Insert(11, "MWTLegId" & pintLegId)
        Return lstrArray

    End Function
#End Region

    ''' <summary>
    ''' Builds the twelve values matching GetNamesArray for one leg. The market-specific steps also
    ''' refresh InstrumentName, ExipiryDate, StrikePrice, OptionType and Symbol, and clear the
    ''' equity selector's Series for any market other than equity.
    ''' </summary>
    Public Function GetValuesArray(ByVal pintLegId As Integer) As ArrayList
        Dim lstrArray As New ArrayList
        Dim lstrExch As String = ""
        Dim lstrMarket As String = ""
        ' The ids come back as text, so the comparisons below with the MKT_..._VALUE constants are
        ' string comparisons.
        lstrExch = gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim)
        lstrMarket = gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim)

        lstrArray.Insert(0, mintMarketWatchId.ToString)
        lstrArray.Insert(1, lstrMarket)
        lstrArray.Insert(2, lstrExch)
        lstrArray.Insert(3, Token.ToString)
        ' The symbol in slot 4 comes from the selector that belongs to the market. Any market
        ' other than repo, SLB and equity reads the general selector.
        If lstrMarket = MKT_REPO_VALUE Then
            lstrArray.Insert(4, Me.ctlRepoContractSelector.Symbol)
        ElseIf lstrMarket = MKT_SLB_VALUE Then
            lstrArray.Insert(4, Me.ctlSlbContractSelector.Symbol)
        ElseIf lstrMarket = MKT_EQUITY_VALUE Then
            lstrArray.Insert(4, Me.ctlEQContractSelector.Symbol)
        Else
            lstrArray.Insert(4, Me.ctlContractSelector.Symbol)
        End If

        ' An equity leg sends empty instrument, expiry, strike and option fields and keeps the
        ' series selected in the equity selector.
        If lstrMarket = MKT_EQUITY_VALUE Then
            InstrumentName = ""
            ExipiryDate = ""
            StrikePrice = ""
            OptionType = ""
        ElseIf lstrMarket = MKT_REPO_VALUE Then
            InstrumentName = ""
            ExipiryDate = ctlRepoContractSelector.MaturityDate
            StrikePrice = ""
            OptionType = ""
            mlngExpiryDate = 0
            mstrExpiryDate = ctlRepoContractSelector.MaturityDate
            Symbol = ctlRepoContractSelector.Symbol
            ctlEQContractSelector.Series = ""
        ElseIf lstrMarket = MKT_SLB_VALUE Then
            InstrumentName = ctlSlbContractSelector.InstrumentName
            ExipiryDate = ctlSlbContractSelector.ExpiryDate
            StrikePrice = ""
            OptionType = ""
            mlngExpiryDate = 0
            mstrExpiryDate = ctlSlbContractSelector.ExpiryDate
            Symbol = ctlSlbContractSelector.Symbol
            ctlEQContractSelector.Series = ""
        Else
            InstrumentName = ctlContractSelector.InstrumentName
            ExipiryDate = ctlContractSelector.ExpiryDate
            OptionType = ctlContractSelector.OptionType
            mstrExpiryDate = ctlContractSelector.ExpiryDate
            Symbol = ctlContractSelector.Symbol
            ctlEQContractSelector.Series = ""
        End If


        ' Insert at index n needs exactly n items already in the list. Slots 5 to 9 must all be
        ' filled here, or the later inserts at 10 and 11 fail. The fields start as empty strings,
        ' which pass these checks.
        If Series IsNot Nothing Then
            lstrArray.Insert(5, ctlEQContractSelector.Series.ToString)
        End If

        If InstrumentName IsNot Nothing Then
            lstrArray.Insert(6, InstrumentName.ToString)
        End If

        If ExipiryDate IsNot Nothing Then
            ' The display expiry text is converted to its long form for the exchange and market.
            ' An empty text is still passed through to the conversion.
            lstrArray.Insert(7, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(lstrExch, ExipiryDate.ToString, lstrMarket))
        End If

        If StrikePrice IsNot Nothing Then
            ' The display strike is converted for the market by GetActualStrikePrice before it is
            ' sent.
            lstrArray.Insert(8, UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice.ToString, lstrMarket))
        End If

        If OptionType IsNot Nothing Then
            lstrArray.Insert(9, OptionType.ToString)
        End If
        lstrArray.Insert(10, mintRowNo.ToString)
        lstrArray.Insert(11, LegID.ToString)
        Return lstrArray

    End Function

    Private Sub PopulateExchange()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, False)
    End Sub

    ''' <summary>
    ''' With gobjUtilityEMS set, the market combo is filled by FillMarketCombo. The second call has
    ''' no null check and runs whether or not business logic is set.
    ''' </summary>
    Private Sub PopulateMarket()
        If mobjBusinessLogic IsNot Nothing Then
            If gobjUtilityEMS IsNot Nothing Then
                gobjUtilityEMS.FillMarketCombo(cboMarket, False)
            End If
        End If
        gobjUtilityEMS.FillMarketCombo(cboMarket, False)
    End Sub

    ''' <summary>
    ''' Refills both combos, drops the markets this control never offers, and then pushes the stored
    ''' values back into the selectors. A spread leg loses the non-derivative markets listed here.
    ''' </summary>
    Public Sub PopulateControls()

        PopulateExchange()
        PopulateMarket()
        If cboContractType.Text.Trim = "Spread" Then
            ' currently only derivatives are permitted
            cboMarket.Items.Remove(MKT_EQUITY)
            cboMarket.Items.Remove(MKT_SLB)
            cboMarket.Items.Remove(MKT_DEBT)
            cboMarket.Items.Remove(MKT_REPO)
            cboMarket.Items.Remove(MKT_ITP)
            cboMarket.Items.Remove(MKT_RFQ)
        End If
        cboMarket.Items.Remove(MKT_OFS)
        cboMarket.Items.Remove("MutualFund")
        cboMarket.Update()
        ' This runs after the combos are refilled, so the selectors are restored from fields that
        ' the refill did not touch.
        SetValuesToControl()
    End Sub

    ''' <summary>
    ''' Pushes stored fields into the selector for the stored market. Equity sets only which
    ''' exchange's fields are visible. Repo and the derivative, currency and commodity markets copy
    ''' symbol and contract fields and clear mstrSeries. Other markets leave the selectors alone.
    ''' </summary>
    Public Sub SetValuesToControl()
        Dim intMarketId As Integer = gobjUtilityEMS.GetMarketId(mstrMarket)

        If intMarketId = MKT_EQUITY_VALUE Then

            ' An exchange that is neither EX_ZALVITRO nor EX_NSE changes no field visibility, and
            ' only the layout is resumed.
            If mstrExchange = EX_ZALVITRO Then
                ctlEQContractSelector.ShowZALVITROSymbol = True
                ctlEQContractSelector.ShowNSESymbol = False
                ctlEQContractSelector.ShowZALVITROCmpNm = True
                ctlEQContractSelector.ShowNSECmpNm = False
                ctlEQContractSelector.SetZALVITROTabIndex()
            ElseIf mstrExchange = EX_NSE Then
                ctlEQContractSelector.ShowNSESymbol = True
                ctlEQContractSelector.ShowZALVITROSymbol = False
                ctlEQContractSelector.ShowZALVITROCmpNm = False
                ctlEQContractSelector.ShowNSECmpNm = True
                ctlEQContractSelector.SetNSETabIndex()
            End If
            ctlEQContractSelector.ResumeLayout()
        ElseIf intMarketId = MKT_REPO_VALUE Then
            ctlRepoContractSelector.Symbol = mstrSymbol
            mstrSeries = ""
            ctlRepoContractSelector.SecurityType = mstrSecurityType
            ctlRepoContractSelector.SettlementType = mstrSettlementType
            ctlRepoContractSelector.RepoType = mstrRepoType
            ctlRepoContractSelector.RepoTenure = mstrRepoTenure
            ctlRepoContractSelector.MaturityDate = mstrMeturityDate
        ElseIf intMarketId = MKT_DERIVATIVE_VALUE OrElse intMarketId = MKT_CURRENCY_VALUE _
                OrElse intMarketId = MKT_COMMODITIES_VALUE Then
            ctlContractSelector.Symbol = mstrSymbol
            mstrSeries = ""
            ctlContractSelector.InstrumentName = mstrInstrumentName
            ctlContractSelector.ExpiryDate = mstrExpiryDate
            ctlContractSelector.DisplayStrikePrice = mstrStrikePrice
            ctlContractSelector.OptionType = mstrOptionType
        End If

    End Sub


    ''' <summary>
    ''' Clears the exchange and market text and the repo selector only when
    ''' BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE is set. Otherwise the control keeps its current
    ''' picks.
    ''' </summary>
    Public Sub ClearControls()
        If OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE Then
            cboExchange.Text = ""
            cboMarket.Text = ""
            '' Clear All Text
            ClearRepoContract(ctlRepoContractSelector)
        End If
    End Sub

    ''' <summary>
    ''' Resolves the picked contract to a token and copies its details into the fields that
    ''' GetValuesArray sends. It returns True only when the selector's contract passes validation.
    ''' Messages go to pstrError. A market not covered below, or missing business logic, returns
    ''' False and leaves pstrError unchanged.
    ''' </summary>
    Public Function ValidateValues(ByRef pstrError As String) As Boolean
        Dim blnIsValid As Boolean = False
        mlngToken = 0
        Dim strMarketId As String = gobjUtilityEMS.GetMarketId(cboMarket.Text.Trim)
        ' The numeric market id goes through the Market setter, which stores the market name when
        ' business logic and gobjUtilityEMS are both set.
        Market = strMarketId

        If strMarketId = MKT_EQUITY_VALUE OrElse strMarketId = MKT_EGR_VALUE Then
            ' The local-database path reads the exchange and symbol chosen, as the server path does.
            If gblnZALROROAll OrElse gblnZALROROSelf Then
                ' call the next line even if EGR selected.
                ' for processing EGR data we require EQ script in the local db
                blnIsValid = gobjUtilitySQLScript.ValidateScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), _
                        MKT_EQUITY_VALUE, Nothing, Nothing, Nothing, Nothing, ctlEQContractSelector.Symbol, ctlEQContractSelector.Series)
                ' A blank equity symbol fails here even if ValidateScript accepted it, and the
                ' result is "Invalid Symbol.".
                If blnIsValid AndAlso ctlEQContractSelector.Symbol.Trim.Length > 0 Then
                    Dim lobjScript As SecurityBase = gobjUtilitySQLScript.GetScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), _
                        MKT_EQUITY_VALUE, ctlEQContractSelector.Symbol, ctlEQContractSelector.Series)
                    If lobjScript IsNot Nothing Then
                        mlngToken = lobjScript.Id
                        Symbol = lobjScript.Symbol
                        mstrExchange = cboExchange.Text.Trim
                        mstrMarket = cboMarket.Text.Trim
                    Else
                        pstrError = "Symbol does not exist in database,Please update local database."
                    End If
                Else
                    pstrError = "Invalid Symbol."
                    blnIsValid = False
                End If
            Else
                ' Without local-database mode, an EGR leg is checked and looked up as
                ' MKT_EGR_VALUE with the fixed series "EGR". An equity leg uses MKT_EQUITY_VALUE
                ' and the selector's series.
                If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing Then
                    If strMarketId = MKT_EGR_VALUE Then
                        blnIsValid = mobjBusinessLogic.ScriptDetails.ValidateScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), MKT_EGR_VALUE, Nothing, Nothing, Nothing, Nothing, ctlEQContractSelector.Symbol, ctlEQContractSelector.Series, ctlEQContractSelector.ScripCode)
                    Else
                        blnIsValid = mobjBusinessLogic.ScriptDetails.ValidateScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), MKT_EQUITY_VALUE, Nothing, Nothing, Nothing, Nothing, ctlEQContractSelector.Symbol, ctlEQContractSelector.Series, ctlEQContractSelector.ScripCode)
                    End If

                    If blnIsValid AndAlso ctlEQContractSelector.Symbol.Trim.Length > 0 Then

                        Dim lobjScript As SecurityBase
                        If strMarketId = MKT_EGR_VALUE Then
                            lobjScript = mobjBusinessLogic.ScriptDetails.GetScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), MKT_EGR_VALUE, _
                                                                            ctlEQContractSelector.Symbol, "EGR")
                        Else
                            lobjScript = mobjBusinessLogic.ScriptDetails.GetScript(gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), MKT_EQUITY_VALUE, _
                                                                            ctlEQContractSelector.Symbol, ctlEQContractSelector.Series)
                        End If

                        If lobjScript IsNot Nothing Then
                            mlngToken = lobjScript.Id
                            Symbol = lobjScript.Symbol
                            mstrExchange = cboExchange.Text.Trim
                            mstrMarket = cboMarket.Text.Trim
                        Else
                            pstrError = "Symbol does not exist in database,Please update database."
                        End If
                    Else
                        pstrError = "Invalid Symbol."
                        blnIsValid = False
                    End If
                End If
            End If

        ElseIf strMarketId = MKT_REPO_VALUE Then

            ' Repo validation takes the exchange id from the stored mstrExchange. The SLB and
            ' derivative branches read the exchange combo.
            If Not mobjBusinessLogic Is Nothing Then
                blnIsValid = ValidateRepoContractBasedOnExchangeNMarket(ctlRepoContractSelector, gobjUtilityEMS.GetExchangeId(mstrExchange), strMarketId)
                If blnIsValid = True Then
                    Dim lobjREPOContractSelector As ContractBase = GetRepoContractBasedOnExchange(ctlRepoContractSelector, gobjUtilityEMS.GetExchangeId(mstrExchange))
                    If lobjREPOContractSelector IsNot Nothing Then
                        mlngToken = lobjREPOContractSelector.Id
                        mstrExchange = cboExchange.Text.Trim
                        mstrMarket = cboMarket.Text.Trim
                        Symbol = lobjREPOContractSelector.Symbol
                    Else
                        pstrError = "Contract does not exist in database,Please update database."
                    End If
                Else
                    pstrError = "Invalid Contract."
                End If
            End If

        ElseIf strMarketId = MKT_SLB_VALUE Then

            ' An SLB market is handled here, with the SLB selector. The later branch that also
            ' lists MKT_SLB_VALUE is reached only when the market is not SLB.
            If Not mobjBusinessLogic Is Nothing Then

                blnIsValid = ValidateContractBasedOnExchangeNMarketForSLB(ctlSlbContractSelector, gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), strMarketId)

                If blnIsValid = True Then
                    Dim lobjSLBContractSelector As ContractBase = GetContractBasedOnExchangeSLB(ctlSlbContractSelector, gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim))

                    If lobjSLBContractSelector IsNot Nothing Then
                        mlngToken = lobjSLBContractSelector.Id
                        mstrExchange = cboExchange.Text.Trim
                        mstrMarket = cboMarket.Text.Trim
                        Symbol = lobjSLBContractSelector.Symbol

                    Else
                        pstrError = "Contract does not exist in database,Please update database."
                    End If
                Else
                    pstrError = "Invalid Contract."
                End If
            End If
        ElseIf strMarketId = MKT_DERIVATIVE_VALUE _
                    OrElse strMarketId = MKT_CURRENCY_VALUE _
                    OrElse strMarketId = MKT_COMMODITIES_VALUE _
                    OrElse strMarketId = MKT_SLB_VALUE _
                    OrElse strMarketId = MKT_DEBT_VALUE _
                    OrElse strMarketId = MKT_ITP_VALUE Then

            ' Any regular contract, or a spread on an exchange other than EX_NSE_VALUE, goes
            ' through the general validation. A spread on EX_NSE_VALUE goes to the next branch
            ' only for the derivative or currency market. A commodity spread there returns False
            ' with no message.
            If cboContractType.Text.Trim <> "Spread" OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim) <> EX_NSE_VALUE Then
                If Not mobjBusinessLogic Is Nothing Then
                    blnIsValid = ValidateContractBasedOnExchangeNMarket1(ctlContractSelector, gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), strMarketId)
                    If blnIsValid = True Then
                        Dim lobjContract1 As ContractBase = GetContractBasedOnExchange1(ctlContractSelector, gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim))
                        If lobjContract1 IsNot Nothing Then
                            mstrExchange = cboExchange.Text.Trim
                            mstrMarket = cboMarket.Text.Trim
                            mlngToken = lobjContract1.Id
                            mlngExpiryDate = lobjContract1.ExpiryDate
                            mstrExpiryDate = lobjContract1.DisplayExpiryDate
                            Symbol = lobjContract1.Symbol
                            InstrumentName = lobjContract1.InstrumentName
                            StrikePrice = lobjContract1.StrikePrice
                            OptionType = lobjContract1.OptionType
                        Else
                            pstrError = "Contract does not exist in database,Please update database."
                        End If
                    Else
                        pstrError = "Invalid Contract."
                    End If
                End If
            ElseIf cboContractType.Text.Trim = "Spread" AndAlso ((strMarketId = MKT_DERIVATIVE_VALUE _
                OrElse strMarketId = MKT_CURRENCY_VALUE) AndAlso gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim) = EX_NSE_VALUE) Then

                If Not mobjBusinessLogic Is Nothing Then
                    ' The spread lookup receives "200" for the derivative market and "400" for
                    ' currency, as a string for validation and as a number for the contract fetch.
                    blnIsValid = ValidateContractBasedOnExchangeNMarket200(ctlContractSelector, gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), IIf(strMarketId = MKT_DERIVATIVE_VALUE, "200", "400"))
                    If blnIsValid = True Then
                        Dim lobjContract200 As ContractBase = GetContractBasedOnExchange200(ctlContractSelector, gobjUtilityEMS.GetExchangeId(cboExchange.Text.Trim), IIf(strMarketId = MKT_DERIVATIVE_VALUE, 200, 400))
                        If lobjContract200 IsNot Nothing Then
                            mstrExchange = cboExchange.Text.Trim
                            mstrMarket = cboMarket.Text.Trim
                            mlngToken = lobjContract200.Id
                            mlngExpiryDate = lobjContract200.ExpiryDate
                            mstrExpiryDate = lobjContract200.DisplayExpiryDate
                            Symbol = lobjContract200.Symbol
                            InstrumentName = lobjContract200.InstrumentName
                            StrikePrice = lobjContract200.StrikePrice
                            OptionType = lobjContract200.OptionType
                            ' Spread legs store the series "S".
                            Series = "S"
                        Else
                            pstrError = "Contract does not exist in database,Please update database."
                        End If
                    Else
                        pstrError = "Invalid Contract."
                    End If
                End If
            End If
        End If
        Return blnIsValid
    End Function

    Public Sub InitializeControl()
        ClearControls()
    End Sub

    ''' <summary>
    ''' MyKeyDown is raised before the combo texts are copied into mstrExchange and mstrMarket, so
    ''' its handlers still see the previously stored values.
    ''' </summary>
    Private Sub ScriptAddControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            RaiseEvent MyKeyDown(e)
            mstrExchange = cboExchange.Text
            mstrMarket = cboMarket.Text
        End If
    End Sub

    'Allow only valid characters for ZALVITRO symbols from Security Search
    Private Sub txtSymbol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Asc gives the character code. Codes 48-57, 65-90 and 97-122 are ASCII digits and
        ' letters, and 8 is backspace. Every other key, such as space (32) or "&" (38), is marked
        ' handled and never reaches the text box.
        Dim iKey As Integer = 0
        iKey = Asc(e.KeyChar)
        Select Case iKey
            Case 48 To 57 'For Numbers Valid
                e.Handled = False
            Case 65 To 90 'For Alphabets Capital Letter 
                e.Handled = False
            Case 97 To 122 'For Alphabets Small Letter 
                e.Handled = False
            Case 8 ' for BackSpace
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    'Allow only valid characters for NSE symbols from Security Search
    Private Sub txtSymbolNSE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim iKey As Integer = 0
        iKey = Asc(e.KeyChar)
        ' Same filter as the ZALVITRO symbol box: ASCII digits, letters and backspace only.
        Select Case iKey
            Case 48 To 57 'For Numbers Valid
                e.Handled = False
            Case 65 To 90 'For Alphabets Capital Letter 
                e.Handled = False
            Case 97 To 122 'For Alphabets Small Letter 
                e.Handled = False
            Case 8 ' for BackSpace
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Each contract-type change repopulates both combos. For "Spread", two exchange entries are
    ''' also removed by their literal names.
    ''' </summary>
    Private Sub cboContractType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboContractType.SelectedIndexChanged
        PopulateControls() 'Equivalent to PopulateExchanges&PopulateMarket

        If cboContractType.Text.Trim = "Spread" Then
            cboExchange.Items.Remove("NCDEX")
            cboExchange.Items.Remove("MCX")
        End If
        If Not CType(Me.ParentForm, frmScripAdd) Is Nothing Then
            If cboExchange.Enabled AndAlso CType(Me.ParentForm, frmScripAdd).mintNumberOfLegs = 1 Then
                cboExchange.Text = modMDI.gstrDefaultExchange
            End If
        End If
        ' Selecting index 0 raises the exchange change event if the index moves, which refreshes
        ' the markets and then the visible selector. It also replaces the default exchange text
        ' set just above unless that exchange is the first item.
        cboExchange.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The ids stay 0 when business logic or gobjUtilityEMS is missing. The search itself runs
    ''' through the parent frmScripAdd's active market watch, so the parent must be that form type.
    ''' </summary>
    Private Sub SeachScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecuritySearch.Click
        Dim lintExchangeId As Integer
        Dim lintMarketId As Integer

        If mobjBusinessLogic IsNot Nothing AndAlso gobjUtilityEMS IsNot Nothing Then
            lintExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
            lintMarketId = gobjUtilityEMS.GetMarketId(cboMarket)
        End If
        CType(Me.ParentForm, frmScripAdd).setActiveMW.ScriptSearch(lintExchangeId, lintMarketId)
    End Sub

    ''' <summary>
    ''' Hides the parent form rather than closing it. It then resets the host element's height to 77
    ''' and clears the extended-menu flag.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.ParentForm.Hide()
        frmMDI.ElementHost1.Height = 77
        If gblnIsMenuHeightExtended Then gblnIsMenuHeightExtended = False
    End Sub


End Class
#End Region
