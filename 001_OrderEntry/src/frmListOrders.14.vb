' OpenOrderBook turns a set of string filter values into a resolved scrip and a search-control
' state, then decides whether the order list must be reloaded or only re-shown. On reload it
' clears the list, pushes exchange, market, segment, symbol and contract details into
' ctlSearchControl, stores order (and optionally trade) book parameters, and loads orders either
' from the in-memory hash or through ListOrder. IsFilterAll decides between those two load paths
' by checking whether the search control restricts anything beyond the token. Every call ends by
' re-registering the form at the end of both popup collections.
#Region "Imports"

Imports Utilities.Fields
Imports System.Data.Odbc
Imports Utilities.Field
Imports System.Linq
Imports System.Speech.Synthesis
Imports System.Speech
Imports ElreLio

#End Region

Partial Public Class frmListOrders
    Inherits GUI.cmpForm

#Region "Declarations"

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' All identifiers arrive as strings, with "0" or "" meaning no restriction; several parameters
    ''' are reassigned locally before being passed on.
    ''' </summary>
    Public Sub OpenOrderBook(ByVal pstrBackOfficeId As String, _
                             ByVal pstrExchangeId As String, _
                             ByVal pstrMarketId As String, _
                             ByVal pstrSegmentId As String, _
                             ByVal pstrToken As String, _
                             ByVal pstrSymbol As String, _
                             ByVal pstrSeries As String, _
                             ByVal pstrInstrumentType As String, _
                             ByVal pstrExpiryDate As String, _
                             ByVal pstrStrikePrice As String, _
                             ByVal pstrOptionType As String, _
                             ByVal pstrBuySellIndicator As String, _
                             ByVal pstrIntraDay As String, _
                             ByVal pstrGroup As String, _
                             ByVal pstrBookType As String, _
                             ByVal pstrAggregate As String, _
                             ByVal pstrStatus As String)

        ' Stays Nothing for the all-orders view, which later forces a full reload.
        Dim lobjScripScript As Utilities.IScript = Nothing
        Dim lblnScripChanged As Boolean

        Dim lintTotalOrders As Integer


        lblnScripChanged = False
        lintTotalOrders = 0

        'Check itf Form already Open
        If Me.Visible = True Then
            ' An already visible form is brought forward first; whether it then reloads depends on
            ' the checks below.
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
            Me.DoubleBuffered = True
        End If

        ' Forcing every identifier to "0" or "" also guarantees the scrip lookup below is skipped,
        ' so the list reloads as the all-orders view.
        If gblnAlwaysOpenAllInOrdEntry = True OrElse pstrExchangeId = "-1" Then
            pstrExchangeId = "0"
            pstrToken = "0"
            pstrMarketId = "0"
            pstrSymbol = ""
            pstrSeries = ""
            pstrSegmentId = "0"
        End If

        ' CDbl throws on a non-numeric string, so exchange and market must hold numbers here,
        ' and token must be blank or a number. The scrip stays Nothing unless all three are nonzero.
        If CDbl(pstrExchangeId) <> 0 _
            AndAlso pstrToken <> "" AndAlso CDbl(pstrToken) <> 0 _
            AndAlso CDbl(pstrMarketId) <> 0 Then

            ' Example: token 60000000 calls GetScript(exchange, 60000000, 200); 80000000 uses 400;
            ' 1234 uses the parsed market id. Boundaries: exactly 50000000 falls to the market-id
            ' branch, exactly 70000000 uses 200.
            If CDbl(pstrToken) > 50000000 AndAlso _
               CDbl(pstrToken) <= 70000000 Then
                'Currency Scrip
                lobjScripScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 200)
            ElseIf CDbl(pstrToken) > 70000000 Then
                'Combination Scrip
                lobjScripScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 400)
            Else
                lobjScripScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
            End If

        End If

        ' This result can still be forced to True by a login-id search or a filter-mode transition
        ' below.
        lblnScripChanged = Me.HasScripSelectionChanged(lobjScripScript)

        'check whether search is done for loginid 
        If ctlSearchControl.SelectedLoginId <> "" Then
            lblnScripChanged = True
        End If

        ' Moving from PrevFilter 1 to own-filtered, or from 2 to not own-filtered, forces a
        ' reload; staying in the same combination keeps the earlier result.
        If Me.PrevFilter = 1 And Not IsOwnFiltered Then
        ElseIf Me.PrevFilter = 2 And Not IsOwnFiltered Then
            lblnScripChanged = True
        ElseIf Me.PrevFilter = 2 And IsOwnFiltered Then
            'DO Nothing
        ElseIf Me.PrevFilter = 1 And IsOwnFiltered Then
            lblnScripChanged = True
        End If

        ' Only this branch reloads data; otherwise the form is simply re-shown at the end.
        If lobjScripScript Is Nothing OrElse lblnScripChanged Then

            Infrastructure.Logger.WriteLog("OpenOrderBook Scrip has changed")
            ctlInheritedList.ClearObjects()
            ClearOrderStatusStrip()

            ' An id of "0" is shown as "ALL" in the search control; any other id is converted to
            ' its display string.
            If pstrExchangeId = "0" Then
                ctlSearchControl.selectedExchange = "ALL"
            Else
                ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
            End If

            If pstrMarketId = "0" Then
                ctlSearchControl.selectedMarket = "ALL"
            Else
                ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
            End If

            If pstrSegmentId = "0" Then
                ctlSearchControl.selectedSegment = "ALL"
            Else
                ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If

            Me.SetSymbol = pstrSymbol
            Me.SetSeries = pstrSeries

            ctlSearchControl.SelectedSymbol = pstrSymbol

            ' Contract fields are blanked so values from an earlier scrip do not linger; only the
            ' contract branch below fills them again.
            ctlSearchControl.SelectedDisplayExpiryDate = ""
            ctlSearchControl.SelectedDisplayStrikePrice = ""
            ctlSearchControl.SelectedOptionType = ""

            ' A blank buy/sell becomes "0", which IsFilterAll counts as unrestricted; a non-blank
            ' value leaves the control's current selection untouched.
            If IsNothing(pstrBuySellIndicator) OrElse pstrBuySellIndicator.Trim.Length = 0 Then
                ctlSearchControl.SelectedBuySell = "0"
            End If

            ' A blank intraday value resets the product filter; a non-blank value keeps the
            ' current selection.
            If pstrIntraDay = "" Then ctlSearchControl.SetProduct = "ALL"

            ' For repo the symbol moves out of the plain symbol field into the repo symbol field,
            ' and repo attributes of the contract fill the other fields.
            If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                If CDbl(pstrExchangeId) > 0 AndAlso pstrToken <> "" AndAlso CDbl(pstrToken) > 0 Then

                    Dim lRepoContract As Utilities.BSEREPOContract
                    lRepoContract = CType(lobjScripScript, Utilities.BSEREPOContract)
                    If Not lRepoContract Is Nothing Then
                        ctlSearchControl.SelectedSymbol = ""

                        ctlSearchControl.SelectedSecurityType = lRepoContract.SecurityType
                        ctlSearchControl.SelectedRepoSymbol = pstrSymbol
                        ctlSearchControl.SelectedSettlementType = lRepoContract.SettlementType
                        ctlSearchControl.SelectedRepoType = lRepoContract.Transferable

                        ctlSearchControl.SelectedRepoTenure = lRepoContract.RepoTenure
                        ctlSearchControl.SelectedMaturityDate = lRepoContract.DisplayMaturityDate
                    End If

                End If

            Else
                ' Markets 0, 1 and 5 are excluded here; a scrip that is not a ContractBase only
                ' contributes its series.
                If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso pstrToken <> "" AndAlso CDbl(pstrToken) > 0 AndAlso CDbl(pstrMarketId) <> 5 Then
                    Dim lobjContract As Utilities.ContractBase

                    lobjContract = TryCast(lobjScripScript, Utilities.ContractBase)
                    If Not lobjContract Is Nothing Then
                        ctlSearchControl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                        ctlSearchControl.SelectedOptionType = lobjContract.OptionType

                        ' A strike of -0.01 or -1 is not copied, so the field stays blank as
                        ' cleared above.
                        If lobjContract.DisplayStrikePrice <> CType("-0.01", Double) AndAlso _
                            lobjContract.DisplayStrikePrice <> CType("-1", Double) Then
                            ctlSearchControl.SelectedDisplayStrikePrice = lobjContract.DisplayStrikePrice
                        End If

                    Else
                        Dim lobjSecurity As Utilities.SecurityBase

                        lobjSecurity = CType(lobjScripScript, Utilities.SecurityBase)
                        If Not lobjSecurity Is Nothing Then
                            pstrSeries = lobjSecurity.Series
                        End If
                    End If
                ElseIf CDbl(pstrExchangeId) = 2 AndAlso CDbl(pstrMarketId) = 1 Then
                    Dim lobjSecurity As Utilities.SecurityBase

                    lobjSecurity = CType(lobjScripScript, Utilities.SecurityBase)

                    If Not lobjSecurity Is Nothing Then
                        pstrSeries = lobjSecurity.Series
                        ctlSearchControl.SelectedSeries = lobjSecurity.Series
                    End If
                End If
            End If

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

            ' Nothing or whitespace becomes "" so the Trim calls below cannot fail on Nothing.
            If IsNothing(pstrBackOfficeId) OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = ""
            End If

            ctlSearchControl.SelectedAccount = pstrBackOfficeId

            ' With no account given, the control shows the login's account prefix while the
            ' parameter stays ""; with an account given, the parameter is read back from the
            ' control.
            If pstrBackOfficeId.Trim.Length = 0 Then

                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                    ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
                End If

            Else
                pstrBackOfficeId = ctlSearchControl.SelectedAccount
            End If

            ' Repo books pass repo security type, repo type, maturity, tenure and settlement in
            ' the positions that other markets use for series, instrument, expiry, strike and
            ' option type.
            If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, ctlSearchControl.SelectedSecurityType, ctlSearchControl.SelectedRepoType, ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedRepoLongExpiryDate, Nothing, "", "")
            Else
                SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "", "")
            End If
            ' Trade book values are set only when the combined book is shown, matching the trade
            ' fetch further down.
            If chkShowCombinedBook.Checked Then
                SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "")
            End If

            Me.Visible = True
            Me.BringToFront()
            Me.Invalidate()

            ' Because the first test already excludes administrators, this reduces to:
            ' non-administrator and (not admin menu or everything in memory). Administrators
            ' always take the ListOrder call in the Else branch.
            If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse Not gblnIsAdminMenu OrElse gbAllInMemory) Then
                lintTotalOrders = 0
                lintTotalOrders = gOrderMap.Count
                ' Example: all-scrip view with 1500 orders in gOrderMap takes this branch; a
                ' specific token with 1500 orders goes to the checks below, unless mblnFromLoad is
                ' set, in which case nothing is loaded here.
                If (pstrToken = "0" OrElse pstrToken = "") AndAlso lintTotalOrders > 1000 Then
                    Call ListOrder(False, False, True, "", "", "", "", "", "", Nothing)
                ElseIf mblnFromLoad = False Then

                    ' An employee who is not own-filtered and has gbLtdMsgSend set always goes
                    ' through ListOrder.
                    If IsOwnFiltered = False AndAlso gbLtdMsgSend AndAlso gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                        ListOrder(True, False, True, "", "", "", "", "", "", Nothing)
                    ElseIf ((pstrToken <> "" AndAlso pstrToken <> "0") OrElse lintTotalOrders < 1000) Then
                        Dim lstrdataFromMemory As String = ""
                        ' The memory hash is used only when the search control restricts nothing
                        ' beyond the token; otherwise ListOrder runs and the logged result stays
                        ' "".
                        If IsFilterAll(pstrToken) Then
                            lstrdataFromMemory = FetchDataFromMemoryHash(pstrToken, pstrExchangeId, pstrMarketId, pstrBackOfficeId, "")
                        Else
                            ListOrder(True, False, True, "", "", "", "", "", "", Nothing)
                        End If
                        Infrastructure.Logger.WriteLog("OpenOrderBook FetchDataFromMemoryHash: " & lstrdataFromMemory)
                        If chkShowCombinedBook.Checked Then
                            GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValueParameters, True, "", "")
                        End If
                        ' Totals are recalculated only when the memory fetch returned data, since
                        ' ListOrder handles its own path.
                        If lstrdataFromMemory <> "" Then
                            ReCalculateTotals()
                        End If

                    Else
                        ListOrder(True, False, True, "", "", "", "", "", "", Nothing)
                    End If
                End If

            Else
                Call ListOrder(False, False, True, "", "", "", "", "", "", Nothing)
            End If
        Else
            ' Unchanged filter: the list keeps its rows and only regains visibility and focus.
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
            ctlInheritedList.Focus()
        End If

        ' Removing and re-adding moves the form to the end of the switch collection, so it becomes
        ' the latest entry.
        If Not gfrmSwitchPopupWinColl Is Nothing Then
            If gfrmSwitchPopupWinColl.Contains(Me) Then
                gfrmSwitchPopupWinColl.Remove(Me)
            End If
            gfrmSwitchPopupWinColl.Add(Me)
        End If

        'Always add the form to the PopUp collection to maintain the right order of
        'Switch Tab

        If Not gfrmPopupWinColl Is Nothing Then
            ' Removing an existing entry first lets Add register the name again without a
            ' duplicate key.
            If gfrmPopupWinColl.Contains(Me.Name) Then
                gfrmPopupWinColl.Remove(Me.Name)
            End If
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If

    End Sub

#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Returns True when nothing but the token narrows the view. With a specific token only
    ''' buy/sell and day are checked; with "0" or "" instrument, series, symbol, expiry, strike and
    ''' option type are checked too. Example: token "0", symbol "ALL", other fields blank and
    ''' buy/sell "0" gives True; buy/sell "" gives False, since only "0" and "ALL" count as
    ''' unrestricted for it.
    ''' </summary>
    Private Function IsFilterAll(Optional ByVal lstrToken As String = "0") As Boolean
        If lstrToken <> "0" AndAlso lstrToken <> "" Then
            If ctlSearchControl.SelectedBuySell <> "0" AndAlso ctlSearchControl.SelectedBuySell <> "ALL" Then
                Return False
            End If
            If ctlSearchControl.SelectDay <> "" AndAlso ctlSearchControl.SelectDay <> "ALL" Then
                Return False
            End If
            Return True
        Else
            If ctlSearchControl.SelectedInstrumentName <> "" AndAlso ctlSearchControl.SelectedInstrumentName <> "ALL" Then
                Return False
            End If
            If (ctlSearchControl.SelectedSeries <> "" AndAlso ctlSearchControl.SelectedSeries <> "ALL") _
                OrElse (ctlSearchControl.SelectedSymbol <> "" AndAlso ctlSearchControl.SelectedSymbol <> "ALL") _
                OrElse (ctlSearchControl.SelectedDisplayExpiryDate <> "" AndAlso ctlSearchControl.SelectedDisplayExpiryDate <> "ALL") _
                OrElse (ctlSearchControl.SelectedStrikePrice <> "" AndAlso ctlSearchControl.SelectedStrikePrice <> "ALL") _
                OrElse (ctlSearchControl.SelectedOptionType <> "" AndAlso ctlSearchControl.SelectedOptionType <> "ALL") _
                OrElse (ctlSearchControl.SelectedBuySell <> "0" AndAlso ctlSearchControl.SelectedBuySell <> "ALL") _
                OrElse (ctlSearchControl.SelectDay <> "" AndAlso ctlSearchControl.SelectDay <> "ALL") Then
                Return False
            End If
            Return True
        End If
    End Function


#End Region

End Class
