Imports GUI
Imports Infrastructure
Imports Infrastructure.Interfaces
Imports ListDatabase
Imports System.Text
Imports SearchControl.SearchControl
Partial Public Class frmListTrades
    Inherits cmpForm
    Implements IBaseForm

#Region " Global variables "

    ''This Array Will have the Parameters Values to filter On

    ''' <summary>
    ''' Created on first use in AutoRefresh, only when a local database mode is on.
    ''' </summary>
    Dim mobjTradeScreen As LocalDb.ScreenSQL
    ''Flag to decide whether the comlete data is loaded or not which is required because the
    ''Broadcast arrives in the TChartMainW event even bfre the form is loaded
    Private mblnLoadComplete As Boolean
    ''Flag to decide if the form is being opened from the broadcast of Task Bar. If it is false the 
    ''assumption is that the form is being opened from the manu. If true the flow is from broadcast
    ''We are keeping the List of Column Headers and their Locations in a Hasfix column which will be used
    '' in handling the results
    Dim mobjTradeNameLocationMap As System.Collections.Hashtable


    ''Flag to decide that a List is currently being retieved from the Db. This will prevent the
    '' Retrieval Thread from being fired continuously if the update request is fired continuously
    Dim mblnFetching As Boolean

    ''----To filter the displayed data based on the filter parameters which are passed.
    ''Added for refreshing when the refresh button is clicked
    Dim mblnManualRefreshing As Boolean

    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    ''----Filter prev values for handling trade engine broadcast--Start
    ''----Filter prev values for handling trade engine broadcast--End

#End Region
    ''' <summary>
    ''' Column positions in the list, refreshed by InitializeColumnIndexes whenever the list's
    ''' columns may have changed.
    ''' </summary>
    Dim mintExchIndex As Short
    Dim mintMarketIndex As Short
    Dim mintSegmentIndex As Short
    Dim mintQtyIndex As Short
    Dim mintValueIndex As Short
    Dim mintClientIdIndex As Short
    Dim mintAdminIdIndex As Short
    Dim mintSymbolIndex As Short
    Dim mintExpiryDtIndex As Short
    Dim mintStrikePriceIndex As Short
    Dim mintTraderNumberIndex As Short
    Dim mintBuySellColumnIndex As Short
    Dim mintMarketLotIndex As Short
    Dim mintInstrumentIndex As Short
    Dim mintTrIdIndx As Short
    Dim mintOrdNoColIndex As Short
    Dim mintTotalValueIndex As Short
    Dim mintTotaQtyIndex As Short
    Dim mintRemarksColumnIndex As Short
    Dim mintIntradayDeliveryColumnIndex As Short
    Dim mintuniqueidentifier As Short
    Dim mintOptiontypeColIndex As Short
    Dim mintTimeIndex As Short
    Dim mintLogTimeIndex As Short


    Public Property IsOwnFiltered() As Boolean
        Get
            Return bIsOwnFiltered
        End Get
        Set(ByVal value As Boolean)
            bIsOwnFiltered = value
        End Set
    End Property

    ''----Filter prev values for handling trade engine broadcast--Start
    ''This property is added to get the prefiltered selected value from the form 
    ''Added on 02/11/2011
    Public Property PrevFilter() As Long
        Get
            Return Me.mlnPrevFilter
        End Get
        Set(ByVal value As Long)
            Me.mlnPrevFilter = value
        End Set
    End Property
    ''----Filter prev values for handling trade engine broadcast--End

    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            ' Setting a value also makes its field visible in the search control.
            ctlSearchControl.SelectedSymbol = value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    Public ReadOnly Property GetSymbol() As String
        Get
            Return ctlSearchControl.SelectedSymbol
        End Get
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedSeries = value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedInstrumentName = value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    Public ReadOnly Property GetInstrumentName() As String
        Get
            Return ctlSearchControl.SelectedInstrumentName
        End Get
    End Property

    Public WriteOnly Property SetExchange() As String
        Set(ByVal value As String)
            ' The exchange id is derived from the name and set together with it, so both stay
            ' consistent.
            ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(value)
            ctlSearchControl.selectedExchange = value
            ctlSearchControl.ShowExchange = True
        End Set
    End Property

    Public ReadOnly Property GetExchange() As String
        Get
            Return ctlSearchControl.selectedExchange
        End Get
    End Property

    Public WriteOnly Property SetExpiry() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedDisplayExpiryDate = value
        End Set
    End Property

    Public ReadOnly Property GetExpiry() As String
        Get
            Return ctlSearchControl.SelectedDisplayExpiryDate
        End Get
    End Property

    ''----------If ZALRORO have data less the columns width then the  KeyEvent that can perform in columns size change event in InheritedVirtualListView then they does't receive that event------START
    Private Sub onColoPositonsChanged()
        ' With a local database the list is rebuilt from it without re-reading the search control.
        ' Otherwise only the cached column indexes are refreshed.
        If (gblnZALROROSelf = True OrElse gblnZALROROAll) Then
            FindTrade(False)
        Else
            InitializeColumnIndexes()
        End If
    End Sub
    ''----------If ZALRORO have data less the columns width then the  KeyEvent that can perform in columns size change event in InheritedVirtualListView then they does't receive that event------END

#Region "Find Trade"
    Private Sub InitializeColumnIndexes()
        With ctlInheritedList
            mintExchIndex = .GetColumnIndex("Exch")
            mintMarketIndex = .GetColumnIndex("Market")
            mintSegmentIndex = .GetColumnIndex("Segment")
            mintQtyIndex = .GetColumnIndex("Qty")
            mintValueIndex = .GetColumnIndex("Value")
            mintClientIdIndex = .GetColumnIndex("ClientId")
            mintAdminIdIndex = .GetColumnIndex("User/Admin")
            mintSymbolIndex = .GetColumnIndex("Symbol")
            mintExpiryDtIndex = .GetColumnIndex("Expiry Dt")
            mintStrikePriceIndex = .GetColumnIndex("Strike Price")
            mintTraderNumberIndex = .GetColumnIndex("Trd No.")
            mintBuySellColumnIndex = .GetColumnIndex("Buy/Sell")
            mintMarketLotIndex = .GetColumnIndex("MarketLot")
            mintInstrumentIndex = .GetColumnIndex("Inst Type")
            mintTrIdIndx = .GetColumnIndex("TRID")
            mintOrdNoColIndex = .GetColumnIndex("Ord. No")
            ' These two column captions come from the key map settings rather than fixed names.
            mintTotalValueIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
            mintTotaQtyIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
            mintRemarksColumnIndex = ctlInheritedList.GetColumnIndex("Remarks")
            mintIntradayDeliveryColumnIndex = ctlInheritedList.GetColumnIndex("Intra/CNC")
            mintuniqueidentifier = ctlInheritedList.GetColumnIndex("Unique Identifier")
            mintOptiontypeColIndex = .GetColumnIndex("Option Type")
            mintTimeIndex = .GetColumnIndex("Time")
            mintLogTimeIndex = .GetColumnIndex("LogTime")
        End With

    End Sub

    ''Here The SetPrefix property of SearchControl will be set to true in which case the Backoffice Id will be set to the 
    '' selectedAccount of the SearchControl.
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix = True Then
            ' A blank account prefix leaves the selected account unchanged.
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If

    End Sub

    Public Sub FindTrade(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True _
            , Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", _
            Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", _
            Optional ByVal pstrTrdOrdNum As String = "", _
            Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        FindTrades(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)

    End Sub

    Public Sub FindTrades(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, _
        ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, _
        ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, _
                        ByRef pobjRecordHelper As RecordSplitter.RecordHelper)

        ' Calls that arrive before loading completes, such as early broadcasts, are ignored and
        ' not queued.
        If (mblnLoadComplete) Then

            ' Re-posts the call to the UI thread with BeginInvoke. The caller returns at once and
            ' never sees changes made to the ByRef record helper.
            If Me.InvokeRequired = True Then
                Dim d As New del_FindTrades(AddressOf FindTrades)
                Me.BeginInvoke(d, New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper})
                Exit Sub
            End If

            ''If the where Clause is Nothing then, the user had
            ''cleared the Fields before invoking Find. In which case we set the Where
            ''Clause to empty. Hence getting the whole data
            SetPrefix(pblnSetPrefix)

            ' Read after SetPrefix so the account prefix, when applied, is part of the request.
            Dim lstrPerformAccount As String = ctlSearchControl.SelectedAccount

            ' When this returns True, the list is built through AutoRefresh instead of the server.
            If Not FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrPerformAccount) Then
                If pobjRecordHelper Is Nothing Then
                    ''When the values Is coming from Alert
                    If pstrTrdNum.Trim.Length > 0 Then
                        ' A non-empty trade number marks the call as an alert-driven refresh.
                        mblnisAutoRefresh = True
                    Else
                        mblnisAutoRefresh = False
                    End If

                    ' A trade order number forces the parameters to be re-read even when
                    ' pblnGetValuesFromControl is False.
                    If pblnGetValuesFromControl = True OrElse pstrTrdOrdNum.Length > 0 Then
                        SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    End If
                    ''To Set the flag as true in case of Refresh as well as after closing then reopeninng the screen.
                    mblnManualRefreshing = True

                    If gblnBooksOverTCP Then
                        ' Falls back to the servlet whenever the TCP query returns False.
                        If Not QueryServerOverTCP(GetRequestBookFilterParameters()) Then
                            GetDataByCallingServlet()
                        End If
                    Else
                        GetDataByCallingServlet()
                    End If
                Else
                    ' A record helper means a single broadcast trade, which is merged by
                    ' AutoRefresh instead of triggering a full fetch.
                    AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                End If
            Else
                AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
            End If

            ' Focus moves to the list only after a user-triggered find that returned rows, and
            ' only when the search panel is not opened by default.
            If gblnDefaultOpenSearchPanelInBooks = False Then
                If pobjRecordHelper Is Nothing Then
                    If Me.ctlInheritedList.GetItemCount > 0 Then
                        Me.ctlInheritedList.Focus()
                    End If
                End If
            End If
        End If


    End Sub
    ''Code Added To Get Required Values For Request Parameters From Selected From Memory Trades
    Private Function GetRequestBookFilterParameters() As modMDI.RequestBookFilterParameters
        ' mstrValueParameters must already hold at least 21 entries, filled by
        ' SetValueParametersFromControl, otherwise this throws. Slot 7 is not sent.
        Dim p As New modMDI.RequestBookFilterParameters
        p.RequestScreenID = Constants.ScreenConstants.SCREEN_LIST_TRADES
        p.Exchange = mstrValueParameters(0)
        p.Segment = mstrValueParameters(1)
        p.Symbol = mstrValueParameters(2)
        p.Market = mstrValueParameters(3)
        p.Series = mstrValueParameters(4)
        p.InstrumentType = mstrValueParameters(5)
        p.OptionType = mstrValueParameters(6)
        p.SelectedBackOfficeID = mstrValueParameters(8)
        p.AdminUsID = gobjUtilityLoginDetails.UserId
        p.IntraDay = mstrValueParameters(9)
        p.BuySellIndicator = mstrValueParameters(10)
        p.Group = mstrValueParameters(11)
        p.BookType = mstrValueParameters(12)
        p.Aggregate = mstrValueParameters(13)
        p.Token = mstrValueParameters(14)
        p.ExpiryDate = mstrValueParameters(15)
        p.OrderNumber = mstrValueParameters(16)
        p.StrikePrice = mstrValueParameters(20)
        p.TRNumber = mstrValueParameters(17)
        p.StartTime = mstrValueParameters(18)
        p.EndTime = mstrValueParameters(19)
        p.CompressionMode = SocketCompressionType
        Return p

    End Function

    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, _
     Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", _
         Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", _
         Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ' While this flag is True every call returns here, including the local database path from
        ' FindTrades and all trade broadcasts. It is set on each server or servlet fetch and stays
        ' set until cleared.
        If mblnManualRefreshing = True Then Exit Sub
        ' Serializes refreshes so that a broadcast and a local database refresh cannot rebuild the
        ' list at the same time.
        SyncLock Me
            Try

                ' The map must exist before the record is built and before it is handed to the
                ' screen object below.
                PopulateTradeNameLocationMapColl()
                If pblnGetValuesFromControl = True Then
                    SetValueParametersFromControl()
                End If

                Dim lstrListTradeMessage As String
                If gblnZALROROAll = True OrElse gblnZALROROSelf = True Then
                    If (mobjTradeScreen Is Nothing) Then
                        mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, Constants.ScreenConstants.SCREEN_LIST_TRADES, gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjTradeScreen.GetDatabaseConnection, New LocalDb.ScreenSQL.GetDatabaseConnectionEventHandler(AddressOf GetTradesDbConnection)
                        ' Removing the handler before adding it keeps a single subscription, so
                        ' column moves do not trigger repeated refreshes.
                        RemoveHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                        mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                    End If
                    Dim lstrWhereClause As String = GetWhereClauseForZALRORO(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    mobjTradeScreen.ProcessHeaderData(lstrWhereClause, pobjRecordHelper)
                    lstrListTradeMessage = mobjTradeScreen.FullData
                Else
                    lstrListTradeMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper)
                End If
                ' With nothing to show (a book not listed yet has no columns), the book lists the
                ' server's trades, this one with them, as the Activity Log does for an empty list.
                If (lstrListTradeMessage Is Nothing) Then
                    Logger.WriteLog("FrmListTrade:AutoRefresh :If lstrListMessage Is Nothing ")
                    FindTrades(True, pblnSetPrefix, "", "", "", "", "", Nothing)
                    Exit Sub
                End If
                ''----Used pobjRecordHelper(not nothig) to decide whether to populate the code( pobjRecordHelper =nothing--Start
                If pobjRecordHelper IsNot Nothing Then
                    ' Broadcast trades that fail the current filter are only logged and never
                    ' reach the list. checkForFilter also returns False on any exception, so a
                    ' malformed record is dropped the same way.
                    If checkForFilter(pobjRecordHelper) Then
                        ' Trade modification confirmations and intraday-to-delivery conversions go
                        ' to addTrdEntry together with the record. Other broadcasts either add one
                        ' entry, when a trade order number was given, or replace the whole list.
                        If CStr(pobjRecordHelper.getField(0, 1)) <> Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION AndAlso pobjRecordHelper.getField(0, 1) <> Constants.StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                            If pstrTrdOrdNum.Length > 0 Then
                                addTrdEntry(lstrListTradeMessage)
                            Else
                                ClearStatusStrip()
                                ''----Issue of  Android Modifiction .
                                ctlInheritedList.SetMessage(lstrListTradeMessage)
                                ' The list's columns come from the message just set, so the cached
                                ' indexes are read again after every SetMessage.
                                InitializeColumnIndexes() 'Unable to scroll cross the grid shown in the below screen after uninstalling and reinstalling
                                GetLablelNSetFocus()
                            End If
                        Else
                            Logger.WriteLog("TradeBook : AutoRefresh b4 addTrdEntry." & lstrListTradeMessage)
                            addTrdEntry(lstrListTradeMessage, pobjRecordHelper)
                        End If
                        ' The Try keeps the logging from aborting the refresh when mstrFilterParam
                        ' has fewer than five entries.
                        Try
                            Logger.WriteLog("By match filter in TRade book for .")
                            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
                            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
                            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
                            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
                            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
                        Catch ex As Exception
                            Logger.WriteLog("By match filter in TRade book for ." & ex.Message)
                        End Try
                    Else
                        ' Here mstrFilterParam may be Nothing or too short, because the exception
                        ' that made checkForFilter fail also lands in this branch. That is why the
                        ' logging is wrapped.
                        Try
                            Logger.WriteLog("By mismatch filter in TRade book for .")
                            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
                            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
                            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
                            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
                            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
                        Catch ex As Exception
                            Logger.WriteLog("By mismatch filter in TRade book for ." & ex.Message)
                        End Try

                        ''----Filter prev values for handling trade engine broadcast--End
                    End If
                    ''----Used pobjRecordHelper(not nothig) to decide whether to populate the code( pobjRecordHelper =nothing---End 
                Else
                    ''-----------In twin environment the green blink is happen at one instance

                    ' The whole book ends in its totals row, which RefreshForm leaves out, as it does
                    ' the server's.
                    RefreshForm(lstrListTradeMessage)
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in frmListTrades.AutoRefresh : " & ex.Message)
            End Try
        End SyncLock
    End Sub


    ''' <summary>
    ''' A trade stream line's price (field 10) in rupees: the line carries it in paise, 1/10000 for
    ''' currencies and for commodities of exchanges 1 and 2 (fields 4 and 3), as the trade ticker reads it.
    ''' </summary>
    Friend Shared Function TradeLinePrice(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Double
        Dim lstrMarket As String = pobjRecordHelper.getField(0, 4), lstrExchange As String = pobjRecordHelper.getField(0, 3)
        Dim lblnFourDecimals As Boolean = lstrMarket = CStr(Constants.General.MKT_CURRENCY_VALUE) OrElse (lstrMarket = CStr(Constants.General.MKT_COMMODITIES_VALUE) AndAlso (lstrExchange = CStr(Constants.General.EX_ZALVITRO_VALUE) OrElse lstrExchange = CStr(Constants.General.EX_NSE_VALUE)))
        Return Val(pobjRecordHelper.getField(0, 10)) / If(lblnFourDecimals, 10000, 100)
    End Function

    ''This function is Used to get the Records from the BroadcastMessage.
    Private Function GetListViewRecordFromBroadcastMessage(ByRef pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lstrListBookRecord As New System.Text.StringBuilder
        Dim lintListBookColCnt As Integer
        Dim lstrHeaderString As String = ctlInheritedList.GetHeaderString
        Dim lstrHeaderList() As String = ctlInheritedList.GetColumnHeaders
        If ((lstrHeaderList Is Nothing) = True) OrElse ((lstrHeaderList Is Nothing) = True) Then
            Return Nothing
        End If

        lintListBookColCnt = lstrHeaderList.Length
        ' Builds a one-row list message: "0||1|", the column count, "~", the header string, "~",
        ' then one field per column joined by "|". For 3 columns this gives
        ' "0||1|3~<headers>~a|b|c".
        lstrListBookRecord.Append("0||1|")
        lstrListBookRecord.Append(lintListBookColCnt)
        lstrListBookRecord.Append("~")
        lstrListBookRecord.Append(lstrHeaderString)
        lstrListBookRecord.Append("~")

        For lintCount As Integer = 0 To lstrHeaderList.Length - 1
            ' The map keys are upper-case captions, so the header is trimmed and upper-cased
            ' before lookup. A value of -1 marks a column that has no field in the broadcast
            ' record.
            Dim lintLoc As Integer = mobjTradeNameLocationMap.Item(lstrHeaderList(lintCount).Trim.ToUpper)
            If (lintLoc = -1) Then
                lstrListBookRecord.Append("")
            Else
                ' Market and Segment share field 4. Only the Market column converts the raw value
                ' with GetMarketString, and a failed conversion leaves the cell empty.
                If (lintLoc = 4 AndAlso lstrHeaderList(lintCount).Trim.ToUpper <> "SEGMENT") Then
                    Try
                        lstrListBookRecord.Append(gobjUtilityEMS.GetMarketString(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData).getField(0, lintLoc)))
                    Catch ex As Exception

                    End Try
                Else
                    ' The Unique Identifier column is built from fields 8, 5, 4 and the Buy/Sell
                    ' field, plus the exchange id of field 3, joined with "^".
                    If lstrHeaderList(lintCount).Trim.ToUpper = "Unique Identifier".ToUpper Then
                        lstrListBookRecord.Append(pobjRecordHelper.getField(0, 8))
                        lstrListBookRecord.Append("^")
                        lstrListBookRecord.Append(pobjRecordHelper.getField(0, 5))
                        lstrListBookRecord.Append("^")
                        lstrListBookRecord.Append(gobjUtilityEMS.GetExchangeId(pobjRecordHelper.getField(0, 3)))
                        lstrListBookRecord.Append("^")
                        lstrListBookRecord.Append(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData).getField(0, 4))
                        lstrListBookRecord.Append("^")
                        lstrListBookRecord.Append(New RecordSplitter.RecordHelper(pobjRecordHelper.GetActualData).getField(0, mobjTradeNameLocationMap.Item("BUY/SELL")))
                    ElseIf lintLoc = 3 Then
                        ' The trade stream carries the exchange's id, the side's value (1 buy) and the
                        ' price in paise (1/10000 for currencies, and commodities of exchanges 1 and 2),
                        ' as the trade ticker reads them; the book lists names and rupees, as the
                        ' server's list does.
                        lstrListBookRecord.Append(gobjUtilityEMS.GetExchangeString(pobjRecordHelper.getField(0, 3)))
                    ElseIf lintLoc = 41 Then
                        lstrListBookRecord.Append(If(pobjRecordHelper.getField(0, 41) = CStr(Constants.General.BUY_VALUE), "BUY", "SELL"))
                    ElseIf lintLoc = 10 Then
                        lstrListBookRecord.Append(TradeLinePrice(pobjRecordHelper))
                    Else
                        lstrListBookRecord.Append(pobjRecordHelper.getField(0, lintLoc))
                    End If

                End If

            End If
            ' The separator is added even for blank cells so each value stays in line with its
            ' header. The extra trailing "|" is removed below.
            lstrListBookRecord.Append("|")
        Next
        If (lintListBookColCnt > 0) Then
            lstrListBookRecord.Remove(lstrListBookRecord.Length - 1, 1)
        End If
        Return lstrListBookRecord.ToString

    End Function

    Private Sub GetDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As System.Threading.Thread)
        ' A Nothing or blank message leaves the fetching flag set and the handler attached, so a
        ' later callback can still deliver data.
        If (pstrListMessage Is Nothing = False) AndAlso (pstrListMessage.Trim.Length > 0) Then
            ' Clearing the flag allows the next retrieval thread to start.
            mblnFetching = False
            ' Unsubscribing stops this instance from delivering data again.
            RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetDataFromZALRORO
            RefreshForm(pstrListMessage)
        End If

        ' The cursor is reset whether or not data arrived.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Try
        Catch ex As Exception

        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Each check can only clear the result, so a record must pass every active filter. A filter
    ''' slot that is Nothing, empty or "ALL" is not applied. Slots are 0 exchange, 1 account, 2
    ''' field-36 text, 3 field 38, 4 strike, 5 symbol prefix and 6 market.
    ''' </summary>
    Private Function checkForFilter(ByRef pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim lblnIsselected As Boolean = True

        Dim lstrExchange As String = ""
        Dim lstrexch As String = ""
        Dim lstrMarket As String = ""
        Dim lstrMarketID As String = ""

        Try
            lstrexch = pobjRecordHelper.getField(0, 3).Trim.ToUpper
            lstrExchange = gobjUtilityEMS.GetExchangeId(lstrexch)

            Dim lstrToken As String = pobjRecordHelper.getField(0, 5).Trim

            If (mstrFilterParam(0) IsNot Nothing) AndAlso (mstrFilterParam(0).Length > 0) AndAlso Not (UCase(mstrFilterParam(0)) = "ALL") AndAlso (lstrexch <> mstrFilterParam(0).Trim.ToUpper) Then
                lblnIsselected = False
            End If

            'check for ownbroker
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                'check for Broker ID
                If (mstrFilterParam(1) IsNot Nothing) AndAlso (mstrFilterParam(1).Trim.Length > 0) AndAlso (pobjRecordHelper.getField(0, 17).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper) Then
                    lblnIsselected = False
                End If
            Else
                'check for ClientID
                If (mstrFilterParam(1) IsNot Nothing) AndAlso (mstrFilterParam(1).Trim.Length > 0) AndAlso (pobjRecordHelper.getField(0, 32).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper) Then
                    lblnIsselected = False
                End If
            End If

            'check for Trader ID
            If (mstrFilterParam(2) IsNot Nothing) AndAlso (mstrFilterParam(2).Length > 0) AndAlso (pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) = -1) Then
                lblnIsselected = False
            End If

            'check for Instrument Type
            If (mstrFilterParam(3) IsNot Nothing) AndAlso (mstrFilterParam(3).Length > 0) AndAlso (pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper) Then
                lblnIsselected = False
            End If

            ' Records of the DGCX exchange skip the market check entirely.
            If (lstrExchange <> gobjUtilityEMS.GetExchangeId("DGCX")) Then
                Dim lstrSegmentId As String = gobjUtilityEMS.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
                lstrMarketID = gobjUtilityEMS.GetMarketIDBasedOnSegmentNInstrumentName(lstrSegmentId, pobjRecordHelper.getField(0, 35).Trim) 'market name

                'check for Market
                If (mstrFilterParam(6) IsNot Nothing) AndAlso (mstrFilterParam(6).Trim.Length > 0) AndAlso Not (UCase(mstrFilterParam(6)) = "ALL") AndAlso (gobjUtilityEMS.GetMarketString(lstrMarketID).Trim.ToUpper <> mstrFilterParam(6).Trim.ToUpper) Then
                    lblnIsselected = False
                End If

            End If

            'check for Symbol
            If (mstrFilterParam(5) IsNot Nothing) AndAlso (mstrFilterParam(5).Trim.Length > 0) AndAlso Not (UCase(mstrFilterParam(5)) = "ALL") AndAlso Not (pobjRecordHelper.getField(0, 4).Trim.ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper)) Then
                lblnIsselected = False
            End If

            'check for Strike Price
            If (mstrFilterParam(4) IsNot Nothing AndAlso (mstrFilterParam(4).Trim.Length > 0)) AndAlso IsNumeric(mstrFilterParam(4)) Then
                If (pobjRecordHelper.getField(0, 39).Trim.Length > 0) AndAlso IsNumeric(pobjRecordHelper.getField(0, 39)) AndAlso (pobjRecordHelper.getField(0, 39)) > 0 Then
                    If (CDec(pobjRecordHelper.getField(0, 39).Trim.ToUpper) <> CDec(mstrFilterParam(4).Trim.ToUpper)) Then lblnIsselected = False
                End If
            End If

            checkForFilter = lblnIsselected
        Catch ex As Exception
            ' Any failure while reading the record rejects it.
            checkForFilter = False
        End Try
    End Function

    ''' <summary>
    ''' Built once per form. Keys are upper-cased captions and values are field positions in a
    ''' broadcast record. Keys must stay unique because Hashtable.Add throws on duplicates, but
    ''' several captions may share one position, as TRID and Internal Ref. No. do.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()
        If mobjTradeNameLocationMap Is Nothing Then
            mobjTradeNameLocationMap = New Hashtable
            ''The Name which follows here are the Caption names given here
            mobjTradeNameLocationMap.Add("TRID".ToUpper, 2)
            mobjTradeNameLocationMap.Add("N Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper, 5)
            mobjTradeNameLocationMap.Add("Inst Type".ToUpper, 35)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
            mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper, 40)

            mobjTradeNameLocationMap.Add("Exch".ToUpper, 3)
            mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
            mobjTradeNameLocationMap.Add("LogTime".ToUpper, 46)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            ' This key and "USER/ADMIN" are already upper case and must stay so to match the
            ' ToUpper lookups.
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper, 47)

            mobjTradeNameLocationMap.Add("Trader".ToUpper, 48)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper, 45)
            mobjTradeNameLocationMap.Add("Intra/CNC".ToUpper, 42)
            mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
            mobjTradeNameLocationMap.Add("Market".ToUpper, 4)
            mobjTradeNameLocationMap.Add("CP Code".ToUpper, 34)

            'Comodity Related Locations
            mobjTradeNameLocationMap.Add("Total Wt.".ToUpper, 49)
            mobjTradeNameLocationMap.Add("Wt. Unit".ToUpper, 50)
            mobjTradeNameLocationMap.Add("Pending Wt.".ToUpper, 51)


            '' Debt Related Locations
            mobjTradeNameLocationMap.Add("SettlementType".ToUpper, 52)
            mobjTradeNameLocationMap.Add("RepoTenor".ToUpper, 53)
            mobjTradeNameLocationMap.Add("SecurityType".ToUpper, 54)
            mobjTradeNameLocationMap.Add("RepoType".ToUpper, 55)
            mobjTradeNameLocationMap.Add("Amt(in Lacs)".ToUpper, 56)
            mobjTradeNameLocationMap.Add("Repo Rate".ToUpper, 57)
            mobjTradeNameLocationMap.Add("UserRemarks".ToUpper, 58)

            '' Wich Broker Client
            mobjTradeNameLocationMap.Add("Client Name".ToUpper, 29)

        End If
    End Sub



End Class
