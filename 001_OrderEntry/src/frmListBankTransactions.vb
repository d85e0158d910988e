' Lists payment transactions for a search filter and keeps the list current as broadcast records
' arrive, with a trade list alongside it. Load fills the status filter, sizes the request arrays,
' docks the search panel and then calls ListPaymnts. ListPayments moves the call onto the UI
' thread if needed. It then either sends a request to the server (over TCP, or through the servlet
' as a fallback) or calls AutoRefresh. AutoRefresh holds a lock on the form and builds the order
' rows, either from a LocalDb.ScreenSQL query or from a broadcast record. It then passes trade
' rows to addTrdEntry, which keeps a running traded-value total in the status strip.
Imports System.Threading
Imports SocketConnection.Socket_Connection
Imports Infrastructure

Partial Public Class frmListBankTransactions
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Request parameter names and their matching values, sent together on each listing request;
    ''' SetValueParametersFromControl fills the values, and GetRequestBookFilterParameters reads
    ''' fixed slots of it.
    ''' </summary>
    Private mstrNameParameters() As String
    Private mstrValueParameters() As String

    Public Event ResendTransEvent As ResendTransEventEventHandler

    ''' <summary>
    ''' Created lazily in AutoRefresh, only when gblnZALROROAll or gblnZALROROSelf is set, and then
    ''' reused so the GetDatabaseConnection handler is attached only once.
    ''' </summary>
    Private mobjOrderScreen As LocalDb.ScreenSQL
    Private mobjTradeScreen As LocalDb.ScreenSQL

    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedVirtualListfast
    ''' <summary>
    ''' The five labels below are added to the status strip in this order by
    ''' IntializeComponent_Custom; addTrdEntry updates the trade count and the traded-value labels.
    ''' </summary>
    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl

    ''' <summary>
    ''' Resolves column positions by header text from the current order list; AutoRefresh calls it
    ''' after each full reload, so the indexes follow whatever columns that message carried. The
    ''' three totals columns take their names from the form's key map rather than from fixed text.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        With Me.ctlInheritedList
            mintInstrumentIndex = .GetColumnIndex("Inst Type")
            mintTotalValueIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
            mintTotaQtyIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
            mintTotalPenQtyColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)

            mintQtyColumnIndex = .GetColumnIndex("Qty")
            mintPendingQtyColumnIndex = .GetColumnIndex("Pending Qty")
            mintValueColumnIndex = .GetColumnIndex("Value")
            mintOrderIDIndex = .GetColumnIndex("OEID")
            mintTokenIndex = .GetColumnIndex("OEToken")
            mintExchangeIndex = .GetColumnIndex("Exch")
            mintMarketIndex = .GetColumnIndex("Market")
            mintSegmentIndex = .GetColumnIndex("Segment")
            mintBookTypeIndex = Me.ctlInheritedList.GetColumnIndex("Book")
            mintPriceIndex = .GetColumnIndex("Price")
            mintExOrderNoIndex = .GetColumnIndex("Ex. Order No")
            ' Unlike the other lookups, this passes the upper-cased name "TRG PRICE".
            mintTriggerPrgIndex = .GetColumnIndex("Trg Price".ToUpper)
        End With
    End Sub

    ''' <summary>
    ''' Besides selecting the symbol, the setter makes the symbol field visible in the search
    ''' control.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            Me.ctlSearchControl.SelectedSymbol = Value
            Me.ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            Me.ctlSearchControl.SelectedSeries = Value
            Me.ctlSearchControl.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            Me.ctlSearchControl.SelectedInstrumentName = Value
            Me.ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property
    Private mblnDockSearchPanelLeft As Boolean
    Public Property DockSearchPanelLeft() As Boolean
        Get
            Return mblnDockSearchPanelLeft
        End Get
        Set(ByVal Value As Boolean)
            mblnDockSearchPanelLeft = Value
        End Set
    End Property

    ''' <summary>
    ''' Set as the last step of Load; ListPayments does nothing while it is False, so requests that
    ''' arrive before the form has loaded are dropped.
    ''' </summary>
    Private mblnLoadComplete As Boolean

    ''' <summary>
    ''' Shared by every instance of the form. These maps take an upper-cased column header to that
    ''' field's position in a broadcast record, and a value of -1 marks a header with no field; they
    ''' are also given to the ScreenSQL objects as their NameLocationMap.
    ''' </summary>
    Private Shared mobjOrderNameLocationMap As Hashtable
    Private Shared mobjTradeNameLocationMap As Hashtable

    ''' <summary>
    ''' Cleared by GetDataFromZALRORO once non-blank data has arrived.
    ''' </summary>
    Private mblnFetching As Boolean
    ''' <summary>
    ''' Sized to nine slots in Load; AutoRefresh writes its first five to the log.
    ''' </summary>
    Private mstrFilterParam() As String

    Public Shared ReadOnly Property OrderLocationHash() As Hashtable
        Get
            Return mobjOrderNameLocationMap
        End Get
    End Property

    Public Shared ReadOnly Property TradeLocationHash() As Hashtable
        Get
            Return mobjTradeNameLocationMap
        End Get
    End Property

    ''' <summary>
    ''' Shows the status strip with its five labels and hides the user-type choice in the search
    ''' control.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        Me.sbarStatusStrip.Visible = True
        Me.sbarStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbpTradesTotal, Me.sbpQty, Me.sbpPendingQty, Me.sbpValue, Me.sbpTradedValue})

        Me.ctlSearchControl.ShowUserTypeSelection = False

    End Sub

    ''' <summary>
    ''' Sets up the status filter and the request names, docks the search panel beside the list,
    ''' then lists the payments.
    ''' </summary>
    Private Sub frmListBankTransactions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IntializeComponent_Custom()
        mStrBookType = {{"-1", "All"}}
        ' Column 0 holds the status code used in requests and comparisons, and column 1 holds the
        ' text shown; the combo index selects the row, so choosing "Success" (index 2) gives code
        ' "2".
        mStrStatus = {{"-1", "All"}, {"1", "Pending"}, {"2", "Success"}, {"3", "Failed"}}
        For lintRow As Integer = 0 To mStrStatus.GetUpperBound(0)
            cboStatus.Items.Add(mStrStatus(lintRow, 1))
        Next
        ' Defaults the filter to "All" (code -1).
        cboStatus.SelectedIndex = 0
        ' Two slots more than the values set: GetDataFromServer writes the login key and the thick
        ' client flag into the last two.
        ReDim mstrNameParameters(22), mstrValueParameters(22), mstrTradeValueParameters(20), mstrFilterParam(8)
        ' Starts empty and is keyed by string.
        mobjEarlyTrades = New Dictionary(Of String, RecordSplitter.RecordHelper)
        SetNameParameters()
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        Me.AcceptButton = cmdFind
        ShowDockableMsgPnl(Me, pnlSearch, "PaymentBook Search.", 3, pnlSearchResult, dockmanger)
        ' The flag must be set before the first listing; otherwise ListPayments would return at
        ' once and the form would open empty.
        mblnLoadComplete = True
        ListPaymnts(True, False)
    End Sub

    ''' <summary>
    ''' Column positions found by InitializeColumnIndexes after each full reload of the order list.
    ''' </summary>
    Dim mintQtyColumnIndex As Short
    Dim mintPendingQtyColumnIndex As Short
    Dim mintValueColumnIndex As Short
    Dim mintTotalValueIndex As Short
    Dim mintExchangeIndex As Short
    Dim mintMarketIndex As Short
    Dim mintSegmentIndex As Short
    Dim mintTokenIndex As Short
    Dim mintInstrumentIndex As Short
    Dim mintOrderIDIndex As Short
    Dim mintBookTypeIndex As Short
    Dim mintPriceIndex As Short
    Dim mintExOrderNoIndex As Short
    Dim mintTriggerPrgIndex As Short
    Dim mintTotaQtyIndex As Short
    Dim mintTotalPenQtyColIndx As Short

    Private mstrInternalRemarks As String


    Private mblnFocusOnOrdList As Boolean
    ''' <summary>
    ''' Shared across instances. It is reset from the summary record whenever the trade list is
    ''' reloaded whole, and otherwise grows by the value of each trade added one at a time.
    ''' </summary>
    Private Shared mdmlTotalTradeValue As Decimal

    ''' <summary>
    ''' Returning True marks Delete as handled, so the key never reaches a control unless the order
    ''' list is flagged as focused.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        'Delete Key Processinng using Graphical Interface
        If keyData = Keys.Delete And mblnFocusOnOrdList = False Then
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ListPaymnts(True, False)
    End Sub

    ''' <summary>
    ''' Replaces the selected account only when asked and when the back-office prefix is not blank
    ''' after trimming; the prefix is stored untrimmed.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)

        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                Me.ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If

    End Sub
    ''' <summary>
    ''' Takes optional arguments and forwards them; ListPayments has none, so its signature matches
    ''' del_ListPayments for BeginInvoke.
    ''' </summary>
    Public Sub ListPaymnts(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        ListPayments(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)

    End Sub

    ''' <summary>
    ''' Chooses between a server request and AutoRefresh. A server request is made when the local
    ''' fetch fails or the status code is 5; otherwise AutoRefresh runs. On the server path, a call
    ''' with no record helper fills the request, while a call with a broadcast record goes to
    ''' AutoRefresh unless the status is 4, or is 5 with an order number.
    ''' </summary>
    Public Sub ListPayments(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

        If Me.mblnLoadComplete Then
            ' Called from other threads, it queues itself on the UI thread and polls every 5 ms
            ' until that run completes. The caller therefore blocks, and EndInvoke brings any
            ' exception from the UI-thread run back to the caller.
            If Me.InvokeRequired Then
                Dim lcbk As New del_ListPayments(AddressOf ListPayments)
                Dim lstrParam(8) As Object
                lstrParam(0) = pblnGetValuesFromControl
                lstrParam(1) = pblnSetPrefix
                lstrParam(2) = pstrOrdNum
                lstrParam(3) = pstrUsId
                lstrParam(4) = pstrExch
                lstrParam(5) = pstrToken
                lstrParam(6) = pstrTrdNum
                lstrParam(7) = pstrOrdTrnsCd
                lstrParam(8) = pobjRecordHelper
                Dim lIAsyncResult As IAsyncResult = Me.BeginInvoke(lcbk, lstrParam)
                While Not lIAsyncResult.IsCompleted
                    System.Threading.Thread.Sleep(5)
                End While
                Me.EndInvoke(lIAsyncResult)
            Else
                Dim lstrAccount As String
                Dim lintStatusIndex As Integer

                Logger.WriteLog("In ListBankTrans : " & pstrOrdNum.ToString)

                SetPrefix(pblnSetPrefix)
                lstrAccount = Me.ctlSearchControl.SelectedAccount
                lintStatusIndex = cboStatus.SelectedIndex
                ' With nothing selected, the filter falls back to row 1 ("Pending", code 1).
                If lintStatusIndex = -1 Then
                    lintStatusIndex = 1
                End If

                ' OrElse stops early, so the status code is checked only when the local fetch
                ' returns True. For example, a successful local fetch with "All" (-1) selected
                ' goes to AutoRefresh.
                If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrAccount) = False OrElse CDbl(mStrStatus(lintStatusIndex, 0)) = 5 Then

                    If pobjRecordHelper Is Nothing Then
                        If Not (CDbl(mStrStatus(lintStatusIndex, 0)) = 5 AndAlso pstrOrdNum.Trim.Length > 0) Then
                            ' The values are refreshed from the controls only when asked to, or
                            ' when an order or trade number is given; otherwise the previous
                            ' request's values are sent again.
                            If pblnGetValuesFromControl OrElse pstrOrdNum.Length > 0 OrElse pstrTrdNum.Length > 0 Then
                                SetValueParametersFromControl(pstrOrdNum, pstrUsId, pstrExch, pstrToken, "")
                            End If
                            If gblnBooksOverTCP Then
                                Dim lobjReqFltPara As RequestBookFilterParameters = GetRequestBookFilterParameters()
                                ' If the TCP query fails, the same request is sent through the
                                ' servlet.
                                If QueryServerOverTCP(lobjReqFltPara) = False Then
                                    GetDataByCallingServlet(Constants.BankTrans.URL_LIST_BANK_TRANSACTIONS, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
                                End If
                            Else
                                GetDataByCallingServlet(Constants.BankTrans.URL_LIST_BANK_TRANSACTIONS, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
                            End If
                        End If
                    Else
                        If Not ((CDbl(mStrStatus(lintStatusIndex, 0)) = 5 AndAlso pstrOrdNum.Trim.Length > 0) OrElse CDbl(mStrStatus(lintStatusIndex, 0)) = 4) Then
                            AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                            Logger.WriteLog("After Auto Refresh Order " & pstrOrdNum & ": " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                        End If

                    End If
                Else
                    AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                    Logger.WriteLog("After Auto Refresh Order " & pstrOrdNum & ": " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                End If
                ' The list takes focus only for a listing the user asked for (no broadcast
                ' record), only when it has rows, and only when the search panel does not open by
                ' default.
                If gblnDefaultOpenSearchPanelInBooks = False Then
                    If pobjRecordHelper Is Nothing Then
                        If Me.ctlInheritedList.GetItemCount > 0 Then
                            Me.ctlInheritedList.Focus()
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies fixed slots of mstrValueParameters into the TCP request, so it has to run after
    ''' SetValueParametersFromControl. Slots 0–3 carry exchange, segment, symbol and market, slot 8
    ''' the back-office ID, 14–15 status and token, and 18–19 the time range.
    ''' </summary>
    Private Function GetRequestBookFilterParameters() As RequestBookFilterParameters

        Dim lobjReqFltPara As New RequestBookFilterParameters

        lobjReqFltPara.RequestScreenID = Constants.ScreenConstants.SCREEN_LIST_ORDER
        lobjReqFltPara.Exchange = mstrValueParameters(0)
        lobjReqFltPara.Segment = mstrValueParameters(1)
        lobjReqFltPara.Symbol = mstrValueParameters(2)
        lobjReqFltPara.Market = mstrValueParameters(3)
        lobjReqFltPara.SelectedBackOfficeID = mstrValueParameters(8)
        lobjReqFltPara.AdminUsID = gobjUtilityLoginDetails.UserId
        lobjReqFltPara.Status = mstrValueParameters(14)
        lobjReqFltPara.Token = mstrValueParameters(15)
        lobjReqFltPara.StartTime = mstrValueParameters(18)
        lobjReqFltPara.EndTime = mstrValueParameters(19)

        Return lobjReqFltPara

    End Function

    ''' <summary>
    ''' Runs in two phases, orders first and then trades, under SyncLock Me so that refreshes never
    ''' overlap. Exit Try and any caught exception both jump past the rest of the try block to
    ''' EnabledDisable(True), so the controls are re-enabled after every refresh.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)


        SyncLock Me

            Try
                Logger.WriteLog("In AutoRefresh : " & pstrOrdNum.ToString)
                Dim lstrListMessage As String
                Dim strWhereClause As String
                lstrListMessage = Nothing
                strWhereClause = Nothing
                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    If mobjOrderScreen Is Nothing Then
                        mobjOrderScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_ORDER), gobjSQLScreensConn, gobjUserScreenFieldsConn)

                        AddHandler mobjOrderScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
                        mobjOrderScreen.NameLocationMap = mobjOrderNameLocationMap
                    End If

                End If
                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl("", "", "", "", "")
                End If
                Dim blnfetchFromServer As Boolean = True
                ' A numeric order number of 0 or below leaves the fetch flag True through the
                ' empty branch. A trade-stream record or an order price confirmation sets it
                ' False, so the row is updated in place instead of being fetched again.
                If IsNumeric(pstrOrdNum) AndAlso pstrOrdNum <= 0 Then
                ElseIf pobjRecordHelper IsNot Nothing AndAlso (pobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM OrElse pobjRecordHelper.getField(0, 1) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION) Then
                    blnfetchFromServer = False
                End If
                If blnfetchFromServer Then
                    If gblnZALROROAll OrElse gblnZALROROSelf Then
                        strWhereClause = GetWhereClauseForZALRORO(pstrOrdNum, pstrUsId, pstrExch, pstrToken)
                        mobjOrderScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                        lstrListMessage = mobjOrderScreen.FullData
                    Else
                        lstrListMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, False)
                    End If

                    ' An empty or blank result is tried once more the same way before it is used.
                    If lstrListMessage Is Nothing OrElse lstrListMessage.Trim.Length = 0 Then
                        If gblnZALROROAll OrElse gblnZALROROSelf Then
                            mobjOrderScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                            lstrListMessage = mobjOrderScreen.FullData
                        Else
                            lstrListMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, False)
                        End If
                    End If

                    ' Nothing here ends the whole refresh, so the trade phase is skipped too.
                    If lstrListMessage Is Nothing Then
                        Exit Try
                    End If

                    If pstrOrdNum.Length > 0 Then
                        ' CDbl needs a numeric transaction code. An empty code throws, lands in
                        ' the outer Catch and skips the trade phase.
                        If CDbl(pstrOrdTrnsCd) = Constants.StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                            UpdateReqOrdEntry(lstrListMessage, pstrOrdNum, pstrOrdTrnsCd, Nothing)
                            ' The filter logging has its own Try, so a logging failure cannot stop
                            ' the refresh.
                            Try
                                Logger.WriteLog("By match filter in Payment book for .")
                                Logger.WriteLog("Filter 1" & mstrFilterParam(0))
                                Logger.WriteLog("Filter 2" & mstrFilterParam(1))
                                Logger.WriteLog("Filter 3" & mstrFilterParam(2))
                                Logger.WriteLog("Filter 4" & mstrFilterParam(3))
                                Logger.WriteLog("Filter 5" & mstrFilterParam(4))
                            Catch ex As Exception
                                Logger.WriteLog("By match filter in Payment book for ." & ex.Message)
                            End Try
                        Else
                            Try
                                Logger.WriteLog("By mismatch filter in Payment book for .")
                                Logger.WriteLog("mismatch Filter 1" & mstrFilterParam(0))
                                Logger.WriteLog("mismatch Filter 2" & mstrFilterParam(1))
                                Logger.WriteLog("mismatch Filter 3" & mstrFilterParam(2))
                                Logger.WriteLog("mismatch Filter 4" & mstrFilterParam(3))
                                Logger.WriteLog("mismatch Filter 5" & mstrFilterParam(4))
                            Catch ex As Exception
                                Logger.WriteLog("By mismatch filter in Payment book for ." & ex.Message)
                            End Try
                        End If
                    Else
                        ' With no order number the whole list is reloaded. Column indexes are
                        ' recomputed afterwards because the new message may carry a different
                        ' column layout.
                        ClearOrderStatusStrip()
                        Me.ctlInheritedList.SetMessageForOrderBook(lstrListMessage, glstRemarksColl, mstrInternalRemarks)
                        InitializeColumnIndexes()
                        GetLablelNSetFocus(Nothing)
                    End If
                Else 'if fetchfromserver is false
                    ' In-place update using the transaction code taken from field (0,1) of the
                    ' broadcast record.
                    UpdateReqOrdEntry(lstrListMessage, pstrOrdNum, pobjRecordHelper.getField(0, 1), pobjRecordHelper)
                End If

                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    If mobjTradeScreen Is Nothing Then
                        mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_TRADES), gobjSQLScreensConn, gobjUserScreenFieldsConn)

                        AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                        mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                    End If

                End If
                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl("", "", "", "", "")
                End If

                ' A broadcast record with no trade number, or a numeric trade number of 0 or
                ' below, ends the refresh after the order phase.
                If Not pobjRecordHelper Is Nothing AndAlso pstrTrdNum.Trim.Length = 0 Then Exit Try
                If IsNumeric(pstrTrdNum) AndAlso pstrTrdNum <= 0 Then Exit Try
                If gblnZALROROAll OrElse gblnZALROROSelf Then
                    strWhereClause = GetTradeWhereClauseForZALRORO(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrOrdNum)
                    mobjTradeScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                    lstrListMessage = ""
                    lstrListMessage = mobjTradeScreen.FullData
                Else
                    ' Builds the trade row from the broadcast record through the trade name map.
                    lstrListMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, True)
                End If
                If lstrListMessage Is Nothing Then
                    Exit Try
                End If
                addTrdEntry(lstrListMessage)
            Catch ex As Exception
                Logger.WriteLog("Error in Auto Refresh" & ex.Message)
            End Try
            EnabledDisable(True)
            Logger.WriteLog("Out AutoRefresh : " & pstrOrdNum.ToString)
        End SyncLock


    End Sub

    ''' <summary>
    ''' Builds a list message from one broadcast record: "0||1|", the column count, "~", the header
    ''' string, "~", then one field per column joined by "|". For example, headers Qty and Price
    ''' mapped to positions 3 and 5 give "0||1|2~&lt;headers&gt;~f3|f5". It returns Nothing when the
    ''' chosen list has no headers.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal Is_Trade As Boolean) As String


        Dim lstrColHdrs() As String
        Dim lchrTemp As String

        Dim lintColumnCount As Integer
        Dim lintColumnIndex As Integer
        Dim lintHashMapValue As Integer

        Dim lstrSeparator As String = "|"
        Dim lstrDataDescriptor As String = "~"

        Dim lsbDataString As New System.Text.StringBuilder

        'append the static string to the contents
        lsbDataString.Append("0||1|")
        'place the number of columns that will be displayed in the list view.

        If Is_Trade = False Then

            lchrTemp = Me.ctlInheritedList.GetHeaderString
            lstrColHdrs = Me.ctlInheritedList.GetColumnHeaders()

        Else

            lchrTemp = Me.ctlTradeInheritedListview.GetHeaderString
            lstrColHdrs = Me.ctlTradeInheritedListview.GetColumnHeaders()

        End If


        If (lstrColHdrs Is Nothing) OrElse (lchrTemp Is Nothing) Then
            Return Nothing
        End If

        lintColumnCount = lstrColHdrs.Length
        lsbDataString.Append(lintColumnCount)

        'place the descriptor
        lsbDataString.Append(lstrDataDescriptor)

        'place the list view headers
        lsbDataString.Append(lchrTemp)


        lsbDataString.Append(lstrDataDescriptor)


        'now run a loop for the number of columns and append data according to this
        For lintColumnIndex = 0 To lstrColHdrs.Length - 1
            'First get the position of this listview column in the Hash Table
            If Is_Trade = False Then

                ' A header missing from the map gives Nothing, which CType turns into 0, so field
                ' 0 is read for it.
                lintHashMapValue = CType(mobjOrderNameLocationMap(lstrColHdrs(lintColumnIndex).Trim.ToUpper()), Integer)

            Else

                lintHashMapValue = CType(mobjTradeNameLocationMap(lstrColHdrs(lintColumnIndex).Trim.ToUpper()), Integer)
            End If

            'if value in NameLocationMap is -1 then Name is not found in the List
            'of field value
            If lintHashMapValue = -1 Then
                ' An unmapped column still takes its separator below, so the columns after it stay
                ' in place as an empty field.
                lsbDataString.Append("")
            Else
                lsbDataString.Append(pobjRecordHelper.getField(0, lintHashMapValue))
            End If
            lsbDataString.Append(lstrSeparator)
        Next 'Next for lintColIndx

        'remove the end of line separator
        If lintColumnCount > 0 Then
            lsbDataString.Remove(lsbDataString.Length - 1, 1)
        End If

        Return lsbDataString.ToString

    End Function

    ''' <summary>
    ''' Handles ReturnZALROROData. On the first non-blank message it clears the fetching flag and
    ''' detaches itself before refreshing, so later data from the same instance does not refresh the
    ''' form again; blank messages leave it attached.
    ''' </summary>
    Private Sub GetDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As Thread)
        Try
            If Not pstrListMessage Is Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
                mblnFetching = False
                RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetDataFromZALRORO
                RefreshForm(pstrListMessage, "")
            End If
        Catch exp As Exception

        End Try

    End Sub

    ''' <summary>
    ''' One row per status choice: column 0 holds the code and column 1 the display text, filled in
    ''' Load.
    ''' </summary>
    Public mStrStatus(,) As String

    ''' <summary>
    ''' Skips messages whose first field is 1 and those with fewer than five records. A trade list
    ''' holding at most one item is reloaded whole from the message. Otherwise record 5 is inserted
    ''' as a single trade and added to the running totals.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String)

        Try

            Dim lobjTradeTemp As RecordSplitter.RecordHelper
            Dim lintCounter As Short

            ' Locking the trade list stops two appends from interleaving the insert and the totals
            ' update.
            SyncLock ctlTradeInheritedListview

                lobjTradeTemp = New RecordSplitter.RecordHelper(pstrMessage)

                If CDbl(lobjTradeTemp.getField(0, 0)) = 1 Then Return

                If lobjTradeTemp.numberOfRecords < 5 Then
                    Return
                End If

                If Me.ctlTradeInheritedListview.GetItemCount <= 1 Then
                    ' Sets field (0,4) to -1 before the message is loaded whole.
                    lobjTradeTemp.setField(0, 4, CType(-1, String))

                    If lobjTradeTemp.records.Length > 5 Then
                        ' Takes the text from the last "~" to the end, adds one "~" in front and
                        ' "~~~" after; for example a tail of "~A|B" becomes "~~A|B~~~".
                        Dim lstrTradeString As String = "~" & pstrMessage.Substring(pstrMessage.LastIndexOf("~"), pstrMessage.Length - pstrMessage.LastIndexOf("~")) & "~~~"
                        Dim lobjTradeSummaryRecord As New RecordSplitter.RecordHelper(lstrTradeString)
                        lobjTradeSummaryRecord.records(1) = lobjTradeTemp.getRecord(1)
                        lobjTradeSummaryRecord.records(5) = lobjTradeSummaryRecord.records(2)
                        ' The running total restarts from the summary record's Value, taken after
                        ' record 1 is copied in and record 5 is set to record 2.
                        mdmlTotalTradeValue = CType(lobjTradeSummaryRecord.getFieldByName(5, "Value", 1), Decimal)
                    End If

                    Me.ctlTradeInheritedListview.SetMessage(lobjTradeTemp)
                    GetTradeLablelNSetFocus(Nothing)

                Else

                    ' A blank first field in record 5 means there is no trade row to insert.
                    Dim lstStatus As String = lobjTradeTemp.getField(5, 0)

                    If lstStatus.Length > 0 Then
                        Try

                            Me.ctlTradeInheritedListview.SuspendLayout()
                            Me.ctlTradeInheritedListview.BeginUpdate()

                            lintCounter = 0

                            ' A failed insert is logged and tried once more. A second failure is
                            ' rethrown to the Catch below, so the list still leaves update mode.
                            Try
                                Me.ctlTradeInheritedListview.insertItem(lobjTradeTemp, 5, Nothing)
                            Catch ex As Exception
                                Logger.WriteLog("Error in order addTrdEntry Inseting New Record." & ex.Message)
                                Try
                                    Me.ctlTradeInheritedListview.insertItem(lobjTradeTemp, 5, Nothing)

                                Catch exp As Exception
                                    Logger.WriteLog("Screwed up Tata Byee Byee")
                                    Throw
                                End Try
                            End Try
                            Dim iInsertPosition As Integer
                            iInsertPosition = Me.ctlTradeInheritedListview.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)

                            ' Reads the total-value column of row 0 (lintCounter stays 0) and adds
                            ' it to the running total.
                            Dim iValue As Double = CType(Me.ctlTradeInheritedListview.GetItemAt(CType(lintCounter, Integer), iInsertPosition), Double)
                            mdmlTotalTradeValue += iValue
                            Me.sbpTradesTotal.Text = "Tot.Trds. = " & Me.ctlTradeInheritedListview.GetItemCount
                            Me.sbpTradedValue.Text = "Tot.Trd.Val. =" & mdmlTotalTradeValue

                        Catch exp As Exception
                            Logger.WriteLog("Error in addTrdEntry updating trade totals." & exp.Message)
                        End Try
                        ' These run after the Try, even when the insert or the totals update
                        ' failed, so BeginUpdate and SuspendLayout are always undone.
                        Me.ctlTradeInheritedListview.EndUpdate()
                        Me.ctlTradeInheritedListview.ResumeLayout(True)

                    End If

                End If

            End SyncLock

        Catch exp As Exception
            Logger.WriteLog("Error in addTrdEntry." & exp.Message)
        End Try

    End Sub

End Class
