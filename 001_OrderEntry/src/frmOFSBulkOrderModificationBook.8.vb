' Builds the parameter arrays that a bulk-modification form uses to query its order book and its
' trade book, and opens or refreshes that book. Filter values come either from the search control
' and combo boxes or from a caller's explicit arguments, and the opening paths also push those
' arguments back into the search control. SetOrderBookValues fills mstrValueParameters and
' mstrFilterParam, and SetTradeBookValues fills mstrTradeValueParameters, but only when the
' combined-book checkbox is ticked. The opening paths always fill these arrays before calling
' ListOrder, and refreshes are marshalled onto the form's thread through BeginInvoke.
Imports Constants
Imports Constants.OrderColumns
Imports System.Threading
Imports Utilities
Imports Infrastructure

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Its text is the order-number filter whenever SetValueParametersFromControl is called without
    ''' an explicit order number.
    ''' </summary>
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox

#Region " Order Book "
    ''' <summary>
    ''' Fills both parameter arrays from the current search control, using column 0 of mStrBookType
    ''' and mStrStatus at the rows selected in the book-type and status combos. A non-empty
    ''' pstrOrdNum switches the order book to the given user id, exchange and token, while the trade
    ''' book still takes its account and exchange from the search control.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrOrdNum As String = "", _
                                                Optional ByVal pstrUsId As String = "", _
                                                Optional ByVal pstrExch As String = "", _
                                                Optional ByVal pstrToken As String = "",
                                                Optional ByVal pstrTrdNum As String = "")

        ' The explicit branch hands pstrUsId and pstrExch on, but SetOrderBookValues fills slot 0
        ' with the ZALVITRO value whatever exchange it receives.
        If pstrOrdNum.Length > 0 Then
            SetOrderBookValues(pstrUsId, _
                             pstrExch, _
                             ctlSearchControl.SelectedMarketId, _
                             ctlSearchControl.SelectedSegmentId, _
                             pstrToken, _
                             ctlSearchControl.SelectedSymbol, _
                             ctlSearchControl.SelectedSeries, _
                             ctlSearchControl.SelectedInstrumentName, _
                             ctlSearchControl.SelectedDisplayExpiryDate, _
                             ctlSearchControl.SelectedStrikePrice, _
                             ctlSearchControl.SelectedOptionType, _
                             ctlSearchControl.SelectedBuySell, _
                             ctlSearchControl.SelectDay, _
                             ctlSearchControl.SelectedGroup, _
                             mStrBookType(cboBookType.SelectedIndex, 0), _
                             ctlSearchControl.SelectedAggregate, _
                             mStrStatus(cboStatus.SelectedIndex, 0), _
                             ctlSearchControl.SelectedLongExpiryDate, _
                             pstrOrdNum)
        Else
            ' With no order number given, the account comes from the search control, the token is
            ' blank, and the order number is whatever is typed in txtOrderNumber.
            SetOrderBookValues(ctlSearchControl.SelectedAccount, _
                            ctlSearchControl.SelectedExchangeId, _
                            ctlSearchControl.SelectedMarketId, _
                            ctlSearchControl.SelectedSegmentId, _
                            "", _
                            ctlSearchControl.SelectedSymbol, _
                            ctlSearchControl.SelectedSeries, _
                            ctlSearchControl.SelectedInstrumentName, _
                            ctlSearchControl.SelectedDisplayExpiryDate, _
                            ctlSearchControl.SelectedStrikePrice, _
                            ctlSearchControl.SelectedOptionType, _
                            ctlSearchControl.SelectedBuySell, _
                            ctlSearchControl.SelectDay, _
                            ctlSearchControl.SelectedGroup, _
                            mStrBookType(cboBookType.SelectedIndex, 0), _
                            ctlSearchControl.SelectedAggregate, _
                            mStrStatus(cboStatus.SelectedIndex, 0), _
                            ctlSearchControl.SelectedLongExpiryDate, _
                            txtOrderNumber.Text)
        End If

        ' When the combined book is off, mstrTradeValueParameters is not rebuilt here and keeps
        ' the values from its last build.
        If chkShowCombinedBook.Checked Then
            ' A trade number pairs with the explicit order number. Without one, the trade number
            ' falls back to its empty default and the order number is taken from txtOrderNumber.
            If pstrTrdNum.Length > 0 Then
                SetTradeBookValues(ctlSearchControl.SelectedAccount, _
                                 ctlSearchControl.SelectedExchangeId, _
                                 ctlSearchControl.SelectedMarketId, _
                                 ctlSearchControl.SelectedSegmentId, _
                                 "", _
                                 ctlSearchControl.SelectedSymbol, _
                                 ctlSearchControl.SelectedSeries, _
                                 ctlSearchControl.SelectedInstrumentName, _
                                 ctlSearchControl.SelectedDisplayExpiryDate, _
                                 ctlSearchControl.SelectedStrikePrice, _
                                 ctlSearchControl.SelectedOptionType, _
                                 ctlSearchControl.SelectedBuySell, _
                                 ctlSearchControl.SelectDay, _
                                 ctlSearchControl.SelectedGroup, _
                                 mStrBookType(cboBookType.SelectedIndex, 0), _
                                 ctlSearchControl.SelectedAggregate, _
                                 mStrStatus(cboStatus.SelectedIndex, 0), _
                                 ctlSearchControl.SelectedLongExpiryDate, _
                                 pstrOrdNum, _
                                 pstrTrdNum)
            Else
                SetTradeBookValues(ctlSearchControl.SelectedAccount, _
                                ctlSearchControl.SelectedExchangeId, _
                                ctlSearchControl.SelectedMarketId, _
                                ctlSearchControl.SelectedSegmentId, _
                                "", _
                                ctlSearchControl.SelectedSymbol, _
                                ctlSearchControl.SelectedSeries, _
                                ctlSearchControl.SelectedInstrumentName, _
                                ctlSearchControl.SelectedDisplayExpiryDate, _
                                ctlSearchControl.SelectedStrikePrice, _
                                ctlSearchControl.SelectedOptionType, _
                                ctlSearchControl.SelectedBuySell, _
                                ctlSearchControl.SelectDay, _
                                ctlSearchControl.SelectedGroup, _
                                mStrBookType(cboBookType.SelectedIndex, 0), _
                                ctlSearchControl.SelectedAggregate, _
                                mStrStatus(cboStatus.SelectedIndex, 0), _
                                ctlSearchControl.SelectedLongExpiryDate, _
                                txtOrderNumber.Text)
            End If

        End If

        ' Both arrays end up with the logged-in UserId in slot 7, even if the trade array was not
        ' rebuilt in this call.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId

    End Sub

    ''' <summary>
    ''' Clears mstrValueParameters and rebuilds it from the arguments, and copies the search
    ''' control's display values into mstrFilterParam. The exchange in slot 0 and the market in slot
    ''' 3 are fixed to the ZALVITRO and OFS values. The expiry, option type and market arguments are
    ''' not stored here.
    ''' </summary>
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, _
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
        'Set FilterParam with the 8 parameters of Order Filter control
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        ' mstrFilterParam is always read from the search control, not from the arguments, so it
        ' shows the control's state even when a caller passed other values.
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket
        mstrFilterParam(7) = ctlSearchControl.SelectedOptionType

        'Reset to blank
        For intCount As Integer = 0 To mstrValueParameters.Length - 1
            ' Clearing first stops a value from an earlier query, such as an old token or time
            ' range, leaking into slots this call leaves unset.
            mstrValueParameters(intCount) = ""
        Next

        'If Group not given, treat as 'Y'
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            ' A blank group is stored as "Y" in slot 11. Whitespace counts as blank because the
            ' check trims first.
            pstrGroup = "Y"
        End If
        'If Aggregate not given, treat as 'N'
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            ' A blank aggregate is stored as "N" in slot 13.
            pstrAggregate = "N"
        End If

        ' The loop above has just set every slot to an empty string, so this always stores ZALVITRO in
        ' slot 0. pstrExchangeId is never read in this method.
        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = General.EX_ZALVITRO_VALUE
            End If
        Else
            mstrValueParameters(0) = General.EX_ZALVITRO_VALUE
        End If

        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(2) = pstrSymbol
        ' The token goes in slot 15 of this array, but in slot 14 of the trade array. Each array
        ' has its own slot layout, so an index must be changed in the right array only.
        mstrValueParameters(15) = pstrToken

        ' The market slot is always the OFS value, whatever market id the caller passed.
        mstrValueParameters(3) = General.MKT_OFS_VALUE
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType
        ' A strike of exactly "-0.01" or "-1", or Nothing, leaves slot 20 empty. Any other text,
        ' such as "250", is stored as given.
        If Not pstrStrikePrice Is Nothing AndAlso _
          pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrValueParameters(20) = pstrStrikePrice
        End If
        ' In the ZALRORO modes a blank back-office id leaves slot 8 empty. Without sub-users, the
        ' logged-in UserId is used whatever id was given. With sub-users, the id is mapped through
        ' ZALRORO.User.GetUserId.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    ' Without sub-users, any non-blank back-office id, for example "ABC", still
                    ' stores the user's own UserId.
                    mstrValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            'If CP code is already append by the Contract selection every place this block is not required.
            'It is present incorrectly in Save layout seting. Solution - receive user id and pass.
            If Not String.IsNullOrEmpty(mstrValueParameters(8)) Then
                If mstrValueParameters(8).Length = 0 Then
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            Else
                If Not pstrBackOfficeId Is Nothing AndAlso _
                    pstrBackOfficeId.Trim.Length > 0 AndAlso
                    pstrBackOfficeId = "OWN" Then
                    ' "OWN" maps to UserLoginId here, while the ZALRORO branch uses UserId.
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

        ' The string is compared with a number, so it is converted numerically. Text equal to
        ' zero, such as "0", leaves slot 16 empty.
        If pstrLongExpiryDate <> 0 Then
            mstrValueParameters(16) = pstrLongExpiryDate
        End If
        ' The opening paths pass Nothing here, so slot 17 holds Nothing and not an empty string in
        ' that case.
        mstrValueParameters(17) = pstrOrderNumber
        ' Slot 7 is set to the logged-in user on every build, whatever filter was chosen.
        mstrValueParameters(7) = gobjUtilityLoginDetails.UserId

        ' Only the time-range OpenOrderBook passes start and end times, so every other caller
        ' leaves slots 18 and 19 empty.
        If pstrStartTime.Trim.Length > 0 Then
            mstrValueParameters(18) = pstrStartTime
        End If

        If pstrEndTime.Trim.Length > 0 Then
            mstrValueParameters(19) = pstrEndTime
        End If

    End Sub

#End Region

#Region " Trade Book "

    ''' <summary>
    ''' Clears mstrTradeValueParameters and rebuilds it from the arguments. Unlike the order book,
    ''' it stores the caller's exchange, market and option type as given, and it puts token, long
    ''' expiry, order number and strike in different slots.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, _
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
                         Optional ByVal pstrTrdNum As String = "")

        'Reset to blank
        For intCount As Integer = 0 To mstrTradeValueParameters.Length - 1
            mstrTradeValueParameters(intCount) = ""
        Next

        'If Group not given, treat as 'Y'
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        'If Aggregate not given, treat as 'N'
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If

        ' Slots 0 and 3 take the caller's exchange and market ids directly, so an "ALL" query from
        ' OpenOrderList stores "0" here.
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
        mstrTradeValueParameters(7) = gobjUtilityLoginDetails.UserId

        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    ' As in the order book, when there are no sub-users any non-blank id is
                    ' replaced by the logged-in UserId.
                    mstrTradeValueParameters(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrTradeValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            ' Outside the ZALRORO modes the id is stored as given, even when it is blank or Nothing.
            mstrTradeValueParameters(8) = pstrBackOfficeId
        End If

        ' As in the order book, a long expiry that converts to zero leaves its slot, 15 here,
        ' empty.
        If pstrLongExpiryDate <> 0 Then
            mstrTradeValueParameters(15) = pstrLongExpiryDate
        End If
        mstrTradeValueParameters(16) = pstrOrderNumber
        ' Slot 17 is empty unless SetValueParametersFromControl passes a trade number.
        mstrTradeValueParameters(17) = pstrTrdNum

        ' The same two strike strings are skipped, but the strike goes in slot 18 here and not in
        ' slot 20.
        If Not pstrStrikePrice Is Nothing AndAlso _
          pstrStrikePrice <> "-0.01" AndAlso pstrStrikePrice <> "-1" Then
            mstrTradeValueParameters(18) = pstrStrikePrice
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Can be called from a worker thread. BeginInvoke queues RefreshOrderBook on the form's thread
    ''' and returns at once, so the catch logs only failures in queueing it. Errors raised later
    ''' inside RefreshOrderBook are not caught here.
    ''' </summary>
    Private Sub HandleOrderBookRefreshAfterPartialDownload()
        Try

            ' RefreshBook is the delegate type used to hand RefreshOrderBook to BeginInvoke.
            Dim lobjCaller As New RefreshBook(AddressOf RefreshOrderBook)
            Me.BeginInvoke(lobjCaller)
        Catch ex As Exception
            Logger.WriteLog("Error in HandleOrderBookRefreshAfterPartialDownload " & ex.Message)
        End Try
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''
    ' This will refresh the current book if any
    ' This get called in the main thread
    ''''''''''''''''''''''''''''''''''''''''''''
    Private Sub RefreshOrderBook()
        ' Refreshes with True for both leading flags, where the opening paths pass False, and
        ' reuses the parameter arrays as they were last built.
        ListOrder(True, True, "", "", "", "", "", "", Nothing)
    End Sub

    ''' <summary>
    ''' Passing "0" for exchange, market and segment sends the 17-argument overload down its rebuild
    ''' path. There, each "0" selects "ALL", and because "0" is not greater than zero no contract
    ''' lookup happens.
    ''' </summary>
    Public Sub OpenOrderList(ByVal pobjEvents As KeyEventArgs)
        'Calling open order book with default values to show all orders.
        OpenOrderBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Opens the book for a caller-given filter limited to a time range. The search control is
    ''' always set to ZALVITRO and OFS here.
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
                                    ByVal pstrStatus As String, _
                                    ByVal pobjStartTime As DateTime, _
                                    ByVal pobjEndTime As DateTime)

        ' SetSymbol and SetSeries are set before the search control is touched, and the other
        ' overload does the same in its rebuild branch.
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        ctlSearchControl.selectedExchange = General.EX_ZALVITRO

        ctlSearchControl.selectedMarket = General.MKT_OFS

        ' The segment id is turned into the control's segment text by GetSegmentString. This
        ' overload has no "ALL" handling for "0".
        ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)

        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""

        ' The string ids are converted numerically. For example, exchange "1", market "2" and
        ' token "500" pass, but market "1" fails, and the control then keeps the blank expiry,
        ' strike and option type set just above.
        If pstrExchangeId > 0 AndAlso _
            pstrMarketId > 1 AndAlso _
            pstrToken > 0 Then
            Dim lobjScript As Utilities.ContractBase
            lobjScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            If Not lobjScript Is Nothing Then
                ctlSearchControl.SelectedDisplayExpiryDate = lobjScript.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = lobjScript.OptionType
                ' The same two strike strings are never shown in the control, so
                ' SelectedDisplayStrikePrice stays blank for them.
                If lobjScript.DisplayStrikePrice <> "-0.01" AndAlso _
                  lobjScript.DisplayStrikePrice <> "-1" Then
                    ctlSearchControl.SelectedDisplayStrikePrice = lobjScript.DisplayStrikePrice
                End If
            End If
        End If

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ' Normalising Nothing to "" lets the Trim calls below run safely.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' A blank account shows the login's AccountPrefix in the control, but pstrBackOfficeId
        ' itself stays "", so the parameter arrays receive a blank account. A non-blank account is
        ' read back from the control, so the arrays get the value the control holds.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        Dim lstrStartTime As String
        Dim lstrEndTime As String

        ' "HH" gives 24-hour time, so 1:30 PM is written as 13:30:00. The same pattern is used for
        ' both ends of the range.
        lstrStartTime = pobjStartTime.ToString("yyyy-MM-dd HH:mm:ss")
        lstrEndTime = pobjEndTime.ToString("yyyy-MM-dd HH:mm:ss")

        ' The expiry, strike, option type and long expiry are read from the search control after
        ' it has been updated above, not from the matching arguments.
        SetOrderBookValues(pstrBackOfficeId, _
                            pstrExchangeId, _
                            pstrMarketId, _
                            pstrSegmentId, _
                            pstrToken, _
                            pstrSymbol, _
                            pstrSeries, _
                            pstrInstrumentType, _
                            ctlSearchControl.SelectedDisplayExpiryDate, _
                            ctlSearchControl.SelectedStrikePrice, _
                            ctlSearchControl.SelectedOptionType, _
                            pstrBuySellIndicator, _
                            pstrIntraDay, _
                            pstrGroup, _
                            pstrBookType, _
                            pstrAggregate, _
                            pstrStatus, _
                            ctlSearchControl.SelectedLongExpiryDate, _
                            Nothing, lstrStartTime, _
                            lstrEndTime)

        ' The trade array gets no time range, because SetTradeBookValues has no start or end
        ' parameters.
        If chkShowCombinedBook.Checked Then
            SetTradeBookValues(pstrBackOfficeId, _
                                pstrExchangeId, _
                                pstrMarketId, _
                                pstrSegmentId, _
                                pstrToken, _
                                pstrSymbol, _
                                pstrSeries, _
                                pstrInstrumentType, _
                                ctlSearchControl.SelectedDisplayExpiryDate, _
                                ctlSearchControl.SelectedStrikePrice, _
                                ctlSearchControl.SelectedOptionType, _
                                pstrBuySellIndicator, _
                                pstrIntraDay, _
                                pstrGroup, _
                                pstrBookType, _
                                pstrAggregate, _
                                pstrStatus, _
                                ctlSearchControl.SelectedLongExpiryDate, _
                                Nothing)
        End If

        Me.Visible = True
        Me.Invalidate()
        ' The arrays are complete before this call, so ListOrder queries with the values just
        ' built.
        ListOrder(False, False, "", "", "", "", "", "", Nothing)
    End Sub


    ''' <summary>
    ''' Looks up the contract only when exchange, token and market are all non-zero. If that
    ''' contract is found and HasScripSelectionChanged reports no change, the form is only brought
    ''' forward. Otherwise the search control and both parameter arrays are rebuilt with no time
    ''' range, and the book is listed again.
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

        'To set search/control with the selected  values
        Dim lobjScript As Utilities.IScript = Nothing
        ' The comparisons with 0 convert the strings numerically, so "0" counts as zero and skips
        ' the lookup.
        If Not pstrExchangeId = 0 AndAlso _
                Not pstrToken = 0 AndAlso _
                Not pstrMarketId = 0 Then
            lobjScript = gobjUtilityScript.GetScript(pstrExchangeId, _
                                                     pstrToken, _
                                                     pstrMarketId)
        End If
        ' A found script whose selection is unchanged skips the rebuild, so the book keeps its
        ' current contents. Activate is called only on this path.
        If Not lobjScript Is Nothing AndAlso Not HasScripSelectionChanged(lobjScript) Then

            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
            'Call ListOrders function only if the  script is not selected from "ctlSearch" 

        Else

            SetSymbol = pstrSymbol
            SetSeries = pstrSeries

            ' These tests compare text, so only exactly "0" selects ALL. Any other value selects
            ' ZALVITRO, OFS or the mapped segment.
            If pstrExchangeId = "0" Then
                ctlSearchControl.selectedExchange = "ALL"
            Else
                ctlSearchControl.selectedExchange = General.EX_ZALVITRO
            End If

            If pstrMarketId = "0" Then
                ctlSearchControl.selectedMarket = "ALL"
            Else
                ctlSearchControl.selectedMarket = General.MKT_OFS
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
            If pstrExchangeId > 0 AndAlso _
                pstrMarketId > 1 AndAlso _
                pstrToken > 0 Then
                Dim lobjContract As Utilities.ContractBase
                ' lobjScript is Nothing here when the lookup was skipped, and then the contract
                ' fields stay blank. When a changed script was found, it is reused without a
                ' second lookup.
                lobjContract = lobjScript
                ' The condition above requires market greater than 1, while the lookup needs only
                ' non-zero. A market of "1" can therefore find a script whose expiry and strike
                ' are still not copied.
                If Not lobjContract Is Nothing Then
                    ctlSearchControl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                    ctlSearchControl.SelectedOptionType = lobjContract.OptionType
                    If lobjContract.DisplayStrikePrice <> "-0.01" AndAlso _
                      lobjContract.DisplayStrikePrice <> "-1" Then
                        ctlSearchControl.SelectedDisplayStrikePrice = lobjContract.DisplayStrikePrice
                    End If
                End If
            End If

            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = ""
            End If
            ctlSearchControl.SelectedAccount = pstrBackOfficeId
            If pstrBackOfficeId.Trim.Length = 0 Then
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                    ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
                End If
            Else
                ' As in the time-range overload, a blank account passes "" to the arrays even when
                ' the control shows the AccountPrefix.
                pstrBackOfficeId = ctlSearchControl.SelectedAccount
            End If

            SetOrderBookValues(pstrBackOfficeId, _
                                pstrExchangeId, _
                                pstrMarketId, _
                                pstrSegmentId, _
                                pstrToken, _
                                pstrSymbol, _
                                pstrSeries, _
                                pstrInstrumentType, _
                                ctlSearchControl.SelectedDisplayExpiryDate, _
                                ctlSearchControl.SelectedStrikePrice, _
                                ctlSearchControl.SelectedOptionType, _
                                pstrBuySellIndicator, _
                                pstrIntraDay, _
                                pstrGroup, _
                                pstrBookType, _
                                pstrAggregate, _
                                pstrStatus, _
                                ctlSearchControl.SelectedLongExpiryDate, _
                                Nothing)

            If chkShowCombinedBook.Checked Then
                SetTradeBookValues(pstrBackOfficeId, _
                                    pstrExchangeId, _
                                    pstrMarketId, _
                                    pstrSegmentId, _
                                    pstrToken, _
                                    pstrSymbol, _
                                    pstrSeries, _
                                    pstrInstrumentType, _
                                    ctlSearchControl.SelectedDisplayExpiryDate, _
                                    ctlSearchControl.SelectedStrikePrice, _
                                    ctlSearchControl.SelectedOptionType, _
                                    pstrBuySellIndicator, _
                                    pstrIntraDay, _
                                    pstrGroup, _
                                    pstrBookType, _
                                    pstrAggregate, _
                                    pstrStatus, _
                                    ctlSearchControl.SelectedLongExpiryDate, _
                                    Nothing)
            End If

            Me.Visible = True
            Me.Invalidate()
            ' ListOrder runs only on this rebuild path, after both arrays are filled.
            ListOrder(False, False, "", "", "", "", "", "", Nothing)
        End If
    End Sub

End Class
