' Lists payments in a form by turning the search control's selections into parallel name and value
' parameter arrays and then calling ListPaymnts. The OpenPayBook overloads take ids from a caller
' and load them into the search control. They resolve the contract to fill expiry, option type and
' strike, choose the account, and fill the value array through SetPaymentBookValues before showing
' the form and listing. mstrNameParameters and mstrValueParameters share positions, for example 0
' exchange, 8 account, 14 status and 18/19 start and end time, so SetNameParameters and
' SetPaymentBookValues must stay in step. mstrFilterParam keeps the last search text, which
' HasScripSelectionChanged compares with a newly requested scrip to decide whether the current
' list can be reused.
Imports Constants
Imports GUI
Imports Utilities
Imports Infrastructure
Imports LoginBackOfficeIdControl


Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm


    ''' <summary>
    ''' Two-dimensional book type table; only element (0, 0) is read here, and it is always passed
    ''' on as the book type value.
    ''' </summary>
    Public mStrBookType(,) As String

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnResend As GUI.cmpButton

    ''' <summary>
    ''' When called off the UI thread, posts itself asynchronously to the form's thread with the
    ''' same flag, so the re-posted call runs where InvokeRequired is False.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        If Me.InvokeRequired Then
            Dim d As New del_EnabledDisable(AddressOf EnabledDisable)
            Me.BeginInvoke(d, New Object() {pblnEnabled})
        End If
    End Sub

    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
        cboStatus.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns True as soon as either button is disabled; False needs both cmdFind and btnResend
    ''' enabled.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If cmdFind.Enabled = False Or btnResend.Enabled = False Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Writes parameter names at the same positions that SetPaymentBookValues fills with values;
    ''' positions not written here keep whatever mstrNameParameters already held.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(15) = SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = SearchConstants.PARAMMARKET
        mstrNameParameters(7) = SearchConstants.PARAMUSER
        mstrNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(14) = OrderBean.f_Status
        ' Positions 18 and 19 pair with the start and end times that OpenPayBook formats as
        ' "yyyy-MM-dd HH:mm:ss".
        mstrNameParameters(18) = "StartTime"
        mstrNameParameters(19) = "EndTime"

    End Sub

    ''' <summary>
    ''' With a non-empty order number, account, exchange and token come from the arguments and the
    ''' order number goes to slot 17. Otherwise account and exchange come from the search control
    ''' and token and order number are empty. Status is column 0 of the mStrStatus row at the
    ''' combo's selected index, so mStrStatus rows must line up with the cboStatus items.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", _
    Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "")

        If pstrOrdNum.Length > 0 Then
            SetPaymentBookValues(pstrUsId, pstrExch, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(0, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, pstrOrdNum)
        Else
            SetPaymentBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(0, 0), ctlSearchControl.SelectedAggregate, mStrStatus(cboStatus.SelectedIndex, 0), ctlSearchControl.SelectedLongExpiryDate, "")
        End If

        ' Slot 7 of both the value and the trade value arrays ends up as the logged-in user id.
        mstrValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)
        mstrTradeValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)

    End Sub

    ' PaymentBook
    Private Sub SetPaymentBookValues(ByVal pstrBackOfficeId As String, _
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
                                     ByVal pstrStatus As String, _
                                     ByVal pstrLongExpiryDate As String, _
                                     ByVal pstrOrderNumber As String, _
                                     Optional ByVal pstrStartTime As String = "", _
                                     Optional ByVal pstrEndTime As String = "")

        'Below set is done for storing textbox values entered for account,symbol and group
        ' These will be reutilized when user calls a new popup when the selections are changed
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        ' Slots 0 to 7 snapshot exchange, account, symbol, expiry, strike, segment, market and
        ' option type text from the search control; HasScripSelectionChanged reads this snapshot
        ' on the next OpenPayBook call.
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket
        mstrFilterParam(7) = ctlSearchControl.SelectedOptionType()

        ' Rebuilds mstrValueParameters from scratch from the arguments; slots 16, 18, 19 and 20
        ' are written only when their inputs pass the checks below, so otherwise they stay blank.
        Dim intCnt As Integer

        ' Reset values of mstrValueParameters array
        For intCnt = 0 To mstrValueParameters.Length - 1
            ' Clearing first keeps values of the previous search from leaking into slots that are
            ' not written below.
            mstrValueParameters(intCnt) = ""
        Next

        ' A null or blank group becomes "Y", and a blank aggregate becomes "N".
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        'Fill values in value array based on status dropdown value.

        If Not mstrValueParameters(0) Is Nothing Then
            ' After the clear above, slot 0 is "" rather than Nothing, so this branch always
            ' stores the exchange id.
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If

        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(15) = pstrToken
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType

        ' Strike "-0.01" and "-1" are both skipped and leave slot 20 empty; a value such as "250"
        ' is stored.
        If pstrStrikePrice IsNot Nothing AndAlso pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrValueParameters(20) = pstrStrikePrice
        End If

        ' With either ZALRORO flag set, a non-blank account becomes a user id. It is the login's
        ' own UserId when the login has no sub users, and otherwise comes from
        ' ZALRORO.User.GetUserId. A blank account leaves slot 8 empty.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If

            End If
        Else
            ' Slot 8 is "" after the clear, so the Else branch runs: "OWN" is replaced by the
            ' login id, and any other account, including "", is copied as given.
            If Not String.IsNullOrEmpty(mstrValueParameters(8)) Then
                If mstrValueParameters(8).Length = 0 Then
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            Else
                If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 AndAlso pstrBackOfficeId = "OWN" Then
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserLoginId
                Else
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            End If

        End If

        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate
        mstrValueParameters(14) = pstrStatus

        ' The string is compared with 0 numerically, so "0" leaves slot 16 blank, while a value
        ' such as "20250101" is stored.
        If pstrLongExpiryDate <> 0 Then
            mstrValueParameters(16) = pstrLongExpiryDate
        End If

        mstrValueParameters(17) = pstrOrderNumber
        ' Slot 7 is always the logged-in user id, whatever the caller passed.
        mstrValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)

        ' Start and end times default to "", which leaves slots 18 and 19 blank; only the
        ' time-range OpenPayBook overload passes real values.
        If pstrStartTime.Trim.Length > 0 Then
            mstrValueParameters(18) = pstrStartTime
        End If
        If pstrEndTime.Trim.Length > 0 Then
            mstrValueParameters(19) = pstrEndTime
        End If


    End Sub

    ''' <summary>
    ''' Parameterless delegate so RefreshPaymentBook can be queued with BeginInvoke.
    ''' </summary>
    Private Delegate Sub RefreshBook()

    ''' <summary>
    ''' Queues RefreshPaymentBook on the form's UI thread without waiting, so it can be called from
    ''' a download thread; a failure while queuing is logged, not raised.
    ''' </summary>
    Private Sub HandlePaymentBookRefreshAfterPartialDownload()
        Try
            Dim objRefreshBook As RefreshBook
            objRefreshBook = New RefreshBook(AddressOf RefreshPaymentBook)
            Me.BeginInvoke(objRefreshBook)
        Catch ex As Exception
            Logger.WriteLog("Error in HandlePaymentBookRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

    Private Sub RefreshPaymentBook()

        ' Reloads the list with the first flag True, whereas OpenPayBook passes False; every other
        ' argument is empty.
        ListPaymnts(True, False, "", "", "", "", "", "", Nothing)

    End Sub

    Public Sub OpenPaymentList(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)

        ' Opens the book with no account, ids "0" that display as "ALL", and empty other fields;
        ' the 17 arguments select the overload without a time range.
        Logger.WriteLog("OpenPaymentList 11255")
        OpenPayBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Time-range overload: it always repopulates the search control and reloads, without the
    ''' scrip-change check that the other overload does.
    ''' </summary>
    Public Sub OpenPayBook(ByVal pstrBackOfficeId As String, _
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
                           ByVal pstrStatus As String, _
                           ByVal pobjStartTime As Date, _
                           ByVal pobjEndTime As Date)

        Dim strStartTime As String
        Dim strEndTime As String

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        Dim objContract As ContractBase

        ' Id "0" means no filter and shows "ALL"; other ids are turned into display strings by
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
        ctlSearchControl.SelectedDisplayExpiryDate = String.Empty
        ctlSearchControl.SelectedDisplayStrikePrice = String.Empty
        ctlSearchControl.SelectedOptionType = String.Empty

        ' The contract is looked up only when exchange > 0, market > 1 and token > 0. For example,
        ' exchange "1", market "2" and token "500" look it up, but market "1" does not. AndAlso
        ' stops at the first false test, so with exchange "0" an empty token is never converted by
        ' CDbl.
        If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrToken) > 0 Then
            objContract = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            If Not objContract Is Nothing Then
                ctlSearchControl.SelectedDisplayExpiryDate = objContract.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = objContract.OptionType
                ' A contract strike of -0.01 or -1 leaves the strike box empty.
                If objContract.DisplayStrikePrice <> -0.01 AndAlso objContract.DisplayStrikePrice <> -1 Then
                    ctlSearchControl.SelectedDisplayStrikePrice = objContract.DisplayStrikePrice
                End If
            End If
        End If

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails 'ctlSearchControl.SelectedAccount is based on the statement

        ' A null or blank account is normalised to "" so the Trim calls below cannot hit Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        ' A blank account shows BackOffice.AccountPrefix in the control, but pstrBackOfficeId
        ' stays "". A non-blank account is read back from the control so the value passed on
        ' matches what the control holds.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Times are formatted as year-month-day 24-hour text, for example 2:05 PM becomes
        ' "14:05:00", for slots 18 and 19.
        strStartTime = pobjStartTime.ToString("yyyy-MM-dd HH:mm:ss")
        strEndTime = pobjEndTime.ToString("yyyy-MM-dd HH:mm:ss")
        ' Expiry, strike and option type come from the control, so they reflect the contract
        ' lookup above; no order number is passed.
        SetPaymentBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, _
                             pstrSegmentId, pstrToken, _
                             pstrSymbol, pstrSeries, pstrInstrumentType, _
                             ctlSearchControl.SelectedDisplayExpiryDate, _
                             ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                             pstrBuySellIndicator, _
                             pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, _
                             ctlSearchControl.SelectedLongExpiryDate, Nothing, strStartTime, strEndTime)

        Me.Visible = True
        ' Moves this form to the end of gfrmSwitchPopupWinColl: it is added if absent, otherwise
        ' removed and added again.
        If Not gfrmSwitchPopupWinColl Is Nothing AndAlso Not gfrmSwitchPopupWinColl.Contains(Me) Then
            gfrmSwitchPopupWinColl.Add(Me)
        Else
            gfrmSwitchPopupWinColl.Remove(Me)
            gfrmSwitchPopupWinColl.Add(Me)
        End If
        Me.Invalidate()
        ' The list is loaded only after the value array is filled, because ListPaymnts runs the
        ' search with those values.
        ListPaymnts(False, False, "", "", "", "", "", "", Nothing) 'Finally

    End Sub

    ''' <summary>
    ''' Overload without time range. When the scrip resolves and HasScripSelectionChanged reports no
    ''' change, it just brings the form forward and keeps the current list. Otherwise it clears the
    ''' list and rebuilds filters like the other overload, with blank times.
    ''' </summary>
    Public Sub OpenPayBook(ByVal pstrBackOfficeId As String, _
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

        Dim blnScripSelectionChanged As Boolean

        Dim objScrip As IScript

        ' Any id equal to 0 (compared numerically) skips the lookup, so objScrip is Nothing and
        ' the fast path below is not taken.
        If pstrExchangeId = 0 OrElse pstrToken = 0 OrElse pstrMarketId = 0 Then
            objScrip = Nothing
        Else
            objScrip = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
        End If

        blnScripSelectionChanged = Me.HasScripSelectionChanged(objScrip)

        ' Fast path: the form is shown, activated, moved to the end of the window collection and
        ' given list focus, and no new query is run.
        If Not objScrip Is Nothing AndAlso Not blnScripSelectionChanged Then

            Me.Visible = True
            Me.Activate()
            If Not gfrmSwitchPopupWinColl Is Nothing AndAlso Not gfrmSwitchPopupWinColl.Contains(Me) Then
                gfrmSwitchPopupWinColl.Add(Me)
            Else
                gfrmSwitchPopupWinColl.Remove(Me)
                gfrmSwitchPopupWinColl.Add(Me)
            End If
            Me.Invalidate()
            ctlInheritedList.Focus()

            Exit Sub

        End If

        Dim objScript As ContractBase

        Logger.WriteLog("OpenOrderBook Scrip has changed")

        ' Clears the rows shown for the previous scrip before the new search fills the list.
        ctlInheritedList.ClearObjects()
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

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
        ctlSearchControl.SelectedDisplayExpiryDate = String.Empty
        ctlSearchControl.SelectedDisplayStrikePrice = String.Empty
        ctlSearchControl.SelectedOptionType = String.Empty

        If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrToken) > 0 Then
            ' Reuses the scrip found above instead of looking it up again.
            objScript = objScrip

            If Not objScript Is Nothing Then
                ctlSearchControl.SelectedDisplayExpiryDate = objScript.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = objScript.OptionType
                If objScript.DisplayStrikePrice <> -0.01 AndAlso objScript.DisplayStrikePrice <> -1 Then
                    ctlSearchControl.SelectedDisplayStrikePrice = objScript.DisplayStrikePrice
                End If
            End If
        End If

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Blank start and end times leave slots 18 and 19 empty, so this path never filters by
        ' time.
        SetPaymentBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, _
                      pstrSegmentId, pstrToken, _
                      pstrSymbol, pstrSeries, pstrInstrumentType, _
                      ctlSearchControl.SelectedDisplayExpiryDate, _
                                    ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, _
                      pstrBuySellIndicator, _
                      pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, _
                      ctlSearchControl.SelectedLongExpiryDate, _
                      Nothing, "", "")
        Me.Visible = True

        Me.Invalidate()

        ' Runs the search with the freshly filled value array.
        ListPaymnts(False, False, "", "", "", "", "", "", Nothing) 'Finally

    End Sub

    ''' <summary>
    ''' Compares a scrip with the mstrFilterParam snapshot and returns True when the list shown was
    ''' built for different criteria. The first block checks exchange and symbol. The second block
    ''' checks a blank symbol filter and the market, and for markets above equity it also checks
    ''' expiry, segment, strike and option type. Either block can only set True. Any exception is
    ''' logged and gives False.
    ''' </summary>
    Private Function HasScripSelectionChanged(ByRef pobjIScrip As IScript) As Boolean

        Dim blnChanged As Boolean = False
        Dim dblStrikePrice As Double

        Dim strExchangeId As String = ""
        Dim strMarketId As String = ""

        If Not pobjIScrip Is Nothing Then
            strExchangeId = gobjUtilityEMS.GetExchangeString(pobjIScrip.ExchangeId)
            strMarketId = gobjUtilityEMS.GetMarketString(pobjIScrip.MarketId)
        End If

        Try
            ' With no exchange, market or symbol snapshot, the shown list cannot be trusted, so
            ' the scrip counts as changed.
            If String.IsNullOrWhiteSpace(mstrFilterParam(0)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(6)) AndAlso String.IsNullOrWhiteSpace(mstrFilterParam(2)) Then
                blnChanged = True
            Else

                ' An "ALL"/"ALL" snapshot with no symbol text counts as changed whenever a scrip
                ' was given.
                If UCase(mstrFilterParam(0)) = "ALL" AndAlso UCase(mstrFilterParam(6)) = "ALL" AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing Then
                    blnChanged = True
                Else
                    If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" AndAlso strExchangeId <> mstrFilterParam(0).Trim.ToUpper Then
                        blnChanged = True
                    Else
                        If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso Not pobjIScrip Is Nothing Then
                            ' Commodities need an exact symbol match; other markets only need the
                            ' filter text inside the symbol. For example, filter "INFY" against
                            ' symbol "INFYBEES" is unchanged for equity but changed for
                            ' commodities.
                            If pobjIScrip.MarketId = General.MKT_COMMODITIES_VALUE Then
                                If pobjIScrip.Symbol.Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                                    blnChanged = True
                                End If
                            Else
                                If pobjIScrip.Symbol.Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                                    blnChanged = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Runs whatever the first block decided; a blank symbol filter with a named scrip
            ' counts as changed.
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length = 0 AndAlso Not pobjIScrip Is Nothing AndAlso pobjIScrip.Symbol.Trim.Length > 0 Then
                blnChanged = True
            Else
                If Not mstrFilterParam(6) Is Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL" AndAlso strMarketId.Trim.ToUpper <> mstrFilterParam(6).Trim.ToUpper Then
                    blnChanged = True
                Else
                    ' Expiry, segment, strike and option type are checked only for market ids
                    ' above MKT_EQUITY_VALUE.
                    If Not pobjIScrip Is Nothing AndAlso pobjIScrip.MarketId > General.MKT_EQUITY_VALUE Then
                        Dim objContract As ContractBase
                        objContract = pobjIScrip
                        If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso objContract.DisplayExpiryDate.Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                            blnChanged = True
                        End If
                        ' The scrip's segment is derived from its instrument name and compared as
                        ' display text with the segment snapshot.
                        If Not mstrFilterParam(5) Is Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL" AndAlso gobjUtilityEMS.GetSegmentString(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContract.InstrumentName, "N", "")).ToString().Trim.ToUpper <> mstrFilterParam(5).Trim.ToUpper Then
                            blnChanged = True
                        End If
                        If Not mstrFilterParam(4) Is Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) Then
                            dblStrikePrice = objContract.DisplayStrikePrice
                            ' Strikes are compared as numbers, so filter "100.50" matches a strike
                            ' of 100.5.
                            If CDbl(dblStrikePrice.ToString().Trim.ToUpper) <> CDbl(CDec(mstrFilterParam(4).Trim.ToUpper)) Then
                                blnChanged = True
                            End If
                        End If
                        ' Only the first character of the scrip's option type is tested against
                        ' the start of the filter. For example, filter "CE" matches an option type
                        ' beginning with "C".
                        If Not mstrFilterParam(7) Is Nothing AndAlso mstrFilterParam(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(objContract.OptionType) AndAlso Not mstrFilterParam(7).Trim.StartsWith(objContract.OptionType.ToCharArray()(0)) Then
                            blnChanged = True
                        End If
                    End If
                End If
            End If

            Return blnChanged
        Catch ex As Exception
            Logger.WriteLog("Error in HasScripSelectionChanged in OrderBook " & ex.Message)
        End Try
        ' Reached only when an exception was caught above.
        Return False

    End Function

End Class
