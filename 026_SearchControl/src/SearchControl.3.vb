' Provides a search-filter panel. It fills the exchange, market and segment combos from the EMS
' utility singleton and keeps fixed lists for buy/sell, intraday and option type. Properties turn
' combo indices and text into ids and flag codes such as "Y"/"N". The Load handler is where the
' utility singletons are fetched, so until it runs, or while in the designer, the id-returning
' getters fall back to "0", "" or 0. The Show* properties pair a stored flag with a Visible or
' Enabled change on the matching panel, and the _PaymentForm variants reuse those same flags.
' RefreshControls puts the filters back to their first entry or blank.
Imports GUI.Constants
Imports GUI
Imports LoginBackOfficeIdControl
Imports ExpiryDateControl
Imports Utilities.UtilitiesHelper
Imports Utilities
Imports System.ComponentModel
Imports Infrastructure

Partial Public Class SearchControl
    Inherits cmpUserControl

#Region "Declarations"
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Builds the fixed combo lists and starts both token arrays empty, so Load's reset loops and
    ''' the token getters work on a valid array and never on Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Index 0 of each list means no filter: SelectedBuySell "0", SelectDay "", SelectedOptionType "".
        mstrArrBuySell = New String() {"All", Constants.General.BUY, Constants.General.SELL}
        mstrArrIntraday = New String() {"All", "Intra", "CNC"}
        mstrArrOptionType = New String() {"All", "CE", "PE"}
        ' Empty arrays have Length 0, so the -1 reset loops in Load do nothing until something
        ' puts elements in these arrays.
        mlngSecurityTokens = New Long() {}
        mlngContractTokens = New Long() {}
        mobjSymbolsLock = New Object()
    End Sub

    ''' <summary>
    ''' Runs once the control is loaded. It fills the static combos, resets tokens and wires
    ''' tooltips at both design time and run time, but fetches the utility singletons and fills the
    ''' lookup combos only at run time. Until this runs, every getter that checks the utility
    ''' singletons for Nothing returns its fallback value.
    ''' </summary>
    Private Sub ctlListSearchControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim intCtr As Int32
        cmbBuySell.Items.Clear()
        cmbBuySell.Items.AddRange(mstrArrBuySell)
        ' Index 0 is "All", so buy/sell starts with no filter.
        cmbBuySell.SelectedIndex = 0

        cmbIntraday.Items.Clear()
        cmbIntraday.Items.AddRange(mstrArrIntraday)
        cmbIntraday.SelectedIndex = 0
        If mblnIntraDay = False Then
            cmbIntraday.SelectedIndex = 0
        End If

        ' Each token slot is set to -1, the value that marks it as cleared, so stale tokens from
        ' an earlier search are not read back through SelectedSecurityTokens or
        ' SelectedContractTokens.
        For intCtr = 0 To mlngSecurityTokens.Length - 1 ' -1 Is Clear Security Tokens
            mlngSecurityTokens(intCtr) = -1
        Next
        For intCtr = 0 To mlngContractTokens.Length - 1 ' -1 Is Clear Contract Tokens
            mlngContractTokens(intCtr) = -1
        Next
        ' Group starts selected, which SelectedGroup reports as "Y".
        optGroup.Select()
        chkGroupAggregate.Visible = mblnShowAggregate

        ' Tooltips are wired before the lookup combos are filled. SetHandlers only needs the
        ' controls to exist, not their contents.
        SetHandlers(Me.Controls)

        ' Designer mode skips the singleton lookups, so the designer can render the control
        ' without the runtime utilities.
        If IsInDesignerMode() = False Then
            mobjUtilityScript = UtilityScript.GetInstance
            mobjUtilityLoginDetails = UtilityLoginDetails.GETInstance
            mobjUtilityEMS = UtilityEMS.GetInstance

            ' The True argument is passed to each fill call. RefreshControls and the Selected*Id
            ' setters later treat the resulting items as a zero-based list.
            mobjUtilityEMS.FillExchangeCombo(cmbExchanges, True)
            mobjUtilityEMS.FillMarketCombo(cmbMarket, True)
            mobjUtilityEMS.FillSegmentCombo(cmbSegments, True, False)
            ' The back-office control gets the same login-details singleton, so account lookups
            ' use the same login context as this control.
            ctlBackOffice.LoginDetails = mobjUtilityLoginDetails
        End If

        ' The height is adjusted after the combos are filled and the visibility flags are applied,
        ' so the layout reflects what is actually shown.
        AdjustPanelSecurityContractHeight()

        ' These handlers are attached after the combos are populated, so the filling above does
        ' not fire them.
        AddHandler cboSecurityType.SelectedIndexChanged, AddressOf OnCboSecurityTypeSelectedIndexChanged
        AddHandler txtRepoSymbol.SelectedIndexChanged, AddressOf OnTxtRepoSymbolSelectedIndexChanged
        AddHandler cboSettlementType.SelectedIndexChanged, AddressOf OnCboSettlementTypeSelectedIndexChanged
        AddHandler cboRepoType.SelectedIndexChanged, AddressOf OnCboRepoTypeSelectedIndexChanged
        AddHandler cboRepoTenure.SelectedIndexChanged, AddressOf OnCboRepoTenureSelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively. It attaches the hover tooltip to every cmpTextbox,
    ''' cmpCombobox and BackOffice control it reaches. It descends only into cmpPanel and
    ''' cmpGroupBox containers. Types are compared with Is, so subclasses of these types do not
    ''' match, and children of other container types are not visited.
    ''' </summary>
    Private Sub SetHandlers(ByVal pobjControl As ControlCollection)
        Dim objControl As Control
        For Each objControl In pobjControl
            If objControl.GetType() Is GetType(cmpTextbox) Or objControl.GetType() Is GetType(cmpCombobox) Or objControl.GetType() Is GetType(BackOffice) Then
                AddHandler objControl.MouseHover, AddressOf ShowToolTip
            End If
            If objControl.GetType() Is GetType(cmpPanel) Or objControl.GetType() Is GetType(cmpGroupBox) Then
                SetHandlers(objControl.Controls)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shows the control's name without its three-letter prefix as the tooltip, so txtSymbol
    ''' becomes "Symbol". It also logs the name on every hover. A name shorter than three characters
    ''' makes Substring throw, and the Catch swallows that, so no tooltip is shown for it.
    ''' </summary>
    Private Sub ShowToolTip(ByVal sender As Object, ByVal mouseeevent As EventArgs)
        Dim objControl As Control
        Try
            objControl = sender
            Logger.WriteLog(objControl.Name)
            tlpTip.SetToolTip(objControl, objControl.Name.Substring(3))
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub
    ''' <summary>
    ''' Forwards focus from the container to the exchange combo, so keyboard entry starts at the
    ''' first filter.
    ''' </summary>
    Private Sub SearchControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        cmbExchanges.Focus()
    End Sub

#End Region

#Region "functions and procedures used from interface"
    ''' <summary>
    ''' Puts every filter back to its default. Combos with items go to index 0 (the "All" or default
    ''' entry), text boxes and dates are blanked, and Group is checked. Each index-0 assignment is
    ''' guarded by an item count, because setting SelectedIndex 0 on an empty combo throws
    ''' ArgumentOutOfRangeException. -1 is valid on an empty combo, so cmbOptionType needs no guard.
    ''' </summary>
    Public Sub RefreshControls()
        If cmbExchanges.Items.Count > 0 Then
            cmbExchanges.SelectedIndex = 0 ' Sets Index To default Exchange
        End If
        If cmbMarket.Items.Count > 0 Then
            cmbMarket.SelectedIndex = 0
        End If
        If cmbSegments.Items.Count > 0 Then
            cmbSegments.SelectedIndex = 0
        End If
        ctlBackOffice.ResetText()
        txtSymbol.ResetText()
        txtSeries.ResetText()
        txtInstrumentName.ResetText()
        cmbOptionType.SelectedIndex = -1
        If cmbBuySell.Items.Count > 0 Then
            cmbBuySell.SelectedIndex = 0
        End If
        If cmbIntraday.Items.Count > 0 Then
            cmbIntraday.SelectedIndex = 0
        End If
        txtId.ResetText()
        optGroup.Checked = True
        ctlBackOffice.SetTxtBackOfficeId = ""
        ctlExpiryDateControl.ExpiryDate = ""

        If cboSecurityType.Items.Count > 0 Then
            cboSecurityType.SelectedIndex = 0
        End If
        txtRepoSymbol.ResetText()
        If cboSettlementType.Items.Count > 0 Then
            cboSettlementType.SelectedIndex = 0
        End If
        If cboRepoType.Items.Count > 0 Then
            cboRepoType.SelectedIndex = 0
        End If
        If cboRepoTenure.Items.Count > 0 Then
            cboRepoTenure.SelectedIndex = 0
        End If
        ctlMaturityDate.ExpiryDate = ""
    End Sub

    ''' <summary>
    ''' The getter and setter are not symmetric. The getter returns the exchange id that the EMS
    ''' utility maps from the displayed text, while the setter treats its value as a combo index.
    ''' With three items, setting "1" selects the second entry; "5", "" or Nothing clears the
    ''' selection. A non-numeric value makes CDbl throw.
    ''' </summary>
    Public Property SelectedExchangeId() As String
        Get
            If mobjUtilityEMS IsNot Nothing Then
                Return mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
            Else
                ' Before Load has fetched the utility, the id reads as "0".
                Return CStr(0)
            End If
        End Get
        Set(ByVal value As String)
            If value IsNot Nothing AndAlso value.Trim().Length > 0 AndAlso cmbExchanges.Items.Count > 0 AndAlso CDbl(value) < cmbExchanges.Items.Count Then
                cmbExchanges.SelectedIndex = CInt(value)
            Else
                cmbExchanges.SelectedIndex = -1
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is assigned only when items exist, so an unfilled combo keeps its empty text.
    ''' </summary>
    Public Property selectedExchange() As String
        Get
            Return cmbExchanges.Text
        End Get
        Set(ByVal value As String)
            If cmbExchanges.Items.Count > 0 Then
                cmbExchanges.Text = value
            End If
        End Set
    End Property

    Public Property selectedSegment() As String
        Get
            Return cmbSegments.Text
        End Get
        Set(ByVal value As String)
            cmbSegments.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as SelectedExchangeId: the getter returns an id looked up from the segment
    ''' text, and the setter takes an index that must fall in 0 to Items.Count-1, otherwise the
    ''' selection is cleared.
    ''' </summary>
    Public Property SelectedSegmentId() As String
        Get
            If mobjUtilityEMS Is Nothing Then
                Return ""
            Else
                Return mobjUtilityEMS.GetSegmentId(cmbSegments.Text)
            End If
        End Get
        Set(ByVal value As String)
            If value IsNot Nothing AndAlso value.Trim().Length > 0 AndAlso CInt(value) < cmbSegments.Items.Count AndAlso CInt(value) >= 0 Then
                cmbSegments.SelectedIndex = CInt(value)
            Else
                cmbSegments.SelectedIndex = -1
            End If
        End Set
    End Property

    Public Property selectedMarket() As String
        Get
            Return cmbMarket.Text
        End Get
        Set(ByVal value As String)
            cmbMarket.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The setter selects by index within 0 to Items.Count-1, while the getter returns the market
    ''' id looked up from the text.
    ''' </summary>
    Public Property SelectedMarketId() As String
        Get
            ' This branches on DesignMode and on a null check, and yields "0" in the designer or
            ' when the utilities are absent.
            If Not Me.DesignMode AndAlso mobjUtilityEMS IsNot Nothing Then
                Return mobjUtilityEMS.GetMarketId(cmbMarket.Text)
            Else
                Return "0"
            End If
        End Get
        Set(ByVal value As String)
            If value IsNot Nothing AndAlso value.Trim().Length > 0 AndAlso CInt(value) < cmbMarket.Items.Count AndAlso CInt(value) >= 0 Then
                cmbMarket.SelectedIndex = CInt(value)
            Else
                cmbMarket.SelectedIndex = -1
            End If
        End Set
    End Property

    Public Property SelectedSymbol() As String
        Get
            ' On ZALVITRO equity the symbol lives in txtSymbolZALVITRO, otherwise in txtSymbol. Exchange and
            ' market must be set before the symbol, or the value lands in the other box.
            If SelectedExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso SelectedMarketId = Constants.General.MKT_EQUITY_VALUE Then
                Return txtSymbolZALVITRO.Text
            Else
                Return txtSymbol.Text
            End If
        End Get
        Set(ByVal value As String)
            ' The setter uses the same exchange/market test as the getter, so a value written and
            ' read back under the same exchange and market stays in the same text box.
            If SelectedExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso SelectedMarketId = Constants.General.MKT_EQUITY_VALUE Then
                txtSymbolZALVITRO.Text = value
            Else
                txtSymbol.Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the list position, not the text: "0" is All, "1" is the BUY constant, "2"
    ''' is the SELL constant. An out-of-range index is ignored and keeps the current choice.
    ''' </summary>
    Public Property SelectedBuySell() As String
        Get
            Return CStr(cmbBuySell.SelectedIndex)
        End Get
        Set(ByVal value As String)
            If value.Trim().Length > 0 Then
                If CInt(value) < cmbBuySell.Items.Count And CInt(value) >= 0 Then
                    cmbBuySell.SelectedIndex = CInt(value)
                End If
            End If
        End Set
    End Property

    Public Property SelectedSeries() As String
        Get
            Return txtSeries.Text
        End Get
        Set(ByVal value As String)
            txtSeries.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads SubUserBackOfficeId, but the setter writes SetTxtBackOfficeId. Whether a
    ''' written value reads back unchanged depends on the back-office control.
    ''' </summary>
    Public Property SelectedAccount() As String
        Get
            Return ctlBackOffice.SubUserBackOfficeId
        End Get
        Set(ByVal value As String)
            ctlBackOffice.SetTxtBackOfficeId = value
        End Set
    End Property

    Public ReadOnly Property SelectedLoginId() As String
        Get
            Return ctlBackOffice.SubUserLoginId
        End Get
    End Property

    ''' <summary>
    ''' Whitespace-only input reads as "". Any other text is returned trimmed, so "  ABC " reads as
    ''' "ABC".
    ''' </summary>
    Public Property SelectedInstrumentName() As String
        Get
            If txtInstrumentName.Text.Trim().Length > 0 Then
                Return txtInstrumentName.Text.Trim()
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            txtInstrumentName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Converts the displayed expiry date to the script's long form, using the exchange id as an
    ''' integer, the date text and the market id. It returns 0 if either utility is missing or the
    ''' date is blank.
    ''' </summary>
    Public ReadOnly Property SelectedLongExpiryDate() As Long
        Get
            If mobjUtilityEMS IsNot Nothing AndAlso mobjUtilityScript IsNot Nothing Then
                If ctlExpiryDateControl.ExpiryDate.Trim().Length > 0 Then
                    Return CLng(mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)), ctlExpiryDateControl.ExpiryDate, mobjUtilityEMS.GetMarketId(cmbMarket.Text)))
                End If
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Same conversion as SelectedLongExpiryDate, but it reads the maturity date control. It also
    ''' returns 0 when a utility is missing or the date is blank.
    ''' </summary>
    Public ReadOnly Property SelectedRepoLongExpiryDate() As Long
        Get
            If mobjUtilityEMS IsNot Nothing AndAlso mobjUtilityScript IsNot Nothing Then
                If ctlMaturityDate.ExpiryDate.Trim().Length > 0 Then
                    Return CLng(mobjUtilityScript.GetLongExpiryDateForScript(CInt(mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)), ctlMaturityDate.ExpiryDate, mobjUtilityEMS.GetMarketId(cmbMarket.Text)))
                End If
            End If
            Return 0
        End Get
    End Property

    Public Property SelectedDisplayExpiryDate() As String
        Get
            Return ctlExpiryDateControl.ExpiryDate
        End Get
        Set(ByVal value As String)
            ctlExpiryDateControl.ExpiryDate = value
        End Set
    End Property

    ''' <summary>
    ''' Converts the displayed strike text into the actual strike value for the current market id.
    ''' It returns "-1" until both utilities exist.
    ''' </summary>
    Public ReadOnly Property SelectedStrikePrice() As String
        Get
            If mobjUtilityEMS IsNot Nothing AndAlso mobjUtilityScript IsNot Nothing Then
                ' SelectedMarketId is converted with CInt here, so its string must be numeric.
                Return UtilityScript.GetActualStrikePrice(cboStrikePrice.Text, CInt(SelectedMarketId))
            Else
                Return "-1"
            End If
        End Get
    End Property

    Public Property SelectedDisplayStrikePrice() As String
        Get
            Return cboStrikePrice.Text
        End Get
        Set(ByVal value As String)
            cboStrikePrice.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Index -1 and index 0 ("All") both read as "", meaning no filter. Index 1 or 2 returns the
    ''' item text, "CE" or "PE".
    ''' </summary>
    Public Property SelectedOptionType() As String
        Get
            If cmbOptionType.SelectedIndex = -1 And cmbOptionType.Items.Count > 0 Then
                Return ""
            ElseIf cmbOptionType.SelectedIndex > 0 Then
                Return CStr(cmbOptionType.Items(cmbOptionType.SelectedIndex))
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' The selection is cleared first, so a value that matches nothing leaves no option
            ' type selected instead of keeping the old one.
            cmbOptionType.SelectedIndex = -1
            If Not String.IsNullOrWhiteSpace(value) Then
                Dim intCtr As Integer
                For intCtr = 0 To cmbOptionType.Items.Count - 1
                    ' The first item that equals the value or starts with its first character
                    ' wins. For "CALL": "All" does not start with "C", but "CE" does, so index 1
                    ' is selected. A value starting with "A" selects "All".
                    If cmbOptionType.Items(intCtr) = value OrElse cmbOptionType.Items(intCtr).ToString().StartsWith(CStr(value.ToCharArray()(0))) Then
                        cmbOptionType.SelectedIndex = intCtr
                        Exit Property
                    End If
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' Arrays are reference types, so the caller gets this control's own array. Writing into it
    ''' changes the control's tokens.
    ''' </summary>
    Public ReadOnly Property SelectedSecurityTokens() As Long()
        Get
            Return mlngSecurityTokens
        End Get
    End Property

    Public ReadOnly Property SelectedContractTokens() As Long()
        Get
            Return mlngContractTokens
        End Get
    End Property

    ''' <summary>
    ''' Same back-office members as SelectedAccount, so the two properties read and write the same
    ''' value.
    ''' </summary>
    Public Property Account() As String
        Get
            Return ctlBackOffice.SubUserBackOfficeId
        End Get
        Set(ByVal value As String)
            ctlBackOffice.SetTxtBackOfficeId = value
        End Set
    End Property

    Public Property Group() As Boolean
        Get
            Return optGroup.Checked
        End Get
        Set(ByVal value As Boolean)
            optGroup.Checked = value
        End Set
    End Property

    Public Property Individual() As Boolean
        Get
            Return optIndividual.Checked
        End Get
        Set(ByVal value As Boolean)
            optIndividual.Checked = value
        End Set
    End Property

    Public Property Aggregate() As Boolean
        Get
            Return chkGroupAggregate.Checked
        End Get
        Set(ByVal value As Boolean)
            chkGroupAggregate.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the intraday text without regard to case: "Intra" gives "N", "CNC" or "Delivery" gives
    ''' "Y", and "All" or anything else gives "" (no filter).
    ''' </summary>
    Public ReadOnly Property SelectDay() As String
        Get
            If cmbIntraday.Text.ToUpper() = "INTRA" Then
                Return "N"
            ElseIf cmbIntraday.Text.ToUpper() = "DELIVERY" OrElse cmbIntraday.Text.ToUpper() = "CNC" Then
                Return "Y"
            ElseIf cmbIntraday.Text.ToUpper() = "ALL" Then
                Return ""
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' The getter uses the same mapping as SelectDay. The setter reverses it: "N" sets the text
    ''' "INTRA", "Y" sets "CNC", and any other value sets "ALL". Because the getter upper-cases the
    ''' text before comparing, these upper-case texts read back as "N", "Y" and "".
    ''' </summary>
    Public Property SetProduct() As String
        Get
            If cmbIntraday.Text.ToUpper() = "INTRA" Then
                Return "N"
            ElseIf cmbIntraday.Text.ToUpper() = "DELIVERY" OrElse cmbIntraday.Text.ToUpper() = "CNC" Then
                Return "Y"
            ElseIf cmbIntraday.Text.ToUpper() = "ALL" Then
                Return ""
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            If value = "N" Then
                cmbIntraday.Text = "INTRA"
            ElseIf value = "Y" Then
                cmbIntraday.Text = "CNC"
            Else
                cmbIntraday.Text = "ALL"
            End If
        End Set
    End Property

    Public Property SelectedId() As String
        Get
            Return txtId.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtId.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reports "Y" only when Group is checked. Individual, or neither option checked, gives "N".
    ''' </summary>
    Public ReadOnly Property SelectedGroup() As String
        Get
            If optGroup.Checked Then
                Return "Y"
            ElseIf optIndividual.Checked Then
                Return "N"
            Else
                Return "N"
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedAggregate() As String
        Get
            If chkGroupAggregate.Checked Then
                Return "Y"
            Else
                Return "N"
            End If
        End Get
    End Property

#Region "Properties"

    ''' <summary>
    ''' Each Show* setter stores its flag and also applies it to the control at once. The getter
    ''' returns the stored flag, not the control's current state.
    ''' </summary>
    Public Property ShowSeries() As Boolean
        Get
            Return mblnSeries
        End Get
        Set(ByVal value As Boolean)
            mblnSeries = value
            txtSeries.Enabled = value
        End Set
    End Property

    Public Property ShowBuySell() As Boolean
        Get
            Return mblnBuySell
        End Get
        Set(ByVal value As Boolean)
            mblnBuySell = value
            cmbBuySell.Enabled = value
        End Set
    End Property

    Public Property ShowExchange() As Boolean
        Get
            Return mblnExchange
        End Get
        Set(ByVal value As Boolean)
            mblnExchange = value
            cmbExchanges.Enabled = value
        End Set
    End Property

    Public Property ShowMarket() As Boolean
        Get
            Return mblnMarket
        End Get
        Set(ByVal value As Boolean)
            mblnMarket = value
            cmbMarket.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' This flag, DisableBuyIntra, ShowProfile and ShowProduct are stored without changing any
    ''' control in these setters.
    ''' </summary>
    Public Property DisableFields() As Boolean
        Get
            Return mblnDisableFields
        End Get
        Set(ByVal value As Boolean)
            mblnDisableFields = value
        End Set
    End Property

    Public Property DisableBuyIntra() As Boolean
        Get
            Return mblnDisableBuyIntra
        End Get
        Set(ByVal value As Boolean)
            mblnDisableBuyIntra = value
        End Set
    End Property

    Public Property ShowInstrumentType() As Boolean
        Get
            Return mblnInstrumentType
        End Get
        Set(ByVal value As Boolean)
            mblnInstrumentType = value
            txtInstrumentName.Enabled = value
            pnlInstrumentName.Visible = value
        End Set
    End Property

    Public Property ShowOptionType() As Boolean
        Get
            Return mblnOptionType
        End Get
        Set(ByVal value As Boolean)
            mblnOptionType = value
            cmbOptionType.Enabled = value
            pnlOptionType.Visible = value
        End Set
    End Property

    Public Property ShowSegment() As Boolean
        Get
            Return mblnSegment
        End Get
        Set(ByVal value As Boolean)
            mblnSegment = value
            cmbSegments.Enabled = value
        End Set
    End Property

    Public Property ShowSymbol() As Boolean
        Get
            Return mblnSymbol
        End Get
        Set(ByVal value As Boolean)
            mblnSymbol = value
            txtSymbol.Enabled = value
        End Set
    End Property

    Public Property ShowAccount() As Boolean
        Get
            Return mblnShowAccount
        End Get
        Set(ByVal value As Boolean)
            mblnShowAccount = value
            ' Enabled is used here instead of Visible, so the account box stays on screen but
            ' cannot be edited.
            ctlBackOffice.Enabled = mblnShowAccount
        End Set
    End Property

    Public Property ShowBackOfficeNProfile() As Boolean
        Get
            Return mblnShowBackOfficeNProfile
        End Get
        Set(ByVal value As Boolean)
            mblnShowBackOfficeNProfile = value
            pnlUserExchange.Visible = mblnShowBackOfficeNProfile
        End Set
    End Property

    Public Property ShowIntraDay() As Boolean
        Get
            Return mblnIntraDay
        End Get
        Set(ByVal value As Boolean)
            mblnIntraDay = value
            cmbIntraday.Enabled = mblnIntraDay
        End Set
    End Property

    Public Property ShowDeliverySegments As Boolean

    Public Property ShowProfile() As Boolean
        Get
            Return mblnShowProfile
        End Get
        Set(ByVal value As Boolean)
            mblnShowProfile = value
        End Set
    End Property

    Public Property ShowUserTypeSelection() As Boolean
        Get
            Return pnlUserTypes.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlUserTypes.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' When the user-type panel is hidden and the id is being shown, pnlId is undocked and placed
    ''' at x=30 so it does not dock into the empty space. The check reads pnlUserTypes.Visible at
    ''' the time of the call, so ShowUserTypeSelection must be set before ShowId for the placement
    ''' to match the final layout.
    ''' </summary>
    Public Property ShowId() As Boolean
        Get
            Return mblnShowId
        End Get
        Set(ByVal value As Boolean)
            If Not pnlUserTypes.Visible And value Then
                pnlId.Dock = DockStyle.None
                pnlId.Left = 30
            End If
            mblnShowId = value
            pnlId.Visible = mblnShowId
            txtId.Visible = mblnShowId
            lblId.Visible = mblnShowId
        End Set
    End Property

    ''' <summary>
    ''' Hides or shows the buy/sell and intraday combos together. Filter values are still read from
    ''' the combos even when they are hidden.
    ''' </summary>
    Public Property ShowIntraDayBuySell() As Boolean
        Get
            Return mblnShowIntradayBuySell
        End Get
        Set(ByVal value As Boolean)
            mblnShowIntradayBuySell = value
            pnlBuySellIntraDay.Visible = mblnShowIntradayBuySell
            pnlBuySell.Visible = mblnShowIntradayBuySell
            pnlIntraDay.Visible = mblnShowIntradayBuySell
        End Set
    End Property

    Public Property ShowAggregate() As Boolean
        Get
            Return mblnShowAggregate
        End Get
        Set(ByVal value As Boolean)
            mblnShowAggregate = value
            chkGroupAggregate.Visible = mblnShowAggregate
        End Set
    End Property

    Public Property ShowExpiryDate() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal value As Boolean)
            mblnShowExpiryDate = value
            pnlExpiryDate.Visible = value
        End Set
    End Property

    Public Property ShowStrikePrice() As Boolean
        Get
            Return mblnShowStrikePrice
        End Get
        Set(ByVal value As Boolean)
            mblnShowStrikePrice = value
            pnlStrikePrice.Visible = value
        End Set
    End Property

    Public Property ShowProduct() As Boolean
        Get
            Return mblnShowProduct
        End Get
        Set(ByVal value As Boolean)
            mblnShowProduct = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same segment combo as selectedSegment, so writing either property changes both.
    ''' </summary>
    Public Property selectedProduct() As String
        Get
            Return cmbSegments.Text
        End Get
        Set(ByVal value As String)
            cmbSegments.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same segment combo as SelectedSegmentId, under the same index and range
    ''' rules.
    ''' </summary>
    Public Property SelectedProductId() As String
        Get
            If mobjUtilityEMS Is Nothing Then
                Return ""
            Else
                Return mobjUtilityEMS.GetSegmentId(cmbSegments.Text)
            End If
        End Get
        Set(ByVal value As String)
            If value IsNot Nothing AndAlso value.Trim().Length > 0 AndAlso CInt(value) < cmbSegments.Items.Count AndAlso CInt(value) >= 0 Then
                cmbSegments.SelectedIndex = CInt(value)
            Else
                cmbSegments.SelectedIndex = -1
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shares its flag with ShowIntraDayBuySell, so the getter returns whichever of the two was set
    ''' last. It also hides the exchange/market/segment panel, the security/contract panel and
    ''' TableLayoutPanel1.
    ''' </summary>
    Public Property ShowIntraDayBuySell_PaymentForm() As Boolean
        Get
            Return mblnShowIntradayBuySell
        End Get
        Set(ByVal value As Boolean)
            mblnShowIntradayBuySell = value
            pnlExchangeMktSegment.Visible = value
            pnlSecurityContract.Visible = value
            pnlBuySellIntraDay.Visible = value
            TableLayoutPanel1.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Shares its flag with ShowAggregate but toggles Enabled rather than Visible. The checkbox
    ''' stays visible and is only greyed out.
    ''' </summary>
    Public Property ShowAggregate_PaymentForm() As Boolean
        Get
            Return mblnShowAggregate
        End Get
        Set(ByVal value As Boolean)
            mblnShowAggregate = value
            chkGroupAggregate.Enabled = mblnShowAggregate
        End Set
    End Property

    ''' <summary>
    ''' Shares its flag with ShowExpiryDate but toggles Enabled on the expiry panel instead of
    ''' Visible.
    ''' </summary>
    Public Property ShowExpiryDate_PaymentForm() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal value As Boolean)
            mblnShowExpiryDate = value
            pnlExpiryDate.Enabled = value
        End Set
    End Property

    Public Property ShowStrikePrice_PaymentForm() As Boolean
        Get
            Return mblnShowStrikePrice
        End Get
        Set(ByVal value As Boolean)
            mblnShowStrikePrice = value
            pnlStrikePrice.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Shares its flag with ShowOptionType and has the same effect on both the combo and its panel.
    ''' </summary>
    Public Property ShowOptionType_PaymentForm() As Boolean
        Get
            Return mblnOptionType
        End Get
        Set(ByVal value As Boolean)
            mblnOptionType = value
            cmbOptionType.Enabled = value
            pnlOptionType.Visible = value
        End Set
    End Property

    Public Property LoginDetails() As UtilityLoginDetails
        Get
            Return mobjUtilityLoginDetails
        End Get
        Set(ByVal value As UtilityLoginDetails)
            ' The details are stored even when the back-office control is Nothing.
            ' BlankAllowInCombo is set before the details are passed on, so the setting is already
            ' in place when the control receives them.
            mobjUtilityLoginDetails = value
            If ctlBackOffice IsNot Nothing Then
                ctlBackOffice.BlankAllowInCombo = True
                ctlBackOffice.LoginDetails = mobjUtilityLoginDetails
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Dim size of value.Length gives one more element than the input, because VB array bounds
    ''' are upper indices. Slot 0 is blank and each input date moves up one: {"d1","d2"} becomes
    ''' {"", "d1", "d2"}.
    ''' </summary>
    Public WriteOnly Property ExpiryDates() As String()
        Set(ByVal value As String())
            Dim intCtr As Integer
            If value Is Nothing = False Then
                Dim arrExpiryDates(value.Length) As String
                arrExpiryDates(0) = ""
                For intCtr = 0 To value.Length - 1

                    arrExpiryDates(intCtr + 1) = value(intCtr)
                Next

            End If
        End Set
    End Property
#End Region
#End Region
End Class
