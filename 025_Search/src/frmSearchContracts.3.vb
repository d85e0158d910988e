' Drives a contract and security search form: loading fills the exchange and market lists and sets
' up one background worker, and each exchange or market choice then reshapes the filter controls
' and refills their choices. Repo markets swap the usual filters for a separate repo selector
' control. The search methods pack the filters into a SearchScrips object, set the list headers,
' and hand that object to the shared worker. The two Assign methods flatten a result collection
' into mstrStringBuilder as pipe-separated fields, with a tilde after each record. Adding raises
' both selection events with the chosen scrips, and closing raises them with Nothing.
Imports System.Collections.Concurrent
Imports System.Data.SqlClient
Imports System.Windows.Forms.ComboBox
Imports CommonDialog
Imports Constants
Imports Constants.Classes
Imports GUI
Imports ExpiryDateControl
Imports Utilities
Imports Utilities.UtilitiesHelper
Partial Public Class frmSearchContracts
    Inherits cmpForm

    Private Sub frmSearchContracts_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The market list loses its OFS entry here, and loses it again in
        ' cboExchange_SelectedIndexChanged because that handler refills the markets for each
        ' exchange.
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
        cboMarket.Items.Remove(General.MKT_OFS)
        ' Pressing Enter anywhere on the form runs RefreshForm through the Refresh button.
        Me.AcceptButton = btnRefresh
        txtSymbol.Text = ""
        PopulateGroupNames()

        ' One worker is created per form and reused by every search method. RunWorkerAsync raises
        ' InvalidOperationException while the worker is still busy, so a search can start only
        ' after the previous one completes.
        mobjScriptMasterBW = New System.ComponentModel.BackgroundWorker()
        ' Without this flag ReportProgress throws, so DoWork could not raise ProgressChanged.
        mobjScriptMasterBW.WorkerReportsProgress = True
        AddHandler mobjScriptMasterBW.DoWork, AddressOf mobjScriptMasterBW_dowork
        AddHandler mobjScriptMasterBW.ProgressChanged, AddressOf mobjScriptMasterBW_ProgressChanged
        AddHandler mobjScriptMasterBW.RunWorkerCompleted, AddressOf mobjScriptMasterBW_RunWorkerCompleted
        lvwSearchedContracts.ScreenId = CStr(1007)

        ' Focus on the combo
        cboExchange.Focus()

        ' In ZALRORO mode, FillControlsOnMarketChange reads symbols, expiries and instruments through
        ' mobjUtilityScripSQL, so it depends on the instance set here.
        If mblnIsZALRORO = True Then
            ' These three are assigned only in ZALRORO mode, so code that reads them must run
            ' under the same mode check.
            mobjUtilityScripSQL = UtilityScritSql.GetInstance
            mobjUtilityScrip = UtilityScript.GetInstance
            mobjSQLConnection = UtilityScritSql.MastersConnection
        End If

        ' Set True at load. The market handler sets it False once a repo market is chosen, and
        ' nothing in this code sets it back.
        ctlRepoContractSelector.blnIsSearchContracts = True

    End Sub

    ''' <summary>
    ''' The four equity lists are shared, so they are assigned once from outside and read by every
    ''' instance. FillControlsOnMarketChange reads them when an equity market is chosen: ZALVITRO
    ''' takes the ZALVITRO pair and every other exchange takes the NSE pair. They must be assigned
    ''' before that happens.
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
    ''' <summary>
    ''' Runs on each non-repo market change, after EnableDisableControlsBasedOnMarket has set
    ''' visibility. For equity it sets only the symbol and company choices. For any other market it
    ''' also refills instrument types, expiries and option types. For example, ZALVITRO with the
    ''' derivative market adds the capacity groups, and any SLB market adds the MCFMNF and rollover
    ''' lists.
    ''' </summary>
    Private Sub FillControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        'suspend the drawing so that paint will not be called until control reset completed
        'note:can't use the me.suspend;me.resume because they will not work nested together 
        'used in fillmarket and fillexchange,loading of form                            
        Me.DoubleBuffered = True
        ' Equity choices come from the preloaded shared arrays. Any exchange other than ZALVITRO gets
        ' the NSE lists. Other markets fetch symbols per exchange and market, through the SQL
        ' utility in ZALRORO mode or the business logic otherwise.
        If pintMarketId = General.MKT_EQUITY_VALUE Then
            If pintExchangeId = General.EX_ZALVITRO_VALUE Then
                txtSymbol.ChoiceswithBlank = mobjZALVITRO_EQ_Symbols
                txtCompany.ChoiceswithBlank = mobjZALVITRO_EQ_CompanyNames
            Else
                txtSymbol.ChoiceswithBlank = mobjNSE_EQ_Symbols
                txtCompany.ChoiceswithBlank = mobjNSE_EQ_CompanyNames
            End If
        Else
            If mblnIsZALRORO = False Then
                txtSymbol.ChoiceswithBlank = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(pintExchangeId, pintMarketId)
            Else
                txtSymbol.ChoiceswithBlank = mobjUtilityScripSQL.GetScriptSymbols(pintExchangeId, pintMarketId)
            End If
        End If
        ' The capacity group list is emptied on every market change. It is refilled only for ZALVITRO
        ' derivative or currency, the same condition that makes it visible.
        cbocapacityGroup.Items.Clear()
        If Not pintMarketId = General.MKT_EQUITY_VALUE Then
            Me.DoubleBuffered = True
            ' Instruments are cleared before AddRange, so picking a market twice does not
            ' duplicate entries.
            cboInstType.Items.Clear()

            If mblnIsZALRORO = False Then
                ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(pintExchangeId, pintMarketId))
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
                cboInstType.Items.AddRange(mobjUtilityScripSQL.FetchInstrumentNames(pintExchangeId, pintMarketId))
            End If

            ' Option types depend on both the exchange and the instrument combo's current text, so
            ' this call has to follow the refill of the instrument list.
            mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, pintExchangeId, cboInstType.Text)

            If (pintExchangeId = General.EX_ZALVITRO_VALUE AndAlso (pintMarketId = General.MKT_DERIVATIVE_VALUE OrElse pintMarketId = General.MKT_CURRENCY_VALUE)) Then
                FillCapacityGroup()
            End If
            ' MCFMNF and rollover are filled for any SLB market, but
            ' EnableDisableControlsBasedOnMarket shows them only for ZALVITRO SLB.
            If pintMarketId = General.MKT_SLB_VALUE Then
                Fill_MCFMNF()
                Fill_RollOver()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The repo selector gets its symbol, settlement type, repo type, tenure and expiry choices
    ''' from the same exchange and market pair. The market handler calls SetExchangeMarket on the
    ''' selector before this method runs.
    ''' </summary>
    Private Sub FillRepoControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)

        ' Repo lookups always go through UtilityScript, whatever mblnIsZALRORO says.
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScript.GetInstance

        ctlRepoContractSelector.SymbolChoice = mobjUtilityScrip.GetScriptRepoSymbols(pintExchangeId, pintMarketId)

        ctlRepoContractSelector.SetSettlementType = mobjUtilityScrip.GetScriptRepoSettlementTypes(pintExchangeId, pintMarketId)
        ctlRepoContractSelector.SetRepoType = mobjUtilityScrip.GetScriptRepoTypes(pintExchangeId, pintMarketId)
        ctlRepoContractSelector.SetRepoTenure = mobjUtilityScrip.GetScriptRepoTenures(pintExchangeId, pintMarketId)
        ctlRepoContractSelector.SetExpiryDates = mobjUtilityScrip.GetScriptRepoExpiryDates(pintExchangeId, pintMarketId)
    End Sub
    ''' <summary>
    ''' The parameters are strings, but the market handler passes integer ids that are converted on
    ''' the way in, and both are compared against the General constants. The equity branch disables
    ''' instrument, expiry and option type and shows series and company. Every other market reverses
    ''' those settings.
    ''' </summary>
    Private Sub EnableDisableControlsBasedOnMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)

        If pstrMarketId = General.MKT_EQUITY_VALUE Then
            cboInstType.Items.Clear()
            cboInstType.Enabled = False
            ' The expiry is blanked as well as disabled, so an old date cannot reach an equity
            ' search.
            ctlExpiryDate.ExpiryDate = ""
            ctlExpiryDate.Enabled = False
            cboOptionType.Enabled = False
            cboSeries.Enabled = True
            cboSeries.Visible = True
            lblSeries.Visible = True
            lblCompany.Visible = True
            txtCompany.Visible = True
            lblcapacityGroup.Visible = False
            cbocapacityGroup.Visible = False
            ' The group name filter applies only to ZALVITRO equity.
            If pstrExchangeId = General.EX_ZALVITRO_VALUE Then
                lblGroupName.Visible = True
                cboGroupName.Enabled = True
                cboGroupName.Visible = True
            Else
                lblGroupName.Visible = False
                cboGroupName.Visible = False
                cboGroupName.Enabled = False
            End If
            ' Each branch sets the same 250 by 21 symbol box size, so the width does not change
            ' with the market.
            txtSymbol.Size = New Point(250, 21)
            lblMCFMNF.Visible = False
            cboMCFMNF.Visible = False
            lblRollover.Visible = False
            cboRollOver.Visible = False
        Else
            ' The capacity group is shown only for ZALVITRO with the derivative or currency
            ' market, which is the same condition under which FillControlsOnMarketChange fills it.
            If pstrExchangeId = General.EX_ZALVITRO_VALUE AndAlso (pstrMarketId = General.MKT_DERIVATIVE_VALUE OrElse pstrMarketId = General.MKT_CURRENCY_VALUE) Then
                lblcapacityGroup.Visible = True
                cbocapacityGroup.Visible = True
            Else
                lblcapacityGroup.Visible = False
                cbocapacityGroup.Visible = False
            End If
            cboInstType.Enabled = True
            ctlExpiryDate.Enabled = True
            cboOptionType.Enabled = True
            cboSeries.Enabled = False
            cboSeries.Visible = False
            lblSeries.Visible = False
            lblGroupName.Visible = False
            cboGroupName.Visible = False
            cboGroupName.Enabled = False
            lblCompany.Visible = False
            txtCompany.Visible = False

            If pstrExchangeId = General.EX_ZALVITRO_VALUE AndAlso pstrMarketId = General.MKT_SLB_VALUE Then
                txtSymbol.Size = New Point(250, 21)
                lblMCFMNF.Visible = True
                cboMCFMNF.Visible = True
                lblRollover.Visible = True
                cboRollOver.Visible = True
            Else
                txtSymbol.Size = New Point(250, 21)
                lblMCFMNF.Visible = False
                cboMCFMNF.Visible = False
                lblRollover.Visible = False
                cboRollOver.Visible = False
            End If

        End If
    End Sub
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Handles both the Add button and a double click on the result list, so both go through the
    ''' same selection check.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click, lvwSearchedContracts.DoubleClick
        If lvwSearchedContracts.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            AddToSelectedScrips()
            ' This count is read after AddToSelectedScrips has run. Zero means nothing was
            ' collected, so an error is shown instead of raising the events.
            If mobjSearchedScrips.Count > 0 Then
                Dim objEventArgs As New SearchEventArgs(mobjSearchedScrips, mobjCaller, mstrReceiveFunctionName)
                ' Both events carry the same args object.
                RaiseEvent SelectionFinished(Me, objEventArgs)
                RaiseEvent SelectionFinishedOnInterface(Me, objEventArgs)
                ' The list is emptied right after the events, so the next add starts with no
                ' entries.
                mobjSearchedScrips.Clear()
                ' The form stays open when gblnAlreadyAddedAdvSearch is True, which allows
                ' repeated adds from one search.
                If gblnAlreadyAddedAdvSearch = False Then
                    Me.Close()
                End If
            Else
                MyMessage.Show("Select a Scrip", "", MY_TITLE, CustomDialogIcons.Error)
            End If
            ' The symbol and cursor are reset on every path where a row was selected, whether or
            ' not any scrip was collected.
            txtSymbol.Text = ""
            Me.Cursor = Cursors.Default
        Else
            MyMessage.Show("Please Select a Contract Or Security To Add", "", MY_TITLE, CustomDialogIcons.Error)

        End If
    End Sub
    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click

        Clear()

    End Sub
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        ' Closing raises the same two events as adding, but with Nothing where the scrip list
        ' would be.
        Dim objEventArgs As New SearchEventArgs(Nothing, mobjCaller, mstrReceiveFunctionName)
        RaiseEvent SelectionFinished(Me, objEventArgs)
        RaiseEvent SelectionFinishedOnInterface(Me, objEventArgs)
        txtname.Text = ""
        Me.Close()
    End Sub
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        ' OnExchangesChanged refills cboMarket for the new exchange, which is why OFS is removed
        ' again on the next line.
        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing, False)
        cboMarket.Items.Remove(General.MKT_OFS)

        Dim indx As Integer


        ' ZALVITRO series is fixed to "EQ". DataSource is set to Nothing first so the previous binding
        ' is dropped before the new one is attached.
        If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = General.EX_ZALVITRO_VALUE Then
            ' The old binding is dropped first, and then ZALVITRO gets a one-item list holding
            ' only "EQ".
            cboSeries.DataSource = Nothing
            cboSeries.DataSource = New String() {"EQ"}

        Else
            ' Other exchanges take series from the table named "Series" in DTEXMKTINSTNMwise.
            ' IndexOf returns -1 when that table is missing, and in that case the series combo
            ' keeps its current source.
            indx = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf("Series")

            If indx >= 0 Then
                cboSeries.DataSource = Nothing
                ' DisplayMember is set before DataSource, so the combo shows the Series column
                ' from its first binding.
                cboSeries.DisplayMember = "Series"
                cboSeries.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(indx)
            End If
        End If

    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Both ids are looked up from the text shown in the combos.
        Dim intExchId As Integer = mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim intMarketId As Integer = mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        EnableDisableControlsBasedOnMarket(intExchId, intMarketId)
        ' A repo market hides the symbol, company, instrument panel and inputs and shows the repo
        ' selector. Every other market does the reverse and refills through
        ' FillControlsOnMarketChange.
        If Not intMarketId = General.MKT_REPO_VALUE Then
            Panel2.Visible = True
            lblInstType.Visible = True
            cboInstType.Visible = True
            If intMarketId = General.MKT_EQUITY_VALUE Then
                lblCompany.Visible = True
                txtCompany.Visible = True
            Else
                lblCompany.Visible = False
                txtCompany.Visible = False
            End If
            lblSymbol.Visible = True
            txtSymbol.Visible = True
            ctlRepoContractSelector.Visible = False
            FillControlsOnMarketChange(intExchId, intMarketId)

        Else
            Panel2.Visible = False
            lblInstType.Visible = False
            cboInstType.Visible = False
            lblCompany.Visible = False
            txtCompany.Visible = False
            lblSymbol.Visible = False
            txtSymbol.Visible = False
            ctlRepoContractSelector.Visible = True
            ctlRepoContractSelector.blnIsSearchContracts = False
            ctlRepoContractSelector.SuspendLayout()
            ctlRepoContractSelector.ResumeLayout()
            ' The exchange and market are passed to the selector before
            ' FillRepoControlsOnMarketChange loads its choices.
            ctlRepoContractSelector.SetExchangeMarket(intExchId, intMarketId)


            FillRepoControlsOnMarketChange(intExchId, intMarketId)
        End If

        ' Both text boxes are emptied after every market change, so a symbol from the previous
        ' market is not carried into the next search.
        txtname.Text = ""
        txtSymbol.Text = ""

    End Sub

    ''' <summary>
    ''' Shared by every instance. Load calls it straight away, so it must be set before any form
    ''' loads.
    ''' </summary>
    Public Shared Property BusinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As BusinessLogic)
            mobjBusinessLogic = value
        End Set
    End Property
    ''' <summary>
    ''' The name filter is read straight from txtname. Unlike SearchContract, this method does not
    ''' check the ids, does not set the wait cursor, and has no Try block.
    ''' </summary>
    Private Sub SearchSecurities(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String, Optional ByVal pstrZALVITROGroupName As String = "", Optional ByVal pstrCompanyName As String = "")
        Dim objSearchScrips As SearchScrips = New SearchScrips() With { _
            .ExchangeID = pintExchangeID, _
            .MarketID = pintMarketID, _
            .Symbol = pstrSymbol, _
            .Series = pstrSeries, _
            .Group = pstrZALVITROGroupName, _
            .CompanyName = pstrCompanyName, _
            .Name = txtname.Text _
        }

        ' Headers are built from the same exchange and market ids. The worker then starts with the
        ' search object, which DoWork receives as e.Argument.
        FillListViewHeaders(pintExchangeID, pintMarketID)
        Me.Invalidate()
        If (Not (objSearchScrips Is Nothing)) Then
            mobjScriptMasterBW.RunWorkerAsync(objSearchScrips)
        End If

    End Sub

    'Search contracts based on marketid
    Private Sub SearchContract(ByVal pintExchangeID As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentType As String, ByVal pstrOptionType As String, _
                               ByVal pstrExpiryDate As String, ByVal pstrSymbol As String, Optional ByVal pstrName As String = Nothing, Optional ByVal pstrCapacityGroup As String = Nothing, Optional ByVal pstrMCFMNF As String = Nothing, Optional ByVal pstrRollOver As String = Nothing)


        'condition added to search the contract 
        Dim objSearchScrips As SearchScrips = New SearchScrips() With { _
            .ExchangeID = pintExchangeID, _
            .MarketID = pintMarketId, _
            .Symbol = pstrSymbol, _
            .Name = pstrName, _
            .InstrumentName = pstrInstrumentType, _
            .DisplayExpiryDate = pstrExpiryDate, _
            .OptionType = pstrOptionType, _
            .Group = pstrCapacityGroup, _
            .MCFMNF = pstrMCFMNF, _
            .RollOver = pstrRollOver _
        }

        ' If either id is zero or less, no search runs and the cursor is restored. When both ids
        ' are positive, the wait cursor stays on once the worker starts. Any exception raised
        ' here, such as RunWorkerAsync on a worker that is still busy, is caught and discarded.
        Try
            Me.Cursor = Cursors.WaitCursor
            If pintExchangeID > 0 AndAlso pintMarketId > 0 Then
                'removed objsearchscrips.symbol<>""

                FillListViewHeaders(pintExchangeID, pintMarketId)
                Me.Invalidate()
                If (Not (objSearchScrips Is Nothing)) Then
                    mobjScriptMasterBW.RunWorkerAsync(objSearchScrips)
                Else
                    Me.Cursor = Cursors.Default
                End If
            Else
                Me.Cursor = Cursors.Default
            End If
        Catch objexp As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The parameter named ctlRepoContractSelector hides the form field of the same name, so every
    ''' filter comes from the selector that is passed in. Its MaturityDate goes into
    ''' DisplayExpiryDate.
    ''' </summary>
    Private Sub SearchRepoContract(ByVal pintExchangeID As Integer, ByVal pintMarketId As Integer, ByVal pstrExpiryDate As String, ByVal ctlRepoContractSelector As ContractSelector.REPOContractSelector)

        Dim objSearchScrips As SearchScrips = New SearchScrips() With { _
            .ExchangeID = pintExchangeID, _
            .MarketID = pintMarketId, _
            .Symbol = ctlRepoContractSelector.Symbol, _
            .DisplayExpiryDate = ctlRepoContractSelector.MaturityDate, _
            .SecurityType = ctlRepoContractSelector.SecurityType, _
            .SettlementType = ctlRepoContractSelector.SettlementType, _
            .RepoType = ctlRepoContractSelector.RepoType, _
            .RepoTenure = ctlRepoContractSelector.RepoTenure _
        }

        Try
            Me.Cursor = Cursors.WaitCursor
            ' This uses the same id guard, cursor handling and silent Catch as SearchContract.
            If pintExchangeID > 0 AndAlso pintMarketId > 0 Then
                'removed objsearchscrips.symbol<>""
                FillListViewHeaders(pintExchangeID, pintMarketId)
                Me.Invalidate()
                If (Not (objSearchScrips Is Nothing)) Then
                    mobjScriptMasterBW.RunWorkerAsync(objSearchScrips)
                Else
                    Me.Cursor = Cursors.Default
                End If
            Else
                Me.Cursor = Cursors.Default
            End If
        Catch objexp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends records to mstrStringBuilder and does not touch the list view. The builder is never
    ''' cleared here, so earlier text remains in front. Each record is Id, Token, InstrumentName,
    ''' Symbol, Name, DisplayExpiryDate, DisplayStrikePrice, OptionType, Group and SCFIELD3, joined
    ''' by "|" and ended by "~". For example, Id 5, Token "123", InstrumentName "FUTIDX" and Symbol
    ''' "ABC" with the rest blank gives "5|123|FUTIDX|ABC||||||~".
    ''' </summary>
    Private Sub AssignContractToListView(ByVal pintExchangeID As Integer, ByVal pobjScripCollection As ScriptCollection, ByVal pintMarketId As Integer)
        Dim objBaseContract As ContractBase
        ' A Nothing or empty collection appends nothing.
        If (Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0) Then
            For intCount As Integer = 0 To pobjScripCollection.Count - 1
                ' Each item is cast to ContractBase. An item of any other type raises
                ' InvalidCastException, which is not caught here.
                objBaseContract = CType(pobjScripCollection.Item(intCount), ContractBase)


                mstrStringBuilder.Append(objBaseContract.Id)
                mstrStringBuilder.Append("|")
                ' Values that are null, empty or whitespace are written as nothing, so every
                ' record keeps the same ten fields and nine separators.
                If Not String.IsNullOrWhiteSpace(objBaseContract.Token) Then
                    mstrStringBuilder.Append(objBaseContract.Token)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.InstrumentName) Then
                    mstrStringBuilder.Append(objBaseContract.InstrumentName)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.Symbol) Then
                    mstrStringBuilder.Append(objBaseContract.Symbol)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.Name) Then
                    mstrStringBuilder.Append(objBaseContract.Name)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.DisplayExpiryDate) Then
                    mstrStringBuilder.Append(objBaseContract.DisplayExpiryDate)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.DisplayStrikePrice) Then
                    mstrStringBuilder.Append(objBaseContract.DisplayStrikePrice)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.OptionType) Then
                    mstrStringBuilder.Append(objBaseContract.OptionType)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.Group) Then
                    mstrStringBuilder.Append(objBaseContract.Group)
                Else
                    mstrStringBuilder.Append("")
                End If

                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objBaseContract.SCFIELD3) Then
                    mstrStringBuilder.Append(objBaseContract.SCFIELD3)
                Else
                    mstrStringBuilder.Append("")
                End If

                ' The tilde ends the record, so a reader can split on "~" first and then on "|".
                mstrStringBuilder.Append("~")

            Next intCount
        End If
    End Sub
    ''' <summary>
    ''' The repo version of the record has nine fields, with Symbol before Token: Id, Symbol, Token,
    ''' SecurityType, SettlementType, Transferable, RepoTenure, DisplayExpiryDate and TickSize. For
    ''' example, Id 7 and Symbol "R1" with the rest blank gives "7|R1|||||||~". Like the contract
    ''' version, it appends to mstrStringBuilder without clearing it.
    ''' </summary>
    Private Sub AssignRepoContractToListView(ByVal pintExchangeID As Integer, ByVal pobjScripCollection As ScriptCollection, ByVal pintMarketId As Integer)
        Dim objREPOContract As BSEREPOContract
        If (Not pobjScripCollection Is Nothing AndAlso pobjScripCollection.Count > 0) Then
            For intCount As Integer = 0 To pobjScripCollection.Count - 1
                ' Each item must be a BSEREPOContract, or the cast raises InvalidCastException.
                objREPOContract = CType(pobjScripCollection.Item(intCount), BSEREPOContract)


                mstrStringBuilder.Append(objREPOContract.Id)
                mstrStringBuilder.Append("|")
                ' Whitespace-only values are written as empty, so the field positions stay fixed.
                If Not String.IsNullOrWhiteSpace(objREPOContract.Symbol) Then
                    mstrStringBuilder.Append(objREPOContract.Symbol)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objREPOContract.Token) Then
                    mstrStringBuilder.Append(objREPOContract.Token)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objREPOContract.SecurityType) Then
                    mstrStringBuilder.Append(objREPOContract.SecurityType)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objREPOContract.SettlementType) Then
                    mstrStringBuilder.Append(objREPOContract.SettlementType)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objREPOContract.Transferable) Then
                    mstrStringBuilder.Append(objREPOContract.Transferable)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objREPOContract.RepoTenure) Then
                    mstrStringBuilder.Append(objREPOContract.RepoTenure)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objREPOContract.DisplayExpiryDate) Then
                    mstrStringBuilder.Append(objREPOContract.DisplayExpiryDate)
                Else
                    mstrStringBuilder.Append("")
                End If
                mstrStringBuilder.Append("|")
                If Not String.IsNullOrWhiteSpace(objREPOContract.TickSize) Then
                    mstrStringBuilder.Append(objREPOContract.TickSize)
                Else
                    mstrStringBuilder.Append("")
                End If

                ' The tilde ends this repo record in the same way as the contract records.
                mstrStringBuilder.Append("~")

            Next intCount
        End If
    End Sub
End Class
