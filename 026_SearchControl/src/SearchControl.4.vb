' Drives the search panel's filter fields: each exchange, market or segment change resets and
' enables the fields that depend on it. Two symbol inputs sit in one spot, and z-order decides
' which one is shown: the data-bound txtSymbolZALVITRO or txtSymbol, whose list a BackgroundWorker
' reloads after a short delay. The loaded list is written on the UI thread under mobjSymbolsLock.
' The repo market swaps the security contract panel for the repo panel. The public Selected*
' setters refill a list before they assign its text, and the Set* properties replace the repo list
' contents wholesale.
Option Explicit On
Imports Utilities
Imports System.ComponentModel
Imports System.Threading


Partial Public Class SearchControl
    Inherits GUI.cmpUserControl

#Region " Variable Declarations "

#End Region

    ''' <summary>
    ''' Derives the option-type list from the instrument name prefix, compared in upper case. For
    ''' example "futidx" becomes "FUTIDX": it starts with FUT, so only "XX" is offered and selected,
    ''' and it ends with IDX, so the fixed index symbol is written into txtSymbol. OPT and other
    ''' names get a list with nothing selected.
    ''' </summary>
    Private Sub SetValues()
        If txtInstrumentName.Text.ToUpper.StartsWith("FUT") Then
            Me.cmbOptionType.Items.Clear()
            Me.cmbOptionType.Items.Add("XX")
            Me.cmbOptionType.SelectedIndex = 0
        ElseIf txtInstrumentName.Text.ToUpper.StartsWith("OPT") Then
            Me.cmbOptionType.Items.Clear()
            Me.cmbOptionType.Items.Add("CE")
            Me.cmbOptionType.Items.Add("PE")
        Else
            Me.cmbOptionType.Items.Clear()
            Me.cmbOptionType.Items.Add("XX")
            Me.cmbOptionType.Items.Add("CE")
            Me.cmbOptionType.Items.Add("PE")
        End If

        If txtInstrumentName.Text.ToUpper.EndsWith("IDX") Then
            Me.txtSymbol.Text = "NIFTY"
        ElseIf txtSymbol.Text = "NIFTY" Then
            Me.txtSymbol.Text = ""
        End If

        ' A non-empty instrument name means a contract search, so series is dropped and segment
        ' index 2 is chosen. This mirrors txtSeries_LostFocus, which does the reverse with index
        ' 1.
        If txtInstrumentName.Text.Length > 0 Then
            Me.txtSeries.Text = ""
            Me.cmbSegments.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Series and contract fields exclude each other. A series that is non-blank after trimming
    ''' moves to segment index 1 and wipes the contract fields. A blank series changes nothing.
    ''' </summary>
    Private Sub txtSeries_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.LostFocus
        If txtSeries.Text.Trim.Length > 0 Then
            cmbSegments.SelectedIndex = 1
            txtInstrumentName.Text = ""
            cmbOptionType.SelectedIndex = -1
            If txtSymbol.Text = "NIFTY" Then txtSymbol.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Applies the same exclusion by segment index when focus leaves: index 1 clears the contract
    ''' fields and index 2 clears the series. Any other index, including -1, leaves the fields as
    ''' they are.
    ''' </summary>
    Private Sub cmbSegments_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSegments.LostFocus
        If cmbSegments.SelectedIndex = 1 Then
            txtInstrumentName.Text = ""
            cmbOptionType.SelectedIndex = -1
            If txtSymbol.Text = "NIFTY" Then txtSymbol.Text = ""
        ElseIf cmbSegments.SelectedIndex = 2 Then
            txtSeries.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Callback for a finished security search: each returned item is cast to SecurityBase. Whether
    ''' or not e carried any items, the search window is hidden and this control's parent form is
    ''' shown again.
    ''' </summary>
    Private Sub ReceiveSelectedSecurity(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
            Dim objScript As Utilities.ScriptCollection
            Dim objSecurity As Utilities.SecurityBase
            Dim intCtr As Integer
            objScript = e.Script
            If objScript.Count > 0 Then
                For intCtr = 0 To objScript.Count - 1
                    objSecurity = CType(objScript.Item(intCtr), Utilities.SecurityBase)
                Next
            End If
        End If
        ' sender is typed Object, so Hide is bound late at run time. A sender without such a
        ' member raises MissingMemberException.
        If sender IsNot Nothing Then
            sender.hide()
        End If
        If Me.ParentForm IsNot Nothing Then
            Me.ParentForm.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ReceiveSelectedSecurity, but items are cast to ContractBase. An item of another
    ''' type makes CType throw InvalidCastException.
    ''' </summary>
    Private Sub ReceiveSelectedContract(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        If e IsNot Nothing AndAlso e.Script IsNot Nothing Then
            Dim objScript As Utilities.ScriptCollection
            Dim objContract As Utilities.ContractBase
            Dim intCtr As Integer
            objScript = e.Script
            If objScript.Count > 0 Then
                For intCtr = 0 To objScript.Count - 1
                    objContract = CType(objScript.Item(intCtr), Utilities.ContractBase)
                Next
            End If
        End If
        If sender IsNot Nothing Then
            sender.hide()
        End If
        If Me.ParentForm IsNot Nothing Then
            Me.ParentForm.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only when mblnDisableFields is set are fields reshaped, in three groups: cash segments,
    ''' derivative segments and "All". Each comparison upper-cases both sides, so segment text
    ''' matches without regard to case.
    ''' </summary>
    Private Sub cmbSegments_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSegments.SelectedIndexChanged
        Me.DoubleBuffered = True

        If mblnDisableFields Then
            If (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_EQUITY.ToUpper)) OrElse _
            (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_COMM_CASH.ToUpper)) Then

                ' Disabling also blanks the instrument, expiry, strike, option-type and repo
                ' fields, because EnableDisableContractRelatedControls clears text before it sets
                ' Enabled.
                EnableDisableContractRelatedControls(False)

                ' Both symbol boxes share one spot, and z-order decides which one the user sees.
                ' ZALVITRO uses the data-bound box.
                If Me.cmbExchanges.Text.ToUpper = Constants.General.EX_ZALVITRO.ToUpper Then
                    Me.txtSymbolZALVITRO.BringToFront()
                    Me.txtSymbol.SendToBack()
                Else
                    Me.txtSymbol.BringToFront()
                    Me.txtSymbolZALVITRO.SendToBack()
                End If

                ' Cash segments are searched by series, so series and intraday stay usable.
                Me.txtSeries.Enabled = True
                Me.cmbIntraday.Enabled = True
            End If

            If (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_FUTURES.ToUpper)) OrElse _
            (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_OPTIONS.ToUpper)) OrElse _
            (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_COMM_FUTURES.ToUpper)) OrElse _
            (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_COMM_OPTIONS.ToUpper)) Then

                ' Entering a derivative segment drops the symbol and series left over from the
                ' previous segment.
                Me.txtSymbol.Text = ""
                Me.txtSeries.Text = ""

                Me.txtInstrumentName.Enabled = True
                ' Expiry is picked through ctlExpiryDateControl, while the plain cmbExpiryDate
                ' combo stays disabled.
                Me.cmbExpiryDate.Enabled = False
                Me.ctlExpiryDateControl.Enabled = True
                ' Futures segments take no strike or option type, so both are blanked and
                ' disabled.
                If (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_FUTURES.ToUpper)) OrElse _
                    (Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_COMM_FUTURES.ToUpper)) Then
                    Me.cboStrikePrice.Text = ""
                    Me.cboStrikePrice.Enabled = False
                    Me.cmbOptionType.Items.Clear()
                    Me.cmbOptionType.Text = ""
                    Me.cmbOptionType.Enabled = False
                Else
                    Me.cboStrikePrice.Text = ""
                    Me.cboStrikePrice.Enabled = True
                    Me.cmbOptionType.Text = ""
                    Me.cmbOptionType.Enabled = True
                End If

                ' Commodity futures get a fixed two-entry list with "All" preselected. The other
                ' derivative segments load mstrArrOptionType and select its first entry, so that
                ' array must hold at least one item or SelectedIndex 0 throws.
                If Me.cmbSegments.Text.ToUpper = (Constants.General.SGT_COMM_FUTURES.ToUpper) Then
                    Me.cmbOptionType.Items.Clear()
                    Me.cmbOptionType.Items.Add("All")
                    Me.cmbOptionType.Items.Add("XX")
                    Me.cmbOptionType.SelectedIndex = 0
                Else
                    Me.cmbOptionType.Items.Clear()
                    Me.cmbOptionType.Items.AddRange(mstrArrOptionType)
                    Me.cmbOptionType.SelectedIndex = 0
                End If

                Me.txtSymbol.Enabled = True
                Me.txtSeries.Enabled = False
                Me.cmbIntraday.Text = "All"
                Me.cmbIntraday.Enabled = True
            End If

            ' "All" empties both symbol boxes and leaves only symbol and intraday editable.
            If Me.cmbSegments.Text.ToUpper = ("All".ToUpper) Then

                Me.txtSymbol.Text = ""
                Me.txtSymbolZALVITRO.Text = ""
                Me.txtSeries.Text = ""
                Me.cmbOptionType.Items.Clear()
                EnableDisableContractRelatedControls(False)

                Me.txtSymbol.Enabled = True
                Me.txtSeries.Enabled = False
                Me.cmbIntraday.Enabled = True
            End If
        End If

        ' Runs whatever mblnDisableFields holds. When mblnDisableBuyIntra is False, intraday and
        ' buy/sell end up locked even if a branch above enabled them.
        If Not mblnDisableBuyIntra Then
            Me.cmbIntraday.Enabled = False
            Me.cmbBuySell.Enabled = False
        End If

        ' In the repo market no segment applies. Setting -1 raises SelectedIndexChanged again, and
        ' the re-entered handler sees empty text that matches no group.
        If Me.cmbMarket.Text.ToUpper = Constants.General.MKT_REPO.ToUpper Then
            Me.cmbSegments.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' mobjUtilityEMS.OnExchangesChanged refills the market and segment lists. Everything
    ''' downstream is then cleared, including expiry dates. The symbol-box swap here matches the
    ''' exchange text exactly, whereas the segment handler compares in upper case.
    ''' </summary>
    Private Sub cmbExchanges_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExchanges.SelectedIndexChanged
        Me.DoubleBuffered = True
        mobjUtilityEMS.OnExchangesChanged(Me.cmbExchanges, Me.cmbMarket, Me.cmbSegments, True, Nothing, Me.ShowDeliverySegments)

        Me.txtSymbol.Text = ""
        Me.txtSymbolZALVITRO.Text = ""
        If Me.cmbExchanges.Text = Constants.General.EX_ZALVITRO Then
            Me.txtSymbolZALVITRO.BringToFront()
            Me.txtSymbol.SendToBack()
        Else
            Me.txtSymbol.BringToFront()
            Me.txtSymbolZALVITRO.SendToBack()
        End If

        Me.cmbOptionType.Items.Clear()
        Me.cboStrikePrice.Items.Clear()
        Me.cboStrikePrice.Text = ""
        Me.txtSeries.Text = ""
        Me.txtInstrumentName.Text = ""
        Me.ctlExpiryDateControl.ExpiryDates = Nothing
    End Sub

    ''' <summary>
    ''' The market change refills the lists through mobjUtilityEMS, chooses the visible symbol box,
    ''' switches the contract controls between the equity/EGR and other-market modes, and toggles
    ''' the repo panel.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        Me.DoubleBuffered = True
        Dim intMarket As Integer
        Dim strMarketId As String
        Dim strStrikePrice() As String
        mobjUtilityEMS.OnMarketChanged(Me.cmbExchanges, Me.cmbMarket, Me.cmbSegments, True, Nothing, Me.ShowDeliverySegments)

        ' The symbol, expiry and strike lookups below need both utility objects, so when either
        ' one is Nothing only the list refill above takes effect.
        If Not (mobjUtilityEMS Is Nothing OrElse mobjUtilityScript Is Nothing) Then
            strMarketId = mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)
            intMarket = 0

            ' Only ZALVITRO equity uses the data-bound box; every other market clears the symbol list
            ' and reloads it in the background.
            If (Me.cmbExchanges.Text = Constants.General.EX_ZALVITRO AndAlso strMarketId = Constants.General.MKT_EQUITY_VALUE) Then
                Me.txtSymbol.SendToBack()
                Me.txtSymbolZALVITRO.BringToFront()
            Else
                Me.txtSymbolZALVITRO.SendToBack()
                Me.txtSymbol.BringToFront()
                Me.txtSymbol.Text = ""
                Me.txtSymbol.Items.Clear()

                ' The IsBusy guard starts no second load while one is pending. The pending load
                ' reads cmbMarket only after its 900 ms wait, so rapid market changes still end
                ' with the latest market's symbols.
                If Not BkgrdWrk_PopulateSYM.IsBusy Then BkgrdWrk_PopulateSYM.RunWorkerAsync()
            End If

            ' Markets other than equity and EGR are contract markets. Series is turned off,
            ' contract fields are turned on, and expiry and strike lists are reloaded only for
            ' panels that are visible.
            If strMarketId <> 0 AndAlso strMarketId <> Constants.General.MKT_EQUITY_VALUE AndAlso strMarketId <> Constants.General.MKT_EGR_VALUE Then
                Me.txtSeries.Enabled = False
                EnableDisableContractRelatedControls(True)
                If Me.pnlExpiryDate.Visible Then
                    ' Setting Nothing first empties the control before the new expiry list for
                    ' this exchange, market and instrument is assigned.
                    Me.ctlExpiryDateControl.ExpiryDates = Nothing
                    Me.ctlExpiryDateControl.ExpiryDates = mobjUtilityScript.GetExpiryDates(CInt(mobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text)), CInt(mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)), "", Me.txtInstrumentName.Text, False, False)
                End If
                If Me.pnlStrikePrice.Visible Then
                    ' Strikes depend on exchange, symbol, instrument and the long-form expiry of
                    ' the date now selected. The list is replaced only when the lookup returns
                    ' entries, so an empty result keeps the earlier strikes.
                    strStrikePrice = mobjUtilityScript.GetStrikePrices(mobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text), Me.txtSymbol.Text, Me.txtInstrumentName.Text, mobjUtilityScript.GetLongExpiryDateForScript(mobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text), Me.ctlExpiryDateControl.ExpiryDate, mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)), mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text), False)
                    If Not strStrikePrice Is Nothing AndAlso strStrikePrice.Length > 0 Then
                        Me.cboStrikePrice.Items.Clear()
                        Me.cboStrikePrice.Items.AddRange(strStrikePrice)
                    End If
                End If
            Else
                ' Equity and EGR search by series, so expiries are dropped and the contract fields
                ' are disabled and blanked.
                Me.ctlExpiryDateControl.ExpiryDates = Nothing
                Me.txtSeries.Enabled = True
                Me.cmbOptionType.Items.Clear()
                EnableDisableContractRelatedControls(False)
            End If

            ' Runs for every market, so leaving repo also restores the security panel and the
            ' segment combo.
            Call ShowHideContractPanleAsPerMarket(strMarketId)
        End If
    End Sub

#Region "PopulateSYM"
    ''' <summary>
    ''' Loads all symbols for the current exchange and market, passing empty filters, into
    ''' txtSymbol.Choices. The lock keeps two loads from writing Choices at once. The method touches
    ''' controls, so it has to run on the UI thread.
    ''' </summary>
    Public Sub PopulateSLBSymbol()
        Dim strMarketId As String

        SyncLock mobjSymbolsLock

            strMarketId = mobjUtilityEMS.GetMarketId(Me.cmbMarket.Text)

            Me.txtSymbol.Choices = mobjUtilityScript.GetScriptSymbols(CInt(mobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text)), CInt(strMarketId), "", "", False, False)

        End SyncLock

    End Sub

    Private Delegate Sub PopulateSLBSymbol_Delegate()
    ''' <summary>
    ''' Invoke blocks the worker until the UI thread runs the same method again. On that second call
    ''' InvokeRequired is False, so the load proceeds there.
    ''' </summary>
    Private Sub PopulateSYM_ThreadSafe()
        If Me.InvokeRequired Then
            Me.Invoke(New PopulateSLBSymbol_Delegate(AddressOf PopulateSYM_ThreadSafe))
        Else
            Me.PopulateSLBSymbol()
        End If
    End Sub

    Private Sub BkgrdWrk_PopulateSLB_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BkgrdWrk_PopulateSYM.DoWork
        ' Waits 900 ms before loading, then hands the load to the UI thread. The worker thread
        ' does no control work itself.
        Thread.Sleep(900)
        PopulateSYM_ThreadSafe()
    End Sub

    Private Sub BkgrdWrk_PopulateSYM_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BkgrdWrk_PopulateSYM.RunWorkerCompleted

    End Sub

    ''' <summary>
    ''' Binds the data-bound symbol box to the table in DTEXMKTINSTNMwise named by the exchange
    ''' value, "|", the equity market value and a trailing "|". DisplayMember is set first so the
    ''' Symbol column is shown. If Tables.IndexOf finds no such name it returns -1, and the box is
    ''' left unbound and its visibility unchanged.
    ''' </summary>
    Public Sub PopulateZALVITROSymbolInSearch()
        Me.txtSymbolZALVITRO.DisplayMember = "Symbol"
        Dim strEXMKT_ZALVITRO As String = Constants.General.EX_ZALVITRO_VALUE
        Dim strEQUITY As String = Constants.General.MKT_EQUITY_VALUE
        Dim intIdx As Integer = 0
        If strEQUITY = CStr(Constants.General.MKT_EQUITY_VALUE) Then
            intIdx = mobjUtilityScript.DTEXMKTINSTNMwise.Tables.IndexOf(CStr(strEXMKT_ZALVITRO) + "|" + CStr(Constants.General.MKT_EQUITY_VALUE) + "|")
        End If
        If intIdx >= 0 Then
            Me.txtSymbolZALVITRO.Visible = True
            Me.txtSymbolZALVITRO.DataSource = mobjUtilityScript.DTEXMKTINSTNMwise.Tables(intIdx)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' For repo the old repo lists are cleared before AddRange, so the security types are not
    ''' appended to stale entries. The repo panel is then shown and segment is locked. Any other
    ''' market restores the security panel and segment.
    ''' </summary>
    Private Sub ShowHideContractPanleAsPerMarket(ByVal pstrMarketId As String)

        If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
            ClearRepoContract()
            Me.cboSecurityType.Items.AddRange(mobjUtilityScript.GetDistinctRepoSecurityType(CInt(mobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text)), CInt(pstrMarketId)))
            Me.pnlRepoContract.Visible = True
            Me.pnlSecurityContract.Visible = False
            Me.cmbSegments.Enabled = False
        Else
            Me.pnlRepoContract.Visible = False
            Me.pnlSecurityContract.Visible = True
            Me.cmbSegments.Enabled = True
        End If

    End Sub

    Private Sub ClearRepoContract()
        Me.cboSecurityType.Items.Clear()
        Me.txtRepoSymbol.Items.Clear()
        Me.cboSettlementType.Items.Clear()
        Me.cboRepoType.Items.Clear()
        Me.cboRepoTenure.Items.Clear()
        Me.ctlMaturityDate.ExpiryDates = Nothing
    End Sub

    ''' <summary>
    ''' Every contract and repo field is blanked before its Enabled state is set. Enabling with True
    ''' therefore also empties the instrument name.
    ''' </summary>
    Private Sub EnableDisableContractRelatedControls(ByVal pblnEnable As Boolean)
        Me.txtInstrumentName.Text = ""
        Me.txtInstrumentName.Enabled = pblnEnable

        Me.ctlExpiryDateControl.Enabled = pblnEnable

        Me.cmbExpiryDate.Text = ""
        Me.cmbExpiryDate.Enabled = pblnEnable

        Me.cboStrikePrice.Text = ""
        Me.cboStrikePrice.Enabled = pblnEnable

        Me.cmbOptionType.Text = ""
        Me.cmbOptionType.Enabled = pblnEnable

        Me.cboSecurityType.Text = ""
        Me.cboSecurityType.Enabled = pblnEnable

        Me.txtRepoSymbol.Text = ""
        Me.txtRepoSymbol.Enabled = pblnEnable

        Me.cboSettlementType.Text = ""
        Me.cboSettlementType.Enabled = pblnEnable

        Me.cboRepoType.Text = ""
        Me.cboRepoType.Enabled = pblnEnable

        Me.cboRepoTenure.Text = ""
        Me.cboRepoTenure.Enabled = pblnEnable

        Me.ctlMaturityDate.Text = ""
        Me.ctlMaturityDate.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' Shrinks the layout once while the expiry panel is hidden. For example, a contract height of
    ''' 120 with an expiry height of 30 becomes 120 - 32 = 88, and the outer panel becomes 88 plus
    ''' the security panel height. mblnHeightAlreadyAdjusted stops a second shrink.
    ''' </summary>
    Private Sub AdjustPanelSecurityContractHeight()
        If Not (Me.pnlExpiryDate.Visible OrElse Me.mblnHeightAlreadyAdjusted) Then
            Me.pnlContract.Height = Me.pnlContract.Height - (Me.pnlExpiryDate.Height + 2)
            Me.pnlSecurityContract.Height = Me.pnlContract.Height + Me.pnlSecurity.Height
            Me.mblnHeightAlreadyAdjusted = True
        End If
    End Sub

    ''' <summary>
    ''' Sets ctlBackOffice.SetFocus before calling Select on it.
    ''' </summary>
    Public Sub setFocusOnExchange()
        Me.ctlBackOffice.SetFocus = True
        Me.ctlBackOffice.Select()
    End Sub

    ''' <summary>
    ''' Replaces the settlement list and skips Nothing entries. A Nothing array throws at
    ''' Value.Length.
    ''' </summary>
    Public WriteOnly Property SetSettlementType() As String()
        Set(ByVal Value As String())
            Dim intIndex As Integer
            Me.cboSettlementType.Items.Clear()
            For intIndex = 0 To Value.Length - 1
                If Value(intIndex) IsNot Nothing Then
                    Me.cboSettlementType.Items.Add(Value(intIndex))
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Same replace-and-skip-Nothing rule, applied to the repo type list.
    ''' </summary>
    Public WriteOnly Property SetTransferable() As String()
        Set(ByVal Value As String())
            Dim intIndex As Integer
            Me.cboRepoType.Items.Clear()
            For intIndex = 0 To Value.Length - 1
                If Value(intIndex) IsNot Nothing Then
                    Me.cboRepoType.Items.Add(Value(intIndex))
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Same replace-and-skip-Nothing rule, applied to the tenure list.
    ''' </summary>
    Public WriteOnly Property SetRepoTenure() As String()
        Set(ByVal Value As String())
            Dim intIndex As Integer
            Me.cboRepoTenure.Items.Clear()
            For intIndex = 0 To Value.Length - 1
                If Value(intIndex) IsNot Nothing Then
                    Me.cboRepoTenure.Items.Add(Value(intIndex))
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' The array is handed to ctlMaturityDate unfiltered, unlike the list setters above.
    ''' </summary>
    Public WriteOnly Property SetMaturityDates() As String()
        Set(ByVal Value As String())
            Me.ctlMaturityDate.ExpiryDates = Value
        End Set
    End Property

    ''' <summary>
    ''' The selection is cleared first. A value that is blank after trimming stops there. Otherwise
    ''' the first item equal to the trimmed text is selected, and FillSmartSearchControl runs even
    ''' if no item matched.
    ''' </summary>
    Public Property SelectedSecurityType() As String
        Get
            Return Me.cboSecurityType.Text
        End Get
        Set(ByVal Value As String)
            Dim intIndex As Integer
            Me.cboSecurityType.SelectedIndex = -1
            If Value.Trim.Length > 0 Then
                For intIndex = 0 To Me.cboSecurityType.Items.Count - 1
                    If Me.cboSecurityType.Items(intIndex) = Value.Trim Then
                        Me.cboSecurityType.SelectedIndex = intIndex
                        Exit For
                    End If
                Next

                If Not Value Is Nothing Then
                    FillSmartSearchControl()
                End If

            End If
        End Set
    End Property

    Public Property SelectedRepoSymbol() As String
        Get
            Return Me.txtRepoSymbol.Text
        End Get
        Set(ByVal Value As String)
            Me.txtRepoSymbol.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' FillSettlementType reloads the list before the value is assigned as text.
    ''' </summary>
    Public Property SelectedSettlementType() As String
        Get
            Return Me.cboSettlementType.Text
        End Get
        Set(ByVal Value As String)
            FillSettlementType()
            Me.cboSettlementType.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' FillRepoTypeBasedOnSymbol reloads the list before the value is assigned as text.
    ''' </summary>
    Public Property SelectedRepoType() As String
        Get
            Return Me.cboRepoType.Text
        End Get
        Set(ByVal Value As String)
            FillRepoTypeBasedOnSymbol()
            Me.cboRepoType.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' FillRepoTenure reloads the list before the value is assigned as text.
    ''' </summary>
    Public Property SelectedRepoTenure() As String
        Get
            Return Me.cboRepoTenure.Text
        End Get
        Set(ByVal Value As String)
            FillRepoTenure()
            Me.cboRepoTenure.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes ctlMaturityDate.ExpiryDate. The setter calls FillExpiryDates before it
    ''' assigns the date.
    ''' </summary>
    Public Property SelectedMaturityDate() As String
        Get
            Return Me.ctlMaturityDate.ExpiryDate
        End Get
        Set(ByVal Value As String)
            FillExpiryDates()
            Me.ctlMaturityDate.ExpiryDate = Value
        End Set
    End Property

End Class
