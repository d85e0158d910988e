' Builds the trade book's query and filter state for frmListTrades and opens the form
' pre-filtered. OpenTradeBook copies caller-supplied ids into the search control, looking up
' contract details by token, then calls SetTradeBookValues, shows and registers the form and calls
' FindTrade. SetValueParametersFromControl instead reads the current search control, order-number
' box and time pickers, and can take a specific trade's user, exchange, token and numbers in place
' of them. SetTradeBookValues is the shared step: it fills mstrFilterParam with display labels and
' rebuilds every mstrValueParameters slot, choosing the user and account slots from login flags
' and the own/global filter. FilterBook applies the own-trades restriction to the list view,
' recomputes buy/sell totals and sorts by trade id.
Imports Utilities
Imports FasTradeListview
Imports Constants
Imports Constants.General
Imports Infrastructure
Imports System.Web

Partial Public Class frmListTrades
    Inherits GUI.cmpForm


    ''' <summary>
    ''' When checked, SetTradeBookValues resets ctlInheritedList.MaxID to 0 on every call, the same
    ''' reset it does when the list's columns have changed.
    ''' </summary>
    Friend WithEvents chkReloadFull As GUI.cmpCheckbox

    ''' <summary>
    ''' Gathers the current search criteria and hands them to SetTradeBookValues. A non-empty
    ''' pstrTrNum selects the single-trade form, in which the passed user id, exchange, token and
    ''' trade-order number replace the account, exchange and order-number box. Each time bound is
    ''' sent as a long time string only while its picker is checked; otherwise it is sent as "".
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", Optional ByVal pstrUsId As String = "",
                                              Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "",
                                              Optional ByVal pstrTrdOrdNum As String = "")
        ' Repo markets send their own fields through the same positional parameters that other
        ' markets use for series, instrument, expiry, strike and option type.
        If ctlSearchControl.SelectedMarketId = MKT_REPO_VALUE Then
            If pstrTrNum.Length > 0 Then
                ' Parameters map by position. Security type fills the series slot, repo type the
                ' instrument slot, maturity date the expiry slot, tenure the strike slot and
                ' settlement type the option-type slot. Segment is "" and status is Nothing.
                SetTradeBookValues(pstrUsId, pstrExch,ctlSearchControl.SelectedMarketId,"",pstrToken,ctlSearchControl.SelectedRepoSymbol, _
                                   ctlSearchControl.SelectedSecurityType,ctlSearchControl.SelectedRepoType, _
                                   ctlSearchControl.SelectedMaturityDate,ctlSearchControl.SelectedRepoTenure, _
                                   ctlSearchControl.SelectedSettlementType, ctlSearchControl.SelectedBuySell, _
                                   ctlSearchControl.SelectDay,ctlSearchControl.SelectedGroup, _
                                   mStrBookType(cboBookType.SelectedIndex, 0), _
                                   ctlSearchControl.SelectedAggregate,Nothing,ctlSearchControl.SelectedRepoLongExpiryDate,pstrTrdOrdNum _
                                   ,pstrTrNum.Trim(), IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, ""), IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, ""))
            Else
                ' With no trade number, account and exchange come from the search control and the
                ' order number comes from txtOrderNumber.
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId,ctlSearchControl.SelectedMarketId, _
                                   "","",ctlSearchControl.SelectedRepoSymbol, _
                                   ctlSearchControl.SelectedSecurityType,ctlSearchControl.SelectedRepoType, _
                                   ctlSearchControl.SelectedMaturityDate,ctlSearchControl.SelectedRepoTenure, _
                                   ctlSearchControl.SelectedSettlementType, ctlSearchControl.SelectedBuySell, _
                                   ctlSearchControl.SelectDay,ctlSearchControl.SelectedGroup, _
                                   mStrBookType(cboBookType.SelectedIndex, 0), _
                                   ctlSearchControl.SelectedAggregate,Nothing,ctlSearchControl.SelectedRepoLongExpiryDate,txtOrderNumber.Text,"", IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, ""), IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, ""))
            End If

        Else

            ' For a specific trade, the trimmed user id and exchange are used together with the
            ' passed token and trade-order number.
            If pstrTrNum.Length > 0 Then
                SetTradeBookValues(pstrUsId.Trim, pstrExch.Trim, ctlSearchControl.SelectedMarketId,ctlSearchControl.SelectedSegmentId, _
                                       pstrToken,ctlSearchControl.SelectedSymbol, _
                                       ctlSearchControl.SelectedSeries, _
                                       ctlSearchControl.SelectedInstrumentName,ctlSearchControl.SelectedDisplayExpiryDate, _
                                       ctlSearchControl.SelectedStrikePrice,ctlSearchControl.SelectedOptionType, _
                                       ctlSearchControl.SelectedBuySell, _
                                       ctlSearchControl.SelectDay,ctlSearchControl.SelectedGroup, _
                                       mStrBookType(cboBookType.SelectedIndex, 0), _
                                       ctlSearchControl.SelectedAggregate,Nothing,ctlSearchControl.SelectedLongExpiryDate, _
                                        pstrTrdOrdNum,pstrTrNum.Trim,IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, ""), IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, ""))
            Else
                ' The exchange name must be turned into an id and written into the search control
                ' before SelectedExchangeId is read in the call below. Otherwise the call would
                ' use the exchange that was selected earlier.
                If Not pstrExch = "" Then
                    ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(pstrExch)
                End If
                ' The token is blank here, so the query is not tied to a single contract.
                SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId,ctlSearchControl.SelectedMarketId, _
                                   ctlSearchControl.SelectedSegmentId, _
                                   "",ctlSearchControl.SelectedSymbol, _
                                   ctlSearchControl.SelectedSeries, _
                                   ctlSearchControl.SelectedInstrumentName,ctlSearchControl.SelectedDisplayExpiryDate, _
                                   ctlSearchControl.SelectedStrikePrice,ctlSearchControl.SelectedOptionType, _
                                   ctlSearchControl.SelectedBuySell, _
                                   ctlSearchControl.SelectDay,ctlSearchControl.SelectedGroup, _
                                   mStrBookType(cboBookType.SelectedIndex, 0), _
                                   ctlSearchControl.SelectedAggregate,Nothing,ctlSearchControl.SelectedLongExpiryDate,txtOrderNumber.Text, _
                                   "",IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, ""), IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, ""))
            End If

        End If
        ' SetTradeBookValues blanks slot 7 when mblnIsBlankTradeBook is set. Re-setting it here
        ' means this path always leaves the logged-in user id in slot 7.
        mstrValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)

    End Sub

    ''' <summary>
    ''' Clears the list's column filtering and, when the view is own-filtered, restricts the
    ''' admin-id column to the login id. Buy/sell totals are then recomputed and rows are sorted
    ''' newest trade id first.
    ''' </summary>
    Private Sub FilterBook()
        Try
            ctlInheritedList.ResetColumnFiltering()

            ' The four-slot array only ever has index 2 filled. When no own filter applies, every
            ' entry is Nothing when it reaches FilterData.
            Dim arrFilters(3) As TextMatchFilter
            ' With no columns there is no admin-id or trade-id column to index, so the method
            ' returns before touching Columns.Item.
            If ctlInheritedList.Columns.Count = 0 Then
                Exit Sub
            End If

            If IsOwnFiltered Then
                PrevFilter = 2
            Else
                PrevFilter = 1
            End If
            ' MyText carries the OWN/GLOBAL label for the own-filter state.
            If IsOwnFiltered Then
                MyText = "Trade Book : OWN "
            Else
                MyText = "Trade Book : GLOBAL "
            End If
            ' When gbLtdMsgSend is clear, any own-filtered view is narrowed to the login id. When
            ' it is set, the narrowing applies only to a normal user opened from the admin menu.
            If Not gbLtdMsgSend Then
                If IsOwnFiltered Then
                    Dim oOLVColumn As OLVColumn
                    oOLVColumn = ctlInheritedList.Columns.Item(mintAdminIdIndex)

                    Dim AL = New ArrayList()
                    AL = New ArrayList()
                    AL.Add(glstrLoginId)

                    oOLVColumn.ValuesChosenForFiltering = AL
                    oOLVColumn.Searchable = True

                    ' Prefix matching on glstrLoginId keeps rows whose text starts with the login
                    ' id, alongside the ValuesChosenForFiltering list set on the column above.
                    arrFilters(2) = TextMatchFilter.Prefix(ctlInheritedList, New String() {glstrLoginId})

                End If
            Else
                If IsOwnFiltered Andalso gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_NORMAL AndAlso gblnIsAdminMenu Then
                    Dim oOLVColumn As OLVColumn
                    oOLVColumn = ctlInheritedList.Columns.Item(mintAdminIdIndex)

                    Dim AL = New ArrayList()
                    AL = New ArrayList()
                    AL.Add(glstrLoginId)

                    oOLVColumn.ValuesChosenForFiltering = AL
                    oOLVColumn.Searchable = True
                    arrFilters(2) = TextMatchFilter.Prefix(ctlInheritedList, New String() {glstrLoginId})
                End If
            End If
            If IsOwnFiltered Then
                PrevFilter = 2
            Else
                PrevFilter = 1
            End If
            ctlInheritedList.FilterData(arrFilters)

            ' Totals are recomputed after FilterData so that they reflect the rows left by the
            ' filter.
            Call SetTotalBuySellQty()

            ' A failed sort is swallowed on its own, so the filter and totals stay applied even if
            ' the trade-id column cannot be sorted.
            Try
                ctlInheritedList.Sort(ctlInheritedList.Columns.Item(mintTrIdIndx), SortOrder.Descending)
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' On any other failure, column settings are saved and logged at most once per form
            ' instance, because mblnISFilterBookCall stays True afterwards.
            If Not mblnISFilterBookCall Then
                mblnISFilterBookCall = True
                ctlInheritedList.SaveColumnsettingsWithoutOpenForm()
                Logger.WriteLog("SaveColumnsettingsWithoutOpenForm")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fills two arrays. mstrFilterParam holds labels read from the search control.
    ''' mstrValueParameters holds the query values and is rebuilt from scratch on each call. Slots
    ''' 0–22 are indexed directly, so mstrValueParameters must have at least 23 entries.
    ''' pstrExpiryDate and pstrStatus are accepted but not stored.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                                        ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                        ByVal pstrToken As String, ByVal pstrSymbol As String, _
                                        ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                                        ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                        ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                                        ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                                        ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                                        ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String,
                                        ByVal pstrOrderNumber As String, ByVal pstrTrNumber As String,
                                        ByVal pstrTradeTime As String, ByVal pstrToTradeTime As String)

        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount

        ' In the repo branch, slot 8 is not written, so it keeps whatever value it had from the
        ' previous call.
        If pstrMarketId = MKT_REPO_VALUE Then
            mstrFilterParam(2) = ctlSearchControl.SelectedRepoSymbol
            mstrFilterParam(3) = ctlSearchControl.SelectedMaturityDate
            mstrFilterParam(4) = ctlSearchControl.SelectedRepoTenure
            mstrFilterParam(5) = ""
            mstrFilterParam(6) = ctlSearchControl.selectedMarket
            mstrFilterParam(7) = ctlSearchControl.SelectedSettlementType
        Else
            mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
            mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
            mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
            ' Example: segment "Options" with pstrIntraDay "CNC" gives "Option-CNC". Because VB
            ' treats Nothing and "" as equal in string comparison, an empty intraday value gives
            ' "Options". Any other intraday value leaves slot 5 as it was.
            If ctlSearchControl.selectedSegment = "Options" Then
                If pstrIntraDay = Nothing Then
                    mstrFilterParam(5) = "Options"
                ElseIf pstrIntraDay = "Delivery" Then
                    mstrFilterParam(5) = "Option-Delivery"
                ElseIf pstrIntraDay = "CNC" Then
                    mstrFilterParam(5) = "Option-CNC"
                End If
            Else
                mstrFilterParam(5) = ctlSearchControl.selectedSegment
            End If
            mstrFilterParam(6) = ctlSearchControl.selectedMarket
            ' Put and Call are shortened to PE and CE. Any other option type, including blank, is
            ' copied unchanged.
            If ctlSearchControl.SelectedOptionType = "Put" Then
                mstrFilterParam(7) = "PE"
            ElseIf ctlSearchControl.SelectedOptionType = "Call" Then
                mstrFilterParam(7) = "CE"
            Else
                mstrFilterParam(7) = ctlSearchControl.SelectedOptionType
            End If
            mstrFilterParam(8) = ctlSearchControl.SelectedSeries
        End If

        ' Every query slot is cleared first, so each slot below reflects only this call's inputs.
        ' Slots that are skipped stay "".
        For i As Integer = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(i) = ""
        Next

        ' A blank group defaults to "Y" and a blank aggregate defaults to "N", so the query never
        ' sends these two slots empty.
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        ' The loop above has just set slot 0 to "", so slot 0 always ends up holding
        ' pstrExchangeId.
        If mstrValueParameters(0) Is Nothing Then
            mstrValueParameters(0) = pstrExchangeId
        Else
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        End If
        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(14) = pstrToken 
        ' The symbol is URL-encoded, so characters such as & are escaped. For example, "A&B" is
        ' stored as "A%26B".
        mstrValueParameters(2) = HttpUtility.UrlEncode(pstrSymbol)
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(5) = pstrInstrumentType
        mstrValueParameters(6) = pstrOptionType

        mstrValueParameters(9) = pstrIntraDay

        ' "ALL" is stored as 0, which becomes "0" in the string array. Any other indicator is
        ' stored as given.
        If pstrBuySellIndicator = "ALL" Then
            mstrValueParameters(10) = 0
        Else
            mstrValueParameters(10) = pstrBuySellIndicator
        End If
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate


        If mblnIsBlankTradeBook Then
            mstrValueParameters(7) = ""
        Else
            mstrValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)
        End If


        ' When either ZALRORO flag is set, slot 8 gets a user id. If the login has no sub-users,
        ' its own id is used; if it does, GetUserId converts the given account. With no account,
        ' slot 8 gets the own user id only for an own-filtered employee; otherwise it stays "".
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            ElseIf IsOwnFiltered AndAlso gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_EMPLOYEE Then
                mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
            End If
        Else
            ' Slot 8 is "" here after the clearing loop, so any account other than "OWN" is copied
            ' in. Even Nothing counts as not equal to "OWN" and is copied. An account of exactly
            ' "OWN" is replaced by the user's login id.
            If mstrValueParameters(8) IsNot Nothing AndAlso pstrBackOfficeId <> "OWN" Then
                If mstrValueParameters(8).Length = 0 Then
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            Else
                If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 AndAlso pstrBackOfficeId = "OWN" Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
                Else
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            End If

        End If

        ' Slot 22 is "Y" only for an own-filtered view and stays "" otherwise.
        If IsOwnFiltered Then
            mstrValueParameters(22) = "Y"
        End If

        ' The long expiry date is compared numerically against 0. It is stored only when nonzero;
        ' otherwise slot 15 stays "".
        If Not pstrLongExpiryDate = 0 Then
            mstrValueParameters(15) = pstrLongExpiryDate
        End If
        mstrValueParameters(16) = pstrOrderNumber
        mstrValueParameters(17) = pstrTrNumber

        mstrValueParameters(18) = pstrTradeTime
        mstrValueParameters(19) = pstrToTradeTime

        ' Every branch leaves slot 21 as "". The branches differ only in when MaxID is reset to 0.
        ' The reset happens when a full reload is requested, when the columns have changed, or
        ' when the book was blank; in the last case the blank flag is also cleared.
        If Not chkReloadFull.Checked AndAlso Not ctlInheritedList.ColumnsChanged Then
            If mblnIsBlankTradeBook Then
                mstrValueParameters(21) = ""
                ctlInheritedList.MaxID = 0
                mblnIsBlankTradeBook = False
            Else
                mstrValueParameters(21) = ""
            End If
        Else
            If mblnIsBlankTradeBook Then
                mstrValueParameters(21) = ""
                mblnIsBlankTradeBook = False
            Else
                mstrValueParameters(21) = ""
            End If
            ctlInheritedList.MaxID = 0
        End If

        ' For these two strike values, slot 20 stays "".
        If Not pstrStrikePrice = "-0.01" AndAlso Not pstrStrikePrice = "-1" Then
            mstrValueParameters(20) = pstrStrikePrice
        End If

       
    End Sub

    ''' <summary>
    ''' Public entry point that opens the trade book already filtered to the given ids. It resets
    ''' the order-number box and book type, writes the criteria into the search control, builds the
    ''' query through SetTradeBookValues, then shows and registers the form and loads it with
    ''' FindTrade.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                             ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                             ByVal pstrToken As String, ByVal pstrSymbol As String, _
                             ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                             ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                             ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                             ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                             ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                             ByVal pstrStatus As String, ByVal pobjStartTime As DateTime, _
                             ByVal pobjEndTime As DateTime)


        txtOrderNumber.Text = ""
        cboBookType.SelectedIndex = 0

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        ' An id of "0" is shown as "ALL". Any other id is converted to its display string by
        ' gobjUtilityEMS.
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
        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""
        ' For repo, the contract is looked up only when both exchange and token are positive. When
        ' it is found, the symbol box is cleared and the symbol moves to the repo symbol field.
        If pstrMarketId = MKT_REPO_VALUE Then
            If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrToken) > 0 Then
                Dim objRepoScript As BSEREPOContract
                objRepoScript = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), BSEREPOContract)
                If Not objRepoScript Is Nothing Then
                    ctlSearchControl.SelectedSymbol = ""
                    ctlSearchControl.SelectedSecurityType = objRepoScript.SecurityType
                    ctlSearchControl.SelectedRepoSymbol = pstrSymbol
                    ctlSearchControl.SelectedSettlementType = objRepoScript.SettlementType
                    ctlSearchControl.SelectedRepoType = objRepoScript.Transferable
                    ctlSearchControl.SelectedRepoTenure = objRepoScript.RepoTenure
                    ctlSearchControl.SelectedMaturityDate = objRepoScript.DisplayMaturityDate
                End If
            End If
        Else
            ' The "ALL" checks come before the CDbl calls, so "ALL" is never converted to a
            ' number. A lookup needs an exchange above 0, a market above 1 and a positive token.
            If pstrExchangeId <> "ALL" AndAlso pstrMarketId <> "ALL" Then
                If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrToken) > 0 Then
                    Dim objScript As ContractBase
                    ' The market passed to GetScript depends on the token range. For example,
                    ' token 60000000 looks up market 200, token 80000000 looks up market 400, and
                    ' token 40000000 uses pstrMarketId.
                    If CDbl(pstrToken) > 50000000 AndAlso CDbl(pstrToken) <= 70000000 Then
                        objScript = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(200)), ContractBase)
                    ElseIf CDbl(pstrToken) > 70000000 Then
                        objScript = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(400)), ContractBase)
                    Else
                        objScript = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), ContractBase)
                    End If

                    If Not objScript Is Nothing Then
                        ctlSearchControl.SelectedDisplayExpiryDate = objScript.DisplayExpiryDate
                        ctlSearchControl.SelectedOptionType = objScript.OptionType
                        ' The strike is shown only when it is neither -0.01 nor -1. Otherwise it
                        ' keeps the "" set above.
                        If objScript.DisplayStrikePrice <> CDbl("-0.01") AndAlso objScript.DisplayStrikePrice <> CDbl("-1") Then
                            ctlSearchControl.SelectedDisplayStrikePrice = objScript.DisplayStrikePrice
                        End If

                    End If
                End If
            End If

        End If
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails


        ' A Nothing or blank account is normalised to "", so the Trim calls below cannot fail on
        ' Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then

            pstrBackOfficeId = ""

        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        If pstrBackOfficeId.Trim.Length = 0 Then
            ' With no account, the search control shows the back-office account prefix when there
            ' is one, but pstrBackOfficeId itself stays "".
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            ' A supplied account is read back from the search control, so the query uses whatever
            ' value the control holds after assignment.
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' The time pickers are checked and set to the requested window only while this load runs.
        ' They are unchecked after FindTrade, so later refreshes built by
        ' SetValueParametersFromControl do not carry the time bounds.
        dtpToTradeTime.Checked = True
        dtpToTradeTime.Value = pobjEndTime
        dtpTradeTime.Checked = True
        dtpTradeTime.Value = pobjStartTime

        ' The repo path passes search-control repo fields and the non-repo path passes contract
        ' fields. Both paths pass Nothing as the order number and "" as the trade number.
        If pstrMarketId = MKT_REPO_VALUE Then
            Call SetTradeBookValues(pstrBackOfficeId, pstrExchangeId,pstrMarketId, _
                                     pstrSegmentId, pstrToken,pstrSymbol, _
                                     ctlSearchControl.SelectedSecurityType,ctlSearchControl.SelectedRepoType, _
                                     ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, _
                                     ctlSearchControl.SelectedSettlementType, pstrBuySellIndicator, _
                                     pstrIntraDay, pstrGroup, pstrBookType, _
                                     pstrAggregate, pstrStatus, ctlSearchControl.SelectedRepoLongExpiryDate,Nothing,"", pobjStartTime.ToLongTimeString, pobjEndTime.ToLongTimeString)
        Else
            Call SetTradeBookValues(pstrBackOfficeId, pstrExchangeId,pstrMarketId, _
                                     pstrSegmentId, pstrToken,pstrSymbol, _
                                     pstrSeries, _
                                     pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, _
                                     ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                                     pstrBuySellIndicator, pstrIntraDay, pstrGroup, _
                                     pstrBookType, pstrAggregate, pstrStatus,ctlSearchControl.SelectedLongExpiryDate, _
                                     Nothing,"", pobjStartTime.ToLongTimeString, pobjEndTime.ToLongTimeString)
        End If

        Me.Visible = True
        ' Removing and then re-adding keeps exactly one entry for this form in each popup
        ' collection and moves it to the end. The second collection is keyed by the form's Name.
        If Not gfrmSwitchPopupWinColl Is Nothing Then
            If gfrmSwitchPopupWinColl.Contains(Me) Then gfrmSwitchPopupWinColl.Remove(Me)
            gfrmSwitchPopupWinColl.Add(Me)
        End If
        If Not gfrmPopupWinColl Is Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) Then gfrmPopupWinColl.Remove(Me.Name)
            gfrmPopupWinColl.Add(Me.Name, Me)
        End If
        ' Pending window messages are processed so the newly shown form can paint before the
        ' trades are loaded.
        Application.DoEvents()

        Call FindTrade(False, False, "", "", "", "", "", Nothing)
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False

    End Sub

End Class
