' Declares the controls and working state of a Windows Forms order-slicing screen built on
' cmpForm. It has selectors for exchange, market, instrument, side, order type, price type and
' slice type, boxes for price, quantity, trigger price, price tick, rounds and slice quantities,
' start and end time pickers, and hour, minute and second interval spinners. Private fields hold
' the chosen contract and slicing parameters, next to a Thread field, four public events and a
' Win32 SetFocus import. The constructor runs InitializeComponent, and Dispose releases the
' components container before handing off to the base form.
Imports CommonFunctionalities
Imports ContractSelector.ContractSelector
Imports GUI
Imports GUI.GUICONTROLS
Imports InstrumentFields = CommonFunctionalities.CGlobals.InstumentFields
Imports PriceFields = CommonFunctionalities.CGlobals.PriceFields
Imports System.Threading
Imports Utilities

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOrderSlicing
    Inherits cmpForm

    ''' <summary>
    ''' Dispose releases this container only when it is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblUser As cmpLabel
    Friend WithEvents cboExchange As cmpCombobox
    Friend WithEvents lblExchange As cmpLabel
    Friend WithEvents cboMarket As cmpCombobox
    Friend WithEvents lblMarket As cmpLabel
    Friend WithEvents pnlStaticControls As cmpPanel
    Friend WithEvents pnlScripSelector As cmpPanel
    Friend WithEvents lblSymbol As cmpLabel
    Friend WithEvents ctlSymbol As AutoCompleteTextBox
    Friend WithEvents lblSeries As cmpLabel
    Friend WithEvents ctlSeries As AutoCompleteTextBox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlSecuritySearch As cmpPanel
    Friend WithEvents pnlContractSearch As cmpPanel
    Friend WithEvents pnlScheme As cmpPanel
    Friend WithEvents lblTriggerPrice As cmpLabel
    Friend WithEvents txtPrice As cmpTextbox
    Friend WithEvents txtQuantity As cmpTextbox
    Friend WithEvents cboOrderType As cmpCombobox
    Friend WithEvents txtTriggerPrice As cmpTextbox
    Friend WithEvents lblQuantity As cmpLabel
    Friend WithEvents lblPrice As cmpLabel
    Friend WithEvents lblOrderType As cmpLabel
    Friend WithEvents lblFrequency As cmpLabel
    Friend WithEvents cboSliceType As cmpCombobox
    Friend WithEvents lblNoOfRounds As cmpLabel
    Friend WithEvents txtRounds As cmpTextbox
    Friend WithEvents btnPlace As cmpButton
    Friend WithEvents btnRefresh As cmpButton
    Friend WithEvents pnlTime As cmpGroupBox
    Friend WithEvents dtpEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmpLabel1 As cmpLabel
    Friend WithEvents grpInterval As cmpGroupBox
    Friend WithEvents numIntervalSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numIntervalMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinutes As System.Windows.Forms.Label
    Friend WithEvents numIntervalHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHour As System.Windows.Forms.Label
    Friend WithEvents dtpStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmpLabel2 As cmpLabel
    Friend WithEvents pnlNoOfRounds As cmpPanel
    Friend WithEvents txtMaxSliceQuantity As cmpTextbox
    Friend WithEvents lblMaxQty As cmpLabel
    Friend WithEvents txtPriceTick As cmpTextbox
    Friend WithEvents lblIncrimentDecrimentFactor As cmpLabel
    Friend WithEvents cboPriceType As cmpCombobox
    Friend WithEvents lblPriceType As cmpLabel
    Friend WithEvents cboBuySell As cmpCombobox
    Friend WithEvents lblBuySell As cmpLabel
    Friend WithEvents pnlTestStrategy As cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents pnlSlicingIndicator As System.Windows.Forms.Panel
    Friend WithEvents lblSlicingIndicator As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OvalShape1 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents txtQtyPerSlice As cmpTextbox
    Friend WithEvents lblQtyPerSlice As cmpLabel
    Friend WithEvents pnlQtyPerSlice As cmpPanel

#Region "Constants"
    ''' <summary>
    ''' Exchange and market are each kept as a string and an integer id pair; the strings have no
    ''' initializer, so they start as Nothing.
    ''' </summary>
    Private mstrExchangeString As String
    Private mintExchangeId As Integer
    Private mstrMarketString As String
    Private mintMarketId As Integer
    ''' <summary>
    ''' These contract strings start as "" rather than Nothing, so comparing or concatenating them
    ''' before a contract is chosen does not meet a null reference.
    ''' </summary>
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mstrStringExpiryDate As String = ""
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mlngToken As Long
    Private mstrKey As String
    Private mobjScrip As IScript
    ''' <summary>
    ''' An ArrayList is untyped, so anything read back from it comes out as Object and must be cast.
    ''' </summary>
    Private mobjOrderEntry As ArrayList
    Private mstrLoginID As String
    Private mblnProClient As Boolean

    Private mstrBuySellString As String
    Private mstrSliceType As String
    Private mlngQuantityToSlice As Long

    Private mlngMaxSliceQty As Long
    ''' <summary>
    ''' This holds a whole-number percentage and defaults to 5 until something else sets it.
    ''' </summary>
    Private mintQtySlicingPercentage As Integer = 5
    Private mintBoardLotQty As Integer

    Private mstrPriceType As String
    Private mstrOrderType As String
    Private mdecTriggerPrice As Decimal
    Private mdecPrice As Decimal
    Private mdecPriceFactor As Decimal
    Private mdecPriceTick As Decimal
    Private mobjStartTime As Date
    Private mobjEndTime As Date
    Private mlngSliceIntervalInSeconds As Long
    Private mlngRounds As Long

    ''' <summary>
    ''' Const gives every use of this reason the same fixed text, "Slice", and it cannot be changed
    ''' at run time.
    ''' </summary>
    Private Const mstrOrderReason As String = "Slice"

    Private mobjThread As Thread

#End Region

    ''' <summary>
    ''' Shared means one value is held for all open instances of this form, not one per form.
    ''' </summary>
    Public Shared DefaultProClient As Boolean


    Private Const SlicingStopped As String = "Order Slicing Stopped."
    Private mintOrderPuncedCount As Integer
    Private mblnOrderEntered As Boolean
    ''' <summary>
    ''' This starts at 1, unlike the other Integer state fields here, which default to 0.
    ''' </summary>
    Private mintOrderEntryState As Integer = 1

#Region "Control Event"

    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SlicedOrders_ForListView As SlicedOrders_ForListViewEventHandler
    Public Event SlicedOrders_Undetermenistic As SlicedOrders_UndetermenisticEventHandler
    Public Event SlicedOrder_Sent As SlicedOrder_SentEventHandler

#End Region



    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the m-prefixed fields above.
    ''' </summary>
    Dim mobjSeries As String()

    ''' <summary>
    ''' Declare binds the user32 SetFocus function under the name Putfocus; it takes a window handle
    ''' and returns the handle of the window that had focus before, or IntPtr.Zero if the call
    ''' fails.
    ''' </summary>
    Private Declare Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True when called through Dispose() and False from the finalizer, so managed
    ''' components are released only on the first path, while MyBase.Dispose runs on both.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
