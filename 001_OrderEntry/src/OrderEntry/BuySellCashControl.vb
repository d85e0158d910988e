' Declares the fields, events and shared settings of a cash buy/sell order-entry user control,
' along with its constructor and disposal. The designer-created controls are WithEvents fields, so
' event handlers elsewhere in the partial class can bind to them with Handles clauses. Shared
' fields hold one value for every instance of the control, while the per-instance fields hold the
' current order, edit state and timing. The constructor builds the controls first, and Dispose
' releases designer components before the base class cleans up.
Imports GUI
Imports Utilities
Imports Infrastructure.Delegates
Imports Infrastructure.Interface
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports AxInterop.SHDocVw
Imports Vb = Microsoft.VisualBasic
Imports ObjectListView
Imports PPScanner_Vb
Imports System.Threading

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one of them moves its
    ''' Handles-bound event handlers to that new control.
    ''' </summary>
    Friend WithEvents cboOrderRetentionStatus As GUI.cmpCombobox
    Friend WithEvents lblDisclosedQty As GUI.cmpLabel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblUserReason As GUI.cmpLabel
    Friend WithEvents txtUserReason As GUI.cmpTextbox
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnSaveModifiedOrder As GUI.cmpButton
    Friend WithEvents cboDMABrokers As GUI.cmpCombobox
    Friend WithEvents lblDMABrokers As GUI.cmpLabel
    Friend WithEvents txtSymbolNse As GUI.AutoCompleteTextBox
    Friend WithEvents cboCPCode As GUI.cmpCombobox
    Friend WithEvents txtScripCode As GUI.cmpTextbox
    Friend WithEvents txtVolume As GUI.cmpTextbox
    Friend WithEvents lblProtPercent As GUI.cmpLabel
    Friend WithEvents txtDisclosedVolume As GUI.cmpTextbox
    Friend WithEvents lblProdType As GUI.cmpLabel
    Friend WithEvents cboProdType As GUI.cmpCombobox
    Friend WithEvents lblValidity As GUI.cmpLabel
    Friend WithEvents lblProClient As GUI.cmpLabel
    Friend WithEvents cboProClient As GUI.cmpCombobox

#Region "Class variables"

    ''' <summary>
    ''' A class-level Dim is Private, and this field copies gstrMyTitle once, when the control is
    ''' constructed.
    ''' </summary>
    Dim mstrTitle As String = modMDI.gstrMyTitle
    Private mlngUserId As Long

    Private mobjBusinessLogic As BusinessLogic
    ''' <summary>
    ''' Each control instance gets its own CashOrderEntry object, created before the constructor
    ''' body runs.
    ''' </summary>
    Private mobjOrderEntry As New CashOrderEntry
    Private mobjOldOrderEntry As ChangedOrderDetails
    ''' <summary>
    ''' The VB upper bound of 41 gives 42 elements, numbered 0 through 41.
    ''' </summary>
    Private mobjControls(41) As Object
    ''' <summary>
    ''' Shared, so all instances of the control read and write this one value.
    ''' </summary>
    Private Shared lblnRetainClient As Boolean

#End Region

#Region "InterProcess Events"

    ''' <summary>
    ''' A Shared event: its subscribers are attached to the type rather than to any single control.
    ''' </summary>
    Public Shared Event IVRS_UserChanged As IVRS_UserChangedEventHandler

    Private Shared lstrIVRS_UserLoginId As String = ""

#End Region

#Region "bit tmp allow enter key"
    Public Shared DefaultProClient As Boolean
#End Region

#Region " NPS "

    Public Shared SpeculativeUser As Boolean

#End Region

    Public Shared DefaultInstitutionalOrders As Boolean

#Region "SaveArbitrageOrderEvent"
    Public Event SaveArbitrageOrder As SaveArbitrageOrderEventHandler
#End Region

#Region "Local Event"
    Public mblnIsSameMkt As Boolean

    Public lbInitialiseControls As Boolean = True
#End Region

    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
    Public Shared DEFAULT_EXCHANGE As String
    Public Shared SEGMENT_VALUES As String

#Region "Local Events"

    Public Event ReturnOrderValues As ReturnOrderValuesEventHandler

#End Region

    Public Shared SymbolEquityNse As String()
    Public Shared SymbolEquityZalvitro As String()

    ''' <summary>
    ''' Both arrays have 15 slots, numbered 0 to 14, so one index reaches the matching slot in each.
    ''' </summary>
    Private mobjParameterNames(14) As String
    Private mobjParameterValues(14) As String
    Private mobjOrderDetails As frmOrderDetails

#Region "Local Events"
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SetFocusToOrderBook As SetFocusToOrderBookEventHandler
#End Region

    Private mstrCurrentKey As String
    Private mintToken As Integer
    Private mblnLoadingComplete As Boolean

    Dim mblnOrderEntered As Boolean

    Public gblnIsSOROrder As Boolean

    ''' <summary>
    ''' A new Stopwatch starts stopped and counts no time until Start is called.
    ''' </summary>
    Private mobjLastOrderTimeStamp As New Stopwatch

    ''' <summary>
    ''' Because this object is private, no code outside the class can lock on it.
    ''' </summary>
    Private mobjLockObject As New Object

    Private mstrCPCodeInEditOrder As String = ""

#Region "Module variables"

    ''' <summary>
    ''' Both colors are parsed from HTML hex strings each time a control is created.
    ''' </summary>
    Private MyBlueSysColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#726ed6")
    Private MyRedSysColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#d66e83")

#End Region

#Region "BackOfficeIDChanged"
    ''' <summary>
    ''' The Implements clause ties this event to the interface member, so handlers added through
    ''' IBuySellControl receive it.
    ''' </summary>
    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged

#End Region

    Private mblnBackOfficeIDChanged As Boolean

#Region "Quantity Changed Event"
    Private mstrKey As String = ""
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged

#End Region

#Region "Monitor Stock"
    Private mbIsOpen As Boolean = False

    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread.
    ''' </summary>
    Private lobjTimer As System.Windows.Forms.Timer

#End Region

    ''' <summary>
    ''' The Alias binds the user32 SetFocus export under the local name Putfocus and passes it a
    ''' window handle.
    ''' </summary>
    Private Declare Ansi Function Putfocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr

    ''' <summary>
    ''' These shared strings start empty and keep their values across every instance.
    ''' </summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Public Shared CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    Public Shared mstrTempBackOfficeId As String = ""

    ''' <summary>
    ''' InitializeComponent has to run before any code touches the WithEvents control fields.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Control overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit Dispose, and the Nothing check
        ' covers a container that was never created.
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed on every call, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
