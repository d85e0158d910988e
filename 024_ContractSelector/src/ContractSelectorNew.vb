' Builds a Windows Forms user control for picking a trading contract one field at a time:
' instrument name, symbol, expiry date, strike price and option type, plus a matching long name.
' The host calls SetExchangeMarket first, which stores the exchange, market and product type and
' reloads the instrument list. Choosing an instrument binds the symbol list to a table from the
' shared UtilityScript cache. Choosing a symbol reloads the expiry dates, and an expiry change
' reloads strikes, option types and long names in that order. The mblnDoNotFireAnyEvent flag is
' shared by the handlers to stop these cascades during bulk loads. PopulateCurrentToken resolves
' the chosen fields to a ContractBase and keeps its Id.
Imports GUI
Imports Utilities.UtilitiesHelper

''' <summary>
''' Exchange, market and product type are kept as strings. They are compared to Constants values as
''' text and converted with CInt at each call into UtilityScript, so a non-numeric id throws at that
''' call.
''' </summary>
Public Class ContractSelectorNew
    Inherits cmpUserControl

#Region " Private Members "
    ''' <summary>
    ''' Holds the same array last given to StrikePrices. Entries that are only whitespace are
    ''' rewritten in place to "", so the caller's array changes too.
    ''' </summary>
    Private mstrStrikePrices() As String
    Private mblnHideLabels As Boolean

    '' Used in sizing the control
    Private mintMargin As Int32 = 5

    '' Indicates the contract selector will compute it's size
    Private mblnContractSelectorResize As Boolean = False

    '' Declare the events to fire on the parent form
    Public Event InstrumentNameValueChanged As InstNameValueChanged
    Public Event SymbolValueChanged As SymValueChanged
    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event StrikePriceValueChanged As StrkPrcValueChanged
    Public Event OptionTypeValueChanged As OptTypeValueChanged

    '' Used in order fill values in controls in different sequence
    Private mblnAddingValues As Boolean
    ''' <summary>
    ''' Backs ShowMultipleStrikePrice. Strike-combo visibility is also changed by StrikePrices and
    ''' ShowHideStrikePriceControl, so whichever of these runs last decides it.
    ''' </summary>
    Private mblnShowMultipleStrikePrice As Boolean
    Private mblnBoldLabels As Boolean

    ''' <summary>
    ''' Stays Nothing until SetExchangeMarket runs. Until then InitializeComponentCustom returns at
    ''' once, and the instrument handler dereferences it.
    ''' </summary>
    Private mstrExchangeId As String
    Private mstrMarketId As String
    Private mstrProductType As String
    Private mblnShowSymbol As Boolean = True
    Private mblnShowInstrumentName As Boolean = True
    Private mblnShowStrikePrice As Boolean = True
    Private mblnShowExpiryDate As Boolean = True
    Private mblnShowOptionType As Boolean = True
    ''' <summary>
    ''' Updated only by the InstrumentNames setter. InitializeComponentCustom fills the combo
    ''' directly, so this array can differ from the items in the combo.
    ''' </summary>
    Private mstrInstrumentNames() As String
    ''' <summary>
    ''' The Symbol setter stores the value as given. The symbol handler stores it trimmed and
    ''' upper-cased.
    ''' </summary>
    Private mstrOldSymbol As String = ""

    ''' <summary>
    ''' Id of the contract resolved by PopulateCurrentToken, or 0 when nothing resolves.
    ''' CurrentToken can also overwrite it without touching mobjCurrentContract.
    ''' </summary>
    Private mintToken As Int32
    ''' <summary>
    ''' Returned by both ContractDetail and CurrentContract.
    ''' </summary>
    Private mobjCurrentContract As Utilities.ContractBase

    ''to manage reload time while
    Private mblnLoadingComplete As Boolean

    ''' <summary>
    ''' Mirrored into ctlExpiryDate by the SelectFirstExpiryDate setter.
    ''' </summary>
    Private mblnSelectFirstExpiryDate As Boolean

    ''flag has been created when user wants to show blank contract
    Private mblnChangeControlsOnLostFocus As Boolean = True
    '. do not fire events, if this is true.
    Private mblnDoNotFireAnyEvent As Boolean
    ''when this flag is true, it means that call is coming from Set control of EMS
    Private mblnCallFromSetControl As Boolean
    ''when this flag is true, it means that call is coming from Add Trading Rights control of QUOTE
    Private mblnCallFromTradingRightsControl As Boolean

    ''setting the strike price combo box from the broadcast message
    Private mblnshowCBOSP As Boolean = False

    ''' <summary>
    ''' Shared by every instance of the control, so replacing either one through
    ''' InitializeUtilitiesEMSnScrip affects all selectors at once. mobjUtilityScip is also Public
    ''' Shared and can be reassigned from outside the class.
    ''' </summary>
    Private Shared mobjUtilityEms As UtilityEMS = UtilityEMS.GetInstance
    Public Shared mobjUtilityScip As UtilityScript = UtilityScript.GetInstance
#End Region

    ''' <summary>
    ''' InitializeComponentCustom returns immediately here because exchange and market are still
    ''' Nothing. Instrument names therefore appear only after SetExchangeMarket.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
        Me.DoubleBuffered = True
    End Sub

    '' To support Symbol like 'EquityCode Name'
    Public Property ShowNameInSymbol() As Boolean

    ''' <summary>
    ''' Returns "" when the fields form an acceptable combination, otherwise the first message that
    ''' applies. For example, with an instrument starting "FUT", symbol "ABC", an expiry chosen, an
    ''' exchange outside the listed ones and option type "CE", the result is "Invalid Contract".
    ''' </summary>
    Public Function IsValidContract() As String
        If (Me.cmbInstrumentName.SelectedIndex >= 0) Then
            If (Me.txtSymbol.Text.Trim.Length <= 0) Then
                Return "Please enter Symbol"
            Else
                If (ctlExpiryDate.ExpiryDate.Trim.Length = 0) Then
                    Return "Please select expiry date"
                Else
                    ' The empty Then branch skips all option-type checks when the exchange is
                    ' Nothing or one of the three listed exchange constants.
                    If mstrExchangeId Is Nothing OrElse mstrExchangeId = Constants.General.EX_NMCE_VALUE OrElse mstrExchangeId = Constants.General.EX_MCX_VALUE OrElse mstrExchangeId = Constants.General.EX_DGCX_VALUE Then
                    Else
                        If (Me.cmbOptionType.SelectedItem Is Nothing) Then
                            ''added in 1.8.1005.0 to prevent NullRefException in case of DGCX
                            Return "Please select option"
                        End If
                        ' SelectedItem is an Object, so StartsWith and the comparisons below are
                        ' late-bound. Futures instruments may only carry option type "XX" or
                        ' blank.
                        If (Me.cmbInstrumentName.SelectedItem.StartsWith("FUT")) Then
                            If (Me.cmbOptionType.SelectedItem <> "XX" And Me.cmbOptionType.SelectedItem <> "") Then
                                Return "Invalid Contract"
                            End If
                        End If

                    End If
                End If
            End If
        Else
            ' With no instrument selected, a chosen expiry is an error. So is a chosen option
            ' type, unless the exchange is one of the listed ones. When every field is blank the
            ' result is "".
            If (ctlExpiryDate.ExpiryDate.Trim.Length <> 0) Then
                Return "Please select instrument"
            Else
                If mstrExchangeId Is Nothing OrElse mstrExchangeId = Constants.General.EX_NMCE_VALUE OrElse mstrExchangeId = Constants.General.EX_MCX_VALUE OrElse mstrExchangeId = Constants.General.EX_DGCX_VALUE Then
                Else
                    If (Me.cmbOptionType.SelectedIndex >= 0) Then
                        Return "Please select instrument"
                    End If
                End If
            End If
        End If
        Return ""
    End Function

    '' When this property is true, the control will compute it's size based
    '' on the current configuration
    Public Property ContractSelectorResize() As Boolean
        Get
            Return mblnContractSelectorResize
        End Get
        Set(ByVal Value As Boolean)
            mblnContractSelectorResize = Value
        End Set
    End Property

    ''for setting control of symbol,instrument type, expirydate and option type
    Public Sub SetStrikePrices()
        ' The expiry text is converted to the long form used by UtilityScript for this exchange
        ' and market. CInt on mstrExchangeId throws if the id is blank or not numeric.
        Dim lngExpiryDate As Long = mobjUtilityScip.GetLongExpiryDateForScript(CInt(Me.mstrExchangeId), Me.ctlExpiryDate.ExpiryDate, mstrMarketId)
        Dim mstrstrikePrice() As String
        ''to handle load time of calculator
        If (ShowNameInSymbol = True AndAlso Me.mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso Me.mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE) Then
            mstrstrikePrice = mobjUtilityScip.GetStrikePrices(CInt(Me.mstrExchangeId), Me.txtSymbol.Text.Trim, Me.cmbInstrumentName.Text.ToUpper, lngExpiryDate, CInt(Me.mstrMarketId), True)
            Me.StrikePrices = mstrstrikePrice
        Else
            mstrstrikePrice = mobjUtilityScip.GetStrikePrices(CInt(Me.mstrExchangeId), Me.txtSymbol.Text.Trim, Me.cmbInstrumentName.Text.ToUpper, lngExpiryDate, CInt(Me.mstrMarketId), False)
            Me.StrikePrices = mstrstrikePrice
        End If

        ' With two or more prices, index 1 is selected, overriding the index 0 chosen by the
        ' StrikePrices setter. For {"1500","1550","1600"} this selects "1550". A single price
        ' leaves the combo disabled. Each selection change raises
        ' cboStrikePrices_SelectedValueChanged unless events are suppressed.
        If (Me.StrikePrices.Length > 1) Then
            Me.cboStrikePrices.Enabled = True
            Me.cboStrikePrices.SelectedIndex = 1
        Else
            Me.cboStrikePrices.Enabled = False
        End If
    End Sub

    '' If this is true, it will load all the strike prices for the symbol and expiry date selected
    '' if false, it will load only the strike price of at the money
    Public Property ShowMultipleStrikePrice() As Boolean
        Get
            Return mblnShowMultipleStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowMultipleStrikePrice = Value
            ' Shows or hides the strike combo at once, in addition to storing the flag.
            Me.cboStrikePrices.Visible = mblnShowMultipleStrikePrice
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
    ''' Must run after the strike prices are set, because the option types are looked up from the
    ''' current symbol, instrument and expiry. The resulting text is then read by the long-name
    ''' lookups.
    ''' </summary>
    Private Sub SetOptionTypes()

        Dim lngExpiryDate As Long = mobjUtilityScip.GetLongExpiryDateForScript(CInt(Me.mstrExchangeId), Me.ctlExpiryDate.ExpiryDate, mstrMarketId)
        Dim dt() As String
        dt = mobjUtilityScip.GetOptionTypes(Me.mstrExchangeId, Me.txtSymbol.Text.Trim, Me.cmbInstrumentName.Text.ToUpper, lngExpiryDate, Me.mstrMarketId, ShowNameInSymbol)

        Me.cmbOptionType.Items.Clear()
        Me.cmbOptionType.Text = ""

        ' In trading-rights mode a blank item is placed first. For dt = {"CE","PE"} the items
        ' become {"","CE","PE"}, and SelectedIndex 0 below then selects the blank item, not "CE".
        If (Me.mblnCallFromTradingRightsControl = True) Then
            ''If commodities give empty option type as extra combo item
            Me.cmbOptionType.Items.Add("")
        End If
        Me.cmbOptionType.Items.AddRange(dt)

        If (dt.Length >= 1) Then

            ' A first entry of "" means the lookup gave no real option types, so the combo is
            ' disabled even when other entries exist.
            If (dt(0) <> "") Then
                Me.cmbOptionType.Enabled = True
                Me.cmbOptionType.SelectedIndex = 0
            Else
                Me.cmbOptionType.Enabled = False

            End If
        Else
            Me.cmbOptionType.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Compares every item with the value. If several items match, the last one wins. If none
    ''' matches, the current selection is left unchanged.
    ''' </summary>
    Public WriteOnly Property SetOptionType() As String
        Set(ByVal value As String)
            ''to set the value of option type control selected
            '' by the set control of EMS
            For i = 0 To Me.cmbOptionType.Items.Count - 1
                If Me.cmbOptionType.Items.Item(i) = value Then
                    Me.cmbOptionType.SelectedIndex = i
                End If
            Next
        End Set
    End Property

    ''Changed from Multiple to Single
    Public Sub SelectFirstInstrumentName()
        ' Changing the selected index raises cmbInstrumentName_SelectedValueChanged, which rebinds
        ' the symbol list.
        If cmbInstrumentName.Items.Count > 0 Then
            cmbInstrumentName.SelectedIndex = 0
        End If
    End Sub

    Public Property SelectFirstExpiryDate() As Boolean
        'code added depending upon requirement of new ticket screen
        ''[New TSE screen-if screen is opened by clicking on a market watch, orderbook
        ''exchange received after opening dialog is not populated]
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal value As Boolean)
            mblnSelectFirstExpiryDate = value
            ' The symbol handler sets ctlExpiryDate.SelectFirstExpiryDate to True directly, so
            ' this getter can report False while the child control has True.
            Me.ctlExpiryDate.SelectFirstExpiryDate = value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing until SetExchangeMarket has finished at least once, because mblnLoadingComplete
    ''' starts False. CheckParameters needs positive ids and a non-blank symbol, instrument and
    ''' expiry. Strike and option type are not checked, and a blank strike reaches GetScript as "-1"
    ''' through ActualStrikePrice.
    ''' </summary>
    Public Sub PopulateCurrentToken()
        'added to capture current token
        If mblnLoadingComplete Then
            Try
                ' When the check fails only the token is reset, and mobjCurrentContract keeps the
                ' contract from the last successful lookup.
                If CheckParameters(CInt(mstrExchangeId), CInt(mstrMarketId), txtSymbol.Text, cmbInstrumentName.Text, ctlExpiryDate.ExpiryDate, cboStrikePrices.Text, cmbOptionType.Text) Then
                    mobjCurrentContract = mobjUtilityScip.GetScript(CInt(mstrExchangeId), CInt(mstrMarketId), txtSymbol.Text, Me.cmbInstrumentName.Text, mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), Me.ctlExpiryDate.ExpiryDate, mstrMarketId), ActualStrikePrice, Me.cmbOptionType.Text, ShowNameInSymbol)
                    ''added on 16.Jan.07 in order to handle cases where the downloaded scrip file doesn't have instrumenttype but middleware creates spread tokens
                    ''in such case mobjCurrentContract would be nothing.
                    ''[this also occurs when one excel has fo and the other edis both]
                    If Not mobjCurrentContract Is Nothing Then
                        mintToken = mobjCurrentContract.Id
                    Else
                        mintToken = 0
                    End If
                Else
                    mintToken = 0
                End If

            Catch ex As Exception
                ' Exceptions are logged, and the token and contract are cleared so no earlier
                ' contract is kept.
                Infrastructure.Logger.WriteLog("ContractSelectorNew: Error in Current Token" & ex.Message)
                Infrastructure.Logger.WriteLog("ContractSelectorNew: Error in Current Token" & ex.StackTrace)
                mintToken = 0
                mobjCurrentContract = Nothing
            End Try
        End If
    End Sub

    Public Property MakeLablesBold() As Boolean
        'for making label bold in case of user control
        Get
            Return mblnBoldLabels
        End Get
        Set(ByVal Value As Boolean)
            mblnBoldLabels = Value

            Dim intStrFontBold As Int32

            If mblnBoldLabels Then
                intStrFontBold = FontStyle.Bold
            Else
                intStrFontBold = FontStyle.Regular
            End If

        End Set
    End Property


    ''To check the call coming from set control
    Public WriteOnly Property CallFromSetControl() As Boolean
        Set(ByVal valCalledSet As Boolean)
            ' Only stored here. No code in this class reads mblnCallFromSetControl.
            mblnCallFromSetControl = valCalledSet
        End Set
    End Property

    Public WriteOnly Property CallFromTradingRightsControl() As Boolean
        ''ADDED ADDITIONAL PARAMETERS ( CALL ON) TO INDICATE THAT THE CALL IS
        '' CALLED FROM ADD TRADING RIGHTS CONTROL

        Set(ByVal CallOn As Boolean)
            ' Read by SetOptionTypes, which adds a leading blank option, and by SetValues, which
            ' passes True to FillOptionTypesBasedOnExchange.
            mblnCallFromTradingRightsControl = CallOn
        End Set
    End Property

    Public WriteOnly Property ShowCboSP() As Boolean
        Set(ByVal value As Boolean)
            mblnshowCBOSP = value
            ' Applies the new flag immediately through ShowHideStrikePriceControl.
            ShowHideStrikePriceControl()


        End Set
    End Property

    Public Property ContractSymbol() As String()
        Get
            Return txtSymbol.Choices
        End Get
        Set(ByVal value As String())
            txtSymbol.Choices = value
        End Set
    End Property


    ''' <summary>
    ''' The change handlers use a local variable also named MCFMNF for GetDistinctLongName, not this
    ''' field. This property only stores and returns what the host assigns.
    ''' </summary>
    Public Property MCFMNF() As String
        Get
            Return mstrMCFMNF
        End Get
        Set(ByVal value As String)
            mstrMCFMNF = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the long-name combo text, while the setter only stores mstrLongName.
    ''' Setting a value and then reading it gives the combo text, not the value that was set.
    ''' </summary>
    Public Property LongName() As String
        Get
            Return Me.cboLongName.Text
        End Get
        Set(ByVal value As String)
            mstrLongName = value
        End Set
    End Property

    Public Property RollOver() As String
        Get
            Return mstrRollOver
        End Get
        Set(ByVal value As String)
            mstrRollOver = value
        End Set
    End Property
    Private mstrMCFMNF As String = ""
    Private mstrRollOver As String = ""
    Private mstrLongName As String = ""
    ''' <summary>
    ''' Public DataTable that is not assigned anywhere in this class.
    ''' </summary>
    Public dtLongName As DataTable = Nothing

    ''' <summary>
    ''' Passes straight through to the expiry child control, which keeps the value.
    ''' </summary>
    Public Property IsBlankExpiryAllow() As Boolean
        Get
            Return Me.ctlExpiryDate.IsBlankExpiryAllow
        End Get
        Set(ByVal value As Boolean)
            Me.ctlExpiryDate.IsBlankExpiryAllow = value
        End Set
    End Property


    ''' <summary>
    ''' When hidden, the combo is also forced Enabled. When shown, its Enabled state is left as it
    ''' was.
    ''' </summary>
    Private Sub ShowHideStrikePriceControl()
        If Not mblnshowCBOSP Then
            Me.cboStrikePrices.Enabled = True
            Me.cboStrikePrices.Visible = False

        Else

            Me.cboStrikePrices.Visible = True
        End If
    End Sub

    Public WriteOnly Property DoNotFireAnyEvents() As Boolean
        Set(ByVal value As Boolean)
            ' Read by the expiry, strike, option-type and symbol handlers. While True they skip
            ' their reloads.
            mblnDoNotFireAnyEvent = value

        End Set
    End Property

    ''' <summary>
    ''' Clearing the selection first raises the instrument handler, which can clear or rebind the
    ''' symbol list before a match is searched. The value must not be Nothing, since Trim is called
    ''' on it. A blank value just leaves nothing selected, and a value with no match leaves the
    ''' index at -1.
    ''' </summary>
    Public Property InstrumentName() As String
        Get
            Return cmbInstrumentName.Text
        End Get
        Set(ByVal Value As String)
            Me.cmbInstrumentName.SelectedIndex = -1
            If Value.Trim.Length > 0 Then
                For i = 0 To Me.cmbInstrumentName.Items.Count - 1
                    If Me.cmbInstrumentName.Items(i) = Value.ToString.Trim Then
                        Me.cmbInstrumentName.SelectedIndex = i
                        Exit For
                    End If
                Next
                If Not Value Is Nothing Then
                    ' Refills the option types from UtilityEMS for the chosen instrument.
                    SetValues()
                End If
            End If
        End Set
    End Property

    Public Sub SetFocusToExpiryDate()
        Me.ctlExpiryDate.Focus()
    End Sub

    ''' <summary>
    ''' The two calls differ only in the fourth argument, True in trading-rights mode.
    ''' </summary>
    Private Sub SetValues()

        If mblnCallFromTradingRightsControl Then
            mobjUtilityEms.FillOptionTypesBasedOnExchange(CType(Me.cmbOptionType, ComboBox), Me.mstrExchangeId, Me.cmbInstrumentName.Text, True, True)
        Else
            mobjUtilityEms.FillOptionTypesBasedOnExchange(CType(Me.cmbOptionType, ComboBox), Me.mstrExchangeId, Me.cmbInstrumentName.Text, False, True)
        End If
    End Sub

    Public Property InstrumentNames() As String()
        Get
            Return mstrInstrumentNames
        End Get
        Set(ByVal Value() As String)
            ' A Nothing value is ignored, so the previous list and combo items stay.
            If Not Value Is Nothing Then
                mstrInstrumentNames = Value
                Me.cmbInstrumentName.Items.Clear()
                Me.cmbInstrumentName.Items.AddRange(mstrInstrumentNames)
            End If
        End Set
    End Property

    Public ReadOnly Property ContractDetail() As Utilities.ContractBase
        Get
            Return mobjCurrentContract
        End Get
    End Property

    ''' <summary>
    ''' The getter writes the trimmed text back into the control before returning it.
    ''' </summary>
    Public Property Symbol() As String
        Get
            ''handled sp case where (Format 1) of Add trading rights doesn't consider error in case of blanks now
            Me.txtSymbol.Text = Me.txtSymbol.Text.Trim()
            Return txtSymbol.Text
        End Get
        Set(ByVal Value As String)
            Me.txtSymbol.Text = Value
            mstrOldSymbol = Value
        End Set
    End Property


    ''' <summary>
    ''' The list is reloaded before the date is assigned, so the new value is applied against the
    ''' list for the current symbol and instrument, not the previous one.
    ''' </summary>
    Public Property ExpiryDate() As String
        ''To improve the performance
        Get
            Return ctlExpiryDate.ExpiryDate
        End Get
        Set(ByVal Value As String)
            '' to disable the controls of contract selector whose values are blank...

            SetExpiryDates()
            Me.ctlExpiryDate.ExpiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the symbol handler, passes the untrimmed symbol text. An empty result disables the
    ''' expiry control.
    ''' </summary>
    Public Sub SetExpiryDates()
        Try
            ''to handle load time of calculator
            If (ShowNameInSymbol = True AndAlso Me.mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (Me.mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse Me.mstrMarketId = Constants.General.MKT_SLB_VALUE)) Then
                Me.ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, True)
            Else
                Me.ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.txtSymbol.Text, Me.cmbInstrumentName.Text, False, False)
            End If

            If Me.ctlExpiryDate.ExpiryDates.Length <= 0 Then
                Me.ctlExpiryDate.Enabled = False
            Else
                Me.ctlExpiryDate.Enabled = True
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("ContractSelectorNew: Error in SetExpiryDates " & ex.Message)
            ' The earlier flag value is restored rather than set to False, so an outer caller that
            ' suppressed events keeps them suppressed.
            Dim blnOldDoNotFire As Boolean = mblnDoNotFireAnyEvent
            mblnDoNotFireAnyEvent = True
            Me.ctlExpiryDate.ExpiryDates = Nothing
            mblnDoNotFireAnyEvent = blnOldDoNotFire
            Me.ctlExpiryDate.Enabled = False
        End Try
    End Sub

    Public Property ExpiryDates() As String()
        Get
            Return ctlExpiryDate.ExpiryDates
        End Get
        Set(ByVal Value() As String)
            ' The flag is reset to False afterwards, not to its earlier value, so this clears any
            ' suppression set by a caller.
            mblnDoNotFireAnyEvent = True
            ctlExpiryDate.ExpiryDates = Value
            mblnDoNotFireAnyEvent = False
        End Set
    End Property


    ''' <summary>
    ''' Blank or "-1" gives "-1". Other text is scaled and returned as a string: for a non-currency
    ''' market "15.5" gives "1550", and for the currency market it is multiplied by
    ''' Constants.General.Currency_Divisor. Non-numeric text throws in CDbl. While the combo is
    ''' hidden nothing is assigned, so the result is Nothing.
    ''' </summary>
    Public ReadOnly Property ActualStrikePrice() As String
        ''if human readable then multiply with 100 else not
        Get
            If Me.cboStrikePrices.Visible Then

                If Me.cboStrikePrices.Text.Trim.Length = 0 OrElse Me.cboStrikePrices.Text = "-1" Then
                    ActualStrikePrice = "-1"
                Else
                    If MarketId = Constants.General.MKT_CURRENCY_VALUE Then
                        ''to set the correct strike price of currency option, divided by 10000
                        ActualStrikePrice = CStr(CDbl(Me.cboStrikePrices.Text) * Constants.General.Currency_Divisor)
                    Else
                        ActualStrikePrice = CStr(CDbl(Me.cboStrikePrices.Text) * 100)
                    End If
                End If
            End If

        End Get

    End Property

    ''sending human readable form strike price for EMS Actvities Monitor Screen
    Public Property DisplayStrikePrice() As String

        Get

            ' Blank text gives "-1", and any other text is returned unscaled. While the combo is
            ' hidden nothing is assigned and the result is Nothing.
            If Me.cboStrikePrices.Visible Then

                If Me.cboStrikePrices.Text.Trim.Length = 0 Then
                    DisplayStrikePrice = "-1"
                Else
                    DisplayStrikePrice = Me.cboStrikePrices.Text
                End If
            End If

        End Get


        Set(ByVal Value As String)

            ' Negative input is blanked, so "-1" becomes "". Non-blank, non-numeric input throws
            ' in CDbl.
            If (Value.Trim.Length > 0 AndAlso CDbl(Value) < 0) Then
                Value = ""
            End If
            ''On MW, Symbol information window, StrikePrice Combo text was not displayed
            ''instead it always shows -1..
            If Me.cboStrikePrices.Visible Then
                Me.cboStrikePrices.Text = Value
            Else
                Me.cboStrikePrices.Text = Value
            End If

        End Set
    End Property

    Public Property OptionType() As String
        Get
            Return cmbOptionType.Text
        End Get
        Set(ByVal Value As String)
            ' Sets the text directly, so the value does not have to be one of the combo items.
            Me.cmbOptionType.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Clears and refills the strike combo from the given array. The array itself is kept, not a
    ''' copy.
    ''' </summary>
    Public Property StrikePrices() As String()
        ''To improve the performance
        Get
            Return mstrStrikePrices
        End Get
        Set(ByVal Value() As String)
            Me.cboStrikePrices.Items.Clear()

            Dim intCount As Int32
            mstrStrikePrices = Value
            If Not Value Is Nothing Then
                Me.cboStrikePrices.Visible = True
                Me.mblnAddingValues = True
                For intCount = 0 To Value.Length - 1

                    ' Nothing entries are skipped, so the combo can hold fewer items than the
                    ' array has entries.
                    If Not Value(intCount) Is Nothing Then
                        If (Value(intCount).Trim().Length = 0) Then


                            mstrStrikePrices(intCount) = ""
                            Value(intCount) = ""
                        End If

                        Me.cboStrikePrices.Items.Add(Value(intCount))
                    End If
                Next

                Me.mblnAddingValues = False
            Else
                Me.cboStrikePrices.Visible = False
                Me.cboStrikePrices.Select()
            End If

            ' An empty result hides the combo. Otherwise the first item is selected, which raises
            ' the strike handler and reloads long names unless events are suppressed.
            If Me.cboStrikePrices.Items.Count = 0 Then
                Me.cboStrikePrices.Visible = False
            Else
                Me.cboStrikePrices.SelectedIndex = 0
            End If

        End Set
    End Property


    ''' <summary>
    ''' A blank product type defaults to "Normal". Other code compares it with "Spread" to pick the
    ''' instrument-name key and the expiry and long-name lookups.
    ''' </summary>
    Public Sub SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String, Optional ByVal pstrProductType As String = "")
        mstrExchangeId = pstrExchangeId
        ''Added due to null exception in case of spread
        mstrMarketId = pstrMarketId

        If pstrProductType = "" Then
            pstrProductType = "Normal"
        End If
        mstrProductType = pstrProductType
        InitializeComponentCustom()
        ''To ensure that race conditions does not occur when 2 threads fight for the combo
        mblnLoadingComplete = False
        ' When a symbol list is already loaded, the existing strike and option lists are kept.
        ' Otherwise both are emptied.
        If Me.txtSymbol.Items.Count > 0 Then
            ''maintain the symbol and instrument name
        Else
            Me.cboStrikePrices.Items.Clear()
            Me.cmbOptionType.Items.Clear()
        End If
        ''Mark loading completed
        mblnLoadingComplete = True
    End Sub

    ''' <summary>
    ''' A Nothing or blank market id is stored back as "-1", so the property returns -1 and later
    ''' string checks see "-1". Other non-numeric text throws FormatException from Integer.Parse.
    ''' </summary>
    Public ReadOnly Property MarketId() As Int32
        Get
            If mstrMarketId Is Nothing OrElse mstrMarketId.Trim.Length = 0 Then
                mstrMarketId = "-1"
            End If
            Return Integer.Parse(mstrMarketId)
        End Get
    End Property

    ''' <summary>
    ''' Same rule as MarketId: blank or Nothing becomes "-1" in the field and -1 is returned.
    ''' </summary>
    Public ReadOnly Property ExchangeId() As Int32
        Get
            If mstrExchangeId Is Nothing OrElse mstrExchangeId.Trim.Length = 0 Then
                mstrExchangeId = "-1"
            End If
            Return Integer.Parse(mstrExchangeId)
        End Get
    End Property

    ''' <summary>
    ''' The property is typed String but backs a Boolean. VB converts "True" or "False", and any
    ''' other string throws InvalidCastException on set.
    ''' </summary>
    Public Property ChangeStrikeNOptionOnExpiryDate() As String
        Get
            Return mblnChangeControlsOnLostFocus
        End Get
        Set(ByVal value As String)
            mblnChangeControlsOnLostFocus = value
        End Set
    End Property

    Public Property CurrentToken() As Int32

        Get
            Return mintToken
        End Get
        Set(ByVal value As Int32)
            mintToken = value
        End Set
    End Property

    Public ReadOnly Property CurrentContract() As Utilities.ContractBase
        Get
            Return mobjCurrentContract
        End Get
    End Property

    Public Property ShowSymbol() As Boolean
        Get
            Return mblnShowSymbol
        End Get
        Set(ByVal Value As Boolean)
            mblnShowSymbol = Value

        End Set
    End Property

    '' time being this method is not used...
    Private Sub SetFontToLables(ByRef pobjControl As Control, ByVal pobjFont As Font)
        For Each objCtrl As Control In pobjControl.Controls
            If objCtrl.GetType() Is GetType(cmpLabel) Then
                DirectCast(objCtrl, cmpLabel).SkipFontOverride = mblnBoldLabels
                objCtrl.Font = pobjFont
            ElseIf objCtrl.GetType() Is GetType(cmpPanel) Then
                SetFontToLables(objCtrl, pobjFont)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex 0 raises SelectedIndexChanged, which runs txtSymbol_LostFocus and
    ''' reloads expiries, strikes, option types and long names for the first symbol.
    ''' </summary>
    Public Sub SetFocusToSymbol()
        Me.txtSymbol.SelectAll()
        Me.txtSymbol.Focus()
        ''To avoid onetime blank selection in cmpcombo by default
        If Me.txtSymbol.Items.Count > 0 Then
            Me.txtSymbol.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Replaces the shared helpers for every instance of the control. Call it before any selector
    ''' loads data, or earlier loads will have used the GetInstance defaults.
    ''' </summary>
    Public Shared Sub InitializeUtilitiesEMSnScrip(ByVal pobjUtilityEMS As UtilityEMS, ByVal pobjUtilityScip As UtilityScript)
        ''Added to on demand initialize data in UtilityEMS (Replacing previous full settings load)
        mobjUtilityEms = pobjUtilityEMS
        mobjUtilityScip = pobjUtilityScip
    End Sub

    Private Sub InitializeComponentCustom()
        Try
            If mstrExchangeId Is Nothing OrElse mstrMarketId Is Nothing Then
                Return
            End If
            ' Set Events 
            AddHandler Me.txtSymbol.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress

            If mstrExchangeId.Trim.Length > 0 AndAlso mstrMarketId.Trim.Length > 0 Then
                Me.cmbInstrumentName.Items.Clear()
                If mstrProductType = "Spread" AndAlso mstrExchangeId = Constants.General.EX_NSE_VALUE Then
                    Me.cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNames(CInt(mstrExchangeId), IIf(mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE, "200", "400")))
                Else
                    Me.cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNames(CInt(mstrExchangeId), CInt(mstrMarketId)))
                End If
            End If

            If Me.cmbInstrumentName.Items.Count > 0 Then
                If mstrMarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                    If Me.cmbInstrumentName.Items.Contains(Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE) Then
                        Me.cmbInstrumentName.Text = Constants.General.INSTRUMENT_TYPE_COMMODITY_FUTURE
                    Else
                        Me.cmbInstrumentName.SelectedIndex = 0
                    End If
                ElseIf mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE Then
                    If Me.cmbInstrumentName.Items.Contains(Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK) Then
                        Me.cmbInstrumentName.Text = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK
                    Else
                        Me.cmbInstrumentName.SelectedIndex = 0
                    End If
                Else
                    Me.cmbInstrumentName.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("ContractSelectorNew: Error in InitializeComponentCustom " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds the symbol list to the cached table for the chosen instrument. Both ids must be
    ''' non-blank, numeric and positive. With product "Normal", exchange "1", market "2" and
    ''' instrument "futstk", the first key is "Normal|1|2|FUTSTK" for the listed exchange and market
    ''' pairs, and "1|2|FUTSTK" otherwise.
    ''' </summary>
    Private Sub cmbInstrumentName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInstrumentName.SelectedValueChanged
        ''avoiding flickering
        MyBase.DoubleBuffered = True
        ''fixed intellisense crash due to wrong market value
        If ((mstrExchangeId.Trim.Length > 0) AndAlso IsNumeric(mstrExchangeId) AndAlso CDbl(mstrExchangeId) > 0 AndAlso (mstrMarketId.Trim.Length > 0) AndAlso IsNumeric(mstrMarketId) AndAlso CDbl(mstrMarketId) > 0) Then
            ' When the cache is Nothing the handler does nothing, and the previous symbol binding
            ' stays in place.
            If Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing Then
                Dim Index As Int32 = 0
                If (mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse mstrMarketId = Constants.General.MKT_COMMODITIES_VALUE OrElse mstrMarketId = Constants.General.MKT_CURRENCY_VALUE)) OrElse (mstrExchangeId = Constants.General.EX_NSE_VALUE AndAlso (mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse mstrMarketId = Constants.General.MKT_CURRENCY_VALUE)) Then
                    'To get the names of instrument in Contract selector based on ProductType-spread/Normal
                    ' get the pointer in datatable
                    Index = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mstrProductType & "|" & mstrExchangeId & "|" & mstrMarketId & "|" & Me.cmbInstrumentName.Text.Trim.ToUpper())
                Else
                    ' get the pointer in datatable
                    Index = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & "|" & mstrMarketId & "|" & Me.cmbInstrumentName.Text.Trim.ToUpper())
                End If

                ' When no table matches, the lookup is retried with the key that has no product
                ' type. If that key is absent too, Index becomes -1 and the
                ' lists below are cleared.
                If Index < 0 Then
                    Index = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & "|" & mstrMarketId & "|" & Me.cmbInstrumentName.Text.Trim.ToUpper())
                End If
                If Index >= 0 Then
                    ' DisplayMember is set before DataSource so that the symbol list shows the
                    ' Symbol column of the bound table.
                    CType(txtSymbol, ListControl).DisplayMember = "Symbol"
                    txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(Index)
                    Me.txtSymbol.Update()

                Else

                    ' With no matching table the symbol list, expiry list and long names are
                    ' cleared. The strike and option-type combos keep their items.
                    txtSymbol.DataSource = Nothing
                    txtSymbol.Text = Nothing
                    Me.ctlExpiryDate.ExpiryDates = Nothing
                    Me.cboLongName.DataSource = Nothing
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Strikes are loaded first, then option types, then long names. GetDistinctLongName reads the
    ''' strike and option text, so both must already be current. The long-name reload is skipped
    ''' when the expiry is blank.
    ''' </summary>
    Private Sub ctlExpiryDate_ExpiryDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlExpiryDate.ExpiryDateValueChanged


        Dim MCFMNF As String = ""
        If Not Me.mblnDoNotFireAnyEvent Then
            Me.SetStrikePrices()
            Me.SetOptionTypes()

            ''Added blank check
            If Me.ctlExpiryDate.ExpiryDate.Trim <> "" Then
                Me.cboLongName.DisplayMember = "Name"
                Me.cboLongName.DataSource = mobjUtilityScip.GetDistinctLongName(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.cmbInstrumentName.Text.Trim, MCFMNF, Me.txtSymbol.Text.Trim, Me.ctlExpiryDate.ExpiryDate, Me.cboStrikePrices.Text.Trim, Me.cmbOptionType.Text.Trim)
                Me.cboLongName.Text = MCFMNF
            End If
        End If

    End Sub

    ''' <summary>
    ''' Can run inside SetStrikePrices, before SetOptionTypes has refreshed the option type. The
    ''' expiry handler therefore reloads the long names again once both are current.
    ''' </summary>
    Private Sub cboStrikePrices_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStrikePrices.SelectedValueChanged
        Dim MCFMNF As String = ""
        If Not Me.mblnDoNotFireAnyEvent Then
            If Me.cboStrikePrices.Text.Trim() <> "" Then
                Me.cboLongName.DisplayMember = "Name"
                Me.cboLongName.DataSource = mobjUtilityScip.GetDistinctLongName(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.cmbInstrumentName.Text.Trim, MCFMNF, Me.txtSymbol.Text.Trim, Me.ctlExpiryDate.ExpiryDate, Me.cboStrikePrices.Text.Trim, Me.cmbOptionType.Text.Trim)
                Me.cboLongName.Text = MCFMNF
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same long-name reload as the strike handler, keyed on the current strike and option text. It
    ''' is skipped for a blank option type.
    ''' </summary>
    Private Sub cmbOptionType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOptionType.SelectedValueChanged
        Dim MCFMNF As String = ""
        If Not Me.mblnDoNotFireAnyEvent Then
            If Me.cmbOptionType.Text.Trim() <> "" Then

                Me.cboLongName.DisplayMember = "Name"
                Me.cboLongName.DataSource = mobjUtilityScip.GetDistinctLongName(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.cmbInstrumentName.Text.Trim, MCFMNF, Me.txtSymbol.Text.Trim, Me.ctlExpiryDate.ExpiryDate, Me.cboStrikePrices.Text.Trim, Me.cmbOptionType.Text.Trim)
                Me.cboLongName.Text = MCFMNF
            End If

        End If
    End Sub

    ''' <summary>
    ''' Despite its name, runs on the symbol's SelectedIndexChanged. A blank symbol returns at once,
    ''' and so does a call made while events are already suppressed.
    ''' </summary>
    Public Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        ''Long name should now be selected

        Dim MCFMNF As String = ""
        Try
            If (String.IsNullOrWhiteSpace(txtSymbol.Text.ToUpper)) Then
                Return
            End If
            If Not Me.mblnDoNotFireAnyEvent Then

                ' Events stay suppressed while the expiry list is reloaded, so the expiry handler
                ' does not run its own refresh. Strikes and options are then refreshed once,
                ' below, after the flag is cleared. An exception before the flag is cleared is
                ' caught at the end of this method, where the flag is cleared.
                Me.mblnDoNotFireAnyEvent = True

                ' Makes the reloaded expiry list select its first date rather than keep a blank
                ' selection.
                Me.ctlExpiryDate.SelectFirstExpiryDate = True
                ' For the market matching MKT_EGR_VALUE, expiry dates, strikes and option types
                ' are not reloaded. Only the flag is cleared and long names are refreshed.
                If Me.mstrMarketId <> Constants.General.MKT_EGR_VALUE Then
                    If Me.ShowNameInSymbol = True AndAlso (Me.mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso (Me.mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse Me.mstrMarketId = Constants.General.MKT_SLB_VALUE)) Then
                        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.txtSymbol.Text.Trim, Me.cmbInstrumentName.Text.Trim, False, True)

                    ElseIf (mstrProductType = "Spread" AndAlso mstrExchangeId = Constants.General.EX_NSE_VALUE AndAlso (mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse mstrMarketId = Constants.General.MKT_CURRENCY_VALUE)) Then
                        ' For spread products on this exchange, the market argument is replaced by
                        ' "200" or "400", the same mapping used when fetching instrument names.
                        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(Me.mstrExchangeId), IIf(mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE, "200", "400"), Me.txtSymbol.Text.Trim, Me.cmbInstrumentName.Text.Trim, False, False)

                    Else
                        Me.ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.txtSymbol.Text.Trim, Me.cmbInstrumentName.Text.Trim, False, False)
                    End If

                    Me.mblnDoNotFireAnyEvent = False

                    ' Runs after the flag is cleared, so the selection changes made here fire the
                    ' strike and option handlers.
                    Me.SetStrikePrices()
                    Me.SetOptionTypes()
                Else
                    Me.mblnDoNotFireAnyEvent = False
                End If

                Me.mstrOldSymbol = Me.txtSymbol.Text.Trim.ToUpper()

                Me.cboLongName.DisplayMember = "Name"


                ' Long names are loaded even when the expiry lists were skipped, using whatever
                ' expiry, strike and option text the controls hold at that moment.
                If (mstrProductType = "Spread" AndAlso mstrExchangeId = Constants.General.EX_NSE_VALUE AndAlso (mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE OrElse mstrMarketId = Constants.General.MKT_CURRENCY_VALUE)) Then
                    Me.cboLongName.DataSource = mobjUtilityScip.GetDistinctLongName(CInt(Me.mstrExchangeId), IIf(mstrMarketId = Constants.General.MKT_DERIVATIVE_VALUE, "200", "400"), Me.cmbInstrumentName.Text.Trim, MCFMNF, Me.txtSymbol.Text.Trim, Me.ctlExpiryDate.ExpiryDate, Me.cboStrikePrices.Text.Trim, Me.cmbOptionType.Text.Trim)
                Else
                    Me.cboLongName.DataSource = mobjUtilityScip.GetDistinctLongName(CInt(Me.mstrExchangeId), CInt(Me.mstrMarketId), Me.cmbInstrumentName.Text.Trim, MCFMNF, Me.txtSymbol.Text.Trim, Me.ctlExpiryDate.ExpiryDate, Me.cboStrikePrices.Text.Trim, Me.cmbOptionType.Text.Trim)
                End If
                Me.cboLongName.Text = MCFMNF
            End If
        Catch ex As Exception
            ' Only the message is logged. No state other than the flag is restored, so the lists
            ' may stay half reloaded.
            Infrastructure.Logger.WriteLog("Error in ContractSelector.txtSymbol_LostFocus() : " & ex.Message)
            Me.mblnDoNotFireAnyEvent = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns False for a non-positive exchange or market id, or for a blank symbol, instrument or
    ''' expiry. For example, exchange 1 with market 0 gives False. Strike and option type are
    ''' accepted as they are.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Int32, ByVal pintMarketId As Int32, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String) As Boolean
        If pintExchangeId <= 0 OrElse pintMarketId <= 0 Then
            Return False
        Else
            If (pstrSymbol.Trim().Length = 0 OrElse pstrInstrumentName.Trim.Length = 0 OrElse pstrExpiryDate.Trim.Length = 0) Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' The delegates have the standard EventHandler signature of sender and EventArgs, so ordinary
    ''' EventHandler methods can subscribe to them.
    ''' </summary>
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub InstNameValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OptTypeValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub StrkPrcValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub SymValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

End Class
