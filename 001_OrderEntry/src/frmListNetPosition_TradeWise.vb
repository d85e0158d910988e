' Holds the declarations, broadcast field maps, native list-view calls and lifetime code for a
' net-position list form. The form gathers parameter arrays, column-index fields, per-scrip
' hashtables and running totals as shared state for its other members. The constructor builds the
' designer controls and then calls Initialize_customComponent, and Dispose releases the designer
' component container before handing off to the base form.
Imports Ticker
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Text

Partial Public Class frmListNetPosition_TradeWise
    Inherits GUI.cmpForm
    Implements IBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents pnlHeader As GUI.cmpPanel
    Friend WithEvents cboReportType As GUI.cmpCombobox
    Friend WithEvents lblReportType As GUI.cmpLabel
    Private WithEvents sbpNetMTM As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpBV As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpSV As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpBQ As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpSQ As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetM2M As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetQty As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetProfit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents scNetPosition As SearchControl.SearchControl
    Friend WithEvents pnlReportType As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnResetFilters As GUI.cmpButton
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents chkdayposition As GUI.cmpCheckbox

#Region "Declarations"

#Region "Shared consts objects and variables"
    ''' <summary>
    ''' VB array bounds are inclusive, so each of these arrays has 20 slots (0 to 19), and they stay
    ''' paired index for index.
    ''' </summary>
    Private mstrNameParameters(19) As String
    Private mstrValueParameters(19) As String
    ''' <summary>
    ''' This is a writable field rather than a Const, so its starting value of 25 can be changed at
    ''' run time.
    ''' </summary>
    Private NUMBER_OF_COLUMNS As Int32 = 25
    Private mblnAggregateData As Boolean

    Private mobjNetPositionScreen As LocalDb.ScreenSQL
    Private mblnRefreshNetPosOnCheckBoxClick As Boolean
    Private mblnLoadCompleted As Boolean

    Private mblnIsColResized As Boolean = True

    ''' <summary>
    ''' The bound 5 gives six slots, 0 through 5.
    ''' </summary>
    Private mstrFilterParam(5) As String
    'Added for refresh on close of search screen
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' This starts False, so a refresh is not treated as servlet-driven until something sets it.
    ''' </summary>
    Private mblnIsServletRefresh As Boolean = False

    Private mintPartialSquareOffQty As Integer
    Private mblnDealerWiseModel As Boolean

#End Region

#Region "Column Resize Objects n Variables"

    ''' <summary>
    ''' These arrays stay Nothing until they are sized, so any read before then fails.
    ''' </summary>
    Private mintOriginalColumnWidths() As Integer
    Private mintColumnWidthsToSet() As Integer
    Private mobjHideColList As New ArrayList

    ''' <summary>
    ''' LVM_FIRST is the Win32 base value for list-view messages; the offsets below are taken from
    ''' it.
    ''' </summary>
    Const LVM_FIRST As Int32 = &H1000
    ''' <summary>
    ''' 4096 + 95 = 4191 (&amp;H105F), the wide-character column-query message; with SendMessage it
    ''' fills an LV_COLUMN passed by reference.
    ''' </summary>
    Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95
    ''' <summary>
    ''' 4096 + 96 = 4192 (&amp;H1060), the matching wide-character message that writes column
    ''' attributes back.
    ''' </summary>
    Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96

#End Region

#Region "Declaring Screen Specific  Objects"

    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection

    Private lobjDic As IDictionary

    Private mobjTokenColl_For_OPENMBP As ArrayList

    Private mobjTotalTokenColl As New ArrayList
    Private mobjCMPThread As Thread
    Private mblnStopThread As Boolean


    ''' <summary>
    ''' Each cache is kept as two separate Hashtable instances, so each pair holds two independent
    ''' maps.
    ''' </summary>
    Private mobjUniqueCMP_MTM As New Hashtable
    Private mobjWrapperUniqueCMP_MTM As Hashtable = New Hashtable

    Private mobjUniqueLTP_PerScrip As New Hashtable
    Private mobjWrapperUniqueLTP_PerScrip As Hashtable = New Hashtable

#End Region

#Region "Declaring Screen Specific  Indices"

    ''' <summary>
    ''' Each column index starts at -1, meaning no position is known yet; Short allows indexes up to
    ''' 32767.
    ''' </summary>
    Private mintTokenColIndx As Short = -1
    Private mintExchangeColIndex As Short = -1
    Private mintMarketColIndex As Short = -1
    Private mintClientColIndex As Short = -1
    Private mintSymbolColIndex As Short = -1
    Private mintDelIntrColIndx As Short = -1
    Private mintBFAVGPrcColIndex As Short = -1
    Private mintBFQtyColIndex As Short = -1
    Private mintBFValueColIndex As Short = -1
    Private mintAVGBuyPrcColIndex As Short = -1
    Private mintBuyQtyColIndex As Short = -1
    Private mintBuyValueColIndex As Short = -1

    Private mintAVGSellPrcColIndex As Short = -1
    Private mintSellQtyColIndex As Short = -1
    Private mintSellValueColIndex As Short = -1

    Private mintDayNetAvPrcColIndex As Short = -1
    Private mintDayNetQtyColIndex As Short = -1
    Private mintDayNetValueColIndex As Short = -1
    Private mintCFAvgPrcColIndex As Short = -1
    Private mintCFQtyColIndex As Short = -1
    Private mintCFValueColIndex As Short = -1
    Private mintCMPColIndx As Short = -1
    Private mintDayM2MColIndex As Short = -1
    Private mintM2MColIndex As Short = -1

    Private mintUserIdColIndex As Short = -1
    Private mintDealerIdColIndex As Short = -1
    Private mintMarketIdColIndex As Short = -1
    Private mintCMBPColIndex As Short = -1
    Private mintUniqueColIndex As Short = -1
    Private mintDividentYeildColIndex As Short = -1
    Private mintDeltaColIndex As Short = -1
    Private mintGammaColIndex As Short = -1
    Private mintThetaColIndex As Short = -1
    Private mintVegaColIndex As Short = -1
    Private mintRHOColIndex As Short = -1

    Private lvitem As ListViewItem


    Private lstrFirstItem As String
    Private lstrMPIdinList As String = ""
    Private lintMPIDColIndx As Short

    Private lintActualRecCnt As Short

    Private lintColumnCounts As Short
    Private lstrSearchKey As StringBuilder
    ''' <summary>
    ''' -1 means no list item is currently chosen for update.
    ''' </summary>
    Private mintUpdateItemIndex As Short = -1

    Private mintCFQTY As Short = 0

    ''' <summary>
    ''' The count and the Double sums start at zero, so totals built from them begin from an empty
    ''' position.
    ''' </summary>
    Private gintTotalRecs As Int32 = 0
    Private gdblBuyValue As Double = 0.0
    Private gdblSellValue As Double = 0.0
    Private gdblBuyQty As Double = 0.0
    Private gdblSellQty As Double = 0.0
    Private gdblNetValue As Double = 0.0
    Private gdblNetQty As Double = 0.0
    Private gdblNetMTM As Double = 0.0


#End Region

#End Region

    ''' <summary>
    ''' Field positions in record 0 of a trade broadcast, the trade record that frmListTrades and
    ''' checkForFilter read by number (Download.MsgTrdReplyIndexpFastTradeIndex): exchange 3, segment 4,
    ''' token 5, quantity 9, price 10, user 17, dealer 32, instrument 35, scrip 36, buy/sell 41,
    ''' intraday/delivery 42 and value 43.
    ''' </summary>
    Private Enum FIELD
        EXCHANGE = 3
        SEGMENT = 4
        TOKEN = 5
        ''' <summary>
        ''' LASTQTY has the same value 5 as TOKEN, so both names read field 5 of the record.
        ''' </summary>
        LASTQTY = 5
        SIDE = 9
        AUC_FLAG = 10
        USERID = 17
        DEALER_ID = 32
        ''' <summary>
        ''' COLUMNS is 34, and ComonFieldLocation uses it as the client code position.
        ''' </summary>
        COLUMNS = 34
        INSTRUMENT_NAME = 35
        INSTRUMENT_IDENTIFIER = 36
        UACC_STATUS = 41
        INTRA_CNC = 42
        MARKET_SEGMENT_ID = 43
        CLIENT_NAME = 44
    End Enum

    ''' <summary>
    ''' The same positions under the names GetListViewRecordFromBroadcastMessageNew reads them by.
    ''' </summary>
    Private Enum ComonFieldLocation
        audit_or_exchange_id = FIELD.EXCHANGE
        market_segment_id = FIELD.SEGMENT
        token = FIELD.TOKEN
        Contract_Mulitplier = FIELD.SIDE
        cm_account = FIELD.USERID
        dealer_id = FIELD.DEALER_ID
        CM_symbol = FIELD.INSTRUMENT_NAME
        cm_scrip = FIELD.INSTRUMENT_IDENTIFIER
        ''' <summary>
        ''' client_code resolves through FIELD.COLUMNS to 34, and account_info resolves through
        ''' FIELD.CLIENT_NAME to 44.
        ''' </summary>
        client_code = FIELD.COLUMNS
        account_info = FIELD.CLIENT_NAME
        CP = FIELD.AUC_FLAG
        VBE = FIELD.MARKET_SEGMENT_ID
        ''' <summary>
        ''' is_cover_order_original_qty points at FIELD.LASTQTY, so it reads field 5, the same field
        ''' as token.
        ''' </summary>
        is_cover_order_original_qty = FIELD.LASTQTY
        buy_or_sell = FIELD.UACC_STATUS
        intra_client = FIELD.INTRA_CNC
    End Enum

#Region "API Declarations"

    ''' <summary>
    ''' CharSet.Auto with SetLastError lets a failed send be checked with Marshal.GetLastWin32Error,
    ''' and the ByRef LV_COLUMN passes a pointer to the structure so the list view can fill it in.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Int32, ByVal wParam As Int32, ByRef objLVCOLUMN As LV_COLUMN) As Int32
    End Function

    ''' <summary>
    ''' This overload passes lParam as a plain 32-bit integer rather than a structure, so it suits
    ''' messages whose lParam is a number.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function

#End Region

#Region "New with all Initialization and Disposing of the form"

    ''' <summary>
    ''' InitializeComponent must come first so the designer-declared controls exist before
    ''' Initialize_customComponent runs.
    ''' </summary>
    Public Sub New()
        '1. Required for Windows Form Designer support
        InitializeComponent()
        '2. Initialize_customComponent()

        Me.Initialize_customComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit Dispose, when disposing is True, and not on
        ' the finalizer path.
        If disposing Then
            ' components is Nothing when the designer created no components, and this check avoids
            ' a null call.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base dispose runs in both cases, so the form's own handle and resources are released
        ' either way.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
