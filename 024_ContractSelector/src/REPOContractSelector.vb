Imports GUI
Imports Utilities
Imports Constants
Imports Infrastructure

Partial Public Class REPOContractSelector
    Inherits cmpUserControl

#Region " Class Variables Declaration "

#Region "Variables Declaration"
    Private Shared mobjUtilityEms As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
    Private mstrExchangeId As String = Constants.General.EX_ZALVITRO_VALUE
    Private mstrMarketId As String = Constants.General.MKT_REPO_VALUE
    ''' <summary>
    ''' When True, each level also fills from partial criteria and lower levels are not cleared on
    ''' change.
    ''' </summary>
    Public blnIsSearchContracts As Boolean = False
    Private mstrOldSymbol As String = ""
    ''' <summary>
    ''' A value of 0 means no contract was resolved.
    ''' </summary>
    Private mintToken As Integer
    Private mobjCurrentContract As Utilities.ContractBase

#End Region

#End Region

#Region "Constructor of WER"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Methods and Properties"

    Public ReadOnly Property MarketId() As Integer
        Get
            ' A blank id is replaced by "-1", and the field itself is rewritten. A non-numeric id
            ' makes Integer.Parse throw.
            If mstrMarketId Is Nothing OrElse mstrMarketId.Trim.Length = 0 Then
                mstrMarketId = "-1"
            End If
            Return Integer.Parse(mstrMarketId)
        End Get
    End Property

    ''' <summary>
    ''' To Get ExchangeId of REPOContractSelector
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExchangeId() As Integer
        Get
            ' A blank id is replaced by "-1", and the field itself is rewritten. A non-numeric id
            ' makes Integer.Parse throw.
            If mstrExchangeId Is Nothing OrElse mstrExchangeId.Trim.Length = 0 Then
                mstrExchangeId = "-1"
            End If
            Return Integer.Parse(mstrExchangeId)
        End Get
    End Property
    ''' <summary>
    ''' To Get / Set SecurityType in the REPOContractSelector
    ''' </summary>
    ''' <value>Setting SecurityType Description</value>
    ''' <returns>Security Type</returns>
    ''' <remarks></remarks>
    Public Property SecurityType() As String
        Get
            Return cboSecurityType.Text
        End Get
        Set(ByVal Value As String)
            ' The selection is cleared first, so a value that matches no item leaves nothing
            ' selected.
            cboSecurityType.SelectedIndex = -1
            ' Value must not be Nothing, because it is trimmed here. A blank value only clears the
            ' selection and does not reload symbols.
            If Value.Trim.Length > 0 Then
                Dim inti As Integer
                For inti = 0 To cboSecurityType.Items.Count - 1
                    If cboSecurityType.Items(inti) = Value.ToString.Trim() Then
                        cboSecurityType.SelectedIndex = inti
                        Exit For
                    End If
                Next
                If Value IsNot Nothing Then
                    FillSmartSearchControl()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' To Get / Set Symbol in the REPOContractSelector
    ''' </summary>
    ''' <value>To set Symbol.</value>
    ''' <returns>Symbol</returns>
    ''' <remarks></remarks>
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
    ''' To Get Symbols in SymbolChoice
    ''' </summary>
    ''' <value>To get Symbols</value>
    ''' <remarks></remarks>
    Public WriteOnly Property SymbolChoice() As String()
        Set(ByVal Value As String())
            txtSymbol.DataSource = Value
        End Set
    End Property
    ''' <summary>
    ''' To Get / Set SettlementType in the REPOContractSelector
    ''' </summary>
    ''' <value>To set SettlementType.</value>
    ''' <returns>SettlementType</returns>
    ''' <remarks></remarks>
    Public Property SettlementType() As String
        Get
            Return cboSettlementType.Text
        End Get
        Set(ByVal Value As String)
            ' The list must be refilled before Text is assigned, because SetSettlementType clears
            ' Text and selects the first item. Setting Text first would be overwritten.
            FillSettlementType()
            cboSettlementType.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' To Get / Set RepoType in the REPOContractSelector
    ''' </summary>
    ''' <value>To set RepoType.</value>
    ''' <returns>RepoType</returns>
    ''' <remarks></remarks>
    Public Property RepoType() As String
        Get
            Return cboRepoType.Text
        End Get
        Set(ByVal Value As String)
            ' The list is refilled before Text is assigned, for the same reason as SettlementType.
            ' Selecting the first repo type during the fill also refreshes the tenor list.
            FillRepoTypeBasedOnSymbol()
            cboRepoType.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' To Get / Set RepoTenure in the REPOContractSelector
    ''' </summary>
    ''' <value>To set RepoTenure.</value>
    ''' <returns>RepoTenure</returns>
    ''' <remarks></remarks>
    Public Property RepoTenure() As String
        Get
            Return cboRepoTenor.Text
        End Get
        Set(ByVal Value As String)
            ' The list is refilled before Text is assigned, because SetRepoTenure clears Text and
            ' selects the first tenor.
            FillRepoTenure()
            cboRepoTenor.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' To Get / Set Maturity Date in the REPOContractSelector
    ''' </summary>
    ''' <value>To set Maturity Date</value>
    ''' <returns>Maturity Date</returns>
    ''' <remarks></remarks>
    Public Property MaturityDate() As String
        Get
            Return ctlExpiryDate.ExpiryDate
        End Get
        Set(ByVal Value As String)
            ' Expiry dates are reloaded first so that the assigned date can match one of the
            ' reloaded entries.
            FillExpiryDates()
            ctlExpiryDate.ExpiryDate = Value
        End Set
    End Property

    Public ReadOnly Property GetIntMaturityDate() As Long
        Get
            ' Returns 0 when no expiry date is chosen. A non-numeric exchange id makes CInt throw.
            If Not String.IsNullOrEmpty(ctlExpiryDate.ExpiryDate) Then
                Return CLng(mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), ctlExpiryDate.ExpiryDate, mstrMarketId))
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' To set RepoType.
    ''' </summary>
    ''' <value>To set tranferable</value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetTransferable() As String()
        Set(ByVal Value As String())
            cboRepoType.Items.Clear()
            cboRepoType.Text = ""
            Dim inti As Integer
            ' Value must not be Nothing, because its Length is read. Nothing entries are skipped.
            ' The first added item becomes selected, which raises SelectedIndexChanged and fills
            ' the next level. An empty array leaves the list empty with blank text.
            For inti = 0 To Value.Length - 1
                If Not Value(inti) Is Nothing Then
                    cboRepoType.Items.Add(Value(inti))
                    If cboRepoType.Items.Count > 0 Then
                        cboRepoType.SelectedIndex = 0
                    End If
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' To set SettlementType.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetSettlementType() As String()
        Set(ByVal Value As String())
            cboSettlementType.Items.Clear()
            cboSettlementType.Text = ""
            Dim inti As Integer
            ' Value must not be Nothing. Nothing entries are skipped, and the first added item is
            ' selected, which raises SelectedIndexChanged.
            For inti = 0 To Value.Length - 1
                If Not Value(inti) Is Nothing Then
                    cboSettlementType.Items.Add(Value(inti))
                    If cboSettlementType.Items.Count > 0 Then
                        cboSettlementType.SelectedIndex = 0
                    End If
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' To set RepoType. 
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetRepoType() As String()
        Set(ByVal Value As String())
            cboRepoType.Items.Clear()
            cboRepoType.Text = ""
            Dim inti As Integer
            ' This does the same as SetTransferable on cboRepoType. Value must not be Nothing, and
            ' Nothing entries are skipped.
            For inti = 0 To Value.Length - 1
                If Not Value(inti) Is Nothing Then
                    cboRepoType.Items.Add(Value(inti))
                    If cboRepoType.Items.Count > 0 Then
                        cboRepoType.SelectedIndex = 0
                    End If
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' To set RepoTenure.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetRepoTenure() As String()
        Set(ByVal Value As String())
            cboRepoTenor.Items.Clear()
            cboRepoTenor.Text = ""
            Dim inti As Integer
            ' Value must not be Nothing. Nothing entries are skipped, and the first added tenor is
            ' selected, which raises SelectedIndexChanged and fills the expiry dates.
            For inti = 0 To Value.Length - 1
                If Not Value(inti) Is Nothing Then
                    cboRepoTenor.Items.Add(Value(inti))
                    If cboRepoTenor.Items.Count > 0 Then
                        cboRepoTenor.SelectedIndex = 0
                    End If
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' To set ExpiryDates.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetExpiryDates() As String()
        Set(ByVal Value As String())
            ' The dates are assigned before the control is told to select the first one.
            ctlExpiryDate.ExpiryDates = Value
            ctlExpiryDate.SelectFirstExpiryDate = True
        End Set
    End Property
    ''' <summary>
    ''' To set CurrentToken.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CurrentToken() As Integer
        Get
            Return mintToken
        End Get
        Set(ByVal Value As Integer)
            mintToken = Value
        End Set
    End Property
    ''' <summary>
    ''' Initialize Component
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeCustomComponet()
        AddHandler txtSymbol.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_AvoidSpecialChars_KeyPress
    End Sub
    ''' <summary>
    ''' Setting ExchangeId, MarketId and Fill the smart search control according to exchange, market and security type
    ''' </summary>
    ''' <param name="pstrExchangeId">Params ExchangeId</param>
    ''' <param name="pstrMarketId">Params MarketId</param>
    ''' <remarks></remarks>
    Public Sub SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        ' The ids are stored before the Try block, so FillSmartSearchControl uses them even if
        ' loading security types fails.
        mstrExchangeId = pstrExchangeId
        mstrMarketId = pstrMarketId
        ' Any failure here, such as a non-numeric id in CInt, is logged and the security type list
        ' is cleared.
        Try
            If mstrExchangeId.Trim.Length > 0 AndAlso mstrMarketId.Trim.Length > 0 Then
                cboSecurityType.Items.Clear()
                cboSecurityType.Items.AddRange(mobjUtilityScip.GetDistinctRepoSecurityType(CInt(mstrExchangeId), CInt(mstrMarketId)))
            End If
            ' Selecting index 0 raises SelectedIndexChanged, which already fills the symbols. The
            ' call below fills them again.
            If cboSecurityType.Items.Count > 0 Then
                cboSecurityType.SelectedIndex = 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in REPOContractSelector.SetExchangeMarket : " & ex.Message)
            cboSecurityType.Items.Clear()
            cboSecurityType.Text = ""
        End Try

        ' This call is outside the Try block, so its exceptions reach the caller.
        FillSmartSearchControl()

    End Sub
    ''' <summary>
    ''' To Select First SecurityType in combobox.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectFirstSecurityType()
        If cboSecurityType.Items.Count > 0 Then
            cboSecurityType.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' To focus on symbol.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFocusToSymbol()
        txtSymbol.SelectAll()
        txtSymbol.Focus()
        If txtSymbol.Items.Count > 0 Then
            txtSymbol.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Populate CurrentToken on business logic.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PopulateCurrentToken()
        Try
            ' The CInt conversions throw on a blank or non-numeric id before CheckParameters runs.
            ' The handler below then logs the error and resets mintToken to 0.
            If CheckParameters(CInt(mstrExchangeId), CInt(mstrMarketId), txtSymbol.Text, cboSecurityType.Text, ctlExpiryDate.ExpiryDate) Then
                ' The maturity is passed as the string form of GetIntMaturityDate, not the date
                ' text shown in the control.
                mobjCurrentContract = mobjUtilityScip.GetRepoScript(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim, cboSettlementType.Text.Trim, cboRepoType.Text.Trim, cboRepoTenor.Text.Trim, CStr(GetIntMaturityDate))
                If Not mobjCurrentContract Is Nothing Then
                    mintToken = CInt(mobjCurrentContract.Id)
                Else
                    ' A lookup that finds no contract also resets the token to 0.
                    mintToken = 0
                End If
            Else
                mintToken = 0
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in Current RepoToken" & ex.Message)
            mobjCurrentContract = Nothing
            mintToken = 0
        End Try

    End Sub

#End Region

#Region "Generic Functions"
    ''' <summary>
    ''' Populate SmartSearchControl according to ExchangeId, MarketId and SecurityType in the combobox.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillSmartSearchControl()
        If Not String.IsNullOrWhiteSpace(cboSecurityType.Text.Trim()) Then
            Dim Index As Integer

            If Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing Then
                ' The table key is built from the raw exchange and market strings, not parsed ids.
                ' For example, exchange "1", market "2" and security type "ABC" look up the table
                ' "1|2|ABC", so "01" would not match "1". When no table matches, the symbol list
                ' keeps its previous contents.
                Index = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mstrExchangeId & "|" & mstrMarketId & "|" & cboSecurityType.Text.Trim)
                ' DisplayMember is set before DataSource, so the list shows the Symbol column when
                ' it binds.
                txtSymbol.DisplayMember = "Symbol"
                If Index >= 0 Then

                    txtSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(Index)
                    txtSymbol.Update()

                    If txtSymbol.Items.Count > 0 Then
                        txtSymbol.SelectedIndex = 0
                    End If
                End If

            End If
            '********************* Fill Symbol control ********************************
        End If
    End Sub
    ''' <summary>
    ''' Populate SettlementType in the combobox.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus, txtSymbol.SelectedIndexChanged
        Try
            If Not String.IsNullOrWhiteSpace(txtSymbol.Text.Trim) Then
                FillSettlementType()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in ContractSelector.txtSymbol_LostFocus() : " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Populate SettlementType on Business logic
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillSettlementType()
        If cboSecurityType.Text.Trim.Length > 0 AndAlso txtSymbol.Text.Trim.Length > 0 Then
            Dim items() As String
            items = mobjUtilityScip.GetRepoSettlementType(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim)
            ' Assigning the list selects its first item, which raises
            ' cboSettlementType.SelectedIndexChanged and already fills repo types. The explicit
            ' call below runs the next level again, and it also runs when no item was added.
            SetSettlementType = items
            FillRepoTypeBasedOnSymbol()
        Else
            ' Outside search mode, a missing security type or symbol leaves the settlement list
            ' unchanged rather than clearing it.
            If blnIsSearchContracts Then
                ' In search mode a single filled criterion is enough, so the query runs with the
                ' other fields blank.
                If cboSecurityType.Text.Trim.Length > 0 Or txtSymbol.Text.Trim.Length > 0 Then
                    Dim items() As String
                    items = mobjUtilityScip.GetRepoSettlementType(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim)
                    SetSettlementType = items
                    FillRepoTypeBasedOnSymbol()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Populate RepoTypeBsedOnSymbol on Business logic.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillRepoTypeBasedOnSymbol()
        If cboSecurityType.Text.Trim.Length > 0 AndAlso txtSymbol.Text.Trim.Length > 0 AndAlso cboSettlementType.Text.Trim.Length > 0 Then
            Dim items() As String
            ' This branch does not call FillRepoTenure itself. It relies on SetTransferable
            ' selecting the first item, which raises cboRepoType.SelectedIndexChanged and fills
            ' the tenor. An empty result raises no event, so the tenor list is not refreshed.
            items = mobjUtilityScip.GetRepoTransferable(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim, cboSettlementType.Text.Trim)
            SetTransferable = items

        Else
            If blnIsSearchContracts Then
                If cboSecurityType.Text.Trim.Length > 0 Or txtSymbol.Text.Trim.Length > 0 Or cboSettlementType.Text.Trim.Length > 0 Then
                    Dim items() As String
                    items = mobjUtilityScip.GetRepoTransferable(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim, cboSettlementType.Text.Trim)
                    SetTransferable = items
                    FillRepoTenure()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Populate RepoTenure on Business logic.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillRepoTenure()
        If cboSecurityType.Text.Trim.Length > 0 AndAlso txtSymbol.Text.Trim.Length > 0 AndAlso cboSettlementType.Text.Trim.Length > 0 AndAlso cboRepoType.Text.Trim.Length > 0 Then
            Dim items() As String
            items = mobjUtilityScip.GetRepoTenure(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim, cboSettlementType.Text.Trim, cboRepoType.Text.Trim)
            SetRepoTenure = items
            ' Outside search mode, expiry dates are filled through
            ' cboRepoTenor.SelectedIndexChanged, which fires when SetRepoTenure selects the first
            ' tenor.
            If blnIsSearchContracts Then
                FillExpiryDates()
            End If

        Else
            If blnIsSearchContracts Then
                If cboSecurityType.Text.Trim.Length > 0 Or txtSymbol.Text.Trim.Length > 0 Or cboSettlementType.Text.Trim.Length > 0 Or cboRepoType.Text.Trim.Length > 0 Then
                    Dim items() As String
                    items = mobjUtilityScip.GetRepoTenure(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim, cboSettlementType.Text.Trim, cboRepoType.Text.Trim)
                    SetRepoTenure = items
                    FillExpiryDates()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Popolate ExpiryDates on Business logic
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillExpiryDates()
        If cboSecurityType.Text.Trim.Length > 0 AndAlso txtSymbol.Text.Trim.Length > 0 AndAlso cboSettlementType.Text.Trim.Length > 0 AndAlso cboRepoType.Text.Trim.Length > 0 AndAlso cboRepoTenor.Text.Trim.Length > 0 Then
            Dim items() As String
            items = mobjUtilityScip.GetRepoExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim, cboSettlementType.Text.Trim, cboRepoType.Text.Trim, cboRepoTenor.Text.Trim)
            SetExpiryDates = items
        Else

            If blnIsSearchContracts Then
                If cboSecurityType.Text.Trim.Length > 0 Or txtSymbol.Text.Trim.Length > 0 Or cboSettlementType.Text.Trim.Length > 0 Or cboRepoType.Text.Trim.Length > 0 Or cboRepoTenor.Text.Trim.Length > 0 Then
                    Dim items() As String
                    items = mobjUtilityScip.GetRepoExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), cboSecurityType.Text.Trim, txtSymbol.Text.Trim, cboSettlementType.Text.Trim, cboRepoType.Text.Trim, cboRepoTenor.Text.Trim)
                    SetExpiryDates = items
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Populate CheckParameters on Business logic
    ''' </summary>
    ''' <param name="pintExchangeId">Params ExchangeId</param>
    ''' <param name="pintMarketId">Params MarketId</param>
    ''' <param name="pstrSymbol">Params Symblo</param>
    ''' <param name="pstrSecurityType">Params SecurityType</param>
    ''' <param name="pstrMaturityDate">Params MaturityDate</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrSecurityType As String, ByVal pstrMaturityDate As String) As Boolean
        ' Ids must be positive, so the "-1" that MarketId and ExchangeId substitute for a blank
        ' value never passes. Symbol, security type and maturity must be non-blank after trimming.
        If pintExchangeId <= 0 OrElse pintMarketId <= 0 OrElse pstrSymbol.Trim.Length = 0 OrElse pstrSecurityType.Trim.Length = 0 OrElse pstrMaturityDate.Trim.Length = 0 Then
            Return False
        End If

        Return True
    End Function
    
#End Region

#Region "Events"

    Private Sub LoadSymbolBasedOnSecurityType(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecurityType.SelectedIndexChanged
        If Not String.IsNullOrWhiteSpace(cboSecurityType.Text.Trim()) Then
            FillSmartSearchControl()
        End If
    End Sub

    ''' <summary>
    ''' Event indicates symbol was changed.
    ''' </summary>
    ''' <param name="sender">Sender Params</param>
    ''' <param name="e">E Params</param>
    ''' <remarks>Fill SettlementType according to SecurityType and Symbol values</remarks>
    Private Sub SymbolTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The "And" operator evaluates both sides, so SelectedItem is compared even when search
        ' mode is off.
        If blnIsSearchContracts And cboSecurityType.SelectedItem <> "" Then
            FillSettlementType()
        End If
    End Sub
    ''' <summary>
    ''' Event indicates symbol was lost focus.
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params</param>
    ''' <remarks>When symbol was lost focus , filled SettlementType and set values of RepoType, RepoTenor and ExpiryDates to nulls.</remarks>
    Private Sub SymbolLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The comparison is trimmed and case-insensitive, so changing only case or spacing
            ' does not refill the lists. The stored old symbol is upper-cased here, but the Symbol
            ' setter stores it as given.
            If Not mstrOldSymbol.Trim.ToUpper = txtSymbol.Text.Trim.ToUpper Then
                FillSettlementType()
                mstrOldSymbol = txtSymbol.Text.Trim.ToUpper
                ' Outside search mode, the lower levels are emptied so that entries from the
                ' previous symbol cannot stay selected.
                If Not blnIsSearchContracts Then
                    cboRepoType.Items.Clear()
                    cboRepoType.Text = ""
                    cboRepoTenor.Items.Clear()
                    cboRepoTenor.Text = ""
                    ctlExpiryDate.ExpiryDates = Nothing
                End If

            End If

        Catch ex As Exception
            Logger.WriteLog("Error in REPOContractSelector.SymbolLostFocus : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Event indicates SettlementType was chaanged
    ''' </summary>
    ''' <param name="sender"> Sender Params</param>
    ''' <param name="e">E Params</param>
    ''' <remarks>Filled RepoTypeBasedOnSymbol and set values of cboRepoTenor, ctlExpiryDate to nulls</remarks>
    Private Sub SettlementTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FillRepoTypeBasedOnSymbol()
            ' Outside search mode, tenor and expiry dates are cleared so they must be chosen again
            ' for the new settlement type.
            If Not blnIsSearchContracts Then
                cboRepoTenor.Items.Clear()
                cboRepoTenor.Text = ""

                ctlExpiryDate.ExpiryDates = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in SettlementTypeChanged : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Event indicates RepoType index  was changed
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params.</param>
    ''' <remarks>Filled RepoTenure and Filled ExpiryDates.</remarks>
    Private Sub RepoTypeIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            FillRepoTenure()
            If Not blnIsSearchContracts Then
                ctlExpiryDate.ExpiryDates = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in RepoTypeIndexChanged : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Event indicates RepoTenure index  was changed.
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params.</param>
    ''' <remarks>Filled ExpiryDates.</remarks>
    Private Sub RepoTenureIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            FillExpiryDates()

        Catch ex As Exception
            Logger.WriteLog("Error in RepoTenureIndexChanged : " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Event indicates Textbox of cboSecurityType is changed.
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params.</param>
    ''' <remarks>Filled symbol and ExpiryDates according to Text of cboSecurityType.</remarks>
    Private Sub cboSecurityType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The "And" operator evaluates both sides, so the security type text is read even when
        ' search mode is off.
        If blnIsSearchContracts And cboSecurityType.Text.Trim = "" Then
            txtSymbol.Text = ""
            ' The IsNumeric and greater-than-zero checks keep CInt from throwing on blank or
            ' non-numeric ids. When they fail, the symbol choices are left as they were.
            If mstrExchangeId.Trim.Length > 0 AndAlso IsNumeric(mstrExchangeId) AndAlso CDbl(mstrExchangeId) > 0 AndAlso mstrMarketId.Trim.Length > 0 AndAlso IsNumeric(mstrMarketId) AndAlso CDbl(mstrMarketId) > 0 Then
                ' An empty filter asks for every repo symbol of the exchange and market.
                txtSymbol.Choices = mobjUtilityScip.GetScriptRepoSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), "")
            End If
            FillExpiryDates()
        End If

    End Sub
    ''' <summary>
    ''' Event indicates Textbox of cboRepoType is changed.
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params.</param>
    ''' <remarks>Filled RepoTenure and set nulls to expiry dates.</remarks>
    Private Sub cboRepoType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        FillRepoTenure()
        If Not blnIsSearchContracts Then
            ctlExpiryDate.ExpiryDates = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Change SettlementType based on selected symbol.
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params.</param>
    ''' <remarks></remarks>
    Private Sub cboSettlementType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSettlementType.SelectedIndexChanged
        FillRepoTypeBasedOnSymbol()
    End Sub
    ''' <summary>
    ''' Change  RepoTenure based on selected RepoType.
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params.</param>
    ''' <remarks></remarks>
    Private Sub cboRepoType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRepoType.SelectedIndexChanged
        FillRepoTenure()
    End Sub
    ''' <summary>
    ''' Change ExpiryDates based on selected RepoTenure when click on the events.
    ''' </summary>
    ''' <param name="sender">Sender Params.</param>
    ''' <param name="e">E Params.</param>
    ''' <remarks></remarks>
    Private Sub cboRepoTenor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRepoTenor.SelectedIndexChanged
        FillExpiryDates()
    End Sub

#End Region

End Class
