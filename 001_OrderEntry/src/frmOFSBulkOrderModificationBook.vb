' Lists an order book, and optionally a trade book beside it, filtered by book type, status and
' the search control, and keeps it current from server replies and single broadcast records. Load
' fills the filter combos from code and label tables, sizes the request parameter arrays, builds
' the column name-to-position maps and then calls ListOrders. ListOrders moves itself onto the UI
' thread and picks one of three paths: a full request (over TCP, falling back to a servlet), an
' unsent-orders request, or AutoRefresh for one record. AutoRefresh builds rows either through a
' LocalDb.ScreenSQL or by mapping record fields through the shared maps, then updates one row or
' replaces the whole list. The parameter arrays, the maps and the column indexes are shared state,
' so their slot order and fill order must stay in step.
Imports System.Threading
Imports RecordSplitter.RecordHelper

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm


#Region "Members"
    ''' <summary>
    ''' Slot order here must match mstrValueParameters one to one, since the two arrays are sent as
    ''' name and value pairs.
    ''' </summary>
    Private mstrNameParameters As String() 'String array for storing the name for query parameters to be sent
    Private mstrValueParameters As String() 'String array for storing the values for query parameters to be sent
    ''' <summary>
    ''' Four slots; ListOrders writes only slots 0 and 1 before the unsent-orders request.
    ''' </summary>
    Private mstrUnsentOrdersNameParameters As String()
    Private mstrUnsentOrdersValueParameters As String()

    ''' <summary>
    ''' Trade book name and value pairs, sent only when the combined book is shown.
    ''' </summary>
    Private mstrTradeNameParameters As String()
    Private mstrTradeValueParameters As String()

#End Region

#Region "Events"
    ''' <summary>
    ''' Raised to hand an order off for editing; its handler type is declared outside this class.
    ''' </summary>
    Public Event EditOrderEvent As EditOrderEventEventHandler
#End Region


#Region "Friend Visual controls"

    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnDeleteAll As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents btnRelease As GUI.cmpButton
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents btnReleaseAll As GUI.cmpButton

    '**Trade Book
    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedVirtualListfast
    Friend WithEvents chkShowCombinedBook As GUI.cmpCheckbox

#End Region

#Region "Private controls"

    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel '03 March 2020
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel '04 March 2020
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel

#End Region

#Region "Variables used in this form"

    Dim mobjOrderScreen As LocalDb.ScreenSQL
    Dim mobjTradeScreen As LocalDb.ScreenSQL


    ''' <summary>
    ''' Each row holds a numeric code as text in column 0 and its label in column 1; rows are added
    ''' to the combo in order, so a combo index is also a row index here.
    ''' </summary>
    Public mStrBookType(,) As String 'Book Type
    Public mStrStatus(,) As String 'Status

    ''' <summary>
    ''' Only stored and returned by DockSearchPanelLeft in the code here.
    ''' </summary>
    Private mblnDockSearchPanelLeft As Boolean
    ''' <summary>
    ''' Set as the last step before Load's first listing; until then ListOrders does nothing, so
    ''' listings asked for while the form is still building are dropped.
    ''' </summary>
    Private mblnLoadComplete As Boolean
    ''' <summary>
    ''' Shared by every instance of the form and handed out as is through OrderLocationHash.
    ''' </summary>
    Private Shared mobjOrderNameLocationMap As Hashtable
    Private Shared mobjTradeNameLocationMap As Hashtable

    'Variable mblnFetching and mblnTradeFetching is used when no record is found so we can check and stop execution.
    Private mblnFetching As Boolean
    ''' <summary>
    ''' Like mblnFetching, cleared only when a non-empty trade result arrives.
    ''' </summary>
    Private mblnTradeFetching As Boolean

    ''' <summary>
    ''' Column positions in the list, filled by InitializeColumnIndexes and refreshed after each
    ''' full order list load.
    ''' </summary>
    Private mintQtyColumnIndex As Short '04 March 2020

    Private mintPendingQtyColumnIndex As Short
    Private mintValueColumnIndex As Short
    Private mintTotalValueIndex As Short ' 03 March 2020
    Private mintExchangeIndex As Short
    Private mintMarketIndex As Short '23 March 2021
    Private mintSegmentIndex As Short '23 March 2021
    Private mintTokenIndex As Short '23 March 2021
    Private mintInstrumentIndex As Short
    Private mintOrderIDIndex As Short
    Private mintBookTypeIndex As Short
    Private mintPriceIndex As Short
    Private mintExOrderNoIndex As Short
    Private mintTriggerPrgIndex As Short '01 April 2022
    Private mintTotaQtyIndex As Short
    Private mintTotalPenQtyColIndx As Short
    Private mstrInternalRemarks As String
    ''' <summary>
    ''' Read by ProcessCmdKey to decide whether Delete reaches the form.
    ''' </summary>
    Private mblnFocusOnOrdList As Boolean
#End Region

#Region "Public Members"
    ''' <summary>
    ''' Hashtable contains order column name and their location.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property OrderLocationHash() As Hashtable
        Get
            ' Returns the shared Hashtable itself, so a caller that changes it changes it for
            ' every instance of the form.
            Return mobjOrderNameLocationMap
        End Get
    End Property

    ''' <summary>
    ''' HashTable contains Trade column name and their location.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property TradeLocationHash() As Hashtable
        Get
            Return mobjTradeNameLocationMap
        End Get
    End Property
#End Region

#Region "InitializeColumnIndexes"

    ''' <summary>
    ''' Resolves each column position by header text, so it must run again whenever the list's
    ''' columns are replaced, as AutoRefresh does after a full load.
    ''' </summary>
    Private Sub InitializeColumnIndexes()

        With ctlInheritedList
            mintInstrumentIndex = .GetColumnIndex("Inst Type")
            ' The key map entry for each key must be a FormColumnMap; the cast and the
            ' ActualColumnName read depend on it.
            mintTotalValueIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)  ' 03 March 2020
            mintTotaQtyIndex = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName) ' 04 March 2020
            mintTotalPenQtyColIndx = .GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY, ""), KeyMaps.FormColumnMap).ActualColumnName) ' 04 March 2020
            mintQtyColumnIndex = .GetColumnIndex("Qty") ' 03 March 2020
            mintPendingQtyColumnIndex = .GetColumnIndex("Pending Qty") ' 04 March 2020
            mintValueColumnIndex = .GetColumnIndex("Value") ' 05 March 2020
            mintOrderIDIndex = .GetColumnIndex("OEID")
            mintTokenIndex = .GetColumnIndex("OEToken")
            mintExchangeIndex = .GetColumnIndex("Exch")
            mintMarketIndex = .GetColumnIndex("Market") '23 March 2021
            mintSegmentIndex = .GetColumnIndex("Segment")   '23 March 2021
            mintBookTypeIndex = ctlInheritedList.GetColumnIndex("Book")
            mintPriceIndex = .GetColumnIndex("Price")
            mintExOrderNoIndex = .GetColumnIndex("Ex. Order No")
            ' This header is looked up in upper case, as "TRG PRICE", unlike the others.
            mintTriggerPrgIndex = .GetColumnIndex("Trg Price".ToUpper)  '01 April 2022
        End With
    End Sub

#End Region

#Region "Set Symbol - Instrument Name - Series "

    ''' <summary>
    ''' Each of these setters also turns the matching field on, so setting a value is enough to show
    ''' it on the search control.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal pstrSymbol As String)
            'Set the symbol on search control
            ctlSearchControl.SelectedSymbol = pstrSymbol
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property


    Public WriteOnly Property SetSeries() As String
        Set(ByVal pstrSeries As String)
            'Set the series on search control
            ctlSearchControl.SelectedSeries = pstrSeries
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal pstrInstrumentName As String)
            'Set the instrument name on search control
            ctlSearchControl.SelectedInstrumentName = pstrInstrumentName
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

#End Region


#Region " Dock Search Panel Left "

    Public Property DockSearchPanelLeft() As Boolean
        Get
            Return mblnDockSearchPanelLeft
        End Get
        Set(ByVal pblnDockSearchPanelLeft As Boolean)
            mblnDockSearchPanelLeft = pblnDockSearchPanelLeft
        End Set
    End Property

#End Region

#Region " IntializeComponent_Custom "

    ''' <summary>
    ''' Runs first in Load, before the combos and parameter arrays are set up.
    ''' </summary>
    Private Sub IntializeComponent_Custom()


        'No need to store as hide button done on the base of Ctl_Tag 
        btnDelete.Tag = ""
        btnDeleteAll.Tag = ""
        sbarStatusStrip.Visible = True
        ' Labels show left to right in the order given here.
        sbarStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {sbpTradesTotal, sbpQty, sbpPendingQty, sbpValue, sbpTradedValue}) '02 March 2020
        ctlSearchControl.ShowUserTypeSelection = False


    End Sub

    ''' <summary>
    ''' Sets up the filters, the request names and the column maps, docks the search panel beside
    ''' the book, shows its check boxes, then lists it.
    ''' </summary>
    Private Sub frmOFSBulkOrderModificationBook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IntializeComponent_Custom()
        ' Row 0 is "All" with code -1 in both tables; status "Unsent Orders" is matched by its
        ' label in ListOrders, not by its code.
        mStrBookType = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
        mStrStatus = {{"-1", "All"}, {"1", "Pending"}, {"2", "Traded"}, {"3", "Cancelled"}, {"6", "Unsent Orders"}}
        For lintRow As Integer = 0 To mStrBookType.GetUpperBound(0)
            cboBookType.Items.Add(mStrBookType(lintRow, 1))
        Next
        For lintRow As Integer = 0 To mStrStatus.GetUpperBound(0)
            cboStatus.Items.Add(mStrStatus(lintRow, 1))
        Next
        ' Selecting row 0 means the -1 fallbacks in ListOrders only matter if a selection is
        ' cleared later.
        cboBookType.SelectedIndex = 0
        cboStatus.SelectedIndex = 0
        ' Two slots more than the names set: GetDataFromServer writes the login key and the thick
        ' client flag into the last two.
        ReDim mstrNameParameters(22), mstrValueParameters(22), mstrTradeNameParameters(20), mstrTradeValueParameters(20)
        ' mstrFilterParam gets nine slots; mobjEarlyTrades starts empty for each form.
        ReDim mstrUnsentOrdersNameParameters(3), mstrUnsentOrdersValueParameters(3), mstrFilterParam(8)
        mobjEarlyTrades = New Dictionary(Of String, RecordSplitter.RecordHelper)
        SetNameParameters()
        ' The maps must exist before AutoRefresh or GetListViewRecordFromBroadcastMessage reads
        ' them.
        PopulateOrderNameLocationMapColl()
        PopulateTradeNameLocationMapColl()
        ctlSearchControl.LoginDetails = modMDI.gobjUtilityLoginDetails
        Me.AcceptButton = cmdFind
        ShowBookPanels(chkShowCombinedBook.Checked)
        ctlInheritedList.CheckBoxes = True
        modMDI.ShowDockableMsgPnl(Me, pnlSearch, "OFS OrderBook Search.", 3, pnlSearchResult, dockmanger)
        ' Must come before the call below, or ListOrders would return at once and the first
        ' listing would not happen.
        mblnLoadComplete = True
        ' Reads the filters from the controls and leaves the account prefix untouched.
        ListOrders(True, False, "", "", "", "", "", "", Nothing)
    End Sub

#End Region

#Region "Textbox numeric keypress function"
    ''' <summary>
    ''' Accepts digits, backspace (code 8), '.', tab and '/', and at most one '.': typing '.' into
    ''' "12.5" is rejected. A key already marked handled is left as it is.
    ''' </summary>
    Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'This procedure should handle the events of tbValue type controls
        If e.Handled = False Then
            e.Handled = True
            If IsNumeric(e.KeyChar) OrElse AscW(e.KeyChar) = 8 OrElse e.KeyChar = "."c OrElse
                e.KeyChar = ChrW(Keys.Tab) OrElse e.KeyChar = "/"c Then
                e.Handled = False
                If e.KeyChar = "."c AndAlso InStr(CType(sender, System.Windows.Forms.TextBox).Text, ".") > 0 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
#End Region

#Region "Process command key"

    ''' <summary>
    ''' Returning True here swallows Delete before the form or any control sees it, so Delete works
    ''' only while the order list has focus.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        'Do not process delete key if focus is not on the order list
        If keyData = Keys.Delete AndAlso Not mblnFocusOnOrdList Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region "Button click event"

    ''' <summary>
    ''' Same request as the first listing in Load, with the account prefix left alone.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        ListOrder(True, False, "", "", "", "", "", "", Nothing)

    End Sub

#End Region

#Region "List orders"

    ''' <summary>
    ''' Copies the back office account prefix into the account field only when it is not blank;
    ''' otherwise the user's entry stays.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Thin wrapper with optional defaults; note pblnSetPrefix defaults to True here, while Load
    ''' and Find pass False.
    ''' </summary>
    Public Sub ListOrder(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
    End Sub

    ''' <summary>
    ''' Entry point for every listing: full lists from Find and Load, and single updates when a
    ''' broadcast record is passed in pobjRecordHelper.
    ''' </summary>
    Public Sub ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim objAsyncResult As IAsyncResult
        Dim intStatusIndex As Integer
        Dim strAccount As String
        Dim intBookTypeIndex As Integer
        Dim objFilterParameters As modMDI.RequestBookFilterParameters

        If mblnLoadComplete Then
            ' Off the UI thread it re-enters itself through BeginInvoke and polls every 5 ms until
            ' done, so the caller blocks as with Invoke; EndInvoke then rethrows any exception
            ' from the UI-thread run.
            If Me.InvokeRequired Then
                objAsyncResult = Me.BeginInvoke(New del_ListOrders(AddressOf ListOrders), New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper})
                While Not objAsyncResult.IsCompleted
                    Thread.Sleep(5)
                End While
                Me.EndInvoke(objAsyncResult)
            Else
                SetPrefix(pblnSetPrefix)
                strAccount = ctlSearchControl.SelectedAccount
                intStatusIndex = cboStatus.SelectedIndex
                ' With no status selected, row 1 ("Pending", code 1) is used.
                If intStatusIndex = -1 Then intStatusIndex = 1

                ' The text code is compared with the number 5. The server path is taken when the
                ' local database fetch does not apply, or when the status code is 5; otherwise
                ' AutoRefresh serves the request.
                If Not (modMDI.FetchFromLocalDatabase(modMDI.gobjUtilityLoginDetails.UserId, strAccount) AndAlso mStrStatus(intStatusIndex, 0) <> 5) Then
                    ' Unsent orders are chosen by label text, case-insensitively, and go to their
                    ' own request.
                    If cboStatus.Text.Trim.ToUpper <> "Unsent Orders".Trim.ToUpper Then
                        ' No record means a full reload; with a record the incremental path below
                        ' runs.
                        If pobjRecordHelper Is Nothing Then
                            If Not (mStrStatus(intStatusIndex, 0) = 5 AndAlso pstrOrdNum.Trim.Length > 0) Then
                                ' Controls are read when asked, or when an order or trade number
                                ' is given; those passed values override the control filters.
                                If pblnGetValuesFromControl OrElse pstrOrdNum.Length > 0 OrElse pstrTrdNum.Length > 0 Then
                                    SetValueParametersFromControl(pstrOrdNum, pstrUsId, pstrExch, pstrToken, "")
                                End If
                                ' TCP is tried first; the servlet is called only when
                                ' QueryServerOverTCP returns False.
                                If modMDI.gblnBooksOverTCP Then
                                    objFilterParameters = GetRequestBookFilterParameters()
                                    If Not modMDI.QueryServerOverTCP(objFilterParameters) Then
                                        GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_OFSORDER, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
                                    End If
                                Else
                                    GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_OFSORDER, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
                                End If
                                ' The trade book is requested only while the combined view is
                                ' shown, using the trade parameter arrays and the trade flag.
                                If chkShowCombinedBook.Checked Then
                                    GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValueParameters, True, "", "")
                                End If
                            End If
                        Else
                            intBookTypeIndex = cboBookType.SelectedIndex
                            ' With no book type selected, row 1 ("Normal", code 1) is used.
                            If intBookTypeIndex = -1 Then intBookTypeIndex = 1
                            ' Updates are skipped for status 5 with an order number, for status 4,
                            ' and for book type 7; for example choosing "Auction" (row 2, code
                            ' "7") ignores broadcast records.
                            If Not ((mStrStatus(intStatusIndex, 0) = 5 AndAlso pstrOrdNum.Trim.Length > 0) OrElse mStrStatus(intStatusIndex, 0) = 4 OrElse mStrBookType(intBookTypeIndex, 0) = 7) Then
                                AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                                Infrastructure.Logger.WriteLog("After Auto Refresh Order " & pstrOrdNum & ": " & Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                            End If
                        End If
                    Else
                        ' Slot 0 is left blank and slot 1 carries the action name for the request.
                        mstrUnsentOrdersValueParameters(0) = ""
                        mstrUnsentOrdersValueParameters(1) = "listunsent"
                        GetDataByCallingServlet("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, "", "")
                    End If
                Else
                    AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                    Infrastructure.Logger.WriteLog("After Auto Refresh Order " & pstrOrdNum & ": " & Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                End If

                ' Index 0 is "All", so the Release buttons show only when a status with code 5 is
                ' picked.
                If cboStatus.SelectedIndex > 0 AndAlso mStrStatus(cboStatus.SelectedIndex, 0) = 5 Then
                    btnRelease.Visible = True
                    btnReleaseAll.Visible = True
                Else
                    btnRelease.Visible = False
                    btnReleaseAll.Visible = False
                End If

                ' Only full listings take focus, so broadcast updates do not pull focus from other
                ' controls.
                If pobjRecordHelper Is Nothing Then
                    If ctlInheritedList.GetItemCount > 0 Then ctlInheritedList.Focus()
                End If
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies fixed slots of mstrValueParameters into the TCP filter, so it must run after
    ''' SetValueParametersFromControl and its slot numbers must follow the order SetNameParameters
    ''' uses; slot 7 is not copied.
    ''' </summary>
    Private Function GetRequestBookFilterParameters() As modMDI.RequestBookFilterParameters
        Dim objFilterParameters As New modMDI.RequestBookFilterParameters
        objFilterParameters.RequestScreenID = Constants.ScreenConstants.SCREEN_LIST_ORDER
        objFilterParameters.Exchange = mstrValueParameters(0)
        objFilterParameters.Segment = mstrValueParameters(1)
        objFilterParameters.Symbol = mstrValueParameters(2)
        objFilterParameters.Market = mstrValueParameters(3)
        objFilterParameters.Series = mstrValueParameters(4)
        objFilterParameters.InstrumentType = mstrValueParameters(5)
        objFilterParameters.OptionType = mstrValueParameters(6)
        objFilterParameters.SelectedBackOfficeID = mstrValueParameters(8)
        objFilterParameters.AdminUsID = CStr(modMDI.gobjUtilityLoginDetails.UserId)
        objFilterParameters.IntraDay = mstrValueParameters(9)
        objFilterParameters.BuySellIndicator = mstrValueParameters(10)
        objFilterParameters.Group = mstrValueParameters(11)
        objFilterParameters.BookType = mstrValueParameters(12)
        objFilterParameters.Aggregate = mstrValueParameters(13)
        objFilterParameters.Status = mstrValueParameters(14)
        objFilterParameters.Token = mstrValueParameters(15)
        objFilterParameters.ExpiryDate = mstrValueParameters(16)
        objFilterParameters.OrderNumber = mstrValueParameters(17)
        objFilterParameters.StartTime = mstrValueParameters(18)
        objFilterParameters.EndTime = mstrValueParameters(19)
        objFilterParameters.StrikePrice = mstrValueParameters(20)
        objFilterParameters.CompressionMode = modMDI.SocketCompressionType
        Return objFilterParameters
    End Function

#End Region

#Region "Auto refresh"

    ''' <summary>
    ''' Applies one update or full reload to the order book, then to the trade book when shown.
    ''' Refreshes are serialized on the form.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim blnIsOrderUpdate As Boolean
        Dim strMessage As String
        Dim strWhereClause As String

        SyncLock Me
            Try
                strMessage = Nothing
                strWhereClause = Nothing
                ' The order ScreenSQL is built once per form, only when either flag is set, and
                ' shares the shared order map.
                If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                    If mobjOrderScreen Is Nothing Then
                        mobjOrderScreen = New LocalDb.ScreenSQL(modMDI.gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_ORDER), modMDI.gobjSQLScreensConn, modMDI.gobjUserScreenFieldsConn)
                        AddHandler mobjOrderScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
                        mobjOrderScreen.NameLocationMap = mobjOrderNameLocationMap
                    End If
                End If

                If pblnGetValuesFromControl Then SetValueParametersFromControl("", "", "", "", "")

                blnIsOrderUpdate = True
                ' The order part is skipped for a numeric order number of zero or less, such as
                ' "0" or "-1"; an empty string is not numeric, so it proceeds.
                If Not (IsNumeric(pstrOrdNum) AndAlso CDbl(pstrOrdNum) <= 0) Then
                    ' A trade stream message, or a price confirmation in field (0,1), is not an
                    ' order update; OrElse skips the numeric conversion when the first test
                    ' already holds.
                    If pobjRecordHelper IsNot Nothing AndAlso (pobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM OrElse CDbl(pobjRecordHelper.getField(0, 1)) = Constants.StockConstants.ORDER_PRICE_CONFIRMATION) Then
                        blnIsOrderUpdate = False
                    End If

                    If blnIsOrderUpdate Then
                        If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                            strWhereClause = GetWhereClauseForZALRORO(pstrOrdNum, pstrUsId, pstrExch, pstrToken)
                            mobjOrderScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                            strMessage = mobjOrderScreen.FullData
                        Else
                            strMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, False)
                        End If

                        ' An empty result is built once more before being used.
                        If strMessage Is Nothing OrElse strMessage.Trim.Length = 0 Then
                            If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                                mobjOrderScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                                strMessage = mobjOrderScreen.FullData
                            Else
                                strMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, False)
                            End If
                        End If

                        ' Leaving here also skips the EnabledDisable(True) call at the end.
                        If strMessage Is Nothing Then
                            Exit Sub
                        End If

                        ' A single order updates its row only when the record passes the current
                        ' filters; otherwise the whole list is replaced and column indexes are
                        ' recomputed from the new columns.
                        If pstrOrdNum.Length > 0 Then
                            If checkForFilter(pobjRecordHelper) Then
                                UpdateReqOrdEntry(strMessage, pstrOrdNum, pstrOrdTrnsCd, Nothing)
                            End If
                        Else
                            ClearOrderStatusStrip()
                            ctlInheritedList.SetMessageForOrderBook(strMessage, modMDI.glstRemarksColl, mstrInternalRemarks)
                            InitializeColumnIndexes()
                            GetLablelNSetFocus(Nothing)
                        End If
                    Else
                        ' strMessage is still Nothing here; the transaction code comes from field
                        ' (0,1) of the record.
                        UpdateReqOrdEntry(strMessage, pstrOrdNum, pobjRecordHelper.getField(0, 1), pobjRecordHelper)
                    End If
                End If

                If chkShowCombinedBook.Checked Then
                    If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                        If mobjTradeScreen Is Nothing Then
                            mobjTradeScreen = New LocalDb.ScreenSQL(modMDI.gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_TRADES), modMDI.gobjSQLScreensConn, modMDI.gobjUserScreenFieldsConn)
                            AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                            ' The trade map is rebuilt before it is handed to the new trade
                            ' ScreenSQL.
                            PopulateTradeNameLocationMapColl()
                            mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                        End If
                    End If

                    If pblnGetValuesFromControl Then SetValueParametersFromControl("", "", "", "", "")

                    ' Skipped when a record came without a trade number, for example an order
                    ' broadcast with pstrTrdNum "", or when the trade number is numeric and zero
                    ' or less.
                    If Not ((pobjRecordHelper IsNot Nothing AndAlso pstrTrdNum.Trim.Length = 0) OrElse (IsNumeric(pstrTrdNum) AndAlso CDbl(pstrTrdNum) <= 0)) Then
                        If modMDI.gblnZALROROAll OrElse modMDI.gblnZALROROSelf Then
                            strWhereClause = GetTradeWhereClauseForZALRORO(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrOrdNum)
                            mobjTradeScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                            strMessage = ""
                            strMessage = mobjTradeScreen.FullData
                        Else
                            strMessage = GetListViewRecordFromBroadcastMessage(pobjRecordHelper, True)
                        End If

                        If strMessage Is Nothing Then
                            Exit Sub
                        End If

                        ' A single trade is added only if it passes the trade filters; otherwise
                        ' the trade list is replaced.
                        If pstrTrdNum.Length > 0 Then
                            If checkForFilterTradeBook(pobjRecordHelper) Then addTrdEntry(strMessage)
                        Else
                            ctlTradeInheritedListview.SetMessage(strMessage)
                            GetTradeLablelNSetFocus(Nothing)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Errors are logged and swallowed so a bad record does not stop later refreshes;
                ' EnabledDisable(True) still runs afterwards.
                Infrastructure.Logger.WriteLog("Error in Auto Refresh" & ex.Message)
            End Try
            EnabledDisable(True)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds a one-row list message from a broadcast record, in the form "0||1|" + column count +
    ''' "~" + header + "~" + one field per column joined by "|". With columns A, B, C at locations
    ''' 4, -1 and 7 it gives "0||1|3~header~f4||f7". Returns Nothing when the list has no headers
    ''' yet.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal Is_Trade As Boolean) As String
        Dim intColumnCount As Integer
        Dim intLocation As Integer
        Dim strColumnHeaders As String()
        Dim strHeader As String
        Dim sbRecord As New System.Text.StringBuilder

        If Not Is_Trade Then
            strHeader = ctlInheritedList.GetHeaderString()
            strColumnHeaders = ctlInheritedList.GetColumnHeaders()
        Else
            strHeader = ctlTradeInheritedListview.GetHeaderString()
            strColumnHeaders = ctlTradeInheritedListview.GetColumnHeaders()
        End If

        If strColumnHeaders Is Nothing OrElse strHeader Is Nothing Then
            Return Nothing
        Else
            intColumnCount = strColumnHeaders.Length
            sbRecord.Append("0||1|")
            sbRecord.Append(intColumnCount)
            sbRecord.Append("~")
            sbRecord.Append(strHeader)
            sbRecord.Append("~")
            For intIndex As Integer = 0 To strColumnHeaders.Length - 1
                If Not Is_Trade Then
                    ' Headers are matched trimmed and in upper case; a header missing from the map
                    ' gives Nothing, which CInt turns into 0, so field 0 is used.
                    intLocation = CInt(mobjOrderNameLocationMap(strColumnHeaders(intIndex).Trim.ToUpper))
                Else
                    intLocation = CInt(mobjTradeNameLocationMap(strColumnHeaders(intIndex).Trim.ToUpper))
                End If
                If intLocation = -1 Then
                    sbRecord.Append("")
                Else
                    sbRecord.Append(pobjRecordHelper.getField(0, intLocation))
                End If
                sbRecord.Append("|")
            Next
            ' Drops only the trailing "|"; with no columns nothing was added to remove.
            If intColumnCount > 0 Then sbRecord.Remove(sbRecord.Length - 1, 1)
            Return sbRecord.ToString
        End If
    End Function

#End Region

#Region "Local database data"

    ''' <summary>
    ''' Callback for an order fetch: empty results are ignored and the handler stays attached, so a
    ''' later non-empty delivery is still used; the first real result clears the fetching flag,
    ''' detaches the handler and refreshes the form.
    ''' </summary>
    Private Sub GetDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As Thread)
        Try
            If pstrListMessage IsNot Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
                mblnFetching = False
                RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetDataFromZALRORO
                RefreshForm(pstrListMessage, "")
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in GetDataFromZALRORO" & ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Trade version of the callback; the worker thread is aborted on every call, even when the
    ''' result is empty, and any error from the abort is ignored.
    ''' </summary>
    Private Sub GetTradeDataFromZALRORO(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadReference As Thread)
        If pstrListMessage IsNot Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnTradeFetching = False
            RemoveHandler pobjClassInstance.ReturnZALROROData, AddressOf GetTradeDataFromZALRORO
            RefreshTradeBook(pstrListMessage)
            Me.Cursor = Cursors.Default
        End If
        Try
            If pobjThreadReference IsNot Nothing Then pobjThreadReference.Abort()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
