' Declares the net position list form: its constructor, its Dispose override, the designer
' controls, and the fields the rest of the class works from. Dispose raises the auto-update stop
' flag before releasing anything, and the Win32 SendMessage imports and ListView message constants
' let the class read and set list view columns directly. Most fields cache column positions,
' per-row figures and running totals, and the list code shares them.
#Region "Imports Directives"

Imports InheritedList
Imports GUI
Imports Utilities
Imports System.ComponentModel
Imports SearchControl
Imports System.Runtime.InteropServices

#End Region

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent runs first, so the designer controls already exist when
    ''' Initialize_customComponent runs after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Initialize_customComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The MTM thread, a foreground thread, ends with the book (the hidden one's and My Home's
        ' at a Log Out), or it would keep the program alive.
        IsStopAutoupdateThread = True
        ' The stop flag above is set outside this check, so it is raised on both the explicit and
        ' the finalizer path. The designer container is released only when disposing is True.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base class Dispose runs on both paths, after this class has released its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents btnSquareoffAll As GUI.cmpButton
    Friend WithEvents btnSquareOff As GUI.cmpButton
    Friend WithEvents pnlHeader As GUI.cmpPanel
    Friend WithEvents chkBroughtForward As System.Windows.Forms.CheckBox
    Friend WithEvents chkDaysPosition As System.Windows.Forms.CheckBox
    Friend WithEvents chkCarryForward As System.Windows.Forms.CheckBox
    Friend WithEvents cboReportType As GUI.cmpCombobox
    Friend WithEvents lblReportType As GUI.cmpLabel

    ''' <summary>
    ''' These status bar panes are Private, unlike the Friend controls above, so only this class can
    ''' reach them.
    ''' </summary>
    Private WithEvents sbpNetValue As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetMTM As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetProfit As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpBV As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpSV As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpBQ As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpSQ As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents sbpNetQty As System.Windows.Forms.ToolStripStatusLabel

    Friend WithEvents SquareOffALLDisableTimer As System.Windows.Forms.Timer
    Friend WithEvents SquareOffSelectedDisableTimer As System.Windows.Forms.Timer
    Friend WithEvents btnPartialSquareOff As GUI.cmpButton
#End Region

#Region "Variable declaration"
    ''' <summary>
    ''' Auto resolves to the Unicode SendMessage entry point on Unicode Windows. The column
    ''' structure is passed ByRef so the list view can fill it on a get-column message and read it
    ''' on a set-column message.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, _
                                    ByRef objLVCOLUMN As LV_COLUMN) As Integer
    ''' <summary>
    ''' This overload passes lParam as a plain Integer, for messages that take a number rather than
    ''' a structure.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
    ''' <summary>
    ''' A VB array bound is the upper index, so each of these arrays holds 21 slots, 0 to 20.
    ''' </summary>
    Private mstrNameParameters(20) As String
    Private mstrValueParameters(20) As String
    ''' <summary>
    ''' This is an instance field, not a Const, so the value can be changed at run time.
    ''' </summary>
    Private NUMBER_OF_COLUMNS As Integer = 25
    Private mintAggregateData As Integer = 0
    Private mobjNetPositionScreen As LocalDb.ScreenSQL
    Private mblnRefreshNetPosOnCheckBoxClick As Boolean
    Private mblnLoadCompleted As Boolean

    'Changes For Customisation Screen --Start
    Private Shared mobjNetPosLocationMap As Hashtable
    Private mobjNetPosColHeaders() As String
    Private mblnIsColResized As Boolean = True
    'Changes For Customisation Screen --End
    Private mstrFilterParam(8) As String
    Private mblnDockpnlstate As Boolean
    Private mblnIsServletRefresh As Boolean = False
    Private mintPartialSquareOffQty As Integer
    Private mobjPartialTradeModification As PartialTradeModification
    Private mblnFromNetPosMenuClick As Boolean = False
    Private mblnFromLoad As Boolean = False
    ''' <summary>
    ''' The helper comes from GetInstance when each form instance is constructed, not from New.
    ''' </summary>
    Private mobjUtilityEMS As UtilitiesHelper.UtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
    Private bIsShiftKey As Boolean = False
    Private bIsOwnFiltered As Boolean = False
    Private mblnColumnResize As Boolean = False
    ''' <summary>
    ''' These arrays are declared without a size, so they are Nothing until they are given storage.
    ''' </summary>
    Private mintOriginalColumnWidths() As Integer
    Private mintColumnWidthsToSet() As Integer

    'Minor changes
    Private mobjHideColList As New ArrayList
    ''' <summary>
    ''' The int prefix stands, but these fields are Strings that start empty rather than numbers
    ''' starting at 0.
    ''' </summary>
    Private mintExchId As String = ""
    Private mintMktId As String = ""
    Private mstrSegName As String = ""
    Private mstrTokenVal As String = ""
    Private mstrDelIntra As String = ""
    Private mstrDelIntraDescp As String = ""
    Private mlngBuyQty As Long = 0
    Private mlngSellQty As Long = 0
    Private mdblBuyVal As Double = 0
    Private mdblSellVal As Double = 0
    Private mdblAvgBprice As Double = 0
    Private mdblAvgSPrice As Double = 0
    Private mlngBroadLot As Long = 0
    Private mstruserID As String
    ''' <summary>
    ''' CStr(0) makes this start as the text "0", not an empty string.
    ''' </summary>
    Private mstrAdminUSID As String = CStr(0)
    Private mMPCnid As Short = 0
    Private mSDvalue As ZALRORO.StartOfDayPositions.SDvalues
    Private mlngBuytrdlmtQty As Long
    Private mlngSelltrdlmtQty As Long
    'end
    Private mdblCFVal As Double = 0
    Private mdblCfApr As Double = 0
    Private mlngCfQty As Long = 0
    Private mdblTDYVal As Double = 0
    Private mdblTDYApr As Double = 0
    Private mlngTDYQty As Long = 0

    Private mdblPL As Double = 0
    Private mSdNetAmnt As Double = 0
    Private mSdNetQty As Long = 0

    Private mdblTDYPL As Double = 0

    ' Constant Declaration
    Private Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' LVCF_ORDER is the column mask bit that marks the column's display-order field as valid in a
    ''' get or set.
    ''' </summary>
    Private Const LVCF_ORDER As Integer = &H20
    ''' <summary>
    ''' 4096 + 95 = 4191 (&amp;H105F) and 4096 + 96 = 4192 (&amp;H1060) are the Unicode get-column
    ''' and set-column list view messages. This matches the Unicode entry points declared above.
    ''' </summary>
    Private Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95

    Private Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96

    ''For Ticker - 07-MAY-2013 - start

    Private messagesLock As New Object

    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As ScriptCollection
    Private mobjTokenColl_For_OPENMBP As ArrayList
    Private mobjTotalTokenColl As New ArrayList
    ''' <summary>
    ''' A thread field holds no thread until one is assigned. The Dispose override above stops work
    ''' through a flag, not through this reference.
    ''' </summary>
    Private mobjCMPThread As System.Threading.Thread

    ''' <summary>
    ''' Both pairs of tables are created when the form is constructed, so they are empty but never
    ''' Nothing at the start.
    ''' </summary>
    Private mobjUniqueCMP_MTM As Hashtable = New Hashtable
    Private mobjWrapperUniqueCMP_MTM As Hashtable = New Hashtable

    Private mobjUniqueLTP_PerScrip As Hashtable = New Hashtable
    Private mobjWrapperUniqueLTP_PerScrip As Hashtable = New Hashtable

    ''For Ticker - 07-MAY-2013 - end

    'Declaration for Columns Index 
    Private gintTotalRecs As Integer = 0
    ''' <summary>
    ''' The grand quantity totals are Doubles, while the per-row and running quantity fields below
    ''' are Integers. Mixing them widens the Integers to Double.
    ''' </summary>
    Private gdblBuyValue As Double = 0
    Private gdblSellValue As Double = 0
    Private gdblBuyQty As Double = 0
    Private gdblSellQty As Double = 0
    Private gdblNetValue As Double = 0
    Private gdblNetQty As Double = 0
    Private gdblNetMTMPL As Double = 0
    Private lintTokenColIndx As Int16 = 0
    Private lintExchColIndx As Int16 = 0
    Private lintMktColIndx As Int16 = 0
    Private lintUsIdColIndx As Int16 = 0
    Private lintDelIntrColIndx As Int16 = 0
    Private lintBQTYColIndx As Int16 = 0
    Private lintBVALColIndx As Int16 = 0
    Private lintSQTYColIndx As Int16 = 0
    Private lintSVALColIndx As Int16 = 0
    ''' <summary>
    ''' Some index fields start at -999 and others at 0. No ListView column can have index -999, but
    ''' 0 is the first real column.
    ''' </summary>
    Private lintCFQTYColIndx As Int16 = -999
    Private lintCFVALColIndx As Int16 = 0
    Private lintCFAPRColIndx As Int16 = 0
    Private lintBAprColIndx As Int16 = 0
    Private lintSAprColIndx As Int16 = 0
    Private lintPLIndex As Int16 = 0
    Private lintMTMPLIndex As Int16 = -999
    Private lintMTMPLIndex_NSE As Int16 = 0
    Private lintMTMIndex As Int16 = -999
    Private lintMTMIndex_NSE As Int16 = -999
    Private lintBFQtyColIndx As Int16 = 0
    Private lintBFValColIndx As Int16 = 0
    Private lintBFAPRColIndx As Int16 = 0
    Private lintCMPColIndx As Int16 = 0
    Private lintCMPColIndx_NSE As Int16 = 0
    Private lintLTRColIndx As Int16 = 0
    Private lintDealerIndex As Int16 = 0
    Private lintuniqueIndex As Int16 = 0
    Private lintCMPIdentifierIndex As Int16 = 0
    Private lintCMPIdentifierIndex_NSE As Int16 = -999
    Private lintMarketLotIndex As Int16 = 0
    Private lintTDYQtyColIndx As Int16 = -999
    Private lintTDYAvPrcColIndx As Int16 = -999
    Private lintTDYVALColIndx As Int16 = -999
    Private lintTDYMTMColIndx As Int16 = -999
    Private lintTDYMTMNSEColIndx As Int16 = -999
    Private lintTDYPLColIndx As Int16 = -999

    Private lstrExch As String = ""
    Private lstrMarket As String = ""
    ''' <summary>
    ''' These StringBuilders are declared without New, so they hold no instance at construction.
    ''' </summary>
    Private lstrToken As System.Text.StringBuilder
    Private lstrUsId As String = ""
    Private lstrDelIntra As String = ""

    Private lstrDealer As String = ""
    ''' <summary>
    ''' Per-row buy and sell quantities are Integer and values are Double, the same pairing used by
    ''' the running totals from lintTotalBQTY on.
    ''' </summary>
    Private lintBQTY As Integer = 0
    Private ldblBVAL As Double = 0
    Private lintSQTY As Integer = 0
    Private ldblSVAL As Double = 0
    Private lintCFQTY As Integer = 0
    Private ldblCFVAL As Double = 0
    Private lintBFQTY As Integer = 0
    Private ldblBFVAL As Double = 0
    Private lDblPL As Double = 0


    Private ldblMTM As Double = 0
    Private ldblMTMPL As Double = 0


    Private lDblPL_NSE As Double = 0
    Private ldblMTM_NSE As Double = 0
    Private ldblMTMPL_NSE As Double = 0

    Private lintNSETOKENIndx As Int16 = 0
    Private lintBSETOKENIndx As Int16 = 0

    ''' <summary>
    ''' The running totals pair an Integer quantity with a Double value for each side, as the
    ''' per-row fields do.
    ''' </summary>
    Private lintTotalBQTY As Integer = 0
    Private ldblTotalBVAL As Double = 0
    Private lintTotalSQTY As Integer = 0
    Private ldblTotalSVAL As Double = 0
    Private ldblTotalPL As Double = 0
    Private ldblTotalMTM As Double = 0
    Private ldblTotalMTMPL As Double = 0

    Private ldblTotalMTM_NSE As Double = 0
    Private ldblTotalMTMPL_NSE As Double = 0

    Private lintTotalCFQTY As Integer = 0
    Private ldblTotalCFVAL As Double = 0
    Private lintTotalBFQTY As Integer = 0
    Private ldblTotalBFVAL As Double = 0

    Private lintCnt As Integer = 0
    Private lvitem As ListViewItem
    Private lstrMPIdinList As String = ""
    Private lblnFound As Boolean = False
    ''' <summary>
    ''' Item positions and counts here are Int16, so they range from -32768 to 32767.
    ''' </summary>
    Private lintItemPos As Int16
    Private lintMPIDColIndx As Int16 = 0
    Private lintActualRecCnt As Int16 = 0
    Private lintColumnCounts As Int16 = 0
    Private lstrSearchKey As System.Text.StringBuilder
    Private lobjBroadRefRecordHelper As RecordSplitter.RecordHelper
    Private lintISINIndx As Int16 = 0
    Private strHeaderKey As String = "NetPosHeader"
    ''' <summary>
    ''' The start value of -1 is below any valid ListView item index, so it stands apart from item
    ''' 0.
    ''' </summary>
    Private mintUpdateItemIndex As Int16 = -1
    Private mintCFQTY As Integer = 0
    Private mintTDYQTY As Integer = 0
    Private Pass As Boolean = False
#End Region

End Class
