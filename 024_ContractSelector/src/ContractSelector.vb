' Lets a Windows Forms user pick a tradable contract by instrument name, symbol, expiry date,
' strike price and option type, with every list filled from the shared UtilityScript and
' UtilityEMS helpers. SetExchangeMarket must run first: it stores the exchange and market ids as
' strings, flags spread markets and reloads instrument names, and later lookups pass these ids
' through CInt. Control then cascades. An instrument selection binds the symbol list to a table
' keyed by exchange, market and instrument. A symbol selection loads expiry dates, and for "OPT"
' instruments it also reloads strike prices and option types, each step refilling the next list.
' The flag mblnDoNotFireAnyEvent is shared by all handlers and holds back the outward events while
' the control fills itself, and PopulateSymbol restores a whole contract under messagesLock,
' reached from worker threads through BeginInvoke. PopulateCurrentToken turns the finished
' selection into a ContractBase and its Id.
Imports Constants
Imports Constants.Messages
Imports Constants.General
Imports Utilities
Imports Utilities.Utilities
Imports Infrastructure
Imports System.Threading
Imports ExpiryDateControl

Imports GUI

Public Class ContractSelector
    Inherits cmpUserControl

    ''' <summary>
    ''' Locked by PopulateSymbol and PopulateSymbolSegwise, so the two cannot refill the symbol list
    ''' at the same time.
    ''' </summary>
    Private messagesLock As New Object()

#Region "Global Declarations"
    ''' <summary>
    ''' Shared by every instance of the control; GetInstance supplies the first value and
    ''' InitializeUtilitiesEMSnScrip can replace it for all instances at once.
    ''' </summary>
    Shared mobjUtilityEms As UtilitiesHelper.UtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
    Public Shared mobjUtilityScip As UtilitiesHelper.UtilityScript = UtilitiesHelper.UtilityScript.GetInstance
    ''' <summary>
    ''' Set through SetContractSelectorOwner. When True, instrument names come from
    ''' FetchInstrumentNamesForOrdEntry, the StrikePrices setter does not pre-select the first
    ''' strike, and the InstrumentName setter does not hold back events while it clears the
    ''' selection.
    ''' </summary>
    Private bOfOrderEntry As Boolean = False
    ''' <summary>
    ''' Holds the same array that was passed to the StrikePrices setter, which rewrites whitespace
    ''' entries to "" in place.
    ''' </summary>
    Private mstrStrikePrices() As String
    Private mblnHideLabels As Boolean
    Private mintMargin As Integer = 5
    Private mblnContractSelectorResize As Boolean = False
#End Region

    ''' <summary>
    ''' All five delegates have the standard sender/EventArgs shape; the matching events are raised
    ''' from the control handlers below, and only while mblnDoNotFireAnyEvent is False.
    ''' </summary>
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub InstNameValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OptTypeValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub StrkPrcValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub SymValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event InstrumentNameValueChanged As InstNameValueChanged
    Public Event SymbolValueChanged As SymValueChanged
    ''' <summary>
    ''' Raised only for instruments that do not start with "OPT"; for option instruments the expiry
    ''' handler refills strikes and option types instead of raising this event.
    ''' </summary>
    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event StrikePriceValueChanged As StrkPrcValueChanged
    Public Event OptionTypeValueChanged As OptTypeValueChanged

    ''' <summary>
    ''' True while the StrikePrices setter adds items one by one, so the strike handler does not
    ''' raise StrikePriceValueChanged once for each added entry.
    ''' </summary>
    Private mblnAddingValues As Boolean
    Private mblnShowMultipleStrikePrice As Boolean
    Private mblnBoldLabels As Boolean
    Private mstrExchangeId As String
    Private mstrMarketId As String
    Private mstrProductType As String
    Private mblnShowSymbol As Boolean = True
    Private mblnShowInstrumentName As Boolean = True
    Private mblnShowStrikePrice As Boolean = True
    Private mblnShowExpiryDate As Boolean = True
    Private mblnShowOptionType As Boolean = True
    Private mstrInstrumentNames() As String
    ''' <summary>
    ''' Upper-cased, trimmed symbol for which expiries were last loaded; the symbol handler compares
    ''' the new text with it to decide whether the dependent lists need a reload.
    ''' </summary>
    Private mstrOldSymbol As String = ""
    ''' <summary>
    ''' PopulateCurrentToken resets this to 0 when the selection is incomplete, while a found
    ''' contract's Id goes to mintNewToken; CurrentToken and NewToken expose the two values
    ''' separately.
    ''' </summary>
    Private mintToken As Integer
    Private mintNewToken As Integer
    ''' <summary>
    ''' Result of the last GetScript lookup in PopulateCurrentToken, or whatever ContractDetail was
    ''' set to; it keeps its old value when the parameter check fails.
    ''' </summary>
    Private mobjCurrentContract As ContractBase
    ''' <summary>
    ''' PopulateCurrentToken does nothing while this is False; SetExchangeMarket and the Load
    ''' handler clear it while they rebuild lists.
    ''' </summary>
    Private mblnLoadingComplete As Boolean
    Private mblnSelectFirstExpiryDate As Boolean
    ''' <summary>
    ''' When False, the symbol and expiry handlers leave the strike and option lists exactly as they
    ''' are.
    ''' </summary>
    Private mblnChangeControlsOnLostFocus As Boolean = True
    ''' <summary>
    ''' Shared suppression flag: every routine that refills lists sets it to True first and back to
    ''' False afterwards, and each handler checks it before cascading or raising events.
    ''' </summary>
    Private mblnDoNotFireAnyEvent As Boolean
    Private mblnCallFromSetControl As Boolean = False
    ''' <summary>
    ''' When True, the option-type lists get a leading blank entry, SetExchangeMarket preloads every
    ''' symbol of the market, and the first instrument is not selected automatically.
    ''' </summary>
    Private mblnCallFromTradingRightsControl As Boolean
    Private mblnshowCBOSP As Boolean = False
    ''' <summary>
    ''' Combined with EX_ZALVITRO_VALUE and the derivative market, this switches the expiry and
    ''' strike lookups to their variant whose last Boolean argument is True; GetOptionTypes and
    ''' GetScript receive it directly.
    ''' </summary>
    Property ShowNameInSymbol As Boolean
    ''' <summary>
    ''' Field behind ByPassSymChange; when True, the symbol handler still reloads lists but raises
    ''' no SymbolValueChanged.
    ''' </summary>
    Public blnByPassSymChange As Boolean = False
    ''' <summary>
    ''' Cleared by PopulateSymbolsinThread after it has applied the stored contract values.
    ''' </summary>
    Public gobjLoadMBPSymbols As Thread
    ''' <summary>
    ''' PopulateSymbol aborts and clears this thread once its own work is done.
    ''' </summary>
    Public Thread_PopulateSymbol As Thread
    ''' <summary>
    ''' Last non-empty strike text the user had; after an expiry change the handler re-selects it if
    ''' the new strike list still contains it.
    ''' </summary>
    Private mstrStrikePrices1 As String
    ''' <summary>
    ''' Set by SetExchangeMarket only for EX_NSE_VALUE with market "200" or "400"; it sends symbol
    ''' and expiry lookups to the spread tables and market ids.
    ''' </summary>
    Public mblnIsSpread As Boolean = False
    ''' <summary>
    ''' Carries the values for PopulateSymbol across threads; it arrives boxed as Object in
    ''' PopulateSymbol_ThreadSafe.
    ''' </summary>
    Public Structure structScripDetails
        Public Thread_Symbol As String
        Public Thread_Instr As String
        Public Thread_StrikePrice As String
        Public Thread_OptionType As String
        Public Thread_ExpiryDate As String
    End Structure

    ''' <summary>
    ''' InitializeComponentCustom returns at once here because both ids are still Nothing, so the
    ''' instrument list stays empty until SetExchangeMarket is called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
        Me.DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' Returns the first problem it finds as a message, or "" when the selection passes. With an
    ''' instrument chosen, the symbol is required, and instruments not starting with "COM" or "FUT"
    ''' also need an expiry. For exchanges outside EX_NMCE_VALUE, EX_MCX_VALUE and EX_DGCX_VALUE,
    ''' option instruments need an option type when the list has entries, and a FUT instrument must
    ''' not carry a real option type. With no instrument, a chosen expiry or option type alone is an
    ''' error.
    ''' </summary>
    Function IsValidContract() As String
        If cmbInstrumentName.SelectedIndex >= 0 Then
            If txtSymbol.Text.Trim.Length <= 0 Then
                Return "Please enter Symbol"
            End If
            ' The prefix test runs on the selected item text: for example "FUTIDX" needs no
            ' expiry, while "OPTSTK" does.
            If Not (cmbInstrumentName.SelectedItem.StartsWith("COM")) And _
                   Not (cmbInstrumentName.SelectedItem.StartsWith("FUT")) Then
                If ctlExpiryDate.ExpiryDate.Trim.Length = 0 Then
                    Return "Please select expiry date"
                End If
            End If
            ' A Nothing exchange id is grouped with the exempt exchanges, so none of the
            ' option-type rules below apply to it.
            If Not (mstrExchangeId Is Nothing OrElse mstrExchangeId = EX_NMCE_VALUE OrElse mstrExchangeId = EX_MCX_VALUE OrElse mstrExchangeId = EX_DGCX_VALUE) Then
                If Not (cmbInstrumentName.SelectedItem.StartsWith("COM")) And _
                Not (cmbInstrumentName.SelectedItem.StartsWith("FUT")) Then
                    If (cmbOptionType.Items.Count > 0) Then
                        If cmbOptionType.SelectedItem Is Nothing Then
                            Return "Please select option"
                        End If
                    End If
                End If
                If cmbInstrumentName.SelectedItem.StartsWith("FUT") Then
                    ' And evaluates both sides, so "Invalid Contract" comes back only when the
                    ' selected type is not "XX" and SelectedValue is also non-empty.
                    If cmbOptionType.SelectedItem <> "XX" And cmbOptionType.SelectedValue <> "" Then
                        Return "Invalid Contract"
                    End If
                End If
            End If
        Else
            ' No instrument selected: any chosen expiry is reported as a missing instrument.
            If ctlExpiryDate.ExpiryDate.Trim.Length <> 0 Then
                Return "Please select instrument"
            End If
            If Not (mstrExchangeId Is Nothing OrElse mstrExchangeId = EX_NMCE_VALUE OrElse mstrExchangeId = EX_MCX_VALUE OrElse mstrExchangeId = EX_DGCX_VALUE) Then
                If cmbOptionType.SelectedIndex >= 0 Then Return "Please select instrument"
            End If
        End If
        Return ""
    End Function

    Property ContractSelectorResize As Boolean
        Get
            Return mblnContractSelectorResize
        End Get
        Set(ByVal value As Boolean)
            mblnContractSelectorResize = value
        End Set
    End Property

    Property ByPassSymChange As Boolean
        Get
            Return blnByPassSymChange
        End Get
        Set(ByVal value As Boolean)
            blnByPassSymChange = value
        End Set
    End Property

    Property SetContractSelectorOwner() As Boolean
        Get
            Return bOfOrderEntry
        End Get
        Set(ByVal Value As Boolean)
            bOfOrderEntry = Value
        End Set
    End Property

    ''' <summary>
    ''' Variant of SetStrikePrices that takes the symbol and expiry as arguments, though it still
    ''' acts only when the symbol box and expiry control are non-empty. With bUpdateData True it
    ''' skips the lookup and installs the given strike as the single entry. It adds no leading
    ''' blank, so the list is enabled only when the lookup returns two or more strikes: a result of
    ''' {"100"} leaves it disabled.
    ''' </summary>
    Public Sub SetStrikePricesfromSymbol(Optional ByVal bUpdateData As Boolean = False, _
                                         Optional ByVal lstrStrkPrc As String = "", Optional ByVal lstrSymbol As String = "", Optional ByVal lstrExpiryDate As String = "")
        Dim lstrStrikePrices() As String
        Dim llngExpirydate As Long
        If Me.txtSymbol.Text.Trim.Length > 0 AndAlso Me.ctlExpiryDate.ExpiryDate.Length > 0 Then

            ' One-element placeholder; only the bUpdateData branch fills it, and the lookup
            ' branches replace the array.
            lstrStrikePrices = New String() {" "}
            If bUpdateData Then
                lstrStrikePrices(0) = lstrStrkPrc
                Me.StrikePrices = lstrStrikePrices
                cboStrikePrices.Text = lstrStrkPrc
                Exit Sub
            End If
            ' The helper converts the expiry text into its long form for this exchange and market;
            ' CInt throws if mstrExchangeId is not numeric.
            llngExpirydate = mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), lstrExpiryDate, mstrMarketId)
            If ShowNameInSymbol _
                        AndAlso mstrExchangeId = EX_ZALVITRO_VALUE AndAlso mstrMarketId = MKT_DERIVATIVE_VALUE Then
                lstrStrikePrices = mobjUtilityScip.GetStrikePrices(CInt(mstrExchangeId), lstrSymbol, cmbInstrumentName.Text.ToUpper, llngExpirydate, CInt(mstrMarketId), True)
                Me.StrikePrices = lstrStrikePrices
            Else
                lstrStrikePrices = mobjUtilityScip.GetStrikePrices(CInt(mstrExchangeId), lstrSymbol, cmbInstrumentName.Text.ToUpper, llngExpirydate, CInt(mstrMarketId), False)
                Me.StrikePrices = lstrStrikePrices
            End If
            If Me.StrikePrices.Length > 1 Then
                Me.cboStrikePrices.Enabled = True
            Else
                Me.cboStrikePrices.Enabled = False
            End If
            ' The given strike is written as text whether or not the new list holds it.
            cboStrikePrices.Text = lstrStrkPrc
        End If
    End Sub

    ''' <summary>
    ''' Reads symbol, instrument and expiry from the controls and fills the strike list through the
    ''' StrikePrices setter. With a blank symbol or expiry it only clears the items, leaving
    ''' mstrStrikePrices and the enabled state as they were.
    ''' </summary>
    Sub SetStrikePrices()
        If Me.txtSymbol.Text.Trim.Length > 0 AndAlso Me.ctlExpiryDate.ExpiryDate.Length > 0 Then
            Dim lngExpirydate As Long
            lngExpirydate = mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), Me.ctlExpiryDate.ExpiryDate, mstrMarketId)
            Dim strStrkPrcs() As String
            If ShowNameInSymbol _
                         AndAlso mstrExchangeId = EX_ZALVITRO_VALUE AndAlso mstrMarketId = MKT_DERIVATIVE_VALUE Then
                strStrkPrcs = mobjUtilityScip.GetStrikePrices(CInt(mstrExchangeId), Me.txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpirydate, CInt(mstrMarketId), True)
                Me.StrikePrices = strStrkPrcs
            Else
                strStrkPrcs = mobjUtilityScip.GetStrikePrices(CInt(mstrExchangeId), Me.txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpirydate, CInt(mstrMarketId), False)
                Me.StrikePrices = strStrkPrcs
            End If
            ' The list opens with a blank entry, as the symbol lists do: the strikes stand from
            ' index 1, so a symbol of one option still enables the list.
            Me.StrikePrices = New String() {" "}.Concat(Me.StrikePrices).ToArray()
            ' Example: a lookup of {"100","110"} becomes {" ","100","110"}; the setter turns the
            ' blank into "", shows three items and selects the blank unless bOfOrderEntry is set.
            If Me.StrikePrices.Length > 1 Then
                Me.cboStrikePrices.Enabled = True
            Else
                Me.cboStrikePrices.Enabled = False
            End If
        Else
            cboStrikePrices.Items.Clear()
        End If
    End Sub


    ''' <summary>
    ''' The setter enables or disables the strike list directly; any later refill through
    ''' StrikePrices sets the enabled state again by its own rules.
    ''' </summary>
    Public Property ShowMultipleStrikePrice() As Boolean
        Get
            Return mblnShowMultipleStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowMultipleStrikePrice = Value
            cboStrikePrices.Enabled = mblnShowMultipleStrikePrice
        End Set
    End Property

    Public Property ShowInstrumentName() As Boolean
        Get
            Return mblnShowInstrumentName
        End Get
        Set(ByVal Value As Boolean)
            mblnShowInstrumentName = Value
        End Set
    End Property

    Public Property ShowStrikePrice() As Boolean
        Get
            Return mblnShowStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowStrikePrice = Value
        End Set
    End Property

    Public Property ShowExpiryDate() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowExpiryDate = Value
        End Set
    End Property

    Public Property ShowOptionType() As Boolean
        Get
            Return mblnShowOptionType
        End Get
        Set(ByVal Value As Boolean)
            mblnShowOptionType = Value
        End Set
    End Property

    ''' <summary>
    ''' Variant of SetOptionTypes for a given symbol and expiry; it puts the requested text back in
    ''' the box rather than selecting an index. The enable test looks at the first entry of the
    ''' lookup result, not at the leading blank added for trading rights.
    ''' </summary>
    Public Sub SetOptionTypesFromSymbol(ByVal lstrSymbol As String, ByVal lstrExpiryDate As String, ByVal lstrOptType As String)
        If Me.txtSymbol.Text.Trim.Length > 0 AndAlso Me.ctlExpiryDate.ExpiryDate.Length > 0 Then
            Dim lstrOptionTypes() As String
            Dim llngExpirydate As Long
            llngExpirydate = mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), lstrExpiryDate, mstrMarketId)
            lstrOptionTypes = mobjUtilityScip.GetOptionTypes(mstrExchangeId, lstrSymbol.Trim, Me.cmbInstrumentName.Text.ToUpper, llngExpirydate, mstrMarketId, ShowNameInSymbol)

            Me.cmbOptionType.Items.Clear()
            Me.cmbOptionType.Text = ""

            If mblnCallFromTradingRightsControl Then
                cmbOptionType.Items.Add("")
            End If
            cmbOptionType.Items.AddRange(lstrOptionTypes)

            If lstrOptionTypes.Length >= 1 Then
                ' A first type of "" or "XX" disables the list while keeping its items.
                If lstrOptionTypes(0) = "" OrElse lstrOptionTypes(0) = "XX" Then
                    Me.cmbOptionType.Enabled = False
                Else
                    Me.cmbOptionType.Enabled = True
                End If
            Else
                Me.cmbOptionType.Enabled = False
            End If
            Me.cmbOptionType.Text = lstrOptType
        End If

    End Sub

    ''' <summary>
    ''' Same refill as SetOptionTypesFromSymbol, taken from the controls; when the list is enabled
    ''' it selects index 0, which is the added blank entry if mblnCallFromTradingRightsControl is
    ''' set.
    ''' </summary>
    Private Sub SetOptionTypes()
        If Me.txtSymbol.Text.Trim.Length > 0 AndAlso Me.ctlExpiryDate.ExpiryDate.Length > 0 Then
            Dim lstrOptionTypes() As String
            Dim llngExpirydate As Long
            llngExpirydate = mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), Me.ctlExpiryDate.ExpiryDate, mstrMarketId)
            lstrOptionTypes = mobjUtilityScip.GetOptionTypes(mstrExchangeId, Me.txtSymbol.Text.Trim, Me.cmbInstrumentName.Text.ToUpper, llngExpirydate, mstrMarketId, ShowNameInSymbol)

            Me.cmbOptionType.Items.Clear()
            Me.cmbOptionType.Text = ""
            If mblnCallFromTradingRightsControl Then
                cmbOptionType.Items.Add("")
            End If
            Me.cmbOptionType.Items.AddRange(lstrOptionTypes)
            If lstrOptionTypes.Length >= 1 Then
                If lstrOptionTypes(0) = "" OrElse lstrOptionTypes(0) = "XX" Then
                    Me.cmbOptionType.Enabled = False
                Else
                    Me.cmbOptionType.Enabled = True
                    Me.cmbOptionType.SelectedIndex = 0
                End If
            Else
                Me.cmbOptionType.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans every item without stopping, so with duplicates the last match is selected; no match
    ''' leaves the current selection unchanged.
    ''' </summary>
    Public WriteOnly Property SetOptionType() As String
        Set(ByVal value As String)
            For intCounter As Integer = 0 To Me.cmbOptionType.Items.Count - 1
                If (Me.cmbOptionType.Items.Item(intCounter) = value) Then
                    Me.cmbOptionType.SelectedIndex = intCounter
                End If
            Next
        End Set
    End Property

    Sub SelectFirstInstrumentName()
        If cmbInstrumentName.Items.Count > 0 Then
            Me.cmbInstrumentName.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Forwarded to the expiry control as well, so it decides whether a newly loaded expiry list
    ''' selects its first date.
    ''' </summary>
    Public Property SelectFirstExpiryDate() As Boolean
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectFirstExpiryDate = Value
            Me.ctlExpiryDate.SelectFirstExpiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Resolves the current selection into a contract only after loading has finished.
    ''' CheckParameters needs positive ids and a non-blank symbol, instrument and expiry. On success
    ''' the display strike is converted by GetActualStrikePrice and GetScript returns the contract,
    ''' whose Id becomes mintNewToken (0 if none). On failure only mintToken is reset, so
    ''' mintNewToken and mobjCurrentContract keep their old values. Exceptions are logged and
    ''' swallowed.
    ''' </summary>
    Sub PopulateCurrentToken()
        Dim strStrikePrice As String
        If mblnLoadingComplete = True Then
            Try
                ' The check and the lookup below both use the symbol text box.
                If CheckParameters(CInt(mstrExchangeId), CInt(mstrMarketId), Me.txtSymbol.Text, Me.cmbInstrumentName.Text _
                    , Me.ctlExpiryDate.ExpiryDate, Me.cboStrikePrices.Text, Me.cmbOptionType.Text) = True Then

                    ' DisplayStrikePrice returns "-1" for a blank strike, so futures-style
                    ' selections pass -1 to the conversion.
                    strStrikePrice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(Me.DisplayStrikePrice(), CInt(mstrMarketId))
                    mobjCurrentContract = mobjUtilityScip.GetScript(CInt(mstrExchangeId), CInt(mstrMarketId), Me.Symbol(), Me.InstrumentName _
                        , mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), Me.ExpiryDate(), CStr(MarketId)), strStrikePrice, Me.OptionType(), ShowNameInSymbol)
                    If Not mobjCurrentContract Is Nothing Then
                        mintNewToken = CInt(mobjCurrentContract.Id)
                    Else
                        mintNewToken = 0
                    End If
                Else
                    mintToken = 0
                End If
            Catch ex As Exception
                Logger.WriteLog("ContractSelector: Error in Current Token" & ex.Message)
                Logger.WriteLog("ContractSelector: Error in Current Token" & ex.StackTrace)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The stored flag is what SetFontToLables copies into each label's SkipFontOverride.
    ''' </summary>
    Public Property MakeLablesBold() As Boolean
        Get
            Return mblnBoldLabels
        End Get
        Set(ByVal Value As Boolean)
            mblnBoldLabels = Value
            Dim intIntValue As Integer
            If mblnBoldLabels = True Then
                intIntValue = 1
            Else
                intIntValue = 0
            End If
        End Set
    End Property

    Property CallFromSetControl() As Boolean
        Get
            Return mblnCallFromSetControl
        End Get
        Set(ByVal Value As Boolean)
            mblnCallFromSetControl = Value
        End Set
    End Property

    Public WriteOnly Property CallFromTradingRightsControl() As Boolean
        Set(ByVal Value As Boolean)
            mblnCallFromTradingRightsControl = Value
        End Set
    End Property

    ''' <summary>
    ''' False clears and disables the strike list, and True shows and enables it; neither branch
    ''' reloads the strikes.
    ''' </summary>
    Public WriteOnly Property ShowCboSP() As Boolean
        Set(ByVal value As Boolean)
            mblnshowCBOSP = value
            ShowHideStrikePriceControl()
        End Set
    End Property

#Region "Smart Search Properties"
    ''' <summary>
    ''' Gets or replaces the choice list of the symbol search box.
    ''' </summary>
    Public Property ContractSymbol() As String()
        Get
            Return txtSymbol.Choices()
        End Get
        Set(ByVal Value As String())
            txtSymbol.Choices() = Value
        End Set
    End Property

    Private mstrMCFMNF As String = ""
    Public Property MCFMNF() As String
        Get
            Return mstrMCFMNF
        End Get
        Set(ByVal Value As String)
            mstrMCFMNF = Value
        End Set
    End Property

    Private mstrRollOver As String = ""
    Public Property RollOver() As String
        Get
            Return mstrRollOver
        End Get
        Set(ByVal Value As String)
            mstrRollOver = Value
        End Set
    End Property
#End Region

    Property IsBlankExpiryAllow() As Boolean
        Get
            Return ctlExpiryDate.IsBlankExpiryAllow
        End Get
        Set(ByVal Value As Boolean)
            ctlExpiryDate.IsBlankExpiryAllow = Value
        End Set
    End Property

    Private Sub ShowHideStrikePriceControl()
        If mblnshowCBOSP = False Then
            Me.cboStrikePrices.Items.Clear()
            Me.cboStrikePrices.Enabled = False
        Else
            Me.cboStrikePrices.Visible = True
            Me.cboStrikePrices.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Lets a caller hold back all outward events; routines such as PopulateSymbol and the
    ''' ExpiryDate setter reset the flag to False themselves, which ends the suppression.
    ''' </summary>
    Public WriteOnly Property DoNotFireAnyEvents() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoNotFireAnyEvent = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter first clears the selection, with events held back unless bOfOrderEntry is set,
    ''' then selects the first item equal to the trimmed value and reloads option types through
    ''' SetValues. A blank value only clears. With no match the index stays at -1. A match raises
    ''' the instrument handler, which binds the symbol table.
    ''' </summary>
    Public Property InstrumentName() As String
        Get
            Return cmbInstrumentName.Text
        End Get
        Set(ByVal Value As String)
            Dim intCounter As Integer
            If bOfOrderEntry = False Then
                Me.mblnDoNotFireAnyEvent = True
            End If
            Me.cmbInstrumentName.SelectedIndex = -1
            If bOfOrderEntry = False Then
                Me.mblnDoNotFireAnyEvent = False
            End If
            If Value.Trim.Length > 0 Then
                For intCounter = 0 To Me.cmbInstrumentName.Items.Count - 1
                    If Me.cmbInstrumentName.Items.Item(intCounter) = Value.ToString().Trim() Then
                        Me.cmbInstrumentName.SelectedIndex = intCounter
                        Exit For
                    End If
                Next
                If Value IsNot Nothing Then
                    Call SetValues()
                End If
            End If
        End Set
    End Property

    Sub SetFocusToExpiryDate()
        Me.ctlExpiryDate.Focus()
    End Sub


    ''' <summary>
    ''' Refills the option-type list for the current exchange and instrument; the fourth argument
    ''' follows mblnCallFromTradingRightsControl.
    ''' </summary>
    Private Sub SetValues()
        If Me.mblnCallFromTradingRightsControl Then
            mobjUtilityEms.FillOptionTypesBasedOnExchange(cmbOptionType, mstrExchangeId, Me.cmbInstrumentName.Text, True, True)
        Else
            mobjUtilityEms.FillOptionTypesBasedOnExchange(cmbOptionType, mstrExchangeId, Me.cmbInstrumentName.Text, False, True)
        End If
    End Sub

    ''' <summary>
    ''' A Nothing value is ignored; otherwise the list is replaced without suppressing events, so
    ''' the instrument handler may run while items are swapped.
    ''' </summary>
    Property InstrumentNames() As String()
        Get
            Return mstrInstrumentNames
        End Get
        Set(ByVal Value As String())
            If Value IsNot Nothing Then
                mstrInstrumentNames = Value
                cmbInstrumentName.Items.Clear()
                cmbInstrumentName.Items.AddRange(mstrInstrumentNames)
            End If
        End Set
    End Property

    Property ContractDetail() As ContractBase
        Get
            Return mobjCurrentContract
        End Get
        Set(ByVal Value As ContractBase)
            mobjCurrentContract = Value
        End Set
    End Property

    ''' <summary>
    ''' Recording the value as mstrOldSymbol means a later selection of the same symbol does not
    ''' reload expiries unless the lists are out of step.
    ''' </summary>
    Property Symbol() As String
        Get
            Return txtSymbol.Text
        End Get
        Set(ByVal Value As String)
            txtSymbol.Text = Value
            mstrOldSymbol = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any index despite its name; it does nothing while the symbol list is empty.
    ''' </summary>
    Property SelectFirstSymbol() As Integer
        Get
            Return txtSymbol.SelectedIndex
        End Get
        Set(ByVal Value As Integer)
            If txtSymbol.Items.Count > 0 Then
                txtSymbol.SelectedIndex = Value
                txtSymbol.Text = txtSymbol.SelectedText
            End If
        End Set
    End Property
#Region "Expiry Date"
    ''' <summary>
    ''' Reloads the expiry list for the current symbol and instrument before setting the date, with
    ''' events held back. It ends by setting mblnDoNotFireAnyEvent to False whatever it was before.
    ''' </summary>
    Property ExpiryDate() As String
        Get
            Return ctlExpiryDate.ExpiryDate
        End Get
        Set(ByVal Value As String)
            mblnDoNotFireAnyEvent = True
            SetExpiryDates()
            ctlExpiryDate.ExpiryDate = Value
            mblnDoNotFireAnyEvent = False
        End Set
    End Property

    ''' <summary>
    ''' Picks the expiry lookup in order: the ZALVITRO name-in-symbol variant, then the spread
    ''' tables with market 400 or 200, then the plain current market. In the spread branch a market
    ''' matching neither pair leaves the list untouched. Any exception is logged and the expiry
    ''' control is cleared.
    ''' </summary>
    Public Sub SetExpiryDates()
        Try
            If ShowNameInSymbol AndAlso mstrExchangeId = EX_ZALVITRO_VALUE AndAlso _
                                                    (mstrMarketId = MKT_DERIVATIVE_VALUE OrElse mstrMarketId = MKT_SLB_VALUE) Then
                ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, True)
            ElseIf mblnIsSpread Then
                ' mstrMarketId is a string, so VB compares it with 400 as a number; both "400" and
                ' MKT_CURRENCY_VALUE, which the instrument handler may have put there, read the
                ' spread currency table.
                If mstrMarketId = MKT_CURRENCY_VALUE OrElse mstrMarketId = 400 Then
                    ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(mstrExchangeId), 400, Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, False)
                ElseIf mstrMarketId = MKT_DERIVATIVE_VALUE OrElse mstrMarketId = 200 Then
                    ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(mstrExchangeId), 200, Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, False)
                End If
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, False)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ContractSelector.SetExpiryDates() : " & ex.Message)
            ctlExpiryDate.ClearExpiry()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The expiry control gets the new list with events held back, and the flag is then set to
    ''' False.
    ''' </summary>
    Property ExpiryDates() As String()
        Get
            Return ctlExpiryDate.ExpiryDates
        End Get
        Set(ByVal Value As String())
            mblnDoNotFireAnyEvent = True
            ctlExpiryDate.ExpiryDates = Value
            mblnDoNotFireAnyEvent = False
        End Set
    End Property

#Region "Strike Price"

    ''' <summary>
    ''' Converts the shown strike into integer units: the currency market multiplies by
    ''' Currency_Divisor and other markets by 100, and a blank or "-1" gives -1. Example: "105.5"
    ''' outside the currency market gives 10550, returned as the string "10550". Non-numeric text
    ''' makes CDbl throw.
    ''' </summary>
    ReadOnly Property ActualStrikePrice() As String
        Get
            If Me.cboStrikePrices.Visible = True Then
                If Me.cboStrikePrices.Text.Trim.Length = 0 OrElse cboStrikePrices.Text = "-1" Then
                    Return -1
                Else
                    If MarketId = MKT_CURRENCY_VALUE Then
                        Return CDbl(Me.cboStrikePrices.Text) * Currency_Divisor
                    Else
                        Return CDbl(Me.cboStrikePrices.Text) * 100
                    End If
                End If
            Else
                If Me.cboStrikePrices.Text.Trim.Length = 0 OrElse cboStrikePrices.Text = "-1" Then
                    Return -1
                Else
                    If MarketId = MKT_CURRENCY_VALUE Then
                        Return CDbl(Me.cboStrikePrices.Text) * Currency_Divisor
                    Else
                        Return CDbl(Me.cboStrikePrices.Text) * 100
                    End If
                End If
            End If
        End Get

    End Property

    ''' <summary>
    ''' The getter returns the text or "-1" when blank. The setter writes the text only while the
    ''' list is enabled and otherwise just clears the items.
    ''' </summary>
    Property DisplayStrikePrice() As String
        Get
            If Me.cboStrikePrices.Visible = True Then
                If Me.cboStrikePrices.Text.Trim.Length = 0 Then
                    Return -1
                Else
                    Return Me.cboStrikePrices.Text
                End If
            Else
                If Me.cboStrikePrices.Text.Trim.Length = 0 Then
                    Return -1
                Else
                    Return Me.cboStrikePrices.Text
                End If
            End If

        End Get

        Set(ByVal Value As String)
            If Me.cboStrikePrices.Enabled = True Then
                cboStrikePrices.Text = Value
            Else
                Me.cboStrikePrices.Items.Clear()
            End If
        End Set
    End Property
#End Region

#Region "Option Type"
    Property OptionType() As String
        Get
            Return cmbOptionType.Text
        End Get
        Set(ByVal Value As String)
            Me.cmbOptionType.Text = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' The setter keeps the caller's array and rewrites its whitespace entries to "" in place;
    ''' Nothing entries are skipped. A Nothing array or an empty result disables the list. Otherwise
    ''' index 0 is selected unless bOfOrderEntry is set. That selection happens after
    ''' mblnAddingValues is reset, so it can raise StrikePriceValueChanged unless
    ''' mblnDoNotFireAnyEvent is set.
    ''' </summary>
    Property StrikePrices() As String()
        Get
            Return mstrStrikePrices
        End Get
        Set(ByVal Value As String())
            mstrStrikePrices = Value
            cboStrikePrices.Items.Clear()
            Dim intCounter As Integer
            If Not Value Is Nothing Then
                cboStrikePrices.Enabled = True
                mblnAddingValues = True
                For intCounter = 0 To Value.Length - 1
                    If Not Value(intCounter) Is Nothing Then
                        If Value(intCounter).Trim.Length = 0 Then
                            mstrStrikePrices(intCounter) = ""
                            Value(intCounter) = ""
                        End If
                        cboStrikePrices.Items.Add(Value(intCounter))
                    End If
                Next
                mblnAddingValues = False
            Else
                Me.cboStrikePrices.Enabled = False
                Me.cboStrikePrices.Select()
            End If

            If cboStrikePrices.Items.Count = 0 Then
                Me.cboStrikePrices.Enabled = False
            Else
                If Not bOfOrderEntry Then
                    Me.cboStrikePrices.SelectedIndex = 0
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Must precede every lookup, since the other methods parse these ids. It sets mblnIsSpread,
    ''' reloads instrument names through InitializeComponentCustom (which may select the first
    ''' instrument and so bind its symbols), and for trading rights preloads the market's whole
    ''' symbol list. PopulateCurrentToken is held off until it finishes.
    ''' </summary>
    Public Sub SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pstrProductType As String = "")
        Me.mstrExchangeId = pstrExchangeId
        Me.mstrMarketId = pstrMarketId
        Me.mstrProductType = pstrProductType

        mblnIsSpread = False

        If mstrExchangeId = EX_NSE_VALUE Then
            ' String-to-number comparison: "200" and "400" mark spread markets on this exchange.
            If mstrMarketId = 200 OrElse mstrMarketId = 400 Then
                mblnIsSpread = True
            Else
                mblnIsSpread = False
            End If
        Else
            mblnIsSpread = False
        End If

        Call InitializeComponentCustom()


        mblnLoadingComplete = False

        If mblnCallFromTradingRightsControl Then

            If Not (mstrMarketId = "" OrElse mstrExchangeId = "") Then
                Me.txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), "", "", False, False, "", "")
            End If

        End If

        mblnLoadingComplete = True
    End Sub

    ''' <summary>
    ''' A Nothing or blank id is stored back as "-1" before parsing, so reading the property changes
    ''' the field; non-numeric text makes Integer.Parse throw.
    ''' </summary>
    ReadOnly Property MarketId() As Integer
        Get
            If mstrMarketId Is Nothing OrElse mstrMarketId.Trim.Length = 0 Then
                mstrMarketId = "-1"
            End If
            Return Integer.Parse(mstrMarketId)
        End Get
    End Property

    ReadOnly Property ExchangeId() As Integer
        Get
            If mstrExchangeId Is Nothing OrElse mstrExchangeId.Trim.Length = 0 Then
                mstrExchangeId = "-1"
            End If
            Return Integer.Parse(mstrExchangeId)
        End Get
    End Property

    ''' <summary>
    ''' Typed String over a Boolean field: VB converts "True" or "False" on set and gives them back
    ''' on get; other strings throw InvalidCastException.
    ''' </summary>
    Public Property ChangeStrikeNOptionOnExpiryDate() As String
        Get
            Return mblnChangeControlsOnLostFocus
        End Get
        Set(ByVal value As String)
            mblnChangeControlsOnLostFocus = value
        End Set

    End Property

    Property CurrentToken() As Integer
        Get
            Return mintToken
        End Get
        Set(ByVal Value As Integer)
            mintToken = Value
        End Set
    End Property

    Property NewToken() As Integer
        Get
            Return mintNewToken
        End Get
        Set(ByVal Value As Integer)
            mintNewToken = Value
        End Set
    End Property

    ReadOnly Property CurrentContract() As ContractBase
        Get
            Return mobjCurrentContract
        End Get
    End Property

    Property ShowSymbol() As Boolean
        Get
            Return mblnShowSymbol
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSymbol = Value
        End Set
    End Property

    ''' <summary>
    ''' Walks the child controls recursively, but only through exact cmpPanel instances, and
    ''' restyles only exact cmpLabel instances; derived types are skipped because the test compares
    ''' GetType.
    ''' </summary>
    Private Sub SetFontToLables(ByRef pobjControl As Control, ByVal pobjFont As Font)
        Dim objControl As Control
        For Each objControl In pobjControl.Controls
            If objControl.GetType Is GetType(cmpLabel) Then
                CType(objControl, cmpLabel).SkipFontOverride = mblnBoldLabels
                objControl.Font = pobjFont
            Else
                If objControl.GetType Is GetType(cmpPanel) Then
                    SetFontToLables(objControl, pobjFont)
                End If
            End If
        Next
    End Sub

    Sub SetFocusToSymbol()
        Me.txtSymbol.SelectAll()
        Me.txtSymbol.Focus()
    End Sub


    ''' <summary>
    ''' Replaces both shared helpers for every instance; it has to run before any lookup that should
    ''' use the new helpers.
    ''' </summary>
    Public Shared Sub InitializeUtilitiesEMSnScrip(ByVal pobjUtilityEMS As UtilitiesHelper.UtilityEMS, ByVal pobjUtilityScip As UtilitiesHelper.UtilityScript)
        mobjUtilityEms = pobjUtilityEMS
        ContractSelector.mobjUtilityScip = pobjUtilityScip
    End Sub

    Private Sub InitializeComponentCustom()

        Try
            If Not Me.mstrExchangeId Is Nothing AndAlso _
                Not Me.mstrMarketId Is Nothing Then


            Else
                Exit Sub
            End If

            If mstrExchangeId.Trim.Length > 0 AndAlso _
                mstrMarketId.Trim.Length > 0 Then
                cmbInstrumentName.Items.Clear()

                If bOfOrderEntry = False Then
                    cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNames(CInt(mstrExchangeId), CInt(mstrMarketId), 0))
                    If mblnCallFromTradingRightsControl = True AndAlso _
                        (mstrExchangeId.Trim = "" OrElse mstrExchangeId.Trim = "0") AndAlso _
                             (mstrMarketId.Trim = "" OrElse mstrMarketId.Trim = "0") Then
                        clear_symbol()
                    End If
                Else
                    cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNamesForOrdEntry(CInt(mstrExchangeId), CInt(mstrMarketId)))
                End If
            End If

            mblnHideLabels = False

            If bOfOrderEntry = False AndAlso Not mblnCallFromTradingRightsControl Then
                If cmbInstrumentName.Items.Count > 0 Then
                    If Not CallFromSetControl Then
                        Me.cmbInstrumentName.SelectedIndex = 0
                    End If
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ContractSelector.InitializeComponentCustom() : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads instrument names only when both ids are numeric and positive, choosing the
    ''' order-entry list when bOfOrderEntry is set; any exception is dropped without logging.
    ''' </summary>
    Sub FillSmartSearchControl()
        If Not Me.mstrExchangeId Is Nothing AndAlso _
            Not Me.mstrMarketId Is Nothing Then
            If Me.mstrExchangeId.Trim.Length > 0 AndAlso _
                IsNumeric(Me.mstrExchangeId) AndAlso Me.mstrExchangeId > 0 AndAlso _
                Me.mstrMarketId.Trim.Length > 0 AndAlso _
                    IsNumeric(Me.mstrMarketId) AndAlso Me.mstrMarketId > 0 Then
                Try
                    If mstrExchangeId.Trim.Length > 0 AndAlso _
                        mstrMarketId.Trim.Length > 0 Then
                        cmbInstrumentName.Items.Clear()
                        If bOfOrderEntry Then
                            cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNamesForOrdEntry(CInt(mstrExchangeId), CInt(mstrMarketId)))
                        Else
                            cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNames(CInt(mstrExchangeId), CInt(mstrMarketId), 0))
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' One shared slot: a second PopulateSymbol_ThreadSafe call before DoDynamic runs overwrites
    ''' it, and both queued calls then apply the later values.
    ''' </summary>
    Public strScripDet As structScripDetails

    ''' <summary>
    ''' Entry point for worker threads, matching the Object parameter of ParameterizedThreadStart.
    ''' It stores the details and queues DoDynamic on the UI thread with BeginInvoke, returning
    ''' without waiting. A parameter that is not a structScripDetails fails the cast and is logged.
    ''' </summary>
    Sub PopulateSymbol_ThreadSafe(ByVal objStruct As Object)
        Try

            strScripDet = CType(objStruct, structScripDetails)
            Me.BeginInvoke(New MethodInvoker(AddressOf DoDynamic))


        Catch ex As Exception
            Logger.WriteLog("Error in PopulateSymbol_ThreadSafe: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on the UI thread and always passes lbIsSymDisabled as False, so the symbol list is
    ''' bound to its table.
    ''' </summary>
    Private Sub DoDynamic()
        Call PopulateSymbol(strScripDet.Thread_Instr, strScripDet.Thread_Symbol, strScripDet.Thread_ExpiryDate, strScripDet.Thread_OptionType, strScripDet.Thread_StrikePrice, False)
    End Sub

    ''' <summary>
    ''' Restores a whole contract into the controls. The table key comes from the instrument combo's
    ''' current text, so the instrument must already be selected; lstrInsrt only decides whether the
    ''' symbol data source is bound. With lbIsSymDisabled True, the data source is removed and each
    ''' list holds just the given value. An unknown key clears every dependent list.
    ''' </summary>
    Public Sub PopulateSymbol(Optional ByVal lstrInsrt As String = "", Optional ByVal lstrSymbol As String = "", _
                              Optional ByVal lstrExpiry As String = "", Optional ByVal lstrOptiontype As String = "", _
                              Optional ByVal lstrStrikeprice As String = "", Optional ByVal lbIsSymDisabled As Boolean = False)


        Dim lngSymbolIndex As Integer

        Try
            SyncLock messagesLock
                ' Starts with events enabled, overriding any suppression the caller set.
                mblnDoNotFireAnyEvent = False


                ' AndAlso makes IsNumeric run before the numeric comparison, so a non-numeric id
                ' is rejected before VB tries to convert it; a Nothing id throws at Trim and ends
                ' in the Catch below.
                If (Me.mstrExchangeId.Trim.Length > 0 AndAlso _
                    IsNumeric(Me.mstrExchangeId) AndAlso Me.mstrExchangeId > 0) AndAlso _
                    (Me.mstrMarketId.Trim.Length > 0 AndAlso _
                        IsNumeric(Me.mstrMarketId) AndAlso Me.mstrMarketId > 0) Then

                    If (mobjUtilityScip.DTEXMKTINSTNMwise IsNot Nothing) Then
                        lngSymbolIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(Me.mstrExchangeId & "|" & Me.mstrMarketId & "|" & cmbInstrumentName.Text.Trim.ToUpper)
                        Me.txtSymbol.DisplayMember = "Symbol"

                        ' IndexOf returns -1 for an unknown key; any other position is bound.
                        If lngSymbolIndex >= 0 Then

                            ' Held back while the source and values are set, so the symbol, expiry
                            ' and strike handlers do not cascade into reloads of their own.
                            Me.mblnDoNotFireAnyEvent = True
                            If lbIsSymDisabled = False Then
                                If Not lstrInsrt.Trim = "" Then
                                    Me.txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(lngSymbolIndex)
                                End If

                            Else
                                Me.txtSymbol.DataSource = Nothing
                            End If
                            If Not lstrSymbol.Trim.Length = 0 Then

                                If lstrSymbol.Trim = "" Then
                                    Me.mblnDoNotFireAnyEvent = False
                                    Me.txtSymbol.SelectedIndex = 1
                                Else
                                    Me.txtSymbol.Text = lstrSymbol
                                    If lbIsSymDisabled = False Then
                                        ' The ExpiryDate setter reloads the expiry list for the
                                        ' new symbol and ends by setting mblnDoNotFireAnyEvent to
                                        ' False, so the strike and option refills below run with
                                        ' events enabled.
                                        Me.ExpiryDate = lstrExpiry
                                    Else
                                        Me.ctlExpiryDate.ClearExpiry()
                                        ' With the symbol list disabled, the expiry list is
                                        ' reduced to the single given date.
                                        Me.ctlExpiryDate.AddItem(lstrExpiry)
                                        Me.ctlExpiryDate.ExpiryDate = lstrExpiry
                                    End If


                                    ' A blank strike or -1 means there is no strike leg, so both
                                    ' the strike and option lists are cleared and disabled;
                                    ' non-numeric strike text makes CDbl throw into the outer
                                    ' Catch.
                                    If Not (lstrStrikeprice.Trim = "") AndAlso Not (CDbl(lstrStrikeprice.Trim) = -1) Then
                                        If lbIsSymDisabled = False Then
                                            Me.SetStrikePrices()
                                            ' The text is written after the refill, because the
                                            ' refill selects the blank first entry.
                                            cboStrikePrices.Text = lstrStrikeprice
                                        Else
                                            Me.cboStrikePrices.Items.Clear()
                                            cboStrikePrices.Items.Add(lstrStrikeprice)
                                            cboStrikePrices.Text = lstrStrikeprice
                                        End If

                                        If lbIsSymDisabled = False Then
                                            Me.SetOptionTypes()
                                            cmbOptionType.Text = lstrOptiontype
                                        Else
                                            Me.cmbOptionType.Items.Clear()
                                            cmbOptionType.Items.Add(lstrOptiontype)
                                            cmbOptionType.Text = lstrOptiontype
                                        End If

                                    Else
                                        Me.cboStrikePrices.Items.Clear()
                                        Me.cboStrikePrices.Enabled = False
                                        Me.cmbOptionType.Items.Clear()
                                        Me.cmbOptionType.Enabled = False
                                    End If
                                    Me.mblnDoNotFireAnyEvent = False
                                End If
                            Else
                                Me.mblnDoNotFireAnyEvent = False
                            End If
                        Else
                            ' No table for this exchange, market and instrument: the symbol and
                            ' every dependent field are emptied.
                            If Not Me.txtSymbol.DataSource Is Nothing Then
                                Me.txtSymbol.DataSource = Nothing
                            End If
                            Me.txtSymbol.Text = ""
                            Me.ExpiryDate = ""
                            Me.cboStrikePrices.Items.Clear()
                            Me.cboStrikePrices.Enabled = False
                            Me.cmbOptionType.Items.Clear()
                            Me.cmbOptionType.Enabled = False
                        End If
                    End If
                End If
            End SyncLock

            ' Runs after the lock is released, whether or not the branch above did any work.
            If Not Thread_PopulateSymbol Is Nothing Then
                Thread_PopulateSymbol.Abort()
                Thread_PopulateSymbol = Nothing
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in PopulateSymbols: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the symbol list to the table for the chosen instrument and raises no event of its own.
    ''' Markets "400" and "200", or a spread with the currency or derivative market, use a "SPREAD|"
    ''' key, and mstrMarketId is rewritten to MKT_CURRENCY_VALUE or MKT_DERIVATIVE_VALUE. For
    ''' example, market "400" becomes MKT_CURRENCY_VALUE and the key becomes "SPREAD|" plus
    ''' exchange, that market and the upper-cased instrument. An unknown key keeps the previous data
    ''' source.
    ''' </summary>
    Private Sub cmbInstrumentName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInstrumentName.SelectedValueChanged
        Dim intSymbolIndex As Integer

        If Me.mblnDoNotFireAnyEvent = False Then

            DoubleBuffered = True

            If Me.mstrExchangeId.Trim.Length > 0 AndAlso _
                IsNumeric(Me.mstrExchangeId) AndAlso Me.mstrExchangeId > 0 AndAlso _
                Me.mstrMarketId.Trim.Length > 0 AndAlso _
                     IsNumeric(Me.mstrMarketId) AndAlso Me.mstrMarketId > 0 Then

                If mobjUtilityScip.DTEXMKTINSTNMwise IsNot Nothing Then
                    intSymbolIndex = -1

                    If Me.mstrMarketId = 400 OrElse Me.mstrMarketId = 200 OrElse _
                       (mblnIsSpread AndAlso (Me.mstrMarketId = MKT_CURRENCY_VALUE OrElse Me.mstrMarketId = MKT_DERIVATIVE_VALUE)) Then

                        If Me.mstrMarketId = 400 Then
                            Me.mstrMarketId = MKT_CURRENCY_VALUE
                        ElseIf Me.mstrMarketId = 200 Then
                            Me.mstrMarketId = MKT_DERIVATIVE_VALUE
                        End If

                        intSymbolIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf("SPREAD|" & Me.mstrExchangeId & "|" & Me.mstrMarketId & "|" _
                                                                                                                     & cmbInstrumentName.Text.Trim.ToUpper)
                    Else
                        intSymbolIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(Me.mstrExchangeId & "|" & Me.mstrMarketId & "|" & cmbInstrumentName.Text.Trim.ToUpper)
                    End If

                    Me.txtSymbol.DisplayMember = "Symbol"


                    If intSymbolIndex >= 0 Then
                        Me.txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbolIndex)
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Replaces the symbol choices with those for the upper-cased segment; the lock keeps it from
    ''' overlapping PopulateSymbol.
    ''' </summary>
    Public Sub PopulateSymbolSegwise(ByVal strSegment As String)
        SyncLock messagesLock

            Me.txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), strSegment.ToUpper, "", False, False, "", "")

        End SyncLock
    End Sub

    ''' <summary>
    ''' Both lists must hold at least one item, or setting index 0 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub SetdrpdownsToFirstIndex()
        Me.cmbInstrumentName.SelectedIndex = 0
        Me.txtSymbol.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Applies the values in the public fields strInstNAME, strSymNAME, strExpiryDate,
    ''' strDisplayStrikePrice and strOptionType, which the caller sets first. Only the symbol
    ''' binding goes through BeginInvoke and is queued; the other steps touch the controls directly,
    ''' so this has to run on the UI thread. With the control's own thread calling it, the binding
    ''' happens after the method returns.
    ''' </summary>
    Public Sub PopulateSymbolsinThread(ByVal stringValue As String)
        Try
            Dim intSymbolIndex As Integer
            If Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing Then
                mblnDoNotFireAnyEvent = True

                ' The key uses strInstNAME rather than the combo text and never takes the
                ' "SPREAD|" form.
                intSymbolIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(Me.mstrExchangeId & "|" & Me.mstrMarketId & "|" & Me.strInstNAME)
                Me.txtSymbol.DisplayMember = "Symbol"
                If intSymbolIndex >= 0 Then
                    Me.BeginInvoke(New MethodInvoker(Sub() Me.txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbolIndex)))
                End If

                ' The Symbol setter records mstrOldSymbol; the ExpiryDate setter reloads the
                ' expiries for it and sets the suppression flag back to False.
                Me.Symbol = strSymNAME
                Me.ExpiryDate = strExpiryDate
                Me.cboStrikePrices.Items.Clear()
                Me.SetStrikePrices()
                Me.cboStrikePrices.Text = strDisplayStrikePrice
                Me.SetOptionTypes()
                Me.OptionType = strOptionType

                If Not gobjLoadMBPSymbols Is Nothing Then
                    gobjLoadMBPSymbols = Nothing
                End If
                mblnDoNotFireAnyEvent = False
            End If
            ' These steps run whether or not DTEXMKTINSTNMwise exists, so even with no tables the
            ' option types are refreshed and the strike and option text reapplied.
            Me.cboStrikePrices.Text = strDisplayStrikePrice
            Me.SetOptionTypes()
            Me.OptionType = strOptionType

            If Not gobjLoadMBPSymbols Is Nothing Then
                gobjLoadMBPSymbols = Nothing
            End If
            mblnDoNotFireAnyEvent = False
        Catch ex As Exception
            Logger.WriteLog("Error in PopulateSymbolsinThread : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other handlers it checks neither mblnDoNotFireAnyEvent nor ByPassSymChange before
    ''' raising SymbolValueChanged.
    ''' </summary>
    Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent SymbolValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Input slots read by PopulateSymbolsinThread.
    ''' </summary>
    Public strInstNAME As String = ""
    Public strSymNAME As String = ""
    Public strExpiryDate As String = ""
    Public strDisplayStrikePrice As String = ""
    Public strOptionType As String = ""
    Public dtLongName As DataTable = Nothing
    ''' <summary>
    ''' Reloads instrument names only if the symbol list already has items; PopulateCurrentToken is
    ''' held off while this runs.
    ''' </summary>
    Private Sub ContractSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mblnLoadingComplete = False
        If (Me.txtSymbol.Items.Count > 0) Then
            FillSmartSearchControl()
        End If
        mblnLoadingComplete = True
    End Sub

    ''' <summary>
    ''' Resetting mstrOldSymbol makes the next symbol selection reload expiries and the dependent
    ''' lists.
    ''' </summary>
    Sub clear_symbol()
        Me.txtSymbol.DataSource = Nothing
        txtSymbol.Text = ""
        mstrOldSymbol = ""
    End Sub

    ''' <summary>
    ''' Leaves the option list empty and disabled, and the strike list empty but with its enabled
    ''' state unchanged.
    ''' </summary>
    Sub clear_opt_strikeprice()
        cmbOptionType.Enabled = True
        cboStrikePrices.Items.Clear()
        cmbOptionType.Items.Clear()
        cmbOptionType.Enabled = False
    End Sub

    ''' <summary>
    ''' Records the current strike if none is remembered yet. For "OPT" instruments it refills the
    ''' strikes for the new expiry, re-selects the remembered strike if the list still holds it, and
    ''' otherwise picks Math.Min(1, Count-1): index 1 for a list {"","100","110"}, 0 for a lone
    ''' blank, and -1 for an empty list. It then reloads the option types. Other instruments raise
    ''' ExpiryDateValueChanged.
    ''' </summary>
    Private Sub ctlExpiryDate_ExpiryDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlExpiryDate.ExpiryDateValueChanged
        If mstrStrikePrices1 = "" Then
            mstrStrikePrices1 = cboStrikePrices.Text
        End If
        DoubleBuffered = True
        If Not Me.mblnDoNotFireAnyEvent Then
            If Me.cmbInstrumentName.Text.Trim.ToUpper.StartsWith("OPT") Then
                If mblnChangeControlsOnLostFocus = True Then
                    Me.SetStrikePrices()
                    If Me.cboStrikePrices.Items.Contains(Me.mstrStrikePrices1) = False Then
                        Me.cboStrikePrices.SelectedIndex = Math.Min(1, Me.cboStrikePrices.Items.Count - 1)
                    Else
                        Me.cboStrikePrices.Text = Me.mstrStrikePrices1
                    End If
                    Me.SetOptionTypes()
                End If
            Else
                RaiseEvent ExpiryDateValueChanged(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remembers the latest non-empty strike for the expiry handler, and raises
    ''' StrikePriceValueChanged unless events are held back or the StrikePrices setter is still
    ''' adding items.
    ''' </summary>
    Private Sub cboStrikePrices_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStrikePrices.SelectedValueChanged
        If cboStrikePrices.Text <> "" Then
            mstrStrikePrices1 = cboStrikePrices.Text
        End If
        DoubleBuffered = True
        If Me.cboStrikePrices.Text = "" AndAlso mstrStrikePrices1 <> "" Then
        Else
            If Me.mstrStrikePrices1 <> Me.cboStrikePrices.Text Then
                Me.cboStrikePrices.Text = Me.mstrStrikePrices1
            End If
        End If
        If Not Me.mblnDoNotFireAnyEvent Then
            If Not Me.mblnAddingValues Then
                RaiseEvent StrikePriceValueChanged(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the change on only while events are not held back.
    ''' </summary>
    Private Sub cmbOptionType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOptionType.SelectedValueChanged
        DoubleBuffered = True
        If Not Me.mblnDoNotFireAnyEvent Then
            RaiseEvent OptionTypeValueChanged(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Attached to SelectedIndexChanged despite its name. It reloads the dependent lists when the
    ''' symbol differs, ignoring case and spaces, from mstrOldSymbol ("ABC" and "abc " count as
    ''' equal), when the expiry list is Nothing or a single blank, or when the strike list's enabled
    ''' state does not fit the instrument. If events are already held back, it skips the reload but
    ''' still updates mstrOldSymbol.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        DoubleBuffered = True

        Try

            ' A blank symbol leaves at once, with no reload, no event and mstrOldSymbol unchanged.
            If String.IsNullOrWhiteSpace(txtSymbol.Text.ToUpper) Then
                Return
            End If

            Dim bln_symbolchanged As Boolean = False
            ' An option instrument with a disabled strike list, or a future with an enabled one,
            ' means the lists belong to another instrument, so they are reloaded even for the same
            ' symbol.
            If (Me.cmbInstrumentName.Text.Trim.ToUpper.StartsWith("OPT") AndAlso Not Me.cboStrikePrices.Enabled) OrElse _
               (Me.cmbInstrumentName.Text.Trim.ToUpper.StartsWith("FUT") AndAlso Me.cboStrikePrices.Enabled) Then
                bln_symbolchanged = True
            End If

            If bln_symbolchanged OrElse mstrOldSymbol.Trim.ToUpper <> txtSymbol.Text.Trim.ToUpper OrElse _
               Me.ctlExpiryDate.ExpiryDates Is Nothing OrElse _
               (Me.ctlExpiryDate.ExpiryDates.Length = 1 AndAlso Me.ctlExpiryDate.ExpiryDates(0) = "") Then
                If Not mblnDoNotFireAnyEvent Then
                    mblnDoNotFireAnyEvent = True
                    ' A fresh expiry list then opens on its first date.
                    Me.ctlExpiryDate.SelectFirstExpiryDate = True


                    ' This undoes the instrument handler's shortening of 4 and 2, so expiry
                    ' lookups see the spread market id again. It runs only when mblnIsSpread
                    ' was set by SetExchangeMarket.
                    If Me.mstrExchangeId = EX_NSE_VALUE Then
                        If mblnIsSpread Then
                            If mstrMarketId = MKT_CURRENCY_VALUE Then
                                mstrMarketId = 400
                            ElseIf mstrMarketId = MKT_DERIVATIVE_VALUE Then
                                mstrMarketId = 200
                            End If

                        End If
                    End If


                    If ShowNameInSymbol AndAlso mstrExchangeId = EX_ZALVITRO_VALUE AndAlso _
                    (mstrMarketId = MKT_DERIVATIVE_VALUE OrElse mstrMarketId = MKT_SLB_VALUE) Then
                        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, True)
                    Else
                        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, False)
                    End If

                    If Me.cmbInstrumentName.Text.Trim.ToUpper.StartsWith("OPT") Then
                        If mblnChangeControlsOnLostFocus = True Then
                            Me.SetStrikePrices()
                            ' Index 1 is the first real strike after the blank that
                            ' SetStrikePrices puts in front.
                            If Me.cboStrikePrices.Items.Count > 1 Then
                                Me.cboStrikePrices.SelectedIndex = 1
                            End If
                            Me.SetOptionTypes()
                        End If
                    Else
                        If mblnChangeControlsOnLostFocus = True Then
                            Me.cboStrikePrices.Items.Clear()
                            Me.cboStrikePrices.Enabled = False
                            Me.cmbOptionType.Items.Clear()
                            Me.cmbOptionType.Enabled = False
                        End If
                    End If
                    mblnDoNotFireAnyEvent = False

                End If
                ' Stored even when the reload was skipped, so selecting the same symbol again does
                ' not reload later.
                mstrOldSymbol = Me.txtSymbol.Text.Trim.ToUpper
            End If


            ' SymbolValueChanged goes out only when events are not held back, ByPassSymChange is
            ' off and the symbol is non-blank.
            If Not mblnDoNotFireAnyEvent Then
                If Not ByPassSymChange AndAlso Not Me.txtSymbol.Text.Trim = "" Then
                    RaiseEvent SymbolValueChanged(sender, e)
                End If
            End If


        Catch ex As Exception
            Logger.WriteLog("Error in ContractSelector.txtSymbol_LostFocus() : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks only for positive ids and a non-blank symbol, instrument and expiry; the strike and
    ''' option type are accepted as they are. A Nothing string argument throws at Trim.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, _
                                ByVal pintMarketId As Integer, _
                                ByVal pstrSymbol As String, _
                                ByVal pstrInstrumentName As String, _
                                ByVal pstrExpiryDate As String, _
                                ByVal pstrStrikePrice As String, _
                                ByVal pstrOptionType As String) As Boolean

        If Not (pintExchangeId > 0 AndAlso pintMarketId > 0) Then
            Return False
        End If
        If pstrSymbol.Trim.Length = 0 OrElse _
           pstrInstrumentName.Trim.Length = 0 OrElse _
           pstrExpiryDate.Trim.Length = 0 Then
            Return False
        End If
        Return True

    End Function


    Private Sub txtSymbol_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedValueChanged

    End Sub
End Class
