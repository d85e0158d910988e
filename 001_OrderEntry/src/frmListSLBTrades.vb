' Declares the controls, shared private state and lifetime members of a partial form class built
' on cmpForm and implementing IBaseForm. The constructor builds the designer controls first and
' then runs the custom initialization. Dispose releases the designer component container before
' handing control to the base form's cleanup. The fields hold filter parameters, column positions,
' book-type choices and refresh flags that the class's methods share.
#Region "   Imports"

Imports System.Data.Odbc
Imports Constants
Imports GUI
Imports Utilities
Imports UserConfiguration
Imports Downloads
Imports ZALRORO
Imports Enums
Imports Search
Imports CommonDialog
Imports System.Drawing.Drawing2D
Imports System.Web
Imports ReportsNet

#End Region
Partial Public Class frmListSLBTrades
    Inherits cmpForm
    Implements IBaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents so event handlers with Handles clauses can bind to them.
    ''' </summary>
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents pnlBookType As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnModify As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnEarlyReturn As GUI.cmpButton
    Friend WithEvents btnEarlyRecall As GUI.cmpButton
    Friend WithEvents btnRollOver As GUI.cmpButton
    Friend WithEvents btnPrint As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    ''' <summary>
    ''' sbpValue is Private while the neighbouring status labels are Friend, so only this class can
    ''' reach it.
    ''' </summary>
    Private WithEvents sbpValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpVWAP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuyValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpBuyAvgPrc As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSell As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSellValue As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpSellAvgPrc As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dtpTradeTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTrdTime As GUI.cmpLabel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtpToTradeTime As System.Windows.Forms.DateTimePicker

#Region "   Class Member Declarations"

    ''' <summary>
    ''' An upper bound of 25 gives each of these two arrays 26 elements, indexes 0 through 25, each
    ''' Nothing until assigned.
    ''' </summary>
    Private mstrNameParameters(25) As String
    Private mstrValueParameters(25) As String
    Private mobjTradeScreen As LocalDb.ScreenSQL
    Private mblnLoadComplete As Boolean
    ''' <summary>
    ''' This is a 3 by 2 array whose rows pair a code with its display text; for example, row 0
    ''' holds "-1" at (0,0) and "All" at (0,1).
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
    Private mblnisAutoRefresh As Boolean = False
#End Region

#Region "Public Events"

#End Region
#Region " Private Instance Variables "
    ''' <summary>
    ''' The Hashtable starts as Nothing and must be created before any lookup or insert.
    ''' </summary>
    Dim mobjTradeNameLocationMap As Hashtable 'hashtable to store FIELD values

    ' Variable set by context menu to indicate fetching is in progress
    Dim mblnFetching As Boolean

    ' When no records are fetched during find, this variable is used to set the previous where clause to pick for refresh)
    Dim mstrOldWhereClause As String
    ''' <summary>
    ''' New String(8) {} creates nine elements, indexes 0 through 8, all Nothing at first.
    ''' </summary>
    Dim mstrFilterParam() As String = New String(8) {}
    Private mblnDockpnlstate As Boolean
    Private mstrFormattedtFortime As String = ""
    Private mblnManualRefreshing As Boolean
    ''' <summary>
    ''' As a Const, this value is fixed at compile time and cannot be reassigned at run time.
    ''' </summary>
    Private Const mintSearchTRIDForRecords As Int16 = 5

    ''' <summary>
    ''' These Int16 column positions default to 0, so reading one before it is set points at the
    ''' first column.
    ''' </summary>
    Private mintQtyIndex As Int16
    Private mintValueIndex As Int16
    Private mintClientIdIndex As Int16
    Private mintTraderNumberIndex As Int16
    Private mintBuySellColumnIndex As Int16
    Private mintMarketLotIndex As Int16
    Private mintInstrumentIndex As Int16
    Private mintTrIdIndx As Int16
    Private mintOrdNoColIndex As Int16
    Private mintTotalValueIndex As Int16
    Private mintTotaQtyIndex As Int16
    Private mintRemarksColumnIndex As Int16
    Private mintIntradayDeliveryColumnIndex As Int16
    Private mintTokenColumnIndex As Int16

    Private lobjEarlyRecallReturm As frmEarlyRecallReturn

    Private mobjTempMW As TemporaryMW

    Private mobjSearchEventArg As Search.SearchEventArgs

    Private mobjScripColl As ScriptCollection

#End Region

    ''' <summary>
    ''' The order matters: InitializeComponent creates the designer controls, so
    ''' Initialize_CustomComponent runs after them and can work with those controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Initialize_CustomComponent()
    End Sub

    ''' <summary>
    ''' Managed components are released only when disposing is True, while the base Dispose runs on
    ''' both paths so cmpForm's own cleanup always happens.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The components field is Nothing until a container is assigned, so the check prevents
            ' a null reference during disposal.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
