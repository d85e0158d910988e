' Runs the SLB trade book list by turning search-control selections or caller arguments into two
' parallel arrays: mstrNameParameters holds parameter names and mstrValueParameters holds the
' matching values at the same index. SetNameParameters fixes the names once when the form loads.
' SetTradeBookValues blanks and refills the values before each FindTrade call. The OpenTradeBook
' overloads first push their arguments into ctlSearchControl and the time pickers, then call
' SetTradeBookValues and FindTrade in that order. GetValue reads cells of the selected list row
' through key-map column names, and PopulateScripColl builds a de-duplicated script collection
' from the selected rows for a temporary market watch.
Imports KeyMaps.KeyMapConstants
Imports Constants.SearchConstants
Imports Constants.ProductConstants
Imports Constants.General
Imports GUI
Imports Utilities
Imports LoginBackOfficeIdControl
Imports Infrastructure

Partial Public Class frmListSLBTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Each slot here pairs by index with the same slot in mstrValueParameters, so an index must
    ''' not move in one method without moving in the other; for example slot 8 is the account name
    ''' here and receives the account value in SetTradeBookValues.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(0) = PARAMEXCHANGE
        mstrNameParameters(1) = PARAMSEGMENT
        mstrNameParameters(14) = PARAMTOKEN
        mstrNameParameters(2) = PARAMSYMBOL
        mstrNameParameters(4) = PARAMSERIES
        mstrNameParameters(3) = PARAMMARKET
        mstrNameParameters(5) = PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = PARAMOPTIONTYPE
        mstrNameParameters(7) = PARAMUSER
        mstrNameParameters(8) = PARAMACCOUNT
        mstrNameParameters(9) = PARAMINTRADAY
        mstrNameParameters(10) = PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = PARAMGROUP
        mstrNameParameters(12) = Constants.TradeBean.f_BookType
        mstrNameParameters(13) = PARAMAGGREGATE
        mstrNameParameters(15) = PARAMEXPIRYDATE
        mstrNameParameters(16) = PARAMORDERNUMBER
        mstrNameParameters(17) = Constants.TradeBean.f_Number
        mstrNameParameters(18) = PARAMTRADETIME
        ' Slot 19 is named by a literal rather than a constant; it carries the upper bound of the
        ' trade-time window, while slot 18 carries the lower bound.
        mstrNameParameters(19) = "ToTradeTime"
        mstrNameParameters(20) = PARAMSTRIKEPRICE
    End Sub


    ''' <summary>
    ''' Sets the Trade book values based on selection from the search control.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "")
        ' Exchange and market are forced onto the search control before any value is read, so
        ' every Selected... property read below reflects NSE and SLBS rather than whatever the
        ' user last chose.
        ctlSearchControl.SelectedExchangeId = CStr(ExchangeID.NSE)
        ctlSearchControl.SelectedMarketId = CStr(MarketID.SLBS)

        ' A non-empty trade number switches to the caller's user id, exchange, token and order
        ' number; otherwise the account, exchange and order number come from the search control
        ' and txtOrderNumber, and the token is left empty.
        If pstrTrNum.Length > 0 Then
            ' Each time string is passed only while its picker is checked, so an unchecked picker
            ' leaves its bound of the time window empty.
            SetTradeBookValues(pstrUsId.Trim, pstrExch.Trim, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, CStr(ctlSearchControl.SelectedLongExpiryDate), pstrTrdOrdNum, pstrTrNum.Trim, CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))
        Else
            SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, CStr(ctlSearchControl.SelectedLongExpiryDate), txtOrderNumber.Text, "", CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))
        End If
        ' Slot 7 ends up holding the logged-in user id whichever branch ran above.
        mstrValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)
    End Sub

    ''' <summary>
    ''' Create the TradeBook for input values 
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
    ''' <param name="pstrLongExpiryDate"></param>
    ''' <param name="pstrOrderNumber"></param>
    ''' <param name="pstrTrNumber"></param>
    ''' <param name="pstrTradeTime"></param>
    ''' <remarks></remarks>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, ByVal pstrTrNumber As String, ByVal pstrTradeTime As String, ByVal pstrToTradeTime As String)

        ' These display strings are captured from the search control, not from the parameters, so
        ' they show what the control shows even when the caller passed different ids.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate
        mstrFilterParam(4) = ctlSearchControl.SelectedDisplayStrikePrice
        mstrFilterParam(5) = ctlSearchControl.selectedSegment
        mstrFilterParam(6) = ctlSearchControl.selectedMarket

        Dim intCount As Integer

        'Set all the parameters to blank
        For intCount = 0 To mstrValueParameters.Length - 1
            ' Every value slot starts empty, so any slot not assigned below, such as expiry (15)
            ' or strike (20), stays empty instead of keeping a value from an earlier search.
            mstrValueParameters(intCount) = ""
        Next

        ' A null or blank group becomes "Y" and a null or blank aggregate becomes "N", so those
        ' two slots are never empty.
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If


        'From Trade book
        'Default
        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If

        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(14) = pstrToken
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(4) = pstrSeries
        ' Market and instrument type are fixed to the SLB values whatever pstrMarketId or
        ' pstrInstrumentType hold, so this book only searches SLB trades.
        mstrValueParameters(3) = MKT_SLB_VALUE
        mstrValueParameters(5) = "SLBINS"

        mstrValueParameters(6) = pstrOptionType
        mstrValueParameters(9) = pstrIntraDay
        mstrValueParameters(10) = pstrBuySellIndicator
        mstrValueParameters(11) = pstrGroup
        mstrValueParameters(12) = pstrBookType
        mstrValueParameters(13) = pstrAggregate

        mstrValueParameters(7) = CStr(gobjUtilityLoginDetails.UserId)

        'PARAMACCOUNT
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(8) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            'Default
            If Not mstrValueParameters(8) Is Nothing Then
                If mstrValueParameters(8).Length = 0 Then
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If

        'PARAMLONGEXPIRYDATE
        If Not CDbl(pstrLongExpiryDate) = 0.0 Then
            mstrValueParameters(15) = pstrLongExpiryDate
        End If

        'PARAMORDERNUMBER
        mstrValueParameters(16) = pstrOrderNumber
        ' Trade number, order number and both time bounds are copied as given; an empty string or
        ' Nothing leaves that filter unset.
        mstrValueParameters(17) = pstrTrNumber
        mstrValueParameters(18) = pstrTradeTime
        mstrValueParameters(19) = pstrToTradeTime

        ' A strike of "-0.01" or "-1" is compared as text and leaves slot 20 empty, so those
        ' strings never become a strike filter; any other text, including an empty string, is
        ' copied.
        If Not (pstrStrikePrice = "-0.01" OrElse pstrStrikePrice = "-1") Then

            'PARAMSTRIKEPRICE
            mstrValueParameters(20) = pstrStrikePrice
        End If
    End Sub

    ''' <summary>
    ''' Find the trade for input values for a specified time interval
    ''' </summary>
    ''' <param name="pstrBackOfficeId"></param>
    ''' <param name="pstrExchangeId"></param>
    ''' <param name="pstrMarketId"></param>
    ''' <param name="pstrSegmentId"></param>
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
    Public Overloads Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pobjStartTime As Date, ByVal pobjEndTime As Date)
        'Related Trade Pad updates
        'Setting starttime and endtime to SearchControl 
        SetSymbol = pstrSymbol
        ' The related trade pad calls this overload with a time window; the pickers are set from
        ' that window and the same window goes straight into the value slots as long time strings.
        SetSeries = pstrSeries
        Dim objContractObject As ContractBase

        ' An id of "0" selects the default: ZALVITRO for the exchange, SLB for the market and "ALL" for
        ' the segment.
        If pstrExchangeId = "0" Then
            ctlSearchControl.selectedExchange = EX_ZALVITRO
        Else
            ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            ctlSearchControl.selectedMarket = MKT_SLB
        Else
            ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If
        If pstrSegmentId = "0" Then
            ctlSearchControl.selectedSegment = "ALL"
        Else
            ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        ' Expiry, strike and option type are cleared first, so they stay blank unless a contract
        ' is found below.
        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = ""
        ctlSearchControl.SelectedDisplayStrikePrice = ""
        ctlSearchControl.SelectedOptionType = ""

        ' A contract lookup is made only for a positive exchange id, a market id above MarketID.CD
        ' and a positive token; CDbl is applied directly, so these arguments must be numeric
        ' strings in this overload.
        If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > MarketID.CD AndAlso CDbl(pstrToken) > 0 Then
            objContractObject = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), ContractBase)
            If objContractObject Is Nothing Then
            Else
                ctlSearchControl.SelectedDisplayExpiryDate = objContractObject.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = objContractObject.OptionType
                ' A display strike equal to -0.01 or -1 is left blank on the control, matching the
                ' strike sentinels that SetTradeBookValues skips.
                If objContractObject.DisplayStrikePrice <> CDbl("-0.01") AndAlso objContractObject.DisplayStrikePrice <> CDbl("-1") Then
                    ctlSearchControl.SelectedDisplayStrikePrice = CStr(objContractObject.DisplayStrikePrice)
                End If
            End If
        End If


        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ' A null or blank back office id is normalised to "", so the Trim calls below cannot fail
        ' on Nothing.
        If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length <> 0 Then
        Else
            pstrBackOfficeId = ""
        End If
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' With a blank id the control shows BackOffice.AccountPrefix, but pstrBackOfficeId stays
        ' "", so the search itself carries no account value from the prefix; a non-blank id is
        ' read back from the control so that any change the control makes to it is used.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Both pickers are checked and set to the window before FindTrade runs and unchecked after
        ' it returns, so a later manual search from this form is not limited to this window.
        dtpToTradeTime.Checked = True
        dtpToTradeTime.Value = pobjEndTime
        dtpTradeTime.Checked = True

        dtpTradeTime.Value = pobjStartTime

        ' The strike passed is the control's SelectedStrikePrice, not the display strike set
        ' above, and the order number is Nothing while the trade number is empty.
        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing, "", pobjStartTime.ToLongTimeString, pobjEndTime.ToLongTimeString)
        Me.Visible = True
        Me.Invalidate()
        ' Showing and invalidating the form before the search makes the window visible while
        ' FindTrade fills the list.
        FindTrade(False, False, "", "", "", "", "", Nothing)
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False
    End Sub
    'Related Trade Pad updates

    ''' <summary>
    ''' Create the TradeBook for input values 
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
    ''' <remarks></remarks>
    Public Overloads Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        ' Same flow as the time-window overload, except that both time pickers are left unchecked
        ' and both time bounds are passed as empty strings, so the search has no time limit.
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        Dim objContractObject As ContractBase

        If pstrExchangeId = "0" Then
            ctlSearchControl.selectedExchange = EX_ZALVITRO
        Else
            ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            ctlSearchControl.selectedMarket = MKT_SLB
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
        ' Unlike the time-window overload, each id is first checked for null or whitespace, so
        ' empty ids, such as the keyboard entry's empty token, skip the lookup instead of reaching
        ' CDbl.
        If Not String.IsNullOrWhiteSpace(pstrExchangeId) AndAlso CDbl(pstrExchangeId) > 0 AndAlso Not String.IsNullOrWhiteSpace(pstrMarketId) AndAlso CDbl(pstrMarketId) > MarketID.CD AndAlso Not String.IsNullOrWhiteSpace(pstrToken) AndAlso CDbl(pstrToken) > 0 Then
            objContractObject = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), ContractBase)
            If objContractObject Is Nothing Then
            Else
                ctlSearchControl.SelectedDisplayExpiryDate = objContractObject.DisplayExpiryDate
                ctlSearchControl.SelectedOptionType = objContractObject.OptionType
                If objContractObject.DisplayStrikePrice <> CDbl("-0.01") AndAlso objContractObject.DisplayStrikePrice <> CDbl("-1") Then
                    ctlSearchControl.SelectedDisplayStrikePrice = CStr(objContractObject.DisplayStrikePrice)
                End If
            End If
        End If

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length <> 0 Then
        Else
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

        'Related Trade Pad updates
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False
        'Related Trade Pad updates

        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedStrikePrice, ctlSearchControl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing, "", "", "")
        Me.Visible = True
        Me.Invalidate()
        FindTrade(False, False, "", "", "", "", "", Nothing)

    End Sub

    ''' <summary>
    ''' BeginInvoke queues RefreshTradeBook on the thread that owns the form's handle and returns at
    ''' once, so the catch here logs only failures to queue the call, not errors raised later inside
    ''' FindTrade.
    ''' </summary>
    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try
            Dim d As RefreshBook
            d = New RefreshBook(AddressOf Me.RefreshTradeBook)
            Me.BeginInvoke(d)
        Catch objException As Exception
            Logger.WriteLog("Error in HandleTradeBookRefreshAfterPartialDownload " + objException.Message)
        End Try
    End Sub

    Private Sub RefreshTradeBook()
        ' This is the only FindTrade call in this code that passes True for its first two
        ' arguments; the OpenTradeBook overloads pass False for both.
        FindTrade(True, True, "", "", "", "", "", Nothing)
    End Sub
    Private Overloads Sub OpenTradeBook(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        ' The keyboard entry opens with every id at "0" and every text empty. That selects ZALVITRO,
        ' SLB and ALL segment, and the account falls back to BackOffice.AccountPrefix.
        OpenTradeBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Resolves a logical column name through the base form's key map to the list's actual column,
    ''' then reads the selected row. It returns Nothing when the name is blank, no key map
    ''' controller exists, the column is not mapped, or an exception is logged.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objFormColumnMap As KeyMaps.FormColumnMap
        GetValue = Nothing
        Dim lstrActualColumnName As String = ""
        Dim lblnIsColumnPresent As Boolean = False
        Dim lstrExchangeName As String
        Dim lstrInstrumentName As String
        Dim lstrSegmentName As String
        Dim lstrToken As String
        Dim lstrMarket As String
        Dim lstrExchange As String

        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then
                If Not gobjKeyMapController Is Nothing Then
                    objFormColumnMap = CType(MyBase.GetValue(pstrName), KeyMaps.FormColumnMap)
                    If Not objFormColumnMap Is Nothing Then
                        lstrActualColumnName = objFormColumnMap.ActualColumnName
                        lblnIsColumnPresent = True
                    End If
                End If
                If lblnIsColumnPresent = True Then
                    ' The name is trimmed and upper-cased, so the first four cases match in any
                    ' letter case, while KEY, TOTALVALUE and TOTALQTY match only when those
                    ' constants are themselves upper case.
                    Select Case pstrName.Trim.ToUpper
                        'Mapping Columns
                        Case EXCHANGE.ToUpper
                            lstrExchangeName = ctlInheritedList.GetSelectedValue(lstrActualColumnName)
                            Return gobjUtilityEMS.GetExchangeId(lstrExchangeName)
                        ' This column holds a segment name. It is turned into a segment id, and
                        ' the market id is then derived from that id together with the row's "Inst
                        ' Type" cell. If no segment id is found, the Select ends and Nothing is
                        ' returned.
                        Case MARKET.ToUpper
                            lstrSegmentName = ctlInheritedList.GetSelectedValue(lstrActualColumnName)
                            lstrSegmentName = gobjUtilityEMS.GetSegmentId(lstrSegmentName)
                            If Not lstrSegmentName Is Nothing AndAlso lstrSegmentName.Trim.Length > 0 Then
                                lstrInstrumentName = ctlInheritedList.GetSelectedValue("Inst Type")
                                Return CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentName, lstrInstrumentName))
                            End If
                        Case SEGMENT.ToUpper
                            lstrMarket = ctlInheritedList.GetSelectedValue(lstrActualColumnName)
                            Return gobjUtilityEMS.GetSegmentId(lstrMarket)
                        Case TOKEN.ToUpper
                            lstrToken = ctlInheritedList.GetSelectedValue(lstrActualColumnName)
                            Return lstrToken
                        ' Builds a composite key by calling GetValue three more times and joining
                        ' the results with "^". If any part is null or blank, nothing is returned.
                        Case KEY
                            lstrExchange = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            lstrToken = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            lstrMarket = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                            If Not lstrExchange Is Nothing AndAlso lstrExchange.Trim.Length > 0 AndAlso Not lstrToken Is Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso Not lstrMarket Is Nothing AndAlso lstrMarket.Trim.Length > 0 Then
                                Return lstrExchange & "^" & lstrToken & "^" & lstrMarket
                            End If
                        ' Totals are read from the list's last row at the stored column index. An
                        ' empty list gives 0 and a negative index gives an empty string.
                        Case TOTALVALUE
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotalValueIndex >= 0 Then
                                    GetValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotalValueIndex)
                                Else
                                    GetValue = ""
                                End If
                            End If

                        Case TOTALQTY
                            GetValue = 0
                            If ctlInheritedList.GetItemCount > 0 Then
                                If mintTotaQtyIndex >= 0 Then
                                    GetValue = ctlInheritedList.GetItemAt(ctlInheritedList.GetItemCount - 1, mintTotaQtyIndex)
                                Else
                                    GetValue = ""
                                End If
                            End If
                        Case Else
                            Return ctlInheritedList.GetSelectedValue(lstrActualColumnName)
                    End Select
                End If
            End If
        Catch objException As Exception
            Logger.WriteLog("Error in frmListSLBTrades.GetValue : " + objException.Message)
        End Try
    End Function

    Private Sub frmListSLBTrades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' mStrBookType is a two-dimensional array whose column 1 holds the text shown in the
            ' combo and whose column 0 holds the value that SetValueParametersFromControl sends.
            ' With two columns, Length / 2 is the row count; for example, 3 rows give Length 6 and
            ' indexes 0 to 2.
            For i As Integer = 0 To CInt(mStrBookType.Length / 2 - 1)
                cboBookType.Items.Add(mStrBookType(i, 1))
            Next i
            ' Selecting index 0 ensures cboBookType.SelectedIndex is valid before any search reads
            ' mStrBookType at that index.
            cboBookType.SelectedIndex = 0
            ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES
            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            Me.AcceptButton = cmdFind
            SetNameParameters()
            ' Removing the handler before adding it keeps a single subscription if Load runs more
            ' than once, so one partial download triggers one refresh.
            RemoveHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
            AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload
            ' This flag is reached only when every step above succeeded, because an exception
            ' jumps to the catch and leaves it unset.
            mblnLoadComplete = True
        Catch ex As Exception
            Logger.WriteLog("Error while loading SLB Trade Book ." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The global name records this window as the active popup each time it is activated, and the
    ''' account box is cleared whenever gblnSetBlankBankOfficeId is set.
    ''' </summary>
    Private Sub frmListSLBTrades_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        gstrActivePopupWin = "frmListSLBTrades"
        If gblnSetBlankBankOfficeId Then
            ctlSearchControl.SelectedAccount = ""
        End If
        ctlInheritedList.Focus()
    End Sub

    Private Sub OpenMarketWatch()
        ' The market watch opens only when the list has rows and at least one selected row
        ' resolves to a script; otherwise nothing happens.
        If ctlInheritedList.GetItemCount > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW(("Trades"), mobjSearchEventArg, "Default", False, False, True)
            End If
        End If
    End Sub

    Private Sub PopulateScripColl()
        Dim lstrSelectedExchanges() As String
        Dim lstrSelectedMarkets() As String
        Dim lstrSelectedExchangeSymbols() As String
        Dim lintCounter As Integer
        Dim lintTotalCount As Integer
        Dim lstrExchangeID As String
        Dim lstrMarketID As String
        Dim lstrExchangeSymbol As String
        Dim lstrExchangeSymbolCollection As New ArrayList
        Dim lstrExchangSymbolKey As String
        Dim lobjScripObject As IScript
        ' Each call returns one entry per selected row for the mapped column, so the three arrays
        ' are read in parallel by row index.
        lstrSelectedExchanges = ctlInheritedList.GetAllTheSelectedValues((CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE), KeyMaps.FormColumnMap)).ActualColumnName)
        lstrSelectedMarkets = ctlInheritedList.GetAllTheSelectedValues((CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET), KeyMaps.FormColumnMap)).ActualColumnName)
        lstrSelectedExchangeSymbols = ctlInheritedList.GetAllTheSelectedValues((CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN), KeyMaps.FormColumnMap)).ActualColumnName)

        ' The collection is replaced before the column check, so an early exit leaves it empty
        ' rather than holding scripts from an earlier call, and OpenMarketWatch then skips
        ' opening.
        mobjScripColl = New ScriptCollection()
        ' A Nothing first entry is treated as the column not being present in the list, so the
        ' user is warned and nothing is collected.
        If (lstrSelectedExchanges(0) Is Nothing OrElse lstrSelectedMarkets(0) Is Nothing OrElse lstrSelectedExchangeSymbols(0) Is Nothing) Then
            CommonDialog.MyMessage.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If
        lintTotalCount = lstrSelectedExchanges.Length - 1
        For lintCounter = 0 To lintTotalCount
            ' A row is skipped when any of its exchange, market or token cells is blank after
            ' trimming.
            If (lstrSelectedExchanges(lintCounter).Trim.Length > 0 AndAlso lstrSelectedMarkets(lintCounter).Trim.Length > 0 AndAlso lstrSelectedExchangeSymbols(lintCounter).Trim.Length > 0) Then
                lstrExchangeID = gobjUtilityEMS.GetExchangeId(lstrSelectedExchanges(lintCounter).Trim)
                lstrMarketID = gobjUtilityEMS.GetMarketId(lstrSelectedMarkets(lintCounter).Trim)
                lstrExchangeSymbol = lstrSelectedExchangeSymbols(lintCounter).Trim
                ' The key combines token, exchange id and market id. For example, two selected
                ' rows with token 22, exchange id 1 and market id 4 both give "22^1^4", so only
                ' the first leads to a script lookup.
                lstrExchangSymbolKey = lstrExchangeSymbol & "^" & lstrExchangeID & "^" & lstrMarketID
                If Not lstrExchangeSymbolCollection.Contains(lstrExchangSymbolKey) Then
                    ' The key is recorded before the lookup, so a token whose script is not found
                    ' is looked up only once, not once for every row that repeats it.
                    lstrExchangeSymbolCollection.Add(lstrExchangSymbolKey)
                    lobjScripObject = gobjUtilityScript.GetScript(CInt(lstrExchangeID), CLng(lstrExchangeSymbol), CInt(lstrMarketID))
                    If (Not lobjScripObject Is Nothing) Then
                        mobjScripColl.Add(lobjScripObject)
                    End If
                End If
            End If
        Next

    End Sub

End Class
