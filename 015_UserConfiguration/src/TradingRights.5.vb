' Switches the trading-rights control between two ways of naming what a right applies to: the
' symbol/series panel for equity-style markets, and the contract selector for futures, options and
' commodity segments. The selector is loaded from the exchange, market and segment combo texts.
' The search buttons go through ScriptSearch, which opens the script search form with
' "ReceiveSelectedScript" as the callback. ReceiveSelectedScript writes the first chosen script
' back into the selector or the symbol/series boxes, then detaches itself from SelectionFinished.
' On Load the utility singletons are fetched first, because InitializeEMS and the segment handler
' depend on them; InitializeEMS then fills the combos before InitializeTradingRights runs.
Imports DataForStocks
Imports ContractSelector
Imports GUI
Imports Constants
Imports Constants.General
Imports Utilities
Imports CommonDialog
Imports Search


Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region " cmb Segment Selected Index Changed Event "

    ''' <summary>
    ''' Three branches pick the input mode. An equity segment or an EGR market uses symbol/series
    ''' only. The five futures, options and commodity segments use the contract selector with fresh
    ''' lists. Any other segment reloads the selector unless the market is equity, but leaves the
    ''' find/clear buttons and symbol panel as they were. A final override then applies when the
    ''' first item, or nothing, is selected.
    ''' </summary>
    Private Sub cboTRGSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTRGSegment.SelectedIndexChanged
        Dim strCharSegSymArr() As String
        Dim strExpiryDateArr() As String
        Try
            ' Both sides are upper-cased, so segment and market names match regardless of case.
            If cboTRGSegment.Text.ToUpper = SGT_EQUITY.ToUpper _
                    OrElse mobjUtilityEMS.GetMarketId(cboTRGMarket.Text) = MKT_EGR_VALUE Then
                ' The selector is emptied before it is disabled, so no contract values stay behind
                ' while only symbol/series input is possible.
                ClearContract(ctlContractSelector)
                ctlContractSelector.Enabled() = False
                btnFindContract.Enabled = False
                btnClearContract.Enabled = False
                pnlSymbolSeries.Enabled = True
                btnFindSymbol.Enabled = True
            ElseIf cboTRGSegment.Text.ToUpper = SGT_FUTURES.ToUpper _
                    OrElse cboTRGSegment.Text.ToUpper = SGT_OPTIONS.ToUpper _
                    OrElse cboTRGSegment.Text.ToUpper = SGT_COMM_CASH.ToUpper _
                    OrElse cboTRGSegment.Text.ToUpper = SGT_COMM_FUTURES.ToUpper _
                    OrElse cboTRGSegment.Text.ToUpper() = SGT_COMM_OPTIONS.ToUpper() Then
                ' While mblnFillingOnEdit is True the symbol text is kept, so values loaded for an
                ' edit are not wiped; the series is cleared either way.
                If mblnFillingOnEdit = False Then
                    txtTRGSymbol.Text = ""
                End If
                txtTRGSeries.Text = ""
                pnlSymbolSeries.Enabled = False
                btnFindSymbol.Enabled = False
                ctlContractSelector.Enabled = True
                ctlContractSelector.CallFromTradingRightsControl = True
                ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), "")
                ' The first combo item gets no symbol list. Futures and options pass the first
                ' three characters of the whole text. A hyphenated commodity text passes three
                ' characters after the first hyphen, so a text such as "AB-FUTURES" passes "FUT".
                ' Other texts pass the whole upper-cased text.
                If (cboTRGSegment.SelectedIndex > 0) Then
                    If (cboTRGSegment.Text.ToUpper = SGT_FUTURES.ToUpper() OrElse cboTRGSegment.Text.ToUpper = SGT_OPTIONS.ToUpper()) Then
                        ctlContractSelector.PopulateSymbolSegwise(cboTRGSegment.Text.Substring(0, 3))
                    Else
                        If (cboTRGSegment.Text.Trim.Contains("-")) Then
                            strCharSegSymArr = cboTRGSegment.Text.Trim.Split("-")
                            ctlContractSelector.PopulateSymbolSegwise(strCharSegSymArr(1).Substring(0, 3))
                        Else
                            ctlContractSelector.PopulateSymbolSegwise(cboTRGSegment.Text.Trim.ToUpper())
                        End If
                    End If
                End If
                ' Expiry dates use the same three-character rule but are loaded even for the first
                ' item. A segment text shorter than three characters makes Substring throw, and
                ' the Catch below reports it.
                If (cboTRGSegment.Text.Trim.Contains("-")) Then
                    strExpiryDateArr = cboTRGSegment.Text.Trim.Split("-")
                    ctlContractSelector.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), "", strExpiryDateArr(1).Substring(0, 3))

                Else
                    ctlContractSelector.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), "", cboTRGSegment.Text.Trim.Substring(0, 3))
                End If
                ' Instrument names are keyed by the segment id resolved from the full trimmed
                ' text, not by the three-character code.
                ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), mobjUtilityEMS.GetSegmentId(cboTRGSegment.Text.Trim()))
                btnFindContract.Enabled = True
                btnClearContract.Enabled = True
                ' Strike price and symbol are cleared after the lists are reloaded, so a choice
                ' made under the previous segment does not carry over.
                ctlContractSelector.clear_opt_strikeprice()
                ctlContractSelector.clear_symbol()
            Else
                ' Reached for segments outside the named ones, such as an "ALL" entry. The
                ' contract lists are refreshed for any non-equity market, but the symbol text and
                ' button states are left untouched.
                If cboTRGMarket.Text.ToUpper <> MKT_EQUITY.ToUpper Then
                    ctlContractSelector.Enabled = True
                    ctlContractSelector.CallFromTradingRightsControl = True
                    ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), "")
                    If (cboTRGSegment.Text.Trim.Contains("-")) Then
                        strExpiryDateArr = cboTRGSegment.Text.Trim.Split("-")
                        ctlContractSelector.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), "", strExpiryDateArr(1).Substring(0, 3))
                    Else
                        ctlContractSelector.ExpiryDates = mobjUtilityScript.GetExpiryDatesSegWise(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), "", cboTRGSegment.Text.Trim.Substring(0, 3))
                    End If
                    ctlContractSelector.InstrumentNames = mobjUtilityScript.FetchInstrumentNames(mobjUtilityEMS.GetExchangeId(cboTRGExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(cboTRGMarket.Text.Trim()), mobjUtilityEMS.GetSegmentId(cboTRGSegment.Text.Trim()))
                    ctlContractSelector.clear_opt_strikeprice()
                    ctlContractSelector.clear_symbol()
                End If
            End If

            ' For the first item (or no selection) the earlier branches are overridden. Text "ALL"
            ' with an equity, debt, ITP, OFS or MutualFund market enables the symbol panel; every
            ' other case enables the contract selector instead.
            If Me.cboTRGSegment.SelectedIndex <= 0 Then
                If ((Me.cboTRGSegment.Text.ToUpper = "ALL") And (Me.cboTRGMarket.Text.ToUpper = MKT_EQUITY.ToUpper _
                        OrElse Me.cboTRGMarket.Text.ToUpper = MKT_DEBT.ToUpper _
                        OrElse Me.cboTRGMarket.Text.ToUpper = MKT_ITP.ToUpper _
                        OrElse Me.cboTRGMarket.Text.ToUpper = MKT_OFS.ToUpper _
                        OrElse Me.cboTRGMarket.Text.ToUpper = "MutualFund".ToUpper)) Then
                    Me.pnlSymbolSeries.Enabled = True
                    Me.ctlContractSelector.Enabled = False
                Else
                    Me.pnlSymbolSeries.Enabled = False
                    Me.ctlContractSelector.Enabled = True
                End If
            End If
        Catch ex As Exception
            ' Errors from any lookup or Substring above are shown with the parent's title, and the
            ' controls keep whatever state was set before the failure.
            MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
        End Try
    End Sub
#End Region

#Region " Search Click Events "

    ''' <summary>
    ''' A market id of 0 or the equity id is refused with a message, since this button searches
    ''' contracts only; symbol searches go through btnFindSymbol.
    ''' </summary>
    Private Sub btnFindContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindContract.Click
        Dim intExchange As Integer
        Dim intMarket As Integer
        Try
            intExchange = Me.mobjUtilityEMS.GetExchangeId(Me.cboTRGExchange.Text)
            intMarket = Me.mobjUtilityEMS.GetMarketId(Me.cboTRGMarket.Text)

            If (intMarket <> 0) AndAlso (intMarket <> MKT_EQUITY_VALUE) Then
                ScriptSearch(intExchange, intMarket)
            Else
                MyMessage.Show(" Please select proper exchange market combination .", "", mobjGetControlParent.Text, CustomDialogIcons.Exclamation)
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
        End Try
        ' The cursor is reset after the Try, so it is restored on success, on the refusal message
        ' and after an error alike.
        mobjGetControlParent.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The market text is compared trimmed and case-sensitively to MKT_EGR. Every other market,
    ''' whatever it is, searches with the equity market id.
    ''' </summary>
    Private Sub btnFindSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSymbol.Click
        If Me.cboTRGMarket.Text.Trim = MKT_EGR Then
            ScriptSearch(Me.mobjUtilityEMS.GetExchangeId(Me.cboTRGExchange.Text), CInt(MKT_EGR_VALUE))
        Else
            ScriptSearch(Me.mobjUtilityEMS.GetExchangeId(Me.cboTRGExchange.Text), CInt(MKT_EQUITY_VALUE))
        End If
    End Sub

    ''' <summary>
    ''' Equity and EGR searches are prefilled from the symbol and series boxes. All other markets
    ''' are prefilled from the contract selector's symbol, instrument, option type and expiry, with
    ''' an empty series.
    ''' </summary>
    Private Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            If (pintMarketId = MKT_EQUITY_VALUE OrElse pintMarketId = MKT_EGR_VALUE) Then
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", txtTRGSymbol.Text, "", "", "", txtTRGSeries.Text, True)
            Else
                ShowScripSearchForm(mobjUtilityScript, pintExchangeId, pintMarketId, mobjSearchedScriptSearchForm, Me, mobjGetControlParent.MdiParent, "ReceiveSelectedScript", ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, ctlContractSelector.OptionType, ctlContractSelector.ExpiryDate, "", True)
            End If
        Catch ex As Exception
            ' Here the cursor of the parent's own parent is reset, unlike the other handlers,
            ' which reset mobjGetControlParent's cursor.
            mobjGetControlParent.Parent.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
        End Try
        mobjGetControlParent.Parent.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only the first script of a non-empty collection is used, and a null event or empty
    ''' collection changes nothing. The branch relies on market ids ordered so that every id from
    ''' MKT_DERIVATIVE_VALUE upward, except EGR, is a contract market.
    ''' </summary>
    Private Sub ReceiveSelectedScript(ByVal sender As System.Object, ByVal e As ISearchEventArgs)
        Dim objSecurities As ScriptCollection
        Dim Securities As IScript
        Dim oFutures As ContractBase
        Try
            If Not e Is Nothing AndAlso Not e.Script Is Nothing Then
                objSecurities = e.Script
                If objSecurities.Count > 0 Then
                    Securities = objSecurities.Item(0)
                    If (Securities.MarketId >= MKT_DERIVATIVE_VALUE) AndAlso (Securities.MarketId <> MKT_EGR_VALUE) Then
                        ' The assignment converts the script to ContractBase. A script of any
                        ' other type throws here, and the Catch reports it.
                        oFutures = Securities
                        ctlContractSelector.SetExchangeMarket(oFutures.ExchangeId, oFutures.MarketId, "")
                        ctlContractSelector.InstrumentName = oFutures.InstrumentName
                        ctlContractSelector.Symbol = oFutures.Symbol
                        ctlContractSelector.ExpiryDate = oFutures.DisplayExpiryDate
                        ' The multiple strike price list is set up only for a positive strike. For
                        ' a future the strike of 0 is still assigned below.
                        If oFutures.DisplayStrikePrice > 0 Then
                            ctlContractSelector.ShowMultipleStrikePrice = True
                            ctlContractSelector.SetStrikePrices()
                        End If
                        ctlContractSelector.DisplayStrikePrice = oFutures.DisplayStrikePrice
                        ctlContractSelector.OptionType = oFutures.OptionType
                    Else
                        txtTRGSymbol.Text = Securities.Symbol
                        ' On ZALVITRO the series box receives the Group. DirectCast throws if the
                        ' script is not the expected ZALVITRO type, and the Catch reports it.
                        If Securities.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                            If Securities.MarketId <> MKT_EGR_VALUE Then
                                txtTRGSeries.Text = DirectCast(Securities, ZALVITROSecurity).Group
                            Else
                                txtTRGSeries.Text = DirectCast(Securities, BSEEGR).Group
                            End If

                        Else
                            txtTRGSeries.Text = DirectCast(Securities, SecurityBase).Series
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            mobjGetControlParent.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
        End Try
        ' This cleanup runs after success or error: the search form is hidden, the parent is shown
        ' again, and this method is detached from SelectionFinished so it handles only this one
        ' selection.
        If Not sender Is Nothing Then sender.Hide()
        If Not (mobjGetControlParent Is Nothing) Then
            mobjGetControlParent.Visible = True
        End If
        mobjGetControlParent.Cursor = Cursors.Default
        RemoveHandler mobjSearchedScriptSearchForm.SelectionFinished, AddressOf ReceiveSelectedScript
    End Sub

#End Region

#Region "Clear Contractt Click Events "

    ''' <summary>
    ''' CreateControl makes the selector and its child controls exist before ClearContract works on
    ''' them, even if the selector has never been shown.
    ''' </summary>
    Private Sub btnClearContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearContract.Click
        ctlContractSelector.CreateControl()
        ClearContract(ctlContractSelector)
        txtTRGInstrumentName.Text = ""
        txtTRGExpiryDate.Text = ""
        txtTRGStrikePrice.Text = ""
        txtTRGOptionType.Text = ""

    End Sub

#End Region ' Clear Contract Click Events


#Region " Form Load "

    ''' <summary>
    ''' Skipped in designer mode, so no singletons or server data are needed to render the control
    ''' at design time.
    ''' </summary>
    Private Sub TradingRights_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboProduct.Enabled = True
        If Not modGeneralUtility.IsInDesignerMode Then
            mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance()
            mobjUtilityConnParameters = UtilitiesHelper.UtilityConnParameters.GetInstance()
            mobjUtilityScript = UtilitiesHelper.UtilityScript.GetInstance()
            mobjGetDataFromServer = GetDataForStocks.GetInstance()

            ' Errors from InitializeEMS propagate out of Load. Errors from InitializeTradingRights
            ' are shown, and leave the profile panel and level combo as they were.
            InitializeEMS()
            Try
                InitializeTradingRights()
                ' When the profile panel is hidden, the level is fixed to "USER" and locked. If
                ' "USER" is not in the list, the selection is left unchanged but the combo is
                ' still disabled.
                Me.pnlProfile.Visible = mblnProfileVisible
                If Not mblnProfileVisible Then
                    For intcntr As Integer = 0 To Me.cboUserLevel.Items.Count - 1
                        If Me.cboUserLevel.Items(intcntr) = "USER" Then
                            Me.cboUserLevel.SelectedIndex = intcntr
                            Exit For
                        End If
                    Next
                    Me.cboUserLevel.Enabled = False
                Else
                    Me.cboUserLevel.Enabled = True
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message, "", Me.Text, CustomDialogIcons.Error)
                Exit Sub
            End Try
        End If
    End Sub
#End Region

#Region "CANCEL Click Events"

    ''' <summary>
    ''' Controls are reset first. A control opened from a calling form closes its parent and reshows
    ''' that form only if the form's base type name equals TYPE_FORM; otherwise the listing view is
    ''' told to stop showing rights.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ResetControls(Me.Controls)
        If Not mobjCallingForm Is Nothing Then
            mobjGetControlParent.Close()
            If mobjCallingForm.GetType.BaseType.FullName = General.TYPE_FORM Then mobjCallingForm.Visible = True
        Else
            If Not mobjListTradingRights Is Nothing Then mobjListTradingRights.ShowTradingRights = False
        End If
        Me.cboProduct.Enabled = True
    End Sub

#End Region

#Region "enable/ disable  "
    ''' <summary>
    ''' Enables or disables the login, back office, profile and level inputs together as one unit.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
        txtUSLOGINID.Enabled = pblnEnable
        txtUSBackOfficeId.Enabled = pblnEnable
        btnFindUser.Enabled = pblnEnable

        txtUSProfileId.Enabled = pblnEnable
        btnProfileSearch.Enabled = pblnEnable
        cboUserLevel.Enabled = pblnEnable
    End Sub
#End Region

#Region " User profile "
    ''' <summary>
    ''' pLevel is a string compared to numbers, so "1" gives "USER" and "2" gives "PROFILE". Any
    ''' other number leaves the text unchanged, and a non-numeric string throws on conversion.
    ''' </summary>
    Private Shared Sub SetUserProfile(ByRef pcboLevel As GUI.cmpCombobox, ByVal pLevel As String)
        If pLevel = 1 Then
            pcboLevel.Text = "USER"
        ElseIf pLevel = 2 Then
            pcboLevel.Text = "PROFILE"
        End If
    End Sub

    ''' <summary>
    ''' Inverse of SetUserProfile: "USER" gives "1", "PROFILE" gives "2", and any other text,
    ''' including different casing, gives "".
    ''' </summary>
    Private Shared Function getUserProfile(ByRef pcboLevel As System.Windows.Forms.ComboBox) As String
        getUserProfile = ""

        If pcboLevel.Text = "USER" Then
            getUserProfile = "1"
        ElseIf pcboLevel.Text = "PROFILE" Then
            getUserProfile = "2"
        End If
    End Function

    ''' <summary>
    ''' The items are cleared first, so calling this again does not duplicate "USER" and "PROFILE".
    ''' </summary>
    Private Shared Sub FillUserProfileLevel(ByRef pcboLevel As cmpCombobox)
        pcboLevel.Items.Clear()
        pcboLevel.Items.Add("USER")
        pcboLevel.Items.Add("PROFILE")
    End Sub

    ''' <summary>
    ''' Entries already in the combo are skipped, so repeated calls or duplicate entries in Product
    ''' add each value once. Selecting index 0 throws if the combo ends up empty.
    ''' </summary>
    Private Sub FillProductCombo()
        Dim intcntr As Integer
        For intcntr = 0 To Product.Length - 1
            If Not cboProduct.Items.Contains(Product(intcntr)) Then
                cboProduct.Items.Add(Product(intcntr))
            End If
        Next
        cboProduct.SelectedIndex = 0
    End Sub
#End Region

#Region " Initialize EMS "
    ''' <summary>
    ''' Does nothing when mobjUtilityEMS is Nothing. The exchange, segment and market combos are
    ''' filled before FillOrderType, which takes them as its input.
    ''' </summary>
    Private Sub InitializeEMS()
        If Not Me.mobjUtilityEMS Is Nothing Then
            Me.mobjUtilityEMS.FillExchangeCombo(Me.cboTRGExchange, True)
            Me.mobjUtilityEMS.FillSegmentCombo(Me.cboTRGSegment, True, False)
            Me.mobjUtilityEMS.FillMarketCombo(Me.cboTRGMarket, True)

            ' "All" is always offered. Securities and Commodities are removed below when none of
            ' their listed exchanges is valid.
            Me.cboTRGCategory.Items.Clear()
            Me.cboTRGCategory.Items.Add(Constants.General.CTGRY_All)
            Me.cboTRGCategory.Items.Add(Constants.General.CTGRY_SECURITIES)
            Me.cboTRGCategory.Items.Add(Constants.General.CTGRY_COMMODITIES)
            Me.cboTRGCategory.SelectedIndex = 0
            ' Sorted is turned off so the categories stay in insertion order with "All" first,
            ' keeping index 0 as the default.
            Me.cboTRGCategory.Sorted = False
            ' Securities is offered only if ZALVITRO, NSE or the USE exchange is valid. USE is resolved
            ' by name, while the others use id constants.
            If Not (Me.mobjUtilityEMS.IsValidExchange(General.EX_ZALVITRO_VALUE) OrElse Me.mobjUtilityEMS.IsValidExchange(General.EX_NSE_VALUE) OrElse Me.mobjUtilityEMS.IsValidExchange(Me.mobjUtilityEMS.GetExchangeId(General.EX_USE))) Then
                Me.cboTRGCategory.Items.Remove(Constants.General.CTGRY_SECURITIES)
            End If

            If Not (Me.mobjUtilityEMS.IsValidExchange(General.EX_MCX_VALUE) OrElse Me.mobjUtilityEMS.IsValidExchange(General.EX_NMCE_VALUE) OrElse Me.mobjUtilityEMS.IsValidExchange(General.EX_NCDEX_VALUE)) Then
                Me.cboTRGCategory.Items.Remove(Constants.General.CTGRY_COMMODITIES)
            End If

            FillOrderType(Me.cboTRGExchange, Me.cboTRGMarket, Me.cboTRGSegment, Me.lbxTRGOrderType)
            ' Key handling is mapped after the combos exist, over the control's whole Controls
            ' collection.
            UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)

            FillUserProfileLevel(Me.cboUserLevel)

            FillProductCombo()
        End If
    End Sub
#End Region


End Class
