' Opens the trade book for a requested contract and account, or just brings the form forward when
' the request matches the current filter. OpenTradeBook normalises the string ids and resolves the
' contract through gobjUtilityScript. It then asks HasScripSelectionChanged whether that contract
' differs from the filter held in mstrFilterParam. On a change it clears the list, fills
' ctlSearchControl, stores the values with SetTradeBookValues and runs FindTrade. Either way the
' form is then re-registered in the popup window collections. The keyboard overload picks its
' arguments from PrevFilter and IsOwnFiltered, and HandleTradeBookRefreshAfterPartialDownload
' queues RefreshTradeBook onto the form's thread with BeginInvoke.
Imports Utilities
Imports SearchControl.SearchControl
Imports LoginBackOfficeIdControl
Imports GUI
Imports Infrastructure


Partial Public Class frmListTrades
    Inherits cmpForm
    Implements IBaseForm


#Region "Function to Open Trade Book"

    ''' <summary>
    ''' Exchange, token and market ids arrive as strings and are read with CDbl and CInt, so they
    ''' must hold numbers. A blank string would fail the conversion at the first lookup, because
    ''' nothing here catches it.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)
        Dim blnHasContractChanged As Boolean
        Dim objScript As IScript

        ' Forcing every id to "0" skips the contract lookup below, so objScript stays Nothing and
        ' the book always reloads with ALL selections. The symbol becomes "" rather than Nothing,
        ' so the blank-book branch that follows is not taken.
        If modMDI.gblnAlwaysOpenAllInOrdEntry Then
            pstrExchangeId = "0"
            pstrToken = "0"
            pstrMarketId = "0"
            pstrSymbol = ""
            pstrSeries = ""
            pstrSegmentId = "0"
        End If
        ' A Nothing symbol opens an empty book. The ids become "-1", which is non-zero, so the
        ' lookup below still runs as GetScript(-1, -1, -1).
        If pstrSymbol Is Nothing Then
            RefreshControls()
            pstrExchangeId = "-1"
            pstrToken = "-1"
            pstrMarketId = "-1"
            pstrSymbol = ""
            pstrSeries = ""
            pstrSegmentId = "-1"
            mblnIsBlankTradeBook = True
        End If

        objScript = Nothing
        ' The lookup runs only when exchange, token and market are all non-zero. The token range
        ' picks the market argument: token 60000000 passes 200, token 80000000 passes 400, and
        ' token 50000000 passes its own market id because the first test is strictly greater.
        If CDbl(pstrExchangeId) <> 0 AndAlso CDbl(pstrToken) <> 0 AndAlso CDbl(pstrMarketId) <> 0 Then
            If CDbl(pstrToken) > 50000000 AndAlso CDbl(pstrToken) <= 70000000 Then
                objScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 200)
            ElseIf CDbl(pstrToken) > 70000000 Then
                objScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 400)
            Else
                objScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
            End If
        End If

        'find whether scrip change has occured
        blnHasContractChanged = HasScripSelectionChanged(objScript)

        ' Any selected login id forces a reload, whatever HasScripSelectionChanged returned.
        If (ctlSearchControl.SelectedLoginId <> "") Then blnHasContractChanged = True
        ' PrevFilter 2 without own filtering, and PrevFilter 1 with own filtering, force a reload.
        ' The other two combinations keep the comparison result.
        If PrevFilter = 1 AndAlso IsOwnFiltered = False Then
            'if selection has changed with the search symbol 
            'here the contract is selected without product 
        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered = False Then
            'user has changed Book Type. we need to refresh grid 
            'use case : initially global all own orders all own aggr all ... 
            blnHasContractChanged = True
        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered Then

        ElseIf PrevFilter = 1 AndAlso IsOwnFiltered Then
            blnHasContractChanged = True
        End If

        ' The book reloads when no contract resolved or the selection changed; otherwise the Else
        ' branch only shows and focuses the form.
        If objScript Is Nothing OrElse blnHasContractChanged Then
            'Refresh current order book 
            ClearList(Nothing)

            ' These setters receive the series as passed in, before the branches below may replace
            ' pstrSeries with the contract's own series.
            SetSymbol = pstrSymbol
            SetSeries = pstrSeries

            'Set the exchage, Market, Segment from the main mdi
            If pstrExchangeId = "0" Then
                ' An id of "0" shows as ALL in the search control. The "-1" ids of a blank book
                ' are not "0", so they go through the lookup functions.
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


            ' The buy/sell selection is reset to "0" only when the argument is blank; a non-blank
            ' indicator is not copied into the control here.
            If pstrBuySellIndicator Is Nothing OrElse pstrBuySellIndicator.Trim.Length = 0 Then ctlSearchControl.SelectedBuySell = "0"
            ctlSearchControl.SelectedSymbol = pstrSymbol
            ' Expiry, strike and option type are cleared so a previous contract's values do not
            ' linger; the derivative branch below may fill them again.
            ctlSearchControl.SelectedDisplayExpiryDate = ""
            ctlSearchControl.SelectedDisplayStrikePrice = ""
            ctlSearchControl.SelectedOptionType = ""


            '''Clear the filter
            txtOrderNumber.Text = ""
            cboBookType.SelectedIndex = 0
            ' In VB, a Nothing string equals "", so a missing intraday argument also resets the
            ' product to ALL.
            If pstrIntraDay = "" Then ctlSearchControl.SetProduct = "ALL"
            If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                ' For the repo market the looked-up contract is held as a BSEREPOContract. The
                ' repo symbol goes into SelectedRepoSymbol while the plain symbol field is
                ' cleared.
                If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrToken) > 0 Then
                    Dim objScriptRepo As BSEREPOContract
                    objScriptRepo = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
                    If Not objScriptRepo Is Nothing Then
                        ctlSearchControl.SelectedSymbol = ""
                        ctlSearchControl.SelectedSecurityType = objScriptRepo.SecurityType
                        ctlSearchControl.SelectedRepoSymbol = pstrSymbol
                        ctlSearchControl.SelectedSettlementType = objScriptRepo.SettlementType
                        ctlSearchControl.SelectedRepoType = objScriptRepo.Transferable
                        ctlSearchControl.SelectedRepoTenure = objScriptRepo.RepoTenure
                        ctlSearchControl.SelectedMaturityDate = objScriptRepo.DisplayMaturityDate
                    Else
                        Dim objSecurityBase As SecurityBase

                        ' When no repo contract is found, the series falls back to the contract
                        ' resolved earlier, if that contract is a SecurityBase.
                        objSecurityBase = CType(objScript, SecurityBase)
                        If Not objSecurityBase Is Nothing Then
                            pstrSeries = objSecurityBase.Series
                        End If
                    End If
                End If
            Else
                ' For exchange 2 with market 1, the contract's series replaces the argument and is
                ' shown in the control.
                If CDbl(pstrExchangeId) = 2 AndAlso CDbl(pstrMarketId) = 1 Then
                    Dim objSecurityBase As SecurityBase

                    objSecurityBase = CType(objScript, SecurityBase)
                    If Not objSecurityBase Is Nothing Then
                        pstrSeries = objSecurityBase.Series
                        ctlSearchControl.SelectedSeries = objSecurityBase.Series
                    End If
                End If
                ' AndAlso binds tighter than OrElse, so the token test means "contains a pipe
                ' after its first character" OrElse "no pipe and a positive number". For example,
                ' "456|X" passes, "|456" fails both tests, and "789" passes.
                If Not (String.IsNullOrWhiteSpace(pstrExchangeId)) AndAlso CDbl(pstrExchangeId) > 0 AndAlso _
                 Not (String.IsNullOrWhiteSpace(pstrMarketId)) AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrMarketId) <> 5 AndAlso _
                 (pstrToken.LastIndexOfAny(CType("|", Char())) > 0 OrElse pstrToken.LastIndexOfAny(CType("|", Char())) < 0 AndAlso _
                 Not String.IsNullOrWhiteSpace(pstrToken) AndAlso CDbl(pstrToken) > 0) Then

                    Dim objContractBase As ContractBase
                    Dim ArrToken() As String
                    Dim lngScripCode As Integer

                    ' With no pipe, ArrToken stays Nothing and the Else branch looks up the token
                    ' directly. With a pipe, the first piece is the scrip code and the lookup uses
                    ' the NSE exchange constant instead of pstrExchangeId; for example, "456|X"
                    ' becomes GetScript(EX_NSE_VALUE, 456, market).
                    If pstrToken.LastIndexOfAny(CType("|", Char())) > 0 Then ArrToken = pstrToken.Split("|"c)

                    If Not ArrToken Is Nothing AndAlso CLng(ArrToken.GetValue(0)) > 0 Then
                        lngScripCode = CLng(ArrToken.GetValue(0))
                        objContractBase = gobjUtilityScript.GetScript(CInt(Constants.General.EX_NSE_VALUE), CLng(lngScripCode), CInt(pstrMarketId))
                    Else
                        objContractBase = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
                    End If

                    If Not objContractBase Is Nothing Then
                        ctlSearchControl.SelectedDisplayExpiryDate = objContractBase.DisplayExpiryDate
                        ctlSearchControl.SelectedOptionType = objContractBase.OptionType
                        ' A strike of -0.01 or -1 is not copied, so the strike field stays blank
                        ' for such contracts.
                        If objContractBase.DisplayStrikePrice <> CDbl("-0.01") AndAlso objContractBase.DisplayStrikePrice <> CDbl("-1") Then
                            ctlSearchControl.SelectedDisplayStrikePrice = CStr(objContractBase.DisplayStrikePrice)
                        End If
                    End If
                End If
            End If

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

            ' Nothing or whitespace is turned into "", so the Trim calls below cannot meet a
            ' Nothing account.
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then pstrBackOfficeId = ""
            ctlSearchControl.SelectedAccount = pstrBackOfficeId
            ' A blank account shows the back-office prefix in the control when one exists, but
            ' pstrBackOfficeId itself stays "". A given account is read back from the control, so
            ' SetTradeBookValues receives whatever the control accepted.
            If pstrBackOfficeId.Trim.Length = 0 Then
                If BackOffice.AccountPrefix.Trim.Length > 0 Then
                    ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix

                End If
            Else
                pstrBackOfficeId = ctlSearchControl.SelectedAccount
            End If


            ' Unchecking both time pickers removes any trade-time range from the next search.
            dtpToTradeTime.Checked = False
            dtpTradeTime.Checked = False
            ' The repo call passes the control's security type, repo type, maturity, tenure and
            ' settlement type in the places the other call uses for series, instrument, expiry,
            ' strike and option. The other call passes SelectedStrikePrice, not the display strike
            ' set above.
            If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, ctlSearchControl.SelectedSecurityType, ctlSearchControl.SelectedRepoType, ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType, _
                   pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, CStr(ctlSearchControl.SelectedRepoLongExpiryDate), Nothing, "", "", "")
            Else
                SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                   pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing, "", "", "")
            End If


            ' FindTrade runs the search with the values just stored.
            FindTrade(False, False, "", "", "", "", "", Nothing)

        Else
            ' With an unchanged selection the list is not reloaded; the form is shown, activated,
            ' repainted and the list focused.
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
            ctlInheritedList.Focus()
        End If

        ' Removing before adding keeps one entry for this form, placed last. In the name-keyed
        ' collection, Add would otherwise fail on an existing key.
        If Not gfrmSwitchPopupWinColl Is Nothing Then
            If gfrmSwitchPopupWinColl.Contains(Me) Then gfrmSwitchPopupWinColl.Remove(Me)
            gfrmSwitchPopupWinColl.Add(Me)
        End If
        If Not gfrmPopupWinColl Is Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) Then gfrmPopupWinColl.Remove(Me.Name)
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
        ' Pending window messages are processed so the form paints before control returns to the
        ' caller.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Compares a contract with the filter slots in mstrFilterParam and returns True if the book
    ''' should reload. By their use here, slot 0 is the exchange, 2 the symbol, 3 the expiry, 4 the
    ''' strike or tenure, 5 the segment, 6 the market, 7 the option or settlement type and 8 the
    ''' series. The result only ever moves from False to True.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As IScript) As Boolean
        Dim blnResult As Boolean = False
        Dim strExchange As String = ""
        Dim strMarketName As String = ""
        Dim strSeries As String = ""
        Dim objSecurityBase As SecurityBase
        Dim objBSEREPOContract As BSEREPOContract
        Dim objCurrencyContract As ContractBase
        ' Exchange and market names are looked up for the comparisons below; the series is read
        ' only for NSE equity contracts.
        If Not pobjIScrip Is Nothing Then
            strExchange = gobjUtilityEMS.GetExchangeString(CStr(pobjIScrip.ExchangeId))
            strMarketName = gobjUtilityEMS.GetMarketString(CStr(pobjIScrip.MarketId))
            If strExchange = Constants.General.EX_NSE AndAlso strMarketName = Constants.General.MKT_EQUITY Then
                objSecurityBase = CType(pobjIScrip, SecurityBase)
                If Not objSecurityBase Is Nothing Then
                    strSeries = objSecurityBase.Series
                End If
            End If
        End If
        Try

            ' An empty exchange, market and symbol filter, as on a first open, always counts as a
            ' change, even with no contract.
            If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso _
              String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso _
              String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then

                blnResult = True
            ElseIf UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso _
               mstrFilterParam(2).Trim.Length = 0 AndAlso Not (pobjIScrip Is Nothing) Then


                ' An ALL/ALL filter with no symbol counts as a change whenever a contract was
                ' resolved.
                blnResult = True
            ElseIf (Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0) AndAlso _
                (UCase(mstrFilterParam(0)) <> "ALL" AndAlso _
                strExchange <> mstrFilterParam(0).Trim.ToUpper) Then


                ' With no contract, strExchange stays "", so any specific exchange filter counts
                ' as a change.
                blnResult = True
            ElseIf ((Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0) AndAlso Not pobjIScrip Is Nothing) Then
                If pobjIScrip.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                    If pobjIScrip.Symbol.Trim.ToUpper() <> (mstrFilterParam(2).Trim.ToUpper()) Then
                        'clear all items from order book & trade book
                        blnResult = True
                    End If
                ElseIf pobjIScrip.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso _
                   pobjIScrip.MarketId <> Constants.General.MKT_EGR_VALUE AndAlso Not CType(pobjIScrip, ContractBase).IsSpreadContract Then

                    If pobjIScrip.Symbol.Trim.ToUpper() <> (mstrFilterParam(2).Trim.ToUpper()) Then
                        'clear all items from order book & trade book
                        blnResult = True
                    End If
                ElseIf pobjIScrip.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso _
                    pobjIScrip.MarketId <> Constants.General.MKT_EGR_VALUE AndAlso CType(pobjIScrip, ContractBase).IsSpreadContract AndAlso _
                    pobjIScrip.Name.Trim.ToUpper() <> (mstrFilterParam(2).Trim.ToUpper()) Then
                    'clear all items
                    blnResult = True
                ElseIf (pobjIScrip.MarketId = Constants.General.MKT_EQUITY_VALUE OrElse _
                        (pobjIScrip.MarketId = Constants.General.MKT_EGR_VALUE AndAlso pobjIScrip.Symbol.Trim.ToUpper <> (mstrFilterParam(2).Trim.ToUpper()))) Then
                    'clear all items from order book & trade book
                    blnResult = True
                ElseIf pobjIScrip.Symbol.Trim.ToUpper().IndexOf(mstrFilterParam(2).Trim.ToUpper()) = -1 Then
                    'clear all items
                    blnResult = True
                End If
            End If

            ' A second chain runs after the first and can also set True. An empty symbol filter
            ' with a contract that has a symbol counts as a change; a Nothing filter does not.
            If (Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing AndAlso pobjIScrip.Symbol.Trim.Length > 0) Then
                'clear list
                blnResult = True
            ElseIf (Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0) AndAlso _
                    (UCase(mstrFilterParam(6)) <> "ALL" AndAlso _
                     CStr(strMarketName.Trim.ToUpper) <> (mstrFilterParam(6).Trim.ToUpper)) Then


                ' A specific market filter that differs from the contract's market name counts as
                ' a change.
                blnResult = True
            ElseIf (Not mstrFilterParam(8) Is Nothing AndAlso Not pobjIScrip Is Nothing AndAlso pobjIScrip.MarketId = Constants.General.MKT_EQUITY_VALUE AndAlso strExchange = Constants.General.EX_NSE AndAlso _
                   strSeries.Trim <> (mstrFilterParam(8).Trim)) Then


                ' For NSE equity, a series differing from slot 8 counts as a change; a Nothing
                ' slot skips this test.
                blnResult = True
            ElseIf (Not pobjIScrip Is Nothing AndAlso pobjIScrip.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso pobjIScrip.MarketId <> Constants.General.MKT_EGR_VALUE) Then

                ' Derivative markets, meaning above equity and not EGR, run several independent
                ' tests, so any single mismatch sets the result.
                If pobjIScrip.MarketId = Constants.General.MKT_REPO_VALUE Then
                    objBSEREPOContract = CType(pobjIScrip, BSEREPOContract)

                    ' Expiry is compared as trimmed upper-case text against the contract's display
                    ' expiry.
                    If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso _
                       (CStr(objBSEREPOContract.DisplayExpiryDate).Trim.ToUpper() <> (mstrFilterParam(3).Trim.ToUpper())) _
                       Then
                        blnResult = True
                    End If

                    ' The segment is derived from the contract's instrument name and compared
                    ' unless the filter is ALL.
                    If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso _
                         (UCase(mstrFilterParam(5)) <> "ALL") AndAlso _
                         CStr(gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(objBSEREPOContract.InstrumentName, "N", CStr(pobjIScrip.ExchangeId))).ToString().Trim.ToUpper()) _
                         <> CStr(mstrFilterParam(5).Trim.ToUpper()) _
                        Then
                        blnResult = True
                    End If

                    ' Tenure is compared only when the filter is numeric, so a non-numeric slot 4
                    ' is ignored. A filter of "7" matches tenure 7.
                    If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso _
                       IsNumeric(mstrFilterParam(4)) Then
                        If (CDbl(objBSEREPOContract.RepoTenure.ToString().Trim.ToUpper()) <> CDec(CStr(mstrFilterParam(4).Trim.ToUpper()))) Then
                            blnResult = True
                        End If

                    End If

                    'Settlement type
                    If Not mstrFilterParam(7) Is Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso _
                       Not String.IsNullOrWhiteSpace(objBSEREPOContract.SettlementType) AndAlso _
                       Not (mstrFilterParam(7).Trim.StartsWith(objBSEREPOContract.SettlementType.ToCharArray()(0))) _
                       Then
                        ' Only the settlement type's first character is checked, as a prefix of
                        ' the filter text.
                        blnResult = True
                    End If

                Else
                    ' Other derivative contracts are read as ContractBase and checked the same
                    ' way, using strike and option type in place of tenure and settlement.
                    objCurrencyContract = CType(pobjIScrip, ContractBase)

                    If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso _
                    (CStr(objCurrencyContract.DisplayExpiryDate).Trim.ToUpper() <> (mstrFilterParam(3).Trim.ToUpper())) _
                    Then
                        blnResult = True
                    End If

                    If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso _
                      (UCase(mstrFilterParam(5)) <> "ALL") AndAlso _
                      CStr(gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(objCurrencyContract.InstrumentName, "N", CStr(objCurrencyContract.ExchangeId))).ToString().Trim.ToUpper()) _
                      <> CStr(mstrFilterParam(5).Trim.ToUpper()) _
                     Then
                        blnResult = True
                    End If

                    If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso _
                    IsNumeric(mstrFilterParam(4)) Then
                        ' The strike is compared by value, so a filter of "100.50" matches a
                        ' strike of 100.5.
                        If (CDbl(objCurrencyContract.DisplayStrikePrice.ToString().Trim.ToUpper()) <> CDec(CStr(mstrFilterParam(4).Trim.ToUpper()))) Then
                            blnResult = True
                        End If

                    End If

                    'Option type
                    If Not mstrFilterParam(7) Is Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso _
                       Not String.IsNullOrWhiteSpace(objCurrencyContract.OptionType) AndAlso _
                       Not (mstrFilterParam(7).Trim.StartsWith(objCurrencyContract.OptionType.ToCharArray()(0))) _
                       Then
                        ' Only the option type's first character is checked, as a prefix of the
                        ' filter text.
                        blnResult = True
                    End If
                End If
            End If

            Return blnResult
        Catch objException As Exception
            ' An exception is logged and the function falls through to return False, so
            ' OpenTradeBook treats the selection as unchanged.
            Logger.WriteLog("Error in HasScripSelectionChanged in OrderBook " & objException.Message)
        End Try
        Return False
    End Function


    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try
            ' BeginInvoke queues RefreshTradeBook on the form's thread and returns without
            ' waiting, so this can be called from a non-UI thread.
            BeginInvoke(New RefreshBook(AddressOf RefreshTradeBook))
        Catch objException As Exception
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " & objException.Message)
        End Try
    End Sub

    Private Sub RefreshTradeBook()
        ' Re-runs the search with both flags True, unlike the False, False call at the end of a
        ' full open.
        FindTrade(True, True, "", "", "", "", "", Nothing)
    End Sub


    ''' <summary>
    ''' The key arguments are not read. Reopens that follow the control's current selection pass
    ''' token "0", so the lookup is skipped and the book always reloads before FilterBook runs. The
    ''' other cases reopen with every id "0", which shows ALL.
    ''' </summary>
    Private Sub OpenTradeBook(ByVal pobjEvents As KeyEventArgs)
        If PrevFilter = 1 AndAlso IsOwnFiltered = False Then
            OpenTradeBook("", "0", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "")
        ElseIf PrevFilter = 1 AndAlso IsOwnFiltered Then
            OpenTradeBook(ctlSearchControl.SelectedAccount, _
                        gobjUtilityEMS.GetExchangeId(ctlSearchControl.selectedExchange), _
                        gobjUtilityEMS.GetMarketId(ctlSearchControl.selectedMarket), _
                        "", _
                        "0", _
                        ctlSearchControl.SelectedSymbol, _
                        ctlSearchControl.SelectedSeries, _
                       ctlSearchControl.SelectedInstrumentName, _
                        ctlSearchControl.SelectedDisplayExpiryDate, _
                        ctlSearchControl.SelectedDisplayStrikePrice, _
                        ctlSearchControl.SelectedOptionType, _
                        ctlSearchControl.SelectedBuySell, _
                        ctlSearchControl.SelectDay, "", "", "", "")
            FilterBook()
        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered Then
            OpenTradeBook("", "0", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "")
        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered = False Then
            OpenTradeBook(ctlSearchControl.SelectedAccount, _
                        gobjUtilityEMS.GetExchangeId(ctlSearchControl.selectedExchange), _
                        gobjUtilityEMS.GetMarketId(ctlSearchControl.selectedMarket), _
                        "", _
                        "0", _
                        ctlSearchControl.SelectedSymbol, _
                        ctlSearchControl.SelectedSeries, _
                        ctlSearchControl.SelectedInstrumentName, _
                         ctlSearchControl.SelectedDisplayExpiryDate, _
                        ctlSearchControl.SelectedDisplayStrikePrice, _
                        ctlSearchControl.SelectedOptionType, _
                        ctlSearchControl.SelectedBuySell, _
                        ctlSearchControl.SelectDay, "", "", "", "")
            FilterBook()
        Else
            'just open book
            OpenTradeBook("", "0", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "")

        End If
        ' The title is set after the reopen and reflects own or global filtering.
        If IsOwnFiltered Then
            Me.MyText = "Trade Book : OWN "
        Else
            Me.MyText = "Trade Book : GLOBAL "
        End If

    End Sub

#End Region


End Class
