' Shows a list of orders and trades, filtered by exchange, market, segment, symbol, account and
' other fields chosen in a search control. Filter values go into two parallel 23-slot arrays
' indexed by OrderList. The names are filled once on load, and SetOrderBookValues refills the
' values before each search. ListOrdTrdSummary then takes one of two paths: it sends the arrays to
' a server URL and gets the reply through RefreshForm, or it builds SQL WHERE text with
' GetWhereClauseForZALRORO and reads the rows through a LocalDb.ScreenSQL object. Either way
' GetLablelNSetFocus then writes totals to the status bar, and closing only hides the form so the
' same instance is reused.
Option Explicit On

Imports System.Text
Imports Constants

Partial Public Class frmOrdTrdSummary
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Class Variables"
    ''' <summary>
    ''' Parameter names sent with each server request, placed at the OrderList index of their value;
    ''' SetNameParameters fills only the slots the enum names, so the rest stay Nothing.
    ''' </summary>
    Private mstrNameParameters(22) As String
    ''' <summary>
    ''' Parameter values, index for index with mstrNameParameters; SetOrderBookValues resets every
    ''' slot to "" before refilling it, so no filter from an earlier search carries over.
    ''' </summary>
    Private mstrValueParameters(22) As String
    ''' <summary>
    ''' Created the first time a search goes to the local database and kept for later searches and
    ''' column-change notices.
    ''' </summary>
    Private mobjOrdTrdScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Passed to ShowHideSearchPnl and read on F5 to choose where focus goes; set back to False
    ''' when the form is hidden on close.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Set at the end of Load; RefreshForm drops any server reply that arrives before this is True.
    ''' </summary>
    Private mblnLoadComplete As Boolean
#End Region

#Region "Constructor"
    Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Fills the symbol in the search control and makes the symbol field visible.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    ''' <summary>
    ''' Fills the series in the search control and makes the series field visible.
    ''' </summary>
    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    ''' <summary>
    ''' Fills the instrument name and makes the instrument type field visible.
    ''' </summary>
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

#End Region

#Region "Public Functions"
    ''' <summary>
    ''' The key arguments are not used; the form opens with every filter empty and exchange, market
    ''' and segment set to "0", which the next method turns into "ALL".
    ''' </summary>
    Public Sub OpenOrdTrdSummary(ByVal pobjEvents As KeyEventArgs)
        'This Method is left here so that it can be used by Multiview 
        OpenOrderTradeSummary(
        "", "0", "0", "0", "", "", "", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Copies the given filters into the search control, fills the value array from them and runs a
    ''' search. An id of "0" for exchange, market or segment shows "ALL"; any other id is turned
    ''' into its display text through gobjUtilityEMS.
    ''' </summary>
    Public Sub OpenOrderTradeSummary(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
                              ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                              ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                              ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String)
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        If pstrExchangeId = "0" Then
            ctlSearchControl.SelectedExchange = "ALL"
        Else
            ctlSearchControl.SelectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            ctlSearchControl.SelectedMarket = "ALL"
        Else
            ctlSearchControl.SelectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            ctlSearchControl.SelectedSegment = "ALL"
        Else

            ctlSearchControl.SelectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If
        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = pstrExpiryDate

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        ' Turns a Nothing or blank back office id into "" so the Trim calls below cannot fail on
        ' Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then pstrBackOfficeId = ""

        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' With no account given, the login's account prefix is shown in its place when one exists;
        ' with an account given, the id is read back from the control so the search uses the value
        ' the control holds.
        If pstrBackOfficeId.Trim.Length = 0 Then
            'this case would be encountered when the form is opened from 
            'the Outstanding positions or MW directly.
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        ' Group, book type, aggregate, status and order number are passed empty;
        ' SetOrderBookValues turns empty group into "Y" and empty aggregate into "N".
        SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, _
         pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, "", "", "", "", CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing)
        Me.Visible = True
        Me.Invalidate()

        ' False keeps the values just stored rather than re-reading them from the search control;
        ' the account prefix step in ListOrdTrdSummary still runs.
        ListOrdTrdSummary(False)

    End Sub
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Prepares the form before its first search: optional header image, Enter key bound to Find,
    ''' list screen id and local-database flag, dockable search panel and parameter names. The
    ''' load-complete flag is set before the panel is shown, so replies are accepted from then on.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            plnSearchControlExtraControls.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If
        MyBase.AcceptButton = cmdFind
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY
        ctlInheritedList.FetchNSaveToZALRORO = modMDI.FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        ShowDockableMsgPnl(Me, pnlSearch, "Order Trade Summary.", 3, pnlSearchResult, dockmanger)
        mblnLoadComplete = True

        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)

        SetNameParameters()
        ' After the list finishes a column resize or move, onColoPositonsChanged reloads it so the
        ' data matches the new column layout.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
    End Sub
    ''' <summary>
    ''' Tells the screen object about the new column settings only when either ZALRORO flag is set,
    ''' then lists again, reading the filters from the search control.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        If gblnZALROROAll OrElse gblnZALROROSelf Then
            mobjOrdTrdScreen.ColumnSettingChanged()
        End If
        ListOrdTrdSummary(True)
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Places each parameter name at the same OrderList index its value uses in
    ''' mstrValueParameters; book type and status use OrderBean field names, the others use
    ''' SearchConstants names.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(CInt(OrderList.Exchange)) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(CInt(OrderList.Segment)) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(CInt(OrderList.Symbol)) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(CInt(OrderList.Token)) = SearchConstants.PARAMTOKEN
        mstrNameParameters(CInt(OrderList.Market)) = SearchConstants.PARAMMARKET
        mstrNameParameters(CInt(OrderList.Series)) = SearchConstants.PARAMSERIES
        mstrNameParameters(CInt(OrderList.InstrumentType)) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(CInt(OrderList.OptionType)) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(CInt(OrderList.User)) = SearchConstants.PARAMUSER
        mstrNameParameters(CInt(OrderList.Account)) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(CInt(OrderList.IntraDay)) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(CInt(OrderList.BuySellIndicator)) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(CInt(OrderList.Group)) = SearchConstants.PARAMGROUP
        mstrNameParameters(CInt(OrderList.BookType)) = OrderBean.f_BookType
        mstrNameParameters(CInt(OrderList.Aggregate)) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(CInt(OrderList.Status)) = OrderBean.f_Status
        mstrNameParameters(CInt(OrderList.ExpiryDate)) = SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(CInt(OrderList.OrderNumber)) = SearchConstants.PARAMORDERNUMBER
    End Sub
    ''' <summary>
    ''' Clears the pending quantity and total text before a new search; the executed quantity text
    ''' is left until GetLablelNSetFocus overwrites it.
    ''' </summary>
    Private Sub ClearStatusStrip()
        sbpPendingQty.Text = ""
        sbarTotal.Text = ""
    End Sub
    ''' <summary>
    ''' Runs one search. The first argument chooses whether filters are re-read from the search
    ''' control, and the second whether the login's account prefix is put into the account field
    ''' first. The account then chosen decides, through FetchFromLocalDatabase, between the server
    ''' path and the local-database path.
    ''' </summary>
    Public Sub ListOrdTrdSummary(Optional ByVal pblnGetValuesFromControl As Boolean = True, _
                                 Optional ByVal pblnSetPrefix As Boolean = True)

        Dim strMessage As String

        SetPrefix(pblnSetPrefix)
        ClearStatusStrip()
        Dim strSelectedAccount As String = ctlSearchControl.SelectedAccount

        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, strSelectedAccount) = False Then

            ' The lock keeps one search at a time from filling the value array while another is
            ' sending it; RefreshForm takes the same lock when a reply arrives.
            SyncLock Me
                If pblnGetValuesFromControl Then SetValueParametersFromControl()
                ' The reply does not come back here; it comes back later through the RefreshForm
                ' callback that GetDataByCallingServlet registers.
                GetDataByCallingServlet(OrderConstants.URL_ORDER_TRADE_SUMMARY, mstrNameParameters, mstrValueParameters)
            End SyncLock
        Else
            ' The screen object is made once and gets its database connection from
            ' GetOrdersDbConnection through the GetDatabaseConnection event.
            If mobjOrdTrdScreen Is Nothing Then
                mobjOrdTrdScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                AddHandler mobjOrdTrdScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
            End If
            Dim strSQlWhere As String
            If pblnGetValuesFromControl Then SetValueParametersFromControl()
            strSQlWhere = GetWhereClauseForZALRORO()
            ' The WHERE text is built from the value array, so SetValueParametersFromControl must
            ' run first when the control holds newer filters.
            mobjOrdTrdScreen.ProcessHeaderData(strSQlWhere, Nothing)
            strMessage = mobjOrdTrdScreen.FullData

            ctlInheritedList.SetMessage(strMessage)

            GetLablelNSetFocus()
        End If
    End Sub
    ''' <summary>
    ''' Builds the base condition for the local query. It keeps the latest row of each order number,
    ''' taken as the highest id among rows that are not modification or cancellation requests or
    ''' rejections, and then only if that row is an entry, price, modification or cancellation
    ''' confirmation or a mirage. Example: rows 10 entry confirmation, 11 modification request and
    ''' 12 modification confirmation for one order give a maximum of 12, which is kept.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Dim strQuery As String
        Dim sbQuery As New StringBuilder
        Try
            SyncLock gobjTransactionConn
                Dim sbSubQuery As New StringBuilder
                sbSubQuery.Append("SELECT Max(").Append(OrderBean.f_Id).Append(")")
                sbSubQuery.Append(" FROM ").Append(General.TABLE_ORDERS).Append(" WHERE ").Append(OrderBean.f_TransactionCode).Append(" NOT IN ( ")
                sbSubQuery.Append(StockConstants.ORDER_MODIFICATION_REQUEST).Append(", ").Append(StockConstants.ORDER_MODIFICATION_REJECTION).Append(", ").Append(StockConstants.ORDER_CANCELLATION_REQUEST).Append(", ")
                sbSubQuery.Append(StockConstants.ORDER_CANCELLATION_REJECTION).Append(" ) GROUP BY ").Append(OrderBean.f_OrderNumber)

                sbQuery.Append(" ")
                sbQuery.Append(OrderBean.f_Id)
                sbQuery.Append(" IN ( ").Append(sbSubQuery.ToString).Append(")")
                sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_TransactionCode)
                sbQuery.Append(" IN ( ")
                sbQuery.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
                sbQuery.Append(", ")
                sbQuery.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
                sbQuery.Append(", ")
                sbQuery.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                sbQuery.Append(", ")
                sbQuery.Append(StockConstants.ORDER_CANCELLATION_CONFIRMATION)
                sbQuery.Append(", ")
                sbQuery.Append(StockConstants.ORDER_MIRAGE)
                sbQuery.Append(" ) ")

            End SyncLock
            strQuery = sbQuery.ToString
        Catch ex As Exception
            ' An exception gives "", so the WHERE clause is built from the user filters alone.
            strQuery = ""
        End Try
        Return strQuery
    End Function
    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, for example O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function EscapeSqlText(ByVal pstrValue As String) As String
        Return pstrValue.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Returns a plain invariant-culture number when the text parses as one, otherwise a quoted and
    ''' escaped literal. Example: "1,200" gives 1200, " 7 " gives 7 and "NSE" gives 'NSE'.
    ''' </summary>
    Private Function SqlNumberText(ByVal pstrValue As String) As String
        Dim decValue As Decimal
        If Decimal.TryParse(pstrValue, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, decValue) Then
            Return decValue.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & EscapeSqlText(pstrValue) & "'"
    End Function
    ''' <summary>
    ''' Appends one AND condition for each value slot that holds a filter, after the base condition
    ''' from GetOrdersToDisplay. Blank slots add nothing; "0" also means no filter for exchange,
    ''' segment, market and buy/sell, and "-1" also means none for exchange and market. Any
    ''' exception gives "".
    ''' </summary>
    Public Overridable Function GetWhereClauseForZALRORO() As String
        Dim strSQLWhere As String
        Dim sbQuery As New StringBuilder
        Try
            sbQuery.Append(GetOrdersToDisplay())

            If Not mstrValueParameters(CInt(OrderList.Exchange)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.Exchange)).Trim <> "" AndAlso mstrValueParameters(CInt(OrderList.Exchange)).Trim <> "0" AndAlso mstrValueParameters(CInt(OrderList.Exchange)).Trim <> "-1" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_Source)
                sbQuery.Append(" = ")
                sbQuery.Append(SqlNumberText(mstrValueParameters(CInt(OrderList.Exchange)).Trim))
            End If

            If Not mstrValueParameters(CInt(OrderList.Segment)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.Segment)).Trim <> "" AndAlso mstrValueParameters(CInt(OrderList.Segment)).Trim <> "0" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_Segment)
                sbQuery.Append(" = ")
                sbQuery.Append(SqlNumberText(mstrValueParameters(CInt(OrderList.Segment)).Trim))
            End If


            ' Symbol is a prefix match in upper case, so "inf" becomes LIKE 'INF%'.
            If Not mstrValueParameters(CInt(OrderList.Symbol)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.Symbol)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_Symbol)
                sbQuery.Append(" LIKE ")
                sbQuery.Append("'")
                sbQuery.Append(EscapeSqlText(mstrValueParameters(CInt(OrderList.Symbol)).Trim.ToUpper))
                sbQuery.Append("%")
                sbQuery.Append("'")
            End If


            If Not mstrValueParameters(CInt(OrderList.Market)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.Market)).Trim <> "" AndAlso mstrValueParameters(CInt(OrderList.Market)).Trim <> "0" AndAlso mstrValueParameters(CInt(OrderList.Market)).Trim <> "-1" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_Market)
                sbQuery.Append(" = ")
                sbQuery.Append(SqlNumberText(mstrValueParameters(CInt(OrderList.Market)).Trim))
            End If

            If Not mstrValueParameters(CInt(OrderList.Series)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.Series)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_Series)
                sbQuery.Append(" = ")
                sbQuery.Append("'")
                sbQuery.Append(EscapeSqlText(mstrValueParameters(CInt(OrderList.Series)).Trim))
                sbQuery.Append("'")
            End If

            If Not mstrValueParameters(CInt(OrderList.InstrumentType)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.InstrumentType)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_InstrumentType)
                sbQuery.Append(" = ")
                sbQuery.Append("'")
                sbQuery.Append(EscapeSqlText(mstrValueParameters(CInt(OrderList.InstrumentType)).Trim.ToUpper))
                sbQuery.Append("'")
            End If

            If Not mstrValueParameters(CInt(OrderList.OptionType)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.OptionType)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_OptionType)
                sbQuery.Append(" = ")
                sbQuery.Append("'")
                sbQuery.Append(EscapeSqlText(mstrValueParameters(CInt(OrderList.OptionType)).Trim.ToUpper))
                sbQuery.Append("'")
            End If

            ' The account slot holds a user id on this path (see SetOrderBookValues) and is
            ' compared with the OEUSID column.
            If Not mstrValueParameters(CInt(OrderList.Account)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.Account)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(" OEUSID ")
                sbQuery.Append(" = ")
                sbQuery.Append(SqlNumberText(mstrValueParameters(CInt(OrderList.Account)).Trim.ToUpper))
            End If

            ' The intraday value is matched as quoted text against OrderBean.f_Field3.
            If Not mstrValueParameters(CInt(OrderList.IntraDay)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.IntraDay)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_Field3)
                sbQuery.Append(" = ")
                sbQuery.Append("'")
                sbQuery.Append(EscapeSqlText(mstrValueParameters(CInt(OrderList.IntraDay)).Trim))
                sbQuery.Append("'")
            End If

            If Not mstrValueParameters(CInt(OrderList.ExpiryDate)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.ExpiryDate)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_ExpiryDate)
                sbQuery.Append(" = ")
                sbQuery.Append(SqlNumberText(mstrValueParameters(CInt(OrderList.ExpiryDate)).Trim))
            End If

            If Not mstrValueParameters(CInt(OrderList.OrderNumber)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.OrderNumber)).Trim <> "" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_OrderNumber)
                sbQuery.Append(" = ")
                sbQuery.Append(SqlNumberText(mstrValueParameters(CInt(OrderList.OrderNumber)).Trim))
            End If

            If Not mstrValueParameters(CInt(OrderList.BuySellIndicator)) Is Nothing AndAlso mstrValueParameters(CInt(OrderList.BuySellIndicator)).Trim <> "" AndAlso mstrValueParameters(CInt(OrderList.BuySellIndicator)).Trim <> "0" Then
                If sbQuery.Length > 0 Then sbQuery.Append(" AND ")
                sbQuery.Append(OrderBean.f_BuySellIndicator)
                sbQuery.Append(" = ")
                sbQuery.Append(SqlNumberText(mstrValueParameters(CInt(OrderList.BuySellIndicator)).Trim))
            End If

            ' This last condition is added only when some condition already exists, so it never
            ' stands first in the text without a leading term.
            If sbQuery.Length > 0 Then
                sbQuery.Append(" AND OELastUpdatedBy <> -8888 ")
            End If

            strSQLWhere = sbQuery.ToString
        Catch ex As Exception
            strSQLWhere = ""
        End Try
        Return strSQLWhere
    End Function
    ''' <summary>
    ''' Handles a server reply. Off the UI thread it queues itself on the form with BeginInvoke and
    ''' polls every 5 ms until done. On the UI thread, a positive first field means an error: its
    ''' message text is shown and ClearList empties the list; otherwise the reply goes to the list's
    ''' SetMessage. Find is enabled again whatever happens.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResponse As String)
        Dim objInvokeResult As IAsyncResult
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim objSetMessage As SetDelegatedMessage
        Dim objDelegate As System.Delegate

        If Me.InvokeRequired Then
            objInvokeResult = Me.BeginInvoke(New del_RefreshForm(AddressOf RefreshForm), New Object() {pstrResponse})
            While Not objInvokeResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(objInvokeResult)
        Else
            ' Replies that come before Load finishes are dropped without enabling Find.
            If mblnLoadComplete Then
                SyncLock Me
                    Try
                        objRecordHelper = New RecordSplitter.RecordHelper(pstrResponse)
                        If CInt(objRecordHelper.getField(0, 0)) > 0 Then
                            Me.Cursor = Cursors.Default
                            CommonDialog.MyMessage.Show(objRecordHelper.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Information)
                            ' Binds the delegate to a method of this form by name, so that method
                            ' must take one RecordSplitter.RecordHelper.
                            objDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                            If Not objDelegate Is Nothing Then
                                objSetMessage = CType(objDelegate, SetDelegatedMessage)
                                Me.Invoke(objSetMessage, New Object() {objRecordHelper})
                            End If
                        Else
                            ' Same binding by name, here to the list control's SetMessage.
                            objDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                            If Not objDelegate Is Nothing Then
                                objSetMessage = CType(objDelegate, SetDelegatedMessage)
                                ctlInheritedList.Invoke(objSetMessage, New Object() {objRecordHelper})
                            End If
                        End If
                        GetLablelNSetFocus()
                        objDelegate = Nothing
                    Catch ex As Exception
                        ' Exceptions are only logged; the Finally below still enables Find, so the
                        ' user can search again.
                        Infrastructure.Logger.WriteLog("frmListOrders RefreshForm Exception" & ex.Message)
                    Finally
                        objRecordHelper = Nothing
                        cmdFind.Enabled = True
                    End Try
                    Me.Cursor = Cursors.Default
                End SyncLock
            End If
        End If
    End Sub
    ''' <summary>
    ''' The last list row is read for the totals and is left out of the order count, so five rows
    ''' report four orders. Columns are found by their header text; any failure, such as a missing
    ''' header, leaves the status bar as it was.
    ''' </summary>
    Private Sub GetLablelNSetFocus()
        Try
            If ctlInheritedList.Items.Count > 0 Then
                Me.sbarTotal.Text = "Tot. No. of Orders = " & ctlInheritedList.Items.Count - 1
                Dim shtSoldQty As Short = CShort(ctlInheritedList.GetColumnIndex("EXECUTED QTY"))
                Dim shtPurchaseQty As Short = CShort(ctlInheritedList.GetColumnIndex("PENDING QTY"))
                Me.sbpExecQty.Text = "Total Executed Qty = " & ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems(shtSoldQty).Text
                Me.sbpPendingQty.Text = "Total Pending Qty = " & ctlInheritedList.Items.Item(ctlInheritedList.Items.Count - 1).SubItems(shtPurchaseQty).Text

                ' Selecting the first row gives the list a current item after each load.
                ctlInheritedList.Items(0).Selected = True

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills every value slot for the next search, either from OpenOrderTradeSummary or from the
    ''' search control. The numbered indexes 0 to 8 match OrderList Exchange to Account. The user
    ''' slot always gets the login user id, and the expiry slot is set only when the long expiry
    ''' date is not 0.
    ''' </summary>
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String,
                ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String)
        Dim Index As Integer

        ' Resets every slot, including ones no filter sets, so later checks never see Nothing or a
        ' value from the previous search.
        For Index = 0 To mstrValueParameters.Length - 1 Step 1
            mstrValueParameters(Index) = ""
        Next

        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then pstrGroup = "Y"
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then pstrAggregate = "N"

        If Not mstrValueParameters(0) Is Nothing Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If

        mstrValueParameters(1) = pstrSegmentId
        mstrValueParameters(2) = pstrSymbol
        mstrValueParameters(CInt(OrderList.Token)) = pstrToken
        mstrValueParameters(3) = pstrMarketId
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrInstrumentType
        ' With a local database the account slot holds a user id, which is compared with OEUSID in
        ' GetWhereClauseForZALRORO. It is the login's own id when there are no sub-users, and
        ' otherwise the id looked up from the back office id.
        If gblnZALROROSelf OrElse gblnZALROROAll Then
            ' Without a back office id the account slot stays "", so GetWhereClauseForZALRORO adds
            ' no OEUSID condition.
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(CInt(OrderList.Account)) = ZALRORO.User.GetUserId(pstrBackOfficeId)
                End If
            End If
        Else
            ' The slot was just cleared to "", so this branch stores the back office id as given
            ' for the server request.
            If Not mstrValueParameters(CInt(OrderList.Account)) Is Nothing Then
                If mstrValueParameters(CInt(OrderList.Account)).Length = 0 Then
                    mstrValueParameters(8) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(8) = pstrBackOfficeId
            End If
        End If

        mstrValueParameters(CInt(OrderList.IntraDay)) = pstrIntraDay
        mstrValueParameters(CInt(OrderList.BuySellIndicator)) = pstrBuySellIndicator
        mstrValueParameters(CInt(OrderList.Group)) = pstrGroup
        mstrValueParameters(CInt(OrderList.BookType)) = pstrBookType
        mstrValueParameters(CInt(OrderList.Aggregate)) = pstrAggregate
        mstrValueParameters(CInt(OrderList.Status)) = pstrStatus
        If pstrLongExpiryDate <> 0 Then
            mstrValueParameters(CInt(OrderList.ExpiryDate)) = pstrLongExpiryDate
        End If
        mstrValueParameters(CInt(OrderList.OrderNumber)) = pstrOrderNumber
        mstrValueParameters(CInt(OrderList.User)) = CStr(gobjUtilityLoginDetails.UserId)
    End Sub
    ''' <summary>
    ''' Puts the login's account prefix into the account field when asked and when a prefix exists;
    ''' an empty prefix leaves the field alone.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub
#End Region

#Region "Public Events"
    ''' <summary>
    ''' A Find click re-reads every filter from the search control and applies the account prefix.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ListOrdTrdSummary()
    End Sub

    ''' <summary>
    ''' Cancels the close and hides the form instead, so the same instance and its filters stay in
    ''' memory for the next opening.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Hide()
        mblnDockpnlstate = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Escape closes only when SetMultiFrmOnwer is Nothing, and with books frozen it moves to the
    ''' next popup window instead; Delete is taken here and not passed on. Ctrl+Tab moves between
    ''' popups, and F5 shows or hides the search panel and moves focus to match. Any other key goes
    ''' to the main MDI form's key handler.
    ''' </summary>
    Private Sub frmOrdTrdSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If Not gblnFreezeBooks Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


#End Region

#Region "DB Related"
    ''' <summary>
    ''' Answers the screen object's connection request with the shared order transaction connection.
    ''' A missing or not-open connection is disposed and a new user-specific one is opened before it
    ''' is handed back through the ByRef argument.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjOrdTransactionConn Is Nothing Then
                gobjOrdTransactionConn.Dispose()
                gobjOrdTransactionConn = Nothing
            End If
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub
#End Region

    ''' <summary>
    ''' Reads every filter from the search control into the value array; token, expiry date text,
    ''' strike price, book type, status and order number are passed empty.
    ''' </summary>
    Private Sub SetValueParametersFromControl()
        SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, _
        ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, _
        ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", _
         "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, _
         ctlSearchControl.SelectedGroup, "", ctlSearchControl.SelectedAggregate, _
         "", CStr(ctlSearchControl.SelectedLongExpiryDate), "")
    End Sub

    ''' <summary>
    ''' Disables Find until RefreshForm handles the reply and enables it again. It passes False for
    ''' the local-database and asynchronous flags and registers RefreshForm as the callback;
    ''' exceptions here are ignored.
    ''' </summary>
    Private Sub GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String)
        Try
            Dim blnFetchFromLocalDatabase As Boolean = False
            Dim blnSendInAsynchronousMode As Boolean = False

            cmdFind.Enabled = False


            Dim objCallbackDel As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)

            GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, _
            blnFetchFromLocalDatabase, objCallbackDel, blnSendInAsynchronousMode, "")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Passes the refresh request to the search control.
    ''' </summary>
    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
    End Sub

#Region "Private Delegate"
    ''' <summary>
    ''' Used by RefreshForm to run itself again on the form's thread.
    ''' </summary>
    Private Delegate Sub del_RefreshForm(ByVal pstrResponse As String)
    ''' <summary>
    ''' The shape that ClearList and the list's SetMessage must have so RefreshForm can bind them by
    ''' name.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
#End Region

#Region "Private enum"
    ''' <summary>
    ''' Slot indexes shared by the name and value arrays; SIZE counts the 18 slots before it.
    ''' </summary>
    Public Enum OrderList
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Status = 14
        Token = 15
        ExpiryDate = 16
        OrderNumber = 17
        SIZE = 18
    End Enum
#End Region

End Class
