' Builds the filter values for the order book and trade book, then triggers a listing.
' OpenOrderBook cleans up the caller's filters and pushes them into ctlSearchControl. It looks up
' the contract to fill expiry, option type and strike, hands the result to SetOrderBookValues and,
' for the combined view, to SetTradeBookValues. It then calls ListOrder and records the form in
' the popup collections. OpenOrderList chooses between reopening with every filter reset and
' reusing the control's current values, based on PrevFilter and IsOwnFiltered. Refreshes requested
' from download code go onto the form's UI thread through BeginInvoke.
Imports CommonDialog.CommonDialog
Imports System.Net.Mail
Imports Downloads
Imports Infrastructure
Imports Constants
Imports System.math
Imports Utilities
Imports LoginBackOfficeIdControl

Partial Public Class frmListOrders
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Fills mstrTradeValueParameters by fixed slot. The layout is 0 exchange, 1 segment, 2 symbol,
    ''' 3 market, 4 series, 5 instrument type, 6 option type, 7 user id, 8 account or user, 9
    ''' intraday, 10 buy/sell, 11 group, 12 book type, 13 aggregate, 14 token, 15 long expiry, 16
    ''' order number, 17 trade number and 18 strike.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, Optional ByVal pstrTrdNum As String = "")

        ' Every slot is blanked first because slots 8, 15 and 18 are set only under conditions.
        ' Without this, values from an earlier call would carry into the next filter.
        For lintCounter As Integer = 0 To mstrTradeValueParameters.Length - 1
            mstrTradeValueParameters(lintCounter) = ""
        Next

        ' A blank or Nothing group defaults to "Y", and a blank aggregate defaults to "N". For
        ' example, passing "  " for group stores "Y" in slot 11.
        If (pstrGroup Is Nothing OrElse pstrGroup.Trim().Length = 0) Then
            pstrGroup = "Y"
        End If
        If (pstrAggregate Is Nothing OrElse pstrAggregate.Trim().Length = 0) Then
            pstrAggregate = "N"
        End If

        mstrTradeValueParameters(0) = pstrExchangeId
        mstrTradeValueParameters(1) = pstrSegmentId
        mstrTradeValueParameters(14) = pstrToken
        mstrTradeValueParameters(2) = pstrSymbol
        mstrTradeValueParameters(4) = pstrSeries
        mstrTradeValueParameters(3) = pstrMarketId
        mstrTradeValueParameters(5) = pstrInstrumentType
        mstrTradeValueParameters(6) = pstrOptionType
        mstrTradeValueParameters(9) = pstrIntraDay
        mstrTradeValueParameters(10) = pstrBuySellIndicator
        mstrTradeValueParameters(11) = pstrGroup
        mstrTradeValueParameters(12) = pstrBookType
        mstrTradeValueParameters(13) = pstrAggregate

        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId 'for Trade BOOK FILTERS
        ' Under either ZALRORO flag, slot 8 holds a user id rather than the account. That is the
        ' logged-in user when there are no sub-users, and it stays empty when no account is given.
        ' Otherwise the account goes in as passed, even Nothing.
        If (gblnZALROROSelf OrElse gblnZALROROAll) Then
            If pstrBackOfficeId IsNot Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrTradeValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrTradeValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            mstrTradeValueParameters(8) = pstrBackOfficeId
        End If

        ' The string is compared with 0 as a number, so "0" leaves slot 15 as the empty value set
        ' by the clearing loop.
        If pstrLongExpiryDate <> 0 Then
            mstrTradeValueParameters(15) = pstrLongExpiryDate
        End If

        mstrTradeValueParameters(16) = pstrOrderNumber
        ' pstrTrdNum defaults to an empty string. OpenOrderBook passes Nothing as the order
        ' number, so slot 16 holds Nothing after that call.
        mstrTradeValueParameters(17) = pstrTrdNum

        ' Issue: For trade book in mtm we are not getting strike price 
        If (Not pstrStrikePrice Is Nothing AndAlso pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1") Then
            ' "-0.01" and "-1" are treated as meaning there is no strike, so slot 18 stays empty
            ' in those cases.
            mstrTradeValueParameters(18) = pstrStrikePrice
        End If

    End Sub

    ''' <summary>
    ''' Can be called off the UI thread. BeginInvoke queues RefreshOrderBook on the form's thread
    ''' and returns without waiting. Only a failure to queue is logged here. Errors raised later
    ''' inside RefreshOrderBook are not caught by this block.
    ''' </summary>
    Private Sub HandleOrderBookRefreshAfterPartialDownload()
        Try
            Dim objOrderList As New RefreshBook(AddressOf RefreshOrderBook)
            Me.BeginInvoke(objOrderList)
        Catch objException As Exception
            Logger.WriteLog("Error in HandleOrderBookRefreshAfterPartialDownload " & objException.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Relists with the first three ListOrder flags set and every extra filter left empty, so the
    ''' listing follows whatever value parameters were already stored.
    ''' </summary>
    Private Sub RefreshOrderBook()
        ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
    End Sub

    Sub OpenOrderList(ByVal pobjEvents As KeyEventArgs)
        Logger.WriteLog("OpenOrderList 11255")
        ' The control's values are reused only for PrevFilter 1 with own filtering, or PrevFilter
        ' 2 without it. For example, PrevFilter 2 with IsOwnFiltered True falls to the second
        ' OpenOrderBook call and resets every filter. Any other PrevFilter value also resets.
        If PrevFilter = 1 AndAlso IsOwnFiltered = False Then
            OpenOrderBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
        ElseIf PrevFilter = 1 AndAlso IsOwnFiltered = True Then
            SetValueParametersFromControl("", "", "", "", "")
            ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered = True Then
            OpenOrderBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")

        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered = False Then
            SetValueParametersFromControl("", "", "", "", "")
            ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
        Else
            OpenOrderBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
        End If

        ' The title depends only on IsOwnFiltered and is set after the listing, whichever branch
        ' ran above.
        If IsOwnFiltered = True Then
            MyText = "Order Book - OWN "
        Else
            MyText = "Order Book - GLOBAL "
        End If


    End Sub

    ''' <summary>
    ''' Shows the form applying the given filters
    ''' </summary>
    ''' <param name="pstrBackOfficeId"></param>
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
    Sub OpenOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pobjStartTime As DateTime, ByVal pobjEndTime As DateTime)

        ' These steps run only when the form is already showing, so an open book is raised and
        ' focused instead of being rebuilt behind other windows.
        If Me.Visible = True Then
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
            Me.DoubleBuffered = True
        End If

        ' With this global set, the exchange, market, segment and token filters become "0" and
        ' symbol and series are cleared. The book then opens unrestricted by instrument, whatever
        ' the caller passed.
        If gblnAlwaysOpenAllInOrdEntry Then
            pstrExchangeId = "0"
            pstrToken = "0"
            pstrMarketId = "0"
            pstrSymbol = ""
            pstrSeries = ""
            pstrSegmentId = "0"
        End If
        Dim lstrEndTime As String
        Dim lstrStartTime As String
        Dim lobjZALVITROReportContract As Utilities.BSEREPOContract
        Dim lobjContract As Utilities.ContractBase

        ' These record the symbol and series after the override above, not the caller's original
        ' values.
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        ' "0" stands for ALL for exchange, market and segment. Any other id is turned into its
        ' display string for the search control.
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

        ' Cleared before the lookup, so a missing contract leaves these empty instead of keeping
        ' the previous selection.
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""

        ' In the repo market, CDbl on the exchange and token needs numeric text. With exchange "0"
        ' or token "0" the lookup is skipped and the symbol set above stays in the control.
        If pstrMarketId = General.MKT_REPO_VALUE Then
            If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrToken) > 0 Then
                lobjZALVITROReportContract = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
                If Not lobjZALVITROReportContract Is Nothing Then
                    ctlSearchControl.SelectedSymbol = ""
                    ctlSearchControl.SelectedSecurityType = lobjZALVITROReportContract.SecurityType
                    ctlSearchControl.SelectedRepoSymbol = pstrSymbol
                    ctlSearchControl.SelectedSettlementType = lobjZALVITROReportContract.SettlementType
                    ctlSearchControl.SelectedRepoType = lobjZALVITROReportContract.Transferable
                    ctlSearchControl.SelectedRepoTenure = lobjZALVITROReportContract.RepoTenure
                    ctlSearchControl.SelectedMaturityDate = lobjZALVITROReportContract.DisplayMaturityDate

                End If
            End If
        Else
            ' Non-repo lookups need a market above 1. The token range picks the market passed to
            ' GetScript: above 50000000 up to 70000000 gives 200, and above 70000000 gives 400.
            ' For example, token 60000000 gives GetScript(exchange, 60000000, 200), while token
            ' 1234 uses the caller's market.
            If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrToken) > 0 Then
                If CDbl(pstrToken) > 50000000 AndAlso CDbl(pstrToken) <= 70000000 Then
                    lobjContract = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 200)
                Else
                    If CDbl(pstrToken) > 70000000 Then
                        lobjContract = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 400)
                    Else
                        lobjContract = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
                    End If
                End If
                If Not lobjContract Is Nothing Then
                    ctlSearchControl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                    ctlSearchControl.SelectedOptionType = lobjContract.OptionType
                    ' The same strike sentinels as in SetTradeBookValues are kept out of the
                    ' display.
                    If (lobjContract.DisplayStrikePrice <> "-0.01" AndAlso lobjContract.DisplayStrikePrice <> "-1") Then
                        ctlSearchControl.SelectedDisplayStrikePrice = lobjContract.DisplayStrikePrice
                    End If

                End If
            End If
        End If

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        ' Nothing and whitespace are both turned into an empty string, so the Trim calls below
        ' cannot fail on Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If

        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        ' For a blank account, only the control shows BackOffice.AccountPrefix, and
        ' pstrBackOfficeId stays empty. Otherwise the id is read back from the control after it
        ' has been assigned there.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Both times are turned into "yyyy-MM-dd HH:mm:ss" text for the order book parameters.
        lstrStartTime = CStr(pobjStartTime.ToString("yyyy-MM-dd HH:mm:ss"))
        lstrEndTime = CStr(pobjEndTime.ToString("yyyy-MM-dd HH:mm:ss"))

        If (pstrMarketId = General.MKT_REPO_VALUE) Then
            ' For repo, the repo fields go into the general positions. Security type goes in the
            ' series position, repo type in instrument, maturity date in expiry, tenure in strike
            ' and settlement type in option type. The order number is Nothing.
            SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, ctlSearchControl.SelectedSecurityType, ctlSearchControl.SelectedRepoType, _
                                ctlSearchControl.SelectedMaturityDate, ctlSearchControl.SelectedRepoTenure, ctlSearchControl.SelectedSettlementType, pstrBuySellIndicator, _
                                pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, _
                                pstrStatus, ctlSearchControl.SelectedRepoLongExpiryDate, Nothing, lstrStartTime, lstrEndTime)
        Else
            SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, _
                               ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, _
                                pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, _
                                pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, lstrStartTime, lstrEndTime)

        End If

        ' Trade book values are refreshed only for the combined view. Even for the repo market
        ' they use the non-repo control fields. When the box is unchecked,
        ' mstrTradeValueParameters keeps what an earlier call stored.
        If chkShowCombinedBook.Checked = True Then

            SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ctlSearchControl.SelectedLongExpiryDate, Nothing, "")

        End If

        ' The form is made visible before ListOrder, which runs with only its third flag set.
        Me.Visible = True
        Me.Invalidate()
        ListOrder(False, False, True, "", "", "", "", "", "", Nothing)

        ' Removing and then adding moves the form to the end of the switch collection without
        ' holding it twice.
        If gfrmSwitchPopupWinColl IsNot Nothing Then
            If gfrmSwitchPopupWinColl.Contains(CType(Me, GUI.cmpForm)) = True Then
                gfrmSwitchPopupWinColl.Remove(CType(Me, GUI.cmpForm))
            End If
            gfrmSwitchPopupWinColl.Add(CType(Me, GUI.cmpForm))
        End If

        ' This collection is keyed by form name, so the old entry is removed first and re-adding
        ' the same key replaces it.
        If Not gfrmPopupWinColl Is Nothing Then
            If gfrmPopupWinColl.Contains(Me.Name) Then
                gfrmPopupWinColl.Remove(Me.Name)
            End If

            gfrmPopupWinColl.Add(Me.Name, Me)
        End If


    End Sub

End Class
