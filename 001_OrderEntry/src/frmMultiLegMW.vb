' Declares the state of a multi-leg market watch form built on cmpForm: its grid of cells, columns
' and rows, its right-click menu items, its helpers and its name and value parameter buffers. Two
' class-wide broadcast timers are created in shared field initializers, and the shared constructor
' attaches their Elapsed handlers once for the whole type, before any instance exists. The header
' and title-bar visibility flags and the three events are also shared, so every open window of
' this form sees the same values and subscribers. The instance constructor builds the controls
' through InitializeComponent, and Dispose releases the component container before the base form.
Imports ZALRORO.LocalMarketWatch
Imports ZALRORO
Imports System.IO.File
Imports System.Timers
Imports System.Xml.XPath
Imports System.Xml.Schema
Imports Utilities
Imports GUI
Imports System.Windows


Partial Public Class frmMultiLegMW
    Inherits cmpForm
    Implements IBaseForm

#Region "Declaration"
    ''' <summary>
    ''' Shared events are raised on the class rather than on one window, and the class keeps each
    ''' subscriber referenced until that subscriber calls RemoveHandler.
    ''' </summary>
    Public Shared Event HeaderDisplay As HeaderDisplayEventHandler
    Public Shared Event TitleBarDisplay As TitleBarDisplayEventHandler
    Public Shared Event OnScriptsAdded As OnScriptsAddedEventHandler

    ''' <summary>
    ''' These flags are shared and start as True, so a change made from one window applies to every
    ''' window of this form.
    ''' </summary>
    Private Shared mblnShowHeader As Boolean = True
    Private Shared mblnShowTitleBar As Boolean = True

    ''' <summary>
    ''' System.Timers timers run their Elapsed handlers on thread-pool threads, not on the UI
    ''' thread. They take their interval from the globals and stay stopped until Start is called or
    ''' Enabled is set. An interval of zero or less makes the constructor throw, and that appears as
    ''' a TypeInitializationException on first use of the class.
    ''' </summary>
    Private Shared Close_BroadcastControllerTimer As New Timer(gintMWThreasholdValue_Close)
    Private Shared Open_BroadcastControllerTimer As New Timer(gintMWThreasholdValue_open)

    ''' <summary>
    ''' The shared constructor runs once per type, after the shared field initializers, so both
    ''' timers exist before their handlers are attached. Attaching them in an instance constructor
    ''' would add one more handler for each window.
    ''' </summary>
    Shared Sub New()
        AddHandler Close_BroadcastControllerTimer.Elapsed, AddressOf Close_BroadcastControllerHandler
        AddHandler Open_BroadcastControllerTimer.Elapsed, AddressOf Open_BroadcastControllerHandler
    End Sub

    Private mintSelectedCol As Integer 'It will store the Selected Column
    Private mintSelectedRow As Integer 'It will store the Selected Row
    ''' <summary>
    ''' This is a jagged array: each outer element is its own MWData array, so the inner arrays may
    ''' differ in length and each stays Nothing until it is assigned.
    ''' </summary>
    Private mobjCelldata()() As MultiLegMW.MWData
    Private mobjMWColumns() As MultiLegMW.MWColumn
    Private mobjMWRows() As MultiLegMW.MWRow
    Private mintNumberOfColumns As Integer
    Private mintNumberOfRecords As Integer 'It will store the No Of records for the given row
    Private mobjRecordHelper As RecordSplitter.RecordHelper 'It is used to split the record
    Private mobjRecordHelperExcelMKT As RecordSplitter.RecordHelper 'It is used to split the record
    Private mlngMarketWatchId As Long
    Private mlngMarketWatchType As Long
    ''' <summary>Kinds of market watch: 0 is the normal watch.</summary>
    Public Enum MarketWatchTemplateType
        NORMAL = 0
        CALL_AND_TRADE = 1
    End Enum
    ''' <summary>
    ''' This is a public field, so other code can set the searched script directly without going
    ''' through any method of this form.
    ''' </summary>
    Public mobjSearchedScript As IScript
    Private mstrSecurities As String
    Private mblnLoaded As Boolean
    Private mstrMarketWatchName As String
    Private mblnHasRowsAddedMoved As Boolean 'Member Variable for storing the Changed Position for Rows
    Private mblnHasColumnReOrdered As Boolean 'Member Variable for restting the Column has been Reordered or Resized
    Private mblnHasColumSorted As Boolean 'Member Variable for restting the Column has been sorted by User

    Private mobjMarketWatchHelper As MultiLegMW.MarketWatchHelper
    Private mblnItemClicked As Boolean
    Private mblnDefaultItemClicked As Boolean
    Private mobjSenderMW As frmMultiLegMW
    Private mblnIsCopy As Boolean
    Private mintOldRow As Integer
    Private mstrRowKey As String

    Private mobjSearchedScriptSearchForm As Search.frmSearchContracts
    Private mobjMarketStatistics As Search.frmMarketStatistics
    Private mblnAllowBlankRow As Boolean
    Private mblnIsTemporaryMarketWatch As Boolean

    Private mlngBlankRowImageIndex As Long = 0

    Private mintMaxRowEver As Integer

#End Region

#Region "Event Handling for Menu"

    ''' <summary>
    ''' WithEvents fields re-bind their Handles-clause handlers whenever a new menu item is
    ''' assigned, and unbind them when set to Nothing.
    ''' </summary>
    Friend WithEvents mntCorprateInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMWSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntMBP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAnnouncements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBoardMeetings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntShareholdingpattern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFinancialResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntCompanyAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTechnicalReports As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mntExportMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddNextMonthScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntTotalNoofScript As System.Windows.Forms.ToolStripMenuItem


    Friend WithEvents mntOpenOptionAid As System.Windows.Forms.ToolStripMenuItem
#End Region

    Private mblnISFixedMW As Boolean

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent has to run before any WithEvents control field is used, because it is
    ''' what assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This replaces the base form's Dispose(Boolean) and calls it last, so the base releases its
    ''' own resources after this form's container is gone.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container is Nothing when no components were ever added, which is why it is
            ' checked before disposing.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mntRect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSaveScreenSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntRefreshColorSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctlMarketWatchControl As MultiLegMW.MultiLegMW
    Friend WithEvents mntToolStripMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntEditColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntEditMWColorSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRightClick As Vs2010Renderers.Controls.Vs2010ContextMenu
    Friend WithEvents mntSaveSymbolSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBlankRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntBuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntSell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddAlert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntAddScrips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddBulkOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddReutersFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntToolStripMenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntToolStripMenuItemSeperator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mntViewNetPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewTradeDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewMarketMovement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntViewOrderDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportAsCSVViewOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntExportAsCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenAutoOrderExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntChartForZALVITRO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntOpenMarketWatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntHeaderDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mntAddScripsFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opfOpenScripFile As System.Windows.Forms.OpenFileDialog

    Private mobjMarketWatchController As MarketWatchController
    Private mobjMWTokenCollection As MarketWatchTokensCollection
    Private mstrCurrentKey As String
    Private mobjCurrentScrip As IScript
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As ScriptCollection
    ''' <summary>
    ''' An upper bound of 24 gives 25 slots, indices 0 to 24. The order and trade name arrays are
    ''' the same size as their value arrays.
    ''' </summary>
    Private mstrOrderNameParameters(24) As String
    Private mstrOrderValuesParameters(24) As String
    Private mstrTradeNameParameters(24) As String
    Private mstrTradeValuesParameters(24) As String
    ''' <summary>
    ''' An upper bound of 18 gives 19 slots, indices 0 to 18, the same size as the value array
    ''' declared next to it.
    ''' </summary>
    Private mstrNameParameters(18) As String
    Private mstrValueParameters(18) As String

End Class
