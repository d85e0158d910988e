' Lists securities lending and borrowing trades in a grid and keeps the grid current. FindTrade
' and FindTrades are the entry points: they move the call onto the UI thread, then either fetch
' through the servlet or, through AutoRefresh, build the grid text. That text comes from the local
' screen database (ZALRORO modes) or from a single pushed trade record mapped column by column.
' Pushed records must pass checkForFilter before they are added. A full reload replaces the grid
' and recomputes the cached column indexes. The header-to-field map, the refreshing flags and the
' filter parameters are form state shared by these methods.
Imports System.Threading
Imports RecordSplitter
Imports Constants
Imports Infrastructure

Partial Public Class frmListSLBTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Write Order For Edit Event 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event EditOrderEvent As EditOrderEventEventHandler

    ''' <summary>
    ''' Each write-only setter fills one search criterion and also makes that search field visible,
    ''' so a caller can preset and reveal it in one assignment.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    ''' <summary>
    ''' Runs when a column resize or move finishes (subscribed in AutoRefresh). In either ZALRORO
    ''' mode the whole list is reloaded with FindTrade(False), reusing the stored parameters instead
    ''' of the search control. Otherwise only the cached indexes are refreshed, because the column
    ''' order may have changed.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            FindTrade(False)
        Else
            InitializeColumnIndexes()
        End If
    End Sub

    ''' <summary>
    ''' Caches grid column positions by header text; must be rerun after every SetMessage or column
    ''' move, or later reads would use stale positions. The total value and total quantity indexes
    ''' change only when the key map has an entry; otherwise they keep their previous values.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        With Me.ctlInheritedList
            mintQtyIndex = CShort(.GetColumnIndex("Qty"))
            mintValueIndex = CShort(.GetColumnIndex("Value"))
            mintClientIdIndex = CShort(.GetColumnIndex("ClientId"))
            mintTraderNumberIndex = CShort(.GetColumnIndex("Trd No."))
            mintBuySellColumnIndex = CShort(.GetColumnIndex("Borrow/Lend"))
            mintMarketLotIndex = CShort(.GetColumnIndex("MarketLot"))
            mintInstrumentIndex = CShort(.GetColumnIndex("Inst Type"))
            mintTrIdIndx = CShort(.GetColumnIndex("TRID"))
            mintOrdNoColIndex = CShort(.GetColumnIndex("Ord. No"))
            ' The configured column for the total value is looked up through its FormColumnMap, so
            ' its header text comes from configuration rather than a fixed literal.
            If MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, "") IsNot Nothing Then
                mintTotalValueIndex = CShort(.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName))
            End If
            If MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, "") IsNot Nothing Then
                mintTotaQtyIndex = CShort(.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName))
            End If
            mintRemarksColumnIndex = CShort(ctlInheritedList.GetColumnIndex("Remarks"))
            mintIntradayDeliveryColumnIndex = CShort(ctlInheritedList.GetColumnIndex("Intra/Delv"))
            mintTokenColumnIndex = CShort(ctlInheritedList.GetColumnIndex("Token"))
        End With
    End Sub

    ''' <summary>
    ''' The back-office prefix is copied into the account field only when requested and when it is
    ''' non-blank after trimming; otherwise the user's account entry is left untouched.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix = True Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                Me.ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Optional-parameter wrapper so callers can omit arguments; everything is forwarded unchanged
    ''' to FindTrades.
    ''' </summary>
    Public Sub FindTrade(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", _
    Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        Me.FindTrades(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Does nothing until mblnLoadComplete is set. Called off the UI thread, it re-posts itself
    ''' with BeginInvoke, polls every 5 ms until done, and then calls EndInvoke, so the caller
    ''' blocks and exceptions raised on the UI thread reach it.
    ''' </summary>
    Public Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, _
                   ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordHelper)
        If mblnLoadComplete = True Then
            If Me.InvokeRequired Then
                Dim objFindTrades As New del_FindTrades(AddressOf FindTrades)
                Dim objResult As IAsyncResult = Me.BeginInvoke(objFindTrades, New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper})
                While (objResult.IsCompleted = False)
                    Thread.Sleep(5)
                End While
                Me.EndInvoke(objResult)
            Else
                Dim strAccount As String
                ' The prefix must be applied before the account is read, because
                ' FetchFromLocalDatabase decides the source using that account.
                SetPrefix(pblnSetPrefix)
                strAccount = ctlSearchControl.SelectedAccount
                ' If the local database is not used and no record was pushed, the data comes from
                ' the servlet. A pushed record, or the local-database case, goes through
                ' AutoRefresh instead.
                If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, strAccount) = False Then
                    If IsNothing(pobjRecordHelper) Then
                        ' A non-blank trade number marks this load as an auto refresh; an empty or
                        ' all-space one clears the flag.
                        If pstrTrdNum.Trim.Length > 0 Then
                            mblnisAutoRefresh = True
                        Else
                            mblnisAutoRefresh = False

                        End If
                        ' An order number forces the parameters to be read from the search
                        ' control, even when the caller asked not to read it.
                        If pblnGetValuesFromControl = True OrElse pstrTrdOrdNum.Length > 0 Then
                            SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                        End If

                        ' Set before the servlet call so that any AutoRefresh arriving meanwhile
                        ' does nothing, since AutoRefresh returns at once while this flag is True.
                        mblnManualRefreshing = True
                        GetDataByCallingServlet()

                    Else
                        AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                    End If
                Else
                    AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                End If
                ' Focus moves to the grid only for user-driven loads (no pushed record) and only
                ' if rows exist, so pushed trades do not steal focus.
                If IsNothing(pobjRecordHelper) Then
                    If ctlInheritedList.GetItemCount > 0 Then
                        ctlInheritedList.Focus()
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Skipped entirely while a servlet refresh is running. SyncLock Me serialises this method with
    ''' any other code locking the form. Any exception is logged and swallowed, so the grid keeps
    ''' its previous contents.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", _
    Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        Dim strRecord As String
        Dim strWhereClause As String
        If mblnManualRefreshing = False Then
            SyncLock Me
                Try
                    ' The map must exist before GetListViewRecordFromBroadcastMessage reads it.
                    Call PopulateTradeNameLocationMapColl()
                    If pblnGetValuesFromControl = True Then
                        ' Empty strings mean only the search control's values are used as
                        ' parameters.
                        SetValueParametersFromControl("", "", "", "", "")
                    End If
                    If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
                        ' The screen object is created once and reused. Removing the handler
                        ' before adding it keeps exactly one resize subscription.
                        If (mobjTradeScreen Is Nothing) Then
                            mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, ScreenConstants.SCREEN_LIST_TRADES, gobjSQLScreensConn, gobjUserScreenFieldsConn)
                            AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                            RemoveHandler Me.ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            AddHandler Me.ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                            mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                        End If

                        strWhereClause = GetWhereClauseForZALRORO(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                        mobjTradeScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                        strRecord = mobjTradeScreen.FullData
                    Else
                        ' Outside the ZALRORO modes the record is built from the pushed trade
                        ' alone, as a one-row message.
                        strRecord = GetListViewRecordFromBroadcastMessage(pobjRecordHelper)
                    End If
                    ' A Nothing result leaves the grid unchanged.
                    If strRecord Is Nothing Then
                        Exit Sub
                    End If
                    ' Replace is case-sensitive and matches substrings anywhere in the message,
                    ' header included; for example "Buy" becomes "Borrow" and "Sell" becomes
                    ' "Lend".
                    strRecord = strRecord.Replace("Buy", "Borrow") 'BUY
                    strRecord = strRecord.Replace("Sell", "Lend") 'SELL
                    ' Pushed records failing the filter are dropped. Modification and
                    ' intraday-to-delivery messages with no order number reload the whole grid;
                    ' with an order number they add a row without the helper. Other message types
                    ' add a row with the helper.
                    If Not IsNothing(pobjRecordHelper) Then
                        If (checkForFilter(pobjRecordHelper) = True) Then
                            If (pobjRecordHelper.getField(0, 1) = StockConstants.TRADE_MODIFICATION_CONFIRMATION) OrElse (pobjRecordHelper.getField(0, 1) = StockConstants.TRADE_INTRADAY_TO_DELIVERY) Then
                                If pstrTrdOrdNum.Length > 0 Then
                                    addTrdEntry(strRecord, Nothing)
                                Else
                                    ClearStatusStrip()
                                    Me.ctlInheritedList.SetMessage(strRecord)
                                    InitializeColumnIndexes()
                                    GetLablelNSetFocus(Nothing)
                                End If
                            Else
                                addTrdEntry(strRecord, pobjRecordHelper)
                            End If
                        End If
                    Else
                        ' No pushed record means a full reload, so the indexes are recomputed
                        ' after the new columns are set.
                        ClearStatusStrip()
                        Me.ctlInheritedList.SetMessage(strRecord)
                        InitializeColumnIndexes()
                        GetLablelNSetFocus(Nothing)
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in frmListSLBTrades.FindTrades : " + ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Builds "0||1|&lt;column count&gt;~&lt;header string&gt;~" followed by one field per grid
    ''' column, joined by "|". For example, three columns with values a, b and c give
    ''' "0||1|3~&lt;header&gt;~a|b|c". A header missing from the map returns Nothing from the
    ''' Hashtable, and CInt turns that into 0, so field 0 is read.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByRef pobjRecordHelper As RecordHelper) As String
        Dim lngNumCols As Integer
        Dim lngLoop As Integer
        Dim lngLocation As Integer
        Dim strDataString As New System.Text.StringBuilder
        Dim strHeaderString As String = Me.ctlInheritedList.GetHeaderString
        Dim sarrColumnHeaders() As String = Me.ctlInheritedList.GetColumnHeaders

        If sarrColumnHeaders Is Nothing OrElse sarrColumnHeaders Is Nothing Then Exit Function
        lngNumCols = sarrColumnHeaders.Length

        strDataString.Append("0||1|")
        strDataString.Append(lngNumCols)
        strDataString.Append("~")
        strDataString.Append(strHeaderString)
        strDataString.Append("~")
        For lngLoop = 0 To sarrColumnHeaders.Length - 1
            lngLocation = CInt(mobjTradeNameLocationMap(sarrColumnHeaders(lngLoop).Trim.ToUpper))
            ' A location of -1 gives an empty cell, but the separator is still added, so the
            ' column count stays right.
            If lngLocation = -1 Then
                strDataString.Append("")
            ElseIf lngLocation = 4 AndAlso (sarrColumnHeaders(lngLoop).Trim.ToUpper <> "SEGMENT") Then
                Try
                    strDataString.Append(gobjUtilityEMS.GetMarketString(New RecordHelper(pobjRecordHelper.GetActualData()).getField(0, lngLocation)))
                Catch ex As Exception

                End Try
            ElseIf sarrColumnHeaders(lngLoop).Trim.ToUpper = "Unique Identifier".ToUpper Then
                ' The identifier joins trade number, token, exchange id, segment and the BORROW/LEND
                ' map field with "^".
                strDataString.Append(pobjRecordHelper.getField(0, 8))
                strDataString.Append("^")
                strDataString.Append(pobjRecordHelper.getField(0, 5))
                strDataString.Append("^")
                strDataString.Append(gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3)))
                strDataString.Append("^")
                strDataString.Append(New RecordHelper(pobjRecordHelper.GetActualData()).getField(0, 4))
                strDataString.Append("^")
                ' The BORROW/LEND map entry is 41, so this part is field 41 of the actual data.
                strDataString.Append(New RecordHelper(pobjRecordHelper.GetActualData()).getField(0, CInt(mobjTradeNameLocationMap("BORROW/LEND"))))
            Else
                strDataString.Append(pobjRecordHelper.getField(0, lngLocation))
            End If
            strDataString.Append("|")
        Next
        ' Drops the trailing "|" left by the last column; with no columns there is none to drop.
        If lngNumCols > 0 Then
            strDataString.Remove(strDataString.Length - 1, 1)
        End If
        Return strDataString.ToString
    End Function

    ''' <summary>
    ''' Callback for ReturnZALROROData. A non-blank message clears the fetching flag, unsubscribes
    ''' so the same instance calls back no further, and refreshes the form. The cursor is reset even
    ''' for an empty message.
    ''' </summary>
    Private Sub GetDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As System.Threading.Thread)

        If Not pstrListMessage Is Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnFetching = False
            RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetDataFromZALRORO
            RefreshForm(pstrListMessage)
        End If
        Me.Cursor = Cursors.Default
        Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the pushed trade matches every active filter. A Nothing or empty filter is
    ''' always skipped; filters 0, 5 and 6 are also skipped when set to "ALL". At least seven filter
    ''' entries are indexed, and any exception yields False.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim blnResult As Boolean = True
        Dim strSegment As String = ""
        Dim strExchange As String = ""
        Dim strMarket As String = ""
        Dim strTransactionType As String = ""
        Dim strSegmentId As String
        Try
            strExchange = pobjRecordHelper.getField(0, 3).Trim.ToUpper
            strSegment = gobjUtilityEMS.GetExchangeId(strExchange)
            strTransactionType = pobjRecordHelper.getField(0, 5).Trim

            ' Filter 0 is compared with the exchange in field 3.
            If Not (mstrFilterParam(0) Is Nothing OrElse mstrFilterParam(0).Length <= 0 OrElse UCase(mstrFilterParam(0)) = "ALL" OrElse
                strExchange = mstrFilterParam(0).Trim.ToUpper) Then
                blnResult = False
            End If

            ' For OWN, BROKER or PRO client ids (field 32), filter 1 is compared with field 17;
            ' for any other client id it is compared with field 32 itself.
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse
                pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                If Not (mstrFilterParam(1) Is Nothing OrElse mstrFilterParam(1).Trim.Length <= 0 OrElse pobjRecordHelper.getField(0, 17).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper) Then
                    blnResult = False
                End If
            Else
                If Not (mstrFilterParam(1) Is Nothing OrElse mstrFilterParam(1).Trim.Length <= 0 OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper) Then
                    blnResult = False
                End If
            End If

            ' Filter 2 is a case-sensitive substring match on field 36, so "INF" matches "INFY".
            If Not (mstrFilterParam(2) Is Nothing OrElse mstrFilterParam(2).Length <= 0 OrElse pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) <> -1) Then
                blnResult = False
            End If

            If Not (mstrFilterParam(3) Is Nothing OrElse mstrFilterParam(3).Length <= 0 OrElse pobjRecordHelper.getField(0, 38).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper) Then
                blnResult = False
            End If
            strSegmentId = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            strMarket = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(strSegmentId, pobjRecordHelper.getField(0, 35).Trim)
            ' The market is derived from the segment id and instrument type (field 35) and
            ' compared as a market string with filter 6.
            If Not (mstrFilterParam(6) Is Nothing OrElse mstrFilterParam(6).Trim.Length <= 0 OrElse UCase(mstrFilterParam(6)) = "ALL" OrElse
                gobjUtilityEMS.GetMarketString(strMarket).Trim.ToUpper = mstrFilterParam(6).Trim.ToUpper) Then
                blnResult = False
            End If

            If Not (mstrFilterParam(5) Is Nothing OrElse mstrFilterParam(5).Trim.Length <= 0 OrElse UCase(mstrFilterParam(5)) = "ALL" OrElse
                    pobjRecordHelper.getField(0, 4).Trim.ToUpper = mstrFilterParam(5).Trim.ToUpper) Then
                blnResult = False
            End If

            ' Filter 4 applies only when field 39 is numeric and above 0. The comparison is then
            ' textual, so "250" matches "250" but not "250.00"; a value of "0" skips the check.
            If Not (mstrFilterParam(4) Is Nothing OrElse mstrFilterParam(4).Trim.Length <= 0) Then
                If pobjRecordHelper.getField(0, 39).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso pobjRecordHelper.getField(0, 39) > 0 Then
                    If pobjRecordHelper.getField(0, 39).Trim.ToUpper <> (mstrFilterParam(4).Trim.ToUpper) Then
                        blnResult = False
                    End If
                End If
            End If

            ' A failed match can still be accepted if the scrip is present in MBP for this
            ' segment, market and transaction type.
            If blnResult = False Then
                blnResult = CheckIfScripPresentInMBP(strSegment, strMarket, strTransactionType)
            End If

        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Builds the map from column names to field positions in a trade record
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateTradeNameLocationMapColl()

        ' Built once and reused. Keys are upper-case to match the Trim.ToUpper lookups, and -1
        ' means the column has no field and shows blank. Some positions are shared: TRID and
        ' Internal Ref. No. both read 2, and Segment and Market both read 4. Hashtable.Add throws
        ' on a duplicate key, so every key here must stay distinct.
        If (mobjTradeNameLocationMap Is Nothing) Then
            mobjTradeNameLocationMap = New Hashtable

            mobjTradeNameLocationMap.Add("TRID".ToUpper(), 2)
            mobjTradeNameLocationMap.Add("N Token".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper(), 5)
            mobjTradeNameLocationMap.Add("Inst Type".ToUpper(), 35)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper(), 36)
            mobjTradeNameLocationMap.Add("Series".ToUpper(), 37)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper(), 39)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper(), 40)
            mobjTradeNameLocationMap.Add("Exch".ToUpper(), 3)
            mobjTradeNameLocationMap.Add("Segment".ToUpper(), 4)
            mobjTradeNameLocationMap.Add("LogTime".ToUpper(), 46)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper(), 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper(), 32)
            mobjTradeNameLocationMap.Add("Borrow/Lend".ToUpper(), 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper(), 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper(), 10)
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Trader".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper(), 45)
            mobjTradeNameLocationMap.Add("Intra/CNC".ToUpper(), 42)
            mobjTradeNameLocationMap.Add("Market".ToUpper(), 4)
            mobjTradeNameLocationMap.Add("Value".ToUpper(), 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper(), 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper(), 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper(), 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper(), -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper(), 44)
            mobjTradeNameLocationMap.Add("UserRemarks".ToUpper(), -1)
        End If
    End Sub

End Class
