' Drives a contract and security search form whose filter boxes feed one another. Exchange,
' market, instrument type, company, symbol, MCFMNF and rollover changes refill the symbol choices,
' option types, expiry dates or company name, from business logic or the SQL utility as
' mblnIsZALRORO selects. A search is carried to a background worker as a SearchScrips object.
' DoWork picks a query by mintMarketID and passes the results to a list-filling method.
' RunWorkerCompleted then parses mstrStringBuilder into the list view and resets the cursor and
' mblnsearchincomplete.
Imports InheritedList
Imports GetDataForStocks
Imports Constants
Imports GUI
Imports RecordSplitter

Partial Public Class frmSearchContracts
    Inherits cmpForm

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "ListView Column Index"
    ''' <summary>
    ''' Values follow declaration order from zero (Id = 0, StrikePrice = 12, TradingUnit = 18), so
    ''' inserting or reordering a member shifts every later value.
    ''' </summary>
    Private Enum Contracts
        Id
        Token
        Symbol
        SecurityId
        ExchangeId
        MarketId
        InstrumentName
        ExpiryDate
        DisplayExpiryDate
        Name
        ExcerciseStartDate
        ExcerciseEndDate
        StrikePrice
        OptionType
        BoardLotQuantity
        TickSize
        Position
        PQFactor
        TradingUnit
    End Enum

    ''' <summary>
    ''' Zero-based like Contracts: Id = 0, NSEToken = 5, ZALVITROGroupName = 12; members must keep
    ''' this order.
    ''' </summary>
    Private Enum Securities
        Id
        Symbol
        Series
        CompanyName
        ZALVITROToken
        NSEToken
        ZALVITROBoardLotQuantity
        NSEBoardLotQuantity
        ZALVITROTickSize
        NSETickSize
        ZALVITROScriptId
        ZALVITROScriptName
        ZALVITROGroupName
    End Enum

#End Region

#Region "Scriptmaster"
    ''' <summary>
    ''' Search criteria passed as the worker's argument; each market branch of DoWork reads only
    ''' some fields, so a field set for the wrong market is silently ignored.
    ''' </summary>
    Private Class SearchScrips
        Friend ExchangeID As Integer
        Friend MarketID As Integer
        Friend Symbol As String
        Friend Series As String
        Friend CompanyName As String
        Friend Group As String
        Friend Name As String
        Friend InstrumentName As String
        Friend DisplayExpiryDate As String
        Friend OptionType As String
        Friend MCFMNF As String
        Friend RollOver As String
        Friend SecurityType As String 'RepoContract
        Friend SettlementType As String 'RepoContract
        Friend RepoType As String 'RepoContract
        Friend RepoTenure As String 'RepoContract
    End Class
#End Region

    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged
        ' mblnIsZALRORO picks the data source. The SQL variant takes no MCFMNF or rollover
        ' arguments.
        If Not mblnIsZALRORO Then
            ' Blank company and blank MCFMNF and rollover arguments make the symbol list depend
            ' only on exchange, market and instrument type.
            txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, "", False, False, "", "")
        Else
            txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, "", False, False)
        End If
        ' Option types depend on exchange and instrument type, and the symbol is cleared after, so
        ' no symbol from the previous instrument type survives.
        mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), cboInstType.Text, True, False)
        txtSymbol.Text = ""

    End Sub

    Private Sub txtCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompany.SelectedIndexChanged
        ' An empty company clears the symbol and skips the lookup entirely.
        If txtCompany.Text.Trim.Length = 0 Then
            txtSymbol.Text = ""
            Exit Sub
        End If
        Dim iExchangeId As Integer
        Dim iMarketId As Integer
        Dim strScriptList As String()
        iExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        iMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        If mblnIsZALRORO = False Then
            ' Looks symbols up by company name with a blank instrument type; only the first match
            ' is used.
            strScriptList = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(iExchangeId, iMarketId, "", txtCompany.Text, True, False, "", "")
        Else
            strScriptList = mobjUtilityScripSQL.GetScriptSymbols(iExchangeId, iMarketId, "", txtCompany.Text, True, False)
        End If
        ' A null or empty result leaves the current symbol text unchanged.
        If Not strScriptList Is Nothing AndAlso strScriptList.Length > 0 Then
            ' If this assignment leads into txtSymbol_SelectedIndexChanged, that handler finds
            ' this method on the call stack and leaves txtCompany alone.
            txtSymbol.Text = strScriptList(0)
        End If
    End Sub


    Private Sub txtCompany_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompany.KeyUp
        If txtCompany.Text.Trim = "" Then
            ' Passes Nothing as event args, which the handler never reads; clearing the company
            ' box this way also clears the symbol.
            txtCompany_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            ' Reruns the symbol logic for a typed symbol, so expiry dates or company refresh even
            ' when nothing was picked from the list.
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim iExchangeId As Integer
        Dim iMarketId As Integer
        Dim strCompanyNames As String()
        Dim objStackTrace As System.Diagnostics.StackTrace
        ' An empty symbol clears the company but still falls through, so the lookups below run
        ' with an empty symbol.
        If txtSymbol.Text.Trim.Length = 0 Then
            txtCompany.Text = ""
        End If
        iExchangeId = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        iMarketId = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)
        ' Non-equity markets load expiry dates. Equity resolves the company instead, always
        ' through business logic, whatever mblnIsZALRORO is.
        If iMarketId <> MKT_EQUITY_VALUE Then
            If Not mblnIsZALRORO Then
                ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(iExchangeId, iMarketId, txtSymbol.Text, cboInstType.Text, False, False)
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.GetExpiryDates(iExchangeId, iMarketId, txtSymbol.Text, cboInstType.Text, False, False)
            End If
        Else
            strCompanyNames = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(iExchangeId, iMarketId, txtSymbol.Text)
            ' The stack trace tells whether the company handler is further up the call, so a
            ' company the user chose is not overwritten by the lookup from its own symbol.
            objStackTrace = New System.Diagnostics.StackTrace()
            If objStackTrace.ToString.Trim.IndexOf("txtCompany_SelectedIndexChanged") = -1 Then
                If Not strCompanyNames Is Nothing AndAlso strCompanyNames.Length > 0 Then
                    ' Several companies for one symbol blank the field rather than pick one;
                    ' exactly one fills it; none leaves it as is.
                    If strCompanyNames.Length > 1 Then
                        txtCompany.Text = ""
                    Else
                        txtCompany.Text = strCompanyNames(0)
                    End If
                End If
            End If
        End If
        ' The name filter is cleared on every symbol change.
        txtname.Text = ""
    End Sub

    ''' <summary>
    ''' Lets a caller pin the exchange before showing the form; FixCapacityGroup and FixMarket do
    ''' the same for their boxes.
    ''' </summary>
    Public Sub FixExchange()
        cboExchange.Enabled = False
    End Sub
    Public Sub FixCapacityGroup()
        cbocapacityGroup.Enabled = False
    End Sub
    Public Sub FixMarket()
        cboMarket.Enabled = False
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            Case 15
                ' Force the width of the Last Column
                If lvwSearchedContracts.View = Windows.Forms.View.Details AndAlso lvwSearchedContracts.Columns.Count > 0 Then
                    ' Width -2 sizes the column to its header, which for the last column stretches
                    ' it over the remaining width; reapplying it after base handling keeps it
                    ' filled after resizes.
                    lvwSearchedContracts.Columns( _
                    (lvwSearchedContracts.Columns.Count - 1)).Width = -2
                End If
        End Select
    End Sub

    Private Sub lvwSearchedContracts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSearchedContracts.KeyDown
        ' KeyValue carries no modifier bits, so Enter with Shift or Ctrl still matches even though
        ' KeyData would not.
        If (e.KeyValue = Keys.Enter Or e.KeyData = Keys.Enter) Then
            If lvwSearchedContracts.SelectedItems.Count > 0 Then
                btnAdd.PerformClick()
            End If
        End If
    End Sub
    Private Sub lvwSearchedContracts_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearchedContracts.LostFocus
        ' Once the list loses focus, Enter elsewhere on the form runs Refresh.
        Me.AcceptButton = btnRefresh
    End Sub

#Region "BackGround Worker"

    Private Sub mobjScriptMasterBW_dowork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim lobjSearchView As SearchScrips
        Dim lobjScripts As Utilities.ScriptCollection
        ' e.Argument must be a SearchScrips; TryCast yields Nothing otherwise and the first field
        ' read fails.
        lobjSearchView = TryCast(e.Argument, frmSearchContracts.SearchScrips)
        lobjScripts = Nothing

        ' The branch is chosen by mintMarketID, not lobjSearchView.MarketID, and equity and EGR
        ' share the securities query with Series.
        If mintMarketID = MKT_EQUITY_VALUE Or mintMarketID = MKT_EGR_VALUE Then
            lobjScripts = Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetSecurities(lobjSearchView.ExchangeID, lobjSearchView.MarketID, lobjSearchView.Symbol, lobjSearchView.Name, lobjSearchView.CompanyName, lobjSearchView.Group, lobjSearchView.Series)  'ESCR_Eligible
            AssignSecuritiesToListView(mintExchangeID, lobjScripts, mintMarketID)
        ElseIf mintMarketID = MKT_DEBT_VALUE Then
            ' Debt passes blanks for the repo, MCFMNF and rollover slots.
            lobjScripts = Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScrips(lobjSearchView.ExchangeID, lobjSearchView.MarketID, lobjSearchView.Symbol, lobjSearchView.Name, lobjSearchView.InstrumentName, lobjSearchView.DisplayExpiryDate, lobjSearchView.OptionType, lobjSearchView.Group, "", "", "", "", "", "")
            AssignBondsToListView(lobjScripts)
        ElseIf mintMarketID = MKT_REPO_VALUE Then ''RepoContract
            ' Repo puts CompanyName in the slot other branches fill with InstrumentName, and
            ' blanks option type and group.
            lobjScripts = Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScrips(lobjSearchView.ExchangeID, lobjSearchView.MarketID, lobjSearchView.Symbol, lobjSearchView.Name, lobjSearchView.CompanyName, lobjSearchView.DisplayExpiryDate, "", "", lobjSearchView.SecurityType, lobjSearchView.SettlementType, lobjSearchView.RepoType, lobjSearchView.RepoTenure, "", "")
            AssignRepoContractToListView(mintExchangeID, lobjScripts, mintMarketID)
        Else
            ' Every other market uses the scrip query with MCFMNF and rollover added.
            lobjScripts = Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScrips(lobjSearchView.ExchangeID, lobjSearchView.MarketID, lobjSearchView.Symbol, lobjSearchView.Name, lobjSearchView.InstrumentName, lobjSearchView.DisplayExpiryDate, lobjSearchView.OptionType, lobjSearchView.Group, "", "", "", "", lobjSearchView.MCFMNF, lobjSearchView.RollOver)
            AssignContractToListView(mintExchangeID, lobjScripts, mintMarketID)
        End If
    End Sub

    Private Sub mobjScriptMasterBW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        lvwSearchedContracts.BeginUpdate()
        lvwSearchedContracts.ColumnsChanged = True
        ' mstrStringBuilder must hold at least one character: removing at Length - 1 from an empty
        ' builder throws.
        mstrStringBuilder.Remove(mstrStringBuilder.Length - 1, 1)
        Dim objRecordSplitter As New RecordHelper(mstrStringBuilder.ToString)
        lvwSearchedContracts.SetMessage(objRecordSplitter)
        lvwSearchedContracts.EndUpdate()
        Me.Cursor = Cursors.Default
        lvwSearchedContracts.Select()
        ' The worker is disposed after each run, so each search needs a fresh one.
        mobjScriptMasterBW.Dispose()
        ' Clearing this flag marks the search as finished.
        mblnsearchincomplete = False
    End Sub

    ' The worker reports no progress, so nothing is shown while it runs.
    Private Sub mobjScriptMasterBW_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
    End Sub
#End Region

    Private Sub txtname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtname.KeyPress
        ' Any key press in the name box clears symbol and company, so a name search starts without
        ' them.
        txtSymbol.Text = ""
        txtCompany.Text = ""
    End Sub

    Private Sub FillCapacityGroup()
        Dim iExchangeId As Integer = Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeId(cboExchange.Text)
        Dim iMarketId As Integer = Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketId(cboMarket.Text)
        ' The list is cleared before adding, so repeated calls do not duplicate groups.
        cbocapacityGroup.Items.Clear()
        cbocapacityGroup.Items.AddRange(Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetDistinctGroup(iExchangeId, iMarketId, False))
    End Sub
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ISearchEventArgs)
    Public Delegate Sub SelectionFinishedOnInterfaceEventHandler(ByVal sender As Object, ByVal e As ISearchEventArgs)

#Region "Populate MCFMNF and RollOver"
    Private Sub Fill_MCFMNF()
        Dim iExchangeId As Integer = Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeId(cboExchange.Text)
        Dim iMarketId As Integer = Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketId(cboMarket.Text)
        ' Cleared first for the same reason; the choices come from the current exchange and
        ' market.
        cboMCFMNF.Items.Clear()
        cboMCFMNF.Items.AddRange(Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetDistinctSLB_MCF_MNF(iExchangeId, iMarketId, False))
    End Sub


    Private Sub Fill_RollOver()
        ' These two strings are compared literally in both selection handlers below, so changing
        ' them here means changing them there too.
        Dim strRollOverChoices As String() = New String(1) {}
        strRollOverChoices(0) = "With RollOver"
        strRollOverChoices(1) = "Without RollOver"
        cboRollOver.Items.Clear()
        cboRollOver.Items.AddRange(strRollOverChoices)
    End Sub

    Private Sub cboMCFMNF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMCFMNF.SelectedIndexChanged
        ' The rollover choice maps to a symbol filter: "With RollOver" gives "R,", the other
        ' choice gives ",", and no choice gives "".
        Dim strRollOver As String = ""
        If cboRollOver.Text <> "" Then
            If cboRollOver.SelectedItem.ToString = "With RollOver" Then
                strRollOver = "R,"
            Else : strRollOver = ","
            End If
        End If
        ' Symbols are refilled only when an MCFMNF is chosen, and always through UtilityScript,
        ' whatever mblnIsZALRORO is.
        If cboMCFMNF.Text <> "" Then
            txtSymbol.ChoiceswithBlank = Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), "", "", False, False, cboMCFMNF.Text, strRollOver)
            txtSymbol.Text = ""
        End If
    End Sub

    Private Sub cboRollOver_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRollOver.SelectedIndexChanged
        Dim strRollOver As String = ""
        ' Unlike the MCFMNF handler, this refills symbols whenever a rollover is chosen, passing
        ' cboMCFMNF.Text even when it is blank.
        If cboRollOver.Text <> "" Then
            If cboRollOver.SelectedItem.ToString = "With RollOver" Then
                strRollOver = "R,"
            Else : strRollOver = ","
            End If
            txtSymbol.ChoiceswithBlank = Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScriptSymbols(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), "", "", False, False, cboMCFMNF.Text, strRollOver)
            txtSymbol.Text = ""
        End If
    End Sub
#End Region
End Class
