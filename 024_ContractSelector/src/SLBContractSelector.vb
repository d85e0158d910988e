' Lets the user pick one contract by instrument name, symbol, expiry date, strike price and option
' type, and turns that choice into a contract object and token through the shared UtilityScript
' helper. SetExchangeMarket loads the instrument names. Picking an instrument, MCF/MNF value or
' roll-over value binds the symbol list to a table in DTEXMKTINSTNMwise, found by a key built from
' the two combo texts. A new symbol loads expiry dates, then strike prices and option types for
' the chosen expiry, and strike or option changes re-resolve the token. mblnDoNotFireAnyEvent
' silences the control's own handlers while lists are refilled, and no token is resolved before
' the Load handler sets mblnLoadingComplete.
Imports Constants.General
Imports Infrastructure
''' <summary>
''' This UserControl is used to select the SLB contract.
''' </summary>
''' <remarks></remarks>
Public Partial Class SLBContractSelector : Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Builds only the designer-defined child controls; the MCF/MNF and roll-over lists are filled
    ''' later, by the Load handler or by InitializeComponentCustom.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the MCF/MNF and roll-over lists before mblnLoadingComplete is set, so
    ''' PopulateCurrentToken stays a no-op until those lists exist.
    ''' </summary>
    Private Sub ContractSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Puts the forms on the drop down controls
        SetDrpdowns()
        mblnLoadingComplete = True
    End Sub
#Region "Declarations"
    ''' <summary>
    ''' Shared by every instance of the selector; InitializeUtilitiesEMSnScrip swaps both helpers
    ''' for all instances at once.
    ''' </summary>
    Private Shared mobjUtilityEms As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
    ''' <summary>
    ''' Source of instrument names, symbol tables, expiry dates, strike prices, option types and the
    ''' resolved contract.
    ''' </summary>
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
    ''' <summary>
    ''' Pixels of padding that AutoResize leaves to the right of the option-type combo.
    ''' </summary>
    Private mintMargin As Integer = 5
    Private mblnContractSelectorResize As Boolean = False
    ''' <summary>
    ''' Holds the very array last given to StrikePrices, so blanking an entry there also changes the
    ''' caller's array.
    ''' </summary>
    Dim mstrStrikePrices() As String
    Private mblnHideLabels As Boolean
    ''' <summary>
    ''' Exchange and market stay at these defaults until SetExchangeMarket. A market of "-1" makes
    ''' MarketId return -1 and makes CheckParameters refuse to resolve a token.
    ''' </summary>
    Private mstrExchangeId As String = EX_NSE_VALUE
    Private mstrMarketId As String = "-1"
    Private mblnShowSymbol As Boolean = True
    Private mblnShowInstrumentName As Boolean = True
    Private mblnShowStrikePrice As Boolean = True
    Private mblnShowExpiryDate As Boolean = True
    Private mblnShowOptionType As Boolean = True
    Private mblnShowMCF_MNF_RollOver As Boolean = False

    Dim mstrInstrumentNames() As String
    ''' <summary>
    ''' Last symbol whose expiry dates were loaded; txtSymbol_LostFocus compares it trimmed and
    ''' upper-cased to skip reloading for the same symbol.
    ''' </summary>
    Private mstrOldSymbol As String = ""
    ''' <summary>
    ''' Id of the resolved contract, or 0 when the inputs are incomplete or no contract is found.
    ''' </summary>
    Private mintToken As Integer
    Private mobjCurrentContract As Utilities.ContractBase
    Private mblnLoadingComplete As Boolean
    Private mblnSelectFirstExpiryDate As Boolean
    ''' <summary>
    ''' When False, an expiry change on an OPT instrument does nothing: strike prices and option
    ''' types are not refilled and no event is raised.
    ''' </summary>
    Private mblnChangeControlsOnLostFocus As Boolean = True
    ''' <summary>
    ''' Re-entrancy guard. While True, the expiry, strike-price and option-type handlers neither
    ''' refill lists nor raise events.
    ''' </summary>
    Private mblnDoNotFireAnyEvent As Boolean
    Private mblnCallFromSetControl As Boolean
    ''' <summary>
    ''' When True, SetOptionTypes puts a blank first entry in the option-type list and SetValues
    ''' passes True to FillOptionTypesBasedOnExchange.
    ''' </summary>
    Private mblnCallFromTradingRightsControl As Boolean
    Private mblnshowCBOSP As Boolean = False
    ''' <summary>
    ''' Passed as the last flag to the expiry, strike, option-type and contract lookups. For expiry
    ''' dates and strike prices it is passed only for particular exchange and market pairs.
    ''' </summary>
    Public Property ShowNameInSymbol As Boolean
    ''' <summary>
    ''' Only stored and returned by MCFMNF and RollOver; the symbol-table key is built from the
    ''' cboMCFMNF and cboRollOver texts instead.
    ''' </summary>
    Private mstrMCFMNF As String = ""
    Private mstrRollOver As String = ""
#End Region

#Region "Events"

    ''' <summary>
    ''' These events pass the child control that changed as sender, not this selector; for example,
    ''' SymbolValueChanged sends txtSymbol.
    ''' </summary>
    Public Delegate Sub InstNameValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub SymValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub StrkPrcValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OptTypeValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event InstrumentNameValueChanged As InstNameValueChanged

    Public Event SymbolValueChanged As SymValueChanged

    ''' <summary>
    ''' Raised only when the instrument does not start with "OPT"; OPT instruments refill strike
    ''' prices and option types instead.
    ''' </summary>
    Public Event ExpiryDateValueChanged As ExpDateValueChanged

    Public Event StrikePriceValueChanged As StrkPrcValueChanged

    Public Event OptionTypeValueChanged As OptTypeValueChanged

#End Region

    ''' <summary>
    ''' Pass-through to the symbol box's Choices list.
    ''' </summary>
    Public Property ContractSymbol() As String()
        Get
            Return txtSymbol.Choices
        End Get
        Set(ByVal Value As String())
            txtSymbol.Choices = Value
        End Set
    End Property

    Public Property MCFMNF() As String
        Get
            Return mstrMCFMNF
        End Get
        Set(ByVal Value As String)
            mstrMCFMNF = Value
        End Set
    End Property

    Public Property RollOver() As String
        Get
            Return mstrRollOver
        End Get
        Set(ByVal Value As String)
            mstrRollOver = Value
        End Set
    End Property

    Public Property IsBlankExpiryAllow() As Boolean
        Get
            Return ctlExpiryDate.IsBlankExpiryAllow
        End Get
        Set(ByVal Value As Boolean)
            ctlExpiryDate.IsBlankExpiryAllow = Value
        End Set
    End Property

    Public Property ContractSelectorResize() As Boolean
        Get
            Return mblnContractSelectorResize
        End Get
        Set(ByVal Value As Boolean)
            mblnContractSelectorResize = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the first problem as a message, or "" when the selection is acceptable. Example:
    ''' with instrument "FUTSTK", option type "CE" and an exchange outside the NMCE/MCX/DGCX set, it
    ''' returns "Invalid Contract"; with option type "XX" it returns "".
    ''' </summary>
    Public Function IsValidContract() As String
        If cmbInstrumentName.SelectedIndex >= 0 Then
            If txtSymbol.Text.Trim.Length <= 0 Then
                Return "Please enter Symbol"
            End If
            If ctlExpiryDate.ExpiryDate.Trim.Length = 0 Then Return "Please select expiry date"
            ' A Nothing exchange or the NMCE, MCX or DGCX exchange falls into the empty Then
            ' branch and skips every option-type check.
            If CStr(mstrExchangeId) Is Nothing OrElse _
            mstrExchangeId = EX_NMCE_VALUE OrElse _
            mstrExchangeId = EX_MCX_VALUE OrElse _
            mstrExchangeId = EX_DGCX_VALUE Then
            Else
                If cmbOptionType.SelectedItem Is Nothing Then Return "Please select option"
                ' Instruments starting with "FUT" accept only "XX" or a blank option type.
                If cmbInstrumentName.SelectedItem.StartsWith("FUT") Then
                    If cmbOptionType.SelectedItem <> "XX" And cmbOptionType.SelectedItem <> "" Then
                        Return "Invalid Contract"
                    End If
                End If
            End If
        Else
            ' With no instrument selected, a chosen expiry date, or an option type on exchanges
            ' that check it, counts as an error.
            If ctlExpiryDate.ExpiryDate.Trim.Length <> 0 Then Return "Please select instrument"
            If CStr(mstrExchangeId) Is Nothing OrElse _
            mstrExchangeId = EX_NMCE_VALUE OrElse _
            mstrExchangeId = EX_MCX_VALUE OrElse _
            mstrExchangeId = EX_DGCX_VALUE Then
            Else
                If cmbOptionType.SelectedIndex >= 0 Then Return "Please select instrument"
            End If
        End If
        Return ""
    End Function

#Region "Properties"
    Public WriteOnly Property CallFromSetControl() As Boolean
        Set(ByVal Value As Boolean)
            mblnCallFromSetControl = Value
        End Set
    End Property

    Public WriteOnly Property CallFromTradingRightsControl() As Boolean
        Set(ByVal Value As Boolean)
            mblnCallFromTradingRightsControl = Value
        End Set
    End Property

    Public WriteOnly Property ShowCboSP() As Boolean
        Set(ByVal Value As Boolean)
            mblnshowCBOSP = Value
        End Set
    End Property

    Public WriteOnly Property DoNotFireAnyEvents() As Boolean
        Set(ByVal value As Boolean)
            mblnDoNotFireAnyEvent = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same object as CurrentContract; it is replaced whenever PopulateCurrentToken
    ''' finds a contract.
    ''' </summary>
    Public ReadOnly Property ContractDetail() As Utilities.ContractBase
        Get
            Return mobjCurrentContract
        End Get
    End Property

    ''' <summary>
    ''' The setter records the value as the old symbol, so a later lost focus with the same text
    ''' loads no expiry dates unless none are loaded yet.
    ''' </summary>
    Public Property Symbol() As String
        Get
            Return txtSymbol.Text
        End Get
        Set(ByVal Value As String)
            txtSymbol.Text = Value

            mstrOldSymbol = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter reloads the expiry list for the current symbol and instrument first, so the value
    ''' is applied to a fresh list.
    ''' </summary>
    Public Property ExpiryDate() As String
        Get
            Return ctlExpiryDate.ExpiryDate
        End Get
        Set(ByVal Value As String)
            SetExpiryDates()
            ctlExpiryDate.ExpiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' The guard flag is set around the assignment so the expiry-change handler neither refills
    ''' strike prices and option types nor raises an event.
    ''' </summary>
    Public Property ExpiryDates() As String()
        Get
            Return ctlExpiryDate.ExpiryDates
        End Get
        Set(ByVal Value As String())
            mblnDoNotFireAnyEvent = True
            ctlExpiryDate.ExpiryDates = Value
            mblnDoNotFireAnyEvent = False
        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return cmbOptionType.Text
        End Get
        Set(ByVal Value As String)
            cmbOptionType.Text = Value
        End Set
    End Property

    Public Property StrikePrices() As String()
        Get
            Return mstrStrikePrices
        End Get
        Set(ByVal Value() As String)
            ' Entries must be blank or numeric, because Trim < 0 converts the text to a number.
            ' Blank or negative entries become "", and Nothing entries are skipped. Example: {"",
            ' "-5", "100"} gives items "", "", "100".
            Dim intCount As Integer
            mstrStrikePrices = Value
            cboStrikePrices.Items.Clear()
            If Not Value Is Nothing Then
                cboStrikePrices.Enabled = True
                ' Keeps cboStrikePrices_SelectedValueChanged quiet while the items are added one
                ' by one.
                mblnAddingValues = True
                For intCount = 0 To Value.Length - 1
                    If Not Value(intCount) Is Nothing Then
                        If (Value(intCount).Trim.Length = 0 OrElse Value(intCount).Trim < 0) Then
                            mstrStrikePrices(intCount) = ""
                            Value(intCount) = ""
                        End If
                        cboStrikePrices.Items.Add(Value(intCount))
                    End If
                Next
                mblnAddingValues = False
            Else
                ' A Nothing array leaves the combo empty and disabled.
                cboStrikePrices.Enabled = False
                cboStrikePrices.Select()
            End If

            'setting the first value selected only if there is something in the strike price
            If cboStrikePrices.Items.Count = 0 Then
                ' An empty list stays disabled. Otherwise index 0 is selected after
                ' mblnAddingValues is cleared, so the change handler runs once, raising
                ' StrikePriceValueChanged and re-resolving the token unless events are suppressed.
                cboStrikePrices.Enabled = False
            Else
                cboStrikePrices.Enabled = True
                cboStrikePrices.SelectedIndex() = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Must be called before the instrument list is filled. InitializeComponentCustom clears the
    ''' current contract, reloads instrument names for the pair and selects the first one.
    ''' </summary>
    Public Sub SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        'Sets the exchangeId and marketId
        mstrExchangeId = pstrExchangeId
        mstrMarketId = pstrMarketId
        InitializeComponentCustom()
    End Sub

    ''' <summary>
    ''' A blank market is written back as "-1" and then parsed, so the result is -1. Non-numeric
    ''' text makes Int32.Parse throw a FormatException.
    ''' </summary>
    Public ReadOnly Property MarketId() As Integer
        Get
            If mstrMarketId Is Nothing OrElse mstrMarketId.Trim.Length = 0 Then
                mstrMarketId = -1
            End If
            Return Int32.Parse(mstrMarketId)
        End Get
    End Property

    ''' <summary>
    ''' Works like MarketId: a blank exchange becomes "-1", which parses to -1.
    ''' </summary>
    Public ReadOnly Property ExchangeId() As Integer
        Get
            If mstrExchangeId Is Nothing OrElse mstrExchangeId.Trim.Length = 0 Then
                mstrExchangeId = -1
            End If
            Return Int32.Parse(mstrExchangeId)
        End Get
    End Property

    ''' <summary>
    ''' A String view of a Boolean field. Reading gives "True" or "False", and setting converts text
    ''' such as "True" or "False"; other text throws an InvalidCastException.
    ''' </summary>
    Public Property ChangeStrikeNOptionOnExpiryDate() As String
        Get
            Return mblnChangeControlsOnLostFocus
        End Get
        Set(ByVal value As String)
            mblnChangeControlsOnLostFocus = value
        End Set
    End Property
    Public Property CurrentToken() As Integer
        'gets the token for the selected contract.
        Get
            Return mintToken
        End Get
        Set(ByVal Value As Integer)
            mintToken = Value
        End Set
    End Property


    Public ReadOnly Property CurrentContract() As Utilities.ContractBase
        'gets the contract selected
        Get
            Return mobjCurrentContract
        End Get
    End Property


    ''' <summary>
    ''' Mirrored into the expiry control, which then uses it the next time its list is replaced.
    ''' </summary>
    Public Property SelectFirstExpiryDate() As Boolean
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectFirstExpiryDate = Value
            ctlExpiryDate.SelectFirstExpiryDate = Value
        End Set
    End Property

    Private mblnShowMultipleStrikePrice As Boolean

    ''' <summary>
    ''' Shows or hides the strike-price combo directly when set.
    ''' </summary>
    Public Property ShowMultipleStrikePrice() As Boolean
        Get
            Return mblnShowMultipleStrikePrice
        End Get
        Set(ByVal value As Boolean)
            mblnShowMultipleStrikePrice = value
            cboStrikePrices.Visible = mblnShowMultipleStrikePrice
        End Set
    End Property

    Public Property ShowSymbol() As Boolean
        Get
            Return mblnShowSymbol
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSymbol = Value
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
    ''' Scans every item. If none equals the value the selection is left as it was, and if several
    ''' match, the last one wins.
    ''' </summary>
    Public WriteOnly Property SetOptionType() As String
        'used to set the option type
        Set(ByVal Value As String)
            Dim intLoopCount As Integer
            With cmbOptionType
                For intLoopCount = 0 To .Items.Count - 1
                    If .Items.Item(intLoopCount) = Value Then
                        .SelectedIndex = intLoopCount
                    End If
                Next
            End With
        End Set
    End Property

    Private mblnBoldLabels As Boolean
    ''' <summary>
    ''' The stored flag is what SetFontToLables writes into each label's SkipFontOverride.
    ''' </summary>
    Public Property MakeLablesBold() As Boolean
        Get
            Return mblnBoldLabels
        End Get
        Set(ByVal Value As Boolean)
            mblnBoldLabels = Value
            Dim intFontStyle As Integer
            If mblnBoldLabels Then
                intFontStyle = FontStyle.Regular Or FontStyle.Bold
            Else
                intFontStyle = FontStyle.Regular
            End If

        End Set
    End Property

    ''' <summary>
    ''' Walks child controls recursively, matching exact types only, so subclasses of cmpLabel or
    ''' cmpPanel are not matched and only cmpPanel containers are entered.
    ''' </summary>
    Private Sub SetFontToLables(ByRef pobjControl As Control, _
    ByVal pobjFont As Font)
        Dim objControl As Control
        For Each objControl In pobjControl.Controls
            If objControl.GetType Is GetType(GUI.cmpLabel) Then
                CType(objControl, GUI.cmpLabel).SkipFontOverride = mblnBoldLabels
                objControl.Font = pobjFont
            ElseIf objControl.GetType Is GetType(GUI.cmpPanel) Then
                SetFontToLables(objControl, pobjFont)
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Selecting index 0 raises txtSymbol.SelectedIndexChanged, which runs txtSymbol_LostFocus and
    ''' may reload expiry dates for that symbol.
    ''' </summary>
    Public Sub SetFocusToSymbol()
        txtSymbol.SelectAll()
        txtSymbol.Focus()
        If txtSymbol.Items.Count > 0 Then
            txtSymbol.SelectedIndex = 0
        End If

    End Sub

    Public Sub SetFocusToExpiryDate()
        ctlExpiryDate.Focus()
    End Sub

    'This function fills the Option Type based on the selected Exchange.
    Private Sub SetValues()
        ' Both calls differ only in the fourth argument, which follows
        ' mblnCallFromTradingRightsControl, the same flag that adds a blank option type in
        ' SetOptionTypes.
        If mblnCallFromTradingRightsControl Then
            mobjUtilityEms.FillOptionTypesBasedOnExchange(cmbOptionType, mstrExchangeId, cmbInstrumentName.Text, True, True)
        Else
            mobjUtilityEms.FillOptionTypesBasedOnExchange(cmbOptionType, mstrExchangeId, cmbInstrumentName.Text, False, True)
        End If
    End Sub

    ''' <summary>
    ''' True only while the StrikePrices setter is adding items.
    ''' </summary>
    Private mblnAddingValues As Boolean

    ''' <summary>
    ''' Selecting an item raises cmbInstrumentName_SelectedValueChanged, which rebinds the symbol
    ''' list.
    ''' </summary>
    Public Sub SelectFirstInstrumentName()
        If cmbInstrumentName.Items.Count > 0 Then
            cmbInstrumentName.SelectedIndex = 0
        End If

    End Sub
    Public Property InstrumentName() As String
        Get
            Return cmbInstrumentName.Text
        End Get
        Set(ByVal Value As String)
            Dim intLoopCount As Integer

            ' Clearing first means a value that matches no item leaves nothing selected; the match
            ' compares the trimmed value with each item as it stands.
            cmbInstrumentName.SelectedIndex = -1
            If Value.Trim.Length > 0 Then
                For intLoopCount = 0 To cmbInstrumentName.Items.Count - 1
                    If cmbInstrumentName.Items.Item(intLoopCount) = Value.ToString.Trim Then
                        cmbInstrumentName.SelectedIndex = intLoopCount
                        Exit For
                    End If
                Next
                If Value Is Nothing Then
                Else
                    ' Refills option types for whatever instrument text is current, even when no
                    ' item matched.
                    SetValues()
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Shared, so the replacement helpers take effect for every existing and future selector.
    ''' </summary>
    Public Shared Sub InitializeUtilitiesEMSnScrip(ByVal pobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS, _
                                                   ByVal pobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript)
        mobjUtilityEms = pobjUtilityEMS
        mobjUtilityScip = pobjUtilityScip
    End Sub
    Private Sub InitializeComponentCustom()
        Try
            RemoveHandler txtSymbol.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
            AddHandler txtSymbol.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
            If cboMCFMNF.Items.Count = 0 OrElse cboRollOver.Items.Count = 0 Then
                SetDrpdowns()
            End If
            cboMCFMNF.SelectedIndex = 0
            cboRollOver.SelectedIndex = 0

            mobjCurrentContract = Nothing


            If (mstrExchangeId.Trim.Length > 0 AndAlso mstrMarketId.Trim.Length > 0) Then
                cmbInstrumentName.Items.Clear()
                cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNames(mstrExchangeId, mstrMarketId, 0))
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in SLBContractSelector.InitializeComponentCustom() : " + ex.Message)
        End Try
        If (cmbInstrumentName.Items.Count > 0) Then
            cmbInstrumentName.SelectedIndex = 0
        End If


    End Sub

    ''' <summary>
    ''' The instrument text is not part of the lookup key. Both combo texts give "MCFMNF-ROLLOVER"
    ''' upper-cased; for example "abc" with "With RollOver" gives "ABC-WITH ROLLOVER". One filled
    ''' text gives that text alone, and neither gives the ZALVITRO and SLB values joined by "|".
    ''' </summary>
    Private Sub cmbInstrumentName_SelectedValueChanged(ByVal sender As System.Object, _
                                                       ByVal e As System.EventArgs) _
                                                       Handles cmbInstrumentName.SelectedValueChanged

        DoubleBuffered = True
        ' Helps in avoiding the blink that occurs when new values are added.
        '********************Changes for ML Exchange************************
        txtSymbol.DisplayMember = "Symbol"
        ' The four branches cover every pairing of blank and non-blank text, so this 0 is always
        ' overwritten.
        Dim intSymbols As Integer = 0

        If cboMCFMNF.Text <> "" AndAlso cboRollOver.Text <> "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboMCFMNF.Text.ToUpper + "-" + cboRollOver.Text.ToUpper)
        ElseIf cboMCFMNF.Text <> "" AndAlso cboRollOver.Text = "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboMCFMNF.Text.ToUpper)
        ElseIf cboMCFMNF.Text = "" AndAlso cboRollOver.Text <> "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboRollOver.Text.ToUpper)
        ElseIf cboMCFMNF.Text = "" AndAlso cboRollOver.Text = "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_ZALVITRO_VALUE + "|" + MKT_SLB_VALUE + "|")
        End If
        ' Tables.IndexOf returns -1 when no table has that name, and the symbol list then keeps
        ' its previous binding.
        If intSymbols >= 0 Then
            ' Binding both lists to the same table through the form's binding context keeps their
            ' positions in step, so cboLongName follows the selected symbol.
            txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbols)
            cboLongName.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbols)
            If txtSymbol.Items.Count > 0 Then
                ' Selecting the first row raises txtSymbol.SelectedIndexChanged, which loads
                ' expiry dates, strike prices and option types for that symbol.
                txtSymbol.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub txtSymbol_TextChanged(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles txtSymbol.TextChanged

        ' Raised on every text change, including typing, and not held back by
        ' mblnDoNotFireAnyEvent.
        RaiseEvent SymbolValueChanged(sender, e)
    End Sub


    ''' <summary>
    ''' Does nothing while the guard flag is set, for example while txtSymbol_LostFocus replaces the
    ''' expiry list.
    ''' </summary>
    Private Sub ctlExpiryDate_ExpiryDateValueChanged(ByVal sender As Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles ctlExpiryDate.ExpiryDateValueChanged
        If mblnDoNotFireAnyEvent = False Then
            If cmbInstrumentName.Text.Trim.ToUpper.StartsWith("OPT") Then
                If mblnChangeControlsOnLostFocus = True Then
                    SetStrikePrices()
                    SetOptionTypes()
                Else
                    Exit Sub
                End If
            Else
                RaiseEvent ExpiryDateValueChanged(sender, e)
            End If
        End If
    End Sub

    Private Sub cboStrikePrices_SelectedValueChanged(ByVal sender As System.Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles cboStrikePrices.SelectedValueChanged

        ' Both flags must be clear: mblnDoNotFireAnyEvent for outside refills, mblnAddingValues
        ' for the StrikePrices setter's loop.
        If mblnDoNotFireAnyEvent = False Then
            If mblnAddingValues = False Then
                RaiseEvent StrikePriceValueChanged(sender, e)
                PopulateCurrentToken()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub txtStrikePrice_TextChanged(ByVal sender As Object, _
                                           ByVal e As System.EventArgs)
        If mblnDoNotFireAnyEvent = False Then
            RaiseEvent StrikePriceValueChanged(sender, e)
        End If
    End Sub

    Private Sub cmbOptionType_SelectedValueChanged(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
                                                   Handles cmbOptionType.SelectedValueChanged

        ' The event is raised before the token is re-resolved, so handlers of this event still see
        ' the previous CurrentToken.
        If mblnDoNotFireAnyEvent = False Then
            RaiseEvent OptionTypeValueChanged(sender, e)
            PopulateCurrentToken()
        End If
    End Sub
    ''' <summary>
    ''' Example: option combo Left 300 and Width 80 with the 5-pixel margin give a width of 385.
    ''' </summary>
    Public Sub AutoResize()
        'Resizes the control so that it adjusts according to the components in it
        Me.Width = cmbOptionType.Left + cmbOptionType.Width + mintMargin
    End Sub


    Private Sub Fill_MCFMNF()

        ' Clearing first keeps repeated SetDrpdowns calls from duplicating entries.
        cboMCFMNF.Items.Clear()
        ' The MCF/MNF list always comes from the ZALVITRO SLB data, whatever exchange this selector was
        ' given.
        cboMCFMNF.Items.AddRange(mobjUtilityScip.GetDistinctSLB_MCF_MNF(EX_ZALVITRO_VALUE, MKT_SLB_VALUE, False))

    End Sub

    Private Sub Fill_RollOver()

        ' New String(1) has upper bound 1, so two entries. Upper-cased, these texts become the
        ' roll-over part of the symbol-table key.
        Dim strArray As String() = New String(1) {"With RollOver", "Without RollOver"}
        cboRollOver.Items.Clear()
        cboRollOver.Items.AddRange(strArray)

    End Sub

    ''' <summary>
    ''' Items.AddRange does not change the selection, so filling the lists raises no
    ''' SelectedIndexChanged; InitializeComponentCustom selects index 0 in each.
    ''' </summary>
    Public Sub SetDrpdowns()
        'Puts the forms on the drop down controls

        Fill_MCFMNF()

        Fill_RollOver()

    End Sub

    ''' <summary>
    ''' Needs a symbol and an expiry date; otherwise it leaves the strike list untouched. The expiry
    ''' text is converted to the long form the lookups use.
    ''' </summary>
    Public Sub SetStrikePrices()
        If txtSymbol.Text.Trim.Length > 0 AndAlso ctlExpiryDate.ExpiryDate.Length > 0 Then
            Dim lngExpiryDate As Long
            lngExpiryDate = mobjUtilityScip.GetLongExpiryDateForScript(mstrExchangeId, ctlExpiryDate.ExpiryDate, mstrMarketId)

            ' retrieves Strike Prices for the selected Expiry Date
            If ShowNameInSymbol AndAlso mstrExchangeId = EX_ZALVITRO_VALUE AndAlso _
                    mstrMarketId = MKT_DERIVATIVE_VALUE Then
                ' The name flag applies only to the ZALVITRO derivative market here, whereas
                ' expiry lookups also apply it to the SLB market.
                StrikePrices = mobjUtilityScip.GetStrikePrices(mstrExchangeId, txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpiryDate, mstrMarketId, True)
            Else
                StrikePrices = mobjUtilityScip.GetStrikePrices(mstrExchangeId, txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpiryDate, mstrMarketId, False)
            End If


            ' The setter has already selected index 0; with at least two prices this moves to
            ' index 1, so from {"", "100", "200"} the value "100" is chosen and the change handler
            ' runs again.
            If StrikePrices IsNot Nothing AndAlso StrikePrices.Length > 1 Then
                cboStrikePrices.Enabled = True
                cboStrikePrices.SelectedIndex = 1
            Else
                cboStrikePrices.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike SetStrikePrices, this passes ShowNameInSymbol to the lookup without checking exchange
    ''' or market.
    ''' </summary>
    Private Sub SetOptionTypes()
        If txtSymbol.Text.Trim.Length > 0 AndAlso ctlExpiryDate.ExpiryDate.Length > 0 Then
            Dim lngExpiryDate As Long
            lngExpiryDate = mobjUtilityScip.GetLongExpiryDateForScript(mstrExchangeId, ctlExpiryDate.ExpiryDate, mstrMarketId)

            ' get Option Types for the selected Expiry Date
            Dim strOptionTypes() As String = mobjUtilityScip.GetOptionTypes(mstrExchangeId, _
                    txtSymbol.Text.Trim(), cmbInstrumentName.Text.ToUpper(), lngExpiryDate, mstrMarketId, ShowNameInSymbol)

            cmbOptionType.Items.Clear()
            ' Clearing the text too keeps an old option type from staying visible when the new
            ' list is empty.
            cmbOptionType.Text = ""
            ' add a blank, incase we are returning all the contracts.
            If mblnCallFromTradingRightsControl Then
                cmbOptionType.Items.Add("")
            End If
            cmbOptionType.Items.AddRange(strOptionTypes)

            ' More than one type enables the combo and selects the first, which is the blank entry
            ' in trading-rights mode. A single blank type disables it, a single non-blank type is
            ' selected, and an empty array leaves the enabled state unchanged.
            If strOptionTypes.Length > 1 Then
                cmbOptionType.Enabled = True
                cmbOptionType.SelectedIndex = 0
            ElseIf (strOptionTypes.Length = 1 AndAlso strOptionTypes(0) = "") Then
                cmbOptionType.Enabled = False
            ElseIf (strOptionTypes.Length = 1 AndAlso strOptionTypes(0) <> "") Then
                cmbOptionType.Enabled = True
                cmbOptionType.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs both on selection change and on leaving the box. It reloads when the symbol differs
    ''' from the last one, ignoring case and surrounding spaces, or when no expiry list is loaded.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtSymbol.SelectedIndexChanged, txtSymbol.LostFocus
        Try
            If String.IsNullOrWhiteSpace(txtSymbol.Text.ToUpper) Then
                Exit Sub
            End If
            If mstrOldSymbol.Trim.ToUpper <> txtSymbol.Text.Trim.ToUpper OrElse ctlExpiryDate.ExpiryDates Is Nothing Then
                If mblnDoNotFireAnyEvent = False Then

                    ' Suppressing events while the expiry list is replaced stops the expiry
                    ' handler from refilling strike prices and option types. The Finally clears
                    ' the flag even if the lookup throws, and the lists are then filled once,
                    ' explicitly.
                    mblnDoNotFireAnyEvent = True
                    Try
                        ' Forces the new list to open on its first date, whatever the
                        ' SelectFirstExpiryDate property holds.
                        ctlExpiryDate.SelectFirstExpiryDate = True
                        If ShowNameInSymbol AndAlso mstrExchangeId = EX_ZALVITRO_VALUE AndAlso _
                                (mstrMarketId = MKT_DERIVATIVE_VALUE OrElse mstrMarketId = MKT_SLB_VALUE) Then
                            ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, True)
                        Else
                            ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, False)
                        End If
                    Finally
                        mblnDoNotFireAnyEvent = False
                    End Try
                    SetStrikePrices()
                    SetOptionTypes()
                End If
                ' Recorded even when loading was skipped because the flag was already set, so that
                ' symbol will not be reloaded on the next pass.
                mstrOldSymbol = txtSymbol.Text.Trim.ToUpper
            End If
            If mblnDoNotFireAnyEvent = False Then
            End If
        Catch ex As Exception
            ' Errors are only logged, so a failed lookup leaves the earlier lists in place.
            Logger.WriteLog("Error in ContractSelector.txtSymbol_LostFocus() : " + ex.Message)
        End Try
    End Sub

    ' Populates the current Token. Incase Multiple Contract are obtained NO CONTRACT is returned.
    Public Sub PopulateCurrentToken()
        ' A no-op until the Load handler has run. The string ids are converted to Integer for
        ' CheckParameters, and the sixth GetScript argument is "" rather than the strike-price
        ' text.
        If mblnLoadingComplete Then
            Try

                If CheckParameters(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, ctlExpiryDate.ExpiryDate, cboStrikePrices.Text, cmbOptionType.Text) = True Then

                    mobjCurrentContract = mobjUtilityScip.GetScript(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, mobjUtilityScip.GetLongExpiryDateForScript(mstrExchangeId, ctlExpiryDate.ExpiryDate, mstrMarketId), "", cmbOptionType.Text, ShowNameInSymbol)
                    If Not mobjCurrentContract Is Nothing Then
                        ' The token is the contract's Id; when no contract matches it falls back
                        ' to 0.
                        mintToken = mobjCurrentContract.Id
                    Else
                        mintToken = 0
                    End If
                Else
                    mintToken = 0
                End If
            Catch ex As Exception
                ' After an exception the token keeps its previous value, since neither branch
                ' above was completed.
                Logger.WriteLog("SLBContractSelector: Error in Current Token" & ex.Message)
                Logger.WriteLog("SLBContractSelector: Error in Current Token" & ex.StackTrace)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Strike price and option type are received but not checked. Example: market "-1" becomes -1,
    ''' which is at most 0, so the result is False.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String) As Boolean
        If pintExchangeId <= 0 OrElse pintMarketId <= 0 Then
            Return False
        ElseIf (pstrSymbol.Trim.Length = 0 OrElse pstrInstrumentName.Trim.Length = 0 OrElse _
                pstrExpiryDate.Trim.Length = 0) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Exceptions are swallowed without logging. The guard flag is not set here, so for OPT
    ''' instruments replacing the list can trigger a strike-price and option-type refill through the
    ''' expiry handler.
    ''' </summary>
    Public Sub SetExpiryDates()
        ' fills the expiry dates
        Try
            If ShowNameInSymbol AndAlso mstrExchangeId = EX_ZALVITRO_VALUE AndAlso _
               (mstrMarketId = MKT_DERIVATIVE_VALUE OrElse mstrMarketId = MKT_SLB_VALUE) Then
                ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, True)
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(mstrExchangeId, mstrMarketId, txtSymbol.Text, cmbInstrumentName.Text, False, False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same key rules as the instrument handler and also sets cboLongName's DisplayMember
    ''' before binding.
    ''' </summary>
    Private Sub cboMCFMNF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMCFMNF.SelectedIndexChanged
        DoubleBuffered = True
        ' Helps in avoiding the blink that occurs when new values are added.
        '********************Changes for ML Exchange************************
        txtSymbol.DisplayMember = "Symbol"
        cboLongName.DisplayMember = "Symbol"
        Dim intSymbols As Integer = 0
        If cboMCFMNF.Text <> "" AndAlso cboRollOver.Text <> "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboMCFMNF.Text.ToUpper + "-" + cboRollOver.Text.ToUpper)
        ElseIf cboMCFMNF.Text <> "" AndAlso cboRollOver.Text = "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboMCFMNF.Text.ToUpper)
        ElseIf cboMCFMNF.Text = "" AndAlso cboRollOver.Text <> "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboRollOver.Text.ToUpper)
        ElseIf cboMCFMNF.Text = "" AndAlso cboRollOver.Text = "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_ZALVITRO_VALUE + "|" + MKT_SLB_VALUE + "|")
        End If
        If intSymbols >= 0 Then
            txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbols)
            cboLongName.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbols)
            If txtSymbol.Items.Count > 0 Then
                txtSymbol.SelectedIndex = 0
            End If
        End If
    End Sub

    Public dtLongName As DataTable = Nothing
    Public Property DisplayStrikePrice() As String
        Get
            Return cboStrikePrices.Text
        End Get
        Set(ByVal value As String)
            ' A non-blank value must be numeric, because it is compared with 0; negatives are
            ' shown as "". Both branches below set the same combo text.
            If value.Trim.Length > 0 AndAlso value < 0 Then value = ""
            If cboStrikePrices.Visible Then
                cboStrikePrices.Text = value
            Else
                cboStrikePrices.Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same lookup and binding as the MCF/MNF handler, so changing either combo rebinds the symbols
    ''' and selects the first one.
    ''' </summary>
    Private Sub cboRollOver_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRollOver.SelectedIndexChanged
        DoubleBuffered = True
        ' Helps in avoiding the blink that occurs when new values are added.
        '********************Changes for ML Exchange************************
        txtSymbol.DisplayMember = "Symbol"
        cboLongName.DisplayMember = "Symbol"
        Dim intSymbols As Integer = 0
        If cboMCFMNF.Text <> "" AndAlso cboRollOver.Text <> "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboMCFMNF.Text.ToUpper + "-" + cboRollOver.Text.ToUpper)
        ElseIf cboMCFMNF.Text <> "" AndAlso cboRollOver.Text = "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboMCFMNF.Text.ToUpper)
        ElseIf cboMCFMNF.Text = "" AndAlso cboRollOver.Text <> "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cboRollOver.Text.ToUpper)
        ElseIf cboMCFMNF.Text = "" AndAlso cboRollOver.Text = "" Then
            intSymbols = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_ZALVITRO_VALUE + "|" + MKT_SLB_VALUE + "|")
        End If
        If intSymbols >= 0 Then
            txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbols)
            cboLongName.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSymbols)
            If txtSymbol.Items.Count > 0 Then
                txtSymbol.SelectedIndex = 0
            End If
        End If
    End Sub
End Class
