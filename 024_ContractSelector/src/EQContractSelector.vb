' Presents one contract selector made of three overlapping groups of list boxes: ZALVITRO equity,
' NSE equity and ZALVITRO EGR, each with its own symbol, company and code or series box.
' FillSmartSearchControl binds each group to a table from the shared UtilityScript data set, and
' the Show setters bring a group to the front so that it covers the others. SetExchangeMarket
' stores the ids that Symbol, ScripCode, Series and SetFocusToSymbol use to choose which group's
' box to read. Selection handlers filter the NSE lists by series and raise symbol events unless
' DoNotFireAnyEvents or ByPassSymChange is set. PopulateCurrentToken resolves a contract and its
' token only after the Load handler has run.
Imports System.ComponentModel
Imports Constants
Imports Constants.General
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports GUI
Imports System.Drawing
Imports System.Windows.Forms
Imports Infrastructure

''' <summary>
''' One selector holds three overlapping sets of boxes: ZALVITRO equity (scrip code, symbol, company),
''' NSE equity (series, symbol, company) and ZALVITRO EGR (scrip code, symbol, company). The exchange and
''' market ids pick which set Symbol, ScripCode and Series read, and z-order decides which set
''' shows.
''' </summary>
Public Class EQContractSelector
    Inherits cmpUserControl

#Region "References"

#Region "Globals"

    ''' <summary>
    ''' Both helpers are shared by every selector instance; InitializeUtilitiesEMSnScrip replaces
    ''' them for all instances at once, so later fills and lookups read the new objects.
    ''' </summary>
    Public Shared mobjUtilityScip As UtilityScript = UtilityScript.GetInstance
    Private Shared mobjUtilityEms As UtilityEMS = UtilityEMS.GetInstance

#End Region

#Region "Class Variables"

    'private variables
    Private mstrStrikePrices() As String
    Private mblnHideLabels As Boolean
    Private mintMargin As Integer = 5
    Private mblnContractSelectorResize As Boolean = False

#End Region


#Region "Events"

    ''' <summary>
    ''' Every delegate has the standard sender/EventArgs shape, and the handlers pass through the
    ''' sender and args of the list box that changed.
    ''' </summary>
    Public Delegate Sub EGRSymValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub InstNameValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub NSESymValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub OptTypeValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub StrkPrcValueChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub SymValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Event InstrumentNameValueChanged As InstNameValueChanged
    Public Event EQSymbolValueChanged As SymValueChanged
    Public Event NSEEQSymbolValueChanged As NSESymValueChanged
    Public Event EGRSymbolValueChanged As EGRSymValueChanged
    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event StrikePriceValueChanged As StrkPrcValueChanged
    Public Event OptionTypeValueChanged As OptTypeValueChanged
#End Region

#Region "Properties"
    ''' <summary>
    ''' Boolean flags default to False and the Show flags to True; the Show setters act only when
    ''' they are given True.
    ''' </summary>
    Private mblnAddingValues As Boolean
    Private mblnShowMultipleStrikePrice As Boolean
    Private mblnBoldLabels As Boolean
    ''' <summary>
    ''' Defaults to NSE, so until SetExchangeMarket is called, Symbol, Series and SetFocusToSymbol
    ''' use the NSE boxes.
    ''' </summary>
    Private mstrExchangeId As String = Constants.General.EX_NSE_VALUE
    ''' <summary>
    ''' "-1" fails the id &gt; 0 test in CheckParameters, so no contract is looked up until a real
    ''' market id is set.
    ''' </summary>
    Private mstrMarketId As String = "-1"
    Private mblnShowZALVITROSymbol As Boolean = True
    Private mblnShowNSESymbol As Boolean = True
    Private mblnShowZALVITROCmpny As Boolean = True
    Private mblnShowNSECmpny As Boolean = True
    Private mblnShowEGRSymbol As Boolean = True
    Private mblnShowEGRCmpny As Boolean = True
    Private mblnShowInstrumentName As Boolean = True
    Private mblnShowStrikePrice As Boolean = True
    Private mblnShowExpiryDate As Boolean = True
    Private mblnShowOptionType As Boolean = True

    Private mstrInstrumentNames() As String
    Private mstrOldSymbol As String = ""
    ''' <summary>
    ''' Holds the last resolved contract Id, or 0 when PopulateCurrentToken could not resolve one;
    ''' CurrentToken can also overwrite it directly.
    ''' </summary>
    Private mintToken As Integer
    Private mobjCurrentContract As ContractBase
    ''' <summary>
    ''' Stays False until the Load handler has finished its fill, and PopulateCurrentToken does
    ''' nothing while it is False.
    ''' </summary>
    Private mblnLoadingComplete As Boolean
    Private mblnSelectFirstExpiryDate As Boolean
    Private mblnChangeControlsOnLostFocus As Boolean = True

    ''' <summary>
    ''' When True, all three symbol-changed events are suppressed, whatever ByPassSymChange says.
    ''' </summary>
    Private mblnDoNotFireAnyEvent As Boolean
    Private mblnCallFromSetControl As Boolean
    Private mblnCallFromTradingRightsControl As Boolean
    Private mblnshowCBOSP As Boolean = False

    Public WriteOnly Property CallFromSetControl() As Boolean
        Set(ByVal value As Boolean)
            mblnCallFromSetControl = value
        End Set
    End Property

    Public WriteOnly Property CallFromTradingRightsControl() As Boolean
        Set(ByVal value As Boolean)
            mblnCallFromTradingRightsControl = value
        End Set
    End Property

    Public WriteOnly Property DoNotFireAnyEvents() As Boolean
        Set(ByVal value As Boolean)
            mblnDoNotFireAnyEvent = value
        End Set
    End Property

    Public ReadOnly Property ContractDetail() As ContractBase
        Get
            Return mobjCurrentContract
        End Get

    End Property

    ''' <summary>
    ''' The getter routes by exchange and then market: ZALVITRO with the equity market reads
    ''' txtSymbol; ZALVITRO with any other market reads txtSymbolEGR; every other exchange reads
    ''' txtSymbolNSE.
    ''' </summary>
    Public Property Symbol() As String
        Get
            If (mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
                If (mstrMarketId = Constants.General.MKT_EQUITY_VALUE) Then
                    ' As a side effect, reading Symbol writes the matching code box's text back
                    ' through ScripCode, and ScripCode routes by market id alone.
                    ScripCode = txtScripCode.Text
                    Return txtSymbol.Text
                Else
                    ScripCode = txtEGRScripcode.Text
                    Return txtSymbolEGR.Text
                End If
            Else
                ' Any exchange other than ZALVITRO is treated as NSE.
                Return txtSymbolNSE.Text
            End If
            
        End Get
        Set(ByVal value As String)
            ' The setter uses the same routing as the getter and also records the value in
            ' mstrOldSymbol, so txtSymbol_LostFocus can compare later edits against it.
            If (mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
                If (mstrMarketId = Constants.General.MKT_EQUITY_VALUE) Then
                    txtSymbol.Text = value
                    mstrOldSymbol = value
                Else
                    txtSymbolEGR.Text = value
                    mstrOldSymbol = value
                End If
            Else
                txtSymbolNSE.Text = value
                mstrOldSymbol = value
            End If

        End Set
    End Property

    Public Property ScripCode() As String
        Get
            ' Only the market id matters here: EGR uses the EGR code box, and every other market,
            ' NSE included, uses the ZALVITRO equity code box. The text is trimmed.
            If (mstrMarketId = Constants.General.MKT_EGR_VALUE) Then
                Return txtEGRScripcode.Text.Trim
            Else
                Return txtScripCode.Text.Trim
            End If
        End Get
        Set(ByVal value As String)
            If (mstrMarketId = Constants.General.MKT_EGR_VALUE) Then
                txtEGRScripcode.Text = value
            Else
                txtScripCode.Text = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' The getter reads the series box only for non-ZALVITRO exchanges, while the setter always
    ''' writes txtSeries, whatever exchange is set.
    ''' </summary>
    Public Property Series() As String
        Get
            If (mstrExchangeId = Constants.General.EX_ZALVITRO_VALUE) Then
                If (mstrMarketId = Constants.General.MKT_EGR_VALUE) Then
                    Return "" ' as there is no series for zalvitro egm equity
                Else
                    ' ZALVITRO equity always reports "EQ"; only NSE reads the series box.
                    Return "EQ"
                End If
            Else
                Return txtSeries.Text.Trim
            End If
        End Get
        Set(ByVal value As String)
            txtSeries.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Only stores the ids; it does not bring any box group to the front, so the caller still sets
    ''' the matching Show property.
    ''' </summary>
    Public Sub SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        Me.mstrExchangeId = pstrExchangeId
        Me.mstrMarketId = pstrMarketId

        ' When the series list has items, selecting index 0 can raise
        ' txtSeries_SelectedIndexChanged, which refilters the NSE symbol and company lists to the
        ' first series.
        If txtSeries.Items Is Nothing OrElse txtSeries.Items.Count = 0 Then
            ' do nothing
        Else
            txtSeries.SelectedIndex = 0
            txtSeries.Update()
        End If
    End Sub

    ''' <summary>
    ''' A null or blank id is saved as "-1" and returned as -1; a non-numeric id makes Integer.Parse
    ''' throw a FormatException.
    ''' </summary>
    Public ReadOnly Property MarketId() As Integer
        Get
            If (IsNothing(mstrMarketId) OrElse mstrMarketId.Trim.Length = 0) Then
                mstrMarketId = "-1"
            End If
            Return Integer.Parse(mstrMarketId)
        End Get
    End Property


    ''' <summary>
    ''' Follows the same normalisation as MarketId: blank becomes -1, and text that is not numeric
    ''' throws.
    ''' </summary>
    Public ReadOnly Property ExchangeId() As Integer
        Get
            If (IsNothing(mstrExchangeId) OrElse mstrExchangeId.Trim.Length = 0) Then
                mstrExchangeId = "-1"
            End If
            Return Integer.Parse(mstrExchangeId)
        End Get
    End Property

    ''' <summary>
    ''' Wraps a Boolean field in a String property, so VB's implicit conversion turns "True"/"False"
    ''' into the flag and back.
    ''' </summary>
    Public Property ChangeStrikeNOptionOnExpiryDate() As String
        Get
            Return Me.mblnChangeControlsOnLostFocus
        End Get
        Set(ByVal value As String)
            Me.mblnChangeControlsOnLostFocus = value
        End Set
    End Property

    Public Property CurrentToken() As Integer
        Get
            Return mintToken
        End Get
        Set(ByVal value As Integer)
            Me.mintToken = value
        End Set
    End Property

    Public ReadOnly Property CurrentContract() As ContractBase
        Get
            Return Me.mobjCurrentContract
        End Get
    End Property

#Region "Show/ Hide Controls"

    ''' <summary>
    ''' Setting True fills the lists if txtSymbol has no data source and then raises the symbol and
    ''' code boxes above the overlapping groups. Setting False only stores the flag and leaves the
    ''' z-order alone.
    ''' </summary>
    Public Property ShowZALVITROSymbol() As Boolean
        Get
            Return mblnShowZALVITROSymbol
        End Get
        Set(ByVal value As Boolean)
            mblnShowZALVITROSymbol = value
            If (value) Then
                If (txtSymbol.DataSource Is Nothing) Then
                    FillSmartSearchControl()
                End If
                Me.txtSymbol.BringToFront()
                Me.txtSymbol.ResumeLayout()
                Me.txtScripCode.BringToFront()
                Me.txtScripCode.ResumeLayout()
            End If

        End Set
    End Property

    Public Property ShowNSESymbol() As Boolean
        Get
            Return mblnShowNSESymbol
        End Get
        Set(ByVal value As Boolean)
            mblnShowNSESymbol = value
            If (value) Then
                ' A refill is triggered by an empty list or a missing data source, and
                ' FillSmartSearchControl rebinds all three groups, not just NSE.
                If (txtSymbolNSE.Items Is Nothing OrElse txtSymbolNSE.Items.Count = 0 OrElse txtSymbolNSE.DataSource Is Nothing) Then
                    FillSmartSearchControl()
                End If
                Me.txtSymbolNSE.BringToFront()
                Me.txtSymbolNSE.ResumeLayout()
                Me.txtSeries.BringToFront()
                Me.txtSeries.ResumeLayout()
            End If

        End Set
    End Property

    Public Property ShowEGRSymbol() As Boolean
        Get
            Return mblnShowEGRSymbol
        End Get
        Set(ByVal value As Boolean)
            mblnShowEGRSymbol = value
            If (value) Then
                If (txtSymbolEGR.Items Is Nothing OrElse txtSymbolEGR.Items.Count = 0 OrElse txtSymbolEGR.DataSource Is Nothing) Then
                    FillSmartSearchControl()
                End If
                Me.txtSymbolEGR.BringToFront()
                Me.txtSymbolEGR.ResumeLayout()
                Me.txtEGRScripcode.BringToFront()
                Me.txtEGRScripcode.ResumeLayout()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Puts the ZALVITRO group in tab order 0 to 2 and takes the NSE boxes out of tab order; the
    ''' EGR boxes' tab stops are left as they are.
    ''' </summary>
    Public Sub SetZALVITROTabIndex()
        txtScripCode.TabStop = True
        txtSymbol.TabStop = True
        txtCompanyName.TabStop = True
        txtScripCode.TabIndex = 0
        txtSymbol.TabIndex = 1
        txtCompanyName.TabIndex = 2

        txtSeries.TabStop = False
        txtSymbolNSE.TabStop = False
        txtCompanyNSE.TabStop = False

        'For ZALVITRO
        txtScripCode.SelectionLength = 0
        txtSymbol.SelectionLength = 0
        txtCompanyName.SelectionLength = 0

    End Sub
    ''' <summary>
    ''' Clears the text selection in both the NSE and the ZALVITRO groups without changing tab
    ''' order.
    ''' </summary>
    Public Sub ResetSelections()
        txtSeries.SelectionLength = 0
        txtSymbolNSE.SelectionLength = 0
        txtCompanyNSE.SelectionLength = 0

        'For ZALVITRO
        txtScripCode.SelectionLength = 0
        txtSymbol.SelectionLength = 0
        txtCompanyName.SelectionLength = 0

    End Sub


    ''' <summary>
    ''' Mirrors SetZALVITROTabIndex for NSE, and also takes all three EGR boxes out of tab order.
    ''' </summary>
    Public Sub SetNSETabIndex()
        txtSeries.TabStop = True
        txtSymbolNSE.TabStop = True
        txtCompanyNSE.TabStop = True
        txtSeries.TabIndex = 0
        txtSymbolNSE.TabIndex = 1
        txtCompanyNSE.TabIndex = 2

        txtScripCode.TabStop = False
        txtSymbol.TabStop = False
        txtCompanyName.TabStop = False
        txtCompanyEGR.TabStop = False
        txtEGRScripcode.TabStop = False
        txtSymbolEGR.TabStop = False

        txtSeries.SelectionLength = 0
        txtSymbolNSE.SelectionLength = 0
        txtCompanyNSE.SelectionLength = 0

    End Sub


    ''' <summary>
    ''' As with the symbol setters, only True has a visible effect, and it raises the company box to
    ''' the front.
    ''' </summary>
    Public Property ShowZALVITROCmpNm() As Boolean
        Get
            Return mblnShowZALVITROCmpny
        End Get
        Set(ByVal value As Boolean)
            mblnShowZALVITROCmpny = value
            If (value) Then
                Me.txtCompanyName.BringToFront()
                Me.txtCompanyName.ResumeLayout()
            End If

        End Set
    End Property


    Public Property ShowNSECmpNm() As Boolean
        Get
            Return mblnShowNSECmpny
        End Get
        Set(ByVal value As Boolean)
            mblnShowNSECmpny = value
            If (value) Then
                Me.txtCompanyNSE.BringToFront()
                Me.txtCompanyNSE.ResumeLayout()
            End If

        End Set
    End Property

    Public Property ShowEGRCmpNm() As Boolean
        Get
            Return mblnShowEGRCmpny
        End Get
        Set(ByVal value As Boolean)
            mblnShowEGRCmpny = value
            If (value) Then
                Me.txtCompanyEGR.BringToFront()
                Me.txtCompanyEGR.ResumeLayout()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Acts only on the ZALVITRO equity code and symbol boxes, so the lists must already have been
    ''' filled.
    ''' </summary>
    Public Sub SetdrpdownsToFirstIndex()
        txtScripCode.SelectedIndex = 0
        txtSymbol.SelectedIndex = 0
    End Sub
#End Region


#End Region

#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because InitializeComponentCustom attaches handlers to
    ''' the controls it creates.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        InitializeComponentCustom()
        Me.DoubleBuffered = True
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Sets Font To Labels
    ''' </summary>
    Private Sub SetFontToLables(ByRef pobjControl As Control, ByVal pobjFont As Font)
        ' Walks child controls and matches exact types only, so a subclass of cmpLabel or cmpPanel
        ' is skipped. Nested cmpPanel children are handled by recursion.
        Dim objControl As Control
        For Each objControl In pobjControl.Controls
            If objControl.GetType() Is GetType(cmpLabel) Then
                ' SkipFontOverride is set from mblnBoldLabels before the font is assigned.
                CType(objControl, cmpLabel).SkipFontOverride = mblnBoldLabels
                objControl.Font = pobjFont
            ElseIf objControl.GetType Is GetType(cmpPanel) Then
                SetFontToLables(objControl, pobjFont)
            End If
        Next objControl
    End Sub

    Public Sub SetFocusToSymbol()
        ' Uses the integer ExchangeId and MarketId properties, so a blank id is treated as -1 and
        ' falls to the NSE branch.
        If (ExchangeId = Constants.General.EX_ZALVITRO_VALUE And MarketId = Constants.General.MKT_EQUITY_VALUE) Then
            Me.txtSymbol.SelectAll()
            Me.txtSymbol.Focus()
        ElseIf (ExchangeId = Constants.General.EX_ZALVITRO_VALUE And MarketId = Constants.General.MKT_EGR_VALUE) Then
            Me.txtSymbolEGR.SelectAll()
            Me.txtSymbolEGR.Focus()
        Else
            txtSymbolNSE.SelectAll()
            txtSymbolNSE.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Because the fields are Shared, this call affects every selector, including ones that are
    ''' already on screen.
    ''' </summary>
    Public Shared Sub InitializeUtilitiesEMSnScrip(ByVal pobjUtilityEMS As UtilityEMS, ByVal pobjUtilityScip As UtilityScript)
        mobjUtilityEms = pobjUtilityEMS
        mobjUtilityScip = pobjUtilityScip

    End Sub

    Private Sub InitializeComponentCustom()
        Me.txtSymbol.Text = ""
        Me.txtSymbol.Enabled = True
        mblnHideLabels = False
        AddHandler Me.txtScripCode.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler Me.txtSeries.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
        AddHandler Me.txtSymbol.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
        AddHandler Me.txtSymbolNSE.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress

    End Sub

    'private methods
    Protected Sub FillSmartSearchControl()

        ' Clears the typed text first. Each group then binds one DataTable to its symbol, company
        ' and code boxes; boxes bound to the same list in one binding context share a currency
        ' manager, so choosing a row in one box moves the others to it.
        Me.txtSymbol.Text = ""
        txtSymbolNSE.Text = ""

        CType(txtSymbol, ListControl).DisplayMember = "Symbol"
        CType(txtSymbolNSE, ListControl).DisplayMember = "Symbol"
        CType(txtCompanyNSE, ListControl).DisplayMember = "SCCompanyName"
        CType(txtCompanyName, ListControl).DisplayMember = "SCCompanyName"
        CType(txtScripCode, ListControl).DisplayMember = "Token"
        CType(txtSeries, ListControl).DisplayMember = "Series"

        CType(txtSymbolEGR, ListControl).DisplayMember = "Symbol"
        CType(txtCompanyEGR, ListControl).DisplayMember = "SCCompanyName"
        CType(txtEGRScripcode, ListControl).DisplayMember = "Token"

        Dim mintNSEindex As Integer
        Dim mintBSEindex As Integer 'ZALVITRO
        Dim intSeriesIndex As Integer
        Dim intZalvitroEgrEquity As Integer

        ' Tables are found by the name "exchange|market|". IndexOf returns -1 when a table is
        ' absent, and that group keeps its previous data source.
        mintNSEindex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_NSE_VALUE & "|" & MKT_EQUITY_VALUE & "|")
        If (mintNSEindex >= 0) Then

            txtSymbolNSE.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintNSEindex)
            txtCompanyNSE.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintNSEindex)

        End If

        mintBSEindex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_ZALVITRO_VALUE & "|" & MKT_EQUITY_VALUE & "|")
        If (mintBSEindex >= 0) Then
            txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintBSEindex)
            txtCompanyName.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintBSEindex)
            txtScripCode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintBSEindex)

        End If

        ' The series list comes from a table named "Series" in the same data set.
        intSeriesIndex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf("Series")
        If (intSeriesIndex >= 0) Then
            txtSeries.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intSeriesIndex)
        End If

        intZalvitroEgrEquity = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_ZALVITRO_VALUE & "|" & MKT_EGR_VALUE & "|")
        If (intZalvitroEgrEquity >= 0) Then
            txtSymbolEGR.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intZalvitroEgrEquity)
            txtCompanyEGR.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intZalvitroEgrEquity)
            txtEGRScripcode.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(intZalvitroEgrEquity)
        End If

    End Sub

#Region "Form Load"

    ''' <summary>
    ''' The fill runs only if any of the three symbol lists is null or empty, and the completion
    ''' flag is set only after it, which opens PopulateCurrentToken.
    ''' </summary>
    Private Sub ContractSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mblnLoadingComplete = False
        If txtSymbol.Items Is Nothing OrElse txtSymbol.Items.Count = 0 OrElse txtSymbolNSE.Items Is Nothing OrElse txtSymbolNSE.Items.Count = 0 OrElse txtSymbolEGR.Items Is Nothing OrElse txtSymbolEGR.Items.Count = 0 Then
            FillSmartSearchControl()
        End If

        mblnLoadingComplete = True
    End Sub
#End Region

#End Region


    'related to autocomplete list

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Blank text returns early and keeps the previous old symbol. Otherwise the stored copy is
        ' kept trimmed and upper-cased; for example, " abc " is stored as "ABC".
        Try
            If (String.IsNullOrWhiteSpace(txtSymbol.Text.Trim.ToUpper)) Then
                Return
            End If
            If (mstrOldSymbol.Trim.ToUpper <> txtSymbol.Text.Trim.ToUpper) Then
                mstrOldSymbol = txtSymbol.Text.Trim.ToUpper
            End If

            If mblnDoNotFireAnyEvent = False Then
            End If
        Catch ex As Exception
            ' Any exception is logged and swallowed, so a focus change never raises an error to
            ' the form.
            Logger.WriteLog("Error in ContractSelector.txtSymbol_LostFocus() : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when either id is zero or negative, or when the symbol, instrument name or
    ''' expiry date is blank. Strike price and option type are not checked, and a null string makes
    ''' Trim throw, which the caller catches.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, _
                                        ByVal pintMarketId As Integer, _
                                        ByVal pstrSymbol As String, _
                                        ByVal pstrInstrumentName As String, _
                                        ByVal pstrExpiryDate As String, _
                                        ByVal pstrStrikePrice As String, _
                                        ByVal pstrOptionType As String) As Boolean
        If (pintExchangeId <= 0 OrElse pintMarketId <= 0 OrElse pstrSymbol.Trim.Length = 0 OrElse _
            pstrInstrumentName.Trim.Length = 0 OrElse pstrExpiryDate.Trim.Length = 0) Then
            Return False
        End If
        Return True
    End Function


    Private Sub txtSeries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.SelectedIndexChanged

        Dim mintNSEindex As Integer
        Dim drTable As DataRow()

        Dim dtSymInRow As DataRow
        Dim dtSymInTable As DataTable

        mintNSEindex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_NSE_VALUE & "|" & MKT_EQUITY_VALUE & "|")
        CType(txtSymbol, ListControl).DisplayMember = "Symbol"

        If (mintNSEindex >= 0) Then

            ' Single quotes are doubled for the DataTable.Select filter; for example, series A'B
            ' becomes the filter Series = 'A''B'.
            drTable = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintNSEindex).Select("Series = '" & txtSeries.Text.Trim.Replace("'", "''") & "'")

            ' Clone copies only the schema, so the filtered rows are copied in with ImportRow and
            ' the source table is left unchanged.
            dtSymInTable = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintNSEindex).Clone

            For Each dtSymInRow In drTable
                dtSymInTable.ImportRow(dtSymInRow)
            Next

            ' The data source is cleared before the display member is set and the list is rebound.
            ' Each box gets its own BindingSource, so the symbol and company boxes no longer share
            ' a position, which is why txtSymbolNSE_SelectedIndexChanged sets the company text
            ' itself.
            txtSymbolNSE.DataSource = Nothing
            CType(txtSymbolNSE, ListControl).DisplayMember = "Symbol"
            txtSymbolNSE.DataSource = New BindingSource(dtSymInTable, Nothing)

            txtCompanyNSE.DataSource = Nothing
            CType(txtCompanyNSE, ListControl).DisplayMember = "SCCompanyName"
            txtCompanyNSE.DataSource = New BindingSource(dtSymInTable, Nothing)
        End If
    End Sub

    Public Sub PopulateCurrentToken()

        ' Before Load completes, the call is ignored and mintToken keeps whatever value it had.
        If (mblnLoadingComplete = True) Then

            Try
                ' The string ids are passed to Integer parameters through implicit conversion. A
                ' non-numeric id throws, the exception is logged, and mintToken is left unchanged.
                If (CheckParameters(mstrExchangeId, mstrMarketId, Symbol, _
                                                    "", "", "", "") = True) Then
                    ' The token becomes the found contract's Id, or 0 when GetScript returns
                    ' Nothing.
                    mobjCurrentContract = mobjUtilityScip.GetScript(mstrExchangeId, mstrMarketId, Symbol, _
                                                                            "", "", "", "", ShowNameInSymbol)

                    If (Not mobjCurrentContract Is Nothing) Then
                        mintToken = mobjCurrentContract.Id
                    Else
                        mintToken = 0
                    End If
                Else
                    mintToken = 0
                End If
            Catch ex As Exception
                Logger.WriteLog("EQ :PopulateCurrentToken " & ex.Message)
                Logger.WriteLog("EQ :PopulateCurrentToken " & ex.StackTrace)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' This flag is passed to GetScript when PopulateCurrentToken resolves the contract.
    ''' </summary>
    Public Property ShowNameInSymbol() As Boolean

    Private Sub txtSymbolNSE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbolNSE.SelectedIndexChanged

        Dim mintEQBSEindex As Integer
        Dim drTable As DataRow()

        Dim dtSymInRow As DataRow
        Dim dtSymInTable As DataTable

        ' The company box is filled from the first row that matches both the current series and
        ' the typed NSE symbol; when nothing matches, the company text is left unchanged.
        If (Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing) Then
            mintEQBSEindex = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(EX_NSE_VALUE & "|" & MKT_EQUITY_VALUE & "|")
            CType(txtSymbol, ListControl).DisplayMember = "Symbol"
            If (mintEQBSEindex >= 0) Then
                If (Not Me.txtSymbolNSE.Text.Trim = "") Then
                    drTable = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintEQBSEindex).Select("Series='" + txtSeries.Text.Trim.Replace("'", "''") + "' AND " & _
                                                                                " Symbol = '" & Me.txtSymbolNSE.Text.Trim.Replace("'", "''") & "'")
                    dtSymInTable = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(mintEQBSEindex).Clone


                    For Each dtSymInRow In drTable
                        dtSymInTable.ImportRow(dtSymInRow)
                    Next
                    If (dtSymInTable.Rows.Count > 0) Then


                        txtCompanyNSE.Text = dtSymInTable.Rows(0)("SCCompanyName")


                    End If
                End If
            End If
        End If

        ' The event is raised even if the company lookup found nothing. It is suppressed by
        ' DoNotFireAnyEvents, by ByPassSymChange or by a blank symbol.
        If (Not mblnDoNotFireAnyEvent) Then
            If (Not ByPassSymChange AndAlso _
                (Me.txtSymbolNSE.Text.Trim <> "")) Then

                RaiseEvent NSEEQSymbolValueChanged(sender, e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' This handler applies the same three suppression checks as the NSE handler, but it does no
    ''' company lookup.
    ''' </summary>
    Private Sub txtSymbol_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedValueChanged
        If (Not mblnDoNotFireAnyEvent) Then
            If (Not ByPassSymChange AndAlso _
                (Me.txtSymbol.Text.Trim <> "")) Then

                RaiseEvent EQSymbolValueChanged(sender, e)
            End If
        End If
    End Sub
    Private Sub txtSymbolEGR_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbolEGR.SelectedValueChanged
        If (Not mblnDoNotFireAnyEvent) Then
            If (Not ByPassSymChange AndAlso _
                (Me.txtSymbolEGR.Text.Trim <> "")) Then

                RaiseEvent EGRSymbolValueChanged(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The field and the property share one value, so callers can set it either way to mute the
    ''' symbol events while they change the lists in code.
    ''' </summary>
    Public blnByPassSymChange As Boolean = False
    Public Property ByPassSymChange() As Boolean
        Get
            Return blnByPassSymChange
        End Get
        Set(ByVal value As Boolean)
            blnByPassSymChange = value
        End Set
    End Property

    ''' <summary>
    ''' Covers the ZALVITRO equity symbol box only.
    ''' </summary>
    Public Property ContractSymbol() As String()
        Get
            ' This property passes the Choices array of txtSymbol straight through in both
            ' directions.
            Return Me.txtSymbol.Choices
        End Get
        Set(ByVal value As String())
            Me.txtSymbol.Choices = value
        End Set
    End Property


    ''' <summary>
    ''' The property only stores the flag; no code in this class reads it to resize anything.
    ''' </summary>
    Public Property ContractSelectorResize() As Boolean
        Get
            Return mblnContractSelectorResize
        End Get
        Set(ByVal value As Boolean)
            mblnContractSelectorResize = value
        End Set
    End Property

#Region "Smart Search"

#End Region

End Class
