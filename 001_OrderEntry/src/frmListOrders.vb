' Lists orders, and when the combined view is ticked also trades, in a searchable list with
' book-type and status filters. The flow runs from the Refresh button or an outside caller into
' ListOrder. ListOrder decides whether rows come from the in-memory order map or from the server.
' ListOrders then does the work on the UI thread, choosing a TCP request, a servlet call, the
' unsent-orders servlet or an auto-refresh update. The load handler must run first: it sizes the
' parameter arrays, fills the name and location maps and sets mblnLoadComplete, and ListOrders
' does nothing until that flag is set. The parameter arrays, FullOrderDownload and mblnFromLoad
' are shared state that every listing path reads.
#Region "Imports"

Imports System.Windows.Forms
Imports InheritedList
Imports RecordSplitter
Imports Utilities

Imports VB = Microsoft.VisualBasic

Imports GUI
Imports FastradeListview

Imports System.Threading

Imports Infrastructure
Imports Infrastructure.Interfaces
Imports System.Linq
#End Region

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm
#Region "Variable Declarations"

    ''' <summary>
    ''' Parallel name and value arrays for the order-list request; GetRequestBookFilterParameters
    ''' reads the value array by fixed positions, so the slot order must match between them.
    ''' </summary>
    Dim mstrNameParameters As String()
    Dim mstrValueParameters As String()

    ''' <summary>
    ''' Name and value arrays for the unsent-orders servlet; ListOrders writes the value slots 0 and
    ''' 1 just before each call.
    ''' </summary>
    Dim mstrUnsentOrdersNameParameters As String()
    Dim mstrUnsentOrdersValueParameters As String()

    ''' <summary>
    ''' Name and value arrays for the trade-list request, sent when the combined book is shown.
    ''' </summary>
    Dim mstrTradeNameParameters As String()
    Dim mstrTradeValueParameters As String()
    Public Event EditOrderEvent As EditOrderEventEventHandler

    ''' <summary>
    ''' Rows of {code, label}; row positions match the cboBookType item positions, so SelectedIndex
    ''' picks the row whose code goes into the filters (for example index 2 gives code "7",
    ''' Auction).
    ''' </summary>
    Public mStrBookType As String(,)
    ''' <summary>
    ''' Rows of {code, label} matching the cboStatus items by position; ListOrders compares column 0
    ''' with status codes such as 5 and 4.
    ''' </summary>
    Public mStrStatus As String(,)

    ''' <summary>
    ''' Only stored and returned by DockSearchPanelLeft.
    ''' </summary>
    Private mblnDockSearchPanelLeft As Boolean

    ''''' This variable is to check if the frmListOrders is completely loaded or not. If true it is completely loaded then we can process the autorefresh data or else not.
    ''''' This flag will solve error during consequent loading of the form
    Private mblnLoadComplete As Boolean
    ''' <summary>The thread that loaded the form: its UI thread.</summary>
    Private mobjLoadThread As Thread
    ''' <summary>
    ''' Exposes the shared order map that PopulateOrderNameLocationMapColl fills during load, so
    ''' every instance of the form reads the same table.
    ''' </summary>
    Public Shared ReadOnly Property OrderLocationHash As Hashtable
        Get
            Return mobjOrderNameLocationMap
        End Get
    End Property

    ''' <summary>
    ''' Exposes the shared trade map that PopulateTradeNameLocationMapColl fills during load.
    ''' </summary>
    Public Shared ReadOnly Property TradeLocationHash As Hashtable
        Get
            Return mobjTradeNameLocationMap
        End Get
    End Property


    ''' <summary>
    ''' Backing field for IsOwnFiltered; when it is False, ListOrder sends limited-message employees
    ''' to the server instead of the memory map.
    ''' </summary>
    Dim bIsOwnFiltered As Boolean
    ''' <summary>
    ''' Backing field for PrevFilter.
    ''' </summary>
    Dim mlnOrdPrevFilter As Long

    ''' <summary>
    ''' Backing field for FullOrderDownload despite its name; when it is True, ListOrder and
    ''' ListOrders skip the memory map and blank the request values.
    ''' </summary>
    Dim mblnColumnResize As Boolean

#Region "Column Index Declarations"
    ''' <summary>
    ''' Column positions resolved once by header name in InitializeColumnIndexes, so code that reads
    ''' or totals cells does not search the headers on every row.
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
    Dim mintPendingwtColumnIndex As Short 'Added for COL Project

    Dim mintRepoTypeColumnIndex As Short    'Added for Repo Project
    Dim mintRepoAmountColumnIndex As Short  'Added for Repo Project
    Dim mintRepoPendingAmtColumnIndex As Short  'Added for Repo Project

    Dim mintSymbolIndex As Short
    Dim mintExpDateIndex As Short
    Dim mintStrkPrcIndex As Short
    Dim mintOptTypeIndex As Short
    Dim mintUseRetenIndex As Short

    Dim mintDQtyIndex As Short

    Dim mintCPCodeIndex As Short
    Dim mintClientTypeIndex As Short
    Dim mintBuySellIndex As Short
    Dim mintDelvIndex As Short
    Dim mintUserAdminIndex As Short
    Dim mintUsrRmksIndex As Short
    Dim mintGTDIndex As Short

    Dim mintClientIdIndex As Short
    Private mblnFromLoad As Boolean

#End Region

    ''' <summary>
    ''' Read by ProcessCmdKey; while False, the Delete key is swallowed before it reaches any
    ''' control.
    ''' </summary>
    Private mblnFocusOnOrdList As Boolean

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnDeleteAll As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents btnRelease As GUI.cmpButton
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents btnReleaseAll As GUI.cmpButton
    Friend WithEvents chkShowCombinedBook As GUI.cmpCheckbox
    ''' <summary>
    ''' Status-bar panels that IntializeComponent_Custom appends to the status strip in a fixed
    ''' order.
    ''' </summary>
    Private WithEvents sbpTradesTotal As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpPendingQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpTradedValue As System.Windows.Forms.ToolStripStatusLabel
#End Region
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Stored in mblnColumnResize; setting it makes every ListOrder call fetch the full book
    ''' through ListOrders rather than the memory map.
    ''' </summary>
    Public Property FullOrderDownload() As Boolean
        Get
            Return mblnColumnResize
        End Get
        Set(ByVal Value As Boolean)
            mblnColumnResize = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by ListOrder to decide whether a limited-message employee's search may be served from
    ''' memory.
    ''' </summary>
    Public Property IsOwnFiltered() As Boolean
        Get
            Return bIsOwnFiltered
        End Get
        Set(ByVal value As Boolean)
            bIsOwnFiltered = value
        End Set
    End Property
    Public Property PrevFilter() As Long
        Get
            Return mlnOrdPrevFilter
        End Get
        Set(ByVal value As Long)
            mlnOrdPrevFilter = value
        End Set
    End Property
    ''' <summary>
    ''' Finds each column by its header text in the list control, so it must run after the list
    ''' columns exist. The three total columns take their header from the form's key map entry
    ''' (ActualColumnName), not from a fixed string.
    ''' </summary>
    Private Sub InitializeColumnIndexes()
        With ctlInheritedList

            mintInstrumentIndex = .GetColumnIndex("Inst Type")
            ' The cast assumes the key map entry for the totals is a FormColumnMap.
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
            mintBookTypeIndex = ctlInheritedList.GetColumnIndex("Book")
            mintPriceIndex = .GetColumnIndex("Price")
            mintExOrderNoIndex = .GetColumnIndex("Ex. Order No")
            ' These headers are passed in upper case, unlike most others, so the lookup must match
            ' the list's upper-cased header text.
            mintTriggerPrgIndex = .GetColumnIndex("Trg Price".ToUpper)

            mintPendingwtColumnIndex = .GetColumnIndex("Pending Wt.")
            mintRepoTypeColumnIndex = .GetColumnIndex("TrnfType".ToUpper)
            mintRepoAmountColumnIndex = .GetColumnIndex("Amt(in Lacs)".ToUpper)
            mintRepoPendingAmtColumnIndex = .GetColumnIndex("Pending Amt(in Lacs)".ToUpper)

            mintSymbolIndex = .GetColumnIndex("Symbol")
            mintExpDateIndex = .GetColumnIndex("Expiry Dt")
            mintStrkPrcIndex = .GetColumnIndex("Strike Price")
            mintDQtyIndex = .GetColumnIndex("D Qty")
            mintClientTypeIndex = .GetColumnIndex("Pro Cli")
            mintOptTypeIndex = .GetColumnIndex("OEOptionType")
            mintUseRetenIndex = .GetColumnIndex("Use Retn")
            mintCPCodeIndex = .GetColumnIndex("CP Code")
            mintBuySellIndex = .GetColumnIndex("Buy/Sell")
            mintDelvIndex = .GetColumnIndex("Intra/CNC")
            mintUserAdminIndex = .GetColumnIndex("User/Admin")
            mintUsrRmksIndex = .GetColumnIndex("Reason")
            mintGTDIndex = .GetColumnIndex("OEGoodTillDate")
            mintClientIdIndex = .GetColumnIndex("Client Id")

        End With
    End Sub
    ''' <summary>
    ''' Each Set* property both preselects a value in the search control and makes that filter
    ''' visible, so a caller can open the form already narrowed.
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
    ''' Stores both the numeric exchange id, looked up from the name, and the name itself, because
    ''' ListOrder reads SelectedExchangeId for script lookups.
    ''' </summary>
    Public WriteOnly Property SetExchange() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(Value)
            ctlSearchControl.selectedExchange = Value
            ctlSearchControl.ShowExchange = True
        End Set
    End Property


    Public Property DockSearchPanelLeft() As Boolean
        Get
            Return mblnDockSearchPanelLeft
        End Get
        Set(ByVal Value As Boolean)
            mblnDockSearchPanelLeft = Value
        End Set
    End Property
    ''' <summary>
    ''' Runs at the start of load. It clears the delete buttons' tags and appends the five status
    ''' panels in display order: trades total, qty, pending qty, value, traded value.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        btnDelete.Tag = ""
        btnDeleteAll.Tag = ""
        sbarStatusStrip.Visible = True
        sbarStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {sbpTradesTotal, sbpQty, sbpPendingQty, sbpValue, sbpTradedValue})
        Me.ctlSearchControl.ShowUserTypeSelection = False
    End Sub

    ''' <summary>
    ''' Sets up the filters, the request names and the column maps, then lists the whole book.
    ''' </summary>
    Private Sub frmListOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjLoadThread = Thread.CurrentThread
        IntializeComponent_Custom()
        ' Column 0 holds the code sent to the server or compared in ListOrders, and column 1 holds
        ' the combo label; the loops below add the labels in row order so the combo index equals
        ' the row.
        mStrBookType = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
        mStrStatus = {{"-1", "All"}, {"1", "Pending"}, {"2", "Traded"}, {"3", "Cancelled"}, {"6", "Unsent Orders"}}
        For lintRow As Integer = 0 To mStrBookType.GetUpperBound(0)
            cboBookType.Items.Add(mStrBookType(lintRow, 1))
        Next
        For lintRow As Integer = 0 To mStrStatus.GetUpperBound(0)
            cboStatus.Items.Add(mStrStatus(lintRow, 1))
        Next
        ' Both filters start on "All" (code -1), which also makes ListOrders show the Release
        ' buttons on the first listing.
        cboBookType.SelectedIndex = 0
        cboStatus.SelectedIndex = 0
        ' Two slots more than the names set: GetDataFromServer writes the login key and the thick
        ' client flag into the last two.
        ReDim mstrNameParameters(27), mstrValueParameters(27), mstrTradeNameParameters(20), mstrTradeValueParameters(20)
        ReDim mstrUnsentOrdersNameParameters(3), mstrUnsentOrdersValueParameters(3), mstrFilterParam(8)
        ' The early-trade dictionary and its lock object are created here, before any listing can
        ' run.
        mobjEarlyTrades = New Dictionary(Of String, RecordHelper)
        messagesLock = New Object
        ' Name parameters are set after the ReDim above, because the arrays must already be sized
        ' when they are filled.
        SetNameParameters()
        PopulateOrderNameLocationMapColl()
        PopulateTradeNameLocationMapColl()
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        Me.AcceptButton = cmdFind
        ShowBookPanels(chkShowCombinedBook.Checked)
        ShowDockableMsgPnl(Me, pnlSearch, "OrderBook Search.", 3, pnlSearchResult, dockmanger)
        ' From here on, ListOrders will act; calls that arrive earlier, including auto-refresh
        ' calls, are ignored.
        mblnLoadComplete = True
        ' While this flag is set, ListOrders blanks the value parameters, so the first request
        ' lists the whole book regardless of the search control.
        mblnFromLoad = True
        ListOrders(False, False, "", "", "", "", "", "", Nothing)
    End Sub
#End Region
    ''' <summary>
    ''' Pressing Delete returns True (handled) whenever the order list does not have focus, so the
    ''' key never deletes text or rows elsewhere. Delete with a modifier such as Shift does not
    ''' equal Keys.Delete and passes through.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If (keyData = Keys.Delete) And (mblnFocusOnOrdList = False) Then
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' The user-type test is the one ListOrder uses. A non-admin user gets the memory path when
    ''' gblnIsAdminMenu is False or gbAllInMemory is True. For example, an employee with
    ''' gblnIsAdminMenu True and gbAllInMemory False takes the Else branch and always lists from the
    ''' server.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        'Please make your changes in ListOrder method

        If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (Not (gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu) OrElse gbAllInMemory) Then
            ' cmdFind is focused after a mouse press (see MouseDown) or after an earlier click;
            ' that case passes pblnIsGetFromMemory False, so ListOrder goes straight to
            ' ListOrders.
            SetValueParametersFromControl("", "", "", "", "")

            'This code is to handle the situation when form loaded or this method called
            'If from search click & form data is accessed from memory & if row is selected 
            'Then on hitting search click it automatically subscribes 26 field for selected order
            'To fix this problem put the below code
            If cmdFind.Focused Then
                'Press HotKey(ALT + /) or ViewMenu or Click on Toolbar
                ListOrder(True, False, False, "", "", "", "", "", "", Nothing)
            Else
                'Hit search button
                ListOrder(True, False, True, "", "", "", "", "", "", Nothing)
            End If

        Else
            ' Admin-style users always reload the search values and list through ListOrders; the
            ' memory map is not consulted.
            SetValueParametersFromControl("", "", "", "", "")
            ListOrder(True, False, False, "", "", "", "", "", "", Nothing)
        End If
        ' Focus is left on the button, so later invocations while it keeps focus take the focused,
        ' server-listing branch above.
        Me.cmdFind.Focus()
    End Sub


    ''' <summary>
    ''' A pressed Refresh takes the focus, as Windows gives it, so that its click lists the server's rows.
    ''' </summary>
    Private Sub cmdFind_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cmdFind.MouseDown
        cmdFind.Focus()
    End Sub

    ''' <summary>
    ''' Presets the search account to the back-office account prefix only when asked and only when
    ''' the prefix is not blank after trimming; otherwise the selected account is left as it is.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix

            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses between the in-memory order map and a server listing. For memory-mode users, when
    ''' asked to use memory, it first resolves the selected script to a script id. With no script
    ''' and a large map, or with FullOrderDownload, it lists the whole book. Otherwise it reads
    ''' matching rows from the memory map when IsFilterAll allows it and fewer than 1000 orders are
    ''' held, and falls back to ListOrders for everything else.
    ''' </summary>
    Public Sub ListOrder(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pblnIsGetFromMemory As Boolean = True, Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

        If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (Not (gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu) OrElse gbAllInMemory) Then

            Dim strLegendIdFromGrid As String = ""
            ' "0" means no script was resolved; it stays "0" when the exchange or market is unset
            ' or the lookup returns Nothing.
            Dim strScriptCodeFromControl As String = "0"

            If pblnIsGetFromMemory Then

                ' Equity and EGR scripts are keyed by symbol and series and always looked up under
                ' the equity market id; other markets need the full contract key below.
                If ctlSearchControl.SelectedMarketId = Constants.General.MKT_EQUITY_VALUE OrElse ctlSearchControl.SelectedMarketId = Constants.General.MKT_EGR_VALUE Then

                    ' "", "0" and "-1" all mean no exchange is selected, so no lookup is made.
                    If ctlSearchControl.SelectedExchangeId <> "" AndAlso ctlSearchControl.SelectedExchangeId <> "0" AndAlso ctlSearchControl.SelectedExchangeId <> "-1" Then

                        Dim objTempScrip As Utilities.SecurityBase = gobjBusinessLogic.ScriptDetails.GetScript(CInt(ctlSearchControl.SelectedExchangeId), CInt(Constants.General.MKT_EQUITY_VALUE), ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries)

                        If Not objTempScrip Is Nothing Then

                            strScriptCodeFromControl = CStr(objTempScrip.Id)

                        End If

                    End If
                Else
                    If ctlSearchControl.SelectedExchangeId <> "" AndAlso ctlSearchControl.SelectedExchangeId <> "0" AndAlso ctlSearchControl.SelectedExchangeId <> "-1" AndAlso ctlSearchControl.SelectedMarketId <> "" AndAlso ctlSearchControl.SelectedMarketId <> "0" AndAlso ctlSearchControl.SelectedMarketId <> "-1" Then

                        ' The expiry shown in the control is converted to its long form, and the
                        ' strike price to its stored form, before the contract lookup, so the key
                        ' matches how contracts are held.
                        Dim objTempScrip As Utilities.ContractBase = gobjBusinessLogic.ScriptDetails.GetScript(CInt(ctlSearchControl.SelectedExchangeId), CInt(ctlSearchControl.SelectedMarketId), ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedInstrumentName, gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(ctlSearchControl.SelectedExchangeId), ctlSearchControl.SelectedDisplayExpiryDate, ctlSearchControl.SelectedMarketId), UtilitiesHelper.UtilityScript.GetActualStrikePrice(ctlSearchControl.SelectedStrikePrice, CInt(ctlSearchControl.SelectedMarketId)), ctlSearchControl.SelectedOptionType)

                        If Not objTempScrip Is Nothing Then

                            strScriptCodeFromControl = CStr(objTempScrip.Id)

                        End If
                    End If
                End If

                ' The memory decisions below apply only when the full order book has not been
                ' requested.
                If Not FullOrderDownload Then
                    'If User has not opened ll orders then code will first check how many orders are currently in hash table.
                    Dim pTotOrder As Integer = 0
                    ' A missing order map counts as zero orders, so the size tests below treat it
                    ' as small.
                    If gOrderMap IsNot Nothing Then
                        pTotOrder = gOrderMap.Count
                    End If
                    ' The 1000 limits are strict on both sides. With no script and 1500 orders,
                    ' this branch lists the whole book from the server. With exactly 1000 orders,
                    ' the call falls through, and because pTotOrder < 1000 is also false, the
                    ' later branches call ListOrders.
                    If (strScriptCodeFromControl <= 0 OrElse strScriptCodeFromControl = "") AndAlso pTotOrder > 1000 Then
                        ' In above condition user can provide o for  all market. 
                        ListOrders(False, False, "", "", "", "", "", "", Nothing)
                    Else
                        ' When mblnFromLoad is set, this branch lists nothing at all. The load
                        ' path fetches through ListOrders instead.
                        If Not mblnFromLoad Then
                            ' Limited-message employees whose search is not own-filtered always go
                            ' to ListOrders, whether or not a script was chosen.
                            If Not IsOwnFiltered AndAlso (gbLtdMsgSend AndAlso gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE) Then
                                ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                            Else
                                'Get Orders from Memory Hash for that script only
                                If (strScriptCodeFromControl <> "" AndAlso strScriptCodeFromControl <> "0") Then
                                    'Script is selected
                                    ' For last Condition Please check method GetFilterSequence() passing parameters
                                    ' 4 values ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedAccount   ,
                                    If IsFilterAll(strScriptCodeFromControl) AndAlso pTotOrder < 1000 Then
                                        ' The exchange id is round-tripped through CInt to
                                        ' normalise its text, so it throws if the id is not
                                        ' numeric. An empty result means no row matched, and the
                                        ' list is cleared.
                                        strLegendIdFromGrid = FetchDataFromMemoryHash(strScriptCodeFromControl, CStr(CInt(ctlSearchControl.SelectedExchangeId)), ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedAccount, "")
                                        If strLegendIdFromGrid = "" Then
                                            ClearList(Nothing)
                                        End If
                                        ' The trade book is always fetched from the server; only
                                        ' order rows come from memory.
                                        If chkShowCombinedBook.Checked Then
                                            GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValueParameters, True, "", "")
                                        End If
                                    Else
                                        ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                                    End If

                                    ' Totals are recalculated only when memory rows were shown;
                                    ' after a server listing, that path maintains the totals
                                    ' itself.
                                    If strLegendIdFromGrid <> "" Then
                                        ReCalculateTotals()
                                    End If

                                Else
                                    ' The same test as for a selected script, but an empty memory
                                    ' result does not clear the list here.
                                    If IsFilterAll(strScriptCodeFromControl) AndAlso pTotOrder < 1000 Then
                                        strLegendIdFromGrid = FetchDataFromMemoryHash(strScriptCodeFromControl, CStr(CInt(ctlSearchControl.SelectedExchangeId)), ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedAccount, "")
                                    Else
                                        ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                                    End If
                                End If
                            End If
                        End If

                    End If
                Else
                    ' A full download ignores the search values and the prefix, and lists every
                    ' order.
                    ListOrders(False, False, "", "", "", "", "", "", Nothing)
                End If
            Else

                ' A caller that asks for no memory lookup goes straight to the server path with
                ' its own arguments.
                ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
            End If

        Else
            ListOrders(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)

        End If

    End Sub

    ''' <summary>
    ''' Entry point for both user searches and pushed updates. pobjRecordHelper is Nothing for
    ''' searches and carries the broadcast record for updates. It picks the data source from the
    ''' local-database check, the status filter, the book type and the record kind, then sets the
    ''' Release buttons and focus.
    ''' </summary>
    Public Sub ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordHelper)
        ' Calls made before load completes are dropped silently, because the combos, arrays and
        ' maps are not ready yet.
        If mblnLoadComplete Then
            ' When called from another thread, the call is marshalled to the UI thread and the
            ' caller waits for it. The wait polls every 5 ms rather than blocking on the async
            ' handle, and EndInvoke then rethrows any exception raised on the UI thread.
            If Me.InvokeRequired Then
                Dim d As New del_ListOrders(AddressOf ListOrders)
                Dim objTempResult As IAsyncResult = Me.BeginInvoke(d, New Object() {pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper})
                While objTempResult.IsCompleted = False
                    Thread.Sleep(5)
                End While

                Me.EndInvoke(objTempResult)
            Else
                Logger.WriteLog("In ListOrders : " + pstrOrdNum.ToString)
                ' The prefix is applied before the account is read, so a preset prefix takes part
                ' in the local-database decision.
                SetPrefix(pblnSetPrefix)
                Dim strAcForFilter As String = ctlSearchControl.SelectedAccount
                Dim inStsIndx As Integer = cboStatus.SelectedIndex
                ' With no status selected, index 1 is used; with the rows set at load, that is
                ' code "1", Pending.
                If inStsIndx = -1 Then
                    inStsIndx = 1
                End If

                ' The server and unsent paths run when the local database is not used for this
                ' user and account, or when the status code is 5. Otherwise the request goes to
                ' AutoRefresh.
                If Not FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, strAcForFilter) OrElse mStrStatus(inStsIndx, 0) = 5 Then
                    ' The status is matched by its label text, case-insensitively, so renaming the
                    ' "Unsent Orders" combo item would change which servlet runs.
                    If cboStatus.Text.Trim.ToUpper <> "Unsent Orders".Trim.ToUpper Then
                        ' No record means a search request; a record means a single pushed order
                        ' or trade to merge.
                        If pobjRecordHelper Is Nothing Then
                            ' A status code of 5 together with an order number lists nothing here.
                            If mStrStatus(inStsIndx, 0) = 5 AndAlso pstrOrdNum.Trim.Length > 0 Then
                            Else
                                ' Search values are reread from the control when the caller asks,
                                ' or when an order or trade number narrows the request.
                                If pblnGetValuesFromControl OrElse (pstrOrdNum.Length > 0) OrElse pstrTrdNum.Length > 0 Then
                                    SetValueParametersFromControl(pstrOrdNum, pstrUsId, pstrExch, pstrToken, "")
                                End If

                                If gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso (Not (gobjUtilityLoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso gblnIsAdminMenu) OrElse gbAllInMemory) Then

                                    ' Blanking every value slot clears the filters for a full-book
                                    ' request. Limited-message employees then get their own user
                                    ' id in slot 8 and "True" in slot 25, so the request stays
                                    ' limited to them.
                                    If FullOrderDownload OrElse mblnFromLoad Then
                                        Dim i As Integer = 0
                                        For i = 0 To mstrValueParameters.Length - 1
                                            mstrValueParameters(i) = ""
                                        Next
                                        If (mblnFromLoad OrElse FullOrderDownload) AndAlso gbLtdMsgSend AndAlso gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                                            mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
                                            mstrValueParameters(25) = CStr(True)
                                        End If
                                    End If

                                End If

                                ' Over TCP, the request is built from the same value array. A
                                ' False return from the TCP query repeats the request over HTTP,
                                ' so both transports must accept the same filter positions.
                                If gblnBooksOverTCP Then
                                    'TCP_CHANGE: changes to send request & getting response over TCP
                                    Dim lobjRequestBookFilterParameters As RequestBookFilterParameters
                                    lobjRequestBookFilterParameters = GetRequestBookFilterParameters()

                                    If Not QueryServerOverTCP(lobjRequestBookFilterParameters) Then
                                        'second time calling for HTTP call
                                        GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_ORDER, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
                                    End If
                                Else
                                    GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_ORDER, mstrNameParameters, mstrValueParameters, False, "", pstrOrdNum)
                                End If

                                ' The trade book follows the order book, so both lists reflect the
                                ' same moment.
                                If chkShowCombinedBook.Checked Then
                                    GetDataByCallingServlet(Constants.OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValueParameters, True, "", "")
                                End If
                            End If
                        Else
                            ' With no book type selected, index 1 is used, which is code "1",
                            ' Normal, with the rows set at load.
                            Dim inBkTypeIndex As Integer = cboBookType.SelectedIndex
                            If inBkTypeIndex = -1 Then
                                inBkTypeIndex = 1
                            End If

                            Dim strTemp As String = mStrStatus(inStsIndx, 0)
                            Dim strTemp1 As String = CStr(inBkTypeIndex)

                            ' Pushed updates go to AutoRefresh unless the status is 5 with an
                            ' order number, or the status is 4, or the book is Auction (code 7).
                            ' Those cases update the in-memory map directly instead.
                            If Not ((mStrStatus(inStsIndx, 0) = 5 AndAlso pstrOrdNum.Trim.Length > 0) OrElse (mStrStatus(inStsIndx, 0) = 4 OrElse mStrBookType(inBkTypeIndex, 0) = 7)) Then
                                Call AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                                Logger.WriteLog("After Auto Refresh Order " & pstrOrdNum.ToString & ": " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                            Else
                                Logger.WriteLog("ListOrders : Else1  " & pstrOrdNum.ToString & ": " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                                Logger.WriteLog("ListOrders Else2 : " & strTemp & ":" & strTemp1)

                                Dim lstrListViewRecord As String = Nothing
                                Dim lblnHashFromListview As Boolean = True
                                ' Trade-stream records are merged as raw records; any other record
                                ' is first turned into a list-view record line.
                                If pobjRecordHelper IsNot Nothing AndAlso pobjRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM Then
                                    lblnHashFromListview = False
                                End If
                                If lblnHashFromListview Then
                                    lstrListViewRecord = Me.GetListViewRecordFromBCASTMsgForInMemory(pobjRecordHelper, False)
                                    Me.UpdateInMemoryHashOnAutoRefresh(lstrListViewRecord, True, Nothing, "")
                                Else
                                    Me.UpdateInMemoryHashOnAutoRefresh(Nothing, False, pobjRecordHelper, "")
                                End If

                            End If
                        End If
                    Else
                        ' Slot 1 carries the action name for the unsent-orders servlet and slot 0
                        ' is blanked.
                        mstrUnsentOrdersValueParameters(0) = ""
                        mstrUnsentOrdersValueParameters(1) = "listunsent"
                        GetDataByCallingServlet("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, "", "")
                    End If
                Else
                    ' The local-database path handles searches and pushed records alike through
                    ' AutoRefresh.
                    Call AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper)
                    Logger.WriteLog("After Auto Refresh Order " & pstrOrdNum & ": " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss.fffff"))
                End If
                ' Release and Release All show only for status code 5 or "All" (-1); with no
                ' selection, they are hidden.
                If cboStatus.SelectedIndex > -1 AndAlso (mStrStatus(cboStatus.SelectedIndex, 0) = 5 OrElse mStrStatus(cboStatus.SelectedIndex, 0) = -1) Then
                    btnRelease.Visible = True
                    btnReleaseAll.Visible = True
                Else
                    btnRelease.Visible = False
                    btnReleaseAll.Visible = False
                End If
                ' Focus moves to the list only after a search that returned rows, and only when
                ' the search panel is not set to open by default; pushed updates never move focus.
                If gblnDefaultOpenSearchPanelInBooks = False Then
                    If pobjRecordHelper Is Nothing Then
                        If ctlInheritedList.GetItemCount > 0 Then
                            ctlInheritedList.Focus()
                        End If
                    End If
                End If
                ' The cursor is reset on every UI-thread pass, including pushed updates.
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the TCP request by reading fixed slots of mstrValueParameters, so it must be called
    ''' after those values are set.
    ''' </summary>
    Private Function GetRequestBookFilterParameters() As RequestBookFilterParameters
        Dim lobjRequestBookFilterParameters As RequestBookFilterParameters
        lobjRequestBookFilterParameters = New RequestBookFilterParameters()

        lobjRequestBookFilterParameters.RequestScreenID = Constants.ScreenConstants.SCREEN_LIST_ORDER
        ' Slot positions follow the servlet parameter order: slot 2 is the symbol and slot 3 the
        ' market, as the inline notes record. Slot 7 and slots 21 and above are not sent over TCP.
        lobjRequestBookFilterParameters.Exchange = mstrValueParameters(0) 'lstrExchange
        lobjRequestBookFilterParameters.Segment = mstrValueParameters(1) 'lstrMarket
        lobjRequestBookFilterParameters.Symbol = mstrValueParameters(2) 'lstrSymbol  'Changed for NSE Segmentation: Previously It was mstrValueParameters(3) 
        lobjRequestBookFilterParameters.Market = mstrValueParameters(3) 'lstrSeries  'Changed for NSE Segmentation: Previously It was mstrValueParameters(2)
        lobjRequestBookFilterParameters.Series = mstrValueParameters(4)
        lobjRequestBookFilterParameters.InstrumentType = mstrValueParameters(5) ' lstrInstrumentType
        lobjRequestBookFilterParameters.OptionType = mstrValueParameters(6)

        ' Slot 8 holds the back-office id, which ListOrders sets to the user id for
        ' limited-message employees.
        lobjRequestBookFilterParameters.SelectedBackOfficeID = mstrValueParameters(8)
        ' The admin id is always the logged-in user, whatever filter values were chosen.
        lobjRequestBookFilterParameters.AdminUsID = CStr(gobjUtilityLoginDetails.UserId)

        lobjRequestBookFilterParameters.IntraDay = mstrValueParameters(9)
        lobjRequestBookFilterParameters.BuySellIndicator = mstrValueParameters(10)
        lobjRequestBookFilterParameters.Group = mstrValueParameters(11)
        lobjRequestBookFilterParameters.BookType = mstrValueParameters(12)
        lobjRequestBookFilterParameters.Aggregate = mstrValueParameters(13)
        lobjRequestBookFilterParameters.Status = mstrValueParameters(14)
        lobjRequestBookFilterParameters.Token = mstrValueParameters(15)
        lobjRequestBookFilterParameters.ExpiryDate = mstrValueParameters(16)
        lobjRequestBookFilterParameters.OrderNumber = mstrValueParameters(17)
        lobjRequestBookFilterParameters.StartTime = mstrValueParameters(18)
        lobjRequestBookFilterParameters.EndTime = mstrValueParameters(19)
        lobjRequestBookFilterParameters.StrikePrice = mstrValueParameters(20)

        ' The compression mode comes from SocketCompressionType, so both sides must agree on it.
        lobjRequestBookFilterParameters.CompressionMode = SocketCompressionType

        Return lobjRequestBookFilterParameters
    End Function



End Class
