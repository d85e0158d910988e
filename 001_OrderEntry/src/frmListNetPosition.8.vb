' Opens or re-shows the net position list for a selection passed in as strings (account, exchange,
' market, segment, token, contract details, flags) and decides whether the list must be rebuilt.
' OpenNetPosition first resolves the token to a script and asks HasScripSelectionChanged whether
' it differs from the filter values held in mstrFilterParam. It then either refreshes the existing
' grid or clears it and pushes new filters into scNetPosition and SetListNetPositionValues. Rows
' are then loaded either from the in-memory hash or through ListNetPositions, depending on user
' type and data counts. Finally the form is re-registered in the popup window collections so it
' ends up last in each.
Imports Constants
Imports Utilities
Imports InheritedList
Imports GUI
Imports ElreLio
Imports LoginBackOfficeIdControl
Imports Infrastructure

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm


    'To store the temp filter param values


    'WRAPPER METHOD CALLED FROM MDI MODULE
    ''' <summary>
    ''' Method which opens Net position
    ''' </summary>
    ''' <param name="pstrExchangeId"></param>
    ''' <param name="pstrMarketId"></param>
    ''' <param name="pstrSegmentId"></param>
    ''' <param name="pstrToken"></param>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrSeries"></param>
    ''' <param name="pstrInstrumentType"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <param name="pstrStrikePrice"></param>
    ''' <param name="pstrOptionType"></param>
    ''' <param name="pstrBuySellIndicator"></param>
    ''' <param name="pstrIntraDay"></param>
    ''' <param name="pstrGroup"></param>
    ''' <param name="pstrBookType"></param>
    ''' <param name="pstrAggregate"></param>
    ''' <param name="pstrStatus"></param>
    ''' <remarks></remarks>
    Public Overloads Sub OpenNetPosition(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        ' Double buffering reduces flicker while the grid is cleared and refilled below.
        Me.DoubleBuffered = True

        Dim objNewScript As IScript = Nothing
        Dim blnHasScripSelectionChanged As Boolean
        Dim blnHasFilterSelectionChanged As Boolean

        ' An already visible window is raised and activated before any reload so the user sees it
        ' at once.
        If Me.Visible = True Then
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
        End If

        Me.Invalidate()

        ' When this global flag is set, every caller value is replaced by an all-zero or blank
        ' selection, so the window always opens unfiltered.
        If gblnAlwaysOpenAllInNetPos = True Then
            pstrBackOfficeId = ""
            pstrExchangeId = "0"
            pstrToken = "0"
            pstrMarketId = "0"
            pstrSymbol = ""
            pstrSeries = ""
            pstrSegmentId = "0"
            pstrInstrumentType = ""
            pstrExpiryDate = ""
            pstrStrikePrice = ""
            pstrOptionType = ""
            pstrBuySellIndicator = ""
            pstrIntraDay = ""
            pstrGroup = ""
            pstrBookType = ""
            pstrAggregate = ""
            pstrStatus = ""
        End If

        ' A script is looked up only when exchange, token and market are all non-zero; otherwise
        ' objNewScript stays Nothing, which later forces a full reload.
        If Not pstrExchangeId = 0 AndAlso Not pstrToken = 0 AndAlso Not pstrMarketId = 0 Then


            ' The third GetScript argument depends on the token range. For example, token 60000000
            ' uses 200 and token 80000000 uses 400. Token 1234 uses the caller's market id. The
            ' lower bound is exclusive and 70000000 itself falls in the first range.
            If pstrToken > 50000000 AndAlso pstrToken <= 70000000 Then
                objNewScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, 200)

            ElseIf pstrToken > 70000000 Then
                objNewScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, 400)
            Else
                objNewScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            End If

        End If

        ' Starts as False so a missing script counts as unchanged here; the Nothing case is
        ' handled separately when choosing the branch below.
        blnHasScripSelectionChanged = False
        If Not objNewScript Is Nothing Then
            blnHasScripSelectionChanged = HasScripSelectionChanged(objNewScript)
        End If

        blnHasFilterSelectionChanged = False

        'Code added as per new logic on 29 JULY 2016
        If gblnAlwaysOpenAllInNetPos = True AndAlso ((scNetPosition.selectedExchange <> "ALL" AndAlso scNetPosition.selectedExchange <> "") OrElse Not (scNetPosition.selectedSegment = "ALL" OrElse scNetPosition.selectedSegment = "") OrElse (scNetPosition.selectedMarket <> "ALL" AndAlso scNetPosition.selectedMarket <> "")) Then
            blnHasFilterSelectionChanged = True
        Else

            ' Ids of "0" map to ALL on the filter control so it matches the unfiltered request.
            If pstrExchangeId = "0" Then scNetPosition.selectedExchange = "ALL"
            If pstrMarketId = "0" Then scNetPosition.selectedMarket = "ALL"
            If pstrSegmentId = "0" Then scNetPosition.selectedSegment = "ALL"


            scNetPosition.LoginDetails = gobjUtilityLoginDetails

            ' A Nothing or blank account becomes "", so the Trim calls after it cannot fail on
            ' Nothing.
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = ""
            End If

            scNetPosition.SelectedAccount = pstrBackOfficeId


            ' added condition to check whether its from ctcl id dropdown apply or not.
            If pstrBackOfficeId.Trim.Length = 0 Then
                If BackOffice.AccountPrefix.Trim.Length > 0 Then
                    scNetPosition.SelectedAccount = BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = scNetPosition.SelectedAccount
            End If
        End If

        ' Any selected login id on the control forces a reload whatever the script comparison
        ' said.
        If scNetPosition.SelectedLoginId <> "" Then
            blnHasScripSelectionChanged = True
        End If


        ' Nothing was narrowed under always-open-all, so the existing rows are kept and only the
        ' window is shown and repainted.
        If gblnAlwaysOpenAllInNetPos = True AndAlso blnHasFilterSelectionChanged = False Then

            Me.Visible = True
            Me.Invalidate()
            Me.Activate()
            ctlInheritedList.Refresh()

        ElseIf objNewScript Is Nothing OrElse blnHasScripSelectionChanged = True Then


            ' Clears the grid and the expiry, strike and option filters first, so details of a
            ' previous contract cannot carry over into the new selection.
            ctlInheritedList.ClearObjects()

            scNetPosition.SelectedDisplayExpiryDate = ""
            scNetPosition.SelectedDisplayStrikePrice = ""
            scNetPosition.SelectedOptionType = ""
            If pstrExchangeId = "0" Then
                scNetPosition.selectedExchange = "ALL"
            Else
                scNetPosition.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
            End If
            If pstrMarketId = "0" Then
                scNetPosition.selectedMarket = "ALL"
            Else
                scNetPosition.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
            End If
            If pstrSegmentId = "0" Then
                scNetPosition.selectedSegment = "ALL"
            Else
                scNetPosition.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If
            ' These two strike values are skipped, leaving the strike filter blank.
            If pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
                scNetPosition.SelectedDisplayStrikePrice = pstrStrikePrice
            End If
            ' A blank buy/sell becomes "0" and a blank intraday flag sets product to ALL.
            ' Non-blank values are passed on through SetListNetPositionValues instead.
            If pstrBuySellIndicator Is Nothing OrElse pstrBuySellIndicator.Trim.Length = 0 Then
                scNetPosition.SelectedBuySell = "0"
            End If
            If pstrIntraDay = "" Then
                scNetPosition.SetProduct = "ALL"
            End If

            ' Same account resolution as in the earlier branch, repeated because that branch is
            ' not reached when a filter change was flagged.
            scNetPosition.LoginDetails = gobjUtilityLoginDetails

            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = ""
            End If
            scNetPosition.SelectedAccount = pstrBackOfficeId
            If pstrBackOfficeId.Trim.Length = 0 Then
                If BackOffice.AccountPrefix.Trim.Length > 0 Then
                    scNetPosition.SelectedAccount = BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = scNetPosition.SelectedAccount
            End If


            ' For a spread contract in a market above 1 other than 5, every symbol, contract and
            ' repo filter is cleared, so positions are listed by exchange, market and segment
            ' only.
            If Not objNewScript Is Nothing AndAlso pstrMarketId > 1 AndAlso pstrMarketId <> 5 AndAlso CType(objNewScript, ContractBase).IsSpreadContract Then
                pstrToken = ""
                pstrSymbol = ""
                pstrSeries = ""
                SetSymbol = ""
                SetSeries = ""
                scNetPosition.SelectedDisplayExpiryDate = ""
                scNetPosition.SelectedDisplayStrikePrice = ""
                scNetPosition.SelectedOptionType = ""
                scNetPosition.SelectedSecurityType = ""
                scNetPosition.SelectedRepoSymbol = ""
                scNetPosition.SelectedSettlementType = ""
                scNetPosition.SelectedRepoType = ""
                scNetPosition.SelectedRepoTenure = ""
                scNetPosition.SelectedMaturityDate = ""

            ElseIf pstrMarketId = Constants.General.MKT_REPO_VALUE Then

                ' Repo contracts fill the repo-specific filters. The plain symbol filter is
                ' emptied and the symbol goes into SelectedRepoSymbol instead.
                If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                    '----------- 8 April 2014 : REPO MARKET MERGE
                    'the family id of repos is no longer in repos so accessing it from BSEREPOxx so changing it to BSEREPOContract
                    Dim objRepoScript As Utilities.BSEREPOContract = CType(objNewScript, Utilities.BSEREPOContract)
                    If Not objRepoScript Is Nothing Then
                        scNetPosition.SelectedSymbol = ""
                        scNetPosition.SelectedSecurityType = objRepoScript.SecurityType
                        scNetPosition.SelectedRepoSymbol = pstrSymbol
                        scNetPosition.SelectedSettlementType = objRepoScript.SettlementType
                        scNetPosition.SelectedRepoType = objRepoScript.Transferable
                        scNetPosition.SelectedRepoTenure = objRepoScript.RepoTenure
                        scNetPosition.SelectedMaturityDate = objRepoScript.DisplayMaturityDate
                    End If
                End If
            Else
                ' For other markets the symbol and series go through the form's setters. Contract
                ' markets (above 1, not 5) then copy expiry, option type, strike and instrument
                ' name from the resolved contract.
                SetSymbol = pstrSymbol
                SetSeries = pstrSeries
                If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrMarketId <> 5 AndAlso pstrToken > 0 Then
                    Dim objScript As ContractBase = CType(objNewScript, ContractBase)
                    If Not objScript Is Nothing Then

                        scNetPosition.SelectedDisplayExpiryDate = objScript.DisplayExpiryDate
                        scNetPosition.SelectedOptionType = objScript.OptionType
                        If objScript.DisplayStrikePrice <> "-0.01" AndAlso objScript.DisplayStrikePrice <> "-1" Then
                            scNetPosition.SelectedDisplayStrikePrice = objScript.DisplayStrikePrice
                        End If
                        scNetPosition.SelectedInstrumentName = objScript.InstrumentName

                    Else

                        Dim objSecurityScript As SecurityBase = CType(objNewScript, SecurityBase)
                        If Not objSecurityScript Is Nothing Then
                            pstrSeries = objSecurityScript.Series

                        End If
                    End If
                ElseIf pstrExchangeId = Constants.General.EX_NSE_VALUE AndAlso pstrMarketId = Constants.General.MKT_EQUITY_VALUE Then
                    Dim objscript As SecurityBase = CType(objNewScript, SecurityBase)
                    If Not objscript Is Nothing Then
                        pstrSeries = objscript.Series
                        scNetPosition.SelectedSeries = objscript.Series

                    End If

                ElseIf pstrExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso pstrMarketId = Constants.General.MKT_EQUITY_VALUE Then

                    Dim objScript As SecurityBase = CType(objNewScript, SecurityBase)
                    If Not objScript Is Nothing Then
                        pstrSeries = objScript.Series
                    End If

                End If
            End If

            'WRAPPER METHOD CALLED FROM MDI MODULE
            If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                SetListNetPositionValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, scNetPosition.SelectedSecurityType, scNetPosition.SelectedRepoType, scNetPosition.SelectedMaturityDate, scNetPosition.SelectedRepoTenure, scNetPosition.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, False, False, False, "")
            Else
                SetListNetPositionValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, scNetPosition.SelectedDisplayExpiryDate, scNetPosition.SelectedStrikePrice, scNetPosition.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, False, False, False, "")
            End If

            'WRAPPER METHOD CALLED FROM MDI MODULE, logic changed according to new logic, From version 5.0.2.1
            'in-memory grouping logic changed from 4.1.6.4.
            If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse gblnIsAdminMenu = False OrElse gbAllInMemory) Then

                Dim strNetPosData As String = ""
                Dim intDataCount As Integer = 0
                ' A missing map counts as zero entries.
                If Not gNetPosMap Is Nothing Then
                    intDataCount = gNetPosMap.Count
                End If
                ' With no token and either more than 1000 map entries or exactly one, the list is
                ' loaded through ListNetPositions rather than filtered from memory.
                If (pstrToken = "" OrElse pstrToken = "0") AndAlso (intDataCount > 1000 OrElse intDataCount = 1) Then
                    ListNetPositions(False, True, False, "", "", "", Nothing, "")
                Else
                    ' When mblnFromLoad is True, the whole in-memory refresh is skipped.
                    If Not mblnFromLoad Then
                        ' The memory path needs either a real token (not blank, "0" or "-1") or a
                        ' map under 1000 entries.
                        If (Not pstrToken Is Nothing AndAlso Not pstrToken.Trim = "" AndAlso Not pstrToken.Trim = "0" AndAlso Not pstrToken.Trim = "-1") OrElse (intDataCount < 1000) Then
                            If IsFilterAll(pstrToken) AndAlso intDataCount < 1000 Then
                                strNetPosData = FetchDataFromMemoryHash(pstrToken, pstrExchangeId, pstrMarketId, pstrBackOfficeId)
                                If Not strNetPosData = "" Then UpdateCMPforInMemoryData()
                            ElseIf pstrToken <> "" AndAlso pstrToken <> "0" Then
                                Dim intCount As Integer = GetHashCountForToken(pstrToken, pstrExchangeId, pstrMarketId, pstrBackOfficeId)
                                If intCount < 3000 Then
                                    strNetPosData = FetchDataFromMemoryHash(pstrToken, pstrExchangeId, pstrMarketId, pstrBackOfficeId)
                                    If Not strNetPosData = "" Then UpdateCMPforInMemoryData()
                                Else
                                    ListNetPositions(True, True, False, "", "", "", Nothing, "")
                                End If
                            Else
                                ListNetPositions(True, True, False, "", "", "", Nothing, "")
                            End If
                            ' strNetPosData is still blank after either ListNetPositions call or
                            ' an empty fetch, so totals are cleared and the status bar falls back
                            ' to its bare labels.
                            If strNetPosData.Trim = "" Then
                                ClearALLTotalVariables()
                                sbarTotal.Text = "Tot. Recs.= "
                                sbpNetMTM.Text = "Net MTM+PL ="
                                sbpNetValue.Text = "Net Value = "
                            End If
                        End If
                    End If
                End If

            Else

                ' Users outside the in-memory rule always load through ListNetPositions with False
                ' as the first argument.
                ListNetPositions(False, True, False, "", "", "", Nothing, "")

            End If

        Else

            ' The same script as before with no forced change, so the current rows are kept and
            ' only repainted.
            Me.Visible = True
            Me.Invalidate()
            Me.Activate()
            ctlInheritedList.Refresh()

        End If

        ' Removing the form before adding it again keeps one entry per form and places it last in
        ' the switch order.
        If gfrmSwitchPopupWinColl IsNot Nothing Then
            If gfrmSwitchPopupWinColl.Contains(Me) Then gfrmSwitchPopupWinColl.Remove(Me)
            gfrmSwitchPopupWinColl.Add(Me)
        End If

        ' This collection is keyed by form name; removing the old entry first keeps one entry per
        ' name and avoids adding a key that is already present.
        If gfrmPopupWinColl IsNot Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) Then gfrmPopupWinColl.Remove(Me.Name)
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If

    End Sub

    ''' <summary>
    ''' Method which opens Net Position
    ''' </summary>
    ''' <param name="pobjEvents"></param>
    ''' <remarks></remarks>
    Public Overloads Sub OpenNetPosition(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' Raises the window when it is already visible, then opens it with all ids "0" and every
        ' other value blank, which means an unfiltered list.
        Me.DoubleBuffered = True
        If Me.Visible = True Then
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
        End If

        OpenNetPosition("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")

    End Sub

    ''' <summary>
    ''' Compares the resolved script with the previous filter values stored by index in
    ''' mstrFilterParam. Index 0 holds exchange, 2 symbol, 3 expiry, 4 strike, 5 segment, 6 market,
    ''' 7 option type and 8 series. Returns True when the list must be rebuilt.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As Utilities.IScript) As Boolean


        Dim blnHasScripSelectionChanged As Boolean = False
        Dim strExchangeString As String = ""
        Dim strMarketString As String = ""
        Dim strSeries As String = ""

        ' The exchange and market strings are filled only for a non-Nothing script. Series is read
        ' only for NSE equity, the one case that compares series below.
        If Not pobjIScrip Is Nothing Then
            strExchangeString = gobjUtilityEMS.GetExchangeString(pobjIScrip.ExchangeId)
            strMarketString = gobjUtilityEMS.GetMarketString(pobjIScrip.MarketId)

            If strExchangeString = Constants.General.EX_NSE AndAlso strMarketString = Constants.General.MKT_EQUITY Then
                Dim objScrip As SecurityBase = CType(pobjIScrip, SecurityBase)
                If Not objScrip Is Nothing Then
                    strSeries = objScrip.Series
                End If

            End If
        End If



        If strMarketString = Constants.General.MKT_EQUITY AndAlso pobjIScrip Is Nothing Then

            HasScripSelectionChanged = False

        Else

            Try

                ' Blank exchange, market and symbol filters mean no earlier selection exists, so
                ' the list must be built.
                If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then
                    blnHasScripSelectionChanged = True

                ElseIf UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing Then
                    blnHasScripSelectionChanged = True

                ElseIf Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso Not UCase(mstrFilterParam(0)) = "ALL" AndAlso Not strExchangeString = mstrFilterParam(0).Trim.ToUpper Then
                    blnHasScripSelectionChanged = True

                ElseIf Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso Not pobjIScrip Is Nothing Then

                    ' Commodities, equity and EGR compare symbols case-insensitively. Other
                    ' markets compare the script symbol, trimmed but not uppercased, with the
                    ' uppercased filter.
                    If pobjIScrip.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                        If pobjIScrip.Symbol.Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                            blnHasScripSelectionChanged = True
                        End If
                    ElseIf (pobjIScrip.MarketId = Constants.General.MKT_EQUITY_VALUE OrElse pobjIScrip.MarketId = Constants.General.MKT_EGR_VALUE) AndAlso pobjIScrip.Symbol.Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                        blnHasScripSelectionChanged = True
                    ElseIf pobjIScrip.Symbol.Trim <> CType(mstrFilterParam(2).Trim.ToUpper, String) Then
                        blnHasScripSelectionChanged = True
                    End If
                End If

                ' This second chain runs whatever the first one decided. It can only turn the
                ' result True, never back to False.
                If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso pobjIScrip.Symbol.Trim.Length > 0 Then
                    blnHasScripSelectionChanged = True

                ElseIf Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso Not UCase(mstrFilterParam(6)) = "ALL" AndAlso Not strMarketString.Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper Then
                    blnHasScripSelectionChanged = True

                ElseIf Not mstrFilterParam(8) Is Nothing AndAlso Not pobjIScrip Is Nothing AndAlso (pobjIScrip.MarketId = Constants.General.MKT_EQUITY_VALUE AndAlso strExchangeString = Constants.General.EX_NSE AndAlso Not strSeries.Trim = mstrFilterParam(8).Trim) Then
                    blnHasScripSelectionChanged = True

                ElseIf pobjIScrip.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso Not pobjIScrip.MarketId = Constants.General.MKT_EGR_VALUE Then
                    Dim objScrip As ContractBase = CType(pobjIScrip, ContractBase)
                    If Not objScrip Is Nothing Then
                        If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso Not objScrip.DisplayExpiryDate.Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                            blnHasScripSelectionChanged = True
                        End If

                        ' The script's segment is derived from its instrument name via
                        ' GetSegmentIDBasedonInstrument and compared with the segment filter
                        ' unless that filter is ALL.
                        If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso Not UCase(mstrFilterParam(5)) = "ALL" AndAlso Not gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(objScrip.InstrumentName, "N", "")).ToString.Trim.ToUpper = mstrFilterParam(5).Trim.ToUpper Then
                            blnHasScripSelectionChanged = True
                        End If

                        ' The strike is compared only when the filter is numeric, so a non-numeric
                        ' strike filter never counts as a change.
                        If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) AndAlso Not CType(objScrip.DisplayStrikePrice, Double).ToString.Trim.ToUpper = CDec(mstrFilterParam(4).Trim.ToUpper) Then
                            blnHasScripSelectionChanged = True
                        End If
                        ' Only the first character of the script's option type is checked. For
                        ' example, filter "CE" matches script type "C" but not "P".
                        If Not mstrFilterParam(7) Is Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso (Not String.IsNullOrWhiteSpace(objScrip.OptionType)) AndAlso Not mstrFilterParam(7).Trim.StartsWith(objScrip.OptionType.ToCharArray()(0)) Then
                            blnHasScripSelectionChanged = True
                        End If
                    End If

                End If

                HasScripSelectionChanged = blnHasScripSelectionChanged

            Catch ex As Exception
                Logger.WriteLog("Error in HasScripSelectionChanged in ListNetPosition " & ex.Message)
                HasScripSelectionChanged = False
            End Try
        End If

    End Function

    ''' <summary>
    ''' this is called from GUI control which is used for NET Position identification
    ''' </summary>
    ''' <param name="pblnSetPrefix"></param>
    ''' <remarks></remarks>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        ' The account is replaced only when the flag is True and a non-blank prefix exists;
        ' otherwise the current account selection is left as it is.
        If pblnSetPrefix Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                scNetPosition.SelectedAccount = BackOffice.AccountPrefix
            End If
        End If


    End Sub

End Class
